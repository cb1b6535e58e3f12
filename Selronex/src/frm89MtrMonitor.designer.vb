Partial Class frm89MtrMonitor
    Inherits System.Windows.Forms.Form

    '注意: 以下宣告是 Windows Form 設計工具的必要項。 
    '可以使用 Windows Form 設計工具修改它。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxSt3 = New System.Windows.Forms.GroupBox
        Me.lblSt3Bit15 = New System.Windows.Forms.Label
        Me.lblSt3Bit14 = New System.Windows.Forms.Label
        Me.lblSt3Bit13 = New System.Windows.Forms.Label
        Me.lblSt3Bit12 = New System.Windows.Forms.Label
        Me.lblSt3Bit11 = New System.Windows.Forms.Label
        Me.lblSt3Bit10 = New System.Windows.Forms.Label
        Me.lblSt3Bit09 = New System.Windows.Forms.Label
        Me.lblSt3Bit08 = New System.Windows.Forms.Label
        Me.lblSt3Bit07 = New System.Windows.Forms.Label
        Me.lblSt3Bit06 = New System.Windows.Forms.Label
        Me.lblSt3Bit05 = New System.Windows.Forms.Label
        Me.lblSt3Bit04 = New System.Windows.Forms.Label
        Me.lblSt3Bit03 = New System.Windows.Forms.Label
        Me.lblSt3Bit02 = New System.Windows.Forms.Label
        Me.lblSt3Bit01 = New System.Windows.Forms.Label
        Me.lblSt3Bit00 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit15 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit14 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit13 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit12 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit11 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit10 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit09 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit08 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit07 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit06 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit05 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit04 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit03 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit02 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit01 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit00 = New System.Windows.Forms.Label
        Me.gbxSt2 = New System.Windows.Forms.GroupBox
        Me.lblSt2Bit15 = New System.Windows.Forms.Label
        Me.lblSt2Bit14 = New System.Windows.Forms.Label
        Me.lblSt2Bit13 = New System.Windows.Forms.Label
        Me.lblSt2Bit12 = New System.Windows.Forms.Label
        Me.lblSt2Bit11 = New System.Windows.Forms.Label
        Me.lblSt2Bit10 = New System.Windows.Forms.Label
        Me.lblSt2Bit09 = New System.Windows.Forms.Label
        Me.lblSt2Bit08 = New System.Windows.Forms.Label
        Me.lblSt2Bit07 = New System.Windows.Forms.Label
        Me.lblSt2Bit06 = New System.Windows.Forms.Label
        Me.lblSt2Bit05 = New System.Windows.Forms.Label
        Me.lblSt2Bit04 = New System.Windows.Forms.Label
        Me.lblSt2Bit03 = New System.Windows.Forms.Label
        Me.lblSt2Bit02 = New System.Windows.Forms.Label
        Me.lblSt2Bit01 = New System.Windows.Forms.Label
        Me.lblSt2Bit00 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit15 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit14 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit13 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit12 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit11 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit10 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit09 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit08 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit07 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit06 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit05 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit04 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit03 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit02 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit01 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit00 = New System.Windows.Forms.Label
        Me.gbxSt1 = New System.Windows.Forms.GroupBox
        Me.lblSt1Bit15 = New System.Windows.Forms.Label
        Me.lblSt1Bit14 = New System.Windows.Forms.Label
        Me.lblSt1Bit13 = New System.Windows.Forms.Label
        Me.lblSt1Bit12 = New System.Windows.Forms.Label
        Me.lblSt1Bit11 = New System.Windows.Forms.Label
        Me.lblSt1Bit10 = New System.Windows.Forms.Label
        Me.lblSt1Bit09 = New System.Windows.Forms.Label
        Me.lblSt1Bit08 = New System.Windows.Forms.Label
        Me.lblSt1Bit07 = New System.Windows.Forms.Label
        Me.lblSt1Bit06 = New System.Windows.Forms.Label
        Me.lblSt1Bit05 = New System.Windows.Forms.Label
        Me.lblSt1Bit04 = New System.Windows.Forms.Label
        Me.lblSt1Bit03 = New System.Windows.Forms.Label
        Me.lblSt1Bit02 = New System.Windows.Forms.Label
        Me.lblSt1Bit01 = New System.Windows.Forms.Label
        Me.lblSt1Bit00 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit15 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit14 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit13 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit12 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit11 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit10 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit09 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit08 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit07 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit06 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit05 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit04 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit03 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit02 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit01 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit00 = New System.Windows.Forms.Label
        Me.gbxSt0 = New System.Windows.Forms.GroupBox
        Me.lblMdSt = New System.Windows.Forms.Label
        Me.lblSt0Bit15 = New System.Windows.Forms.Label
        Me.lblSt0Bit14 = New System.Windows.Forms.Label
        Me.lblSt0Bit13 = New System.Windows.Forms.Label
        Me.lblSt0Bit12 = New System.Windows.Forms.Label
        Me.lblSt0Bit11 = New System.Windows.Forms.Label
        Me.lblSt0Bit10 = New System.Windows.Forms.Label
        Me.lblSt0Bit09 = New System.Windows.Forms.Label
        Me.lblSt0Bit08 = New System.Windows.Forms.Label
        Me.lblSt0Bit07 = New System.Windows.Forms.Label
        Me.lblSt0Bit06 = New System.Windows.Forms.Label
        Me.lblSt0Bit05 = New System.Windows.Forms.Label
        Me.lblSt0Bit04 = New System.Windows.Forms.Label
        Me.lblSt0Bit03 = New System.Windows.Forms.Label
        Me.lblSt0Bit02 = New System.Windows.Forms.Label
        Me.lblSt0Bit01 = New System.Windows.Forms.Label
        Me.lblSt0Bit00 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit15 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit14 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit13 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit12 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit11 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit10 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit09 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit08 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit07 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit06 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit05 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit04 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit03 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit02 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit01 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit00 = New System.Windows.Forms.Label
        Me.gbxMeasurement = New System.Windows.Forms.GroupBox
        Me.picMeas15 = New System.Windows.Forms.PictureBox
        Me.picMeas14 = New System.Windows.Forms.PictureBox
        Me.picMeas13 = New System.Windows.Forms.PictureBox
        Me.picMeas12 = New System.Windows.Forms.PictureBox
        Me.picMeas11 = New System.Windows.Forms.PictureBox
        Me.picMeas10 = New System.Windows.Forms.PictureBox
        Me.picMeas09 = New System.Windows.Forms.PictureBox
        Me.picMeas08 = New System.Windows.Forms.PictureBox
        Me.picMeas07 = New System.Windows.Forms.PictureBox
        Me.lblMeas15 = New System.Windows.Forms.Label
        Me.picMeas06 = New System.Windows.Forms.PictureBox
        Me.picMeas05 = New System.Windows.Forms.PictureBox
        Me.picMeas04 = New System.Windows.Forms.PictureBox
        Me.picMeas03 = New System.Windows.Forms.PictureBox
        Me.picMeas02 = New System.Windows.Forms.PictureBox
        Me.picMeas01 = New System.Windows.Forms.PictureBox
        Me.picMeas00 = New System.Windows.Forms.PictureBox
        Me.lblMeas14 = New System.Windows.Forms.Label
        Me.lblMeas13 = New System.Windows.Forms.Label
        Me.lblItemMeas15 = New System.Windows.Forms.Label
        Me.lblMeas12 = New System.Windows.Forms.Label
        Me.lblMeas11 = New System.Windows.Forms.Label
        Me.lblMeas10 = New System.Windows.Forms.Label
        Me.lblMeas09 = New System.Windows.Forms.Label
        Me.lblMeas08 = New System.Windows.Forms.Label
        Me.lblMeas07 = New System.Windows.Forms.Label
        Me.lblMeas06 = New System.Windows.Forms.Label
        Me.lblMeas05 = New System.Windows.Forms.Label
        Me.lblMeas04 = New System.Windows.Forms.Label
        Me.lblMeas03 = New System.Windows.Forms.Label
        Me.lblMeas02 = New System.Windows.Forms.Label
        Me.lblMeas01 = New System.Windows.Forms.Label
        Me.lblMeas00 = New System.Windows.Forms.Label
        Me.lblItemMeas14 = New System.Windows.Forms.Label
        Me.lblItemMeas13 = New System.Windows.Forms.Label
        Me.lblItemMeas12 = New System.Windows.Forms.Label
        Me.lblItemMeas11 = New System.Windows.Forms.Label
        Me.lblItemMeas10 = New System.Windows.Forms.Label
        Me.lblItemMeas09 = New System.Windows.Forms.Label
        Me.lblItemMeas08 = New System.Windows.Forms.Label
        Me.lblItemMeas07 = New System.Windows.Forms.Label
        Me.lblItemMeas06 = New System.Windows.Forms.Label
        Me.lblItemMeas05 = New System.Windows.Forms.Label
        Me.lblItemMeas04 = New System.Windows.Forms.Label
        Me.lblItemMeas03 = New System.Windows.Forms.Label
        Me.lblItemMeas02 = New System.Windows.Forms.Label
        Me.lblItemMeas01 = New System.Windows.Forms.Label
        Me.lblItemMeas00 = New System.Windows.Forms.Label
        Me.gbxQuit = New System.Windows.Forms.GroupBox
        Me.btnQuit = New System.Windows.Forms.Button
        Me.stsInfo = New System.Windows.Forms.StatusStrip
        Me.gbxCmd0 = New System.Windows.Forms.GroupBox
        Me.lblCmd0 = New System.Windows.Forms.Label
        Me.btnWriteCmd0 = New System.Windows.Forms.Button
        Me.chkCmd0Bit00 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit01 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit02 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit03 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit04 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit05 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit06 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit07 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit08 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit09 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit10 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit11 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit12 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit13 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit14 = New System.Windows.Forms.CheckBox
        Me.chkCmd0Bit15 = New System.Windows.Forms.CheckBox
        Me.gbxCmd1 = New System.Windows.Forms.GroupBox
        Me.lblCmd1 = New System.Windows.Forms.Label
        Me.btnWriteCmd1 = New System.Windows.Forms.Button
        Me.chkCmd1Bit00 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit01 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit02 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit03 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit04 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit05 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit06 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit07 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit08 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit09 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit10 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit11 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit12 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit13 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit14 = New System.Windows.Forms.CheckBox
        Me.chkCmd1Bit15 = New System.Windows.Forms.CheckBox
        Me.lblMeas23 = New System.Windows.Forms.Label
        Me.lblMeas22 = New System.Windows.Forms.Label
        Me.lblMeas21 = New System.Windows.Forms.Label
        Me.lblMeas20 = New System.Windows.Forms.Label
        Me.lblMeas19 = New System.Windows.Forms.Label
        Me.lblMeas18 = New System.Windows.Forms.Label
        Me.lblMeas17 = New System.Windows.Forms.Label
        Me.lblMeas16 = New System.Windows.Forms.Label
        Me.lblItemMeas23 = New System.Windows.Forms.Label
        Me.lblItemMeas22 = New System.Windows.Forms.Label
        Me.lblItemMeas21 = New System.Windows.Forms.Label
        Me.lblItemMeas20 = New System.Windows.Forms.Label
        Me.lblItemMeas19 = New System.Windows.Forms.Label
        Me.lblItemMeas18 = New System.Windows.Forms.Label
        Me.lblItemMeas17 = New System.Windows.Forms.Label
        Me.lblItemMeas16 = New System.Windows.Forms.Label
        Me.picMeas16 = New System.Windows.Forms.PictureBox
        Me.picMeas17 = New System.Windows.Forms.PictureBox
        Me.picMeas18 = New System.Windows.Forms.PictureBox
        Me.picMeas19 = New System.Windows.Forms.PictureBox
        Me.picMeas20 = New System.Windows.Forms.PictureBox
        Me.picMeas21 = New System.Windows.Forms.PictureBox
        Me.picMeas22 = New System.Windows.Forms.PictureBox
        Me.picMeas23 = New System.Windows.Forms.PictureBox
        Me.gbxSt3.SuspendLayout()
        Me.gbxSt2.SuspendLayout()
        Me.gbxSt1.SuspendLayout()
        Me.gbxSt0.SuspendLayout()
        Me.gbxMeasurement.SuspendLayout()
        CType(Me.picMeas15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.gbxCmd0.SuspendLayout()
        Me.gbxCmd1.SuspendLayout()
        CType(Me.picMeas16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMeas23, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxSt3
        '
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit15)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit14)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit13)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit12)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit11)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit10)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit09)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit08)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit07)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit06)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit05)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit04)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit03)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit02)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit01)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit00)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit15)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit14)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit13)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit12)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit11)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit10)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit09)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit08)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit07)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit06)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit05)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit04)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit03)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit02)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit01)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit00)
        Me.gbxSt3.Location = New System.Drawing.Point(455, 5)
        Me.gbxSt3.Name = "gbxSt3"
        Me.gbxSt3.Size = New System.Drawing.Size(151, 270)
        Me.gbxSt3.TabIndex = 4
        Me.gbxSt3.TabStop = False
        Me.gbxSt3.Text = "Status3"
        '
        'lblSt3Bit15
        '
        Me.lblSt3Bit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit15.Location = New System.Drawing.Point(10, 20)
        Me.lblSt3Bit15.Name = "lblSt3Bit15"
        Me.lblSt3Bit15.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit15.TabIndex = 30
        '
        'lblSt3Bit14
        '
        Me.lblSt3Bit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit14.Location = New System.Drawing.Point(10, 35)
        Me.lblSt3Bit14.Name = "lblSt3Bit14"
        Me.lblSt3Bit14.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit14.TabIndex = 28
        '
        'lblSt3Bit13
        '
        Me.lblSt3Bit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit13.Location = New System.Drawing.Point(10, 50)
        Me.lblSt3Bit13.Name = "lblSt3Bit13"
        Me.lblSt3Bit13.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit13.TabIndex = 26
        '
        'lblSt3Bit12
        '
        Me.lblSt3Bit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit12.Location = New System.Drawing.Point(10, 65)
        Me.lblSt3Bit12.Name = "lblSt3Bit12"
        Me.lblSt3Bit12.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit12.TabIndex = 24
        '
        'lblSt3Bit11
        '
        Me.lblSt3Bit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit11.Location = New System.Drawing.Point(10, 80)
        Me.lblSt3Bit11.Name = "lblSt3Bit11"
        Me.lblSt3Bit11.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit11.TabIndex = 22
        '
        'lblSt3Bit10
        '
        Me.lblSt3Bit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit10.Location = New System.Drawing.Point(10, 95)
        Me.lblSt3Bit10.Name = "lblSt3Bit10"
        Me.lblSt3Bit10.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit10.TabIndex = 20
        '
        'lblSt3Bit09
        '
        Me.lblSt3Bit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit09.Location = New System.Drawing.Point(10, 110)
        Me.lblSt3Bit09.Name = "lblSt3Bit09"
        Me.lblSt3Bit09.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit09.TabIndex = 18
        '
        'lblSt3Bit08
        '
        Me.lblSt3Bit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit08.Location = New System.Drawing.Point(10, 125)
        Me.lblSt3Bit08.Name = "lblSt3Bit08"
        Me.lblSt3Bit08.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit08.TabIndex = 16
        '
        'lblSt3Bit07
        '
        Me.lblSt3Bit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit07.Location = New System.Drawing.Point(10, 140)
        Me.lblSt3Bit07.Name = "lblSt3Bit07"
        Me.lblSt3Bit07.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit07.TabIndex = 14
        '
        'lblSt3Bit06
        '
        Me.lblSt3Bit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit06.Location = New System.Drawing.Point(10, 155)
        Me.lblSt3Bit06.Name = "lblSt3Bit06"
        Me.lblSt3Bit06.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit06.TabIndex = 12
        '
        'lblSt3Bit05
        '
        Me.lblSt3Bit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit05.Location = New System.Drawing.Point(10, 170)
        Me.lblSt3Bit05.Name = "lblSt3Bit05"
        Me.lblSt3Bit05.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit05.TabIndex = 10
        '
        'lblSt3Bit04
        '
        Me.lblSt3Bit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit04.Location = New System.Drawing.Point(10, 185)
        Me.lblSt3Bit04.Name = "lblSt3Bit04"
        Me.lblSt3Bit04.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit04.TabIndex = 8
        '
        'lblSt3Bit03
        '
        Me.lblSt3Bit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit03.Location = New System.Drawing.Point(10, 200)
        Me.lblSt3Bit03.Name = "lblSt3Bit03"
        Me.lblSt3Bit03.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit03.TabIndex = 6
        '
        'lblSt3Bit02
        '
        Me.lblSt3Bit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit02.Location = New System.Drawing.Point(10, 215)
        Me.lblSt3Bit02.Name = "lblSt3Bit02"
        Me.lblSt3Bit02.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit02.TabIndex = 4
        '
        'lblSt3Bit01
        '
        Me.lblSt3Bit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit01.Location = New System.Drawing.Point(10, 230)
        Me.lblSt3Bit01.Name = "lblSt3Bit01"
        Me.lblSt3Bit01.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit01.TabIndex = 2
        '
        'lblSt3Bit00
        '
        Me.lblSt3Bit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit00.Location = New System.Drawing.Point(10, 245)
        Me.lblSt3Bit00.Name = "lblSt3Bit00"
        Me.lblSt3Bit00.Size = New System.Drawing.Size(16, 16)
        Me.lblSt3Bit00.TabIndex = 0
        '
        'lblItemSt3Bit15
        '
        Me.lblItemSt3Bit15.AutoSize = True
        Me.lblItemSt3Bit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt3Bit15.Name = "lblItemSt3Bit15"
        Me.lblItemSt3Bit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit15.TabIndex = 31
        Me.lblItemSt3Bit15.Text = "15"
        '
        'lblItemSt3Bit14
        '
        Me.lblItemSt3Bit14.AutoSize = True
        Me.lblItemSt3Bit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt3Bit14.Name = "lblItemSt3Bit14"
        Me.lblItemSt3Bit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit14.TabIndex = 29
        Me.lblItemSt3Bit14.Text = "14"
        '
        'lblItemSt3Bit13
        '
        Me.lblItemSt3Bit13.AutoSize = True
        Me.lblItemSt3Bit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt3Bit13.Name = "lblItemSt3Bit13"
        Me.lblItemSt3Bit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit13.TabIndex = 27
        Me.lblItemSt3Bit13.Text = "13"
        '
        'lblItemSt3Bit12
        '
        Me.lblItemSt3Bit12.AutoSize = True
        Me.lblItemSt3Bit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt3Bit12.Name = "lblItemSt3Bit12"
        Me.lblItemSt3Bit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit12.TabIndex = 25
        Me.lblItemSt3Bit12.Text = "12"
        '
        'lblItemSt3Bit11
        '
        Me.lblItemSt3Bit11.AutoSize = True
        Me.lblItemSt3Bit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt3Bit11.Name = "lblItemSt3Bit11"
        Me.lblItemSt3Bit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit11.TabIndex = 23
        Me.lblItemSt3Bit11.Text = "11"
        '
        'lblItemSt3Bit10
        '
        Me.lblItemSt3Bit10.AutoSize = True
        Me.lblItemSt3Bit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt3Bit10.Name = "lblItemSt3Bit10"
        Me.lblItemSt3Bit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit10.TabIndex = 21
        Me.lblItemSt3Bit10.Text = "10"
        '
        'lblItemSt3Bit09
        '
        Me.lblItemSt3Bit09.AutoSize = True
        Me.lblItemSt3Bit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt3Bit09.Name = "lblItemSt3Bit09"
        Me.lblItemSt3Bit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit09.TabIndex = 19
        Me.lblItemSt3Bit09.Text = "09"
        '
        'lblItemSt3Bit08
        '
        Me.lblItemSt3Bit08.AutoSize = True
        Me.lblItemSt3Bit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt3Bit08.Name = "lblItemSt3Bit08"
        Me.lblItemSt3Bit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit08.TabIndex = 17
        Me.lblItemSt3Bit08.Text = "08"
        '
        'lblItemSt3Bit07
        '
        Me.lblItemSt3Bit07.AutoSize = True
        Me.lblItemSt3Bit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemSt3Bit07.Name = "lblItemSt3Bit07"
        Me.lblItemSt3Bit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit07.TabIndex = 15
        Me.lblItemSt3Bit07.Text = "07"
        '
        'lblItemSt3Bit06
        '
        Me.lblItemSt3Bit06.AutoSize = True
        Me.lblItemSt3Bit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemSt3Bit06.Name = "lblItemSt3Bit06"
        Me.lblItemSt3Bit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit06.TabIndex = 13
        Me.lblItemSt3Bit06.Text = "06"
        '
        'lblItemSt3Bit05
        '
        Me.lblItemSt3Bit05.AutoSize = True
        Me.lblItemSt3Bit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemSt3Bit05.Name = "lblItemSt3Bit05"
        Me.lblItemSt3Bit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit05.TabIndex = 11
        Me.lblItemSt3Bit05.Text = "05"
        '
        'lblItemSt3Bit04
        '
        Me.lblItemSt3Bit04.AutoSize = True
        Me.lblItemSt3Bit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemSt3Bit04.Name = "lblItemSt3Bit04"
        Me.lblItemSt3Bit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit04.TabIndex = 9
        Me.lblItemSt3Bit04.Text = "04"
        '
        'lblItemSt3Bit03
        '
        Me.lblItemSt3Bit03.AutoSize = True
        Me.lblItemSt3Bit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemSt3Bit03.Name = "lblItemSt3Bit03"
        Me.lblItemSt3Bit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit03.TabIndex = 7
        Me.lblItemSt3Bit03.Text = "03"
        '
        'lblItemSt3Bit02
        '
        Me.lblItemSt3Bit02.AutoSize = True
        Me.lblItemSt3Bit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemSt3Bit02.Name = "lblItemSt3Bit02"
        Me.lblItemSt3Bit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit02.TabIndex = 5
        Me.lblItemSt3Bit02.Text = "02"
        '
        'lblItemSt3Bit01
        '
        Me.lblItemSt3Bit01.AutoSize = True
        Me.lblItemSt3Bit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemSt3Bit01.Name = "lblItemSt3Bit01"
        Me.lblItemSt3Bit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit01.TabIndex = 3
        Me.lblItemSt3Bit01.Text = "01"
        '
        'lblItemSt3Bit00
        '
        Me.lblItemSt3Bit00.AutoSize = True
        Me.lblItemSt3Bit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemSt3Bit00.Name = "lblItemSt3Bit00"
        Me.lblItemSt3Bit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit00.TabIndex = 1
        Me.lblItemSt3Bit00.Text = "00"
        '
        'gbxSt2
        '
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit15)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit14)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit13)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit12)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit11)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit10)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit09)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit08)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit07)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit06)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit05)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit04)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit03)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit02)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit01)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit00)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit15)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit14)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit13)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit12)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit11)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit10)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit09)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit08)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit07)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit06)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit05)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit04)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit03)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit02)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit01)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit00)
        Me.gbxSt2.Location = New System.Drawing.Point(305, 5)
        Me.gbxSt2.Name = "gbxSt2"
        Me.gbxSt2.Size = New System.Drawing.Size(151, 270)
        Me.gbxSt2.TabIndex = 3
        Me.gbxSt2.TabStop = False
        Me.gbxSt2.Text = "Status2"
        '
        'lblSt2Bit15
        '
        Me.lblSt2Bit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit15.Location = New System.Drawing.Point(10, 20)
        Me.lblSt2Bit15.Name = "lblSt2Bit15"
        Me.lblSt2Bit15.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit15.TabIndex = 30
        '
        'lblSt2Bit14
        '
        Me.lblSt2Bit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit14.Location = New System.Drawing.Point(10, 35)
        Me.lblSt2Bit14.Name = "lblSt2Bit14"
        Me.lblSt2Bit14.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit14.TabIndex = 28
        '
        'lblSt2Bit13
        '
        Me.lblSt2Bit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit13.Location = New System.Drawing.Point(10, 50)
        Me.lblSt2Bit13.Name = "lblSt2Bit13"
        Me.lblSt2Bit13.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit13.TabIndex = 26
        '
        'lblSt2Bit12
        '
        Me.lblSt2Bit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit12.Location = New System.Drawing.Point(10, 65)
        Me.lblSt2Bit12.Name = "lblSt2Bit12"
        Me.lblSt2Bit12.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit12.TabIndex = 24
        '
        'lblSt2Bit11
        '
        Me.lblSt2Bit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit11.Location = New System.Drawing.Point(10, 80)
        Me.lblSt2Bit11.Name = "lblSt2Bit11"
        Me.lblSt2Bit11.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit11.TabIndex = 22
        '
        'lblSt2Bit10
        '
        Me.lblSt2Bit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit10.Location = New System.Drawing.Point(10, 95)
        Me.lblSt2Bit10.Name = "lblSt2Bit10"
        Me.lblSt2Bit10.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit10.TabIndex = 20
        '
        'lblSt2Bit09
        '
        Me.lblSt2Bit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit09.Location = New System.Drawing.Point(10, 110)
        Me.lblSt2Bit09.Name = "lblSt2Bit09"
        Me.lblSt2Bit09.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit09.TabIndex = 18
        '
        'lblSt2Bit08
        '
        Me.lblSt2Bit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit08.Location = New System.Drawing.Point(10, 125)
        Me.lblSt2Bit08.Name = "lblSt2Bit08"
        Me.lblSt2Bit08.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit08.TabIndex = 16
        '
        'lblSt2Bit07
        '
        Me.lblSt2Bit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit07.Location = New System.Drawing.Point(10, 140)
        Me.lblSt2Bit07.Name = "lblSt2Bit07"
        Me.lblSt2Bit07.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit07.TabIndex = 14
        '
        'lblSt2Bit06
        '
        Me.lblSt2Bit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit06.Location = New System.Drawing.Point(10, 155)
        Me.lblSt2Bit06.Name = "lblSt2Bit06"
        Me.lblSt2Bit06.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit06.TabIndex = 12
        '
        'lblSt2Bit05
        '
        Me.lblSt2Bit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit05.Location = New System.Drawing.Point(10, 170)
        Me.lblSt2Bit05.Name = "lblSt2Bit05"
        Me.lblSt2Bit05.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit05.TabIndex = 10
        '
        'lblSt2Bit04
        '
        Me.lblSt2Bit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit04.Location = New System.Drawing.Point(10, 185)
        Me.lblSt2Bit04.Name = "lblSt2Bit04"
        Me.lblSt2Bit04.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit04.TabIndex = 8
        '
        'lblSt2Bit03
        '
        Me.lblSt2Bit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit03.Location = New System.Drawing.Point(10, 200)
        Me.lblSt2Bit03.Name = "lblSt2Bit03"
        Me.lblSt2Bit03.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit03.TabIndex = 6
        '
        'lblSt2Bit02
        '
        Me.lblSt2Bit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit02.Location = New System.Drawing.Point(10, 215)
        Me.lblSt2Bit02.Name = "lblSt2Bit02"
        Me.lblSt2Bit02.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit02.TabIndex = 4
        '
        'lblSt2Bit01
        '
        Me.lblSt2Bit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit01.Location = New System.Drawing.Point(10, 230)
        Me.lblSt2Bit01.Name = "lblSt2Bit01"
        Me.lblSt2Bit01.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit01.TabIndex = 2
        '
        'lblSt2Bit00
        '
        Me.lblSt2Bit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit00.Location = New System.Drawing.Point(10, 245)
        Me.lblSt2Bit00.Name = "lblSt2Bit00"
        Me.lblSt2Bit00.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit00.TabIndex = 0
        '
        'lblItemSt2Bit15
        '
        Me.lblItemSt2Bit15.AutoSize = True
        Me.lblItemSt2Bit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt2Bit15.Name = "lblItemSt2Bit15"
        Me.lblItemSt2Bit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit15.TabIndex = 31
        Me.lblItemSt2Bit15.Text = "15"
        '
        'lblItemSt2Bit14
        '
        Me.lblItemSt2Bit14.AutoSize = True
        Me.lblItemSt2Bit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt2Bit14.Name = "lblItemSt2Bit14"
        Me.lblItemSt2Bit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit14.TabIndex = 29
        Me.lblItemSt2Bit14.Text = "14"
        '
        'lblItemSt2Bit13
        '
        Me.lblItemSt2Bit13.AutoSize = True
        Me.lblItemSt2Bit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt2Bit13.Name = "lblItemSt2Bit13"
        Me.lblItemSt2Bit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit13.TabIndex = 27
        Me.lblItemSt2Bit13.Text = "13"
        '
        'lblItemSt2Bit12
        '
        Me.lblItemSt2Bit12.AutoSize = True
        Me.lblItemSt2Bit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt2Bit12.Name = "lblItemSt2Bit12"
        Me.lblItemSt2Bit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit12.TabIndex = 25
        Me.lblItemSt2Bit12.Text = "12"
        '
        'lblItemSt2Bit11
        '
        Me.lblItemSt2Bit11.AutoSize = True
        Me.lblItemSt2Bit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt2Bit11.Name = "lblItemSt2Bit11"
        Me.lblItemSt2Bit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit11.TabIndex = 23
        Me.lblItemSt2Bit11.Text = "11"
        '
        'lblItemSt2Bit10
        '
        Me.lblItemSt2Bit10.AutoSize = True
        Me.lblItemSt2Bit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt2Bit10.Name = "lblItemSt2Bit10"
        Me.lblItemSt2Bit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit10.TabIndex = 21
        Me.lblItemSt2Bit10.Text = "10"
        '
        'lblItemSt2Bit09
        '
        Me.lblItemSt2Bit09.AutoSize = True
        Me.lblItemSt2Bit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt2Bit09.Name = "lblItemSt2Bit09"
        Me.lblItemSt2Bit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit09.TabIndex = 19
        Me.lblItemSt2Bit09.Text = "09"
        '
        'lblItemSt2Bit08
        '
        Me.lblItemSt2Bit08.AutoSize = True
        Me.lblItemSt2Bit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt2Bit08.Name = "lblItemSt2Bit08"
        Me.lblItemSt2Bit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit08.TabIndex = 17
        Me.lblItemSt2Bit08.Text = "08"
        '
        'lblItemSt2Bit07
        '
        Me.lblItemSt2Bit07.AutoSize = True
        Me.lblItemSt2Bit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemSt2Bit07.Name = "lblItemSt2Bit07"
        Me.lblItemSt2Bit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit07.TabIndex = 15
        Me.lblItemSt2Bit07.Text = "07"
        '
        'lblItemSt2Bit06
        '
        Me.lblItemSt2Bit06.AutoSize = True
        Me.lblItemSt2Bit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemSt2Bit06.Name = "lblItemSt2Bit06"
        Me.lblItemSt2Bit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit06.TabIndex = 13
        Me.lblItemSt2Bit06.Text = "06"
        '
        'lblItemSt2Bit05
        '
        Me.lblItemSt2Bit05.AutoSize = True
        Me.lblItemSt2Bit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemSt2Bit05.Name = "lblItemSt2Bit05"
        Me.lblItemSt2Bit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit05.TabIndex = 11
        Me.lblItemSt2Bit05.Text = "05"
        '
        'lblItemSt2Bit04
        '
        Me.lblItemSt2Bit04.AutoSize = True
        Me.lblItemSt2Bit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemSt2Bit04.Name = "lblItemSt2Bit04"
        Me.lblItemSt2Bit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit04.TabIndex = 9
        Me.lblItemSt2Bit04.Text = "04"
        '
        'lblItemSt2Bit03
        '
        Me.lblItemSt2Bit03.AutoSize = True
        Me.lblItemSt2Bit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemSt2Bit03.Name = "lblItemSt2Bit03"
        Me.lblItemSt2Bit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit03.TabIndex = 7
        Me.lblItemSt2Bit03.Text = "03"
        '
        'lblItemSt2Bit02
        '
        Me.lblItemSt2Bit02.AutoSize = True
        Me.lblItemSt2Bit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemSt2Bit02.Name = "lblItemSt2Bit02"
        Me.lblItemSt2Bit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit02.TabIndex = 5
        Me.lblItemSt2Bit02.Text = "02"
        '
        'lblItemSt2Bit01
        '
        Me.lblItemSt2Bit01.AutoSize = True
        Me.lblItemSt2Bit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemSt2Bit01.Name = "lblItemSt2Bit01"
        Me.lblItemSt2Bit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit01.TabIndex = 3
        Me.lblItemSt2Bit01.Text = "01"
        '
        'lblItemSt2Bit00
        '
        Me.lblItemSt2Bit00.AutoSize = True
        Me.lblItemSt2Bit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemSt2Bit00.Name = "lblItemSt2Bit00"
        Me.lblItemSt2Bit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit00.TabIndex = 1
        Me.lblItemSt2Bit00.Text = "00"
        '
        'gbxSt1
        '
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit15)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit14)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit13)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit12)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit11)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit10)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit09)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit08)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit07)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit06)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit05)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit04)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit03)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit02)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit01)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit00)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit15)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit14)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit13)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit12)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit11)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit10)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit09)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit08)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit07)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit06)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit05)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit04)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit03)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit02)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit01)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit00)
        Me.gbxSt1.Location = New System.Drawing.Point(155, 5)
        Me.gbxSt1.Name = "gbxSt1"
        Me.gbxSt1.Size = New System.Drawing.Size(151, 270)
        Me.gbxSt1.TabIndex = 2
        Me.gbxSt1.TabStop = False
        Me.gbxSt1.Text = "Status1"
        '
        'lblSt1Bit15
        '
        Me.lblSt1Bit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit15.Location = New System.Drawing.Point(10, 20)
        Me.lblSt1Bit15.Name = "lblSt1Bit15"
        Me.lblSt1Bit15.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit15.TabIndex = 30
        '
        'lblSt1Bit14
        '
        Me.lblSt1Bit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit14.Location = New System.Drawing.Point(10, 35)
        Me.lblSt1Bit14.Name = "lblSt1Bit14"
        Me.lblSt1Bit14.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit14.TabIndex = 28
        '
        'lblSt1Bit13
        '
        Me.lblSt1Bit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit13.Location = New System.Drawing.Point(10, 50)
        Me.lblSt1Bit13.Name = "lblSt1Bit13"
        Me.lblSt1Bit13.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit13.TabIndex = 26
        '
        'lblSt1Bit12
        '
        Me.lblSt1Bit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit12.Location = New System.Drawing.Point(10, 65)
        Me.lblSt1Bit12.Name = "lblSt1Bit12"
        Me.lblSt1Bit12.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit12.TabIndex = 24
        '
        'lblSt1Bit11
        '
        Me.lblSt1Bit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit11.Location = New System.Drawing.Point(10, 80)
        Me.lblSt1Bit11.Name = "lblSt1Bit11"
        Me.lblSt1Bit11.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit11.TabIndex = 22
        '
        'lblSt1Bit10
        '
        Me.lblSt1Bit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit10.Location = New System.Drawing.Point(10, 95)
        Me.lblSt1Bit10.Name = "lblSt1Bit10"
        Me.lblSt1Bit10.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit10.TabIndex = 20
        '
        'lblSt1Bit09
        '
        Me.lblSt1Bit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit09.Location = New System.Drawing.Point(10, 110)
        Me.lblSt1Bit09.Name = "lblSt1Bit09"
        Me.lblSt1Bit09.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit09.TabIndex = 18
        '
        'lblSt1Bit08
        '
        Me.lblSt1Bit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit08.Location = New System.Drawing.Point(10, 125)
        Me.lblSt1Bit08.Name = "lblSt1Bit08"
        Me.lblSt1Bit08.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit08.TabIndex = 16
        '
        'lblSt1Bit07
        '
        Me.lblSt1Bit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit07.Location = New System.Drawing.Point(10, 140)
        Me.lblSt1Bit07.Name = "lblSt1Bit07"
        Me.lblSt1Bit07.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit07.TabIndex = 14
        '
        'lblSt1Bit06
        '
        Me.lblSt1Bit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit06.Location = New System.Drawing.Point(10, 155)
        Me.lblSt1Bit06.Name = "lblSt1Bit06"
        Me.lblSt1Bit06.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit06.TabIndex = 12
        '
        'lblSt1Bit05
        '
        Me.lblSt1Bit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit05.Location = New System.Drawing.Point(10, 170)
        Me.lblSt1Bit05.Name = "lblSt1Bit05"
        Me.lblSt1Bit05.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit05.TabIndex = 10
        '
        'lblSt1Bit04
        '
        Me.lblSt1Bit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit04.Location = New System.Drawing.Point(10, 185)
        Me.lblSt1Bit04.Name = "lblSt1Bit04"
        Me.lblSt1Bit04.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit04.TabIndex = 8
        '
        'lblSt1Bit03
        '
        Me.lblSt1Bit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit03.Location = New System.Drawing.Point(10, 200)
        Me.lblSt1Bit03.Name = "lblSt1Bit03"
        Me.lblSt1Bit03.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit03.TabIndex = 6
        '
        'lblSt1Bit02
        '
        Me.lblSt1Bit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit02.Location = New System.Drawing.Point(10, 215)
        Me.lblSt1Bit02.Name = "lblSt1Bit02"
        Me.lblSt1Bit02.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit02.TabIndex = 4
        '
        'lblSt1Bit01
        '
        Me.lblSt1Bit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit01.Location = New System.Drawing.Point(10, 230)
        Me.lblSt1Bit01.Name = "lblSt1Bit01"
        Me.lblSt1Bit01.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit01.TabIndex = 2
        '
        'lblSt1Bit00
        '
        Me.lblSt1Bit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit00.Location = New System.Drawing.Point(10, 245)
        Me.lblSt1Bit00.Name = "lblSt1Bit00"
        Me.lblSt1Bit00.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit00.TabIndex = 0
        '
        'lblItemSt1Bit15
        '
        Me.lblItemSt1Bit15.AutoSize = True
        Me.lblItemSt1Bit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt1Bit15.Name = "lblItemSt1Bit15"
        Me.lblItemSt1Bit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit15.TabIndex = 31
        Me.lblItemSt1Bit15.Text = "15"
        '
        'lblItemSt1Bit14
        '
        Me.lblItemSt1Bit14.AutoSize = True
        Me.lblItemSt1Bit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt1Bit14.Name = "lblItemSt1Bit14"
        Me.lblItemSt1Bit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit14.TabIndex = 29
        Me.lblItemSt1Bit14.Text = "14"
        '
        'lblItemSt1Bit13
        '
        Me.lblItemSt1Bit13.AutoSize = True
        Me.lblItemSt1Bit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt1Bit13.Name = "lblItemSt1Bit13"
        Me.lblItemSt1Bit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit13.TabIndex = 27
        Me.lblItemSt1Bit13.Text = "13"
        '
        'lblItemSt1Bit12
        '
        Me.lblItemSt1Bit12.AutoSize = True
        Me.lblItemSt1Bit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt1Bit12.Name = "lblItemSt1Bit12"
        Me.lblItemSt1Bit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit12.TabIndex = 25
        Me.lblItemSt1Bit12.Text = "12"
        '
        'lblItemSt1Bit11
        '
        Me.lblItemSt1Bit11.AutoSize = True
        Me.lblItemSt1Bit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt1Bit11.Name = "lblItemSt1Bit11"
        Me.lblItemSt1Bit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit11.TabIndex = 23
        Me.lblItemSt1Bit11.Text = "11"
        '
        'lblItemSt1Bit10
        '
        Me.lblItemSt1Bit10.AutoSize = True
        Me.lblItemSt1Bit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt1Bit10.Name = "lblItemSt1Bit10"
        Me.lblItemSt1Bit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit10.TabIndex = 21
        Me.lblItemSt1Bit10.Text = "10"
        '
        'lblItemSt1Bit09
        '
        Me.lblItemSt1Bit09.AutoSize = True
        Me.lblItemSt1Bit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt1Bit09.Name = "lblItemSt1Bit09"
        Me.lblItemSt1Bit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit09.TabIndex = 19
        Me.lblItemSt1Bit09.Text = "09"
        '
        'lblItemSt1Bit08
        '
        Me.lblItemSt1Bit08.AutoSize = True
        Me.lblItemSt1Bit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt1Bit08.Name = "lblItemSt1Bit08"
        Me.lblItemSt1Bit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit08.TabIndex = 17
        Me.lblItemSt1Bit08.Text = "08"
        '
        'lblItemSt1Bit07
        '
        Me.lblItemSt1Bit07.AutoSize = True
        Me.lblItemSt1Bit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemSt1Bit07.Name = "lblItemSt1Bit07"
        Me.lblItemSt1Bit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit07.TabIndex = 15
        Me.lblItemSt1Bit07.Text = "07"
        '
        'lblItemSt1Bit06
        '
        Me.lblItemSt1Bit06.AutoSize = True
        Me.lblItemSt1Bit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemSt1Bit06.Name = "lblItemSt1Bit06"
        Me.lblItemSt1Bit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit06.TabIndex = 13
        Me.lblItemSt1Bit06.Text = "06"
        '
        'lblItemSt1Bit05
        '
        Me.lblItemSt1Bit05.AutoSize = True
        Me.lblItemSt1Bit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemSt1Bit05.Name = "lblItemSt1Bit05"
        Me.lblItemSt1Bit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit05.TabIndex = 11
        Me.lblItemSt1Bit05.Text = "05"
        '
        'lblItemSt1Bit04
        '
        Me.lblItemSt1Bit04.AutoSize = True
        Me.lblItemSt1Bit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemSt1Bit04.Name = "lblItemSt1Bit04"
        Me.lblItemSt1Bit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit04.TabIndex = 9
        Me.lblItemSt1Bit04.Text = "04"
        '
        'lblItemSt1Bit03
        '
        Me.lblItemSt1Bit03.AutoSize = True
        Me.lblItemSt1Bit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemSt1Bit03.Name = "lblItemSt1Bit03"
        Me.lblItemSt1Bit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit03.TabIndex = 7
        Me.lblItemSt1Bit03.Text = "03"
        '
        'lblItemSt1Bit02
        '
        Me.lblItemSt1Bit02.AutoSize = True
        Me.lblItemSt1Bit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemSt1Bit02.Name = "lblItemSt1Bit02"
        Me.lblItemSt1Bit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit02.TabIndex = 5
        Me.lblItemSt1Bit02.Text = "02"
        '
        'lblItemSt1Bit01
        '
        Me.lblItemSt1Bit01.AutoSize = True
        Me.lblItemSt1Bit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemSt1Bit01.Name = "lblItemSt1Bit01"
        Me.lblItemSt1Bit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit01.TabIndex = 3
        Me.lblItemSt1Bit01.Text = "01"
        '
        'lblItemSt1Bit00
        '
        Me.lblItemSt1Bit00.AutoSize = True
        Me.lblItemSt1Bit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemSt1Bit00.Name = "lblItemSt1Bit00"
        Me.lblItemSt1Bit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit00.TabIndex = 1
        Me.lblItemSt1Bit00.Text = "00"
        '
        'gbxSt0
        '
        Me.gbxSt0.Controls.Add(Me.lblMdSt)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit15)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit14)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit13)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit12)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit11)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit10)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit09)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit08)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit07)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit06)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit05)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit04)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit03)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit02)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit01)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit00)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit15)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit14)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit13)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit12)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit11)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit10)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit09)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit08)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit07)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit06)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit05)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit04)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit03)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit02)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit01)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit00)
        Me.gbxSt0.Location = New System.Drawing.Point(5, 5)
        Me.gbxSt0.Name = "gbxSt0"
        Me.gbxSt0.Size = New System.Drawing.Size(151, 270)
        Me.gbxSt0.TabIndex = 1
        Me.gbxSt0.TabStop = False
        Me.gbxSt0.Text = "Status0"
        '
        'lblMdSt
        '
        Me.lblMdSt.AutoSize = True
        Me.lblMdSt.Location = New System.Drawing.Point(55, 0)
        Me.lblMdSt.Name = "lblMdSt"
        Me.lblMdSt.Size = New System.Drawing.Size(47, 15)
        Me.lblMdSt.TabIndex = 33
        Me.lblMdSt.Text = "MD_ST:"
        '
        'lblSt0Bit15
        '
        Me.lblSt0Bit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit15.Location = New System.Drawing.Point(10, 20)
        Me.lblSt0Bit15.Name = "lblSt0Bit15"
        Me.lblSt0Bit15.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit15.TabIndex = 30
        '
        'lblSt0Bit14
        '
        Me.lblSt0Bit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit14.Location = New System.Drawing.Point(10, 35)
        Me.lblSt0Bit14.Name = "lblSt0Bit14"
        Me.lblSt0Bit14.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit14.TabIndex = 28
        '
        'lblSt0Bit13
        '
        Me.lblSt0Bit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit13.Location = New System.Drawing.Point(10, 50)
        Me.lblSt0Bit13.Name = "lblSt0Bit13"
        Me.lblSt0Bit13.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit13.TabIndex = 26
        '
        'lblSt0Bit12
        '
        Me.lblSt0Bit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit12.Location = New System.Drawing.Point(10, 65)
        Me.lblSt0Bit12.Name = "lblSt0Bit12"
        Me.lblSt0Bit12.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit12.TabIndex = 24
        '
        'lblSt0Bit11
        '
        Me.lblSt0Bit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit11.Location = New System.Drawing.Point(10, 80)
        Me.lblSt0Bit11.Name = "lblSt0Bit11"
        Me.lblSt0Bit11.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit11.TabIndex = 22
        '
        'lblSt0Bit10
        '
        Me.lblSt0Bit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit10.Location = New System.Drawing.Point(10, 95)
        Me.lblSt0Bit10.Name = "lblSt0Bit10"
        Me.lblSt0Bit10.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit10.TabIndex = 20
        '
        'lblSt0Bit09
        '
        Me.lblSt0Bit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit09.Location = New System.Drawing.Point(10, 110)
        Me.lblSt0Bit09.Name = "lblSt0Bit09"
        Me.lblSt0Bit09.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit09.TabIndex = 18
        '
        'lblSt0Bit08
        '
        Me.lblSt0Bit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit08.Location = New System.Drawing.Point(10, 125)
        Me.lblSt0Bit08.Name = "lblSt0Bit08"
        Me.lblSt0Bit08.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit08.TabIndex = 16
        '
        'lblSt0Bit07
        '
        Me.lblSt0Bit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit07.Location = New System.Drawing.Point(10, 140)
        Me.lblSt0Bit07.Name = "lblSt0Bit07"
        Me.lblSt0Bit07.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit07.TabIndex = 14
        '
        'lblSt0Bit06
        '
        Me.lblSt0Bit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit06.Location = New System.Drawing.Point(10, 155)
        Me.lblSt0Bit06.Name = "lblSt0Bit06"
        Me.lblSt0Bit06.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit06.TabIndex = 12
        '
        'lblSt0Bit05
        '
        Me.lblSt0Bit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit05.Location = New System.Drawing.Point(10, 170)
        Me.lblSt0Bit05.Name = "lblSt0Bit05"
        Me.lblSt0Bit05.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit05.TabIndex = 10
        '
        'lblSt0Bit04
        '
        Me.lblSt0Bit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit04.Location = New System.Drawing.Point(10, 185)
        Me.lblSt0Bit04.Name = "lblSt0Bit04"
        Me.lblSt0Bit04.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit04.TabIndex = 8
        '
        'lblSt0Bit03
        '
        Me.lblSt0Bit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit03.Location = New System.Drawing.Point(10, 200)
        Me.lblSt0Bit03.Name = "lblSt0Bit03"
        Me.lblSt0Bit03.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit03.TabIndex = 6
        '
        'lblSt0Bit02
        '
        Me.lblSt0Bit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit02.Location = New System.Drawing.Point(10, 215)
        Me.lblSt0Bit02.Name = "lblSt0Bit02"
        Me.lblSt0Bit02.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit02.TabIndex = 4
        '
        'lblSt0Bit01
        '
        Me.lblSt0Bit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit01.Location = New System.Drawing.Point(10, 230)
        Me.lblSt0Bit01.Name = "lblSt0Bit01"
        Me.lblSt0Bit01.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit01.TabIndex = 2
        '
        'lblSt0Bit00
        '
        Me.lblSt0Bit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit00.Location = New System.Drawing.Point(10, 245)
        Me.lblSt0Bit00.Name = "lblSt0Bit00"
        Me.lblSt0Bit00.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit00.TabIndex = 0
        '
        'lblItemSt0Bit15
        '
        Me.lblItemSt0Bit15.AutoSize = True
        Me.lblItemSt0Bit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt0Bit15.Name = "lblItemSt0Bit15"
        Me.lblItemSt0Bit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit15.TabIndex = 31
        Me.lblItemSt0Bit15.Text = "15"
        '
        'lblItemSt0Bit14
        '
        Me.lblItemSt0Bit14.AutoSize = True
        Me.lblItemSt0Bit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt0Bit14.Name = "lblItemSt0Bit14"
        Me.lblItemSt0Bit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit14.TabIndex = 29
        Me.lblItemSt0Bit14.Text = "14"
        '
        'lblItemSt0Bit13
        '
        Me.lblItemSt0Bit13.AutoSize = True
        Me.lblItemSt0Bit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt0Bit13.Name = "lblItemSt0Bit13"
        Me.lblItemSt0Bit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit13.TabIndex = 27
        Me.lblItemSt0Bit13.Text = "13"
        '
        'lblItemSt0Bit12
        '
        Me.lblItemSt0Bit12.AutoSize = True
        Me.lblItemSt0Bit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt0Bit12.Name = "lblItemSt0Bit12"
        Me.lblItemSt0Bit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit12.TabIndex = 25
        Me.lblItemSt0Bit12.Text = "12"
        '
        'lblItemSt0Bit11
        '
        Me.lblItemSt0Bit11.AutoSize = True
        Me.lblItemSt0Bit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt0Bit11.Name = "lblItemSt0Bit11"
        Me.lblItemSt0Bit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit11.TabIndex = 23
        Me.lblItemSt0Bit11.Text = "11"
        '
        'lblItemSt0Bit10
        '
        Me.lblItemSt0Bit10.AutoSize = True
        Me.lblItemSt0Bit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt0Bit10.Name = "lblItemSt0Bit10"
        Me.lblItemSt0Bit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit10.TabIndex = 21
        Me.lblItemSt0Bit10.Text = "10"
        '
        'lblItemSt0Bit09
        '
        Me.lblItemSt0Bit09.AutoSize = True
        Me.lblItemSt0Bit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt0Bit09.Name = "lblItemSt0Bit09"
        Me.lblItemSt0Bit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit09.TabIndex = 19
        Me.lblItemSt0Bit09.Text = "09"
        '
        'lblItemSt0Bit08
        '
        Me.lblItemSt0Bit08.AutoSize = True
        Me.lblItemSt0Bit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt0Bit08.Name = "lblItemSt0Bit08"
        Me.lblItemSt0Bit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit08.TabIndex = 17
        Me.lblItemSt0Bit08.Text = "08"
        '
        'lblItemSt0Bit07
        '
        Me.lblItemSt0Bit07.AutoSize = True
        Me.lblItemSt0Bit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemSt0Bit07.Name = "lblItemSt0Bit07"
        Me.lblItemSt0Bit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit07.TabIndex = 15
        Me.lblItemSt0Bit07.Text = "07"
        '
        'lblItemSt0Bit06
        '
        Me.lblItemSt0Bit06.AutoSize = True
        Me.lblItemSt0Bit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemSt0Bit06.Name = "lblItemSt0Bit06"
        Me.lblItemSt0Bit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit06.TabIndex = 13
        Me.lblItemSt0Bit06.Text = "06"
        '
        'lblItemSt0Bit05
        '
        Me.lblItemSt0Bit05.AutoSize = True
        Me.lblItemSt0Bit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemSt0Bit05.Name = "lblItemSt0Bit05"
        Me.lblItemSt0Bit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit05.TabIndex = 11
        Me.lblItemSt0Bit05.Text = "05"
        '
        'lblItemSt0Bit04
        '
        Me.lblItemSt0Bit04.AutoSize = True
        Me.lblItemSt0Bit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemSt0Bit04.Name = "lblItemSt0Bit04"
        Me.lblItemSt0Bit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit04.TabIndex = 9
        Me.lblItemSt0Bit04.Text = "04"
        '
        'lblItemSt0Bit03
        '
        Me.lblItemSt0Bit03.AutoSize = True
        Me.lblItemSt0Bit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemSt0Bit03.Name = "lblItemSt0Bit03"
        Me.lblItemSt0Bit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit03.TabIndex = 7
        Me.lblItemSt0Bit03.Text = "03"
        '
        'lblItemSt0Bit02
        '
        Me.lblItemSt0Bit02.AutoSize = True
        Me.lblItemSt0Bit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemSt0Bit02.Name = "lblItemSt0Bit02"
        Me.lblItemSt0Bit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit02.TabIndex = 5
        Me.lblItemSt0Bit02.Text = "02"
        '
        'lblItemSt0Bit01
        '
        Me.lblItemSt0Bit01.AutoSize = True
        Me.lblItemSt0Bit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemSt0Bit01.Name = "lblItemSt0Bit01"
        Me.lblItemSt0Bit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit01.TabIndex = 3
        Me.lblItemSt0Bit01.Text = "01"
        '
        'lblItemSt0Bit00
        '
        Me.lblItemSt0Bit00.AutoSize = True
        Me.lblItemSt0Bit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemSt0Bit00.Name = "lblItemSt0Bit00"
        Me.lblItemSt0Bit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit00.TabIndex = 1
        Me.lblItemSt0Bit00.Text = "00"
        '
        'gbxMeasurement
        '
        Me.gbxMeasurement.Controls.Add(Me.picMeas23)
        Me.gbxMeasurement.Controls.Add(Me.picMeas22)
        Me.gbxMeasurement.Controls.Add(Me.picMeas21)
        Me.gbxMeasurement.Controls.Add(Me.picMeas20)
        Me.gbxMeasurement.Controls.Add(Me.picMeas19)
        Me.gbxMeasurement.Controls.Add(Me.picMeas18)
        Me.gbxMeasurement.Controls.Add(Me.picMeas17)
        Me.gbxMeasurement.Controls.Add(Me.picMeas16)
        Me.gbxMeasurement.Controls.Add(Me.picMeas15)
        Me.gbxMeasurement.Controls.Add(Me.picMeas14)
        Me.gbxMeasurement.Controls.Add(Me.picMeas13)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas23)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas22)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas21)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas20)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas19)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas18)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas17)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas16)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas15)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas14)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas13)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas23)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas22)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas21)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas20)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas19)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas18)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas17)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas16)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas15)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas14)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas13)
        Me.gbxMeasurement.Controls.Add(Me.picMeas12)
        Me.gbxMeasurement.Controls.Add(Me.picMeas11)
        Me.gbxMeasurement.Controls.Add(Me.picMeas10)
        Me.gbxMeasurement.Controls.Add(Me.picMeas09)
        Me.gbxMeasurement.Controls.Add(Me.picMeas08)
        Me.gbxMeasurement.Controls.Add(Me.picMeas07)
        Me.gbxMeasurement.Controls.Add(Me.picMeas06)
        Me.gbxMeasurement.Controls.Add(Me.picMeas05)
        Me.gbxMeasurement.Controls.Add(Me.picMeas04)
        Me.gbxMeasurement.Controls.Add(Me.picMeas03)
        Me.gbxMeasurement.Controls.Add(Me.picMeas02)
        Me.gbxMeasurement.Controls.Add(Me.picMeas01)
        Me.gbxMeasurement.Controls.Add(Me.picMeas00)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas12)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas11)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas10)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas09)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas08)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas07)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas06)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas05)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas04)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas03)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas02)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas01)
        Me.gbxMeasurement.Controls.Add(Me.lblMeas00)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas12)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas11)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas10)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas09)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas08)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas07)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas06)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas05)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas04)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas03)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas02)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas01)
        Me.gbxMeasurement.Controls.Add(Me.lblItemMeas00)
        Me.gbxMeasurement.Location = New System.Drawing.Point(5, 280)
        Me.gbxMeasurement.Name = "gbxMeasurement"
        Me.gbxMeasurement.Size = New System.Drawing.Size(901, 290)
        Me.gbxMeasurement.TabIndex = 7
        Me.gbxMeasurement.TabStop = False
        Me.gbxMeasurement.Text = "Measurement"
        '
        'picMeas15
        '
        Me.picMeas15.Location = New System.Drawing.Point(720, 95)
        Me.picMeas15.Name = "picMeas15"
        Me.picMeas15.Size = New System.Drawing.Size(145, 21)
        Me.picMeas15.TabIndex = 94
        Me.picMeas15.TabStop = False
        '
        'picMeas14
        '
        Me.picMeas14.Location = New System.Drawing.Point(720, 75)
        Me.picMeas14.Name = "picMeas14"
        Me.picMeas14.Size = New System.Drawing.Size(145, 21)
        Me.picMeas14.TabIndex = 93
        Me.picMeas14.TabStop = False
        '
        'picMeas13
        '
        Me.picMeas13.Location = New System.Drawing.Point(720, 55)
        Me.picMeas13.Name = "picMeas13"
        Me.picMeas13.Size = New System.Drawing.Size(145, 21)
        Me.picMeas13.TabIndex = 92
        Me.picMeas13.TabStop = False
        '
        'picMeas12
        '
        Me.picMeas12.Location = New System.Drawing.Point(270, 255)
        Me.picMeas12.Name = "picMeas12"
        Me.picMeas12.Size = New System.Drawing.Size(145, 21)
        Me.picMeas12.TabIndex = 91
        Me.picMeas12.TabStop = False
        '
        'picMeas11
        '
        Me.picMeas11.Location = New System.Drawing.Point(270, 235)
        Me.picMeas11.Name = "picMeas11"
        Me.picMeas11.Size = New System.Drawing.Size(145, 21)
        Me.picMeas11.TabIndex = 90
        Me.picMeas11.TabStop = False
        '
        'picMeas10
        '
        Me.picMeas10.Location = New System.Drawing.Point(270, 215)
        Me.picMeas10.Name = "picMeas10"
        Me.picMeas10.Size = New System.Drawing.Size(145, 21)
        Me.picMeas10.TabIndex = 89
        Me.picMeas10.TabStop = False
        '
        'picMeas09
        '
        Me.picMeas09.Location = New System.Drawing.Point(270, 195)
        Me.picMeas09.Name = "picMeas09"
        Me.picMeas09.Size = New System.Drawing.Size(145, 21)
        Me.picMeas09.TabIndex = 88
        Me.picMeas09.TabStop = False
        '
        'picMeas08
        '
        Me.picMeas08.Location = New System.Drawing.Point(270, 175)
        Me.picMeas08.Name = "picMeas08"
        Me.picMeas08.Size = New System.Drawing.Size(145, 21)
        Me.picMeas08.TabIndex = 87
        Me.picMeas08.TabStop = False
        '
        'picMeas07
        '
        Me.picMeas07.Location = New System.Drawing.Point(270, 155)
        Me.picMeas07.Name = "picMeas07"
        Me.picMeas07.Size = New System.Drawing.Size(145, 21)
        Me.picMeas07.TabIndex = 86
        Me.picMeas07.TabStop = False
        '
        'lblMeas15
        '
        Me.lblMeas15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas15.Location = New System.Drawing.Point(635, 95)
        Me.lblMeas15.Name = "lblMeas15"
        Me.lblMeas15.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas15.TabIndex = 31
        '
        'picMeas06
        '
        Me.picMeas06.Location = New System.Drawing.Point(270, 135)
        Me.picMeas06.Name = "picMeas06"
        Me.picMeas06.Size = New System.Drawing.Size(145, 21)
        Me.picMeas06.TabIndex = 85
        Me.picMeas06.TabStop = False
        '
        'picMeas05
        '
        Me.picMeas05.Location = New System.Drawing.Point(270, 115)
        Me.picMeas05.Name = "picMeas05"
        Me.picMeas05.Size = New System.Drawing.Size(145, 21)
        Me.picMeas05.TabIndex = 84
        Me.picMeas05.TabStop = False
        '
        'picMeas04
        '
        Me.picMeas04.Location = New System.Drawing.Point(270, 95)
        Me.picMeas04.Name = "picMeas04"
        Me.picMeas04.Size = New System.Drawing.Size(145, 21)
        Me.picMeas04.TabIndex = 83
        Me.picMeas04.TabStop = False
        '
        'picMeas03
        '
        Me.picMeas03.Location = New System.Drawing.Point(270, 75)
        Me.picMeas03.Name = "picMeas03"
        Me.picMeas03.Size = New System.Drawing.Size(145, 21)
        Me.picMeas03.TabIndex = 82
        Me.picMeas03.TabStop = False
        '
        'picMeas02
        '
        Me.picMeas02.Location = New System.Drawing.Point(270, 55)
        Me.picMeas02.Name = "picMeas02"
        Me.picMeas02.Size = New System.Drawing.Size(145, 21)
        Me.picMeas02.TabIndex = 81
        Me.picMeas02.TabStop = False
        '
        'picMeas01
        '
        Me.picMeas01.Location = New System.Drawing.Point(270, 35)
        Me.picMeas01.Name = "picMeas01"
        Me.picMeas01.Size = New System.Drawing.Size(145, 21)
        Me.picMeas01.TabIndex = 80
        Me.picMeas01.TabStop = False
        '
        'picMeas00
        '
        Me.picMeas00.Location = New System.Drawing.Point(270, 15)
        Me.picMeas00.Name = "picMeas00"
        Me.picMeas00.Size = New System.Drawing.Size(145, 21)
        Me.picMeas00.TabIndex = 79
        Me.picMeas00.TabStop = False
        '
        'lblMeas14
        '
        Me.lblMeas14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas14.Location = New System.Drawing.Point(635, 75)
        Me.lblMeas14.Name = "lblMeas14"
        Me.lblMeas14.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas14.TabIndex = 29
        '
        'lblMeas13
        '
        Me.lblMeas13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas13.Location = New System.Drawing.Point(635, 55)
        Me.lblMeas13.Name = "lblMeas13"
        Me.lblMeas13.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas13.TabIndex = 27
        '
        'lblItemMeas15
        '
        Me.lblItemMeas15.AutoSize = True
        Me.lblItemMeas15.Location = New System.Drawing.Point(460, 98)
        Me.lblItemMeas15.Name = "lblItemMeas15"
        Me.lblItemMeas15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas15.TabIndex = 30
        Me.lblItemMeas15.Text = "15"
        '
        'lblMeas12
        '
        Me.lblMeas12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas12.Location = New System.Drawing.Point(185, 255)
        Me.lblMeas12.Name = "lblMeas12"
        Me.lblMeas12.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas12.TabIndex = 25
        '
        'lblMeas11
        '
        Me.lblMeas11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas11.Location = New System.Drawing.Point(185, 235)
        Me.lblMeas11.Name = "lblMeas11"
        Me.lblMeas11.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas11.TabIndex = 23
        '
        'lblMeas10
        '
        Me.lblMeas10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas10.Location = New System.Drawing.Point(185, 215)
        Me.lblMeas10.Name = "lblMeas10"
        Me.lblMeas10.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas10.TabIndex = 21
        '
        'lblMeas09
        '
        Me.lblMeas09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas09.Location = New System.Drawing.Point(185, 195)
        Me.lblMeas09.Name = "lblMeas09"
        Me.lblMeas09.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas09.TabIndex = 19
        '
        'lblMeas08
        '
        Me.lblMeas08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas08.Location = New System.Drawing.Point(185, 175)
        Me.lblMeas08.Name = "lblMeas08"
        Me.lblMeas08.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas08.TabIndex = 17
        '
        'lblMeas07
        '
        Me.lblMeas07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas07.Location = New System.Drawing.Point(185, 155)
        Me.lblMeas07.Name = "lblMeas07"
        Me.lblMeas07.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas07.TabIndex = 15
        '
        'lblMeas06
        '
        Me.lblMeas06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas06.Location = New System.Drawing.Point(185, 135)
        Me.lblMeas06.Name = "lblMeas06"
        Me.lblMeas06.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas06.TabIndex = 13
        '
        'lblMeas05
        '
        Me.lblMeas05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas05.Location = New System.Drawing.Point(185, 115)
        Me.lblMeas05.Name = "lblMeas05"
        Me.lblMeas05.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas05.TabIndex = 11
        '
        'lblMeas04
        '
        Me.lblMeas04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas04.Location = New System.Drawing.Point(185, 95)
        Me.lblMeas04.Name = "lblMeas04"
        Me.lblMeas04.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas04.TabIndex = 9
        '
        'lblMeas03
        '
        Me.lblMeas03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas03.Location = New System.Drawing.Point(185, 75)
        Me.lblMeas03.Name = "lblMeas03"
        Me.lblMeas03.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas03.TabIndex = 7
        '
        'lblMeas02
        '
        Me.lblMeas02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas02.Location = New System.Drawing.Point(185, 55)
        Me.lblMeas02.Name = "lblMeas02"
        Me.lblMeas02.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas02.TabIndex = 5
        '
        'lblMeas01
        '
        Me.lblMeas01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas01.Location = New System.Drawing.Point(185, 35)
        Me.lblMeas01.Name = "lblMeas01"
        Me.lblMeas01.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas01.TabIndex = 3
        '
        'lblMeas00
        '
        Me.lblMeas00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas00.Location = New System.Drawing.Point(185, 15)
        Me.lblMeas00.Name = "lblMeas00"
        Me.lblMeas00.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas00.TabIndex = 1
        '
        'lblItemMeas14
        '
        Me.lblItemMeas14.AutoSize = True
        Me.lblItemMeas14.Location = New System.Drawing.Point(460, 78)
        Me.lblItemMeas14.Name = "lblItemMeas14"
        Me.lblItemMeas14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas14.TabIndex = 28
        Me.lblItemMeas14.Text = "14"
        '
        'lblItemMeas13
        '
        Me.lblItemMeas13.AutoSize = True
        Me.lblItemMeas13.Location = New System.Drawing.Point(460, 58)
        Me.lblItemMeas13.Name = "lblItemMeas13"
        Me.lblItemMeas13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas13.TabIndex = 26
        Me.lblItemMeas13.Text = "13"
        '
        'lblItemMeas12
        '
        Me.lblItemMeas12.AutoSize = True
        Me.lblItemMeas12.Location = New System.Drawing.Point(10, 258)
        Me.lblItemMeas12.Name = "lblItemMeas12"
        Me.lblItemMeas12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas12.TabIndex = 24
        Me.lblItemMeas12.Text = "12"
        '
        'lblItemMeas11
        '
        Me.lblItemMeas11.AutoSize = True
        Me.lblItemMeas11.Location = New System.Drawing.Point(10, 238)
        Me.lblItemMeas11.Name = "lblItemMeas11"
        Me.lblItemMeas11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas11.TabIndex = 22
        Me.lblItemMeas11.Text = "11"
        '
        'lblItemMeas10
        '
        Me.lblItemMeas10.AutoSize = True
        Me.lblItemMeas10.Location = New System.Drawing.Point(10, 218)
        Me.lblItemMeas10.Name = "lblItemMeas10"
        Me.lblItemMeas10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas10.TabIndex = 20
        Me.lblItemMeas10.Text = "10"
        '
        'lblItemMeas09
        '
        Me.lblItemMeas09.AutoSize = True
        Me.lblItemMeas09.Location = New System.Drawing.Point(10, 198)
        Me.lblItemMeas09.Name = "lblItemMeas09"
        Me.lblItemMeas09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas09.TabIndex = 18
        Me.lblItemMeas09.Text = "09"
        '
        'lblItemMeas08
        '
        Me.lblItemMeas08.AutoSize = True
        Me.lblItemMeas08.Location = New System.Drawing.Point(10, 178)
        Me.lblItemMeas08.Name = "lblItemMeas08"
        Me.lblItemMeas08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas08.TabIndex = 16
        Me.lblItemMeas08.Text = "08"
        '
        'lblItemMeas07
        '
        Me.lblItemMeas07.AutoSize = True
        Me.lblItemMeas07.Location = New System.Drawing.Point(10, 158)
        Me.lblItemMeas07.Name = "lblItemMeas07"
        Me.lblItemMeas07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas07.TabIndex = 14
        Me.lblItemMeas07.Text = "07"
        '
        'lblItemMeas06
        '
        Me.lblItemMeas06.AutoSize = True
        Me.lblItemMeas06.Location = New System.Drawing.Point(10, 138)
        Me.lblItemMeas06.Name = "lblItemMeas06"
        Me.lblItemMeas06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas06.TabIndex = 12
        Me.lblItemMeas06.Text = "06"
        '
        'lblItemMeas05
        '
        Me.lblItemMeas05.AutoSize = True
        Me.lblItemMeas05.Location = New System.Drawing.Point(10, 118)
        Me.lblItemMeas05.Name = "lblItemMeas05"
        Me.lblItemMeas05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas05.TabIndex = 10
        Me.lblItemMeas05.Text = "05"
        '
        'lblItemMeas04
        '
        Me.lblItemMeas04.AutoSize = True
        Me.lblItemMeas04.Location = New System.Drawing.Point(10, 98)
        Me.lblItemMeas04.Name = "lblItemMeas04"
        Me.lblItemMeas04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas04.TabIndex = 8
        Me.lblItemMeas04.Text = "04"
        '
        'lblItemMeas03
        '
        Me.lblItemMeas03.AutoSize = True
        Me.lblItemMeas03.Location = New System.Drawing.Point(10, 78)
        Me.lblItemMeas03.Name = "lblItemMeas03"
        Me.lblItemMeas03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas03.TabIndex = 6
        Me.lblItemMeas03.Text = "03"
        '
        'lblItemMeas02
        '
        Me.lblItemMeas02.AutoSize = True
        Me.lblItemMeas02.Location = New System.Drawing.Point(10, 58)
        Me.lblItemMeas02.Name = "lblItemMeas02"
        Me.lblItemMeas02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas02.TabIndex = 4
        Me.lblItemMeas02.Text = "02"
        '
        'lblItemMeas01
        '
        Me.lblItemMeas01.AutoSize = True
        Me.lblItemMeas01.Location = New System.Drawing.Point(10, 38)
        Me.lblItemMeas01.Name = "lblItemMeas01"
        Me.lblItemMeas01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas01.TabIndex = 2
        Me.lblItemMeas01.Text = "01"
        '
        'lblItemMeas00
        '
        Me.lblItemMeas00.AutoSize = True
        Me.lblItemMeas00.Location = New System.Drawing.Point(10, 18)
        Me.lblItemMeas00.Name = "lblItemMeas00"
        Me.lblItemMeas00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas00.TabIndex = 0
        Me.lblItemMeas00.Text = "00"
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(455, 280)
        Me.gbxQuit.Name = "gbxQuit"
        Me.gbxQuit.Size = New System.Drawing.Size(70, 45)
        Me.gbxQuit.TabIndex = 0
        Me.gbxQuit.TabStop = False
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(10, 15)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(50, 25)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Location = New System.Drawing.Point(0, 580)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(914, 22)
        Me.stsInfo.TabIndex = 9
        '
        'gbxCmd0
        '
        Me.gbxCmd0.Controls.Add(Me.lblCmd0)
        Me.gbxCmd0.Controls.Add(Me.btnWriteCmd0)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit00)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit01)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit02)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit03)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit04)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit05)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit06)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit07)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit08)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit09)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit10)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit11)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit12)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit13)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit14)
        Me.gbxCmd0.Controls.Add(Me.chkCmd0Bit15)
        Me.gbxCmd0.Location = New System.Drawing.Point(605, 5)
        Me.gbxCmd0.Name = "gbxCmd0"
        Me.gbxCmd0.Size = New System.Drawing.Size(151, 315)
        Me.gbxCmd0.TabIndex = 0
        Me.gbxCmd0.TabStop = False
        Me.gbxCmd0.Text = "Command"
        '
        'lblCmd0
        '
        Me.lblCmd0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCmd0.Location = New System.Drawing.Point(10, 283)
        Me.lblCmd0.Name = "lblCmd0"
        Me.lblCmd0.Size = New System.Drawing.Size(60, 20)
        Me.lblCmd0.TabIndex = 16
        '
        'btnWriteCmd0
        '
        Me.btnWriteCmd0.Location = New System.Drawing.Point(74, 280)
        Me.btnWriteCmd0.Name = "btnWriteCmd0"
        Me.btnWriteCmd0.Size = New System.Drawing.Size(70, 25)
        Me.btnWriteCmd0.TabIndex = 17
        Me.btnWriteCmd0.Text = "Write (&0)"
        Me.btnWriteCmd0.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit00
        '
        Me.chkCmd0Bit00.AutoSize = True
        Me.chkCmd0Bit00.Location = New System.Drawing.Point(10, 245)
        Me.chkCmd0Bit00.Name = "chkCmd0Bit00"
        Me.chkCmd0Bit00.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit00.TabIndex = 0
        Me.chkCmd0Bit00.Text = "00"
        Me.chkCmd0Bit00.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit01
        '
        Me.chkCmd0Bit01.AutoSize = True
        Me.chkCmd0Bit01.Location = New System.Drawing.Point(10, 230)
        Me.chkCmd0Bit01.Name = "chkCmd0Bit01"
        Me.chkCmd0Bit01.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit01.TabIndex = 1
        Me.chkCmd0Bit01.Text = "01"
        Me.chkCmd0Bit01.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit02
        '
        Me.chkCmd0Bit02.AutoSize = True
        Me.chkCmd0Bit02.Location = New System.Drawing.Point(10, 215)
        Me.chkCmd0Bit02.Name = "chkCmd0Bit02"
        Me.chkCmd0Bit02.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit02.TabIndex = 2
        Me.chkCmd0Bit02.Text = "02"
        Me.chkCmd0Bit02.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit03
        '
        Me.chkCmd0Bit03.AutoSize = True
        Me.chkCmd0Bit03.Location = New System.Drawing.Point(10, 200)
        Me.chkCmd0Bit03.Name = "chkCmd0Bit03"
        Me.chkCmd0Bit03.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit03.TabIndex = 3
        Me.chkCmd0Bit03.Text = "03"
        Me.chkCmd0Bit03.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit04
        '
        Me.chkCmd0Bit04.AutoSize = True
        Me.chkCmd0Bit04.Location = New System.Drawing.Point(10, 185)
        Me.chkCmd0Bit04.Name = "chkCmd0Bit04"
        Me.chkCmd0Bit04.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit04.TabIndex = 4
        Me.chkCmd0Bit04.Text = "04"
        Me.chkCmd0Bit04.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit05
        '
        Me.chkCmd0Bit05.AutoSize = True
        Me.chkCmd0Bit05.Location = New System.Drawing.Point(10, 170)
        Me.chkCmd0Bit05.Name = "chkCmd0Bit05"
        Me.chkCmd0Bit05.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit05.TabIndex = 5
        Me.chkCmd0Bit05.Text = "05"
        Me.chkCmd0Bit05.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit06
        '
        Me.chkCmd0Bit06.AutoSize = True
        Me.chkCmd0Bit06.Location = New System.Drawing.Point(10, 155)
        Me.chkCmd0Bit06.Name = "chkCmd0Bit06"
        Me.chkCmd0Bit06.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit06.TabIndex = 6
        Me.chkCmd0Bit06.Text = "06"
        Me.chkCmd0Bit06.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit07
        '
        Me.chkCmd0Bit07.AutoSize = True
        Me.chkCmd0Bit07.Location = New System.Drawing.Point(10, 140)
        Me.chkCmd0Bit07.Name = "chkCmd0Bit07"
        Me.chkCmd0Bit07.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit07.TabIndex = 7
        Me.chkCmd0Bit07.Text = "07"
        Me.chkCmd0Bit07.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit08
        '
        Me.chkCmd0Bit08.AutoSize = True
        Me.chkCmd0Bit08.Location = New System.Drawing.Point(10, 125)
        Me.chkCmd0Bit08.Name = "chkCmd0Bit08"
        Me.chkCmd0Bit08.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit08.TabIndex = 8
        Me.chkCmd0Bit08.Text = "08"
        Me.chkCmd0Bit08.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit09
        '
        Me.chkCmd0Bit09.AutoSize = True
        Me.chkCmd0Bit09.Location = New System.Drawing.Point(10, 110)
        Me.chkCmd0Bit09.Name = "chkCmd0Bit09"
        Me.chkCmd0Bit09.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit09.TabIndex = 9
        Me.chkCmd0Bit09.Text = "09"
        Me.chkCmd0Bit09.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit10
        '
        Me.chkCmd0Bit10.AutoSize = True
        Me.chkCmd0Bit10.Location = New System.Drawing.Point(10, 95)
        Me.chkCmd0Bit10.Name = "chkCmd0Bit10"
        Me.chkCmd0Bit10.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit10.TabIndex = 10
        Me.chkCmd0Bit10.Text = "10"
        Me.chkCmd0Bit10.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit11
        '
        Me.chkCmd0Bit11.AutoSize = True
        Me.chkCmd0Bit11.Location = New System.Drawing.Point(10, 80)
        Me.chkCmd0Bit11.Name = "chkCmd0Bit11"
        Me.chkCmd0Bit11.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit11.TabIndex = 11
        Me.chkCmd0Bit11.Text = "11"
        Me.chkCmd0Bit11.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit12
        '
        Me.chkCmd0Bit12.AutoSize = True
        Me.chkCmd0Bit12.Location = New System.Drawing.Point(10, 65)
        Me.chkCmd0Bit12.Name = "chkCmd0Bit12"
        Me.chkCmd0Bit12.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit12.TabIndex = 12
        Me.chkCmd0Bit12.Text = "12"
        Me.chkCmd0Bit12.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit13
        '
        Me.chkCmd0Bit13.AutoSize = True
        Me.chkCmd0Bit13.Location = New System.Drawing.Point(10, 50)
        Me.chkCmd0Bit13.Name = "chkCmd0Bit13"
        Me.chkCmd0Bit13.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit13.TabIndex = 13
        Me.chkCmd0Bit13.Text = "13"
        Me.chkCmd0Bit13.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit14
        '
        Me.chkCmd0Bit14.AutoSize = True
        Me.chkCmd0Bit14.Location = New System.Drawing.Point(10, 35)
        Me.chkCmd0Bit14.Name = "chkCmd0Bit14"
        Me.chkCmd0Bit14.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit14.TabIndex = 14
        Me.chkCmd0Bit14.Text = "14"
        Me.chkCmd0Bit14.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit15
        '
        Me.chkCmd0Bit15.AutoSize = True
        Me.chkCmd0Bit15.Location = New System.Drawing.Point(10, 20)
        Me.chkCmd0Bit15.Name = "chkCmd0Bit15"
        Me.chkCmd0Bit15.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit15.TabIndex = 15
        Me.chkCmd0Bit15.Text = "15"
        Me.chkCmd0Bit15.UseVisualStyleBackColor = True
        '
        'gbxCmd1
        '
        Me.gbxCmd1.Controls.Add(Me.lblCmd1)
        Me.gbxCmd1.Controls.Add(Me.btnWriteCmd1)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit00)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit01)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit02)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit03)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit04)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit05)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit06)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit07)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit08)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit09)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit10)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit11)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit12)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit13)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit14)
        Me.gbxCmd1.Controls.Add(Me.chkCmd1Bit15)
        Me.gbxCmd1.Location = New System.Drawing.Point(755, 5)
        Me.gbxCmd1.Name = "gbxCmd1"
        Me.gbxCmd1.Size = New System.Drawing.Size(151, 315)
        Me.gbxCmd1.TabIndex = 1
        Me.gbxCmd1.TabStop = False
        Me.gbxCmd1.Text = "Test"
        '
        'lblCmd1
        '
        Me.lblCmd1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCmd1.Location = New System.Drawing.Point(10, 283)
        Me.lblCmd1.Name = "lblCmd1"
        Me.lblCmd1.Size = New System.Drawing.Size(60, 20)
        Me.lblCmd1.TabIndex = 16
        '
        'btnWriteCmd1
        '
        Me.btnWriteCmd1.Location = New System.Drawing.Point(74, 280)
        Me.btnWriteCmd1.Name = "btnWriteCmd1"
        Me.btnWriteCmd1.Size = New System.Drawing.Size(70, 25)
        Me.btnWriteCmd1.TabIndex = 17
        Me.btnWriteCmd1.Text = "Write (&1)"
        Me.btnWriteCmd1.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit00
        '
        Me.chkCmd1Bit00.AutoSize = True
        Me.chkCmd1Bit00.Location = New System.Drawing.Point(10, 245)
        Me.chkCmd1Bit00.Name = "chkCmd1Bit00"
        Me.chkCmd1Bit00.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit00.TabIndex = 0
        Me.chkCmd1Bit00.Text = "00"
        Me.chkCmd1Bit00.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit01
        '
        Me.chkCmd1Bit01.AutoSize = True
        Me.chkCmd1Bit01.Location = New System.Drawing.Point(10, 230)
        Me.chkCmd1Bit01.Name = "chkCmd1Bit01"
        Me.chkCmd1Bit01.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit01.TabIndex = 1
        Me.chkCmd1Bit01.Text = "01"
        Me.chkCmd1Bit01.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit02
        '
        Me.chkCmd1Bit02.AutoSize = True
        Me.chkCmd1Bit02.Location = New System.Drawing.Point(10, 215)
        Me.chkCmd1Bit02.Name = "chkCmd1Bit02"
        Me.chkCmd1Bit02.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit02.TabIndex = 2
        Me.chkCmd1Bit02.Text = "02"
        Me.chkCmd1Bit02.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit03
        '
        Me.chkCmd1Bit03.AutoSize = True
        Me.chkCmd1Bit03.Location = New System.Drawing.Point(10, 200)
        Me.chkCmd1Bit03.Name = "chkCmd1Bit03"
        Me.chkCmd1Bit03.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit03.TabIndex = 3
        Me.chkCmd1Bit03.Text = "03"
        Me.chkCmd1Bit03.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit04
        '
        Me.chkCmd1Bit04.AutoSize = True
        Me.chkCmd1Bit04.Location = New System.Drawing.Point(10, 185)
        Me.chkCmd1Bit04.Name = "chkCmd1Bit04"
        Me.chkCmd1Bit04.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit04.TabIndex = 4
        Me.chkCmd1Bit04.Text = "04"
        Me.chkCmd1Bit04.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit05
        '
        Me.chkCmd1Bit05.AutoSize = True
        Me.chkCmd1Bit05.Location = New System.Drawing.Point(10, 170)
        Me.chkCmd1Bit05.Name = "chkCmd1Bit05"
        Me.chkCmd1Bit05.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit05.TabIndex = 5
        Me.chkCmd1Bit05.Text = "05"
        Me.chkCmd1Bit05.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit06
        '
        Me.chkCmd1Bit06.AutoSize = True
        Me.chkCmd1Bit06.Location = New System.Drawing.Point(10, 155)
        Me.chkCmd1Bit06.Name = "chkCmd1Bit06"
        Me.chkCmd1Bit06.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit06.TabIndex = 6
        Me.chkCmd1Bit06.Text = "06"
        Me.chkCmd1Bit06.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit07
        '
        Me.chkCmd1Bit07.AutoSize = True
        Me.chkCmd1Bit07.Location = New System.Drawing.Point(10, 140)
        Me.chkCmd1Bit07.Name = "chkCmd1Bit07"
        Me.chkCmd1Bit07.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit07.TabIndex = 7
        Me.chkCmd1Bit07.Text = "07"
        Me.chkCmd1Bit07.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit08
        '
        Me.chkCmd1Bit08.AutoSize = True
        Me.chkCmd1Bit08.Location = New System.Drawing.Point(10, 125)
        Me.chkCmd1Bit08.Name = "chkCmd1Bit08"
        Me.chkCmd1Bit08.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit08.TabIndex = 8
        Me.chkCmd1Bit08.Text = "08"
        Me.chkCmd1Bit08.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit09
        '
        Me.chkCmd1Bit09.AutoSize = True
        Me.chkCmd1Bit09.Location = New System.Drawing.Point(10, 110)
        Me.chkCmd1Bit09.Name = "chkCmd1Bit09"
        Me.chkCmd1Bit09.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit09.TabIndex = 9
        Me.chkCmd1Bit09.Text = "09"
        Me.chkCmd1Bit09.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit10
        '
        Me.chkCmd1Bit10.AutoSize = True
        Me.chkCmd1Bit10.Location = New System.Drawing.Point(10, 95)
        Me.chkCmd1Bit10.Name = "chkCmd1Bit10"
        Me.chkCmd1Bit10.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit10.TabIndex = 10
        Me.chkCmd1Bit10.Text = "10"
        Me.chkCmd1Bit10.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit11
        '
        Me.chkCmd1Bit11.AutoSize = True
        Me.chkCmd1Bit11.Location = New System.Drawing.Point(10, 80)
        Me.chkCmd1Bit11.Name = "chkCmd1Bit11"
        Me.chkCmd1Bit11.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit11.TabIndex = 11
        Me.chkCmd1Bit11.Text = "11"
        Me.chkCmd1Bit11.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit12
        '
        Me.chkCmd1Bit12.AutoSize = True
        Me.chkCmd1Bit12.Location = New System.Drawing.Point(10, 65)
        Me.chkCmd1Bit12.Name = "chkCmd1Bit12"
        Me.chkCmd1Bit12.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit12.TabIndex = 12
        Me.chkCmd1Bit12.Text = "12"
        Me.chkCmd1Bit12.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit13
        '
        Me.chkCmd1Bit13.AutoSize = True
        Me.chkCmd1Bit13.Location = New System.Drawing.Point(10, 50)
        Me.chkCmd1Bit13.Name = "chkCmd1Bit13"
        Me.chkCmd1Bit13.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit13.TabIndex = 13
        Me.chkCmd1Bit13.Text = "13"
        Me.chkCmd1Bit13.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit14
        '
        Me.chkCmd1Bit14.AutoSize = True
        Me.chkCmd1Bit14.Location = New System.Drawing.Point(10, 35)
        Me.chkCmd1Bit14.Name = "chkCmd1Bit14"
        Me.chkCmd1Bit14.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit14.TabIndex = 14
        Me.chkCmd1Bit14.Text = "14"
        Me.chkCmd1Bit14.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit15
        '
        Me.chkCmd1Bit15.AutoSize = True
        Me.chkCmd1Bit15.Location = New System.Drawing.Point(10, 20)
        Me.chkCmd1Bit15.Name = "chkCmd1Bit15"
        Me.chkCmd1Bit15.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit15.TabIndex = 15
        Me.chkCmd1Bit15.Text = "15"
        Me.chkCmd1Bit15.UseVisualStyleBackColor = True
        '
        'lblMeas23
        '
        Me.lblMeas23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas23.Location = New System.Drawing.Point(635, 255)
        Me.lblMeas23.Name = "lblMeas23"
        Me.lblMeas23.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas23.TabIndex = 47
        '
        'lblMeas22
        '
        Me.lblMeas22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas22.Location = New System.Drawing.Point(635, 235)
        Me.lblMeas22.Name = "lblMeas22"
        Me.lblMeas22.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas22.TabIndex = 45
        '
        'lblMeas21
        '
        Me.lblMeas21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas21.Location = New System.Drawing.Point(635, 215)
        Me.lblMeas21.Name = "lblMeas21"
        Me.lblMeas21.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas21.TabIndex = 43
        '
        'lblMeas20
        '
        Me.lblMeas20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas20.Location = New System.Drawing.Point(635, 195)
        Me.lblMeas20.Name = "lblMeas20"
        Me.lblMeas20.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas20.TabIndex = 41
        '
        'lblMeas19
        '
        Me.lblMeas19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas19.Location = New System.Drawing.Point(635, 175)
        Me.lblMeas19.Name = "lblMeas19"
        Me.lblMeas19.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas19.TabIndex = 39
        '
        'lblMeas18
        '
        Me.lblMeas18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas18.Location = New System.Drawing.Point(635, 155)
        Me.lblMeas18.Name = "lblMeas18"
        Me.lblMeas18.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas18.TabIndex = 37
        '
        'lblMeas17
        '
        Me.lblMeas17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas17.Location = New System.Drawing.Point(635, 135)
        Me.lblMeas17.Name = "lblMeas17"
        Me.lblMeas17.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas17.TabIndex = 35
        '
        'lblMeas16
        '
        Me.lblMeas16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeas16.Location = New System.Drawing.Point(635, 115)
        Me.lblMeas16.Name = "lblMeas16"
        Me.lblMeas16.Size = New System.Drawing.Size(80, 21)
        Me.lblMeas16.TabIndex = 33
        '
        'lblItemMeas23
        '
        Me.lblItemMeas23.AutoSize = True
        Me.lblItemMeas23.Location = New System.Drawing.Point(460, 258)
        Me.lblItemMeas23.Name = "lblItemMeas23"
        Me.lblItemMeas23.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas23.TabIndex = 46
        Me.lblItemMeas23.Text = "23"
        '
        'lblItemMeas22
        '
        Me.lblItemMeas22.AutoSize = True
        Me.lblItemMeas22.Location = New System.Drawing.Point(460, 238)
        Me.lblItemMeas22.Name = "lblItemMeas22"
        Me.lblItemMeas22.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas22.TabIndex = 44
        Me.lblItemMeas22.Text = "22"
        '
        'lblItemMeas21
        '
        Me.lblItemMeas21.AutoSize = True
        Me.lblItemMeas21.Location = New System.Drawing.Point(460, 218)
        Me.lblItemMeas21.Name = "lblItemMeas21"
        Me.lblItemMeas21.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas21.TabIndex = 42
        Me.lblItemMeas21.Text = "21"
        '
        'lblItemMeas20
        '
        Me.lblItemMeas20.AutoSize = True
        Me.lblItemMeas20.Location = New System.Drawing.Point(460, 198)
        Me.lblItemMeas20.Name = "lblItemMeas20"
        Me.lblItemMeas20.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas20.TabIndex = 40
        Me.lblItemMeas20.Text = "20"
        '
        'lblItemMeas19
        '
        Me.lblItemMeas19.AutoSize = True
        Me.lblItemMeas19.Location = New System.Drawing.Point(460, 178)
        Me.lblItemMeas19.Name = "lblItemMeas19"
        Me.lblItemMeas19.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas19.TabIndex = 38
        Me.lblItemMeas19.Text = "19"
        '
        'lblItemMeas18
        '
        Me.lblItemMeas18.AutoSize = True
        Me.lblItemMeas18.Location = New System.Drawing.Point(460, 158)
        Me.lblItemMeas18.Name = "lblItemMeas18"
        Me.lblItemMeas18.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas18.TabIndex = 36
        Me.lblItemMeas18.Text = "18"
        '
        'lblItemMeas17
        '
        Me.lblItemMeas17.AutoSize = True
        Me.lblItemMeas17.Location = New System.Drawing.Point(460, 138)
        Me.lblItemMeas17.Name = "lblItemMeas17"
        Me.lblItemMeas17.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas17.TabIndex = 34
        Me.lblItemMeas17.Text = "17"
        '
        'lblItemMeas16
        '
        Me.lblItemMeas16.AutoSize = True
        Me.lblItemMeas16.Location = New System.Drawing.Point(460, 118)
        Me.lblItemMeas16.Name = "lblItemMeas16"
        Me.lblItemMeas16.Size = New System.Drawing.Size(19, 15)
        Me.lblItemMeas16.TabIndex = 32
        Me.lblItemMeas16.Text = "16"
        '
        'picMeas16
        '
        Me.picMeas16.Location = New System.Drawing.Point(720, 115)
        Me.picMeas16.Name = "picMeas16"
        Me.picMeas16.Size = New System.Drawing.Size(145, 21)
        Me.picMeas16.TabIndex = 95
        Me.picMeas16.TabStop = False
        '
        'picMeas17
        '
        Me.picMeas17.Location = New System.Drawing.Point(720, 135)
        Me.picMeas17.Name = "picMeas17"
        Me.picMeas17.Size = New System.Drawing.Size(145, 21)
        Me.picMeas17.TabIndex = 96
        Me.picMeas17.TabStop = False
        '
        'picMeas18
        '
        Me.picMeas18.Location = New System.Drawing.Point(720, 155)
        Me.picMeas18.Name = "picMeas18"
        Me.picMeas18.Size = New System.Drawing.Size(145, 21)
        Me.picMeas18.TabIndex = 97
        Me.picMeas18.TabStop = False
        '
        'picMeas19
        '
        Me.picMeas19.Location = New System.Drawing.Point(720, 175)
        Me.picMeas19.Name = "picMeas19"
        Me.picMeas19.Size = New System.Drawing.Size(145, 21)
        Me.picMeas19.TabIndex = 98
        Me.picMeas19.TabStop = False
        '
        'picMeas20
        '
        Me.picMeas20.Location = New System.Drawing.Point(720, 195)
        Me.picMeas20.Name = "picMeas20"
        Me.picMeas20.Size = New System.Drawing.Size(145, 21)
        Me.picMeas20.TabIndex = 99
        Me.picMeas20.TabStop = False
        '
        'picMeas21
        '
        Me.picMeas21.Location = New System.Drawing.Point(720, 215)
        Me.picMeas21.Name = "picMeas21"
        Me.picMeas21.Size = New System.Drawing.Size(145, 21)
        Me.picMeas21.TabIndex = 100
        Me.picMeas21.TabStop = False
        '
        'picMeas22
        '
        Me.picMeas22.Location = New System.Drawing.Point(720, 235)
        Me.picMeas22.Name = "picMeas22"
        Me.picMeas22.Size = New System.Drawing.Size(145, 21)
        Me.picMeas22.TabIndex = 101
        Me.picMeas22.TabStop = False
        '
        'picMeas23
        '
        Me.picMeas23.Location = New System.Drawing.Point(720, 255)
        Me.picMeas23.Name = "picMeas23"
        Me.picMeas23.Size = New System.Drawing.Size(145, 21)
        Me.picMeas23.TabIndex = 102
        Me.picMeas23.TabStop = False
        '
        'frm89MtrMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 602)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.gbxCmd1)
        Me.Controls.Add(Me.gbxCmd0)
        Me.Controls.Add(Me.gbxMeasurement)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbxSt0)
        Me.Controls.Add(Me.gbxSt1)
        Me.Controls.Add(Me.gbxSt3)
        Me.Controls.Add(Me.gbxSt2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm89MtrMonitor"
        Me.gbxSt3.ResumeLayout(False)
        Me.gbxSt3.PerformLayout()
        Me.gbxSt2.ResumeLayout(False)
        Me.gbxSt2.PerformLayout()
        Me.gbxSt1.ResumeLayout(False)
        Me.gbxSt1.PerformLayout()
        Me.gbxSt0.ResumeLayout(False)
        Me.gbxSt0.PerformLayout()
        Me.gbxMeasurement.ResumeLayout(False)
        Me.gbxMeasurement.PerformLayout()
        CType(Me.picMeas15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.gbxCmd0.ResumeLayout(False)
        Me.gbxCmd0.PerformLayout()
        Me.gbxCmd1.ResumeLayout(False)
        Me.gbxCmd1.PerformLayout()
        CType(Me.picMeas16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMeas23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

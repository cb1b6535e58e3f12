<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89MtrMemory
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.gbxQuit = New System.Windows.Forms.GroupBox
		Me.btnQuit = New System.Windows.Forms.Button
		Me.tbcMap = New System.Windows.Forms.TabControl
		Me.dgvMap = New System.Windows.Forms.DataGridView
		Me.stsInfo = New System.Windows.Forms.StatusStrip
		Me.btnWrite0 = New System.Windows.Forms.Button
		Me.gbxEdit0 = New System.Windows.Forms.GroupBox
		Me.txtRomDec0 = New System.Windows.Forms.TextBox
		Me.txtRomHex0 = New System.Windows.Forms.TextBox
		Me.txtRomAddr0 = New System.Windows.Forms.TextBox
		Me.nudRamDec0 = New System.Windows.Forms.NumericUpDown
		Me.btnRead0 = New System.Windows.Forms.Button
		Me.chkAddrLock0 = New System.Windows.Forms.CheckBox
		Me.lblItemRam0 = New System.Windows.Forms.Label
		Me.lblItemRom0 = New System.Windows.Forms.Label
		Me.lblItemDec0 = New System.Windows.Forms.Label
		Me.lblItemAddr0 = New System.Windows.Forms.Label
		Me.lblItemHex0 = New System.Windows.Forms.Label
		Me.btnReadBoth = New System.Windows.Forms.Button
		Me.gbxEdit1 = New System.Windows.Forms.GroupBox
		Me.nudRamDec1 = New System.Windows.Forms.NumericUpDown
		Me.txtRomDec1 = New System.Windows.Forms.TextBox
		Me.txtRomHex1 = New System.Windows.Forms.TextBox
		Me.txtRomAddr1 = New System.Windows.Forms.TextBox
		Me.btnRead1 = New System.Windows.Forms.Button
		Me.chkAddrLock1 = New System.Windows.Forms.CheckBox
		Me.lblItemRam1 = New System.Windows.Forms.Label
		Me.lblItemRom1 = New System.Windows.Forms.Label
		Me.lblItemDec1 = New System.Windows.Forms.Label
		Me.btnWrite1 = New System.Windows.Forms.Button
		Me.lblItemAddr1 = New System.Windows.Forms.Label
		Me.lblItemHex1 = New System.Windows.Forms.Label
		Me.gbxEdit2 = New System.Windows.Forms.GroupBox
		Me.nudRamDec2 = New System.Windows.Forms.NumericUpDown
		Me.txtRomDec2 = New System.Windows.Forms.TextBox
		Me.txtRomHex2 = New System.Windows.Forms.TextBox
		Me.txtRomAddr2 = New System.Windows.Forms.TextBox
		Me.btnRead2 = New System.Windows.Forms.Button
		Me.chkAddrLock2 = New System.Windows.Forms.CheckBox
		Me.lblItemRam2 = New System.Windows.Forms.Label
		Me.lblItemRom2 = New System.Windows.Forms.Label
		Me.lblItemDec2 = New System.Windows.Forms.Label
		Me.btnWrite2 = New System.Windows.Forms.Button
		Me.lblItemAddr2 = New System.Windows.Forms.Label
		Me.lblItemHex2 = New System.Windows.Forms.Label
		Me.rbtEdit0 = New System.Windows.Forms.RadioButton
		Me.rbtEdit1 = New System.Windows.Forms.RadioButton
		Me.rbtEdit2 = New System.Windows.Forms.RadioButton
		Me.gbxQuit.SuspendLayout()
		CType(Me.dgvMap, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.gbxEdit0.SuspendLayout()
		CType(Me.nudRamDec0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.gbxEdit1.SuspendLayout()
		CType(Me.nudRamDec1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.gbxEdit2.SuspendLayout()
		CType(Me.nudRamDec2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'gbxQuit
		'
		Me.gbxQuit.Controls.Add(Me.btnQuit)
		Me.gbxQuit.Location = New System.Drawing.Point(805, 0)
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
		'tbcMap
		'
		Me.tbcMap.Location = New System.Drawing.Point(0, 0)
		Me.tbcMap.Name = "tbcMap"
		Me.tbcMap.SelectedIndex = 0
		Me.tbcMap.Size = New System.Drawing.Size(783, 20)
		Me.tbcMap.TabIndex = 2
		'
		'dgvMap
		'
		Me.dgvMap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgvMap.Location = New System.Drawing.Point(0, 20)
		Me.dgvMap.Name = "dgvMap"
		Me.dgvMap.RowTemplate.Height = 21
		Me.dgvMap.Size = New System.Drawing.Size(783, 600)
		Me.dgvMap.TabIndex = 3
		'
		'stsInfo
		'
		Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
		Me.stsInfo.Location = New System.Drawing.Point(0, 630)
		Me.stsInfo.Name = "stsInfo"
		Me.stsInfo.Size = New System.Drawing.Size(1069, 22)
		Me.stsInfo.TabIndex = 10
		'
		'btnWrite0
		'
		Me.btnWrite0.Location = New System.Drawing.Point(195, 87)
		Me.btnWrite0.Name = "btnWrite0"
		Me.btnWrite0.Size = New System.Drawing.Size(60, 25)
		Me.btnWrite0.TabIndex = 13
		Me.btnWrite0.Text = "&Write"
		Me.btnWrite0.UseVisualStyleBackColor = True
		'
		'gbxEdit0
		'
		Me.gbxEdit0.Controls.Add(Me.txtRomDec0)
		Me.gbxEdit0.Controls.Add(Me.txtRomHex0)
		Me.gbxEdit0.Controls.Add(Me.txtRomAddr0)
		Me.gbxEdit0.Controls.Add(Me.nudRamDec0)
		Me.gbxEdit0.Controls.Add(Me.btnRead0)
		Me.gbxEdit0.Controls.Add(Me.chkAddrLock0)
		Me.gbxEdit0.Controls.Add(Me.lblItemRam0)
		Me.gbxEdit0.Controls.Add(Me.lblItemRom0)
		Me.gbxEdit0.Controls.Add(Me.lblItemDec0)
		Me.gbxEdit0.Controls.Add(Me.btnWrite0)
		Me.gbxEdit0.Controls.Add(Me.lblItemAddr0)
		Me.gbxEdit0.Controls.Add(Me.lblItemHex0)
		Me.gbxEdit0.Location = New System.Drawing.Point(795, 60)
		Me.gbxEdit0.Name = "gbxEdit0"
		Me.gbxEdit0.Size = New System.Drawing.Size(265, 125)
		Me.gbxEdit0.TabIndex = 5
		Me.gbxEdit0.TabStop = False
		'
		'txtRomDec0
		'
		Me.txtRomDec0.Location = New System.Drawing.Point(40, 90)
		Me.txtRomDec0.Name = "txtRomDec0"
		Me.txtRomDec0.Size = New System.Drawing.Size(75, 22)
		Me.txtRomDec0.TabIndex = 10
		'
		'txtRomHex0
		'
		Me.txtRomHex0.Location = New System.Drawing.Point(40, 65)
		Me.txtRomHex0.Name = "txtRomHex0"
		Me.txtRomHex0.Size = New System.Drawing.Size(75, 22)
		Me.txtRomHex0.TabIndex = 7
		'
		'txtRomAddr0
		'
		Me.txtRomAddr0.Location = New System.Drawing.Point(40, 40)
		Me.txtRomAddr0.Name = "txtRomAddr0"
		Me.txtRomAddr0.Size = New System.Drawing.Size(75, 22)
		Me.txtRomAddr0.TabIndex = 4
		'
		'nudRamDec0
		'
		Me.nudRamDec0.Location = New System.Drawing.Point(115, 90)
		Me.nudRamDec0.Name = "nudRamDec0"
		Me.nudRamDec0.Size = New System.Drawing.Size(75, 22)
		Me.nudRamDec0.TabIndex = 11
		'
		'btnRead0
		'
		Me.btnRead0.Location = New System.Drawing.Point(195, 40)
		Me.btnRead0.Name = "btnRead0"
		Me.btnRead0.Size = New System.Drawing.Size(60, 25)
		Me.btnRead0.TabIndex = 12
		Me.btnRead0.Text = "&Read"
		Me.btnRead0.UseVisualStyleBackColor = True
		'
		'chkAddrLock0
		'
		Me.chkAddrLock0.AutoSize = True
		Me.chkAddrLock0.Location = New System.Drawing.Point(160, 0)
		Me.chkAddrLock0.Name = "chkAddrLock0"
		Me.chkAddrLock0.Size = New System.Drawing.Size(93, 17)
		Me.chkAddrLock0.TabIndex = 0
		Me.chkAddrLock0.Text = "Address &Lock"
		Me.chkAddrLock0.UseVisualStyleBackColor = True
		'
		'lblItemRam0
		'
		Me.lblItemRam0.AutoSize = True
		Me.lblItemRam0.Location = New System.Drawing.Point(130, 23)
		Me.lblItemRam0.Name = "lblItemRam0"
		Me.lblItemRam0.Size = New System.Drawing.Size(31, 13)
		Me.lblItemRam0.TabIndex = 2
		Me.lblItemRam0.Text = "RAM"
		'
		'lblItemRom0
		'
		Me.lblItemRom0.AutoSize = True
		Me.lblItemRom0.Location = New System.Drawing.Point(55, 23)
		Me.lblItemRom0.Name = "lblItemRom0"
		Me.lblItemRom0.Size = New System.Drawing.Size(33, 13)
		Me.lblItemRom0.TabIndex = 1
		Me.lblItemRom0.Text = "ROM"
		'
		'lblItemDec0
		'
		Me.lblItemDec0.AutoSize = True
		Me.lblItemDec0.Location = New System.Drawing.Point(5, 93)
		Me.lblItemDec0.Name = "lblItemDec0"
		Me.lblItemDec0.Size = New System.Drawing.Size(26, 13)
		Me.lblItemDec0.TabIndex = 9
		Me.lblItemDec0.Text = "Dec"
		'
		'lblItemAddr0
		'
		Me.lblItemAddr0.AutoSize = True
		Me.lblItemAddr0.Location = New System.Drawing.Point(5, 43)
		Me.lblItemAddr0.Name = "lblItemAddr0"
		Me.lblItemAddr0.Size = New System.Drawing.Size(32, 13)
		Me.lblItemAddr0.TabIndex = 3
		Me.lblItemAddr0.Text = "Addr"
		'
		'lblItemHex0
		'
		Me.lblItemHex0.AutoSize = True
		Me.lblItemHex0.Location = New System.Drawing.Point(5, 68)
		Me.lblItemHex0.Name = "lblItemHex0"
		Me.lblItemHex0.Size = New System.Drawing.Size(26, 13)
		Me.lblItemHex0.TabIndex = 6
		Me.lblItemHex0.Text = "Hex"
		'
		'btnReadBoth
		'
		Me.btnReadBoth.Location = New System.Drawing.Point(990, 10)
		Me.btnReadBoth.Name = "btnReadBoth"
		Me.btnReadBoth.Size = New System.Drawing.Size(60, 30)
		Me.btnReadBoth.TabIndex = 1
		Me.btnReadBoth.Text = "&Update"
		Me.btnReadBoth.UseVisualStyleBackColor = True
		'
		'gbxEdit1
		'
		Me.gbxEdit1.Controls.Add(Me.nudRamDec1)
		Me.gbxEdit1.Controls.Add(Me.txtRomDec1)
		Me.gbxEdit1.Controls.Add(Me.txtRomHex1)
		Me.gbxEdit1.Controls.Add(Me.txtRomAddr1)
		Me.gbxEdit1.Controls.Add(Me.btnRead1)
		Me.gbxEdit1.Controls.Add(Me.chkAddrLock1)
		Me.gbxEdit1.Controls.Add(Me.lblItemRam1)
		Me.gbxEdit1.Controls.Add(Me.lblItemRom1)
		Me.gbxEdit1.Controls.Add(Me.lblItemDec1)
		Me.gbxEdit1.Controls.Add(Me.btnWrite1)
		Me.gbxEdit1.Controls.Add(Me.lblItemAddr1)
		Me.gbxEdit1.Controls.Add(Me.lblItemHex1)
		Me.gbxEdit1.Location = New System.Drawing.Point(795, 205)
		Me.gbxEdit1.Name = "gbxEdit1"
		Me.gbxEdit1.Size = New System.Drawing.Size(265, 125)
		Me.gbxEdit1.TabIndex = 7
		Me.gbxEdit1.TabStop = False
		'
		'nudRamDec1
		'
		Me.nudRamDec1.Location = New System.Drawing.Point(115, 90)
		Me.nudRamDec1.Name = "nudRamDec1"
		Me.nudRamDec1.Size = New System.Drawing.Size(75, 22)
		Me.nudRamDec1.TabIndex = 11
		'
		'txtRomDec1
		'
		Me.txtRomDec1.Location = New System.Drawing.Point(40, 90)
		Me.txtRomDec1.Name = "txtRomDec1"
		Me.txtRomDec1.Size = New System.Drawing.Size(75, 22)
		Me.txtRomDec1.TabIndex = 10
		'
		'txtRomHex1
		'
		Me.txtRomHex1.Location = New System.Drawing.Point(40, 65)
		Me.txtRomHex1.Name = "txtRomHex1"
		Me.txtRomHex1.Size = New System.Drawing.Size(75, 22)
		Me.txtRomHex1.TabIndex = 7
		'
		'txtRomAddr1
		'
		Me.txtRomAddr1.Location = New System.Drawing.Point(40, 40)
		Me.txtRomAddr1.Name = "txtRomAddr1"
		Me.txtRomAddr1.Size = New System.Drawing.Size(75, 22)
		Me.txtRomAddr1.TabIndex = 4
		'
		'btnRead1
		'
		Me.btnRead1.Location = New System.Drawing.Point(195, 40)
		Me.btnRead1.Name = "btnRead1"
		Me.btnRead1.Size = New System.Drawing.Size(60, 25)
		Me.btnRead1.TabIndex = 12
		Me.btnRead1.Text = "&Read"
		Me.btnRead1.UseVisualStyleBackColor = True
		'
		'chkAddrLock1
		'
		Me.chkAddrLock1.AutoSize = True
		Me.chkAddrLock1.Location = New System.Drawing.Point(160, 0)
		Me.chkAddrLock1.Name = "chkAddrLock1"
		Me.chkAddrLock1.Size = New System.Drawing.Size(93, 17)
		Me.chkAddrLock1.TabIndex = 0
		Me.chkAddrLock1.Text = "Address &Lock"
		Me.chkAddrLock1.UseVisualStyleBackColor = True
		'
		'lblItemRam1
		'
		Me.lblItemRam1.AutoSize = True
		Me.lblItemRam1.Location = New System.Drawing.Point(130, 23)
		Me.lblItemRam1.Name = "lblItemRam1"
		Me.lblItemRam1.Size = New System.Drawing.Size(31, 13)
		Me.lblItemRam1.TabIndex = 2
		Me.lblItemRam1.Text = "RAM"
		'
		'lblItemRom1
		'
		Me.lblItemRom1.AutoSize = True
		Me.lblItemRom1.Location = New System.Drawing.Point(55, 23)
		Me.lblItemRom1.Name = "lblItemRom1"
		Me.lblItemRom1.Size = New System.Drawing.Size(33, 13)
		Me.lblItemRom1.TabIndex = 1
		Me.lblItemRom1.Text = "ROM"
		'
		'lblItemDec1
		'
		Me.lblItemDec1.AutoSize = True
		Me.lblItemDec1.Location = New System.Drawing.Point(5, 93)
		Me.lblItemDec1.Name = "lblItemDec1"
		Me.lblItemDec1.Size = New System.Drawing.Size(26, 13)
		Me.lblItemDec1.TabIndex = 9
		Me.lblItemDec1.Text = "Dec"
		'
		'btnWrite1
		'
		Me.btnWrite1.Location = New System.Drawing.Point(195, 87)
		Me.btnWrite1.Name = "btnWrite1"
		Me.btnWrite1.Size = New System.Drawing.Size(60, 25)
		Me.btnWrite1.TabIndex = 13
		Me.btnWrite1.Text = "&Write"
		Me.btnWrite1.UseVisualStyleBackColor = True
		'
		'lblItemAddr1
		'
		Me.lblItemAddr1.AutoSize = True
		Me.lblItemAddr1.Location = New System.Drawing.Point(5, 43)
		Me.lblItemAddr1.Name = "lblItemAddr1"
		Me.lblItemAddr1.Size = New System.Drawing.Size(32, 13)
		Me.lblItemAddr1.TabIndex = 3
		Me.lblItemAddr1.Text = "Addr"
		'
		'lblItemHex1
		'
		Me.lblItemHex1.AutoSize = True
		Me.lblItemHex1.Location = New System.Drawing.Point(5, 68)
		Me.lblItemHex1.Name = "lblItemHex1"
		Me.lblItemHex1.Size = New System.Drawing.Size(26, 13)
		Me.lblItemHex1.TabIndex = 6
		Me.lblItemHex1.Text = "Hex"
		'
		'gbxEdit2
		'
		Me.gbxEdit2.Controls.Add(Me.nudRamDec2)
		Me.gbxEdit2.Controls.Add(Me.txtRomDec2)
		Me.gbxEdit2.Controls.Add(Me.txtRomHex2)
		Me.gbxEdit2.Controls.Add(Me.txtRomAddr2)
		Me.gbxEdit2.Controls.Add(Me.btnRead2)
		Me.gbxEdit2.Controls.Add(Me.chkAddrLock2)
		Me.gbxEdit2.Controls.Add(Me.lblItemRam2)
		Me.gbxEdit2.Controls.Add(Me.lblItemRom2)
		Me.gbxEdit2.Controls.Add(Me.lblItemDec2)
		Me.gbxEdit2.Controls.Add(Me.btnWrite2)
		Me.gbxEdit2.Controls.Add(Me.lblItemAddr2)
		Me.gbxEdit2.Controls.Add(Me.lblItemHex2)
		Me.gbxEdit2.Location = New System.Drawing.Point(795, 350)
		Me.gbxEdit2.Name = "gbxEdit2"
		Me.gbxEdit2.Size = New System.Drawing.Size(265, 125)
		Me.gbxEdit2.TabIndex = 9
		Me.gbxEdit2.TabStop = False
		'
		'nudRamDec2
		'
		Me.nudRamDec2.Location = New System.Drawing.Point(115, 90)
		Me.nudRamDec2.Name = "nudRamDec2"
		Me.nudRamDec2.Size = New System.Drawing.Size(75, 22)
		Me.nudRamDec2.TabIndex = 11
		'
		'txtRomDec2
		'
		Me.txtRomDec2.Location = New System.Drawing.Point(40, 90)
		Me.txtRomDec2.Name = "txtRomDec2"
		Me.txtRomDec2.Size = New System.Drawing.Size(75, 22)
		Me.txtRomDec2.TabIndex = 10
		'
		'txtRomHex2
		'
		Me.txtRomHex2.Location = New System.Drawing.Point(40, 65)
		Me.txtRomHex2.Name = "txtRomHex2"
		Me.txtRomHex2.Size = New System.Drawing.Size(75, 22)
		Me.txtRomHex2.TabIndex = 7
		'
		'txtRomAddr2
		'
		Me.txtRomAddr2.Location = New System.Drawing.Point(40, 40)
		Me.txtRomAddr2.Name = "txtRomAddr2"
		Me.txtRomAddr2.Size = New System.Drawing.Size(75, 22)
		Me.txtRomAddr2.TabIndex = 4
		'
		'btnRead2
		'
		Me.btnRead2.Location = New System.Drawing.Point(195, 40)
		Me.btnRead2.Name = "btnRead2"
		Me.btnRead2.Size = New System.Drawing.Size(60, 25)
		Me.btnRead2.TabIndex = 12
		Me.btnRead2.Text = "&Read"
		Me.btnRead2.UseVisualStyleBackColor = True
		'
		'chkAddrLock2
		'
		Me.chkAddrLock2.AutoSize = True
		Me.chkAddrLock2.Location = New System.Drawing.Point(160, 0)
		Me.chkAddrLock2.Name = "chkAddrLock2"
		Me.chkAddrLock2.Size = New System.Drawing.Size(93, 17)
		Me.chkAddrLock2.TabIndex = 0
		Me.chkAddrLock2.Text = "Address &Lock"
		Me.chkAddrLock2.UseVisualStyleBackColor = True
		'
		'lblItemRam2
		'
		Me.lblItemRam2.AutoSize = True
		Me.lblItemRam2.Location = New System.Drawing.Point(130, 23)
		Me.lblItemRam2.Name = "lblItemRam2"
		Me.lblItemRam2.Size = New System.Drawing.Size(31, 13)
		Me.lblItemRam2.TabIndex = 2
		Me.lblItemRam2.Text = "RAM"
		'
		'lblItemRom2
		'
		Me.lblItemRom2.AutoSize = True
		Me.lblItemRom2.Location = New System.Drawing.Point(55, 23)
		Me.lblItemRom2.Name = "lblItemRom2"
		Me.lblItemRom2.Size = New System.Drawing.Size(33, 13)
		Me.lblItemRom2.TabIndex = 1
		Me.lblItemRom2.Text = "ROM"
		'
		'lblItemDec2
		'
		Me.lblItemDec2.AutoSize = True
		Me.lblItemDec2.Location = New System.Drawing.Point(5, 93)
		Me.lblItemDec2.Name = "lblItemDec2"
		Me.lblItemDec2.Size = New System.Drawing.Size(26, 13)
		Me.lblItemDec2.TabIndex = 9
		Me.lblItemDec2.Text = "Dec"
		'
		'btnWrite2
		'
		Me.btnWrite2.Location = New System.Drawing.Point(195, 87)
		Me.btnWrite2.Name = "btnWrite2"
		Me.btnWrite2.Size = New System.Drawing.Size(60, 25)
		Me.btnWrite2.TabIndex = 13
		Me.btnWrite2.Text = "&Write"
		Me.btnWrite2.UseVisualStyleBackColor = True
		'
		'lblItemAddr2
		'
		Me.lblItemAddr2.AutoSize = True
		Me.lblItemAddr2.Location = New System.Drawing.Point(5, 43)
		Me.lblItemAddr2.Name = "lblItemAddr2"
		Me.lblItemAddr2.Size = New System.Drawing.Size(32, 13)
		Me.lblItemAddr2.TabIndex = 3
		Me.lblItemAddr2.Text = "Addr"
		'
		'lblItemHex2
		'
		Me.lblItemHex2.AutoSize = True
		Me.lblItemHex2.Location = New System.Drawing.Point(5, 68)
		Me.lblItemHex2.Name = "lblItemHex2"
		Me.lblItemHex2.Size = New System.Drawing.Size(26, 13)
		Me.lblItemHex2.TabIndex = 6
		Me.lblItemHex2.Text = "Hex"
		'
		'rbtEdit0
		'
		Me.rbtEdit0.AutoSize = True
		Me.rbtEdit0.Location = New System.Drawing.Point(810, 60)
		Me.rbtEdit0.Name = "rbtEdit0"
		Me.rbtEdit0.Size = New System.Drawing.Size(54, 17)
		Me.rbtEdit0.TabIndex = 4
		Me.rbtEdit0.TabStop = True
		Me.rbtEdit0.Text = "Edit &1"
		Me.rbtEdit0.UseVisualStyleBackColor = True
		'
		'rbtEdit1
		'
		Me.rbtEdit1.AutoSize = True
		Me.rbtEdit1.Location = New System.Drawing.Point(810, 205)
		Me.rbtEdit1.Name = "rbtEdit1"
		Me.rbtEdit1.Size = New System.Drawing.Size(54, 17)
		Me.rbtEdit1.TabIndex = 6
		Me.rbtEdit1.TabStop = True
		Me.rbtEdit1.Text = "Edit &2"
		Me.rbtEdit1.UseVisualStyleBackColor = True
		'
		'rbtEdit2
		'
		Me.rbtEdit2.AutoSize = True
		Me.rbtEdit2.Location = New System.Drawing.Point(810, 350)
		Me.rbtEdit2.Name = "rbtEdit2"
		Me.rbtEdit2.Size = New System.Drawing.Size(54, 17)
		Me.rbtEdit2.TabIndex = 8
		Me.rbtEdit2.TabStop = True
		Me.rbtEdit2.Text = "Edit &3"
		Me.rbtEdit2.UseVisualStyleBackColor = True
		'
		'frm89MtrMemory
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1069, 652)
		Me.Controls.Add(Me.stsInfo)
		Me.Controls.Add(Me.rbtEdit2)
		Me.Controls.Add(Me.rbtEdit1)
		Me.Controls.Add(Me.rbtEdit0)
		Me.Controls.Add(Me.gbxEdit2)
		Me.Controls.Add(Me.gbxEdit1)
		Me.Controls.Add(Me.btnReadBoth)
		Me.Controls.Add(Me.gbxEdit0)
		Me.Controls.Add(Me.dgvMap)
		Me.Controls.Add(Me.tbcMap)
		Me.Controls.Add(Me.gbxQuit)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Name = "frm89MtrMemory"
		Me.gbxQuit.ResumeLayout(False)
		CType(Me.dgvMap, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gbxEdit0.ResumeLayout(False)
		Me.gbxEdit0.PerformLayout()
		CType(Me.nudRamDec0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gbxEdit1.ResumeLayout(False)
		Me.gbxEdit1.PerformLayout()
		CType(Me.nudRamDec1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gbxEdit2.ResumeLayout(False)
		Me.gbxEdit2.PerformLayout()
		CType(Me.nudRamDec2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

End Sub
	Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
	Friend WithEvents btnQuit As System.Windows.Forms.Button
	Friend WithEvents tbcMap As System.Windows.Forms.TabControl
	Friend WithEvents dgvMap As System.Windows.Forms.DataGridView
	Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
	Friend WithEvents btnWrite0 As System.Windows.Forms.Button
	Friend WithEvents gbxEdit0 As System.Windows.Forms.GroupBox
	Friend WithEvents txtRomAddr0 As System.Windows.Forms.TextBox
	Friend WithEvents txtRomDec0 As System.Windows.Forms.TextBox
	Friend WithEvents lblItemDec0 As System.Windows.Forms.Label
	Friend WithEvents lblItemAddr0 As System.Windows.Forms.Label
	Friend WithEvents lblItemHex0 As System.Windows.Forms.Label
	Friend WithEvents txtRomHex0 As System.Windows.Forms.TextBox
	Friend WithEvents nudRamDec0 As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblItemRam0 As System.Windows.Forms.Label
	Friend WithEvents lblItemRom0 As System.Windows.Forms.Label
	Friend WithEvents btnReadBoth As System.Windows.Forms.Button
	Friend WithEvents gbxEdit1 As System.Windows.Forms.GroupBox
	Friend WithEvents nudRamDec1 As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblItemRam1 As System.Windows.Forms.Label
	Friend WithEvents lblItemRom1 As System.Windows.Forms.Label
	Friend WithEvents txtRomAddr1 As System.Windows.Forms.TextBox
	Friend WithEvents txtRomDec1 As System.Windows.Forms.TextBox
	Friend WithEvents lblItemDec1 As System.Windows.Forms.Label
	Friend WithEvents btnWrite1 As System.Windows.Forms.Button
	Friend WithEvents lblItemAddr1 As System.Windows.Forms.Label
	Friend WithEvents lblItemHex1 As System.Windows.Forms.Label
	Friend WithEvents txtRomHex1 As System.Windows.Forms.TextBox
	Friend WithEvents gbxEdit2 As System.Windows.Forms.GroupBox
	Friend WithEvents nudRamDec2 As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblItemRam2 As System.Windows.Forms.Label
	Friend WithEvents lblItemRom2 As System.Windows.Forms.Label
	Friend WithEvents txtRomAddr2 As System.Windows.Forms.TextBox
	Friend WithEvents txtRomDec2 As System.Windows.Forms.TextBox
	Friend WithEvents lblItemDec2 As System.Windows.Forms.Label
	Friend WithEvents btnWrite2 As System.Windows.Forms.Button
	Friend WithEvents lblItemAddr2 As System.Windows.Forms.Label
	Friend WithEvents lblItemHex2 As System.Windows.Forms.Label
	Friend WithEvents txtRomHex2 As System.Windows.Forms.TextBox
	Friend WithEvents rbtEdit0 As System.Windows.Forms.RadioButton
	Friend WithEvents rbtEdit1 As System.Windows.Forms.RadioButton
	Friend WithEvents rbtEdit2 As System.Windows.Forms.RadioButton
	Friend WithEvents chkAddrLock0 As System.Windows.Forms.CheckBox
	Friend WithEvents chkAddrLock1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddrLock2 As System.Windows.Forms.CheckBox
	Friend WithEvents btnRead0 As System.Windows.Forms.Button
	Friend WithEvents btnRead1 As System.Windows.Forms.Button
    Friend WithEvents btnRead2 As System.Windows.Forms.Button
End Class

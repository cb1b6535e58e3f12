Partial Class frm89AmbMonitor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxSt0 = New System.Windows.Forms.GroupBox()
        Me.lblSt0Bit00 = New System.Windows.Forms.Label()
        Me.lblSt0Bit01 = New System.Windows.Forms.Label()
        Me.lblSt0Bit02 = New System.Windows.Forms.Label()
        Me.lblSt0Bit03 = New System.Windows.Forms.Label()
        Me.lblSt0Bit04 = New System.Windows.Forms.Label()
        Me.lblSt0Bit05 = New System.Windows.Forms.Label()
        Me.lblSt0Bit06 = New System.Windows.Forms.Label()
        Me.lblSt0Bit07 = New System.Windows.Forms.Label()
        Me.lblSt0Bit08 = New System.Windows.Forms.Label()
        Me.lblSt0Bit09 = New System.Windows.Forms.Label()
        Me.lblSt0Bit10 = New System.Windows.Forms.Label()
        Me.lblSt0Bit11 = New System.Windows.Forms.Label()
        Me.lblSt0Bit12 = New System.Windows.Forms.Label()
        Me.lblSt0Bit13 = New System.Windows.Forms.Label()
        Me.lblSt0Bit14 = New System.Windows.Forms.Label()
        Me.lblSt0Bit15 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit00 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit01 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit02 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit03 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit04 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit05 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit06 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit07 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit08 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit09 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit10 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit11 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit12 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit13 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit14 = New System.Windows.Forms.Label()
        Me.lblItemSt0Bit15 = New System.Windows.Forms.Label()
        Me.gbxSt1 = New System.Windows.Forms.GroupBox()
        Me.lblSt1Bit00 = New System.Windows.Forms.Label()
        Me.lblSt1Bit01 = New System.Windows.Forms.Label()
        Me.lblSt1Bit02 = New System.Windows.Forms.Label()
        Me.lblSt1Bit03 = New System.Windows.Forms.Label()
        Me.lblSt1Bit04 = New System.Windows.Forms.Label()
        Me.lblSt1Bit05 = New System.Windows.Forms.Label()
        Me.lblSt1Bit06 = New System.Windows.Forms.Label()
        Me.lblSt1Bit07 = New System.Windows.Forms.Label()
        Me.lblSt1Bit08 = New System.Windows.Forms.Label()
        Me.lblSt1Bit09 = New System.Windows.Forms.Label()
        Me.lblSt1Bit10 = New System.Windows.Forms.Label()
        Me.lblSt1Bit11 = New System.Windows.Forms.Label()
        Me.lblSt1Bit12 = New System.Windows.Forms.Label()
        Me.lblSt1Bit13 = New System.Windows.Forms.Label()
        Me.lblSt1Bit14 = New System.Windows.Forms.Label()
        Me.lblSt1Bit15 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit00 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit01 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit02 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit03 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit04 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit05 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit06 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit07 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit08 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit09 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit10 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit11 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit12 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit13 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit14 = New System.Windows.Forms.Label()
        Me.lblItemSt1Bit15 = New System.Windows.Forms.Label()
        Me.gbxSt2 = New System.Windows.Forms.GroupBox()
        Me.lblSt2Bit00 = New System.Windows.Forms.Label()
        Me.lblSt2Bit01 = New System.Windows.Forms.Label()
        Me.lblSt2Bit02 = New System.Windows.Forms.Label()
        Me.lblSt2Bit03 = New System.Windows.Forms.Label()
        Me.lblSt2Bit04 = New System.Windows.Forms.Label()
        Me.lblSt2Bit05 = New System.Windows.Forms.Label()
        Me.lblSt2Bit06 = New System.Windows.Forms.Label()
        Me.lblSt2Bit07 = New System.Windows.Forms.Label()
        Me.lblSt2Bit08 = New System.Windows.Forms.Label()
        Me.lblSt2Bit09 = New System.Windows.Forms.Label()
        Me.lblSt2Bit10 = New System.Windows.Forms.Label()
        Me.lblSt2Bit11 = New System.Windows.Forms.Label()
        Me.lblSt2Bit12 = New System.Windows.Forms.Label()
        Me.lblSt2Bit13 = New System.Windows.Forms.Label()
        Me.lblSt2Bit14 = New System.Windows.Forms.Label()
        Me.lblSt2Bit15 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit00 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit01 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit02 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit03 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit04 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit05 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit06 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit07 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit08 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit09 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit10 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit11 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit12 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit13 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit14 = New System.Windows.Forms.Label()
        Me.lblItemSt2Bit15 = New System.Windows.Forms.Label()
        Me.gbxSt3 = New System.Windows.Forms.GroupBox()
        Me.lblSt3Bit00 = New System.Windows.Forms.Label()
        Me.lblSt3Bit01 = New System.Windows.Forms.Label()
        Me.lblSt3Bit02 = New System.Windows.Forms.Label()
        Me.lblSt3Bit03 = New System.Windows.Forms.Label()
        Me.lblSt3Bit04 = New System.Windows.Forms.Label()
        Me.lblSt3Bit05 = New System.Windows.Forms.Label()
        Me.lblSt3Bit06 = New System.Windows.Forms.Label()
        Me.lblSt3Bit07 = New System.Windows.Forms.Label()
        Me.lblSt3Bit08 = New System.Windows.Forms.Label()
        Me.lblSt3Bit09 = New System.Windows.Forms.Label()
        Me.lblSt3Bit10 = New System.Windows.Forms.Label()
        Me.lblSt3Bit11 = New System.Windows.Forms.Label()
        Me.lblSt3Bit12 = New System.Windows.Forms.Label()
        Me.lblSt3Bit13 = New System.Windows.Forms.Label()
        Me.lblSt3Bit14 = New System.Windows.Forms.Label()
        Me.lblSt3Bit15 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit00 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit01 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit02 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit03 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit04 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit05 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit06 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit07 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit08 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit09 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit10 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit11 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit12 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit13 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit14 = New System.Windows.Forms.Label()
        Me.lblItemSt3Bit15 = New System.Windows.Forms.Label()
        Me.gbxPos = New System.Windows.Forms.GroupBox()
        Me.picCompB = New System.Windows.Forms.PictureBox()
        Me.lblAngleZ = New System.Windows.Forms.Label()
        Me.lblAngleB = New System.Windows.Forms.Label()
        Me.lblAngleH = New System.Windows.Forms.Label()
        Me.lblItemAngle = New System.Windows.Forms.Label()
        Me.picVibZ = New System.Windows.Forms.PictureBox()
        Me.picVibB = New System.Windows.Forms.PictureBox()
        Me.picVibH = New System.Windows.Forms.PictureBox()
        Me.lblVibZ = New System.Windows.Forms.Label()
        Me.lblVibB = New System.Windows.Forms.Label()
        Me.lblVibH = New System.Windows.Forms.Label()
        Me.lblItemVibZ = New System.Windows.Forms.Label()
        Me.lblItemVibB = New System.Windows.Forms.Label()
        Me.lblItemVibH = New System.Windows.Forms.Label()
        Me.lblItemVib = New System.Windows.Forms.Label()
        Me.picCompH = New System.Windows.Forms.PictureBox()
        Me.lblVibCompQZ = New System.Windows.Forms.Label()
        Me.lblVibCompQB = New System.Windows.Forms.Label()
        Me.lblVibCompQH = New System.Windows.Forms.Label()
        Me.lblVibCompRZ = New System.Windows.Forms.Label()
        Me.lblVibCompRB = New System.Windows.Forms.Label()
        Me.lblVibCompRH = New System.Windows.Forms.Label()
        Me.lblItemVibCompZ = New System.Windows.Forms.Label()
        Me.lblItemVibCompB = New System.Windows.Forms.Label()
        Me.lblItemVibCompH = New System.Windows.Forms.Label()
        Me.lblItemVibCompQ = New System.Windows.Forms.Label()
        Me.lblItemVibCompR = New System.Windows.Forms.Label()
        Me.picPosZ = New System.Windows.Forms.PictureBox()
        Me.picPosB = New System.Windows.Forms.PictureBox()
        Me.picPosH = New System.Windows.Forms.PictureBox()
        Me.lblPeakZ = New System.Windows.Forms.Label()
        Me.lblPeakYb = New System.Windows.Forms.Label()
        Me.lblPeakXb = New System.Windows.Forms.Label()
        Me.lblPeakYh = New System.Windows.Forms.Label()
        Me.lblPeakXh = New System.Windows.Forms.Label()
        Me.lblPosZ = New System.Windows.Forms.Label()
        Me.lblPosYb = New System.Windows.Forms.Label()
        Me.lblPosXb = New System.Windows.Forms.Label()
        Me.lblPosYh = New System.Windows.Forms.Label()
        Me.lblPosXh = New System.Windows.Forms.Label()
        Me.lblItemPosZ = New System.Windows.Forms.Label()
        Me.lblItemPosYb = New System.Windows.Forms.Label()
        Me.lblItemPosXb = New System.Windows.Forms.Label()
        Me.lblItemPosYh = New System.Windows.Forms.Label()
        Me.lblItemPosXh = New System.Windows.Forms.Label()
        Me.lblItemPeak = New System.Windows.Forms.Label()
        Me.lblItemPos = New System.Windows.Forms.Label()
        Me.gbxCrnt = New System.Windows.Forms.GroupBox()
        Me.lblCrntSum = New System.Windows.Forms.Label()
        Me.lblItemCrntSum = New System.Windows.Forms.Label()
        Me.picCrntMZ = New System.Windows.Forms.PictureBox()
        Me.picCrntPZ = New System.Windows.Forms.PictureBox()
        Me.picCrntMYb = New System.Windows.Forms.PictureBox()
        Me.picCrntPYb = New System.Windows.Forms.PictureBox()
        Me.picCrntMXb = New System.Windows.Forms.PictureBox()
        Me.picCrntPXb = New System.Windows.Forms.PictureBox()
        Me.picCrntMYh = New System.Windows.Forms.PictureBox()
        Me.picCrntPYh = New System.Windows.Forms.PictureBox()
        Me.picCrntMXh = New System.Windows.Forms.PictureBox()
        Me.picCrntPXh = New System.Windows.Forms.PictureBox()
        Me.lblCrntMZ = New System.Windows.Forms.Label()
        Me.lblCrntPZ = New System.Windows.Forms.Label()
        Me.lblCrntMYb = New System.Windows.Forms.Label()
        Me.lblCrntPYb = New System.Windows.Forms.Label()
        Me.lblCrntMXb = New System.Windows.Forms.Label()
        Me.lblCrntPXb = New System.Windows.Forms.Label()
        Me.lblCrntMYh = New System.Windows.Forms.Label()
        Me.lblCrntPYh = New System.Windows.Forms.Label()
        Me.lblCrntMXh = New System.Windows.Forms.Label()
        Me.lblCrntPXh = New System.Windows.Forms.Label()
        Me.lblItemCrntMZ = New System.Windows.Forms.Label()
        Me.lblItemCrntPZ = New System.Windows.Forms.Label()
        Me.lblItemCrntMYb = New System.Windows.Forms.Label()
        Me.lblItemCrntPYb = New System.Windows.Forms.Label()
        Me.lblItemCrntMXb = New System.Windows.Forms.Label()
        Me.lblItemCrntPXb = New System.Windows.Forms.Label()
        Me.lblItemCrntMYh = New System.Windows.Forms.Label()
        Me.lblItemCrntPYh = New System.Windows.Forms.Label()
        Me.lblItemCrntMXh = New System.Windows.Forms.Label()
        Me.lblItemCrntPXh = New System.Windows.Forms.Label()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.gbxScale = New System.Windows.Forms.GroupBox()
        Me.lblScaleAngle = New System.Windows.Forms.Label()
        Me.lblScaleVolt = New System.Windows.Forms.Label()
        Me.lblScalePeriod = New System.Windows.Forms.Label()
        Me.lblScaleSpeed = New System.Windows.Forms.Label()
        Me.lblScaleCrnt = New System.Windows.Forms.Label()
        Me.lblScalePosAx = New System.Windows.Forms.Label()
        Me.lblScalePosRa = New System.Windows.Forms.Label()
        Me.lblItemScaleAngle = New System.Windows.Forms.Label()
        Me.lblItemScaleVolt = New System.Windows.Forms.Label()
        Me.lblItemScalePeriod = New System.Windows.Forms.Label()
        Me.lblItemScaleSpeed = New System.Windows.Forms.Label()
        Me.lblItemScaleCrnt = New System.Windows.Forms.Label()
        Me.lblItemScalePosAx = New System.Windows.Forms.Label()
        Me.lblItemScalePosRa = New System.Windows.Forms.Label()
        Me.gbxId = New System.Windows.Forms.GroupBox()
        Me.lblIdPrmVer = New System.Windows.Forms.Label()
        Me.lblIdCtrlVer = New System.Windows.Forms.Label()
        Me.lblIdPumpId = New System.Windows.Forms.Label()
        Me.lblItemIdPrmVer = New System.Windows.Forms.Label()
        Me.lblItemIdCtrlVer = New System.Windows.Forms.Label()
        Me.lblItemIdPumpId = New System.Windows.Forms.Label()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.gbxMisc = New System.Windows.Forms.GroupBox()
        Me.picRsrvd01 = New System.Windows.Forms.PictureBox()
        Me.picRsrvd00 = New System.Windows.Forms.PictureBox()
        Me.picVolt = New System.Windows.Forms.PictureBox()
        Me.picSpd = New System.Windows.Forms.PictureBox()
        Me.lblRsrvd01 = New System.Windows.Forms.Label()
        Me.lblRsrvd00 = New System.Windows.Forms.Label()
        Me.lblVolt = New System.Windows.Forms.Label()
        Me.lblSpd = New System.Windows.Forms.Label()
        Me.lblItemRsrvd01 = New System.Windows.Forms.Label()
        Me.lblItemRsrvd00 = New System.Windows.Forms.Label()
        Me.lblItemVolt = New System.Windows.Forms.Label()
        Me.lblItemSpd = New System.Windows.Forms.Label()
        Me.gbxSt0.SuspendLayout()
        Me.gbxSt1.SuspendLayout()
        Me.gbxSt2.SuspendLayout()
        Me.gbxSt3.SuspendLayout()
        Me.gbxPos.SuspendLayout()
        CType(Me.picCompB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVibZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVibB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVibH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCompH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPosZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPosB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPosH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxCrnt.SuspendLayout()
        CType(Me.picCrntMZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntPZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntMYb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntPYb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntMXb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntPXb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntMYh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntPYh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntMXh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCrntPXh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.gbxScale.SuspendLayout()
        Me.gbxId.SuspendLayout()
        Me.gbxMisc.SuspendLayout()
        CType(Me.picRsrvd01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRsrvd00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVolt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxSt0
        '
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit00)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit01)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit02)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit03)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit04)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit05)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit06)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit07)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit08)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit09)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit10)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit11)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit12)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit13)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit14)
        Me.gbxSt0.Controls.Add(Me.lblSt0Bit15)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit00)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit01)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit02)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit03)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit04)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit05)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit06)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit07)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit08)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit09)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit10)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit11)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit12)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit13)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit14)
        Me.gbxSt0.Controls.Add(Me.lblItemSt0Bit15)
        Me.gbxSt0.Location = New System.Drawing.Point(5, 5)
        Me.gbxSt0.Name = "gbxSt0"
        Me.gbxSt0.Size = New System.Drawing.Size(151, 270)
        Me.gbxSt0.TabIndex = 1
        Me.gbxSt0.TabStop = False
        Me.gbxSt0.Text = "Status 0"
        '
        'lblSt0Bit00
        '
        Me.lblSt0Bit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit00.Location = New System.Drawing.Point(10, 245)
        Me.lblSt0Bit00.Name = "lblSt0Bit00"
        Me.lblSt0Bit00.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit00.TabIndex = 30
        '
        'lblSt0Bit01
        '
        Me.lblSt0Bit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit01.Location = New System.Drawing.Point(10, 230)
        Me.lblSt0Bit01.Name = "lblSt0Bit01"
        Me.lblSt0Bit01.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit01.TabIndex = 28
        '
        'lblSt0Bit02
        '
        Me.lblSt0Bit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit02.Location = New System.Drawing.Point(10, 215)
        Me.lblSt0Bit02.Name = "lblSt0Bit02"
        Me.lblSt0Bit02.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit02.TabIndex = 26
        '
        'lblSt0Bit03
        '
        Me.lblSt0Bit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit03.Location = New System.Drawing.Point(10, 200)
        Me.lblSt0Bit03.Name = "lblSt0Bit03"
        Me.lblSt0Bit03.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit03.TabIndex = 24
        '
        'lblSt0Bit04
        '
        Me.lblSt0Bit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit04.Location = New System.Drawing.Point(10, 185)
        Me.lblSt0Bit04.Name = "lblSt0Bit04"
        Me.lblSt0Bit04.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit04.TabIndex = 22
        '
        'lblSt0Bit05
        '
        Me.lblSt0Bit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit05.Location = New System.Drawing.Point(10, 170)
        Me.lblSt0Bit05.Name = "lblSt0Bit05"
        Me.lblSt0Bit05.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit05.TabIndex = 20
        '
        'lblSt0Bit06
        '
        Me.lblSt0Bit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit06.Location = New System.Drawing.Point(10, 155)
        Me.lblSt0Bit06.Name = "lblSt0Bit06"
        Me.lblSt0Bit06.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit06.TabIndex = 18
        '
        'lblSt0Bit07
        '
        Me.lblSt0Bit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit07.Location = New System.Drawing.Point(10, 140)
        Me.lblSt0Bit07.Name = "lblSt0Bit07"
        Me.lblSt0Bit07.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit07.TabIndex = 16
        '
        'lblSt0Bit08
        '
        Me.lblSt0Bit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit08.Location = New System.Drawing.Point(10, 125)
        Me.lblSt0Bit08.Name = "lblSt0Bit08"
        Me.lblSt0Bit08.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit08.TabIndex = 14
        '
        'lblSt0Bit09
        '
        Me.lblSt0Bit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit09.Location = New System.Drawing.Point(10, 110)
        Me.lblSt0Bit09.Name = "lblSt0Bit09"
        Me.lblSt0Bit09.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit09.TabIndex = 12
        '
        'lblSt0Bit10
        '
        Me.lblSt0Bit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit10.Location = New System.Drawing.Point(10, 95)
        Me.lblSt0Bit10.Name = "lblSt0Bit10"
        Me.lblSt0Bit10.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit10.TabIndex = 10
        '
        'lblSt0Bit11
        '
        Me.lblSt0Bit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit11.Location = New System.Drawing.Point(10, 80)
        Me.lblSt0Bit11.Name = "lblSt0Bit11"
        Me.lblSt0Bit11.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit11.TabIndex = 8
        '
        'lblSt0Bit12
        '
        Me.lblSt0Bit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit12.Location = New System.Drawing.Point(10, 65)
        Me.lblSt0Bit12.Name = "lblSt0Bit12"
        Me.lblSt0Bit12.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit12.TabIndex = 6
        '
        'lblSt0Bit13
        '
        Me.lblSt0Bit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit13.Location = New System.Drawing.Point(10, 50)
        Me.lblSt0Bit13.Name = "lblSt0Bit13"
        Me.lblSt0Bit13.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit13.TabIndex = 4
        '
        'lblSt0Bit14
        '
        Me.lblSt0Bit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit14.Location = New System.Drawing.Point(10, 35)
        Me.lblSt0Bit14.Name = "lblSt0Bit14"
        Me.lblSt0Bit14.Size = New System.Drawing.Size(16, 16)
        Me.lblSt0Bit14.TabIndex = 2
        '
        'lblSt0Bit15
        '
        Me.lblSt0Bit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt0Bit15.Location = New System.Drawing.Point(10, 20)
        Me.lblSt0Bit15.Name = "lblSt0Bit15"
        Me.lblSt0Bit15.Size = New System.Drawing.Size(16, 17)
        Me.lblSt0Bit15.TabIndex = 0
        '
        'lblItemSt0Bit00
        '
        Me.lblItemSt0Bit00.AutoSize = True
        Me.lblItemSt0Bit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemSt0Bit00.Name = "lblItemSt0Bit00"
        Me.lblItemSt0Bit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit00.TabIndex = 31
        Me.lblItemSt0Bit00.Text = "00"
        '
        'lblItemSt0Bit01
        '
        Me.lblItemSt0Bit01.AutoSize = True
        Me.lblItemSt0Bit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemSt0Bit01.Name = "lblItemSt0Bit01"
        Me.lblItemSt0Bit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit01.TabIndex = 29
        Me.lblItemSt0Bit01.Text = "01"
        '
        'lblItemSt0Bit02
        '
        Me.lblItemSt0Bit02.AutoSize = True
        Me.lblItemSt0Bit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemSt0Bit02.Name = "lblItemSt0Bit02"
        Me.lblItemSt0Bit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit02.TabIndex = 27
        Me.lblItemSt0Bit02.Text = "02"
        '
        'lblItemSt0Bit03
        '
        Me.lblItemSt0Bit03.AutoSize = True
        Me.lblItemSt0Bit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemSt0Bit03.Name = "lblItemSt0Bit03"
        Me.lblItemSt0Bit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit03.TabIndex = 25
        Me.lblItemSt0Bit03.Text = "03"
        '
        'lblItemSt0Bit04
        '
        Me.lblItemSt0Bit04.AutoSize = True
        Me.lblItemSt0Bit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemSt0Bit04.Name = "lblItemSt0Bit04"
        Me.lblItemSt0Bit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit04.TabIndex = 23
        Me.lblItemSt0Bit04.Text = "04"
        '
        'lblItemSt0Bit05
        '
        Me.lblItemSt0Bit05.AutoSize = True
        Me.lblItemSt0Bit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemSt0Bit05.Name = "lblItemSt0Bit05"
        Me.lblItemSt0Bit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit05.TabIndex = 21
        Me.lblItemSt0Bit05.Text = "05"
        '
        'lblItemSt0Bit06
        '
        Me.lblItemSt0Bit06.AutoSize = True
        Me.lblItemSt0Bit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemSt0Bit06.Name = "lblItemSt0Bit06"
        Me.lblItemSt0Bit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit06.TabIndex = 19
        Me.lblItemSt0Bit06.Text = "06"
        '
        'lblItemSt0Bit07
        '
        Me.lblItemSt0Bit07.AutoSize = True
        Me.lblItemSt0Bit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemSt0Bit07.Name = "lblItemSt0Bit07"
        Me.lblItemSt0Bit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit07.TabIndex = 17
        Me.lblItemSt0Bit07.Text = "07"
        '
        'lblItemSt0Bit08
        '
        Me.lblItemSt0Bit08.AutoSize = True
        Me.lblItemSt0Bit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt0Bit08.Name = "lblItemSt0Bit08"
        Me.lblItemSt0Bit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit08.TabIndex = 15
        Me.lblItemSt0Bit08.Text = "08"
        '
        'lblItemSt0Bit09
        '
        Me.lblItemSt0Bit09.AutoSize = True
        Me.lblItemSt0Bit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt0Bit09.Name = "lblItemSt0Bit09"
        Me.lblItemSt0Bit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit09.TabIndex = 13
        Me.lblItemSt0Bit09.Text = "09"
        '
        'lblItemSt0Bit10
        '
        Me.lblItemSt0Bit10.AutoSize = True
        Me.lblItemSt0Bit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt0Bit10.Name = "lblItemSt0Bit10"
        Me.lblItemSt0Bit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit10.TabIndex = 11
        Me.lblItemSt0Bit10.Text = "10"
        '
        'lblItemSt0Bit11
        '
        Me.lblItemSt0Bit11.AutoSize = True
        Me.lblItemSt0Bit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt0Bit11.Name = "lblItemSt0Bit11"
        Me.lblItemSt0Bit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit11.TabIndex = 9
        Me.lblItemSt0Bit11.Text = "11"
        '
        'lblItemSt0Bit12
        '
        Me.lblItemSt0Bit12.AutoSize = True
        Me.lblItemSt0Bit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt0Bit12.Name = "lblItemSt0Bit12"
        Me.lblItemSt0Bit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit12.TabIndex = 7
        Me.lblItemSt0Bit12.Text = "12"
        '
        'lblItemSt0Bit13
        '
        Me.lblItemSt0Bit13.AutoSize = True
        Me.lblItemSt0Bit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt0Bit13.Name = "lblItemSt0Bit13"
        Me.lblItemSt0Bit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit13.TabIndex = 5
        Me.lblItemSt0Bit13.Text = "13"
        '
        'lblItemSt0Bit14
        '
        Me.lblItemSt0Bit14.AutoSize = True
        Me.lblItemSt0Bit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt0Bit14.Name = "lblItemSt0Bit14"
        Me.lblItemSt0Bit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit14.TabIndex = 3
        Me.lblItemSt0Bit14.Text = "14"
        '
        'lblItemSt0Bit15
        '
        Me.lblItemSt0Bit15.AutoSize = True
        Me.lblItemSt0Bit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt0Bit15.Name = "lblItemSt0Bit15"
        Me.lblItemSt0Bit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt0Bit15.TabIndex = 1
        Me.lblItemSt0Bit15.Text = "15"
        '
        'gbxSt1
        '
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit00)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit01)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit02)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit03)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit04)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit05)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit06)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit07)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit08)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit09)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit10)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit11)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit12)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit13)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit14)
        Me.gbxSt1.Controls.Add(Me.lblSt1Bit15)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit00)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit01)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit02)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit03)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit04)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit05)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit06)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit07)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit08)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit09)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit10)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit11)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit12)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit13)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit14)
        Me.gbxSt1.Controls.Add(Me.lblItemSt1Bit15)
        Me.gbxSt1.Location = New System.Drawing.Point(155, 5)
        Me.gbxSt1.Name = "gbxSt1"
        Me.gbxSt1.Size = New System.Drawing.Size(151, 270)
        Me.gbxSt1.TabIndex = 2
        Me.gbxSt1.TabStop = False
        Me.gbxSt1.Text = "Status 1"
        '
        'lblSt1Bit00
        '
        Me.lblSt1Bit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit00.Location = New System.Drawing.Point(10, 245)
        Me.lblSt1Bit00.Name = "lblSt1Bit00"
        Me.lblSt1Bit00.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit00.TabIndex = 30
        '
        'lblSt1Bit01
        '
        Me.lblSt1Bit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit01.Location = New System.Drawing.Point(10, 230)
        Me.lblSt1Bit01.Name = "lblSt1Bit01"
        Me.lblSt1Bit01.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit01.TabIndex = 28
        '
        'lblSt1Bit02
        '
        Me.lblSt1Bit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit02.Location = New System.Drawing.Point(10, 215)
        Me.lblSt1Bit02.Name = "lblSt1Bit02"
        Me.lblSt1Bit02.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit02.TabIndex = 26
        '
        'lblSt1Bit03
        '
        Me.lblSt1Bit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit03.Location = New System.Drawing.Point(10, 200)
        Me.lblSt1Bit03.Name = "lblSt1Bit03"
        Me.lblSt1Bit03.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit03.TabIndex = 24
        '
        'lblSt1Bit04
        '
        Me.lblSt1Bit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit04.Location = New System.Drawing.Point(10, 185)
        Me.lblSt1Bit04.Name = "lblSt1Bit04"
        Me.lblSt1Bit04.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit04.TabIndex = 22
        '
        'lblSt1Bit05
        '
        Me.lblSt1Bit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit05.Location = New System.Drawing.Point(10, 170)
        Me.lblSt1Bit05.Name = "lblSt1Bit05"
        Me.lblSt1Bit05.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit05.TabIndex = 20
        '
        'lblSt1Bit06
        '
        Me.lblSt1Bit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit06.Location = New System.Drawing.Point(10, 155)
        Me.lblSt1Bit06.Name = "lblSt1Bit06"
        Me.lblSt1Bit06.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit06.TabIndex = 18
        '
        'lblSt1Bit07
        '
        Me.lblSt1Bit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit07.Location = New System.Drawing.Point(10, 140)
        Me.lblSt1Bit07.Name = "lblSt1Bit07"
        Me.lblSt1Bit07.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit07.TabIndex = 16
        '
        'lblSt1Bit08
        '
        Me.lblSt1Bit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit08.Location = New System.Drawing.Point(10, 125)
        Me.lblSt1Bit08.Name = "lblSt1Bit08"
        Me.lblSt1Bit08.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit08.TabIndex = 14
        '
        'lblSt1Bit09
        '
        Me.lblSt1Bit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit09.Location = New System.Drawing.Point(10, 110)
        Me.lblSt1Bit09.Name = "lblSt1Bit09"
        Me.lblSt1Bit09.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit09.TabIndex = 12
        '
        'lblSt1Bit10
        '
        Me.lblSt1Bit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit10.Location = New System.Drawing.Point(10, 95)
        Me.lblSt1Bit10.Name = "lblSt1Bit10"
        Me.lblSt1Bit10.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit10.TabIndex = 10
        '
        'lblSt1Bit11
        '
        Me.lblSt1Bit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit11.Location = New System.Drawing.Point(10, 80)
        Me.lblSt1Bit11.Name = "lblSt1Bit11"
        Me.lblSt1Bit11.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit11.TabIndex = 8
        '
        'lblSt1Bit12
        '
        Me.lblSt1Bit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit12.Location = New System.Drawing.Point(10, 65)
        Me.lblSt1Bit12.Name = "lblSt1Bit12"
        Me.lblSt1Bit12.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit12.TabIndex = 6
        '
        'lblSt1Bit13
        '
        Me.lblSt1Bit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit13.Location = New System.Drawing.Point(10, 50)
        Me.lblSt1Bit13.Name = "lblSt1Bit13"
        Me.lblSt1Bit13.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit13.TabIndex = 4
        '
        'lblSt1Bit14
        '
        Me.lblSt1Bit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit14.Location = New System.Drawing.Point(10, 35)
        Me.lblSt1Bit14.Name = "lblSt1Bit14"
        Me.lblSt1Bit14.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit14.TabIndex = 2
        '
        'lblSt1Bit15
        '
        Me.lblSt1Bit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt1Bit15.Location = New System.Drawing.Point(10, 20)
        Me.lblSt1Bit15.Name = "lblSt1Bit15"
        Me.lblSt1Bit15.Size = New System.Drawing.Size(16, 16)
        Me.lblSt1Bit15.TabIndex = 0
        '
        'lblItemSt1Bit00
        '
        Me.lblItemSt1Bit00.AutoSize = True
        Me.lblItemSt1Bit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemSt1Bit00.Name = "lblItemSt1Bit00"
        Me.lblItemSt1Bit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit00.TabIndex = 31
        Me.lblItemSt1Bit00.Text = "00"
        '
        'lblItemSt1Bit01
        '
        Me.lblItemSt1Bit01.AutoSize = True
        Me.lblItemSt1Bit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemSt1Bit01.Name = "lblItemSt1Bit01"
        Me.lblItemSt1Bit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit01.TabIndex = 29
        Me.lblItemSt1Bit01.Text = "01"
        '
        'lblItemSt1Bit02
        '
        Me.lblItemSt1Bit02.AutoSize = True
        Me.lblItemSt1Bit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemSt1Bit02.Name = "lblItemSt1Bit02"
        Me.lblItemSt1Bit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit02.TabIndex = 27
        Me.lblItemSt1Bit02.Text = "02"
        '
        'lblItemSt1Bit03
        '
        Me.lblItemSt1Bit03.AutoSize = True
        Me.lblItemSt1Bit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemSt1Bit03.Name = "lblItemSt1Bit03"
        Me.lblItemSt1Bit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit03.TabIndex = 25
        Me.lblItemSt1Bit03.Text = "03"
        '
        'lblItemSt1Bit04
        '
        Me.lblItemSt1Bit04.AutoSize = True
        Me.lblItemSt1Bit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemSt1Bit04.Name = "lblItemSt1Bit04"
        Me.lblItemSt1Bit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit04.TabIndex = 23
        Me.lblItemSt1Bit04.Text = "04"
        '
        'lblItemSt1Bit05
        '
        Me.lblItemSt1Bit05.AutoSize = True
        Me.lblItemSt1Bit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemSt1Bit05.Name = "lblItemSt1Bit05"
        Me.lblItemSt1Bit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit05.TabIndex = 21
        Me.lblItemSt1Bit05.Text = "05"
        '
        'lblItemSt1Bit06
        '
        Me.lblItemSt1Bit06.AutoSize = True
        Me.lblItemSt1Bit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemSt1Bit06.Name = "lblItemSt1Bit06"
        Me.lblItemSt1Bit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit06.TabIndex = 19
        Me.lblItemSt1Bit06.Text = "06"
        '
        'lblItemSt1Bit07
        '
        Me.lblItemSt1Bit07.AutoSize = True
        Me.lblItemSt1Bit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemSt1Bit07.Name = "lblItemSt1Bit07"
        Me.lblItemSt1Bit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit07.TabIndex = 17
        Me.lblItemSt1Bit07.Text = "07"
        '
        'lblItemSt1Bit08
        '
        Me.lblItemSt1Bit08.AutoSize = True
        Me.lblItemSt1Bit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt1Bit08.Name = "lblItemSt1Bit08"
        Me.lblItemSt1Bit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit08.TabIndex = 15
        Me.lblItemSt1Bit08.Text = "08"
        '
        'lblItemSt1Bit09
        '
        Me.lblItemSt1Bit09.AutoSize = True
        Me.lblItemSt1Bit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt1Bit09.Name = "lblItemSt1Bit09"
        Me.lblItemSt1Bit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit09.TabIndex = 13
        Me.lblItemSt1Bit09.Text = "09"
        '
        'lblItemSt1Bit10
        '
        Me.lblItemSt1Bit10.AutoSize = True
        Me.lblItemSt1Bit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt1Bit10.Name = "lblItemSt1Bit10"
        Me.lblItemSt1Bit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit10.TabIndex = 11
        Me.lblItemSt1Bit10.Text = "10"
        '
        'lblItemSt1Bit11
        '
        Me.lblItemSt1Bit11.AutoSize = True
        Me.lblItemSt1Bit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt1Bit11.Name = "lblItemSt1Bit11"
        Me.lblItemSt1Bit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit11.TabIndex = 9
        Me.lblItemSt1Bit11.Text = "11"
        '
        'lblItemSt1Bit12
        '
        Me.lblItemSt1Bit12.AutoSize = True
        Me.lblItemSt1Bit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt1Bit12.Name = "lblItemSt1Bit12"
        Me.lblItemSt1Bit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit12.TabIndex = 7
        Me.lblItemSt1Bit12.Text = "12"
        '
        'lblItemSt1Bit13
        '
        Me.lblItemSt1Bit13.AutoSize = True
        Me.lblItemSt1Bit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt1Bit13.Name = "lblItemSt1Bit13"
        Me.lblItemSt1Bit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit13.TabIndex = 5
        Me.lblItemSt1Bit13.Text = "13"
        '
        'lblItemSt1Bit14
        '
        Me.lblItemSt1Bit14.AutoSize = True
        Me.lblItemSt1Bit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt1Bit14.Name = "lblItemSt1Bit14"
        Me.lblItemSt1Bit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit14.TabIndex = 3
        Me.lblItemSt1Bit14.Text = "14"
        '
        'lblItemSt1Bit15
        '
        Me.lblItemSt1Bit15.AutoSize = True
        Me.lblItemSt1Bit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt1Bit15.Name = "lblItemSt1Bit15"
        Me.lblItemSt1Bit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt1Bit15.TabIndex = 1
        Me.lblItemSt1Bit15.Text = "15"
        '
        'gbxSt2
        '
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit00)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit01)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit02)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit03)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit04)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit05)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit06)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit07)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit08)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit09)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit10)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit11)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit12)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit13)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit14)
        Me.gbxSt2.Controls.Add(Me.lblSt2Bit15)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit00)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit01)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit02)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit03)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit04)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit05)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit06)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit07)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit08)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit09)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit10)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit11)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit12)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit13)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit14)
        Me.gbxSt2.Controls.Add(Me.lblItemSt2Bit15)
        Me.gbxSt2.Location = New System.Drawing.Point(305, 5)
        Me.gbxSt2.Name = "gbxSt2"
        Me.gbxSt2.Size = New System.Drawing.Size(151, 270)
        Me.gbxSt2.TabIndex = 3
        Me.gbxSt2.TabStop = False
        Me.gbxSt2.Text = "Status 2"
        '
        'lblSt2Bit00
        '
        Me.lblSt2Bit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit00.Location = New System.Drawing.Point(10, 245)
        Me.lblSt2Bit00.Name = "lblSt2Bit00"
        Me.lblSt2Bit00.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit00.TabIndex = 30
        '
        'lblSt2Bit01
        '
        Me.lblSt2Bit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit01.Location = New System.Drawing.Point(10, 230)
        Me.lblSt2Bit01.Name = "lblSt2Bit01"
        Me.lblSt2Bit01.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit01.TabIndex = 28
        '
        'lblSt2Bit02
        '
        Me.lblSt2Bit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit02.Location = New System.Drawing.Point(10, 215)
        Me.lblSt2Bit02.Name = "lblSt2Bit02"
        Me.lblSt2Bit02.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit02.TabIndex = 26
        '
        'lblSt2Bit03
        '
        Me.lblSt2Bit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit03.Location = New System.Drawing.Point(10, 200)
        Me.lblSt2Bit03.Name = "lblSt2Bit03"
        Me.lblSt2Bit03.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit03.TabIndex = 24
        '
        'lblSt2Bit04
        '
        Me.lblSt2Bit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit04.Location = New System.Drawing.Point(10, 185)
        Me.lblSt2Bit04.Name = "lblSt2Bit04"
        Me.lblSt2Bit04.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit04.TabIndex = 22
        '
        'lblSt2Bit05
        '
        Me.lblSt2Bit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit05.Location = New System.Drawing.Point(10, 170)
        Me.lblSt2Bit05.Name = "lblSt2Bit05"
        Me.lblSt2Bit05.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit05.TabIndex = 20
        '
        'lblSt2Bit06
        '
        Me.lblSt2Bit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit06.Location = New System.Drawing.Point(10, 155)
        Me.lblSt2Bit06.Name = "lblSt2Bit06"
        Me.lblSt2Bit06.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit06.TabIndex = 18
        '
        'lblSt2Bit07
        '
        Me.lblSt2Bit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit07.Location = New System.Drawing.Point(10, 140)
        Me.lblSt2Bit07.Name = "lblSt2Bit07"
        Me.lblSt2Bit07.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit07.TabIndex = 16
        '
        'lblSt2Bit08
        '
        Me.lblSt2Bit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit08.Location = New System.Drawing.Point(10, 125)
        Me.lblSt2Bit08.Name = "lblSt2Bit08"
        Me.lblSt2Bit08.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit08.TabIndex = 14
        '
        'lblSt2Bit09
        '
        Me.lblSt2Bit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit09.Location = New System.Drawing.Point(10, 110)
        Me.lblSt2Bit09.Name = "lblSt2Bit09"
        Me.lblSt2Bit09.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit09.TabIndex = 12
        '
        'lblSt2Bit10
        '
        Me.lblSt2Bit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit10.Location = New System.Drawing.Point(10, 95)
        Me.lblSt2Bit10.Name = "lblSt2Bit10"
        Me.lblSt2Bit10.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit10.TabIndex = 10
        '
        'lblSt2Bit11
        '
        Me.lblSt2Bit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit11.Location = New System.Drawing.Point(10, 80)
        Me.lblSt2Bit11.Name = "lblSt2Bit11"
        Me.lblSt2Bit11.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit11.TabIndex = 8
        '
        'lblSt2Bit12
        '
        Me.lblSt2Bit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit12.Location = New System.Drawing.Point(10, 65)
        Me.lblSt2Bit12.Name = "lblSt2Bit12"
        Me.lblSt2Bit12.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit12.TabIndex = 6
        '
        'lblSt2Bit13
        '
        Me.lblSt2Bit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit13.Location = New System.Drawing.Point(10, 50)
        Me.lblSt2Bit13.Name = "lblSt2Bit13"
        Me.lblSt2Bit13.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit13.TabIndex = 4
        '
        'lblSt2Bit14
        '
        Me.lblSt2Bit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit14.Location = New System.Drawing.Point(10, 35)
        Me.lblSt2Bit14.Name = "lblSt2Bit14"
        Me.lblSt2Bit14.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit14.TabIndex = 2
        '
        'lblSt2Bit15
        '
        Me.lblSt2Bit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt2Bit15.Location = New System.Drawing.Point(10, 20)
        Me.lblSt2Bit15.Name = "lblSt2Bit15"
        Me.lblSt2Bit15.Size = New System.Drawing.Size(16, 16)
        Me.lblSt2Bit15.TabIndex = 0
        '
        'lblItemSt2Bit00
        '
        Me.lblItemSt2Bit00.AutoSize = True
        Me.lblItemSt2Bit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemSt2Bit00.Name = "lblItemSt2Bit00"
        Me.lblItemSt2Bit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit00.TabIndex = 31
        Me.lblItemSt2Bit00.Text = "00"
        '
        'lblItemSt2Bit01
        '
        Me.lblItemSt2Bit01.AutoSize = True
        Me.lblItemSt2Bit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemSt2Bit01.Name = "lblItemSt2Bit01"
        Me.lblItemSt2Bit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit01.TabIndex = 29
        Me.lblItemSt2Bit01.Text = "01"
        '
        'lblItemSt2Bit02
        '
        Me.lblItemSt2Bit02.AutoSize = True
        Me.lblItemSt2Bit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemSt2Bit02.Name = "lblItemSt2Bit02"
        Me.lblItemSt2Bit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit02.TabIndex = 27
        Me.lblItemSt2Bit02.Text = "02"
        '
        'lblItemSt2Bit03
        '
        Me.lblItemSt2Bit03.AutoSize = True
        Me.lblItemSt2Bit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemSt2Bit03.Name = "lblItemSt2Bit03"
        Me.lblItemSt2Bit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit03.TabIndex = 25
        Me.lblItemSt2Bit03.Text = "03"
        '
        'lblItemSt2Bit04
        '
        Me.lblItemSt2Bit04.AutoSize = True
        Me.lblItemSt2Bit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemSt2Bit04.Name = "lblItemSt2Bit04"
        Me.lblItemSt2Bit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit04.TabIndex = 23
        Me.lblItemSt2Bit04.Text = "04"
        '
        'lblItemSt2Bit05
        '
        Me.lblItemSt2Bit05.AutoSize = True
        Me.lblItemSt2Bit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemSt2Bit05.Name = "lblItemSt2Bit05"
        Me.lblItemSt2Bit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit05.TabIndex = 21
        Me.lblItemSt2Bit05.Text = "05"
        '
        'lblItemSt2Bit06
        '
        Me.lblItemSt2Bit06.AutoSize = True
        Me.lblItemSt2Bit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemSt2Bit06.Name = "lblItemSt2Bit06"
        Me.lblItemSt2Bit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit06.TabIndex = 19
        Me.lblItemSt2Bit06.Text = "06"
        '
        'lblItemSt2Bit07
        '
        Me.lblItemSt2Bit07.AutoSize = True
        Me.lblItemSt2Bit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemSt2Bit07.Name = "lblItemSt2Bit07"
        Me.lblItemSt2Bit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit07.TabIndex = 17
        Me.lblItemSt2Bit07.Text = "07"
        '
        'lblItemSt2Bit08
        '
        Me.lblItemSt2Bit08.AutoSize = True
        Me.lblItemSt2Bit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt2Bit08.Name = "lblItemSt2Bit08"
        Me.lblItemSt2Bit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit08.TabIndex = 15
        Me.lblItemSt2Bit08.Text = "08"
        '
        'lblItemSt2Bit09
        '
        Me.lblItemSt2Bit09.AutoSize = True
        Me.lblItemSt2Bit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt2Bit09.Name = "lblItemSt2Bit09"
        Me.lblItemSt2Bit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit09.TabIndex = 13
        Me.lblItemSt2Bit09.Text = "09"
        '
        'lblItemSt2Bit10
        '
        Me.lblItemSt2Bit10.AutoSize = True
        Me.lblItemSt2Bit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt2Bit10.Name = "lblItemSt2Bit10"
        Me.lblItemSt2Bit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit10.TabIndex = 11
        Me.lblItemSt2Bit10.Text = "10"
        '
        'lblItemSt2Bit11
        '
        Me.lblItemSt2Bit11.AutoSize = True
        Me.lblItemSt2Bit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt2Bit11.Name = "lblItemSt2Bit11"
        Me.lblItemSt2Bit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit11.TabIndex = 9
        Me.lblItemSt2Bit11.Text = "11"
        '
        'lblItemSt2Bit12
        '
        Me.lblItemSt2Bit12.AutoSize = True
        Me.lblItemSt2Bit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt2Bit12.Name = "lblItemSt2Bit12"
        Me.lblItemSt2Bit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit12.TabIndex = 7
        Me.lblItemSt2Bit12.Text = "12"
        '
        'lblItemSt2Bit13
        '
        Me.lblItemSt2Bit13.AutoSize = True
        Me.lblItemSt2Bit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt2Bit13.Name = "lblItemSt2Bit13"
        Me.lblItemSt2Bit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit13.TabIndex = 5
        Me.lblItemSt2Bit13.Text = "13"
        '
        'lblItemSt2Bit14
        '
        Me.lblItemSt2Bit14.AutoSize = True
        Me.lblItemSt2Bit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt2Bit14.Name = "lblItemSt2Bit14"
        Me.lblItemSt2Bit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit14.TabIndex = 3
        Me.lblItemSt2Bit14.Text = "14"
        '
        'lblItemSt2Bit15
        '
        Me.lblItemSt2Bit15.AutoSize = True
        Me.lblItemSt2Bit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt2Bit15.Name = "lblItemSt2Bit15"
        Me.lblItemSt2Bit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt2Bit15.TabIndex = 1
        Me.lblItemSt2Bit15.Text = "15"
        '
        'gbxSt3
        '
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit00)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit01)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit02)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit03)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit04)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit05)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit06)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit07)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit08)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit09)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit10)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit11)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit12)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit13)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit14)
        Me.gbxSt3.Controls.Add(Me.lblSt3Bit15)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit00)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit01)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit02)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit03)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit04)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit05)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit06)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit07)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit08)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit09)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit10)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit11)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit12)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit13)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit14)
        Me.gbxSt3.Controls.Add(Me.lblItemSt3Bit15)
        Me.gbxSt3.Location = New System.Drawing.Point(455, 5)
        Me.gbxSt3.Name = "gbxSt3"
        Me.gbxSt3.Size = New System.Drawing.Size(151, 270)
        Me.gbxSt3.TabIndex = 4
        Me.gbxSt3.TabStop = False
        Me.gbxSt3.Text = "Status 3"
        '
        'lblSt3Bit00
        '
        Me.lblSt3Bit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit00.Location = New System.Drawing.Point(10, 245)
        Me.lblSt3Bit00.Name = "lblSt3Bit00"
        Me.lblSt3Bit00.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit00.TabIndex = 30
        '
        'lblSt3Bit01
        '
        Me.lblSt3Bit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit01.Location = New System.Drawing.Point(10, 230)
        Me.lblSt3Bit01.Name = "lblSt3Bit01"
        Me.lblSt3Bit01.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit01.TabIndex = 28
        '
        'lblSt3Bit02
        '
        Me.lblSt3Bit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit02.Location = New System.Drawing.Point(10, 215)
        Me.lblSt3Bit02.Name = "lblSt3Bit02"
        Me.lblSt3Bit02.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit02.TabIndex = 26
        '
        'lblSt3Bit03
        '
        Me.lblSt3Bit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit03.Location = New System.Drawing.Point(10, 200)
        Me.lblSt3Bit03.Name = "lblSt3Bit03"
        Me.lblSt3Bit03.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit03.TabIndex = 24
        '
        'lblSt3Bit04
        '
        Me.lblSt3Bit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit04.Location = New System.Drawing.Point(10, 185)
        Me.lblSt3Bit04.Name = "lblSt3Bit04"
        Me.lblSt3Bit04.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit04.TabIndex = 22
        '
        'lblSt3Bit05
        '
        Me.lblSt3Bit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit05.Location = New System.Drawing.Point(10, 170)
        Me.lblSt3Bit05.Name = "lblSt3Bit05"
        Me.lblSt3Bit05.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit05.TabIndex = 20
        '
        'lblSt3Bit06
        '
        Me.lblSt3Bit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit06.Location = New System.Drawing.Point(10, 155)
        Me.lblSt3Bit06.Name = "lblSt3Bit06"
        Me.lblSt3Bit06.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit06.TabIndex = 18
        '
        'lblSt3Bit07
        '
        Me.lblSt3Bit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit07.Location = New System.Drawing.Point(10, 140)
        Me.lblSt3Bit07.Name = "lblSt3Bit07"
        Me.lblSt3Bit07.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit07.TabIndex = 16
        '
        'lblSt3Bit08
        '
        Me.lblSt3Bit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit08.Location = New System.Drawing.Point(10, 125)
        Me.lblSt3Bit08.Name = "lblSt3Bit08"
        Me.lblSt3Bit08.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit08.TabIndex = 14
        '
        'lblSt3Bit09
        '
        Me.lblSt3Bit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit09.Location = New System.Drawing.Point(10, 110)
        Me.lblSt3Bit09.Name = "lblSt3Bit09"
        Me.lblSt3Bit09.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit09.TabIndex = 12
        '
        'lblSt3Bit10
        '
        Me.lblSt3Bit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit10.Location = New System.Drawing.Point(10, 95)
        Me.lblSt3Bit10.Name = "lblSt3Bit10"
        Me.lblSt3Bit10.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit10.TabIndex = 10
        '
        'lblSt3Bit11
        '
        Me.lblSt3Bit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit11.Location = New System.Drawing.Point(10, 80)
        Me.lblSt3Bit11.Name = "lblSt3Bit11"
        Me.lblSt3Bit11.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit11.TabIndex = 8
        '
        'lblSt3Bit12
        '
        Me.lblSt3Bit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit12.Location = New System.Drawing.Point(10, 65)
        Me.lblSt3Bit12.Name = "lblSt3Bit12"
        Me.lblSt3Bit12.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit12.TabIndex = 6
        '
        'lblSt3Bit13
        '
        Me.lblSt3Bit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit13.Location = New System.Drawing.Point(10, 50)
        Me.lblSt3Bit13.Name = "lblSt3Bit13"
        Me.lblSt3Bit13.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit13.TabIndex = 4
        '
        'lblSt3Bit14
        '
        Me.lblSt3Bit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit14.Location = New System.Drawing.Point(10, 35)
        Me.lblSt3Bit14.Name = "lblSt3Bit14"
        Me.lblSt3Bit14.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit14.TabIndex = 2
        '
        'lblSt3Bit15
        '
        Me.lblSt3Bit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt3Bit15.Location = New System.Drawing.Point(10, 20)
        Me.lblSt3Bit15.Name = "lblSt3Bit15"
        Me.lblSt3Bit15.Size = New System.Drawing.Size(16, 17)
        Me.lblSt3Bit15.TabIndex = 0
        '
        'lblItemSt3Bit00
        '
        Me.lblItemSt3Bit00.AutoSize = True
        Me.lblItemSt3Bit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemSt3Bit00.Name = "lblItemSt3Bit00"
        Me.lblItemSt3Bit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit00.TabIndex = 31
        Me.lblItemSt3Bit00.Text = "00"
        '
        'lblItemSt3Bit01
        '
        Me.lblItemSt3Bit01.AutoSize = True
        Me.lblItemSt3Bit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemSt3Bit01.Name = "lblItemSt3Bit01"
        Me.lblItemSt3Bit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit01.TabIndex = 29
        Me.lblItemSt3Bit01.Text = "01"
        '
        'lblItemSt3Bit02
        '
        Me.lblItemSt3Bit02.AutoSize = True
        Me.lblItemSt3Bit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemSt3Bit02.Name = "lblItemSt3Bit02"
        Me.lblItemSt3Bit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit02.TabIndex = 27
        Me.lblItemSt3Bit02.Text = "02"
        '
        'lblItemSt3Bit03
        '
        Me.lblItemSt3Bit03.AutoSize = True
        Me.lblItemSt3Bit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemSt3Bit03.Name = "lblItemSt3Bit03"
        Me.lblItemSt3Bit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit03.TabIndex = 25
        Me.lblItemSt3Bit03.Text = "03"
        '
        'lblItemSt3Bit04
        '
        Me.lblItemSt3Bit04.AutoSize = True
        Me.lblItemSt3Bit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemSt3Bit04.Name = "lblItemSt3Bit04"
        Me.lblItemSt3Bit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit04.TabIndex = 23
        Me.lblItemSt3Bit04.Text = "04"
        '
        'lblItemSt3Bit05
        '
        Me.lblItemSt3Bit05.AutoSize = True
        Me.lblItemSt3Bit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemSt3Bit05.Name = "lblItemSt3Bit05"
        Me.lblItemSt3Bit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit05.TabIndex = 21
        Me.lblItemSt3Bit05.Text = "05"
        '
        'lblItemSt3Bit06
        '
        Me.lblItemSt3Bit06.AutoSize = True
        Me.lblItemSt3Bit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemSt3Bit06.Name = "lblItemSt3Bit06"
        Me.lblItemSt3Bit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit06.TabIndex = 19
        Me.lblItemSt3Bit06.Text = "06"
        '
        'lblItemSt3Bit07
        '
        Me.lblItemSt3Bit07.AutoSize = True
        Me.lblItemSt3Bit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemSt3Bit07.Name = "lblItemSt3Bit07"
        Me.lblItemSt3Bit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit07.TabIndex = 17
        Me.lblItemSt3Bit07.Text = "07"
        '
        'lblItemSt3Bit08
        '
        Me.lblItemSt3Bit08.AutoSize = True
        Me.lblItemSt3Bit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt3Bit08.Name = "lblItemSt3Bit08"
        Me.lblItemSt3Bit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit08.TabIndex = 15
        Me.lblItemSt3Bit08.Text = "08"
        '
        'lblItemSt3Bit09
        '
        Me.lblItemSt3Bit09.AutoSize = True
        Me.lblItemSt3Bit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt3Bit09.Name = "lblItemSt3Bit09"
        Me.lblItemSt3Bit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit09.TabIndex = 13
        Me.lblItemSt3Bit09.Text = "09"
        '
        'lblItemSt3Bit10
        '
        Me.lblItemSt3Bit10.AutoSize = True
        Me.lblItemSt3Bit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt3Bit10.Name = "lblItemSt3Bit10"
        Me.lblItemSt3Bit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit10.TabIndex = 11
        Me.lblItemSt3Bit10.Text = "10"
        '
        'lblItemSt3Bit11
        '
        Me.lblItemSt3Bit11.AutoSize = True
        Me.lblItemSt3Bit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt3Bit11.Name = "lblItemSt3Bit11"
        Me.lblItemSt3Bit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit11.TabIndex = 9
        Me.lblItemSt3Bit11.Text = "11"
        '
        'lblItemSt3Bit12
        '
        Me.lblItemSt3Bit12.AutoSize = True
        Me.lblItemSt3Bit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt3Bit12.Name = "lblItemSt3Bit12"
        Me.lblItemSt3Bit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit12.TabIndex = 7
        Me.lblItemSt3Bit12.Text = "12"
        '
        'lblItemSt3Bit13
        '
        Me.lblItemSt3Bit13.AutoSize = True
        Me.lblItemSt3Bit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt3Bit13.Name = "lblItemSt3Bit13"
        Me.lblItemSt3Bit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit13.TabIndex = 5
        Me.lblItemSt3Bit13.Text = "13"
        '
        'lblItemSt3Bit14
        '
        Me.lblItemSt3Bit14.AutoSize = True
        Me.lblItemSt3Bit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt3Bit14.Name = "lblItemSt3Bit14"
        Me.lblItemSt3Bit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit14.TabIndex = 3
        Me.lblItemSt3Bit14.Text = "14"
        '
        'lblItemSt3Bit15
        '
        Me.lblItemSt3Bit15.AutoSize = True
        Me.lblItemSt3Bit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt3Bit15.Name = "lblItemSt3Bit15"
        Me.lblItemSt3Bit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt3Bit15.TabIndex = 1
        Me.lblItemSt3Bit15.Text = "15"
        '
        'gbxPos
        '
        Me.gbxPos.Controls.Add(Me.picCompB)
        Me.gbxPos.Controls.Add(Me.lblAngleZ)
        Me.gbxPos.Controls.Add(Me.lblAngleB)
        Me.gbxPos.Controls.Add(Me.lblAngleH)
        Me.gbxPos.Controls.Add(Me.lblItemAngle)
        Me.gbxPos.Controls.Add(Me.picVibZ)
        Me.gbxPos.Controls.Add(Me.picVibB)
        Me.gbxPos.Controls.Add(Me.picVibH)
        Me.gbxPos.Controls.Add(Me.lblVibZ)
        Me.gbxPos.Controls.Add(Me.lblVibB)
        Me.gbxPos.Controls.Add(Me.lblVibH)
        Me.gbxPos.Controls.Add(Me.lblItemVibZ)
        Me.gbxPos.Controls.Add(Me.lblItemVibB)
        Me.gbxPos.Controls.Add(Me.lblItemVibH)
        Me.gbxPos.Controls.Add(Me.lblItemVib)
        Me.gbxPos.Controls.Add(Me.picCompH)
        Me.gbxPos.Controls.Add(Me.lblVibCompQZ)
        Me.gbxPos.Controls.Add(Me.lblVibCompQB)
        Me.gbxPos.Controls.Add(Me.lblVibCompQH)
        Me.gbxPos.Controls.Add(Me.lblVibCompRZ)
        Me.gbxPos.Controls.Add(Me.lblVibCompRB)
        Me.gbxPos.Controls.Add(Me.lblVibCompRH)
        Me.gbxPos.Controls.Add(Me.lblItemVibCompZ)
        Me.gbxPos.Controls.Add(Me.lblItemVibCompB)
        Me.gbxPos.Controls.Add(Me.lblItemVibCompH)
        Me.gbxPos.Controls.Add(Me.lblItemVibCompQ)
        Me.gbxPos.Controls.Add(Me.lblItemVibCompR)
        Me.gbxPos.Controls.Add(Me.picPosZ)
        Me.gbxPos.Controls.Add(Me.picPosB)
        Me.gbxPos.Controls.Add(Me.picPosH)
        Me.gbxPos.Controls.Add(Me.lblPeakZ)
        Me.gbxPos.Controls.Add(Me.lblPeakYb)
        Me.gbxPos.Controls.Add(Me.lblPeakXb)
        Me.gbxPos.Controls.Add(Me.lblPeakYh)
        Me.gbxPos.Controls.Add(Me.lblPeakXh)
        Me.gbxPos.Controls.Add(Me.lblPosZ)
        Me.gbxPos.Controls.Add(Me.lblPosYb)
        Me.gbxPos.Controls.Add(Me.lblPosXb)
        Me.gbxPos.Controls.Add(Me.lblPosYh)
        Me.gbxPos.Controls.Add(Me.lblPosXh)
        Me.gbxPos.Controls.Add(Me.lblItemPosZ)
        Me.gbxPos.Controls.Add(Me.lblItemPosYb)
        Me.gbxPos.Controls.Add(Me.lblItemPosXb)
        Me.gbxPos.Controls.Add(Me.lblItemPosYh)
        Me.gbxPos.Controls.Add(Me.lblItemPosXh)
        Me.gbxPos.Controls.Add(Me.lblItemPeak)
        Me.gbxPos.Controls.Add(Me.lblItemPos)
        Me.gbxPos.Location = New System.Drawing.Point(5, 280)
        Me.gbxPos.Name = "gbxPos"
        Me.gbxPos.Size = New System.Drawing.Size(446, 340)
        Me.gbxPos.TabIndex = 7
        Me.gbxPos.TabStop = False
        Me.gbxPos.Text = "Position [μm]"
        '
        'picCompB
        '
        Me.picCompB.Location = New System.Drawing.Point(310, 140)
        Me.picCompB.Name = "picCompB"
        Me.picCompB.Size = New System.Drawing.Size(101, 101)
        Me.picCompB.TabIndex = 46
        Me.picCompB.TabStop = False
        '
        'lblAngleZ
        '
        Me.lblAngleZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAngleZ.Location = New System.Drawing.Point(335, 300)
        Me.lblAngleZ.Name = "lblAngleZ"
        Me.lblAngleZ.Size = New System.Drawing.Size(80, 21)
        Me.lblAngleZ.TabIndex = 38
        Me.lblAngleZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAngleB
        '
        Me.lblAngleB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAngleB.Location = New System.Drawing.Point(335, 280)
        Me.lblAngleB.Name = "lblAngleB"
        Me.lblAngleB.Size = New System.Drawing.Size(80, 21)
        Me.lblAngleB.TabIndex = 37
        Me.lblAngleB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAngleH
        '
        Me.lblAngleH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAngleH.Location = New System.Drawing.Point(335, 260)
        Me.lblAngleH.Name = "lblAngleH"
        Me.lblAngleH.Size = New System.Drawing.Size(80, 21)
        Me.lblAngleH.TabIndex = 36
        Me.lblAngleH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAngle
        '
        Me.lblItemAngle.CausesValidation = False
        Me.lblItemAngle.Location = New System.Drawing.Point(335, 240)
        Me.lblItemAngle.Name = "lblItemAngle"
        Me.lblItemAngle.Size = New System.Drawing.Size(80, 21)
        Me.lblItemAngle.TabIndex = 35
        Me.lblItemAngle.Text = "angle (deg)"
        Me.lblItemAngle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picVibZ
        '
        Me.picVibZ.Location = New System.Drawing.Point(130, 300)
        Me.picVibZ.Name = "picVibZ"
        Me.picVibZ.Size = New System.Drawing.Size(150, 21)
        Me.picVibZ.TabIndex = 42
        Me.picVibZ.TabStop = False
        '
        'picVibB
        '
        Me.picVibB.Location = New System.Drawing.Point(130, 280)
        Me.picVibB.Name = "picVibB"
        Me.picVibB.Size = New System.Drawing.Size(150, 21)
        Me.picVibB.TabIndex = 41
        Me.picVibB.TabStop = False
        '
        'picVibH
        '
        Me.picVibH.Location = New System.Drawing.Point(130, 260)
        Me.picVibH.Name = "picVibH"
        Me.picVibH.Size = New System.Drawing.Size(150, 21)
        Me.picVibH.TabIndex = 40
        Me.picVibH.TabStop = False
        '
        'lblVibZ
        '
        Me.lblVibZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibZ.Location = New System.Drawing.Point(40, 300)
        Me.lblVibZ.Name = "lblVibZ"
        Me.lblVibZ.Size = New System.Drawing.Size(80, 21)
        Me.lblVibZ.TabIndex = 34
        Me.lblVibZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVibB
        '
        Me.lblVibB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibB.Location = New System.Drawing.Point(40, 280)
        Me.lblVibB.Name = "lblVibB"
        Me.lblVibB.Size = New System.Drawing.Size(80, 21)
        Me.lblVibB.TabIndex = 32
        Me.lblVibB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVibH
        '
        Me.lblVibH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibH.Location = New System.Drawing.Point(40, 260)
        Me.lblVibH.Name = "lblVibH"
        Me.lblVibH.Size = New System.Drawing.Size(80, 21)
        Me.lblVibH.TabIndex = 30
        Me.lblVibH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemVibZ
        '
        Me.lblItemVibZ.AutoSize = True
        Me.lblItemVibZ.Location = New System.Drawing.Point(10, 300)
        Me.lblItemVibZ.Name = "lblItemVibZ"
        Me.lblItemVibZ.Size = New System.Drawing.Size(14, 15)
        Me.lblItemVibZ.TabIndex = 33
        Me.lblItemVibZ.Text = "Z"
        '
        'lblItemVibB
        '
        Me.lblItemVibB.AutoSize = True
        Me.lblItemVibB.Location = New System.Drawing.Point(10, 280)
        Me.lblItemVibB.Name = "lblItemVibB"
        Me.lblItemVibB.Size = New System.Drawing.Size(14, 15)
        Me.lblItemVibB.TabIndex = 31
        Me.lblItemVibB.Text = "B"
        '
        'lblItemVibH
        '
        Me.lblItemVibH.AutoSize = True
        Me.lblItemVibH.Location = New System.Drawing.Point(10, 260)
        Me.lblItemVibH.Name = "lblItemVibH"
        Me.lblItemVibH.Size = New System.Drawing.Size(16, 15)
        Me.lblItemVibH.TabIndex = 29
        Me.lblItemVibH.Text = "H"
        '
        'lblItemVib
        '
        Me.lblItemVib.CausesValidation = False
        Me.lblItemVib.Location = New System.Drawing.Point(40, 240)
        Me.lblItemVib.Name = "lblItemVib"
        Me.lblItemVib.Size = New System.Drawing.Size(80, 21)
        Me.lblItemVib.TabIndex = 28
        Me.lblItemVib.Text = "vib (p-p)"
        Me.lblItemVib.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picCompH
        '
        Me.picCompH.Location = New System.Drawing.Point(210, 140)
        Me.picCompH.Name = "picCompH"
        Me.picCompH.Size = New System.Drawing.Size(101, 101)
        Me.picCompH.TabIndex = 43
        Me.picCompH.TabStop = False
        '
        'lblVibCompQZ
        '
        Me.lblVibCompQZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibCompQZ.Location = New System.Drawing.Point(120, 210)
        Me.lblVibCompQZ.Name = "lblVibCompQZ"
        Me.lblVibCompQZ.Size = New System.Drawing.Size(80, 21)
        Me.lblVibCompQZ.TabIndex = 27
        Me.lblVibCompQZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVibCompQB
        '
        Me.lblVibCompQB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibCompQB.Location = New System.Drawing.Point(120, 190)
        Me.lblVibCompQB.Name = "lblVibCompQB"
        Me.lblVibCompQB.Size = New System.Drawing.Size(80, 21)
        Me.lblVibCompQB.TabIndex = 24
        Me.lblVibCompQB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVibCompQH
        '
        Me.lblVibCompQH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibCompQH.Location = New System.Drawing.Point(120, 170)
        Me.lblVibCompQH.Name = "lblVibCompQH"
        Me.lblVibCompQH.Size = New System.Drawing.Size(80, 21)
        Me.lblVibCompQH.TabIndex = 21
        Me.lblVibCompQH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVibCompRZ
        '
        Me.lblVibCompRZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibCompRZ.Location = New System.Drawing.Point(40, 210)
        Me.lblVibCompRZ.Name = "lblVibCompRZ"
        Me.lblVibCompRZ.Size = New System.Drawing.Size(80, 21)
        Me.lblVibCompRZ.TabIndex = 26
        Me.lblVibCompRZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVibCompRB
        '
        Me.lblVibCompRB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibCompRB.Location = New System.Drawing.Point(40, 190)
        Me.lblVibCompRB.Name = "lblVibCompRB"
        Me.lblVibCompRB.Size = New System.Drawing.Size(80, 21)
        Me.lblVibCompRB.TabIndex = 23
        Me.lblVibCompRB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVibCompRH
        '
        Me.lblVibCompRH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVibCompRH.Location = New System.Drawing.Point(40, 170)
        Me.lblVibCompRH.Name = "lblVibCompRH"
        Me.lblVibCompRH.Size = New System.Drawing.Size(80, 21)
        Me.lblVibCompRH.TabIndex = 20
        Me.lblVibCompRH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemVibCompZ
        '
        Me.lblItemVibCompZ.AutoSize = True
        Me.lblItemVibCompZ.Location = New System.Drawing.Point(10, 210)
        Me.lblItemVibCompZ.Name = "lblItemVibCompZ"
        Me.lblItemVibCompZ.Size = New System.Drawing.Size(14, 15)
        Me.lblItemVibCompZ.TabIndex = 25
        Me.lblItemVibCompZ.Text = "Z"
        '
        'lblItemVibCompB
        '
        Me.lblItemVibCompB.AutoSize = True
        Me.lblItemVibCompB.Location = New System.Drawing.Point(10, 190)
        Me.lblItemVibCompB.Name = "lblItemVibCompB"
        Me.lblItemVibCompB.Size = New System.Drawing.Size(14, 15)
        Me.lblItemVibCompB.TabIndex = 22
        Me.lblItemVibCompB.Text = "B"
        '
        'lblItemVibCompH
        '
        Me.lblItemVibCompH.AutoSize = True
        Me.lblItemVibCompH.Location = New System.Drawing.Point(10, 170)
        Me.lblItemVibCompH.Name = "lblItemVibCompH"
        Me.lblItemVibCompH.Size = New System.Drawing.Size(16, 15)
        Me.lblItemVibCompH.TabIndex = 19
        Me.lblItemVibCompH.Text = "H"
        '
        'lblItemVibCompQ
        '
        Me.lblItemVibCompQ.CausesValidation = False
        Me.lblItemVibCompQ.Location = New System.Drawing.Point(120, 150)
        Me.lblItemVibCompQ.Name = "lblItemVibCompQ"
        Me.lblItemVibCompQ.Size = New System.Drawing.Size(80, 21)
        Me.lblItemVibCompQ.TabIndex = 18
        Me.lblItemVibCompQ.Text = "vib_q (0-p)"
        Me.lblItemVibCompQ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemVibCompR
        '
        Me.lblItemVibCompR.CausesValidation = False
        Me.lblItemVibCompR.Location = New System.Drawing.Point(40, 150)
        Me.lblItemVibCompR.Name = "lblItemVibCompR"
        Me.lblItemVibCompR.Size = New System.Drawing.Size(80, 21)
        Me.lblItemVibCompR.TabIndex = 17
        Me.lblItemVibCompR.Text = "vib_r (0-p)"
        Me.lblItemVibCompR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picPosZ
        '
        Me.picPosZ.Location = New System.Drawing.Point(410, 35)
        Me.picPosZ.Name = "picPosZ"
        Me.picPosZ.Size = New System.Drawing.Size(21, 101)
        Me.picPosZ.TabIndex = 45
        Me.picPosZ.TabStop = False
        '
        'picPosB
        '
        Me.picPosB.Location = New System.Drawing.Point(310, 35)
        Me.picPosB.Name = "picPosB"
        Me.picPosB.Size = New System.Drawing.Size(101, 101)
        Me.picPosB.TabIndex = 44
        Me.picPosB.TabStop = False
        '
        'picPosH
        '
        Me.picPosH.Location = New System.Drawing.Point(210, 35)
        Me.picPosH.Name = "picPosH"
        Me.picPosH.Size = New System.Drawing.Size(101, 101)
        Me.picPosH.TabIndex = 39
        Me.picPosH.TabStop = False
        '
        'lblPeakZ
        '
        Me.lblPeakZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakZ.Location = New System.Drawing.Point(120, 115)
        Me.lblPeakZ.Name = "lblPeakZ"
        Me.lblPeakZ.Size = New System.Drawing.Size(80, 21)
        Me.lblPeakZ.TabIndex = 16
        Me.lblPeakZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPeakYb
        '
        Me.lblPeakYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakYb.Location = New System.Drawing.Point(120, 95)
        Me.lblPeakYb.Name = "lblPeakYb"
        Me.lblPeakYb.Size = New System.Drawing.Size(80, 21)
        Me.lblPeakYb.TabIndex = 13
        Me.lblPeakYb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPeakXb
        '
        Me.lblPeakXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakXb.Location = New System.Drawing.Point(120, 75)
        Me.lblPeakXb.Name = "lblPeakXb"
        Me.lblPeakXb.Size = New System.Drawing.Size(80, 21)
        Me.lblPeakXb.TabIndex = 10
        Me.lblPeakXb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPeakYh
        '
        Me.lblPeakYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakYh.Location = New System.Drawing.Point(120, 55)
        Me.lblPeakYh.Name = "lblPeakYh"
        Me.lblPeakYh.Size = New System.Drawing.Size(80, 21)
        Me.lblPeakYh.TabIndex = 7
        Me.lblPeakYh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPeakXh
        '
        Me.lblPeakXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakXh.Location = New System.Drawing.Point(120, 35)
        Me.lblPeakXh.Name = "lblPeakXh"
        Me.lblPeakXh.Size = New System.Drawing.Size(80, 21)
        Me.lblPeakXh.TabIndex = 4
        Me.lblPeakXh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPosZ
        '
        Me.lblPosZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosZ.Location = New System.Drawing.Point(40, 115)
        Me.lblPosZ.Name = "lblPosZ"
        Me.lblPosZ.Size = New System.Drawing.Size(80, 21)
        Me.lblPosZ.TabIndex = 15
        Me.lblPosZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPosYb
        '
        Me.lblPosYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosYb.Location = New System.Drawing.Point(40, 95)
        Me.lblPosYb.Name = "lblPosYb"
        Me.lblPosYb.Size = New System.Drawing.Size(80, 21)
        Me.lblPosYb.TabIndex = 12
        Me.lblPosYb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPosXb
        '
        Me.lblPosXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosXb.Location = New System.Drawing.Point(40, 75)
        Me.lblPosXb.Name = "lblPosXb"
        Me.lblPosXb.Size = New System.Drawing.Size(80, 21)
        Me.lblPosXb.TabIndex = 9
        Me.lblPosXb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPosYh
        '
        Me.lblPosYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosYh.Location = New System.Drawing.Point(40, 55)
        Me.lblPosYh.Name = "lblPosYh"
        Me.lblPosYh.Size = New System.Drawing.Size(80, 21)
        Me.lblPosYh.TabIndex = 6
        Me.lblPosYh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPosXh
        '
        Me.lblPosXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPosXh.Location = New System.Drawing.Point(40, 35)
        Me.lblPosXh.Name = "lblPosXh"
        Me.lblPosXh.Size = New System.Drawing.Size(80, 21)
        Me.lblPosXh.TabIndex = 3
        Me.lblPosXh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemPosZ
        '
        Me.lblItemPosZ.AutoSize = True
        Me.lblItemPosZ.Location = New System.Drawing.Point(10, 115)
        Me.lblItemPosZ.Name = "lblItemPosZ"
        Me.lblItemPosZ.Size = New System.Drawing.Size(14, 15)
        Me.lblItemPosZ.TabIndex = 14
        Me.lblItemPosZ.Text = "Z"
        '
        'lblItemPosYb
        '
        Me.lblItemPosYb.AutoSize = True
        Me.lblItemPosYb.Location = New System.Drawing.Point(10, 95)
        Me.lblItemPosYb.Name = "lblItemPosYb"
        Me.lblItemPosYb.Size = New System.Drawing.Size(21, 15)
        Me.lblItemPosYb.TabIndex = 11
        Me.lblItemPosYb.Text = "Yb"
        '
        'lblItemPosXb
        '
        Me.lblItemPosXb.AutoSize = True
        Me.lblItemPosXb.Location = New System.Drawing.Point(10, 75)
        Me.lblItemPosXb.Name = "lblItemPosXb"
        Me.lblItemPosXb.Size = New System.Drawing.Size(21, 15)
        Me.lblItemPosXb.TabIndex = 8
        Me.lblItemPosXb.Text = "Xb"
        '
        'lblItemPosYh
        '
        Me.lblItemPosYh.AutoSize = True
        Me.lblItemPosYh.Location = New System.Drawing.Point(10, 55)
        Me.lblItemPosYh.Name = "lblItemPosYh"
        Me.lblItemPosYh.Size = New System.Drawing.Size(21, 15)
        Me.lblItemPosYh.TabIndex = 5
        Me.lblItemPosYh.Text = "Yh"
        '
        'lblItemPosXh
        '
        Me.lblItemPosXh.AutoSize = True
        Me.lblItemPosXh.Location = New System.Drawing.Point(10, 35)
        Me.lblItemPosXh.Name = "lblItemPosXh"
        Me.lblItemPosXh.Size = New System.Drawing.Size(21, 15)
        Me.lblItemPosXh.TabIndex = 2
        Me.lblItemPosXh.Text = "Xh"
        '
        'lblItemPeak
        '
        Me.lblItemPeak.CausesValidation = False
        Me.lblItemPeak.Location = New System.Drawing.Point(120, 15)
        Me.lblItemPeak.Name = "lblItemPeak"
        Me.lblItemPeak.Size = New System.Drawing.Size(80, 21)
        Me.lblItemPeak.TabIndex = 1
        Me.lblItemPeak.Text = "peak (0-p)"
        Me.lblItemPeak.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemPos
        '
        Me.lblItemPos.CausesValidation = False
        Me.lblItemPos.Location = New System.Drawing.Point(40, 15)
        Me.lblItemPos.Name = "lblItemPos"
        Me.lblItemPos.Size = New System.Drawing.Size(80, 21)
        Me.lblItemPos.TabIndex = 0
        Me.lblItemPos.Text = "pos (0-p)"
        Me.lblItemPos.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbxCrnt
        '
        Me.gbxCrnt.Controls.Add(Me.lblCrntSum)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntSum)
        Me.gbxCrnt.Controls.Add(Me.picCrntMZ)
        Me.gbxCrnt.Controls.Add(Me.picCrntPZ)
        Me.gbxCrnt.Controls.Add(Me.picCrntMYb)
        Me.gbxCrnt.Controls.Add(Me.picCrntPYb)
        Me.gbxCrnt.Controls.Add(Me.picCrntMXb)
        Me.gbxCrnt.Controls.Add(Me.picCrntPXb)
        Me.gbxCrnt.Controls.Add(Me.picCrntMYh)
        Me.gbxCrnt.Controls.Add(Me.picCrntPYh)
        Me.gbxCrnt.Controls.Add(Me.picCrntMXh)
        Me.gbxCrnt.Controls.Add(Me.picCrntPXh)
        Me.gbxCrnt.Controls.Add(Me.lblCrntMZ)
        Me.gbxCrnt.Controls.Add(Me.lblCrntPZ)
        Me.gbxCrnt.Controls.Add(Me.lblCrntMYb)
        Me.gbxCrnt.Controls.Add(Me.lblCrntPYb)
        Me.gbxCrnt.Controls.Add(Me.lblCrntMXb)
        Me.gbxCrnt.Controls.Add(Me.lblCrntPXb)
        Me.gbxCrnt.Controls.Add(Me.lblCrntMYh)
        Me.gbxCrnt.Controls.Add(Me.lblCrntPYh)
        Me.gbxCrnt.Controls.Add(Me.lblCrntMXh)
        Me.gbxCrnt.Controls.Add(Me.lblCrntPXh)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntMZ)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntPZ)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntMYb)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntPYb)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntMXb)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntPXb)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntMYh)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntPYh)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntMXh)
        Me.gbxCrnt.Controls.Add(Me.lblItemCrntPXh)
        Me.gbxCrnt.Location = New System.Drawing.Point(455, 280)
        Me.gbxCrnt.Name = "gbxCrnt"
        Me.gbxCrnt.Size = New System.Drawing.Size(390, 230)
        Me.gbxCrnt.TabIndex = 8
        Me.gbxCrnt.TabStop = False
        Me.gbxCrnt.Text = "Current [A]"
        '
        'lblCrntSum
        '
        Me.lblCrntSum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntSum.Location = New System.Drawing.Point(300, 200)
        Me.lblCrntSum.Name = "lblCrntSum"
        Me.lblCrntSum.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntSum.TabIndex = 21
        Me.lblCrntSum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemCrntSum
        '
        Me.lblItemCrntSum.AutoSize = True
        Me.lblItemCrntSum.Location = New System.Drawing.Point(300, 180)
        Me.lblItemCrntSum.Name = "lblItemCrntSum"
        Me.lblItemCrntSum.Size = New System.Drawing.Size(31, 15)
        Me.lblItemCrntSum.TabIndex = 20
        Me.lblItemCrntSum.Text = "Sum"
        '
        'picCrntMZ
        '
        Me.picCrntMZ.Location = New System.Drawing.Point(140, 200)
        Me.picCrntMZ.Name = "picCrntMZ"
        Me.picCrntMZ.Size = New System.Drawing.Size(150, 21)
        Me.picCrntMZ.TabIndex = 29
        Me.picCrntMZ.TabStop = False
        '
        'picCrntPZ
        '
        Me.picCrntPZ.Location = New System.Drawing.Point(140, 180)
        Me.picCrntPZ.Name = "picCrntPZ"
        Me.picCrntPZ.Size = New System.Drawing.Size(150, 21)
        Me.picCrntPZ.TabIndex = 28
        Me.picCrntPZ.TabStop = False
        '
        'picCrntMYb
        '
        Me.picCrntMYb.Location = New System.Drawing.Point(140, 160)
        Me.picCrntMYb.Name = "picCrntMYb"
        Me.picCrntMYb.Size = New System.Drawing.Size(150, 21)
        Me.picCrntMYb.TabIndex = 27
        Me.picCrntMYb.TabStop = False
        '
        'picCrntPYb
        '
        Me.picCrntPYb.Location = New System.Drawing.Point(140, 140)
        Me.picCrntPYb.Name = "picCrntPYb"
        Me.picCrntPYb.Size = New System.Drawing.Size(150, 21)
        Me.picCrntPYb.TabIndex = 26
        Me.picCrntPYb.TabStop = False
        '
        'picCrntMXb
        '
        Me.picCrntMXb.Location = New System.Drawing.Point(140, 120)
        Me.picCrntMXb.Name = "picCrntMXb"
        Me.picCrntMXb.Size = New System.Drawing.Size(150, 21)
        Me.picCrntMXb.TabIndex = 25
        Me.picCrntMXb.TabStop = False
        '
        'picCrntPXb
        '
        Me.picCrntPXb.Location = New System.Drawing.Point(140, 100)
        Me.picCrntPXb.Name = "picCrntPXb"
        Me.picCrntPXb.Size = New System.Drawing.Size(150, 21)
        Me.picCrntPXb.TabIndex = 24
        Me.picCrntPXb.TabStop = False
        '
        'picCrntMYh
        '
        Me.picCrntMYh.Location = New System.Drawing.Point(140, 80)
        Me.picCrntMYh.Name = "picCrntMYh"
        Me.picCrntMYh.Size = New System.Drawing.Size(150, 21)
        Me.picCrntMYh.TabIndex = 23
        Me.picCrntMYh.TabStop = False
        '
        'picCrntPYh
        '
        Me.picCrntPYh.Location = New System.Drawing.Point(140, 60)
        Me.picCrntPYh.Name = "picCrntPYh"
        Me.picCrntPYh.Size = New System.Drawing.Size(150, 21)
        Me.picCrntPYh.TabIndex = 22
        Me.picCrntPYh.TabStop = False
        '
        'picCrntMXh
        '
        Me.picCrntMXh.Location = New System.Drawing.Point(140, 40)
        Me.picCrntMXh.Name = "picCrntMXh"
        Me.picCrntMXh.Size = New System.Drawing.Size(150, 21)
        Me.picCrntMXh.TabIndex = 21
        Me.picCrntMXh.TabStop = False
        '
        'picCrntPXh
        '
        Me.picCrntPXh.Location = New System.Drawing.Point(140, 20)
        Me.picCrntPXh.Name = "picCrntPXh"
        Me.picCrntPXh.Size = New System.Drawing.Size(150, 21)
        Me.picCrntPXh.TabIndex = 20
        Me.picCrntPXh.TabStop = False
        '
        'lblCrntMZ
        '
        Me.lblCrntMZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntMZ.Location = New System.Drawing.Point(50, 200)
        Me.lblCrntMZ.Name = "lblCrntMZ"
        Me.lblCrntMZ.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntMZ.TabIndex = 19
        Me.lblCrntMZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntPZ
        '
        Me.lblCrntPZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntPZ.Location = New System.Drawing.Point(50, 180)
        Me.lblCrntPZ.Name = "lblCrntPZ"
        Me.lblCrntPZ.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntPZ.TabIndex = 17
        Me.lblCrntPZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntMYb
        '
        Me.lblCrntMYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntMYb.Location = New System.Drawing.Point(50, 160)
        Me.lblCrntMYb.Name = "lblCrntMYb"
        Me.lblCrntMYb.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntMYb.TabIndex = 15
        Me.lblCrntMYb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntPYb
        '
        Me.lblCrntPYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntPYb.Location = New System.Drawing.Point(50, 140)
        Me.lblCrntPYb.Name = "lblCrntPYb"
        Me.lblCrntPYb.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntPYb.TabIndex = 13
        Me.lblCrntPYb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntMXb
        '
        Me.lblCrntMXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntMXb.Location = New System.Drawing.Point(50, 120)
        Me.lblCrntMXb.Name = "lblCrntMXb"
        Me.lblCrntMXb.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntMXb.TabIndex = 11
        Me.lblCrntMXb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntPXb
        '
        Me.lblCrntPXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntPXb.Location = New System.Drawing.Point(50, 100)
        Me.lblCrntPXb.Name = "lblCrntPXb"
        Me.lblCrntPXb.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntPXb.TabIndex = 9
        Me.lblCrntPXb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntMYh
        '
        Me.lblCrntMYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntMYh.Location = New System.Drawing.Point(50, 80)
        Me.lblCrntMYh.Name = "lblCrntMYh"
        Me.lblCrntMYh.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntMYh.TabIndex = 7
        Me.lblCrntMYh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntPYh
        '
        Me.lblCrntPYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntPYh.Location = New System.Drawing.Point(50, 60)
        Me.lblCrntPYh.Name = "lblCrntPYh"
        Me.lblCrntPYh.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntPYh.TabIndex = 5
        Me.lblCrntPYh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntMXh
        '
        Me.lblCrntMXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntMXh.Location = New System.Drawing.Point(50, 40)
        Me.lblCrntMXh.Name = "lblCrntMXh"
        Me.lblCrntMXh.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntMXh.TabIndex = 3
        Me.lblCrntMXh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCrntPXh
        '
        Me.lblCrntPXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCrntPXh.Location = New System.Drawing.Point(50, 20)
        Me.lblCrntPXh.Name = "lblCrntPXh"
        Me.lblCrntPXh.Size = New System.Drawing.Size(80, 21)
        Me.lblCrntPXh.TabIndex = 1
        Me.lblCrntPXh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemCrntMZ
        '
        Me.lblItemCrntMZ.AutoSize = True
        Me.lblItemCrntMZ.Location = New System.Drawing.Point(10, 200)
        Me.lblItemCrntMZ.Name = "lblItemCrntMZ"
        Me.lblItemCrntMZ.Size = New System.Drawing.Size(19, 15)
        Me.lblItemCrntMZ.TabIndex = 18
        Me.lblItemCrntMZ.Text = "-Z"
        '
        'lblItemCrntPZ
        '
        Me.lblItemCrntPZ.AutoSize = True
        Me.lblItemCrntPZ.Location = New System.Drawing.Point(10, 180)
        Me.lblItemCrntPZ.Name = "lblItemCrntPZ"
        Me.lblItemCrntPZ.Size = New System.Drawing.Size(22, 15)
        Me.lblItemCrntPZ.TabIndex = 16
        Me.lblItemCrntPZ.Text = "+Z"
        '
        'lblItemCrntMYb
        '
        Me.lblItemCrntMYb.AutoSize = True
        Me.lblItemCrntMYb.Location = New System.Drawing.Point(10, 160)
        Me.lblItemCrntMYb.Name = "lblItemCrntMYb"
        Me.lblItemCrntMYb.Size = New System.Drawing.Size(26, 15)
        Me.lblItemCrntMYb.TabIndex = 14
        Me.lblItemCrntMYb.Text = "-Yb"
        '
        'lblItemCrntPYb
        '
        Me.lblItemCrntPYb.AutoSize = True
        Me.lblItemCrntPYb.Location = New System.Drawing.Point(10, 140)
        Me.lblItemCrntPYb.Name = "lblItemCrntPYb"
        Me.lblItemCrntPYb.Size = New System.Drawing.Size(29, 15)
        Me.lblItemCrntPYb.TabIndex = 12
        Me.lblItemCrntPYb.Text = "+Yb"
        '
        'lblItemCrntMXb
        '
        Me.lblItemCrntMXb.AutoSize = True
        Me.lblItemCrntMXb.Location = New System.Drawing.Point(10, 120)
        Me.lblItemCrntMXb.Name = "lblItemCrntMXb"
        Me.lblItemCrntMXb.Size = New System.Drawing.Size(26, 15)
        Me.lblItemCrntMXb.TabIndex = 10
        Me.lblItemCrntMXb.Text = "-Xb"
        '
        'lblItemCrntPXb
        '
        Me.lblItemCrntPXb.AutoSize = True
        Me.lblItemCrntPXb.Location = New System.Drawing.Point(10, 100)
        Me.lblItemCrntPXb.Name = "lblItemCrntPXb"
        Me.lblItemCrntPXb.Size = New System.Drawing.Size(29, 15)
        Me.lblItemCrntPXb.TabIndex = 8
        Me.lblItemCrntPXb.Text = "+Xb"
        '
        'lblItemCrntMYh
        '
        Me.lblItemCrntMYh.AutoSize = True
        Me.lblItemCrntMYh.Location = New System.Drawing.Point(10, 80)
        Me.lblItemCrntMYh.Name = "lblItemCrntMYh"
        Me.lblItemCrntMYh.Size = New System.Drawing.Size(26, 15)
        Me.lblItemCrntMYh.TabIndex = 6
        Me.lblItemCrntMYh.Text = "-Yh"
        '
        'lblItemCrntPYh
        '
        Me.lblItemCrntPYh.AutoSize = True
        Me.lblItemCrntPYh.Location = New System.Drawing.Point(10, 60)
        Me.lblItemCrntPYh.Name = "lblItemCrntPYh"
        Me.lblItemCrntPYh.Size = New System.Drawing.Size(29, 15)
        Me.lblItemCrntPYh.TabIndex = 4
        Me.lblItemCrntPYh.Text = "+Yh"
        '
        'lblItemCrntMXh
        '
        Me.lblItemCrntMXh.AutoSize = True
        Me.lblItemCrntMXh.Location = New System.Drawing.Point(10, 40)
        Me.lblItemCrntMXh.Name = "lblItemCrntMXh"
        Me.lblItemCrntMXh.Size = New System.Drawing.Size(26, 15)
        Me.lblItemCrntMXh.TabIndex = 2
        Me.lblItemCrntMXh.Text = "-Xh"
        '
        'lblItemCrntPXh
        '
        Me.lblItemCrntPXh.AutoSize = True
        Me.lblItemCrntPXh.Location = New System.Drawing.Point(10, 20)
        Me.lblItemCrntPXh.Name = "lblItemCrntPXh"
        Me.lblItemCrntPXh.Size = New System.Drawing.Size(29, 15)
        Me.lblItemCrntPXh.TabIndex = 0
        Me.lblItemCrntPXh.Text = "+Xh"
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(775, 275)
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
        'gbxScale
        '
        Me.gbxScale.Controls.Add(Me.lblScaleAngle)
        Me.gbxScale.Controls.Add(Me.lblScaleVolt)
        Me.gbxScale.Controls.Add(Me.lblScalePeriod)
        Me.gbxScale.Controls.Add(Me.lblScaleSpeed)
        Me.gbxScale.Controls.Add(Me.lblScaleCrnt)
        Me.gbxScale.Controls.Add(Me.lblScalePosAx)
        Me.gbxScale.Controls.Add(Me.lblScalePosRa)
        Me.gbxScale.Controls.Add(Me.lblItemScaleAngle)
        Me.gbxScale.Controls.Add(Me.lblItemScaleVolt)
        Me.gbxScale.Controls.Add(Me.lblItemScalePeriod)
        Me.gbxScale.Controls.Add(Me.lblItemScaleSpeed)
        Me.gbxScale.Controls.Add(Me.lblItemScaleCrnt)
        Me.gbxScale.Controls.Add(Me.lblItemScalePosAx)
        Me.gbxScale.Controls.Add(Me.lblItemScalePosRa)
        Me.gbxScale.Location = New System.Drawing.Point(610, 5)
        Me.gbxScale.Name = "gbxScale"
        Me.gbxScale.Size = New System.Drawing.Size(235, 170)
        Me.gbxScale.TabIndex = 5
        Me.gbxScale.TabStop = False
        Me.gbxScale.Text = "Scale"
        '
        'lblScaleAngle
        '
        Me.lblScaleAngle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScaleAngle.CausesValidation = False
        Me.lblScaleAngle.Location = New System.Drawing.Point(140, 140)
        Me.lblScaleAngle.Name = "lblScaleAngle"
        Me.lblScaleAngle.Size = New System.Drawing.Size(80, 20)
        Me.lblScaleAngle.TabIndex = 13
        Me.lblScaleAngle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScaleVolt
        '
        Me.lblScaleVolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScaleVolt.CausesValidation = False
        Me.lblScaleVolt.Location = New System.Drawing.Point(140, 120)
        Me.lblScaleVolt.Name = "lblScaleVolt"
        Me.lblScaleVolt.Size = New System.Drawing.Size(80, 20)
        Me.lblScaleVolt.TabIndex = 11
        Me.lblScaleVolt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScalePeriod
        '
        Me.lblScalePeriod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScalePeriod.CausesValidation = False
        Me.lblScalePeriod.Location = New System.Drawing.Point(140, 100)
        Me.lblScalePeriod.Name = "lblScalePeriod"
        Me.lblScalePeriod.Size = New System.Drawing.Size(80, 20)
        Me.lblScalePeriod.TabIndex = 9
        Me.lblScalePeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScaleSpeed
        '
        Me.lblScaleSpeed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScaleSpeed.CausesValidation = False
        Me.lblScaleSpeed.Location = New System.Drawing.Point(140, 80)
        Me.lblScaleSpeed.Name = "lblScaleSpeed"
        Me.lblScaleSpeed.Size = New System.Drawing.Size(80, 20)
        Me.lblScaleSpeed.TabIndex = 7
        Me.lblScaleSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScaleCrnt
        '
        Me.lblScaleCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScaleCrnt.CausesValidation = False
        Me.lblScaleCrnt.Location = New System.Drawing.Point(140, 60)
        Me.lblScaleCrnt.Name = "lblScaleCrnt"
        Me.lblScaleCrnt.Size = New System.Drawing.Size(80, 20)
        Me.lblScaleCrnt.TabIndex = 5
        Me.lblScaleCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScalePosAx
        '
        Me.lblScalePosAx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScalePosAx.CausesValidation = False
        Me.lblScalePosAx.Location = New System.Drawing.Point(140, 40)
        Me.lblScalePosAx.Name = "lblScalePosAx"
        Me.lblScalePosAx.Size = New System.Drawing.Size(80, 20)
        Me.lblScalePosAx.TabIndex = 3
        Me.lblScalePosAx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScalePosRa
        '
        Me.lblScalePosRa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScalePosRa.CausesValidation = False
        Me.lblScalePosRa.Location = New System.Drawing.Point(140, 21)
        Me.lblScalePosRa.Name = "lblScalePosRa"
        Me.lblScalePosRa.Size = New System.Drawing.Size(80, 20)
        Me.lblScalePosRa.TabIndex = 1
        Me.lblScalePosRa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemScaleAngle
        '
        Me.lblItemScaleAngle.AutoSize = True
        Me.lblItemScaleAngle.Location = New System.Drawing.Point(10, 140)
        Me.lblItemScaleAngle.Name = "lblItemScaleAngle"
        Me.lblItemScaleAngle.Size = New System.Drawing.Size(105, 15)
        Me.lblItemScaleAngle.TabIndex = 12
        Me.lblItemScaleAngle.Text = "Fsv Angle [degree]"
        '
        'lblItemScaleVolt
        '
        Me.lblItemScaleVolt.AutoSize = True
        Me.lblItemScaleVolt.Location = New System.Drawing.Point(10, 120)
        Me.lblItemScaleVolt.Name = "lblItemScaleVolt"
        Me.lblItemScaleVolt.Size = New System.Drawing.Size(84, 15)
        Me.lblItemScaleVolt.TabIndex = 10
        Me.lblItemScaleVolt.Text = "Fsv Voltage [V]"
        '
        'lblItemScalePeriod
        '
        Me.lblItemScalePeriod.AutoSize = True
        Me.lblItemScalePeriod.Location = New System.Drawing.Point(10, 100)
        Me.lblItemScalePeriod.Name = "lblItemScalePeriod"
        Me.lblItemScalePeriod.Size = New System.Drawing.Size(106, 15)
        Me.lblItemScalePeriod.TabIndex = 8
        Me.lblItemScalePeriod.Text = "Sample Period [μs]"
        '
        'lblItemScaleSpeed
        '
        Me.lblItemScaleSpeed.AutoSize = True
        Me.lblItemScaleSpeed.Location = New System.Drawing.Point(10, 80)
        Me.lblItemScaleSpeed.Name = "lblItemScaleSpeed"
        Me.lblItemScaleSpeed.Size = New System.Drawing.Size(84, 15)
        Me.lblItemScaleSpeed.TabIndex = 6
        Me.lblItemScaleSpeed.Text = "Fsv Speed [Hz]"
        '
        'lblItemScaleCrnt
        '
        Me.lblItemScaleCrnt.AutoSize = True
        Me.lblItemScaleCrnt.Location = New System.Drawing.Point(10, 60)
        Me.lblItemScaleCrnt.Name = "lblItemScaleCrnt"
        Me.lblItemScaleCrnt.Size = New System.Drawing.Size(97, 15)
        Me.lblItemScaleCrnt.TabIndex = 4
        Me.lblItemScaleCrnt.Text = "Fsv Current [mA]"
        '
        'lblItemScalePosAx
        '
        Me.lblItemScalePosAx.AutoSize = True
        Me.lblItemScalePosAx.Location = New System.Drawing.Point(10, 40)
        Me.lblItemScalePosAx.Name = "lblItemScalePosAx"
        Me.lblItemScalePosAx.Size = New System.Drawing.Size(103, 15)
        Me.lblItemScalePosAx.TabIndex = 2
        Me.lblItemScalePosAx.Text = "Fsv Pos Axial [μm]"
        '
        'lblItemScalePosRa
        '
        Me.lblItemScalePosRa.AutoSize = True
        Me.lblItemScalePosRa.Location = New System.Drawing.Point(10, 20)
        Me.lblItemScalePosRa.Name = "lblItemScalePosRa"
        Me.lblItemScalePosRa.Size = New System.Drawing.Size(110, 15)
        Me.lblItemScalePosRa.TabIndex = 0
        Me.lblItemScalePosRa.Text = "Fsv Pos Radial [μm]"
        '
        'gbxId
        '
        Me.gbxId.Controls.Add(Me.lblIdPrmVer)
        Me.gbxId.Controls.Add(Me.lblIdCtrlVer)
        Me.gbxId.Controls.Add(Me.lblIdPumpId)
        Me.gbxId.Controls.Add(Me.lblItemIdPrmVer)
        Me.gbxId.Controls.Add(Me.lblItemIdCtrlVer)
        Me.gbxId.Controls.Add(Me.lblItemIdPumpId)
        Me.gbxId.Location = New System.Drawing.Point(610, 185)
        Me.gbxId.Name = "gbxId"
        Me.gbxId.Size = New System.Drawing.Size(235, 90)
        Me.gbxId.TabIndex = 6
        Me.gbxId.TabStop = False
        Me.gbxId.Text = "Identification"
        '
        'lblIdPrmVer
        '
        Me.lblIdPrmVer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdPrmVer.CausesValidation = False
        Me.lblIdPrmVer.Location = New System.Drawing.Point(120, 60)
        Me.lblIdPrmVer.Name = "lblIdPrmVer"
        Me.lblIdPrmVer.Size = New System.Drawing.Size(100, 20)
        Me.lblIdPrmVer.TabIndex = 5
        Me.lblIdPrmVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIdCtrlVer
        '
        Me.lblIdCtrlVer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdCtrlVer.CausesValidation = False
        Me.lblIdCtrlVer.Location = New System.Drawing.Point(120, 40)
        Me.lblIdCtrlVer.Name = "lblIdCtrlVer"
        Me.lblIdCtrlVer.Size = New System.Drawing.Size(100, 20)
        Me.lblIdCtrlVer.TabIndex = 3
        Me.lblIdCtrlVer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIdPumpId
        '
        Me.lblIdPumpId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdPumpId.CausesValidation = False
        Me.lblIdPumpId.Location = New System.Drawing.Point(120, 20)
        Me.lblIdPumpId.Name = "lblIdPumpId"
        Me.lblIdPumpId.Size = New System.Drawing.Size(100, 20)
        Me.lblIdPumpId.TabIndex = 1
        Me.lblIdPumpId.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIdPrmVer
        '
        Me.lblItemIdPrmVer.AutoSize = True
        Me.lblItemIdPrmVer.Location = New System.Drawing.Point(10, 60)
        Me.lblItemIdPrmVer.Name = "lblItemIdPrmVer"
        Me.lblItemIdPrmVer.Size = New System.Drawing.Size(102, 15)
        Me.lblItemIdPrmVer.TabIndex = 4
        Me.lblItemIdPrmVer.Text = "Parameter Version"
        '
        'lblItemIdCtrlVer
        '
        Me.lblItemIdCtrlVer.AutoSize = True
        Me.lblItemIdCtrlVer.Location = New System.Drawing.Point(10, 40)
        Me.lblItemIdCtrlVer.Name = "lblItemIdCtrlVer"
        Me.lblItemIdCtrlVer.Size = New System.Drawing.Size(88, 15)
        Me.lblItemIdCtrlVer.TabIndex = 2
        Me.lblItemIdCtrlVer.Text = "Control Version"
        '
        'lblItemIdPumpId
        '
        Me.lblItemIdPumpId.AutoSize = True
        Me.lblItemIdPumpId.Location = New System.Drawing.Point(10, 20)
        Me.lblItemIdPumpId.Name = "lblItemIdPumpId"
        Me.lblItemIdPumpId.Size = New System.Drawing.Size(53, 15)
        Me.lblItemIdPumpId.TabIndex = 0
        Me.lblItemIdPumpId.Text = "Pump ID"
        '
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 630)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(854, 22)
        Me.stsInfo.TabIndex = 12
        Me.stsInfo.Text = "StatusStrip1"
        '
        'gbxMisc
        '
        Me.gbxMisc.Controls.Add(Me.picRsrvd01)
        Me.gbxMisc.Controls.Add(Me.picRsrvd00)
        Me.gbxMisc.Controls.Add(Me.picVolt)
        Me.gbxMisc.Controls.Add(Me.picSpd)
        Me.gbxMisc.Controls.Add(Me.lblRsrvd01)
        Me.gbxMisc.Controls.Add(Me.lblRsrvd00)
        Me.gbxMisc.Controls.Add(Me.lblVolt)
        Me.gbxMisc.Controls.Add(Me.lblSpd)
        Me.gbxMisc.Controls.Add(Me.lblItemRsrvd01)
        Me.gbxMisc.Controls.Add(Me.lblItemRsrvd00)
        Me.gbxMisc.Controls.Add(Me.lblItemVolt)
        Me.gbxMisc.Controls.Add(Me.lblItemSpd)
        Me.gbxMisc.Location = New System.Drawing.Point(455, 515)
        Me.gbxMisc.Name = "gbxMisc"
        Me.gbxMisc.Size = New System.Drawing.Size(390, 110)
        Me.gbxMisc.TabIndex = 13
        Me.gbxMisc.TabStop = False
        Me.gbxMisc.Text = "Misc. Info."
        '
        'picRsrvd01
        '
        Me.picRsrvd01.Location = New System.Drawing.Point(200, 80)
        Me.picRsrvd01.Name = "picRsrvd01"
        Me.picRsrvd01.Size = New System.Drawing.Size(180, 21)
        Me.picRsrvd01.TabIndex = 34
        Me.picRsrvd01.TabStop = False
        '
        'picRsrvd00
        '
        Me.picRsrvd00.Location = New System.Drawing.Point(200, 60)
        Me.picRsrvd00.Name = "picRsrvd00"
        Me.picRsrvd00.Size = New System.Drawing.Size(180, 21)
        Me.picRsrvd00.TabIndex = 33
        Me.picRsrvd00.TabStop = False
        '
        'picVolt
        '
        Me.picVolt.Location = New System.Drawing.Point(200, 40)
        Me.picVolt.Name = "picVolt"
        Me.picVolt.Size = New System.Drawing.Size(180, 21)
        Me.picVolt.TabIndex = 30
        Me.picVolt.TabStop = False
        '
        'picSpd
        '
        Me.picSpd.Location = New System.Drawing.Point(200, 20)
        Me.picSpd.Name = "picSpd"
        Me.picSpd.Size = New System.Drawing.Size(180, 21)
        Me.picSpd.TabIndex = 30
        Me.picSpd.TabStop = False
        '
        'lblRsrvd01
        '
        Me.lblRsrvd01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRsrvd01.Location = New System.Drawing.Point(110, 80)
        Me.lblRsrvd01.Name = "lblRsrvd01"
        Me.lblRsrvd01.Size = New System.Drawing.Size(80, 21)
        Me.lblRsrvd01.TabIndex = 7
        Me.lblRsrvd01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRsrvd00
        '
        Me.lblRsrvd00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRsrvd00.Location = New System.Drawing.Point(110, 60)
        Me.lblRsrvd00.Name = "lblRsrvd00"
        Me.lblRsrvd00.Size = New System.Drawing.Size(80, 21)
        Me.lblRsrvd00.TabIndex = 5
        Me.lblRsrvd00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVolt
        '
        Me.lblVolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVolt.CausesValidation = False
        Me.lblVolt.Location = New System.Drawing.Point(110, 40)
        Me.lblVolt.Name = "lblVolt"
        Me.lblVolt.Size = New System.Drawing.Size(80, 21)
        Me.lblVolt.TabIndex = 3
        Me.lblVolt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSpd
        '
        Me.lblSpd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpd.CausesValidation = False
        Me.lblSpd.Location = New System.Drawing.Point(110, 20)
        Me.lblSpd.Name = "lblSpd"
        Me.lblSpd.Size = New System.Drawing.Size(80, 21)
        Me.lblSpd.TabIndex = 1
        Me.lblSpd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemRsrvd01
        '
        Me.lblItemRsrvd01.AutoSize = True
        Me.lblItemRsrvd01.Location = New System.Drawing.Point(10, 80)
        Me.lblItemRsrvd01.Name = "lblItemRsrvd01"
        Me.lblItemRsrvd01.Size = New System.Drawing.Size(69, 15)
        Me.lblItemRsrvd01.TabIndex = 6
        Me.lblItemRsrvd01.Text = "Reserved 01"
        '
        'lblItemRsrvd00
        '
        Me.lblItemRsrvd00.AutoSize = True
        Me.lblItemRsrvd00.Location = New System.Drawing.Point(10, 60)
        Me.lblItemRsrvd00.Name = "lblItemRsrvd00"
        Me.lblItemRsrvd00.Size = New System.Drawing.Size(69, 15)
        Me.lblItemRsrvd00.TabIndex = 4
        Me.lblItemRsrvd00.Text = "Reserved 00"
        '
        'lblItemVolt
        '
        Me.lblItemVolt.AutoSize = True
        Me.lblItemVolt.Location = New System.Drawing.Point(10, 40)
        Me.lblItemVolt.Name = "lblItemVolt"
        Me.lblItemVolt.Size = New System.Drawing.Size(64, 15)
        Me.lblItemVolt.TabIndex = 2
        Me.lblItemVolt.Text = "Voltage [V]"
        '
        'lblItemSpd
        '
        Me.lblItemSpd.AutoSize = True
        Me.lblItemSpd.Location = New System.Drawing.Point(10, 20)
        Me.lblItemSpd.Name = "lblItemSpd"
        Me.lblItemSpd.Size = New System.Drawing.Size(91, 15)
        Me.lblItemSpd.TabIndex = 0
        Me.lblItemSpd.Text = "Speed [Hz/rpm]"
        '
        'frm89AmbMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 652)
        Me.Controls.Add(Me.gbxMisc)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbxCrnt)
        Me.Controls.Add(Me.gbxPos)
        Me.Controls.Add(Me.gbxId)
        Me.Controls.Add(Me.gbxScale)
        Me.Controls.Add(Me.gbxSt3)
        Me.Controls.Add(Me.gbxSt2)
        Me.Controls.Add(Me.gbxSt1)
        Me.Controls.Add(Me.gbxSt0)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89AmbMonitor"
        Me.gbxSt0.ResumeLayout(False)
        Me.gbxSt0.PerformLayout()
        Me.gbxSt1.ResumeLayout(False)
        Me.gbxSt1.PerformLayout()
        Me.gbxSt2.ResumeLayout(False)
        Me.gbxSt2.PerformLayout()
        Me.gbxSt3.ResumeLayout(False)
        Me.gbxSt3.PerformLayout()
        Me.gbxPos.ResumeLayout(False)
        Me.gbxPos.PerformLayout()
        CType(Me.picCompB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVibZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVibB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVibH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCompH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPosZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPosB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPosH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxCrnt.ResumeLayout(False)
        Me.gbxCrnt.PerformLayout()
        CType(Me.picCrntMZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntPZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntMYb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntPYb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntMXb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntPXb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntMYh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntPYh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntMXh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCrntPXh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.gbxScale.ResumeLayout(False)
        Me.gbxScale.PerformLayout()
        Me.gbxId.ResumeLayout(False)
        Me.gbxId.PerformLayout()
        Me.gbxMisc.ResumeLayout(False)
        Me.gbxMisc.PerformLayout()
        CType(Me.picRsrvd01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRsrvd00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVolt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

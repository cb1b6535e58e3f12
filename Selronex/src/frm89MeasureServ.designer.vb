Partial Class frm89MeasureServ
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxAmbPos = New System.Windows.Forms.GroupBox()
        Me.lblAmbPosZ = New System.Windows.Forms.Label()
        Me.lblItemAmbPosZ = New System.Windows.Forms.Label()
        Me.lblAmbPosYb = New System.Windows.Forms.Label()
        Me.lblItemAmbPosYb = New System.Windows.Forms.Label()
        Me.lblAmbPosXb = New System.Windows.Forms.Label()
        Me.lblItemAmbPosXb = New System.Windows.Forms.Label()
        Me.lblAmbPosYh = New System.Windows.Forms.Label()
        Me.lblItemAmbPosYh = New System.Windows.Forms.Label()
        Me.lblAmbPosXh = New System.Windows.Forms.Label()
        Me.lblItemAmbPosXh = New System.Windows.Forms.Label()
        Me.gbxAmbVib = New System.Windows.Forms.GroupBox()
        Me.picScAmbVibZ = New System.Windows.Forms.PictureBox()
        Me.picAmbVibZ = New System.Windows.Forms.PictureBox()
        Me.lblAmbVibZ = New System.Windows.Forms.Label()
        Me.lblItemAmbVibZ = New System.Windows.Forms.Label()
        Me.picScAmbVibB = New System.Windows.Forms.PictureBox()
        Me.picAmbVibB = New System.Windows.Forms.PictureBox()
        Me.lblAmbVibB = New System.Windows.Forms.Label()
        Me.lblItemAmbVibB = New System.Windows.Forms.Label()
        Me.picScAmbVibH = New System.Windows.Forms.PictureBox()
        Me.picAmbVibH = New System.Windows.Forms.PictureBox()
        Me.lblAmbVibH = New System.Windows.Forms.Label()
        Me.lblItemAmbVibH = New System.Windows.Forms.Label()
        Me.gbxTemp = New System.Windows.Forms.GroupBox()
        Me.picScTempBase = New System.Windows.Forms.PictureBox()
        Me.picTempBase = New System.Windows.Forms.PictureBox()
        Me.lblTempBase = New System.Windows.Forms.Label()
        Me.lblItemTempBase = New System.Windows.Forms.Label()
        Me.picScTempCtrl = New System.Windows.Forms.PictureBox()
        Me.picTempCtrl = New System.Windows.Forms.PictureBox()
        Me.lblTempCtrl = New System.Windows.Forms.Label()
        Me.lblItemTempCtrl = New System.Windows.Forms.Label()
        Me.picScTempMtr = New System.Windows.Forms.PictureBox()
        Me.picTempMtr = New System.Windows.Forms.PictureBox()
        Me.lblTempMtr = New System.Windows.Forms.Label()
        Me.lblItemTempMtr = New System.Windows.Forms.Label()
        Me.gbxLink = New System.Windows.Forms.GroupBox()
        Me.lblItemLinkVoltAmb = New System.Windows.Forms.Label()
        Me.lblItemLinkVoltMd = New System.Windows.Forms.Label()
        Me.picScLinkVoltAmb = New System.Windows.Forms.PictureBox()
        Me.picLinkVoltAmb = New System.Windows.Forms.PictureBox()
        Me.lblLinkVoltAmb = New System.Windows.Forms.Label()
        Me.lblBrkRes = New System.Windows.Forms.Label()
        Me.picScLinkPwr = New System.Windows.Forms.PictureBox()
        Me.picLinkPwr = New System.Windows.Forms.PictureBox()
        Me.lblLinkPwr = New System.Windows.Forms.Label()
        Me.lblItemLinkPwr = New System.Windows.Forms.Label()
        Me.picScLinkCrnt = New System.Windows.Forms.PictureBox()
        Me.picLinkCrnt = New System.Windows.Forms.PictureBox()
        Me.lblLinkCrnt = New System.Windows.Forms.Label()
        Me.lblItemLinkCrnt = New System.Windows.Forms.Label()
        Me.picScLinkVoltMd = New System.Windows.Forms.PictureBox()
        Me.picLinkVoltMd = New System.Windows.Forms.PictureBox()
        Me.lblLinkVoltMd = New System.Windows.Forms.Label()
        Me.lblItemLinkVolt = New System.Windows.Forms.Label()
        Me.gbxRun = New System.Windows.Forms.GroupBox()
        Me.lblRunCtrl = New System.Windows.Forms.Label()
        Me.lblItemRunCtrl = New System.Windows.Forms.Label()
        Me.lblRunPump = New System.Windows.Forms.Label()
        Me.lblItemRunPump = New System.Windows.Forms.Label()
        Me.gbxPumpSt = New System.Windows.Forms.GroupBox()
        Me.lblWarn = New System.Windows.Forms.Label()
        Me.lblFail = New System.Windows.Forms.Label()
        Me.lblOpMode = New System.Windows.Forms.Label()
        Me.lblItemFail = New System.Windows.Forms.Label()
        Me.lblItemWarn = New System.Windows.Forms.Label()
        Me.lblItemOpMode = New System.Windows.Forms.Label()
        Me.gbxSpd = New System.Windows.Forms.GroupBox()
        Me.lbl2ndSpdActive = New System.Windows.Forms.Label()
        Me.lblSpdSetting = New System.Windows.Forms.Label()
        Me.lblItemSpdSetting = New System.Windows.Forms.Label()
        Me.lblSpdAmb = New System.Windows.Forms.Label()
        Me.lblItemSpdAmb = New System.Windows.Forms.Label()
        Me.lblSpdMtr = New System.Windows.Forms.Label()
        Me.lblItemSpdMtr = New System.Windows.Forms.Label()
        Me.picSpd = New System.Windows.Forms.PictureBox()
        Me.picScSpd = New System.Windows.Forms.PictureBox()
        Me.gbxAmbCrnt = New System.Windows.Forms.GroupBox()
        Me.picScAmbCrnt = New System.Windows.Forms.PictureBox()
        Me.picAmbCrnt = New System.Windows.Forms.PictureBox()
        Me.lblAmbCrntSum = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntSum = New System.Windows.Forms.Label()
        Me.lblAmbCrntZM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntZM = New System.Windows.Forms.Label()
        Me.lblAmbCrntZP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntZP = New System.Windows.Forms.Label()
        Me.lblAmbCrntYbM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntYbM = New System.Windows.Forms.Label()
        Me.lblAmbCrntYbP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntYbP = New System.Windows.Forms.Label()
        Me.lblAmbCrntXbM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntXbM = New System.Windows.Forms.Label()
        Me.lblAmbCrntXbP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntXbP = New System.Windows.Forms.Label()
        Me.lblAmbCrntYhM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntYhM = New System.Windows.Forms.Label()
        Me.lblAmbCrntYhP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntYhP = New System.Windows.Forms.Label()
        Me.lblAmbCrntXhM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntXhM = New System.Windows.Forms.Label()
        Me.lblAmbCrntXhP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntXhP = New System.Windows.Forms.Label()
        Me.gbxDsw = New System.Windows.Forms.GroupBox()
        Me.picDsw = New System.Windows.Forms.PictureBox()
        Me.gbxMisc = New System.Windows.Forms.GroupBox()
        Me.lblDmgAir = New System.Windows.Forms.Label()
        Me.lblDmgTd = New System.Windows.Forms.Label()
        Me.lblMiscOpPort = New System.Windows.Forms.Label()
        Me.lblMiscPumpId = New System.Windows.Forms.Label()
        Me.lblItemDmgAir = New System.Windows.Forms.Label()
        Me.lblItemDmgTd = New System.Windows.Forms.Label()
        Me.lblItemMiscOpPort = New System.Windows.Forms.Label()
        Me.lblItemMiscPumpId = New System.Windows.Forms.Label()
        Me.gbxAmbAngle = New System.Windows.Forms.GroupBox()
        Me.picAmbAngleB = New System.Windows.Forms.PictureBox()
        Me.picAmbAngleH = New System.Windows.Forms.PictureBox()
        Me.lblAmbAngleZ = New System.Windows.Forms.Label()
        Me.lblAmbAngleB = New System.Windows.Forms.Label()
        Me.lblAmbAngleH = New System.Windows.Forms.Label()
        Me.lblItemAmbAngleZ = New System.Windows.Forms.Label()
        Me.lblItemAmbAngleB = New System.Windows.Forms.Label()
        Me.lblItemAmbAngleH = New System.Windows.Forms.Label()
        Me.pnlWarnList = New System.Windows.Forms.Panel()
        Me.lblWarnList = New System.Windows.Forms.Label()
        Me.pnlFailList = New System.Windows.Forms.Panel()
        Me.lblFailList = New System.Windows.Forms.Label()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.gbxIoOut = New System.Windows.Forms.GroupBox()
        Me.lblIoOutFailB = New System.Windows.Forms.Label()
        Me.lblItemIoOutFailB = New System.Windows.Forms.Label()
        Me.lblIoOutFailA = New System.Windows.Forms.Label()
        Me.lblItemIoOutFailA = New System.Windows.Forms.Label()
        Me.lblIoOutBrk = New System.Windows.Forms.Label()
        Me.lblItemIoOutBrk = New System.Windows.Forms.Label()
        Me.lblIoOutIoEn = New System.Windows.Forms.Label()
        Me.lblItemIoOutIoEn = New System.Windows.Forms.Label()
        Me.lblIoOutNor = New System.Windows.Forms.Label()
        Me.lblItemIoOutNor = New System.Windows.Forms.Label()
        Me.lblIoOutAcc = New System.Windows.Forms.Label()
        Me.lblItemIoOutAcc = New System.Windows.Forms.Label()
        Me.lblIoOutOpt = New System.Windows.Forms.Label()
        Me.lblItemIoOutOpt = New System.Windows.Forms.Label()
        Me.lblIoOutWarn = New System.Windows.Forms.Label()
        Me.lblItemIoOutWarn = New System.Windows.Forms.Label()
        Me.gbxIoIn = New System.Windows.Forms.GroupBox()
        Me.lblIoInIoPwr = New System.Windows.Forms.Label()
        Me.lblIoInStart = New System.Windows.Forms.Label()
        Me.lblIoInReset = New System.Windows.Forms.Label()
        Me.lblIoInOpt = New System.Windows.Forms.Label()
        Me.lblIoIn2ndSpd = New System.Windows.Forms.Label()
        Me.lblItemIoInIoPwr = New System.Windows.Forms.Label()
        Me.lblItemIoInStart = New System.Windows.Forms.Label()
        Me.lblItemIoInReset = New System.Windows.Forms.Label()
        Me.lblItemIoInOpt = New System.Windows.Forms.Label()
        Me.lblItemIoIn2ndSpd = New System.Windows.Forms.Label()
        Me.gbxAmbPeak = New System.Windows.Forms.GroupBox()
        Me.lblAmbPeakZ = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakZ = New System.Windows.Forms.Label()
        Me.lblAmbPeakYb = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakYb = New System.Windows.Forms.Label()
        Me.lblAmbPeakXb = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakXb = New System.Windows.Forms.Label()
        Me.lblAmbPeakYh = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakYh = New System.Windows.Forms.Label()
        Me.lblAmbPeakXh = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakXh = New System.Windows.Forms.Label()
        Me.lblPhCrntU = New System.Windows.Forms.Label()
        Me.lblPhCrntV = New System.Windows.Forms.Label()
        Me.lblPhCrntW = New System.Windows.Forms.Label()
        Me.lblItemPhCrntU = New System.Windows.Forms.Label()
        Me.gbxPhCrnt = New System.Windows.Forms.GroupBox()
        Me.picScPhCrntW = New System.Windows.Forms.PictureBox()
        Me.picPhCrntW = New System.Windows.Forms.PictureBox()
        Me.lblItemPhCrntW = New System.Windows.Forms.Label()
        Me.picScPhCrntV = New System.Windows.Forms.PictureBox()
        Me.picPhCrntV = New System.Windows.Forms.PictureBox()
        Me.lblItemPhCrntV = New System.Windows.Forms.Label()
        Me.picScPhCrntU = New System.Windows.Forms.PictureBox()
        Me.picPhCrntU = New System.Windows.Forms.PictureBox()
        Me.gbxLed = New System.Windows.Forms.GroupBox()
        Me.lblLedRot = New System.Windows.Forms.Label()
        Me.lblItemLedRot = New System.Windows.Forms.Label()
        Me.lblLedFail = New System.Windows.Forms.Label()
        Me.lblItemLedFail = New System.Windows.Forms.Label()
        Me.lblLedPwr = New System.Windows.Forms.Label()
        Me.lblItemLedPwr = New System.Windows.Forms.Label()
        Me.gbxOptIn = New System.Windows.Forms.GroupBox()
        Me.lblOptIn2 = New System.Windows.Forms.Label()
        Me.lblItemOptIn2 = New System.Windows.Forms.Label()
        Me.lblOptIn1 = New System.Windows.Forms.Label()
        Me.lblItemOptIn1 = New System.Windows.Forms.Label()
        Me.lblOptIn0 = New System.Windows.Forms.Label()
        Me.lblItemOptIn0 = New System.Windows.Forms.Label()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.pnlDsw = New System.Windows.Forms.Panel()
        Me.lblDsw = New System.Windows.Forms.Label()
        Me.gbxAmbPos.SuspendLayout()
        Me.gbxAmbVib.SuspendLayout()
        CType(Me.picScAmbVibZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAmbVibZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScAmbVibB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAmbVibB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScAmbVibH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAmbVibH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTemp.SuspendLayout()
        CType(Me.picScTempBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTempBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScTempCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTempCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScTempMtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTempMtr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxLink.SuspendLayout()
        CType(Me.picScLinkVoltAmb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkVoltAmb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScLinkPwr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkPwr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScLinkCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScLinkVoltMd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkVoltMd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxRun.SuspendLayout()
        Me.gbxPumpSt.SuspendLayout()
        Me.gbxSpd.SuspendLayout()
        CType(Me.picSpd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScSpd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxAmbCrnt.SuspendLayout()
        CType(Me.picScAmbCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAmbCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDsw.SuspendLayout()
        CType(Me.picDsw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxMisc.SuspendLayout()
        Me.gbxAmbAngle.SuspendLayout()
        CType(Me.picAmbAngleB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAmbAngleH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWarnList.SuspendLayout()
        Me.pnlFailList.SuspendLayout()
        Me.gbxIoOut.SuspendLayout()
        Me.gbxIoIn.SuspendLayout()
        Me.gbxAmbPeak.SuspendLayout()
        Me.gbxPhCrnt.SuspendLayout()
        CType(Me.picScPhCrntW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPhCrntW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScPhCrntV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPhCrntV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScPhCrntU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPhCrntU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxLed.SuspendLayout()
        Me.gbxOptIn.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        Me.pnlDsw.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxAmbPos
        '
        Me.gbxAmbPos.Controls.Add(Me.lblAmbPosZ)
        Me.gbxAmbPos.Controls.Add(Me.lblItemAmbPosZ)
        Me.gbxAmbPos.Controls.Add(Me.lblAmbPosYb)
        Me.gbxAmbPos.Controls.Add(Me.lblItemAmbPosYb)
        Me.gbxAmbPos.Controls.Add(Me.lblAmbPosXb)
        Me.gbxAmbPos.Controls.Add(Me.lblItemAmbPosXb)
        Me.gbxAmbPos.Controls.Add(Me.lblAmbPosYh)
        Me.gbxAmbPos.Controls.Add(Me.lblItemAmbPosYh)
        Me.gbxAmbPos.Controls.Add(Me.lblAmbPosXh)
        Me.gbxAmbPos.Controls.Add(Me.lblItemAmbPosXh)
        Me.gbxAmbPos.Location = New System.Drawing.Point(440, 85)
        Me.gbxAmbPos.Name = "gbxAmbPos"
        Me.gbxAmbPos.Size = New System.Drawing.Size(140, 140)
        Me.gbxAmbPos.TabIndex = 9
        Me.gbxAmbPos.TabStop = False
        Me.gbxAmbPos.Text = "Position [μm 0-p]"
        '
        'lblAmbPosZ
        '
        Me.lblAmbPosZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPosZ.Location = New System.Drawing.Point(45, 105)
        Me.lblAmbPosZ.Name = "lblAmbPosZ"
        Me.lblAmbPosZ.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPosZ.TabIndex = 9
        '
        'lblItemAmbPosZ
        '
        Me.lblItemAmbPosZ.Location = New System.Drawing.Point(15, 105)
        Me.lblItemAmbPosZ.Name = "lblItemAmbPosZ"
        Me.lblItemAmbPosZ.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPosZ.TabIndex = 8
        Me.lblItemAmbPosZ.Text = "Z"
        '
        'lblAmbPosYb
        '
        Me.lblAmbPosYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPosYb.Location = New System.Drawing.Point(45, 85)
        Me.lblAmbPosYb.Name = "lblAmbPosYb"
        Me.lblAmbPosYb.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPosYb.TabIndex = 7
        '
        'lblItemAmbPosYb
        '
        Me.lblItemAmbPosYb.Location = New System.Drawing.Point(15, 85)
        Me.lblItemAmbPosYb.Name = "lblItemAmbPosYb"
        Me.lblItemAmbPosYb.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPosYb.TabIndex = 6
        Me.lblItemAmbPosYb.Text = "YB"
        '
        'lblAmbPosXb
        '
        Me.lblAmbPosXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPosXb.Location = New System.Drawing.Point(45, 65)
        Me.lblAmbPosXb.Name = "lblAmbPosXb"
        Me.lblAmbPosXb.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPosXb.TabIndex = 5
        '
        'lblItemAmbPosXb
        '
        Me.lblItemAmbPosXb.Location = New System.Drawing.Point(15, 65)
        Me.lblItemAmbPosXb.Name = "lblItemAmbPosXb"
        Me.lblItemAmbPosXb.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPosXb.TabIndex = 4
        Me.lblItemAmbPosXb.Text = "XB"
        '
        'lblAmbPosYh
        '
        Me.lblAmbPosYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPosYh.Location = New System.Drawing.Point(45, 45)
        Me.lblAmbPosYh.Name = "lblAmbPosYh"
        Me.lblAmbPosYh.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPosYh.TabIndex = 3
        '
        'lblItemAmbPosYh
        '
        Me.lblItemAmbPosYh.Location = New System.Drawing.Point(15, 45)
        Me.lblItemAmbPosYh.Name = "lblItemAmbPosYh"
        Me.lblItemAmbPosYh.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPosYh.TabIndex = 2
        Me.lblItemAmbPosYh.Text = "YH"
        '
        'lblAmbPosXh
        '
        Me.lblAmbPosXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPosXh.Location = New System.Drawing.Point(45, 25)
        Me.lblAmbPosXh.Name = "lblAmbPosXh"
        Me.lblAmbPosXh.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPosXh.TabIndex = 1
        '
        'lblItemAmbPosXh
        '
        Me.lblItemAmbPosXh.Location = New System.Drawing.Point(15, 25)
        Me.lblItemAmbPosXh.Name = "lblItemAmbPosXh"
        Me.lblItemAmbPosXh.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPosXh.TabIndex = 0
        Me.lblItemAmbPosXh.Text = "XH"
        '
        'gbxAmbVib
        '
        Me.gbxAmbVib.Controls.Add(Me.picScAmbVibZ)
        Me.gbxAmbVib.Controls.Add(Me.picAmbVibZ)
        Me.gbxAmbVib.Controls.Add(Me.lblAmbVibZ)
        Me.gbxAmbVib.Controls.Add(Me.lblItemAmbVibZ)
        Me.gbxAmbVib.Controls.Add(Me.picScAmbVibB)
        Me.gbxAmbVib.Controls.Add(Me.picAmbVibB)
        Me.gbxAmbVib.Controls.Add(Me.lblAmbVibB)
        Me.gbxAmbVib.Controls.Add(Me.lblItemAmbVibB)
        Me.gbxAmbVib.Controls.Add(Me.picScAmbVibH)
        Me.gbxAmbVib.Controls.Add(Me.picAmbVibH)
        Me.gbxAmbVib.Controls.Add(Me.lblAmbVibH)
        Me.gbxAmbVib.Controls.Add(Me.lblItemAmbVibH)
        Me.gbxAmbVib.Location = New System.Drawing.Point(440, 235)
        Me.gbxAmbVib.Name = "gbxAmbVib"
        Me.gbxAmbVib.Size = New System.Drawing.Size(290, 115)
        Me.gbxAmbVib.TabIndex = 11
        Me.gbxAmbVib.TabStop = False
        Me.gbxAmbVib.Text = "Rotor Vibration [μm p-p]"
        '
        'picScAmbVibZ
        '
        Me.picScAmbVibZ.Location = New System.Drawing.Point(95, 85)
        Me.picScAmbVibZ.Name = "picScAmbVibZ"
        Me.picScAmbVibZ.Size = New System.Drawing.Size(185, 20)
        Me.picScAmbVibZ.TabIndex = 12
        Me.picScAmbVibZ.TabStop = False
        '
        'picAmbVibZ
        '
        Me.picAmbVibZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAmbVibZ.Location = New System.Drawing.Point(95, 75)
        Me.picAmbVibZ.Name = "picAmbVibZ"
        Me.picAmbVibZ.Size = New System.Drawing.Size(185, 10)
        Me.picAmbVibZ.TabIndex = 9
        Me.picAmbVibZ.TabStop = False
        '
        'lblAmbVibZ
        '
        Me.lblAmbVibZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbVibZ.Location = New System.Drawing.Point(40, 75)
        Me.lblAmbVibZ.Name = "lblAmbVibZ"
        Me.lblAmbVibZ.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbVibZ.TabIndex = 5
        '
        'lblItemAmbVibZ
        '
        Me.lblItemAmbVibZ.AutoSize = True
        Me.lblItemAmbVibZ.Location = New System.Drawing.Point(10, 75)
        Me.lblItemAmbVibZ.Name = "lblItemAmbVibZ"
        Me.lblItemAmbVibZ.Size = New System.Drawing.Size(14, 15)
        Me.lblItemAmbVibZ.TabIndex = 4
        Me.lblItemAmbVibZ.Text = "Z"
        '
        'picScAmbVibB
        '
        Me.picScAmbVibB.Location = New System.Drawing.Point(95, 60)
        Me.picScAmbVibB.Name = "picScAmbVibB"
        Me.picScAmbVibB.Size = New System.Drawing.Size(185, 10)
        Me.picScAmbVibB.TabIndex = 11
        Me.picScAmbVibB.TabStop = False
        '
        'picAmbVibB
        '
        Me.picAmbVibB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAmbVibB.Location = New System.Drawing.Point(95, 50)
        Me.picAmbVibB.Name = "picAmbVibB"
        Me.picAmbVibB.Size = New System.Drawing.Size(185, 10)
        Me.picAmbVibB.TabIndex = 8
        Me.picAmbVibB.TabStop = False
        '
        'lblAmbVibB
        '
        Me.lblAmbVibB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbVibB.Location = New System.Drawing.Point(40, 50)
        Me.lblAmbVibB.Name = "lblAmbVibB"
        Me.lblAmbVibB.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbVibB.TabIndex = 3
        '
        'lblItemAmbVibB
        '
        Me.lblItemAmbVibB.AutoSize = True
        Me.lblItemAmbVibB.Location = New System.Drawing.Point(10, 50)
        Me.lblItemAmbVibB.Name = "lblItemAmbVibB"
        Me.lblItemAmbVibB.Size = New System.Drawing.Size(14, 15)
        Me.lblItemAmbVibB.TabIndex = 2
        Me.lblItemAmbVibB.Text = "B"
        '
        'picScAmbVibH
        '
        Me.picScAmbVibH.Location = New System.Drawing.Point(95, 35)
        Me.picScAmbVibH.Name = "picScAmbVibH"
        Me.picScAmbVibH.Size = New System.Drawing.Size(185, 10)
        Me.picScAmbVibH.TabIndex = 10
        Me.picScAmbVibH.TabStop = False
        '
        'picAmbVibH
        '
        Me.picAmbVibH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAmbVibH.Location = New System.Drawing.Point(95, 25)
        Me.picAmbVibH.Name = "picAmbVibH"
        Me.picAmbVibH.Size = New System.Drawing.Size(185, 10)
        Me.picAmbVibH.TabIndex = 7
        Me.picAmbVibH.TabStop = False
        '
        'lblAmbVibH
        '
        Me.lblAmbVibH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbVibH.Location = New System.Drawing.Point(40, 25)
        Me.lblAmbVibH.Name = "lblAmbVibH"
        Me.lblAmbVibH.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbVibH.TabIndex = 1
        '
        'lblItemAmbVibH
        '
        Me.lblItemAmbVibH.AutoSize = True
        Me.lblItemAmbVibH.Location = New System.Drawing.Point(10, 25)
        Me.lblItemAmbVibH.Name = "lblItemAmbVibH"
        Me.lblItemAmbVibH.Size = New System.Drawing.Size(16, 15)
        Me.lblItemAmbVibH.TabIndex = 0
        Me.lblItemAmbVibH.Text = "H"
        '
        'gbxTemp
        '
        Me.gbxTemp.Controls.Add(Me.picScTempBase)
        Me.gbxTemp.Controls.Add(Me.picTempBase)
        Me.gbxTemp.Controls.Add(Me.lblTempBase)
        Me.gbxTemp.Controls.Add(Me.lblItemTempBase)
        Me.gbxTemp.Controls.Add(Me.picScTempCtrl)
        Me.gbxTemp.Controls.Add(Me.picTempCtrl)
        Me.gbxTemp.Controls.Add(Me.lblTempCtrl)
        Me.gbxTemp.Controls.Add(Me.lblItemTempCtrl)
        Me.gbxTemp.Controls.Add(Me.picScTempMtr)
        Me.gbxTemp.Controls.Add(Me.picTempMtr)
        Me.gbxTemp.Controls.Add(Me.lblTempMtr)
        Me.gbxTemp.Controls.Add(Me.lblItemTempMtr)
        Me.gbxTemp.Location = New System.Drawing.Point(130, 455)
        Me.gbxTemp.Name = "gbxTemp"
        Me.gbxTemp.Size = New System.Drawing.Size(300, 115)
        Me.gbxTemp.TabIndex = 8
        Me.gbxTemp.TabStop = False
        Me.gbxTemp.Text = "Temperature [degree C]"
        '
        'picScTempBase
        '
        Me.picScTempBase.Location = New System.Drawing.Point(105, 85)
        Me.picScTempBase.Name = "picScTempBase"
        Me.picScTempBase.Size = New System.Drawing.Size(185, 20)
        Me.picScTempBase.TabIndex = 15
        Me.picScTempBase.TabStop = False
        '
        'picTempBase
        '
        Me.picTempBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTempBase.Location = New System.Drawing.Point(105, 75)
        Me.picTempBase.Name = "picTempBase"
        Me.picTempBase.Size = New System.Drawing.Size(185, 10)
        Me.picTempBase.TabIndex = 14
        Me.picTempBase.TabStop = False
        '
        'lblTempBase
        '
        Me.lblTempBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTempBase.Location = New System.Drawing.Point(50, 75)
        Me.lblTempBase.Name = "lblTempBase"
        Me.lblTempBase.Size = New System.Drawing.Size(50, 20)
        Me.lblTempBase.TabIndex = 5
        '
        'lblItemTempBase
        '
        Me.lblItemTempBase.AutoSize = True
        Me.lblItemTempBase.Location = New System.Drawing.Point(5, 75)
        Me.lblItemTempBase.Name = "lblItemTempBase"
        Me.lblItemTempBase.Size = New System.Drawing.Size(31, 15)
        Me.lblItemTempBase.TabIndex = 4
        Me.lblItemTempBase.Text = "Base"
        '
        'picScTempCtrl
        '
        Me.picScTempCtrl.Location = New System.Drawing.Point(105, 60)
        Me.picScTempCtrl.Name = "picScTempCtrl"
        Me.picScTempCtrl.Size = New System.Drawing.Size(185, 10)
        Me.picScTempCtrl.TabIndex = 10
        Me.picScTempCtrl.TabStop = False
        '
        'picTempCtrl
        '
        Me.picTempCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTempCtrl.Location = New System.Drawing.Point(105, 50)
        Me.picTempCtrl.Name = "picTempCtrl"
        Me.picTempCtrl.Size = New System.Drawing.Size(185, 10)
        Me.picTempCtrl.TabIndex = 7
        Me.picTempCtrl.TabStop = False
        '
        'lblTempCtrl
        '
        Me.lblTempCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTempCtrl.Location = New System.Drawing.Point(50, 50)
        Me.lblTempCtrl.Name = "lblTempCtrl"
        Me.lblTempCtrl.Size = New System.Drawing.Size(50, 20)
        Me.lblTempCtrl.TabIndex = 3
        '
        'lblItemTempCtrl
        '
        Me.lblItemTempCtrl.AutoSize = True
        Me.lblItemTempCtrl.Location = New System.Drawing.Point(5, 50)
        Me.lblItemTempCtrl.Name = "lblItemTempCtrl"
        Me.lblItemTempCtrl.Size = New System.Drawing.Size(26, 15)
        Me.lblItemTempCtrl.TabIndex = 2
        Me.lblItemTempCtrl.Text = "Ctrl"
        '
        'picScTempMtr
        '
        Me.picScTempMtr.Location = New System.Drawing.Point(105, 35)
        Me.picScTempMtr.Name = "picScTempMtr"
        Me.picScTempMtr.Size = New System.Drawing.Size(185, 10)
        Me.picScTempMtr.TabIndex = 9
        Me.picScTempMtr.TabStop = False
        '
        'picTempMtr
        '
        Me.picTempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTempMtr.Location = New System.Drawing.Point(105, 25)
        Me.picTempMtr.Name = "picTempMtr"
        Me.picTempMtr.Size = New System.Drawing.Size(185, 10)
        Me.picTempMtr.TabIndex = 6
        Me.picTempMtr.TabStop = False
        '
        'lblTempMtr
        '
        Me.lblTempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTempMtr.Location = New System.Drawing.Point(50, 25)
        Me.lblTempMtr.Name = "lblTempMtr"
        Me.lblTempMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblTempMtr.TabIndex = 1
        '
        'lblItemTempMtr
        '
        Me.lblItemTempMtr.AutoSize = True
        Me.lblItemTempMtr.Location = New System.Drawing.Point(5, 25)
        Me.lblItemTempMtr.Name = "lblItemTempMtr"
        Me.lblItemTempMtr.Size = New System.Drawing.Size(40, 15)
        Me.lblItemTempMtr.TabIndex = 0
        Me.lblItemTempMtr.Text = "Motor"
        '
        'gbxLink
        '
        Me.gbxLink.Controls.Add(Me.lblItemLinkVoltAmb)
        Me.gbxLink.Controls.Add(Me.lblItemLinkVoltMd)
        Me.gbxLink.Controls.Add(Me.picScLinkVoltAmb)
        Me.gbxLink.Controls.Add(Me.picLinkVoltAmb)
        Me.gbxLink.Controls.Add(Me.lblLinkVoltAmb)
        Me.gbxLink.Controls.Add(Me.lblBrkRes)
        Me.gbxLink.Controls.Add(Me.picScLinkPwr)
        Me.gbxLink.Controls.Add(Me.picLinkPwr)
        Me.gbxLink.Controls.Add(Me.lblLinkPwr)
        Me.gbxLink.Controls.Add(Me.lblItemLinkPwr)
        Me.gbxLink.Controls.Add(Me.picScLinkCrnt)
        Me.gbxLink.Controls.Add(Me.picLinkCrnt)
        Me.gbxLink.Controls.Add(Me.lblLinkCrnt)
        Me.gbxLink.Controls.Add(Me.lblItemLinkCrnt)
        Me.gbxLink.Controls.Add(Me.picScLinkVoltMd)
        Me.gbxLink.Controls.Add(Me.picLinkVoltMd)
        Me.gbxLink.Controls.Add(Me.lblLinkVoltMd)
        Me.gbxLink.Controls.Add(Me.lblItemLinkVolt)
        Me.gbxLink.Location = New System.Drawing.Point(130, 85)
        Me.gbxLink.Name = "gbxLink"
        Me.gbxLink.Size = New System.Drawing.Size(300, 215)
        Me.gbxLink.TabIndex = 6
        Me.gbxLink.TabStop = False
        Me.gbxLink.Text = "DC-Link / Motor"
        '
        'lblItemLinkVoltAmb
        '
        Me.lblItemLinkVoltAmb.AutoSize = True
        Me.lblItemLinkVoltAmb.Location = New System.Drawing.Point(15, 65)
        Me.lblItemLinkVoltAmb.Name = "lblItemLinkVoltAmb"
        Me.lblItemLinkVoltAmb.Size = New System.Drawing.Size(33, 15)
        Me.lblItemLinkVoltAmb.TabIndex = 4
        Me.lblItemLinkVoltAmb.Text = "AMB"
        '
        'lblItemLinkVoltMd
        '
        Me.lblItemLinkVoltMd.AutoSize = True
        Me.lblItemLinkVoltMd.Location = New System.Drawing.Point(20, 40)
        Me.lblItemLinkVoltMd.Name = "lblItemLinkVoltMd"
        Me.lblItemLinkVoltMd.Size = New System.Drawing.Size(26, 15)
        Me.lblItemLinkVoltMd.TabIndex = 2
        Me.lblItemLinkVoltMd.Text = "MD"
        '
        'picScLinkVoltAmb
        '
        Me.picScLinkVoltAmb.Location = New System.Drawing.Point(105, 75)
        Me.picScLinkVoltAmb.Name = "picScLinkVoltAmb"
        Me.picScLinkVoltAmb.Size = New System.Drawing.Size(185, 20)
        Me.picScLinkVoltAmb.TabIndex = 15
        Me.picScLinkVoltAmb.TabStop = False
        '
        'picLinkVoltAmb
        '
        Me.picLinkVoltAmb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLinkVoltAmb.Location = New System.Drawing.Point(105, 65)
        Me.picLinkVoltAmb.Name = "picLinkVoltAmb"
        Me.picLinkVoltAmb.Size = New System.Drawing.Size(185, 10)
        Me.picLinkVoltAmb.TabIndex = 14
        Me.picLinkVoltAmb.TabStop = False
        '
        'lblLinkVoltAmb
        '
        Me.lblLinkVoltAmb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinkVoltAmb.Location = New System.Drawing.Point(50, 65)
        Me.lblLinkVoltAmb.Name = "lblLinkVoltAmb"
        Me.lblLinkVoltAmb.Size = New System.Drawing.Size(50, 20)
        Me.lblLinkVoltAmb.TabIndex = 5
        '
        'lblBrkRes
        '
        Me.lblBrkRes.AutoSize = True
        Me.lblBrkRes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBrkRes.Location = New System.Drawing.Point(199, 4)
        Me.lblBrkRes.Name = "lblBrkRes"
        Me.lblBrkRes.Size = New System.Drawing.Size(93, 17)
        Me.lblBrkRes.TabIndex = 0
        Me.lblBrkRes.Text = "Braking Resistor"
        '
        'picScLinkPwr
        '
        Me.picScLinkPwr.Location = New System.Drawing.Point(105, 185)
        Me.picScLinkPwr.Name = "picScLinkPwr"
        Me.picScLinkPwr.Size = New System.Drawing.Size(185, 20)
        Me.picScLinkPwr.TabIndex = 11
        Me.picScLinkPwr.TabStop = False
        '
        'picLinkPwr
        '
        Me.picLinkPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLinkPwr.Location = New System.Drawing.Point(105, 175)
        Me.picLinkPwr.Name = "picLinkPwr"
        Me.picLinkPwr.Size = New System.Drawing.Size(185, 10)
        Me.picLinkPwr.TabIndex = 8
        Me.picLinkPwr.TabStop = False
        '
        'lblLinkPwr
        '
        Me.lblLinkPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinkPwr.Location = New System.Drawing.Point(50, 175)
        Me.lblLinkPwr.Name = "lblLinkPwr"
        Me.lblLinkPwr.Size = New System.Drawing.Size(50, 20)
        Me.lblLinkPwr.TabIndex = 9
        '
        'lblItemLinkPwr
        '
        Me.lblItemLinkPwr.AutoSize = True
        Me.lblItemLinkPwr.Location = New System.Drawing.Point(5, 155)
        Me.lblItemLinkPwr.Name = "lblItemLinkPwr"
        Me.lblItemLinkPwr.Size = New System.Drawing.Size(103, 15)
        Me.lblItemLinkPwr.TabIndex = 8
        Me.lblItemLinkPwr.Text = "Output Power [W]"
        '
        'picScLinkCrnt
        '
        Me.picScLinkCrnt.Location = New System.Drawing.Point(105, 130)
        Me.picScLinkCrnt.Name = "picScLinkCrnt"
        Me.picScLinkCrnt.Size = New System.Drawing.Size(185, 20)
        Me.picScLinkCrnt.TabIndex = 10
        Me.picScLinkCrnt.TabStop = False
        '
        'picLinkCrnt
        '
        Me.picLinkCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLinkCrnt.Location = New System.Drawing.Point(105, 120)
        Me.picLinkCrnt.Name = "picLinkCrnt"
        Me.picLinkCrnt.Size = New System.Drawing.Size(185, 10)
        Me.picLinkCrnt.TabIndex = 7
        Me.picLinkCrnt.TabStop = False
        '
        'lblLinkCrnt
        '
        Me.lblLinkCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinkCrnt.Location = New System.Drawing.Point(50, 120)
        Me.lblLinkCrnt.Name = "lblLinkCrnt"
        Me.lblLinkCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lblLinkCrnt.TabIndex = 7
        '
        'lblItemLinkCrnt
        '
        Me.lblItemLinkCrnt.AutoSize = True
        Me.lblItemLinkCrnt.Location = New System.Drawing.Point(5, 100)
        Me.lblItemLinkCrnt.Name = "lblItemLinkCrnt"
        Me.lblItemLinkCrnt.Size = New System.Drawing.Size(125, 15)
        Me.lblItemLinkCrnt.TabIndex = 6
        Me.lblItemLinkCrnt.Text = "Motor Current [A rms]"
        '
        'picScLinkVoltMd
        '
        Me.picScLinkVoltMd.Location = New System.Drawing.Point(105, 50)
        Me.picScLinkVoltMd.Name = "picScLinkVoltMd"
        Me.picScLinkVoltMd.Size = New System.Drawing.Size(185, 10)
        Me.picScLinkVoltMd.TabIndex = 9
        Me.picScLinkVoltMd.TabStop = False
        '
        'picLinkVoltMd
        '
        Me.picLinkVoltMd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLinkVoltMd.Location = New System.Drawing.Point(105, 40)
        Me.picLinkVoltMd.Name = "picLinkVoltMd"
        Me.picLinkVoltMd.Size = New System.Drawing.Size(185, 10)
        Me.picLinkVoltMd.TabIndex = 6
        Me.picLinkVoltMd.TabStop = False
        '
        'lblLinkVoltMd
        '
        Me.lblLinkVoltMd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinkVoltMd.Location = New System.Drawing.Point(50, 40)
        Me.lblLinkVoltMd.Name = "lblLinkVoltMd"
        Me.lblLinkVoltMd.Size = New System.Drawing.Size(50, 20)
        Me.lblLinkVoltMd.TabIndex = 3
        '
        'lblItemLinkVolt
        '
        Me.lblItemLinkVolt.AutoSize = True
        Me.lblItemLinkVolt.Location = New System.Drawing.Point(5, 20)
        Me.lblItemLinkVolt.Name = "lblItemLinkVolt"
        Me.lblItemLinkVolt.Size = New System.Drawing.Size(111, 15)
        Me.lblItemLinkVolt.TabIndex = 1
        Me.lblItemLinkVolt.Text = "DC-Link Voltage [V]"
        '
        'gbxRun
        '
        Me.gbxRun.Controls.Add(Me.lblRunCtrl)
        Me.gbxRun.Controls.Add(Me.lblItemRunCtrl)
        Me.gbxRun.Controls.Add(Me.lblRunPump)
        Me.gbxRun.Controls.Add(Me.lblItemRunPump)
        Me.gbxRun.Location = New System.Drawing.Point(570, 5)
        Me.gbxRun.Name = "gbxRun"
        Me.gbxRun.Size = New System.Drawing.Size(160, 70)
        Me.gbxRun.TabIndex = 4
        Me.gbxRun.TabStop = False
        Me.gbxRun.Text = "Running Counter [hrs]"
        '
        'lblRunCtrl
        '
        Me.lblRunCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRunCtrl.Location = New System.Drawing.Point(65, 40)
        Me.lblRunCtrl.Name = "lblRunCtrl"
        Me.lblRunCtrl.Size = New System.Drawing.Size(75, 20)
        Me.lblRunCtrl.TabIndex = 3
        Me.lblRunCtrl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemRunCtrl
        '
        Me.lblItemRunCtrl.AutoSize = True
        Me.lblItemRunCtrl.Location = New System.Drawing.Point(15, 40)
        Me.lblItemRunCtrl.Name = "lblItemRunCtrl"
        Me.lblItemRunCtrl.Size = New System.Drawing.Size(26, 15)
        Me.lblItemRunCtrl.TabIndex = 2
        Me.lblItemRunCtrl.Text = "Ctrl"
        '
        'lblRunPump
        '
        Me.lblRunPump.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRunPump.Location = New System.Drawing.Point(65, 20)
        Me.lblRunPump.Name = "lblRunPump"
        Me.lblRunPump.Size = New System.Drawing.Size(75, 20)
        Me.lblRunPump.TabIndex = 1
        Me.lblRunPump.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemRunPump
        '
        Me.lblItemRunPump.AutoSize = True
        Me.lblItemRunPump.Location = New System.Drawing.Point(15, 20)
        Me.lblItemRunPump.Name = "lblItemRunPump"
        Me.lblItemRunPump.Size = New System.Drawing.Size(39, 15)
        Me.lblItemRunPump.TabIndex = 0
        Me.lblItemRunPump.Text = "Pump"
        '
        'gbxPumpSt
        '
        Me.gbxPumpSt.Controls.Add(Me.lblWarn)
        Me.gbxPumpSt.Controls.Add(Me.lblFail)
        Me.gbxPumpSt.Controls.Add(Me.lblOpMode)
        Me.gbxPumpSt.Controls.Add(Me.lblItemFail)
        Me.gbxPumpSt.Controls.Add(Me.lblItemWarn)
        Me.gbxPumpSt.Controls.Add(Me.lblItemOpMode)
        Me.gbxPumpSt.Location = New System.Drawing.Point(10, 5)
        Me.gbxPumpSt.Name = "gbxPumpSt"
        Me.gbxPumpSt.Size = New System.Drawing.Size(550, 70)
        Me.gbxPumpSt.TabIndex = 1
        Me.gbxPumpSt.TabStop = False
        Me.gbxPumpSt.Text = "Pump Status"
        '
        'lblWarn
        '
        Me.lblWarn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWarn.Location = New System.Drawing.Point(160, 40)
        Me.lblWarn.Name = "lblWarn"
        Me.lblWarn.Size = New System.Drawing.Size(175, 20)
        Me.lblWarn.TabIndex = 3
        Me.lblWarn.Text = "(00)01234567890123456789"
        '
        'lblFail
        '
        Me.lblFail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFail.Location = New System.Drawing.Point(355, 40)
        Me.lblFail.Name = "lblFail"
        Me.lblFail.Size = New System.Drawing.Size(175, 20)
        Me.lblFail.TabIndex = 5
        Me.lblFail.Text = "(00)01234567890123456789"
        '
        'lblOpMode
        '
        Me.lblOpMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOpMode.Location = New System.Drawing.Point(15, 40)
        Me.lblOpMode.Name = "lblOpMode"
        Me.lblOpMode.Size = New System.Drawing.Size(125, 20)
        Me.lblOpMode.TabIndex = 1
        Me.lblOpMode.Text = "No Levitation"
        '
        'lblItemFail
        '
        Me.lblItemFail.AutoSize = True
        Me.lblItemFail.Location = New System.Drawing.Point(355, 20)
        Me.lblItemFail.Name = "lblItemFail"
        Me.lblItemFail.Size = New System.Drawing.Size(96, 15)
        Me.lblItemFail.TabIndex = 4
        Me.lblItemFail.Text = "Failure Detection"
        '
        'lblItemWarn
        '
        Me.lblItemWarn.AutoSize = True
        Me.lblItemWarn.Location = New System.Drawing.Point(160, 20)
        Me.lblItemWarn.Name = "lblItemWarn"
        Me.lblItemWarn.Size = New System.Drawing.Size(106, 15)
        Me.lblItemWarn.TabIndex = 2
        Me.lblItemWarn.Text = "Warning Detection"
        '
        'lblItemOpMode
        '
        Me.lblItemOpMode.AutoSize = True
        Me.lblItemOpMode.Location = New System.Drawing.Point(15, 20)
        Me.lblItemOpMode.Name = "lblItemOpMode"
        Me.lblItemOpMode.Size = New System.Drawing.Size(94, 15)
        Me.lblItemOpMode.TabIndex = 0
        Me.lblItemOpMode.Text = "Operation Mode"
        '
        'gbxSpd
        '
        Me.gbxSpd.Controls.Add(Me.lbl2ndSpdActive)
        Me.gbxSpd.Controls.Add(Me.lblSpdSetting)
        Me.gbxSpd.Controls.Add(Me.lblItemSpdSetting)
        Me.gbxSpd.Controls.Add(Me.lblSpdAmb)
        Me.gbxSpd.Controls.Add(Me.lblItemSpdAmb)
        Me.gbxSpd.Controls.Add(Me.lblSpdMtr)
        Me.gbxSpd.Controls.Add(Me.lblItemSpdMtr)
        Me.gbxSpd.Controls.Add(Me.picSpd)
        Me.gbxSpd.Controls.Add(Me.picScSpd)
        Me.gbxSpd.Location = New System.Drawing.Point(10, 85)
        Me.gbxSpd.Name = "gbxSpd"
        Me.gbxSpd.Size = New System.Drawing.Size(110, 485)
        Me.gbxSpd.TabIndex = 5
        Me.gbxSpd.TabStop = False
        Me.gbxSpd.Text = "Speed [Hz/rpm]"
        '
        'lbl2ndSpdActive
        '
        Me.lbl2ndSpdActive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl2ndSpdActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl2ndSpdActive.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl2ndSpdActive.Location = New System.Drawing.Point(15, 340)
        Me.lbl2ndSpdActive.Name = "lbl2ndSpdActive"
        Me.lbl2ndSpdActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl2ndSpdActive.Size = New System.Drawing.Size(80, 17)
        Me.lbl2ndSpdActive.TabIndex = 0
        Me.lbl2ndSpdActive.Text = "2nd Speed"
        '
        'lblSpdSetting
        '
        Me.lblSpdSetting.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdSetting.Location = New System.Drawing.Point(15, 455)
        Me.lblSpdSetting.Name = "lblSpdSetting"
        Me.lblSpdSetting.Size = New System.Drawing.Size(75, 20)
        Me.lblSpdSetting.TabIndex = 6
        '
        'lblItemSpdSetting
        '
        Me.lblItemSpdSetting.AutoSize = True
        Me.lblItemSpdSetting.Location = New System.Drawing.Point(10, 438)
        Me.lblItemSpdSetting.Name = "lblItemSpdSetting"
        Me.lblItemSpdSetting.Size = New System.Drawing.Size(44, 15)
        Me.lblItemSpdSetting.TabIndex = 5
        Me.lblItemSpdSetting.Text = "Setting"
        '
        'lblSpdAmb
        '
        Me.lblSpdAmb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdAmb.Location = New System.Drawing.Point(15, 415)
        Me.lblSpdAmb.Name = "lblSpdAmb"
        Me.lblSpdAmb.Size = New System.Drawing.Size(80, 20)
        Me.lblSpdAmb.TabIndex = 4
        '
        'lblItemSpdAmb
        '
        Me.lblItemSpdAmb.AutoSize = True
        Me.lblItemSpdAmb.Location = New System.Drawing.Point(10, 398)
        Me.lblItemSpdAmb.Name = "lblItemSpdAmb"
        Me.lblItemSpdAmb.Size = New System.Drawing.Size(33, 15)
        Me.lblItemSpdAmb.TabIndex = 3
        Me.lblItemSpdAmb.Text = "AMB"
        '
        'lblSpdMtr
        '
        Me.lblSpdMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdMtr.Location = New System.Drawing.Point(15, 375)
        Me.lblSpdMtr.Name = "lblSpdMtr"
        Me.lblSpdMtr.Size = New System.Drawing.Size(80, 20)
        Me.lblSpdMtr.TabIndex = 2
        '
        'lblItemSpdMtr
        '
        Me.lblItemSpdMtr.AutoSize = True
        Me.lblItemSpdMtr.Location = New System.Drawing.Point(10, 358)
        Me.lblItemSpdMtr.Name = "lblItemSpdMtr"
        Me.lblItemSpdMtr.Size = New System.Drawing.Size(26, 15)
        Me.lblItemSpdMtr.TabIndex = 1
        Me.lblItemSpdMtr.Text = "MD"
        '
        'picSpd
        '
        Me.picSpd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSpd.Location = New System.Drawing.Point(50, 20)
        Me.picSpd.Name = "picSpd"
        Me.picSpd.Size = New System.Drawing.Size(45, 315)
        Me.picSpd.TabIndex = 5
        Me.picSpd.TabStop = False
        '
        'picScSpd
        '
        Me.picScSpd.Location = New System.Drawing.Point(5, 20)
        Me.picScSpd.Name = "picScSpd"
        Me.picScSpd.Size = New System.Drawing.Size(45, 315)
        Me.picScSpd.TabIndex = 4
        Me.picScSpd.TabStop = False
        '
        'gbxAmbCrnt
        '
        Me.gbxAmbCrnt.Controls.Add(Me.picScAmbCrnt)
        Me.gbxAmbCrnt.Controls.Add(Me.picAmbCrnt)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntSum)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntSum)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntZM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntZM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntZP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntZP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntYbM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntYbM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntYbP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntYbP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntXbM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntXbM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntXbP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntXbP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntYhM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntYhM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntYhP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntYhP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntXhM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntXhM)
        Me.gbxAmbCrnt.Controls.Add(Me.lblAmbCrntXhP)
        Me.gbxAmbCrnt.Controls.Add(Me.lblItemAmbCrntXhP)
        Me.gbxAmbCrnt.Location = New System.Drawing.Point(740, 5)
        Me.gbxAmbCrnt.Name = "gbxAmbCrnt"
        Me.gbxAmbCrnt.Size = New System.Drawing.Size(285, 252)
        Me.gbxAmbCrnt.TabIndex = 14
        Me.gbxAmbCrnt.TabStop = False
        Me.gbxAmbCrnt.Text = "AMB Current [A]"
        '
        'picScAmbCrnt
        '
        Me.picScAmbCrnt.Location = New System.Drawing.Point(110, 223)
        Me.picScAmbCrnt.Name = "picScAmbCrnt"
        Me.picScAmbCrnt.Size = New System.Drawing.Size(165, 20)
        Me.picScAmbCrnt.TabIndex = 25
        Me.picScAmbCrnt.TabStop = False
        '
        'picAmbCrnt
        '
        Me.picAmbCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAmbCrnt.Location = New System.Drawing.Point(110, 20)
        Me.picAmbCrnt.Name = "picAmbCrnt"
        Me.picAmbCrnt.Size = New System.Drawing.Size(165, 203)
        Me.picAmbCrnt.TabIndex = 20
        Me.picAmbCrnt.TabStop = False
        '
        'lblAmbCrntSum
        '
        Me.lblAmbCrntSum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntSum.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntSum.Location = New System.Drawing.Point(50, 225)
        Me.lblAmbCrntSum.Name = "lblAmbCrntSum"
        Me.lblAmbCrntSum.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntSum.TabIndex = 21
        '
        'lblItemAmbCrntSum
        '
        Me.lblItemAmbCrntSum.AutoSize = True
        Me.lblItemAmbCrntSum.Location = New System.Drawing.Point(10, 225)
        Me.lblItemAmbCrntSum.Name = "lblItemAmbCrntSum"
        Me.lblItemAmbCrntSum.Size = New System.Drawing.Size(32, 15)
        Me.lblItemAmbCrntSum.TabIndex = 20
        Me.lblItemAmbCrntSum.Text = "SUM"
        '
        'lblAmbCrntZM
        '
        Me.lblAmbCrntZM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntZM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntZM.Location = New System.Drawing.Point(50, 200)
        Me.lblAmbCrntZM.Name = "lblAmbCrntZM"
        Me.lblAmbCrntZM.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntZM.TabIndex = 19
        '
        'lblItemAmbCrntZM
        '
        Me.lblItemAmbCrntZM.AutoSize = True
        Me.lblItemAmbCrntZM.Location = New System.Drawing.Point(10, 200)
        Me.lblItemAmbCrntZM.Name = "lblItemAmbCrntZM"
        Me.lblItemAmbCrntZM.Size = New System.Drawing.Size(19, 15)
        Me.lblItemAmbCrntZM.TabIndex = 18
        Me.lblItemAmbCrntZM.Text = "-Z"
        '
        'lblAmbCrntZP
        '
        Me.lblAmbCrntZP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntZP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntZP.Location = New System.Drawing.Point(50, 180)
        Me.lblAmbCrntZP.Name = "lblAmbCrntZP"
        Me.lblAmbCrntZP.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntZP.TabIndex = 17
        '
        'lblItemAmbCrntZP
        '
        Me.lblItemAmbCrntZP.AutoSize = True
        Me.lblItemAmbCrntZP.Location = New System.Drawing.Point(10, 180)
        Me.lblItemAmbCrntZP.Name = "lblItemAmbCrntZP"
        Me.lblItemAmbCrntZP.Size = New System.Drawing.Size(22, 15)
        Me.lblItemAmbCrntZP.TabIndex = 16
        Me.lblItemAmbCrntZP.Text = "+Z"
        '
        'lblAmbCrntYbM
        '
        Me.lblAmbCrntYbM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntYbM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntYbM.Location = New System.Drawing.Point(50, 160)
        Me.lblAmbCrntYbM.Name = "lblAmbCrntYbM"
        Me.lblAmbCrntYbM.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntYbM.TabIndex = 15
        '
        'lblItemAmbCrntYbM
        '
        Me.lblItemAmbCrntYbM.AutoSize = True
        Me.lblItemAmbCrntYbM.Location = New System.Drawing.Point(10, 160)
        Me.lblItemAmbCrntYbM.Name = "lblItemAmbCrntYbM"
        Me.lblItemAmbCrntYbM.Size = New System.Drawing.Size(26, 15)
        Me.lblItemAmbCrntYbM.TabIndex = 14
        Me.lblItemAmbCrntYbM.Text = "-YB"
        '
        'lblAmbCrntYbP
        '
        Me.lblAmbCrntYbP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntYbP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntYbP.Location = New System.Drawing.Point(50, 140)
        Me.lblAmbCrntYbP.Name = "lblAmbCrntYbP"
        Me.lblAmbCrntYbP.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntYbP.TabIndex = 13
        '
        'lblItemAmbCrntYbP
        '
        Me.lblItemAmbCrntYbP.AutoSize = True
        Me.lblItemAmbCrntYbP.Location = New System.Drawing.Point(10, 140)
        Me.lblItemAmbCrntYbP.Name = "lblItemAmbCrntYbP"
        Me.lblItemAmbCrntYbP.Size = New System.Drawing.Size(29, 15)
        Me.lblItemAmbCrntYbP.TabIndex = 12
        Me.lblItemAmbCrntYbP.Text = "+YB"
        '
        'lblAmbCrntXbM
        '
        Me.lblAmbCrntXbM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntXbM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntXbM.Location = New System.Drawing.Point(50, 120)
        Me.lblAmbCrntXbM.Name = "lblAmbCrntXbM"
        Me.lblAmbCrntXbM.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntXbM.TabIndex = 11
        '
        'lblItemAmbCrntXbM
        '
        Me.lblItemAmbCrntXbM.AutoSize = True
        Me.lblItemAmbCrntXbM.Location = New System.Drawing.Point(10, 120)
        Me.lblItemAmbCrntXbM.Name = "lblItemAmbCrntXbM"
        Me.lblItemAmbCrntXbM.Size = New System.Drawing.Size(26, 15)
        Me.lblItemAmbCrntXbM.TabIndex = 10
        Me.lblItemAmbCrntXbM.Text = "-XB"
        '
        'lblAmbCrntXbP
        '
        Me.lblAmbCrntXbP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntXbP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntXbP.Location = New System.Drawing.Point(50, 100)
        Me.lblAmbCrntXbP.Name = "lblAmbCrntXbP"
        Me.lblAmbCrntXbP.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntXbP.TabIndex = 9
        '
        'lblItemAmbCrntXbP
        '
        Me.lblItemAmbCrntXbP.AutoSize = True
        Me.lblItemAmbCrntXbP.Location = New System.Drawing.Point(10, 100)
        Me.lblItemAmbCrntXbP.Name = "lblItemAmbCrntXbP"
        Me.lblItemAmbCrntXbP.Size = New System.Drawing.Size(29, 15)
        Me.lblItemAmbCrntXbP.TabIndex = 8
        Me.lblItemAmbCrntXbP.Text = "+XB"
        '
        'lblAmbCrntYhM
        '
        Me.lblAmbCrntYhM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntYhM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntYhM.Location = New System.Drawing.Point(50, 80)
        Me.lblAmbCrntYhM.Name = "lblAmbCrntYhM"
        Me.lblAmbCrntYhM.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntYhM.TabIndex = 7
        '
        'lblItemAmbCrntYhM
        '
        Me.lblItemAmbCrntYhM.AutoSize = True
        Me.lblItemAmbCrntYhM.Location = New System.Drawing.Point(10, 80)
        Me.lblItemAmbCrntYhM.Name = "lblItemAmbCrntYhM"
        Me.lblItemAmbCrntYhM.Size = New System.Drawing.Size(28, 15)
        Me.lblItemAmbCrntYhM.TabIndex = 6
        Me.lblItemAmbCrntYhM.Text = "-YH"
        '
        'lblAmbCrntYhP
        '
        Me.lblAmbCrntYhP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntYhP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntYhP.Location = New System.Drawing.Point(50, 60)
        Me.lblAmbCrntYhP.Name = "lblAmbCrntYhP"
        Me.lblAmbCrntYhP.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntYhP.TabIndex = 5
        '
        'lblItemAmbCrntYhP
        '
        Me.lblItemAmbCrntYhP.AutoSize = True
        Me.lblItemAmbCrntYhP.Location = New System.Drawing.Point(10, 60)
        Me.lblItemAmbCrntYhP.Name = "lblItemAmbCrntYhP"
        Me.lblItemAmbCrntYhP.Size = New System.Drawing.Size(31, 15)
        Me.lblItemAmbCrntYhP.TabIndex = 4
        Me.lblItemAmbCrntYhP.Text = "+YH"
        '
        'lblAmbCrntXhM
        '
        Me.lblAmbCrntXhM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntXhM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntXhM.Location = New System.Drawing.Point(50, 40)
        Me.lblAmbCrntXhM.Name = "lblAmbCrntXhM"
        Me.lblAmbCrntXhM.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntXhM.TabIndex = 3
        '
        'lblItemAmbCrntXhM
        '
        Me.lblItemAmbCrntXhM.AutoSize = True
        Me.lblItemAmbCrntXhM.Location = New System.Drawing.Point(10, 40)
        Me.lblItemAmbCrntXhM.Name = "lblItemAmbCrntXhM"
        Me.lblItemAmbCrntXhM.Size = New System.Drawing.Size(28, 15)
        Me.lblItemAmbCrntXhM.TabIndex = 2
        Me.lblItemAmbCrntXhM.Text = "-XH"
        '
        'lblAmbCrntXhP
        '
        Me.lblAmbCrntXhP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbCrntXhP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAmbCrntXhP.Location = New System.Drawing.Point(50, 20)
        Me.lblAmbCrntXhP.Name = "lblAmbCrntXhP"
        Me.lblAmbCrntXhP.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbCrntXhP.TabIndex = 1
        '
        'lblItemAmbCrntXhP
        '
        Me.lblItemAmbCrntXhP.AutoSize = True
        Me.lblItemAmbCrntXhP.Location = New System.Drawing.Point(10, 20)
        Me.lblItemAmbCrntXhP.Name = "lblItemAmbCrntXhP"
        Me.lblItemAmbCrntXhP.Size = New System.Drawing.Size(31, 15)
        Me.lblItemAmbCrntXhP.TabIndex = 0
        Me.lblItemAmbCrntXhP.Text = "+XH"
        '
        'gbxDsw
        '
        Me.gbxDsw.BackColor = System.Drawing.Color.Transparent
        Me.gbxDsw.Controls.Add(Me.picDsw)
        Me.gbxDsw.Location = New System.Drawing.Point(885, 505)
        Me.gbxDsw.Name = "gbxDsw"
        Me.gbxDsw.Size = New System.Drawing.Size(140, 65)
        Me.gbxDsw.TabIndex = 19
        Me.gbxDsw.TabStop = False
        Me.gbxDsw.Text = "H/W Dipswitch"
        '
        'picDsw
        '
        Me.picDsw.Location = New System.Drawing.Point(5, 15)
        Me.picDsw.Name = "picDsw"
        Me.picDsw.Size = New System.Drawing.Size(130, 45)
        Me.picDsw.TabIndex = 0
        Me.picDsw.TabStop = False
        '
        'gbxMisc
        '
        Me.gbxMisc.BackColor = System.Drawing.Color.Transparent
        Me.gbxMisc.Controls.Add(Me.lblDmgAir)
        Me.gbxMisc.Controls.Add(Me.lblDmgTd)
        Me.gbxMisc.Controls.Add(Me.lblMiscOpPort)
        Me.gbxMisc.Controls.Add(Me.lblMiscPumpId)
        Me.gbxMisc.Controls.Add(Me.lblItemDmgAir)
        Me.gbxMisc.Controls.Add(Me.lblItemDmgTd)
        Me.gbxMisc.Controls.Add(Me.lblItemMiscOpPort)
        Me.gbxMisc.Controls.Add(Me.lblItemMiscPumpId)
        Me.gbxMisc.Location = New System.Drawing.Point(440, 460)
        Me.gbxMisc.Name = "gbxMisc"
        Me.gbxMisc.Size = New System.Drawing.Size(236, 110)
        Me.gbxMisc.TabIndex = 13
        Me.gbxMisc.TabStop = False
        Me.gbxMisc.Text = "Misc. Info."
        '
        'lblDmgAir
        '
        Me.lblDmgAir.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDmgAir.Location = New System.Drawing.Point(135, 80)
        Me.lblDmgAir.Name = "lblDmgAir"
        Me.lblDmgAir.Size = New System.Drawing.Size(90, 20)
        Me.lblDmgAir.TabIndex = 7
        '
        'lblDmgTd
        '
        Me.lblDmgTd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDmgTd.Location = New System.Drawing.Point(135, 60)
        Me.lblDmgTd.Name = "lblDmgTd"
        Me.lblDmgTd.Size = New System.Drawing.Size(90, 20)
        Me.lblDmgTd.TabIndex = 5
        '
        'lblMiscOpPort
        '
        Me.lblMiscOpPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMiscOpPort.Location = New System.Drawing.Point(135, 40)
        Me.lblMiscOpPort.Name = "lblMiscOpPort"
        Me.lblMiscOpPort.Size = New System.Drawing.Size(90, 20)
        Me.lblMiscOpPort.TabIndex = 3
        '
        'lblMiscPumpId
        '
        Me.lblMiscPumpId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMiscPumpId.Location = New System.Drawing.Point(135, 20)
        Me.lblMiscPumpId.Name = "lblMiscPumpId"
        Me.lblMiscPumpId.Size = New System.Drawing.Size(90, 20)
        Me.lblMiscPumpId.TabIndex = 1
        '
        'lblItemDmgAir
        '
        Me.lblItemDmgAir.AutoSize = True
        Me.lblItemDmgAir.Location = New System.Drawing.Point(10, 80)
        Me.lblItemDmgAir.Name = "lblItemDmgAir"
        Me.lblItemDmgAir.Size = New System.Drawing.Size(91, 15)
        Me.lblItemDmgAir.TabIndex = 6
        Me.lblItemDmgAir.Text = "Damage Air [pt]"
        '
        'lblItemDmgTd
        '
        Me.lblItemDmgTd.AutoSize = True
        Me.lblItemDmgTd.Location = New System.Drawing.Point(10, 60)
        Me.lblItemDmgTd.Name = "lblItemDmgTd"
        Me.lblItemDmgTd.Size = New System.Drawing.Size(96, 15)
        Me.lblItemDmgTd.TabIndex = 4
        Me.lblItemDmgTd.Text = "Damage T/D [pt]"
        '
        'lblItemMiscOpPort
        '
        Me.lblItemMiscOpPort.AutoSize = True
        Me.lblItemMiscOpPort.Location = New System.Drawing.Point(10, 40)
        Me.lblItemMiscOpPort.Name = "lblItemMiscOpPort"
        Me.lblItemMiscOpPort.Size = New System.Drawing.Size(85, 15)
        Me.lblItemMiscOpPort.TabIndex = 2
        Me.lblItemMiscOpPort.Text = "Operation Port"
        '
        'lblItemMiscPumpId
        '
        Me.lblItemMiscPumpId.AutoSize = True
        Me.lblItemMiscPumpId.Location = New System.Drawing.Point(10, 20)
        Me.lblItemMiscPumpId.Name = "lblItemMiscPumpId"
        Me.lblItemMiscPumpId.Size = New System.Drawing.Size(97, 15)
        Me.lblItemMiscPumpId.TabIndex = 0
        Me.lblItemMiscPumpId.Text = "Pump ID Resistor"
        '
        'gbxAmbAngle
        '
        Me.gbxAmbAngle.Controls.Add(Me.picAmbAngleB)
        Me.gbxAmbAngle.Controls.Add(Me.picAmbAngleH)
        Me.gbxAmbAngle.Controls.Add(Me.lblAmbAngleZ)
        Me.gbxAmbAngle.Controls.Add(Me.lblAmbAngleB)
        Me.gbxAmbAngle.Controls.Add(Me.lblAmbAngleH)
        Me.gbxAmbAngle.Controls.Add(Me.lblItemAmbAngleZ)
        Me.gbxAmbAngle.Controls.Add(Me.lblItemAmbAngleB)
        Me.gbxAmbAngle.Controls.Add(Me.lblItemAmbAngleH)
        Me.gbxAmbAngle.Location = New System.Drawing.Point(440, 360)
        Me.gbxAmbAngle.Name = "gbxAmbAngle"
        Me.gbxAmbAngle.Size = New System.Drawing.Size(236, 90)
        Me.gbxAmbAngle.TabIndex = 12
        Me.gbxAmbAngle.TabStop = False
        Me.gbxAmbAngle.Text = "Rotor Angle [degree]"
        '
        'picAmbAngleB
        '
        Me.picAmbAngleB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAmbAngleB.Location = New System.Drawing.Point(160, 18)
        Me.picAmbAngleB.Name = "picAmbAngleB"
        Me.picAmbAngleB.Size = New System.Drawing.Size(65, 65)
        Me.picAmbAngleB.TabIndex = 112
        Me.picAmbAngleB.TabStop = False
        '
        'picAmbAngleH
        '
        Me.picAmbAngleH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAmbAngleH.Location = New System.Drawing.Point(95, 18)
        Me.picAmbAngleH.Name = "picAmbAngleH"
        Me.picAmbAngleH.Size = New System.Drawing.Size(65, 65)
        Me.picAmbAngleH.TabIndex = 111
        Me.picAmbAngleH.TabStop = False
        '
        'lblAmbAngleZ
        '
        Me.lblAmbAngleZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbAngleZ.Location = New System.Drawing.Point(41, 61)
        Me.lblAmbAngleZ.Name = "lblAmbAngleZ"
        Me.lblAmbAngleZ.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbAngleZ.TabIndex = 5
        '
        'lblAmbAngleB
        '
        Me.lblAmbAngleB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbAngleB.Location = New System.Drawing.Point(40, 40)
        Me.lblAmbAngleB.Name = "lblAmbAngleB"
        Me.lblAmbAngleB.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbAngleB.TabIndex = 3
        '
        'lblAmbAngleH
        '
        Me.lblAmbAngleH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbAngleH.Location = New System.Drawing.Point(40, 20)
        Me.lblAmbAngleH.Name = "lblAmbAngleH"
        Me.lblAmbAngleH.Size = New System.Drawing.Size(50, 20)
        Me.lblAmbAngleH.TabIndex = 1
        '
        'lblItemAmbAngleZ
        '
        Me.lblItemAmbAngleZ.AutoSize = True
        Me.lblItemAmbAngleZ.Location = New System.Drawing.Point(10, 62)
        Me.lblItemAmbAngleZ.Name = "lblItemAmbAngleZ"
        Me.lblItemAmbAngleZ.Size = New System.Drawing.Size(14, 15)
        Me.lblItemAmbAngleZ.TabIndex = 4
        Me.lblItemAmbAngleZ.Text = "Z"
        '
        'lblItemAmbAngleB
        '
        Me.lblItemAmbAngleB.AutoSize = True
        Me.lblItemAmbAngleB.Location = New System.Drawing.Point(10, 42)
        Me.lblItemAmbAngleB.Name = "lblItemAmbAngleB"
        Me.lblItemAmbAngleB.Size = New System.Drawing.Size(14, 15)
        Me.lblItemAmbAngleB.TabIndex = 2
        Me.lblItemAmbAngleB.Text = "B"
        '
        'lblItemAmbAngleH
        '
        Me.lblItemAmbAngleH.AutoSize = True
        Me.lblItemAmbAngleH.Location = New System.Drawing.Point(10, 22)
        Me.lblItemAmbAngleH.Name = "lblItemAmbAngleH"
        Me.lblItemAmbAngleH.Size = New System.Drawing.Size(16, 15)
        Me.lblItemAmbAngleH.TabIndex = 0
        Me.lblItemAmbAngleH.Text = "H"
        '
        'pnlWarnList
        '
        Me.pnlWarnList.BackColor = System.Drawing.SystemColors.Control
        Me.pnlWarnList.Controls.Add(Me.lblWarnList)
        Me.pnlWarnList.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlWarnList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlWarnList.Location = New System.Drawing.Point(170, 65)
        Me.pnlWarnList.Name = "pnlWarnList"
        Me.pnlWarnList.Size = New System.Drawing.Size(175, 21)
        Me.pnlWarnList.TabIndex = 2
        '
        'lblWarnList
        '
        Me.lblWarnList.AutoSize = True
        Me.lblWarnList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWarnList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarnList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblWarnList.Location = New System.Drawing.Point(0, 0)
        Me.lblWarnList.Name = "lblWarnList"
        Me.lblWarnList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarnList.Size = New System.Drawing.Size(75, 17)
        Me.lblWarnList.TabIndex = 0
        Me.lblWarnList.Text = "Warning List"
        '
        'pnlFailList
        '
        Me.pnlFailList.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFailList.Controls.Add(Me.lblFailList)
        Me.pnlFailList.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFailList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFailList.Location = New System.Drawing.Point(365, 65)
        Me.pnlFailList.Name = "pnlFailList"
        Me.pnlFailList.Size = New System.Drawing.Size(175, 21)
        Me.pnlFailList.TabIndex = 3
        '
        'lblFailList
        '
        Me.lblFailList.AutoSize = True
        Me.lblFailList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFailList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFailList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFailList.Location = New System.Drawing.Point(0, 0)
        Me.lblFailList.Name = "lblFailList"
        Me.lblFailList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFailList.Size = New System.Drawing.Size(65, 17)
        Me.lblFailList.TabIndex = 0
        Me.lblFailList.Text = "Failure List"
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 580)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(1034, 22)
        Me.stsInfo.TabIndex = 21
        '
        'gbxIoOut
        '
        Me.gbxIoOut.BackColor = System.Drawing.Color.Transparent
        Me.gbxIoOut.Controls.Add(Me.lblIoOutFailB)
        Me.gbxIoOut.Controls.Add(Me.lblItemIoOutFailB)
        Me.gbxIoOut.Controls.Add(Me.lblIoOutFailA)
        Me.gbxIoOut.Controls.Add(Me.lblItemIoOutFailA)
        Me.gbxIoOut.Controls.Add(Me.lblIoOutBrk)
        Me.gbxIoOut.Controls.Add(Me.lblItemIoOutBrk)
        Me.gbxIoOut.Controls.Add(Me.lblIoOutIoEn)
        Me.gbxIoOut.Controls.Add(Me.lblItemIoOutIoEn)
        Me.gbxIoOut.Controls.Add(Me.lblIoOutNor)
        Me.gbxIoOut.Controls.Add(Me.lblItemIoOutNor)
        Me.gbxIoOut.Controls.Add(Me.lblIoOutAcc)
        Me.gbxIoOut.Controls.Add(Me.lblItemIoOutAcc)
        Me.gbxIoOut.Controls.Add(Me.lblIoOutOpt)
        Me.gbxIoOut.Controls.Add(Me.lblItemIoOutOpt)
        Me.gbxIoOut.Controls.Add(Me.lblIoOutWarn)
        Me.gbxIoOut.Controls.Add(Me.lblItemIoOutWarn)
        Me.gbxIoOut.Location = New System.Drawing.Point(740, 270)
        Me.gbxIoOut.Name = "gbxIoOut"
        Me.gbxIoOut.Size = New System.Drawing.Size(140, 190)
        Me.gbxIoOut.TabIndex = 15
        Me.gbxIoOut.TabStop = False
        Me.gbxIoOut.Text = "I/O Remote Output"
        '
        'lblIoOutFailB
        '
        Me.lblIoOutFailB.BackColor = System.Drawing.SystemColors.Control
        Me.lblIoOutFailB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoOutFailB.Location = New System.Drawing.Point(80, 160)
        Me.lblIoOutFailB.Name = "lblIoOutFailB"
        Me.lblIoOutFailB.Size = New System.Drawing.Size(50, 20)
        Me.lblIoOutFailB.TabIndex = 15
        Me.lblIoOutFailB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIoOutFailB
        '
        Me.lblItemIoOutFailB.AutoSize = True
        Me.lblItemIoOutFailB.Location = New System.Drawing.Point(10, 160)
        Me.lblItemIoOutFailB.Name = "lblItemIoOutFailB"
        Me.lblItemIoOutFailB.Size = New System.Drawing.Size(68, 15)
        Me.lblItemIoOutFailB.TabIndex = 14
        Me.lblItemIoOutFailB.Text = "Failure N.C."
        '
        'lblIoOutFailA
        '
        Me.lblIoOutFailA.BackColor = System.Drawing.SystemColors.Control
        Me.lblIoOutFailA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoOutFailA.Location = New System.Drawing.Point(80, 140)
        Me.lblIoOutFailA.Name = "lblIoOutFailA"
        Me.lblIoOutFailA.Size = New System.Drawing.Size(50, 20)
        Me.lblIoOutFailA.TabIndex = 13
        Me.lblIoOutFailA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIoOutFailA
        '
        Me.lblItemIoOutFailA.AutoSize = True
        Me.lblItemIoOutFailA.Location = New System.Drawing.Point(10, 140)
        Me.lblItemIoOutFailA.Name = "lblItemIoOutFailA"
        Me.lblItemIoOutFailA.Size = New System.Drawing.Size(69, 15)
        Me.lblItemIoOutFailA.TabIndex = 12
        Me.lblItemIoOutFailA.Text = "Failure N.O."
        '
        'lblIoOutBrk
        '
        Me.lblIoOutBrk.BackColor = System.Drawing.SystemColors.Control
        Me.lblIoOutBrk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoOutBrk.Location = New System.Drawing.Point(80, 120)
        Me.lblIoOutBrk.Name = "lblIoOutBrk"
        Me.lblIoOutBrk.Size = New System.Drawing.Size(50, 20)
        Me.lblIoOutBrk.TabIndex = 11
        Me.lblIoOutBrk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIoOutBrk
        '
        Me.lblItemIoOutBrk.AutoSize = True
        Me.lblItemIoOutBrk.Location = New System.Drawing.Point(10, 120)
        Me.lblItemIoOutBrk.Name = "lblItemIoOutBrk"
        Me.lblItemIoOutBrk.Size = New System.Drawing.Size(36, 15)
        Me.lblItemIoOutBrk.TabIndex = 10
        Me.lblItemIoOutBrk.Text = "Brake"
        '
        'lblIoOutIoEn
        '
        Me.lblIoOutIoEn.BackColor = System.Drawing.SystemColors.Control
        Me.lblIoOutIoEn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoOutIoEn.Location = New System.Drawing.Point(80, 100)
        Me.lblIoOutIoEn.Name = "lblIoOutIoEn"
        Me.lblIoOutIoEn.Size = New System.Drawing.Size(50, 20)
        Me.lblIoOutIoEn.TabIndex = 9
        Me.lblIoOutIoEn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIoOutIoEn
        '
        Me.lblItemIoOutIoEn.AutoSize = True
        Me.lblItemIoOutIoEn.Location = New System.Drawing.Point(10, 100)
        Me.lblItemIoOutIoEn.Name = "lblItemIoOutIoEn"
        Me.lblItemIoOutIoEn.Size = New System.Drawing.Size(62, 15)
        Me.lblItemIoOutIoEn.TabIndex = 8
        Me.lblItemIoOutIoEn.Text = "I/O Enable"
        '
        'lblIoOutNor
        '
        Me.lblIoOutNor.BackColor = System.Drawing.SystemColors.Control
        Me.lblIoOutNor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoOutNor.Location = New System.Drawing.Point(80, 80)
        Me.lblIoOutNor.Name = "lblIoOutNor"
        Me.lblIoOutNor.Size = New System.Drawing.Size(50, 20)
        Me.lblIoOutNor.TabIndex = 7
        Me.lblIoOutNor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIoOutNor
        '
        Me.lblItemIoOutNor.AutoSize = True
        Me.lblItemIoOutNor.Location = New System.Drawing.Point(10, 80)
        Me.lblItemIoOutNor.Name = "lblItemIoOutNor"
        Me.lblItemIoOutNor.Size = New System.Drawing.Size(47, 15)
        Me.lblItemIoOutNor.TabIndex = 6
        Me.lblItemIoOutNor.Text = "Normal"
        '
        'lblIoOutAcc
        '
        Me.lblIoOutAcc.BackColor = System.Drawing.SystemColors.Control
        Me.lblIoOutAcc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoOutAcc.Location = New System.Drawing.Point(80, 60)
        Me.lblIoOutAcc.Name = "lblIoOutAcc"
        Me.lblIoOutAcc.Size = New System.Drawing.Size(50, 20)
        Me.lblIoOutAcc.TabIndex = 5
        Me.lblIoOutAcc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIoOutAcc
        '
        Me.lblItemIoOutAcc.AutoSize = True
        Me.lblItemIoOutAcc.Location = New System.Drawing.Point(10, 60)
        Me.lblItemIoOutAcc.Name = "lblItemIoOutAcc"
        Me.lblItemIoOutAcc.Size = New System.Drawing.Size(36, 15)
        Me.lblItemIoOutAcc.TabIndex = 4
        Me.lblItemIoOutAcc.Text = "Accel"
        '
        'lblIoOutOpt
        '
        Me.lblIoOutOpt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoOutOpt.Location = New System.Drawing.Point(80, 40)
        Me.lblIoOutOpt.Name = "lblIoOutOpt"
        Me.lblIoOutOpt.Size = New System.Drawing.Size(50, 20)
        Me.lblIoOutOpt.TabIndex = 3
        '
        'lblItemIoOutOpt
        '
        Me.lblItemIoOutOpt.AutoSize = True
        Me.lblItemIoOutOpt.Location = New System.Drawing.Point(10, 40)
        Me.lblItemIoOutOpt.Name = "lblItemIoOutOpt"
        Me.lblItemIoOutOpt.Size = New System.Drawing.Size(44, 15)
        Me.lblItemIoOutOpt.TabIndex = 2
        Me.lblItemIoOutOpt.Text = "Option"
        '
        'lblIoOutWarn
        '
        Me.lblIoOutWarn.BackColor = System.Drawing.SystemColors.Control
        Me.lblIoOutWarn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoOutWarn.Location = New System.Drawing.Point(80, 20)
        Me.lblIoOutWarn.Name = "lblIoOutWarn"
        Me.lblIoOutWarn.Size = New System.Drawing.Size(50, 20)
        Me.lblIoOutWarn.TabIndex = 1
        Me.lblIoOutWarn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIoOutWarn
        '
        Me.lblItemIoOutWarn.AutoSize = True
        Me.lblItemIoOutWarn.Location = New System.Drawing.Point(10, 20)
        Me.lblItemIoOutWarn.Name = "lblItemIoOutWarn"
        Me.lblItemIoOutWarn.Size = New System.Drawing.Size(52, 15)
        Me.lblItemIoOutWarn.TabIndex = 0
        Me.lblItemIoOutWarn.Text = "Warning"
        '
        'gbxIoIn
        '
        Me.gbxIoIn.Controls.Add(Me.lblIoInIoPwr)
        Me.gbxIoIn.Controls.Add(Me.lblIoInStart)
        Me.gbxIoIn.Controls.Add(Me.lblIoInReset)
        Me.gbxIoIn.Controls.Add(Me.lblIoInOpt)
        Me.gbxIoIn.Controls.Add(Me.lblIoIn2ndSpd)
        Me.gbxIoIn.Controls.Add(Me.lblItemIoInIoPwr)
        Me.gbxIoIn.Controls.Add(Me.lblItemIoInStart)
        Me.gbxIoIn.Controls.Add(Me.lblItemIoInReset)
        Me.gbxIoIn.Controls.Add(Me.lblItemIoInOpt)
        Me.gbxIoIn.Controls.Add(Me.lblItemIoIn2ndSpd)
        Me.gbxIoIn.Location = New System.Drawing.Point(885, 270)
        Me.gbxIoIn.Name = "gbxIoIn"
        Me.gbxIoIn.Size = New System.Drawing.Size(140, 130)
        Me.gbxIoIn.TabIndex = 17
        Me.gbxIoIn.TabStop = False
        Me.gbxIoIn.Text = "I/O Remote Input"
        '
        'lblIoInIoPwr
        '
        Me.lblIoInIoPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoInIoPwr.Location = New System.Drawing.Point(80, 100)
        Me.lblIoInIoPwr.Name = "lblIoInIoPwr"
        Me.lblIoInIoPwr.Size = New System.Drawing.Size(50, 20)
        Me.lblIoInIoPwr.TabIndex = 9
        Me.lblIoInIoPwr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIoInStart
        '
        Me.lblIoInStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoInStart.Location = New System.Drawing.Point(80, 80)
        Me.lblIoInStart.Name = "lblIoInStart"
        Me.lblIoInStart.Size = New System.Drawing.Size(50, 20)
        Me.lblIoInStart.TabIndex = 7
        Me.lblIoInStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIoInReset
        '
        Me.lblIoInReset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoInReset.Location = New System.Drawing.Point(80, 60)
        Me.lblIoInReset.Name = "lblIoInReset"
        Me.lblIoInReset.Size = New System.Drawing.Size(50, 20)
        Me.lblIoInReset.TabIndex = 5
        Me.lblIoInReset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIoInOpt
        '
        Me.lblIoInOpt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoInOpt.Location = New System.Drawing.Point(80, 40)
        Me.lblIoInOpt.Name = "lblIoInOpt"
        Me.lblIoInOpt.Size = New System.Drawing.Size(50, 20)
        Me.lblIoInOpt.TabIndex = 3
        Me.lblIoInOpt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblIoIn2ndSpd
        '
        Me.lblIoIn2ndSpd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIoIn2ndSpd.Location = New System.Drawing.Point(80, 20)
        Me.lblIoIn2ndSpd.Name = "lblIoIn2ndSpd"
        Me.lblIoIn2ndSpd.Size = New System.Drawing.Size(50, 20)
        Me.lblIoIn2ndSpd.TabIndex = 1
        Me.lblIoIn2ndSpd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemIoInIoPwr
        '
        Me.lblItemIoInIoPwr.AutoSize = True
        Me.lblItemIoInIoPwr.Location = New System.Drawing.Point(10, 100)
        Me.lblItemIoInIoPwr.Name = "lblItemIoInIoPwr"
        Me.lblItemIoInIoPwr.Size = New System.Drawing.Size(60, 15)
        Me.lblItemIoInIoPwr.TabIndex = 8
        Me.lblItemIoInIoPwr.Text = "I/O Power"
        '
        'lblItemIoInStart
        '
        Me.lblItemIoInStart.AutoSize = True
        Me.lblItemIoInStart.Location = New System.Drawing.Point(10, 80)
        Me.lblItemIoInStart.Name = "lblItemIoInStart"
        Me.lblItemIoInStart.Size = New System.Drawing.Size(42, 15)
        Me.lblItemIoInStart.TabIndex = 6
        Me.lblItemIoInStart.Text = "START"
        '
        'lblItemIoInReset
        '
        Me.lblItemIoInReset.AutoSize = True
        Me.lblItemIoInReset.Location = New System.Drawing.Point(10, 60)
        Me.lblItemIoInReset.Name = "lblItemIoInReset"
        Me.lblItemIoInReset.Size = New System.Drawing.Size(39, 15)
        Me.lblItemIoInReset.TabIndex = 4
        Me.lblItemIoInReset.Text = "RESET"
        '
        'lblItemIoInOpt
        '
        Me.lblItemIoInOpt.AutoSize = True
        Me.lblItemIoInOpt.Location = New System.Drawing.Point(10, 40)
        Me.lblItemIoInOpt.Name = "lblItemIoInOpt"
        Me.lblItemIoInOpt.Size = New System.Drawing.Size(44, 15)
        Me.lblItemIoInOpt.TabIndex = 2
        Me.lblItemIoInOpt.Text = "Option"
        '
        'lblItemIoIn2ndSpd
        '
        Me.lblItemIoIn2ndSpd.AutoSize = True
        Me.lblItemIoIn2ndSpd.Location = New System.Drawing.Point(10, 20)
        Me.lblItemIoIn2ndSpd.Name = "lblItemIoIn2ndSpd"
        Me.lblItemIoIn2ndSpd.Size = New System.Drawing.Size(62, 15)
        Me.lblItemIoIn2ndSpd.TabIndex = 0
        Me.lblItemIoIn2ndSpd.Text = "2nd Speed"
        '
        'gbxAmbPeak
        '
        Me.gbxAmbPeak.Controls.Add(Me.lblAmbPeakZ)
        Me.gbxAmbPeak.Controls.Add(Me.lblItemAmbPeakZ)
        Me.gbxAmbPeak.Controls.Add(Me.lblAmbPeakYb)
        Me.gbxAmbPeak.Controls.Add(Me.lblItemAmbPeakYb)
        Me.gbxAmbPeak.Controls.Add(Me.lblAmbPeakXb)
        Me.gbxAmbPeak.Controls.Add(Me.lblItemAmbPeakXb)
        Me.gbxAmbPeak.Controls.Add(Me.lblAmbPeakYh)
        Me.gbxAmbPeak.Controls.Add(Me.lblItemAmbPeakYh)
        Me.gbxAmbPeak.Controls.Add(Me.lblAmbPeakXh)
        Me.gbxAmbPeak.Controls.Add(Me.lblItemAmbPeakXh)
        Me.gbxAmbPeak.Location = New System.Drawing.Point(590, 85)
        Me.gbxAmbPeak.Name = "gbxAmbPeak"
        Me.gbxAmbPeak.Size = New System.Drawing.Size(140, 140)
        Me.gbxAmbPeak.TabIndex = 10
        Me.gbxAmbPeak.TabStop = False
        Me.gbxAmbPeak.Text = "Peak [μm 0-p]"
        '
        'lblAmbPeakZ
        '
        Me.lblAmbPeakZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakZ.Location = New System.Drawing.Point(45, 105)
        Me.lblAmbPeakZ.Name = "lblAmbPeakZ"
        Me.lblAmbPeakZ.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakZ.TabIndex = 9
        '
        'lblItemAmbPeakZ
        '
        Me.lblItemAmbPeakZ.Location = New System.Drawing.Point(15, 105)
        Me.lblItemAmbPeakZ.Name = "lblItemAmbPeakZ"
        Me.lblItemAmbPeakZ.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakZ.TabIndex = 8
        Me.lblItemAmbPeakZ.Text = "Z"
        '
        'lblAmbPeakYb
        '
        Me.lblAmbPeakYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakYb.Location = New System.Drawing.Point(45, 85)
        Me.lblAmbPeakYb.Name = "lblAmbPeakYb"
        Me.lblAmbPeakYb.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakYb.TabIndex = 7
        '
        'lblItemAmbPeakYb
        '
        Me.lblItemAmbPeakYb.Location = New System.Drawing.Point(15, 85)
        Me.lblItemAmbPeakYb.Name = "lblItemAmbPeakYb"
        Me.lblItemAmbPeakYb.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakYb.TabIndex = 6
        Me.lblItemAmbPeakYb.Text = "YB"
        '
        'lblAmbPeakXb
        '
        Me.lblAmbPeakXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakXb.Location = New System.Drawing.Point(45, 65)
        Me.lblAmbPeakXb.Name = "lblAmbPeakXb"
        Me.lblAmbPeakXb.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakXb.TabIndex = 5
        '
        'lblItemAmbPeakXb
        '
        Me.lblItemAmbPeakXb.Location = New System.Drawing.Point(15, 65)
        Me.lblItemAmbPeakXb.Name = "lblItemAmbPeakXb"
        Me.lblItemAmbPeakXb.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakXb.TabIndex = 4
        Me.lblItemAmbPeakXb.Text = "XB"
        '
        'lblAmbPeakYh
        '
        Me.lblAmbPeakYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakYh.Location = New System.Drawing.Point(45, 45)
        Me.lblAmbPeakYh.Name = "lblAmbPeakYh"
        Me.lblAmbPeakYh.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakYh.TabIndex = 3
        '
        'lblItemAmbPeakYh
        '
        Me.lblItemAmbPeakYh.Location = New System.Drawing.Point(15, 45)
        Me.lblItemAmbPeakYh.Name = "lblItemAmbPeakYh"
        Me.lblItemAmbPeakYh.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakYh.TabIndex = 2
        Me.lblItemAmbPeakYh.Text = "YH"
        '
        'lblAmbPeakXh
        '
        Me.lblAmbPeakXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakXh.Location = New System.Drawing.Point(45, 25)
        Me.lblAmbPeakXh.Name = "lblAmbPeakXh"
        Me.lblAmbPeakXh.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakXh.TabIndex = 1
        '
        'lblItemAmbPeakXh
        '
        Me.lblItemAmbPeakXh.Location = New System.Drawing.Point(15, 25)
        Me.lblItemAmbPeakXh.Name = "lblItemAmbPeakXh"
        Me.lblItemAmbPeakXh.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakXh.TabIndex = 0
        Me.lblItemAmbPeakXh.Text = "XH"
        '
        'lblPhCrntU
        '
        Me.lblPhCrntU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPhCrntU.Location = New System.Drawing.Point(50, 25)
        Me.lblPhCrntU.Name = "lblPhCrntU"
        Me.lblPhCrntU.Size = New System.Drawing.Size(50, 20)
        Me.lblPhCrntU.TabIndex = 1
        '
        'lblPhCrntV
        '
        Me.lblPhCrntV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPhCrntV.Location = New System.Drawing.Point(50, 50)
        Me.lblPhCrntV.Name = "lblPhCrntV"
        Me.lblPhCrntV.Size = New System.Drawing.Size(50, 20)
        Me.lblPhCrntV.TabIndex = 3
        '
        'lblPhCrntW
        '
        Me.lblPhCrntW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPhCrntW.Location = New System.Drawing.Point(50, 75)
        Me.lblPhCrntW.Name = "lblPhCrntW"
        Me.lblPhCrntW.Size = New System.Drawing.Size(50, 20)
        Me.lblPhCrntW.TabIndex = 5
        '
        'lblItemPhCrntU
        '
        Me.lblItemPhCrntU.AutoSize = True
        Me.lblItemPhCrntU.Location = New System.Drawing.Point(10, 25)
        Me.lblItemPhCrntU.Name = "lblItemPhCrntU"
        Me.lblItemPhCrntU.Size = New System.Drawing.Size(15, 15)
        Me.lblItemPhCrntU.TabIndex = 0
        Me.lblItemPhCrntU.Text = "U"
        '
        'gbxPhCrnt
        '
        Me.gbxPhCrnt.Controls.Add(Me.picScPhCrntW)
        Me.gbxPhCrnt.Controls.Add(Me.picPhCrntW)
        Me.gbxPhCrnt.Controls.Add(Me.lblPhCrntW)
        Me.gbxPhCrnt.Controls.Add(Me.lblItemPhCrntW)
        Me.gbxPhCrnt.Controls.Add(Me.picScPhCrntV)
        Me.gbxPhCrnt.Controls.Add(Me.picPhCrntV)
        Me.gbxPhCrnt.Controls.Add(Me.lblPhCrntV)
        Me.gbxPhCrnt.Controls.Add(Me.lblItemPhCrntV)
        Me.gbxPhCrnt.Controls.Add(Me.picScPhCrntU)
        Me.gbxPhCrnt.Controls.Add(Me.picPhCrntU)
        Me.gbxPhCrnt.Controls.Add(Me.lblPhCrntU)
        Me.gbxPhCrnt.Controls.Add(Me.lblItemPhCrntU)
        Me.gbxPhCrnt.Location = New System.Drawing.Point(130, 320)
        Me.gbxPhCrnt.Name = "gbxPhCrnt"
        Me.gbxPhCrnt.Size = New System.Drawing.Size(300, 115)
        Me.gbxPhCrnt.TabIndex = 7
        Me.gbxPhCrnt.TabStop = False
        Me.gbxPhCrnt.Text = "Phase Current [A 0-p]"
        '
        'picScPhCrntW
        '
        Me.picScPhCrntW.Location = New System.Drawing.Point(105, 85)
        Me.picScPhCrntW.Name = "picScPhCrntW"
        Me.picScPhCrntW.Size = New System.Drawing.Size(185, 20)
        Me.picScPhCrntW.TabIndex = 24
        Me.picScPhCrntW.TabStop = False
        '
        'picPhCrntW
        '
        Me.picPhCrntW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPhCrntW.Location = New System.Drawing.Point(105, 75)
        Me.picPhCrntW.Name = "picPhCrntW"
        Me.picPhCrntW.Size = New System.Drawing.Size(185, 10)
        Me.picPhCrntW.TabIndex = 23
        Me.picPhCrntW.TabStop = False
        '
        'lblItemPhCrntW
        '
        Me.lblItemPhCrntW.AutoSize = True
        Me.lblItemPhCrntW.Location = New System.Drawing.Point(10, 75)
        Me.lblItemPhCrntW.Name = "lblItemPhCrntW"
        Me.lblItemPhCrntW.Size = New System.Drawing.Size(18, 15)
        Me.lblItemPhCrntW.TabIndex = 4
        Me.lblItemPhCrntW.Text = "W"
        '
        'picScPhCrntV
        '
        Me.picScPhCrntV.Location = New System.Drawing.Point(105, 60)
        Me.picScPhCrntV.Name = "picScPhCrntV"
        Me.picScPhCrntV.Size = New System.Drawing.Size(185, 10)
        Me.picScPhCrntV.TabIndex = 22
        Me.picScPhCrntV.TabStop = False
        '
        'picPhCrntV
        '
        Me.picPhCrntV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPhCrntV.Location = New System.Drawing.Point(105, 50)
        Me.picPhCrntV.Name = "picPhCrntV"
        Me.picPhCrntV.Size = New System.Drawing.Size(185, 10)
        Me.picPhCrntV.TabIndex = 21
        Me.picPhCrntV.TabStop = False
        '
        'lblItemPhCrntV
        '
        Me.lblItemPhCrntV.AutoSize = True
        Me.lblItemPhCrntV.Location = New System.Drawing.Point(10, 50)
        Me.lblItemPhCrntV.Name = "lblItemPhCrntV"
        Me.lblItemPhCrntV.Size = New System.Drawing.Size(14, 15)
        Me.lblItemPhCrntV.TabIndex = 2
        Me.lblItemPhCrntV.Text = "V"
        '
        'picScPhCrntU
        '
        Me.picScPhCrntU.Location = New System.Drawing.Point(105, 35)
        Me.picScPhCrntU.Name = "picScPhCrntU"
        Me.picScPhCrntU.Size = New System.Drawing.Size(185, 10)
        Me.picScPhCrntU.TabIndex = 20
        Me.picScPhCrntU.TabStop = False
        '
        'picPhCrntU
        '
        Me.picPhCrntU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPhCrntU.Location = New System.Drawing.Point(105, 25)
        Me.picPhCrntU.Name = "picPhCrntU"
        Me.picPhCrntU.Size = New System.Drawing.Size(185, 10)
        Me.picPhCrntU.TabIndex = 19
        Me.picPhCrntU.TabStop = False
        '
        'gbxLed
        '
        Me.gbxLed.Controls.Add(Me.lblLedRot)
        Me.gbxLed.Controls.Add(Me.lblItemLedRot)
        Me.gbxLed.Controls.Add(Me.lblLedFail)
        Me.gbxLed.Controls.Add(Me.lblItemLedFail)
        Me.gbxLed.Controls.Add(Me.lblLedPwr)
        Me.gbxLed.Controls.Add(Me.lblItemLedPwr)
        Me.gbxLed.Location = New System.Drawing.Point(740, 480)
        Me.gbxLed.Name = "gbxLed"
        Me.gbxLed.Size = New System.Drawing.Size(140, 90)
        Me.gbxLed.TabIndex = 16
        Me.gbxLed.TabStop = False
        Me.gbxLed.Text = "LED Output"
        '
        'lblLedRot
        '
        Me.lblLedRot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLedRot.Location = New System.Drawing.Point(80, 60)
        Me.lblLedRot.Name = "lblLedRot"
        Me.lblLedRot.Size = New System.Drawing.Size(50, 20)
        Me.lblLedRot.TabIndex = 5
        '
        'lblItemLedRot
        '
        Me.lblItemLedRot.AutoSize = True
        Me.lblItemLedRot.Location = New System.Drawing.Point(10, 60)
        Me.lblItemLedRot.Name = "lblItemLedRot"
        Me.lblItemLedRot.Size = New System.Drawing.Size(52, 15)
        Me.lblItemLedRot.TabIndex = 4
        Me.lblItemLedRot.Text = "Rotation"
        '
        'lblLedFail
        '
        Me.lblLedFail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLedFail.Location = New System.Drawing.Point(80, 40)
        Me.lblLedFail.Name = "lblLedFail"
        Me.lblLedFail.Size = New System.Drawing.Size(50, 20)
        Me.lblLedFail.TabIndex = 3
        '
        'lblItemLedFail
        '
        Me.lblItemLedFail.AutoSize = True
        Me.lblItemLedFail.Location = New System.Drawing.Point(10, 40)
        Me.lblItemLedFail.Name = "lblItemLedFail"
        Me.lblItemLedFail.Size = New System.Drawing.Size(42, 15)
        Me.lblItemLedFail.TabIndex = 2
        Me.lblItemLedFail.Text = "Failure"
        '
        'lblLedPwr
        '
        Me.lblLedPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLedPwr.Location = New System.Drawing.Point(80, 20)
        Me.lblLedPwr.Name = "lblLedPwr"
        Me.lblLedPwr.Size = New System.Drawing.Size(50, 20)
        Me.lblLedPwr.TabIndex = 1
        '
        'lblItemLedPwr
        '
        Me.lblItemLedPwr.AutoSize = True
        Me.lblItemLedPwr.Location = New System.Drawing.Point(10, 20)
        Me.lblItemLedPwr.Name = "lblItemLedPwr"
        Me.lblItemLedPwr.Size = New System.Drawing.Size(40, 15)
        Me.lblItemLedPwr.TabIndex = 0
        Me.lblItemLedPwr.Text = "Power"
        '
        'gbxOptIn
        '
        Me.gbxOptIn.Controls.Add(Me.lblOptIn2)
        Me.gbxOptIn.Controls.Add(Me.lblItemOptIn2)
        Me.gbxOptIn.Controls.Add(Me.lblOptIn1)
        Me.gbxOptIn.Controls.Add(Me.lblItemOptIn1)
        Me.gbxOptIn.Controls.Add(Me.lblOptIn0)
        Me.gbxOptIn.Controls.Add(Me.lblItemOptIn0)
        Me.gbxOptIn.Location = New System.Drawing.Point(885, 405)
        Me.gbxOptIn.Name = "gbxOptIn"
        Me.gbxOptIn.Size = New System.Drawing.Size(140, 90)
        Me.gbxOptIn.TabIndex = 18
        Me.gbxOptIn.TabStop = False
        Me.gbxOptIn.Text = "Option"
        '
        'lblOptIn2
        '
        Me.lblOptIn2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOptIn2.Location = New System.Drawing.Point(80, 60)
        Me.lblOptIn2.Name = "lblOptIn2"
        Me.lblOptIn2.Size = New System.Drawing.Size(50, 20)
        Me.lblOptIn2.TabIndex = 5
        '
        'lblItemOptIn2
        '
        Me.lblItemOptIn2.AutoSize = True
        Me.lblItemOptIn2.Location = New System.Drawing.Point(10, 60)
        Me.lblItemOptIn2.Name = "lblItemOptIn2"
        Me.lblItemOptIn2.Size = New System.Drawing.Size(36, 15)
        Me.lblItemOptIn2.TabIndex = 4
        Me.lblItemOptIn2.Text = "Opt 2"
        '
        'lblOptIn1
        '
        Me.lblOptIn1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOptIn1.Location = New System.Drawing.Point(80, 40)
        Me.lblOptIn1.Name = "lblOptIn1"
        Me.lblOptIn1.Size = New System.Drawing.Size(50, 20)
        Me.lblOptIn1.TabIndex = 3
        '
        'lblItemOptIn1
        '
        Me.lblItemOptIn1.AutoSize = True
        Me.lblItemOptIn1.Location = New System.Drawing.Point(10, 40)
        Me.lblItemOptIn1.Name = "lblItemOptIn1"
        Me.lblItemOptIn1.Size = New System.Drawing.Size(36, 15)
        Me.lblItemOptIn1.TabIndex = 2
        Me.lblItemOptIn1.Text = "Opt 1"
        '
        'lblOptIn0
        '
        Me.lblOptIn0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOptIn0.Location = New System.Drawing.Point(80, 20)
        Me.lblOptIn0.Name = "lblOptIn0"
        Me.lblOptIn0.Size = New System.Drawing.Size(50, 20)
        Me.lblOptIn0.TabIndex = 1
        '
        'lblItemOptIn0
        '
        Me.lblItemOptIn0.AutoSize = True
        Me.lblItemOptIn0.Location = New System.Drawing.Point(10, 20)
        Me.lblItemOptIn0.Name = "lblItemOptIn0"
        Me.lblItemOptIn0.Size = New System.Drawing.Size(36, 15)
        Me.lblItemOptIn0.TabIndex = 0
        Me.lblItemOptIn0.Text = "Opt 0"
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(674, 525)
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
        'pnlDsw
        '
        Me.pnlDsw.Controls.Add(Me.lblDsw)
        Me.pnlDsw.Location = New System.Drawing.Point(680, 360)
        Me.pnlDsw.Name = "pnlDsw"
        Me.pnlDsw.Size = New System.Drawing.Size(150, 150)
        Me.pnlDsw.TabIndex = 20
        '
        'lblDsw
        '
        Me.lblDsw.AutoSize = True
        Me.lblDsw.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDsw.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDsw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDsw.Location = New System.Drawing.Point(0, 0)
        Me.lblDsw.Name = "lblDsw"
        Me.lblDsw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDsw.Size = New System.Drawing.Size(139, 137)
        Me.lblDsw.TabIndex = 0
        Me.lblDsw.Text = "H/W Dipswitch Function" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1:  Enable External Reset" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2:  Se" & _
    "t SCI Boot Mode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3:  Set SCI Boot Mode" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4:  Skip Pu" & _
    "mp ID Check" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "5:  Keep Autotest" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6:  Initialize EE" & _
    "PROM" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7:  MD Function" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8:  MD Function"
        '
        'frm89MeasureServ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 602)
        Me.Controls.Add(Me.pnlDsw)
        Me.Controls.Add(Me.gbxIoOut)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbxLed)
        Me.Controls.Add(Me.gbxOptIn)
        Me.Controls.Add(Me.pnlWarnList)
        Me.Controls.Add(Me.pnlFailList)
        Me.Controls.Add(Me.gbxIoIn)
        Me.Controls.Add(Me.gbxMisc)
        Me.Controls.Add(Me.gbxDsw)
        Me.Controls.Add(Me.gbxAmbAngle)
        Me.Controls.Add(Me.gbxPhCrnt)
        Me.Controls.Add(Me.gbxAmbPeak)
        Me.Controls.Add(Me.gbxAmbPos)
        Me.Controls.Add(Me.gbxAmbCrnt)
        Me.Controls.Add(Me.gbxSpd)
        Me.Controls.Add(Me.gbxPumpSt)
        Me.Controls.Add(Me.gbxRun)
        Me.Controls.Add(Me.gbxLink)
        Me.Controls.Add(Me.gbxTemp)
        Me.Controls.Add(Me.gbxAmbVib)
        Me.Controls.Add(Me.gbxQuit)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm89MeasureServ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frm89MeasureServ"
        Me.gbxAmbPos.ResumeLayout(False)
        Me.gbxAmbVib.ResumeLayout(False)
        Me.gbxAmbVib.PerformLayout()
        CType(Me.picScAmbVibZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAmbVibZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScAmbVibB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAmbVibB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScAmbVibH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAmbVibH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTemp.ResumeLayout(False)
        Me.gbxTemp.PerformLayout()
        CType(Me.picScTempBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTempBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScTempCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTempCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScTempMtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTempMtr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxLink.ResumeLayout(False)
        Me.gbxLink.PerformLayout()
        CType(Me.picScLinkVoltAmb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkVoltAmb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScLinkPwr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkPwr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScLinkCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScLinkVoltMd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkVoltMd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxRun.ResumeLayout(False)
        Me.gbxRun.PerformLayout()
        Me.gbxPumpSt.ResumeLayout(False)
        Me.gbxPumpSt.PerformLayout()
        Me.gbxSpd.ResumeLayout(False)
        Me.gbxSpd.PerformLayout()
        CType(Me.picSpd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScSpd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxAmbCrnt.ResumeLayout(False)
        Me.gbxAmbCrnt.PerformLayout()
        CType(Me.picScAmbCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAmbCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDsw.ResumeLayout(False)
        CType(Me.picDsw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxMisc.ResumeLayout(False)
        Me.gbxMisc.PerformLayout()
        Me.gbxAmbAngle.ResumeLayout(False)
        Me.gbxAmbAngle.PerformLayout()
        CType(Me.picAmbAngleB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAmbAngleH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWarnList.ResumeLayout(False)
        Me.pnlWarnList.PerformLayout()
        Me.pnlFailList.ResumeLayout(False)
        Me.pnlFailList.PerformLayout()
        Me.gbxIoOut.ResumeLayout(False)
        Me.gbxIoOut.PerformLayout()
        Me.gbxIoIn.ResumeLayout(False)
        Me.gbxIoIn.PerformLayout()
        Me.gbxAmbPeak.ResumeLayout(False)
        Me.gbxPhCrnt.ResumeLayout(False)
        Me.gbxPhCrnt.PerformLayout()
        CType(Me.picScPhCrntW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPhCrntW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScPhCrntV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPhCrntV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScPhCrntU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPhCrntU, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxLed.ResumeLayout(False)
        Me.gbxLed.PerformLayout()
        Me.gbxOptIn.ResumeLayout(False)
        Me.gbxOptIn.PerformLayout()
        Me.gbxQuit.ResumeLayout(False)
        Me.pnlDsw.ResumeLayout(False)
        Me.pnlDsw.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

Partial Class frm89Measure
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxAmbPeak = New System.Windows.Forms.GroupBox
        Me.lblAmbPeakZ = New System.Windows.Forms.Label
        Me.lblItemAmbPeakZ = New System.Windows.Forms.Label
        Me.lblAmbPeakYb = New System.Windows.Forms.Label
        Me.lblItemAmbPeakYb = New System.Windows.Forms.Label
        Me.lblAmbPeakXb = New System.Windows.Forms.Label
        Me.lblItemAmbPeakXb = New System.Windows.Forms.Label
        Me.lblAmbPeakYh = New System.Windows.Forms.Label
        Me.lblItemAmbPeakYh = New System.Windows.Forms.Label
        Me.lblAmbPeakXh = New System.Windows.Forms.Label
        Me.lblItemAmbPeakXh = New System.Windows.Forms.Label
        Me.gbxAmbVib = New System.Windows.Forms.GroupBox
        Me.picScAmbVibZ = New System.Windows.Forms.PictureBox
        Me.picAmbVibZ = New System.Windows.Forms.PictureBox
        Me.lblAmbVibZ = New System.Windows.Forms.Label
        Me.lblItemAmbVibZ = New System.Windows.Forms.Label
        Me.picScAmbVibB = New System.Windows.Forms.PictureBox
        Me.picAmbVibB = New System.Windows.Forms.PictureBox
        Me.lblAmbVibB = New System.Windows.Forms.Label
        Me.lblItemAmbVibB = New System.Windows.Forms.Label
        Me.picScAmbVibH = New System.Windows.Forms.PictureBox
        Me.picAmbVibH = New System.Windows.Forms.PictureBox
        Me.lblAmbVibH = New System.Windows.Forms.Label
        Me.lblItemAmbVibH = New System.Windows.Forms.Label
        Me.gbxTemp = New System.Windows.Forms.GroupBox
        Me.picScTempBase = New System.Windows.Forms.PictureBox
        Me.picTempBase = New System.Windows.Forms.PictureBox
        Me.lblTempBase = New System.Windows.Forms.Label
        Me.lblItemTempBase = New System.Windows.Forms.Label
        Me.picScTempCtrl = New System.Windows.Forms.PictureBox
        Me.picTempCtrl = New System.Windows.Forms.PictureBox
        Me.lblTempCtrl = New System.Windows.Forms.Label
        Me.lblItemTempCtrl = New System.Windows.Forms.Label
        Me.picScTempMtr = New System.Windows.Forms.PictureBox
        Me.picTempMtr = New System.Windows.Forms.PictureBox
        Me.lblTempMtr = New System.Windows.Forms.Label
        Me.lblItemTempMtr = New System.Windows.Forms.Label
        Me.gbxLink = New System.Windows.Forms.GroupBox
        Me.lblRatioCrnt = New System.Windows.Forms.Label
        Me.picScLinkPwr = New System.Windows.Forms.PictureBox
        Me.picLinkPwr = New System.Windows.Forms.PictureBox
        Me.lblLinkPwr = New System.Windows.Forms.Label
        Me.lblItemLinkPwr = New System.Windows.Forms.Label
        Me.picScLinkCrnt = New System.Windows.Forms.PictureBox
        Me.picLinkCrnt = New System.Windows.Forms.PictureBox
        Me.lblLinkCrnt = New System.Windows.Forms.Label
        Me.lblItemLinkCrnt = New System.Windows.Forms.Label
        Me.picScLinkVolt = New System.Windows.Forms.PictureBox
        Me.picLinkVolt = New System.Windows.Forms.PictureBox
        Me.lblLinkVolt = New System.Windows.Forms.Label
        Me.lblItemLinkVolt = New System.Windows.Forms.Label
        Me.gbxRun = New System.Windows.Forms.GroupBox
        Me.lblRunCtrl = New System.Windows.Forms.Label
        Me.lblItemRunCtrl = New System.Windows.Forms.Label
        Me.lblRunPump = New System.Windows.Forms.Label
        Me.lblItemRunPump = New System.Windows.Forms.Label
        Me.gbxPumpStatus = New System.Windows.Forms.GroupBox
        Me.lblFail = New System.Windows.Forms.Label
        Me.lblItemFail = New System.Windows.Forms.Label
        Me.lblWarn = New System.Windows.Forms.Label
        Me.lblItemWarn = New System.Windows.Forms.Label
        Me.lblOpMode = New System.Windows.Forms.Label
        Me.lblItemOpMode = New System.Windows.Forms.Label
        Me.gbxSpd = New System.Windows.Forms.GroupBox
        Me.lblRatioSpd = New System.Windows.Forms.Label
        Me.lblSpd = New System.Windows.Forms.Label
        Me.lbl2ndSpdActive = New System.Windows.Forms.Label
        Me.picSpd = New System.Windows.Forms.PictureBox
        Me.picScSpd = New System.Windows.Forms.PictureBox
        Me.gbxAmbCrnt = New System.Windows.Forms.GroupBox
        Me.picScAmbCrnt = New System.Windows.Forms.PictureBox
        Me.picAmbCrnt = New System.Windows.Forms.PictureBox
        Me.lblAmbCrntSum = New System.Windows.Forms.Label
        Me.lblItemAmbCrntSum = New System.Windows.Forms.Label
        Me.lblAmbCrntZM = New System.Windows.Forms.Label
        Me.lblItemAmbCrntZM = New System.Windows.Forms.Label
        Me.lblAmbCrntZP = New System.Windows.Forms.Label
        Me.lblItemAmbCrntZP = New System.Windows.Forms.Label
        Me.lblAmbCrntYbM = New System.Windows.Forms.Label
        Me.lblItemAmbCrntYbM = New System.Windows.Forms.Label
        Me.lblAmbCrntYbP = New System.Windows.Forms.Label
        Me.lblItemAmbCrntYbP = New System.Windows.Forms.Label
        Me.lblAmbCrntXbM = New System.Windows.Forms.Label
        Me.lblItemAmbCrntXbM = New System.Windows.Forms.Label
        Me.lblAmbCrntXbP = New System.Windows.Forms.Label
        Me.lblItemAmbCrntXbP = New System.Windows.Forms.Label
        Me.lblAmbCrntYhM = New System.Windows.Forms.Label
        Me.lblItemAmbCrntYhM = New System.Windows.Forms.Label
        Me.lblAmbCrntYhP = New System.Windows.Forms.Label
        Me.lblItemAmbCrntYhP = New System.Windows.Forms.Label
        Me.lblAmbCrntXhM = New System.Windows.Forms.Label
        Me.lblItemAmbCrntXhM = New System.Windows.Forms.Label
        Me.lblAmbCrntXhP = New System.Windows.Forms.Label
        Me.lblItemAmbCrntXhP = New System.Windows.Forms.Label
        Me.pnlWarnList = New System.Windows.Forms.Panel
        Me.lblWarnList = New System.Windows.Forms.Label
        Me.pnlFailList = New System.Windows.Forms.Panel
        Me.lblFailList = New System.Windows.Forms.Label
        Me.stsInfo = New System.Windows.Forms.StatusStrip
        Me.gbxQuit = New System.Windows.Forms.GroupBox
        Me.btnQuit = New System.Windows.Forms.Button
        Me.gbxAmbPeak.SuspendLayout()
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
        CType(Me.picScLinkPwr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkPwr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScLinkCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScLinkVolt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLinkVolt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxRun.SuspendLayout()
        Me.gbxPumpStatus.SuspendLayout()
        Me.gbxSpd.SuspendLayout()
        CType(Me.picSpd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScSpd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxAmbCrnt.SuspendLayout()
        CType(Me.picScAmbCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAmbCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWarnList.SuspendLayout()
        Me.pnlFailList.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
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
        Me.gbxAmbPeak.Location = New System.Drawing.Point(125, 395)
        Me.gbxAmbPeak.Name = "gbxAmbPeak"
        Me.gbxAmbPeak.Size = New System.Drawing.Size(310, 95)
        Me.gbxAmbPeak.TabIndex = 8
        Me.gbxAmbPeak.TabStop = False
        Me.gbxAmbPeak.Text = "Rotor Peak Position [μm 0-p]"
        '
        'lblAmbPeakZ
        '
        Me.lblAmbPeakZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakZ.Location = New System.Drawing.Point(50, 65)
        Me.lblAmbPeakZ.Name = "lblAmbPeakZ"
        Me.lblAmbPeakZ.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakZ.TabIndex = 9
        '
        'lblItemAmbPeakZ
        '
        Me.lblItemAmbPeakZ.Location = New System.Drawing.Point(5, 65)
        Me.lblItemAmbPeakZ.Name = "lblItemAmbPeakZ"
        Me.lblItemAmbPeakZ.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakZ.TabIndex = 8
        Me.lblItemAmbPeakZ.Text = "Z"
        '
        'lblAmbPeakYb
        '
        Me.lblAmbPeakYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakYb.Location = New System.Drawing.Point(210, 45)
        Me.lblAmbPeakYb.Name = "lblAmbPeakYb"
        Me.lblAmbPeakYb.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakYb.TabIndex = 7
        '
        'lblItemAmbPeakYb
        '
        Me.lblItemAmbPeakYb.Location = New System.Drawing.Point(165, 45)
        Me.lblItemAmbPeakYb.Name = "lblItemAmbPeakYb"
        Me.lblItemAmbPeakYb.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakYb.TabIndex = 6
        Me.lblItemAmbPeakYb.Text = "YB"
        '
        'lblAmbPeakXb
        '
        Me.lblAmbPeakXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakXb.Location = New System.Drawing.Point(50, 45)
        Me.lblAmbPeakXb.Name = "lblAmbPeakXb"
        Me.lblAmbPeakXb.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakXb.TabIndex = 5
        '
        'lblItemAmbPeakXb
        '
        Me.lblItemAmbPeakXb.Location = New System.Drawing.Point(5, 45)
        Me.lblItemAmbPeakXb.Name = "lblItemAmbPeakXb"
        Me.lblItemAmbPeakXb.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakXb.TabIndex = 4
        Me.lblItemAmbPeakXb.Text = "XB"
        '
        'lblAmbPeakYh
        '
        Me.lblAmbPeakYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakYh.Location = New System.Drawing.Point(210, 25)
        Me.lblAmbPeakYh.Name = "lblAmbPeakYh"
        Me.lblAmbPeakYh.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakYh.TabIndex = 3
        '
        'lblItemAmbPeakYh
        '
        Me.lblItemAmbPeakYh.Location = New System.Drawing.Point(165, 25)
        Me.lblItemAmbPeakYh.Name = "lblItemAmbPeakYh"
        Me.lblItemAmbPeakYh.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakYh.TabIndex = 2
        Me.lblItemAmbPeakYh.Text = "YH"
        '
        'lblAmbPeakXh
        '
        Me.lblAmbPeakXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbPeakXh.Location = New System.Drawing.Point(50, 25)
        Me.lblAmbPeakXh.Name = "lblAmbPeakXh"
        Me.lblAmbPeakXh.Size = New System.Drawing.Size(75, 20)
        Me.lblAmbPeakXh.TabIndex = 1
        '
        'lblItemAmbPeakXh
        '
        Me.lblItemAmbPeakXh.Location = New System.Drawing.Point(5, 25)
        Me.lblItemAmbPeakXh.Name = "lblItemAmbPeakXh"
        Me.lblItemAmbPeakXh.Size = New System.Drawing.Size(25, 19)
        Me.lblItemAmbPeakXh.TabIndex = 0
        Me.lblItemAmbPeakXh.Text = "XH"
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
        Me.gbxAmbVib.Location = New System.Drawing.Point(445, 85)
        Me.gbxAmbVib.Name = "gbxAmbVib"
        Me.gbxAmbVib.Size = New System.Drawing.Size(290, 115)
        Me.gbxAmbVib.TabIndex = 9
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
        Me.lblItemAmbVibZ.Location = New System.Drawing.Point(5, 75)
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
        Me.lblItemAmbVibB.Location = New System.Drawing.Point(5, 50)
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
        Me.lblItemAmbVibH.Location = New System.Drawing.Point(5, 25)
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
        Me.gbxTemp.Location = New System.Drawing.Point(125, 270)
        Me.gbxTemp.Name = "gbxTemp"
        Me.gbxTemp.Size = New System.Drawing.Size(310, 115)
        Me.gbxTemp.TabIndex = 7
        Me.gbxTemp.TabStop = False
        Me.gbxTemp.Text = "Temperature [degree C]"
        '
        'picScTempBase
        '
        Me.picScTempBase.Location = New System.Drawing.Point(115, 85)
        Me.picScTempBase.Name = "picScTempBase"
        Me.picScTempBase.Size = New System.Drawing.Size(185, 20)
        Me.picScTempBase.TabIndex = 15
        Me.picScTempBase.TabStop = False
        '
        'picTempBase
        '
        Me.picTempBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTempBase.Location = New System.Drawing.Point(115, 75)
        Me.picTempBase.Name = "picTempBase"
        Me.picTempBase.Size = New System.Drawing.Size(185, 10)
        Me.picTempBase.TabIndex = 14
        Me.picTempBase.TabStop = False
        '
        'lblTempBase
        '
        Me.lblTempBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTempBase.Location = New System.Drawing.Point(60, 75)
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
        Me.picScTempCtrl.Location = New System.Drawing.Point(115, 60)
        Me.picScTempCtrl.Name = "picScTempCtrl"
        Me.picScTempCtrl.Size = New System.Drawing.Size(185, 10)
        Me.picScTempCtrl.TabIndex = 10
        Me.picScTempCtrl.TabStop = False
        '
        'picTempCtrl
        '
        Me.picTempCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTempCtrl.Location = New System.Drawing.Point(115, 50)
        Me.picTempCtrl.Name = "picTempCtrl"
        Me.picTempCtrl.Size = New System.Drawing.Size(185, 10)
        Me.picTempCtrl.TabIndex = 7
        Me.picTempCtrl.TabStop = False
        '
        'lblTempCtrl
        '
        Me.lblTempCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTempCtrl.Location = New System.Drawing.Point(60, 50)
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
        Me.picScTempMtr.Location = New System.Drawing.Point(115, 35)
        Me.picScTempMtr.Name = "picScTempMtr"
        Me.picScTempMtr.Size = New System.Drawing.Size(185, 10)
        Me.picScTempMtr.TabIndex = 9
        Me.picScTempMtr.TabStop = False
        '
        'picTempMtr
        '
        Me.picTempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTempMtr.Location = New System.Drawing.Point(115, 25)
        Me.picTempMtr.Name = "picTempMtr"
        Me.picTempMtr.Size = New System.Drawing.Size(185, 10)
        Me.picTempMtr.TabIndex = 6
        Me.picTempMtr.TabStop = False
        '
        'lblTempMtr
        '
        Me.lblTempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTempMtr.Location = New System.Drawing.Point(60, 25)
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
        Me.gbxLink.Controls.Add(Me.lblRatioCrnt)
        Me.gbxLink.Controls.Add(Me.picScLinkPwr)
        Me.gbxLink.Controls.Add(Me.picLinkPwr)
        Me.gbxLink.Controls.Add(Me.lblLinkPwr)
        Me.gbxLink.Controls.Add(Me.lblItemLinkPwr)
        Me.gbxLink.Controls.Add(Me.picScLinkCrnt)
        Me.gbxLink.Controls.Add(Me.picLinkCrnt)
        Me.gbxLink.Controls.Add(Me.lblLinkCrnt)
        Me.gbxLink.Controls.Add(Me.lblItemLinkCrnt)
        Me.gbxLink.Controls.Add(Me.picScLinkVolt)
        Me.gbxLink.Controls.Add(Me.picLinkVolt)
        Me.gbxLink.Controls.Add(Me.lblLinkVolt)
        Me.gbxLink.Controls.Add(Me.lblItemLinkVolt)
        Me.gbxLink.Location = New System.Drawing.Point(125, 85)
        Me.gbxLink.Name = "gbxLink"
        Me.gbxLink.Size = New System.Drawing.Size(310, 175)
        Me.gbxLink.TabIndex = 6
        Me.gbxLink.TabStop = False
        Me.gbxLink.Text = "DC-Link / Motor"
        '
        'lblRatioCrnt
        '
        Me.lblRatioCrnt.AutoSize = True
        Me.lblRatioCrnt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRatioCrnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRatioCrnt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRatioCrnt.Location = New System.Drawing.Point(5, 90)
        Me.lblRatioCrnt.Name = "lblRatioCrnt"
        Me.lblRatioCrnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRatioCrnt.Size = New System.Drawing.Size(46, 17)
        Me.lblRatioCrnt.TabIndex = 12
        Me.lblRatioCrnt.Text = "100.0%"
        '
        'picScLinkPwr
        '
        Me.picScLinkPwr.Location = New System.Drawing.Point(115, 150)
        Me.picScLinkPwr.Name = "picScLinkPwr"
        Me.picScLinkPwr.Size = New System.Drawing.Size(185, 20)
        Me.picScLinkPwr.TabIndex = 11
        Me.picScLinkPwr.TabStop = False
        '
        'picLinkPwr
        '
        Me.picLinkPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLinkPwr.Location = New System.Drawing.Point(115, 140)
        Me.picLinkPwr.Name = "picLinkPwr"
        Me.picLinkPwr.Size = New System.Drawing.Size(185, 10)
        Me.picLinkPwr.TabIndex = 8
        Me.picLinkPwr.TabStop = False
        '
        'lblLinkPwr
        '
        Me.lblLinkPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinkPwr.Location = New System.Drawing.Point(60, 140)
        Me.lblLinkPwr.Name = "lblLinkPwr"
        Me.lblLinkPwr.Size = New System.Drawing.Size(50, 20)
        Me.lblLinkPwr.TabIndex = 6
        '
        'lblItemLinkPwr
        '
        Me.lblItemLinkPwr.AutoSize = True
        Me.lblItemLinkPwr.Location = New System.Drawing.Point(5, 120)
        Me.lblItemLinkPwr.Name = "lblItemLinkPwr"
        Me.lblItemLinkPwr.Size = New System.Drawing.Size(103, 15)
        Me.lblItemLinkPwr.TabIndex = 5
        Me.lblItemLinkPwr.Text = "Output Power [W]"
        '
        'picScLinkCrnt
        '
        Me.picScLinkCrnt.Location = New System.Drawing.Point(115, 100)
        Me.picScLinkCrnt.Name = "picScLinkCrnt"
        Me.picScLinkCrnt.Size = New System.Drawing.Size(185, 20)
        Me.picScLinkCrnt.TabIndex = 10
        Me.picScLinkCrnt.TabStop = False
        '
        'picLinkCrnt
        '
        Me.picLinkCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLinkCrnt.Location = New System.Drawing.Point(115, 90)
        Me.picLinkCrnt.Name = "picLinkCrnt"
        Me.picLinkCrnt.Size = New System.Drawing.Size(185, 10)
        Me.picLinkCrnt.TabIndex = 7
        Me.picLinkCrnt.TabStop = False
        '
        'lblLinkCrnt
        '
        Me.lblLinkCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinkCrnt.Location = New System.Drawing.Point(60, 90)
        Me.lblLinkCrnt.Name = "lblLinkCrnt"
        Me.lblLinkCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lblLinkCrnt.TabIndex = 4
        '
        'lblItemLinkCrnt
        '
        Me.lblItemLinkCrnt.AutoSize = True
        Me.lblItemLinkCrnt.Location = New System.Drawing.Point(5, 70)
        Me.lblItemLinkCrnt.Name = "lblItemLinkCrnt"
        Me.lblItemLinkCrnt.Size = New System.Drawing.Size(125, 15)
        Me.lblItemLinkCrnt.TabIndex = 3
        Me.lblItemLinkCrnt.Text = "Motor Current [A rms]"
        '
        'picScLinkVolt
        '
        Me.picScLinkVolt.Location = New System.Drawing.Point(115, 50)
        Me.picScLinkVolt.Name = "picScLinkVolt"
        Me.picScLinkVolt.Size = New System.Drawing.Size(185, 20)
        Me.picScLinkVolt.TabIndex = 9
        Me.picScLinkVolt.TabStop = False
        '
        'picLinkVolt
        '
        Me.picLinkVolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picLinkVolt.Location = New System.Drawing.Point(115, 40)
        Me.picLinkVolt.Name = "picLinkVolt"
        Me.picLinkVolt.Size = New System.Drawing.Size(185, 10)
        Me.picLinkVolt.TabIndex = 6
        Me.picLinkVolt.TabStop = False
        '
        'lblLinkVolt
        '
        Me.lblLinkVolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLinkVolt.Location = New System.Drawing.Point(60, 40)
        Me.lblLinkVolt.Name = "lblLinkVolt"
        Me.lblLinkVolt.Size = New System.Drawing.Size(50, 20)
        Me.lblLinkVolt.TabIndex = 2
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
        Me.gbxRun.Location = New System.Drawing.Point(575, 5)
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
        'gbxPumpStatus
        '
        Me.gbxPumpStatus.Controls.Add(Me.lblFail)
        Me.gbxPumpStatus.Controls.Add(Me.lblItemFail)
        Me.gbxPumpStatus.Controls.Add(Me.lblWarn)
        Me.gbxPumpStatus.Controls.Add(Me.lblItemWarn)
        Me.gbxPumpStatus.Controls.Add(Me.lblOpMode)
        Me.gbxPumpStatus.Controls.Add(Me.lblItemOpMode)
        Me.gbxPumpStatus.Location = New System.Drawing.Point(5, 5)
        Me.gbxPumpStatus.Name = "gbxPumpStatus"
        Me.gbxPumpStatus.Size = New System.Drawing.Size(550, 70)
        Me.gbxPumpStatus.TabIndex = 1
        Me.gbxPumpStatus.TabStop = False
        Me.gbxPumpStatus.Text = "Pump Status"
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
        'lblItemFail
        '
        Me.lblItemFail.AutoSize = True
        Me.lblItemFail.Location = New System.Drawing.Point(355, 20)
        Me.lblItemFail.Name = "lblItemFail"
        Me.lblItemFail.Size = New System.Drawing.Size(96, 15)
        Me.lblItemFail.TabIndex = 4
        Me.lblItemFail.Text = "Failure Detection"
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
        'lblItemWarn
        '
        Me.lblItemWarn.AutoSize = True
        Me.lblItemWarn.Location = New System.Drawing.Point(160, 20)
        Me.lblItemWarn.Name = "lblItemWarn"
        Me.lblItemWarn.Size = New System.Drawing.Size(106, 15)
        Me.lblItemWarn.TabIndex = 2
        Me.lblItemWarn.Text = "Warning Detection"
        '
        'lblOpMode
        '
        Me.lblOpMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOpMode.Location = New System.Drawing.Point(15, 40)
        Me.lblOpMode.Name = "lblOpMode"
        Me.lblOpMode.Size = New System.Drawing.Size(125, 20)
        Me.lblOpMode.TabIndex = 1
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
        Me.gbxSpd.Controls.Add(Me.lblRatioSpd)
        Me.gbxSpd.Controls.Add(Me.lblSpd)
        Me.gbxSpd.Controls.Add(Me.lbl2ndSpdActive)
        Me.gbxSpd.Controls.Add(Me.picSpd)
        Me.gbxSpd.Controls.Add(Me.picScSpd)
        Me.gbxSpd.Location = New System.Drawing.Point(5, 85)
        Me.gbxSpd.Name = "gbxSpd"
        Me.gbxSpd.Size = New System.Drawing.Size(110, 405)
        Me.gbxSpd.TabIndex = 5
        Me.gbxSpd.TabStop = False
        Me.gbxSpd.Text = "Speed [Hz/rpm]"
        '
        'lblRatioSpd
        '
        Me.lblRatioSpd.AutoSize = True
        Me.lblRatioSpd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRatioSpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRatioSpd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRatioSpd.Location = New System.Drawing.Point(45, 380)
        Me.lblRatioSpd.Name = "lblRatioSpd"
        Me.lblRatioSpd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRatioSpd.Size = New System.Drawing.Size(46, 17)
        Me.lblRatioSpd.TabIndex = 13
        Me.lblRatioSpd.Text = "100.0%"
        '
        'lblSpd
        '
        Me.lblSpd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpd.Location = New System.Drawing.Point(15, 355)
        Me.lblSpd.Name = "lblSpd"
        Me.lblSpd.Size = New System.Drawing.Size(80, 20)
        Me.lblSpd.TabIndex = 1
        '
        'lbl2ndSpdActive
        '
        Me.lbl2ndSpdActive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl2ndSpdActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl2ndSpdActive.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl2ndSpdActive.Location = New System.Drawing.Point(15, 335)
        Me.lbl2ndSpdActive.Name = "lbl2ndSpdActive"
        Me.lbl2ndSpdActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl2ndSpdActive.Size = New System.Drawing.Size(80, 17)
        Me.lbl2ndSpdActive.TabIndex = 0
        Me.lbl2ndSpdActive.Text = "2nd Speed"
        '
        'picSpd
        '
        Me.picSpd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSpd.Location = New System.Drawing.Point(55, 20)
        Me.picSpd.Name = "picSpd"
        Me.picSpd.Size = New System.Drawing.Size(45, 310)
        Me.picSpd.TabIndex = 5
        Me.picSpd.TabStop = False
        '
        'picScSpd
        '
        Me.picScSpd.Location = New System.Drawing.Point(5, 20)
        Me.picScSpd.Name = "picScSpd"
        Me.picScSpd.Size = New System.Drawing.Size(50, 310)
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
        Me.gbxAmbCrnt.Location = New System.Drawing.Point(445, 210)
        Me.gbxAmbCrnt.Name = "gbxAmbCrnt"
        Me.gbxAmbCrnt.Size = New System.Drawing.Size(290, 255)
        Me.gbxAmbCrnt.TabIndex = 10
        Me.gbxAmbCrnt.TabStop = False
        Me.gbxAmbCrnt.Text = "AMB Current [A]"
        '
        'picScAmbCrnt
        '
        Me.picScAmbCrnt.Location = New System.Drawing.Point(110, 224)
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
        'pnlWarnList
        '
        Me.pnlWarnList.BackColor = System.Drawing.SystemColors.Control
        Me.pnlWarnList.Controls.Add(Me.lblWarnList)
        Me.pnlWarnList.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlWarnList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlWarnList.Location = New System.Drawing.Point(165, 65)
        Me.pnlWarnList.Name = "pnlWarnList"
        Me.pnlWarnList.RightToLeft = System.Windows.Forms.RightToLeft.No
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
        Me.pnlFailList.Location = New System.Drawing.Point(360, 65)
        Me.pnlFailList.Name = "pnlFailList"
        Me.pnlFailList.RightToLeft = System.Windows.Forms.RightToLeft.No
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
        Me.stsInfo.Location = New System.Drawing.Point(0, 500)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(744, 22)
        Me.stsInfo.TabIndex = 11
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(655, 466)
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
        'frm89Measure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 522)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.pnlFailList)
        Me.Controls.Add(Me.pnlWarnList)
        Me.Controls.Add(Me.gbxAmbCrnt)
        Me.Controls.Add(Me.gbxAmbVib)
        Me.Controls.Add(Me.gbxAmbPeak)
        Me.Controls.Add(Me.gbxTemp)
        Me.Controls.Add(Me.gbxLink)
        Me.Controls.Add(Me.gbxSpd)
        Me.Controls.Add(Me.gbxRun)
        Me.Controls.Add(Me.gbxPumpStatus)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm89Measure"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frm89Measure"
        Me.gbxAmbPeak.ResumeLayout(False)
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
        CType(Me.picScLinkPwr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkPwr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScLinkCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScLinkVolt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLinkVolt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxRun.ResumeLayout(False)
        Me.gbxRun.PerformLayout()
        Me.gbxPumpStatus.ResumeLayout(False)
        Me.gbxPumpStatus.PerformLayout()
        Me.gbxSpd.ResumeLayout(False)
        Me.gbxSpd.PerformLayout()
        CType(Me.picSpd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScSpd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxAmbCrnt.ResumeLayout(False)
        Me.gbxAmbCrnt.PerformLayout()
        CType(Me.picScAmbCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAmbCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWarnList.ResumeLayout(False)
        Me.pnlWarnList.PerformLayout()
        Me.pnlFailList.ResumeLayout(False)
        Me.pnlFailList.PerformLayout()
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

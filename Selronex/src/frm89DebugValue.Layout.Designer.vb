Partial Class frm89DebugValue
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblN1AmbCrntZM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntZM = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntZP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntZP = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntYbM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntYbM = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntYbP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntYbP = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntXbM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntXbM = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntXbP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntXbP = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntYhM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntYhM = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntYhP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntYhP = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntXhM = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntXhM = New System.Windows.Forms.Label()
        Me.lblN1AmbCrntXhP = New System.Windows.Forms.Label()
        Me.lblItemAmbCrntXhP = New System.Windows.Forms.Label()
        Me.lblN1AmbPeakZ = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakZ = New System.Windows.Forms.Label()
        Me.lblN1AmbPeakYb = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakYb = New System.Windows.Forms.Label()
        Me.lblN1AmbPeakXb = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakXb = New System.Windows.Forms.Label()
        Me.lblN1AmbPeakYh = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakYh = New System.Windows.Forms.Label()
        Me.lblN1AmbPeakXh = New System.Windows.Forms.Label()
        Me.lblItemAmbPeakXh = New System.Windows.Forms.Label()
        Me.lblN1TempCtrl = New System.Windows.Forms.Label()
        Me.lblN1PumpId = New System.Windows.Forms.Label()
        Me.lblN1SpdMtr = New System.Windows.Forms.Label()
        Me.lblSyTempCtrl = New System.Windows.Forms.Label()
        Me.lblN1SpdSpv = New System.Windows.Forms.Label()
        Me.lblN1LinkCrnt = New System.Windows.Forms.Label()
        Me.lblSyPumpId = New System.Windows.Forms.Label()
        Me.lblN1LinkVolt = New System.Windows.Forms.Label()
        Me.lblN1TempMtr = New System.Windows.Forms.Label()
        Me.lblSySpdMtr = New System.Windows.Forms.Label()
        Me.lblSyTempTms = New System.Windows.Forms.Label()
        Me.lblSySpdSpv = New System.Windows.Forms.Label()
        Me.lblSyTempMtr = New System.Windows.Forms.Label()
        Me.lblSyLinkVolt = New System.Windows.Forms.Label()
        Me.lblSyLinkCrnt = New System.Windows.Forms.Label()
        Me.lblItem10104a = New System.Windows.Forms.Label()
        Me.lblItemLinkVoltMd = New System.Windows.Forms.Label()
        Me.lblItemSpdCrnt = New System.Windows.Forms.Label()
        Me.lblItemPumpId = New System.Windows.Forms.Label()
        Me.lblItemSpdMd = New System.Windows.Forms.Label()
        Me.lblItemTempTms = New System.Windows.Forms.Label()
        Me.lblItemTempMtr = New System.Windows.Forms.Label()
        Me.lblItemLinkCrnt = New System.Windows.Forms.Label()
        Me.lblSySensCr = New System.Windows.Forms.Label()
        Me.lblSySensAx = New System.Windows.Forms.Label()
        Me.lblSySensRa = New System.Windows.Forms.Label()
        Me.lblItemSy0 = New System.Windows.Forms.Label()
        Me.lblSyAmbPeakZ = New System.Windows.Forms.Label()
        Me.lblSyAmbPeakXh = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntZM = New System.Windows.Forms.Label()
        Me.lblSyAmbPeakYh = New System.Windows.Forms.Label()
        Me.lblSyAmbPeakYb = New System.Windows.Forms.Label()
        Me.lblSyAmbPeakXb = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntXhP = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntZP = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntYhM = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntYhP = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntXbP = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntXhM = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntYbM = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntXbM = New System.Windows.Forms.Label()
        Me.lblSyAmbCrntYbP = New System.Windows.Forms.Label()
        Me.lblItemD = New System.Windows.Forms.Label()
        Me.lblDPumpId = New System.Windows.Forms.Label()
        Me.lblDSpdMtr = New System.Windows.Forms.Label()
        Me.lblDSpdCrnt = New System.Windows.Forms.Label()
        Me.lblDTempTms = New System.Windows.Forms.Label()
        Me.lblDLinkCrnt = New System.Windows.Forms.Label()
        Me.lblDLinkVolt = New System.Windows.Forms.Label()
        Me.lblDTempMtr = New System.Windows.Forms.Label()
        Me.lblItemE = New System.Windows.Forms.Label()
        Me.lblETempMtr = New System.Windows.Forms.Label()
        Me.lblItemTempCtrl = New System.Windows.Forms.Label()
        Me.lblItemSensRa = New System.Windows.Forms.Label()
        Me.lblItemSensAx = New System.Windows.Forms.Label()
        Me.lblItemSensCr = New System.Windows.Forms.Label()
        Me.lblItemOpMode = New System.Windows.Forms.Label()
        Me.lblItemWarn = New System.Windows.Forms.Label()
        Me.lblItemNum = New System.Windows.Forms.Label()
        Me.lblItemLen = New System.Windows.Forms.Label()
        Me.pnlMw = New System.Windows.Forms.Panel()
        Me.lblMwLen = New System.Windows.Forms.Label()
        Me.lblMwNum = New System.Windows.Forms.Label()
        Me.lblMwWarn = New System.Windows.Forms.Label()
        Me.lblItemMsg0 = New System.Windows.Forms.Label()
        Me.lblMwMode = New System.Windows.Forms.Label()
        Me.lblMwMsg = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMLen = New System.Windows.Forms.Label()
        Me.lblMNum = New System.Windows.Forms.Label()
        Me.lblItemMsg1 = New System.Windows.Forms.Label()
        Me.lblMMode = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblFLen = New System.Windows.Forms.Label()
        Me.lblFNum = New System.Windows.Forms.Label()
        Me.lblItemMsg2 = New System.Windows.Forms.Label()
        Me.lblMMsg = New System.Windows.Forms.Label()
        Me.lblFMsg = New System.Windows.Forms.Label()
        Me.lblItemMsgMw = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudLenMsg0 = New System.Windows.Forms.NumericUpDown()
        Me.nudLenMsg1 = New System.Windows.Forms.NumericUpDown()
        Me.lblItemMsgNum0 = New System.Windows.Forms.Label()
        Me.btnWriteMsgLen = New System.Windows.Forms.Button()
        Me.lblItemMsgNum1 = New System.Windows.Forms.Label()
        Me.lblItem00008 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblItem70012 = New System.Windows.Forms.Label()
        Me.lblN7MaxCrnt = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.gbx10104a = New System.Windows.Forms.GroupBox()
        Me.lblN1AmbAngleZ = New System.Windows.Forms.Label()
        Me.lblN1AmbAngleB = New System.Windows.Forms.Label()
        Me.lblN1AmbAngleH = New System.Windows.Forms.Label()
        Me.lblN1AmbVibZ = New System.Windows.Forms.Label()
        Me.lblN1AmbVibB = New System.Windows.Forms.Label()
        Me.lblN1AmbVibH = New System.Windows.Forms.Label()
        Me.lblN1AmbVibZq = New System.Windows.Forms.Label()
        Me.lblN1AmbVibZr = New System.Windows.Forms.Label()
        Me.lblN1AmbVibBq = New System.Windows.Forms.Label()
        Me.lblN1AmbVibBr = New System.Windows.Forms.Label()
        Me.lblN1AmbVibHq = New System.Windows.Forms.Label()
        Me.lblN1AmbVibHr = New System.Windows.Forms.Label()
        Me.lblItemVibHr = New System.Windows.Forms.Label()
        Me.lblItemVibHq = New System.Windows.Forms.Label()
        Me.lblItemVibBq = New System.Windows.Forms.Label()
        Me.lblItemVibZq = New System.Windows.Forms.Label()
        Me.lblItemVibBr = New System.Windows.Forms.Label()
        Me.lblItemVibZr = New System.Windows.Forms.Label()
        Me.lblItemVibH = New System.Windows.Forms.Label()
        Me.lblItemVibB = New System.Windows.Forms.Label()
        Me.lblItemVibZ = New System.Windows.Forms.Label()
        Me.lblItemAngleH = New System.Windows.Forms.Label()
        Me.lblItemAngleB = New System.Windows.Forms.Label()
        Me.lblItemAngleZ = New System.Windows.Forms.Label()
        Me.gbxSy0 = New System.Windows.Forms.GroupBox()
        Me.gbx00008 = New System.Windows.Forms.GroupBox()
        Me.lblN0AmbAngleZ = New System.Windows.Forms.Label()
        Me.lblN0AmbAngleB = New System.Windows.Forms.Label()
        Me.lblN0AmbAngleH = New System.Windows.Forms.Label()
        Me.lblN0AmbVibZ = New System.Windows.Forms.Label()
        Me.lblN0AmbVibB = New System.Windows.Forms.Label()
        Me.lblN0AmbVibH = New System.Windows.Forms.Label()
        Me.lblN0AmbVibZq = New System.Windows.Forms.Label()
        Me.lblN0AmbVibZr = New System.Windows.Forms.Label()
        Me.lblN0AmbVibBq = New System.Windows.Forms.Label()
        Me.lblN0AmbVibBr = New System.Windows.Forms.Label()
        Me.lblN0AmbVibHq = New System.Windows.Forms.Label()
        Me.lblN0AmbVibHr = New System.Windows.Forms.Label()
        Me.gbxE = New System.Windows.Forms.GroupBox()
        Me.gbx10104b = New System.Windows.Forms.GroupBox()
        Me.gbxD = New System.Windows.Forms.GroupBox()
        Me.gbxSy1 = New System.Windows.Forms.GroupBox()
        Me.lblN1LinkPwr = New System.Windows.Forms.Label()
        Me.lblItem10104b = New System.Windows.Forms.Label()
        Me.lblItemSy1 = New System.Windows.Forms.Label()
        Me.gbx70012 = New System.Windows.Forms.GroupBox()
        Me.lblN7LinkPwr = New System.Windows.Forms.Label()
        Me.lblN7TempMtr = New System.Windows.Forms.Label()
        Me.lblN7LinkCrnt = New System.Windows.Forms.Label()
        Me.lblN7LinkVolt = New System.Windows.Forms.Label()
        Me.lblN7TempCtrl = New System.Windows.Forms.Label()
        Me.pnlMw.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.nudLenMsg0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLenMsg1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbx10104a.SuspendLayout()
        Me.gbxSy0.SuspendLayout()
        Me.gbx00008.SuspendLayout()
        Me.gbxE.SuspendLayout()
        Me.gbx10104b.SuspendLayout()
        Me.gbxD.SuspendLayout()
        Me.gbxSy1.SuspendLayout()
        Me.gbx70012.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblN1AmbCrntZM
        '
        Me.lblN1AmbCrntZM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntZM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntZM.Location = New System.Drawing.Point(10, 305)
        Me.lblN1AmbCrntZM.Name = "lblN1AmbCrntZM"
        Me.lblN1AmbCrntZM.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntZM.TabIndex = 19
        Me.lblN1AmbCrntZM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntZM
        '
        Me.lblItemAmbCrntZM.AutoSize = True
        Me.lblItemAmbCrntZM.Location = New System.Drawing.Point(5, 305)
        Me.lblItemAmbCrntZM.Name = "lblItemAmbCrntZM"
        Me.lblItemAmbCrntZM.Size = New System.Drawing.Size(110, 15)
        Me.lblItemAmbCrntZM.TabIndex = 18
        Me.lblItemAmbCrntZM.Text = "AMB Current -Z [A]"
        '
        'lblN1AmbCrntZP
        '
        Me.lblN1AmbCrntZP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntZP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntZP.Location = New System.Drawing.Point(10, 285)
        Me.lblN1AmbCrntZP.Name = "lblN1AmbCrntZP"
        Me.lblN1AmbCrntZP.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntZP.TabIndex = 17
        Me.lblN1AmbCrntZP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntZP
        '
        Me.lblItemAmbCrntZP.AutoSize = True
        Me.lblItemAmbCrntZP.Location = New System.Drawing.Point(5, 285)
        Me.lblItemAmbCrntZP.Name = "lblItemAmbCrntZP"
        Me.lblItemAmbCrntZP.Size = New System.Drawing.Size(113, 15)
        Me.lblItemAmbCrntZP.TabIndex = 16
        Me.lblItemAmbCrntZP.Text = "AMB Current +Z [A]"
        '
        'lblN1AmbCrntYbM
        '
        Me.lblN1AmbCrntYbM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntYbM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntYbM.Location = New System.Drawing.Point(10, 265)
        Me.lblN1AmbCrntYbM.Name = "lblN1AmbCrntYbM"
        Me.lblN1AmbCrntYbM.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntYbM.TabIndex = 15
        Me.lblN1AmbCrntYbM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntYbM
        '
        Me.lblItemAmbCrntYbM.AutoSize = True
        Me.lblItemAmbCrntYbM.Location = New System.Drawing.Point(5, 265)
        Me.lblItemAmbCrntYbM.Name = "lblItemAmbCrntYbM"
        Me.lblItemAmbCrntYbM.Size = New System.Drawing.Size(117, 15)
        Me.lblItemAmbCrntYbM.TabIndex = 14
        Me.lblItemAmbCrntYbM.Text = "AMB Current -YB [A]"
        '
        'lblN1AmbCrntYbP
        '
        Me.lblN1AmbCrntYbP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntYbP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntYbP.Location = New System.Drawing.Point(10, 245)
        Me.lblN1AmbCrntYbP.Name = "lblN1AmbCrntYbP"
        Me.lblN1AmbCrntYbP.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntYbP.TabIndex = 13
        Me.lblN1AmbCrntYbP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntYbP
        '
        Me.lblItemAmbCrntYbP.AutoSize = True
        Me.lblItemAmbCrntYbP.Location = New System.Drawing.Point(5, 245)
        Me.lblItemAmbCrntYbP.Name = "lblItemAmbCrntYbP"
        Me.lblItemAmbCrntYbP.Size = New System.Drawing.Size(120, 15)
        Me.lblItemAmbCrntYbP.TabIndex = 12
        Me.lblItemAmbCrntYbP.Text = "AMB Current +YB [A]"
        '
        'lblN1AmbCrntXbM
        '
        Me.lblN1AmbCrntXbM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntXbM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntXbM.Location = New System.Drawing.Point(10, 225)
        Me.lblN1AmbCrntXbM.Name = "lblN1AmbCrntXbM"
        Me.lblN1AmbCrntXbM.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntXbM.TabIndex = 11
        Me.lblN1AmbCrntXbM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntXbM
        '
        Me.lblItemAmbCrntXbM.AutoSize = True
        Me.lblItemAmbCrntXbM.Location = New System.Drawing.Point(5, 225)
        Me.lblItemAmbCrntXbM.Name = "lblItemAmbCrntXbM"
        Me.lblItemAmbCrntXbM.Size = New System.Drawing.Size(117, 15)
        Me.lblItemAmbCrntXbM.TabIndex = 10
        Me.lblItemAmbCrntXbM.Text = "AMB Current -XB [A]"
        '
        'lblN1AmbCrntXbP
        '
        Me.lblN1AmbCrntXbP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntXbP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntXbP.Location = New System.Drawing.Point(10, 205)
        Me.lblN1AmbCrntXbP.Name = "lblN1AmbCrntXbP"
        Me.lblN1AmbCrntXbP.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntXbP.TabIndex = 9
        Me.lblN1AmbCrntXbP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntXbP
        '
        Me.lblItemAmbCrntXbP.AutoSize = True
        Me.lblItemAmbCrntXbP.Location = New System.Drawing.Point(5, 205)
        Me.lblItemAmbCrntXbP.Name = "lblItemAmbCrntXbP"
        Me.lblItemAmbCrntXbP.Size = New System.Drawing.Size(120, 15)
        Me.lblItemAmbCrntXbP.TabIndex = 8
        Me.lblItemAmbCrntXbP.Text = "AMB Current +XB [A]"
        '
        'lblN1AmbCrntYhM
        '
        Me.lblN1AmbCrntYhM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntYhM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntYhM.Location = New System.Drawing.Point(10, 185)
        Me.lblN1AmbCrntYhM.Name = "lblN1AmbCrntYhM"
        Me.lblN1AmbCrntYhM.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntYhM.TabIndex = 7
        Me.lblN1AmbCrntYhM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntYhM
        '
        Me.lblItemAmbCrntYhM.AutoSize = True
        Me.lblItemAmbCrntYhM.Location = New System.Drawing.Point(5, 185)
        Me.lblItemAmbCrntYhM.Name = "lblItemAmbCrntYhM"
        Me.lblItemAmbCrntYhM.Size = New System.Drawing.Size(119, 15)
        Me.lblItemAmbCrntYhM.TabIndex = 6
        Me.lblItemAmbCrntYhM.Text = "AMB Current -YH [A]"
        '
        'lblN1AmbCrntYhP
        '
        Me.lblN1AmbCrntYhP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntYhP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntYhP.Location = New System.Drawing.Point(10, 165)
        Me.lblN1AmbCrntYhP.Name = "lblN1AmbCrntYhP"
        Me.lblN1AmbCrntYhP.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntYhP.TabIndex = 5
        Me.lblN1AmbCrntYhP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntYhP
        '
        Me.lblItemAmbCrntYhP.AutoSize = True
        Me.lblItemAmbCrntYhP.Location = New System.Drawing.Point(5, 165)
        Me.lblItemAmbCrntYhP.Name = "lblItemAmbCrntYhP"
        Me.lblItemAmbCrntYhP.Size = New System.Drawing.Size(122, 15)
        Me.lblItemAmbCrntYhP.TabIndex = 4
        Me.lblItemAmbCrntYhP.Text = "AMB Current +YH [A]"
        '
        'lblN1AmbCrntXhM
        '
        Me.lblN1AmbCrntXhM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntXhM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntXhM.Location = New System.Drawing.Point(10, 145)
        Me.lblN1AmbCrntXhM.Name = "lblN1AmbCrntXhM"
        Me.lblN1AmbCrntXhM.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntXhM.TabIndex = 3
        Me.lblN1AmbCrntXhM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntXhM
        '
        Me.lblItemAmbCrntXhM.AutoSize = True
        Me.lblItemAmbCrntXhM.Location = New System.Drawing.Point(5, 145)
        Me.lblItemAmbCrntXhM.Name = "lblItemAmbCrntXhM"
        Me.lblItemAmbCrntXhM.Size = New System.Drawing.Size(119, 15)
        Me.lblItemAmbCrntXhM.TabIndex = 2
        Me.lblItemAmbCrntXhM.Text = "AMB Current -XH [A]"
        '
        'lblN1AmbCrntXhP
        '
        Me.lblN1AmbCrntXhP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbCrntXhP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbCrntXhP.Location = New System.Drawing.Point(10, 125)
        Me.lblN1AmbCrntXhP.Name = "lblN1AmbCrntXhP"
        Me.lblN1AmbCrntXhP.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbCrntXhP.TabIndex = 1
        Me.lblN1AmbCrntXhP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbCrntXhP
        '
        Me.lblItemAmbCrntXhP.AutoSize = True
        Me.lblItemAmbCrntXhP.Location = New System.Drawing.Point(5, 125)
        Me.lblItemAmbCrntXhP.Name = "lblItemAmbCrntXhP"
        Me.lblItemAmbCrntXhP.Size = New System.Drawing.Size(122, 15)
        Me.lblItemAmbCrntXhP.TabIndex = 0
        Me.lblItemAmbCrntXhP.Text = "AMB Current +XH [A]"
        '
        'lblN1AmbPeakZ
        '
        Me.lblN1AmbPeakZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbPeakZ.Location = New System.Drawing.Point(10, 100)
        Me.lblN1AmbPeakZ.Name = "lblN1AmbPeakZ"
        Me.lblN1AmbPeakZ.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbPeakZ.TabIndex = 9
        Me.lblN1AmbPeakZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbPeakZ
        '
        Me.lblItemAmbPeakZ.AutoSize = True
        Me.lblItemAmbPeakZ.Location = New System.Drawing.Point(5, 100)
        Me.lblItemAmbPeakZ.Name = "lblItemAmbPeakZ"
        Me.lblItemAmbPeakZ.Size = New System.Drawing.Size(100, 15)
        Me.lblItemAmbPeakZ.TabIndex = 8
        Me.lblItemAmbPeakZ.Text = "AMB Peak Z [μm]"
        '
        'lblN1AmbPeakYb
        '
        Me.lblN1AmbPeakYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbPeakYb.Location = New System.Drawing.Point(10, 80)
        Me.lblN1AmbPeakYb.Name = "lblN1AmbPeakYb"
        Me.lblN1AmbPeakYb.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbPeakYb.TabIndex = 7
        Me.lblN1AmbPeakYb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbPeakYb
        '
        Me.lblItemAmbPeakYb.AutoSize = True
        Me.lblItemAmbPeakYb.Location = New System.Drawing.Point(5, 80)
        Me.lblItemAmbPeakYb.Name = "lblItemAmbPeakYb"
        Me.lblItemAmbPeakYb.Size = New System.Drawing.Size(107, 15)
        Me.lblItemAmbPeakYb.TabIndex = 6
        Me.lblItemAmbPeakYb.Text = "AMB Peak YB [μm]"
        '
        'lblN1AmbPeakXb
        '
        Me.lblN1AmbPeakXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbPeakXb.Location = New System.Drawing.Point(10, 60)
        Me.lblN1AmbPeakXb.Name = "lblN1AmbPeakXb"
        Me.lblN1AmbPeakXb.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbPeakXb.TabIndex = 5
        Me.lblN1AmbPeakXb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbPeakXb
        '
        Me.lblItemAmbPeakXb.AutoSize = True
        Me.lblItemAmbPeakXb.Location = New System.Drawing.Point(5, 60)
        Me.lblItemAmbPeakXb.Name = "lblItemAmbPeakXb"
        Me.lblItemAmbPeakXb.Size = New System.Drawing.Size(107, 15)
        Me.lblItemAmbPeakXb.TabIndex = 4
        Me.lblItemAmbPeakXb.Text = "AMB Peak XB [μm]"
        '
        'lblN1AmbPeakYh
        '
        Me.lblN1AmbPeakYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbPeakYh.Location = New System.Drawing.Point(10, 40)
        Me.lblN1AmbPeakYh.Name = "lblN1AmbPeakYh"
        Me.lblN1AmbPeakYh.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbPeakYh.TabIndex = 3
        Me.lblN1AmbPeakYh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbPeakYh
        '
        Me.lblItemAmbPeakYh.AutoSize = True
        Me.lblItemAmbPeakYh.Location = New System.Drawing.Point(5, 40)
        Me.lblItemAmbPeakYh.Name = "lblItemAmbPeakYh"
        Me.lblItemAmbPeakYh.Size = New System.Drawing.Size(109, 15)
        Me.lblItemAmbPeakYh.TabIndex = 2
        Me.lblItemAmbPeakYh.Text = "AMB Peak YH [μm]"
        '
        'lblN1AmbPeakXh
        '
        Me.lblN1AmbPeakXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbPeakXh.Location = New System.Drawing.Point(10, 20)
        Me.lblN1AmbPeakXh.Name = "lblN1AmbPeakXh"
        Me.lblN1AmbPeakXh.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbPeakXh.TabIndex = 1
        Me.lblN1AmbPeakXh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemAmbPeakXh
        '
        Me.lblItemAmbPeakXh.AutoSize = True
        Me.lblItemAmbPeakXh.Location = New System.Drawing.Point(5, 20)
        Me.lblItemAmbPeakXh.Name = "lblItemAmbPeakXh"
        Me.lblItemAmbPeakXh.Size = New System.Drawing.Size(109, 15)
        Me.lblItemAmbPeakXh.TabIndex = 0
        Me.lblItemAmbPeakXh.Text = "AMB Peak XH [μm]"
        '
        'lblN1TempCtrl
        '
        Me.lblN1TempCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1TempCtrl.Location = New System.Drawing.Point(10, 60)
        Me.lblN1TempCtrl.Name = "lblN1TempCtrl"
        Me.lblN1TempCtrl.Size = New System.Drawing.Size(50, 20)
        Me.lblN1TempCtrl.TabIndex = 23
        Me.lblN1TempCtrl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1PumpId
        '
        Me.lblN1PumpId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1PumpId.Location = New System.Drawing.Point(10, 195)
        Me.lblN1PumpId.Name = "lblN1PumpId"
        Me.lblN1PumpId.Size = New System.Drawing.Size(50, 20)
        Me.lblN1PumpId.TabIndex = 23
        Me.lblN1PumpId.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1SpdMtr
        '
        Me.lblN1SpdMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1SpdMtr.Location = New System.Drawing.Point(10, 150)
        Me.lblN1SpdMtr.Name = "lblN1SpdMtr"
        Me.lblN1SpdMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblN1SpdMtr.TabIndex = 27
        Me.lblN1SpdMtr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyTempCtrl
        '
        Me.lblSyTempCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyTempCtrl.Location = New System.Drawing.Point(10, 60)
        Me.lblSyTempCtrl.Name = "lblSyTempCtrl"
        Me.lblSyTempCtrl.Size = New System.Drawing.Size(50, 20)
        Me.lblSyTempCtrl.TabIndex = 34
        Me.lblSyTempCtrl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1SpdSpv
        '
        Me.lblN1SpdSpv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1SpdSpv.Location = New System.Drawing.Point(10, 170)
        Me.lblN1SpdSpv.Name = "lblN1SpdSpv"
        Me.lblN1SpdSpv.Size = New System.Drawing.Size(50, 20)
        Me.lblN1SpdSpv.TabIndex = 31
        Me.lblN1SpdSpv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1LinkCrnt
        '
        Me.lblN1LinkCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1LinkCrnt.Location = New System.Drawing.Point(10, 105)
        Me.lblN1LinkCrnt.Name = "lblN1LinkCrnt"
        Me.lblN1LinkCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lblN1LinkCrnt.TabIndex = 30
        Me.lblN1LinkCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyPumpId
        '
        Me.lblSyPumpId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyPumpId.Location = New System.Drawing.Point(10, 195)
        Me.lblSyPumpId.Name = "lblSyPumpId"
        Me.lblSyPumpId.Size = New System.Drawing.Size(50, 20)
        Me.lblSyPumpId.TabIndex = 23
        Me.lblSyPumpId.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1LinkVolt
        '
        Me.lblN1LinkVolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1LinkVolt.Location = New System.Drawing.Point(10, 85)
        Me.lblN1LinkVolt.Name = "lblN1LinkVolt"
        Me.lblN1LinkVolt.Size = New System.Drawing.Size(50, 20)
        Me.lblN1LinkVolt.TabIndex = 21
        Me.lblN1LinkVolt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1TempMtr
        '
        Me.lblN1TempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1TempMtr.Location = New System.Drawing.Point(10, 40)
        Me.lblN1TempMtr.Name = "lblN1TempMtr"
        Me.lblN1TempMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblN1TempMtr.TabIndex = 22
        Me.lblN1TempMtr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSySpdMtr
        '
        Me.lblSySpdMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSySpdMtr.Location = New System.Drawing.Point(10, 150)
        Me.lblSySpdMtr.Name = "lblSySpdMtr"
        Me.lblSySpdMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblSySpdMtr.TabIndex = 27
        Me.lblSySpdMtr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyTempTms
        '
        Me.lblSyTempTms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyTempTms.Location = New System.Drawing.Point(10, 20)
        Me.lblSyTempTms.Name = "lblSyTempTms"
        Me.lblSyTempTms.Size = New System.Drawing.Size(50, 20)
        Me.lblSyTempTms.TabIndex = 29
        Me.lblSyTempTms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSySpdSpv
        '
        Me.lblSySpdSpv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSySpdSpv.Location = New System.Drawing.Point(10, 170)
        Me.lblSySpdSpv.Name = "lblSySpdSpv"
        Me.lblSySpdSpv.Size = New System.Drawing.Size(50, 20)
        Me.lblSySpdSpv.TabIndex = 31
        Me.lblSySpdSpv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyTempMtr
        '
        Me.lblSyTempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyTempMtr.Location = New System.Drawing.Point(10, 40)
        Me.lblSyTempMtr.Name = "lblSyTempMtr"
        Me.lblSyTempMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblSyTempMtr.TabIndex = 22
        Me.lblSyTempMtr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyLinkVolt
        '
        Me.lblSyLinkVolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyLinkVolt.Location = New System.Drawing.Point(10, 85)
        Me.lblSyLinkVolt.Name = "lblSyLinkVolt"
        Me.lblSyLinkVolt.Size = New System.Drawing.Size(50, 20)
        Me.lblSyLinkVolt.TabIndex = 21
        Me.lblSyLinkVolt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyLinkCrnt
        '
        Me.lblSyLinkCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyLinkCrnt.Location = New System.Drawing.Point(10, 105)
        Me.lblSyLinkCrnt.Name = "lblSyLinkCrnt"
        Me.lblSyLinkCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lblSyLinkCrnt.TabIndex = 30
        Me.lblSyLinkCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem10104a
        '
        Me.lblItem10104a.AutoSize = True
        Me.lblItem10104a.Location = New System.Drawing.Point(135, 0)
        Me.lblItem10104a.Name = "lblItem10104a"
        Me.lblItem10104a.Size = New System.Drawing.Size(42, 15)
        Me.lblItem10104a.TabIndex = 32
        Me.lblItem10104a.Text = "?10104"
        '
        'lblItemLinkVoltMd
        '
        Me.lblItemLinkVoltMd.AutoSize = True
        Me.lblItemLinkVoltMd.Location = New System.Drawing.Point(350, 85)
        Me.lblItemLinkVoltMd.Name = "lblItemLinkVoltMd"
        Me.lblItemLinkVoltMd.Size = New System.Drawing.Size(90, 15)
        Me.lblItemLinkVoltMd.TabIndex = 32
        Me.lblItemLinkVoltMd.Text = "Link Voltage [V]"
        '
        'lblItemSpdCrnt
        '
        Me.lblItemSpdCrnt.AutoSize = True
        Me.lblItemSpdCrnt.Location = New System.Drawing.Point(350, 170)
        Me.lblItemSpdCrnt.Name = "lblItemSpdCrnt"
        Me.lblItemSpdCrnt.Size = New System.Drawing.Size(86, 15)
        Me.lblItemSpdCrnt.TabIndex = 28
        Me.lblItemSpdCrnt.Text = "Spv Speed [Hz]"
        '
        'lblItemPumpId
        '
        Me.lblItemPumpId.AutoSize = True
        Me.lblItemPumpId.Location = New System.Drawing.Point(350, 195)
        Me.lblItemPumpId.Name = "lblItemPumpId"
        Me.lblItemPumpId.Size = New System.Drawing.Size(97, 15)
        Me.lblItemPumpId.TabIndex = 19
        Me.lblItemPumpId.Text = "Pump ID Resistor"
        '
        'lblItemSpdMd
        '
        Me.lblItemSpdMd.AutoSize = True
        Me.lblItemSpdMd.Location = New System.Drawing.Point(350, 150)
        Me.lblItemSpdMd.Name = "lblItemSpdMd"
        Me.lblItemSpdMd.Size = New System.Drawing.Size(86, 15)
        Me.lblItemSpdMd.TabIndex = 24
        Me.lblItemSpdMd.Text = "Mtr Speed [Hz]"
        '
        'lblItemTempTms
        '
        Me.lblItemTempTms.AutoSize = True
        Me.lblItemTempTms.Location = New System.Drawing.Point(350, 20)
        Me.lblItemTempTms.Name = "lblItemTempTms"
        Me.lblItemTempTms.Size = New System.Drawing.Size(107, 15)
        Me.lblItemTempTms.TabIndex = 25
        Me.lblItemTempTms.Text = "TMS Temp [deg.C]"
        '
        'lblItemTempMtr
        '
        Me.lblItemTempMtr.AutoSize = True
        Me.lblItemTempMtr.Location = New System.Drawing.Point(350, 40)
        Me.lblItemTempMtr.Name = "lblItemTempMtr"
        Me.lblItemTempMtr.Size = New System.Drawing.Size(116, 15)
        Me.lblItemTempMtr.TabIndex = 20
        Me.lblItemTempMtr.Text = "Motor Temp [deg.C]"
        '
        'lblItemLinkCrnt
        '
        Me.lblItemLinkCrnt.AutoSize = True
        Me.lblItemLinkCrnt.Location = New System.Drawing.Point(350, 105)
        Me.lblItemLinkCrnt.Name = "lblItemLinkCrnt"
        Me.lblItemLinkCrnt.Size = New System.Drawing.Size(91, 15)
        Me.lblItemLinkCrnt.TabIndex = 26
        Me.lblItemLinkCrnt.Text = "Link Current [A]"
        '
        'lblSySensCr
        '
        Me.lblSySensCr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSySensCr.Location = New System.Drawing.Point(10, 260)
        Me.lblSySensCr.Name = "lblSySensCr"
        Me.lblSySensCr.Size = New System.Drawing.Size(50, 20)
        Me.lblSySensCr.TabIndex = 37
        Me.lblSySensCr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSySensAx
        '
        Me.lblSySensAx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSySensAx.Location = New System.Drawing.Point(10, 240)
        Me.lblSySensAx.Name = "lblSySensAx"
        Me.lblSySensAx.Size = New System.Drawing.Size(50, 20)
        Me.lblSySensAx.TabIndex = 36
        Me.lblSySensAx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSySensRa
        '
        Me.lblSySensRa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSySensRa.Location = New System.Drawing.Point(10, 220)
        Me.lblSySensRa.Name = "lblSySensRa"
        Me.lblSySensRa.Size = New System.Drawing.Size(50, 20)
        Me.lblSySensRa.TabIndex = 35
        Me.lblSySensRa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemSy0
        '
        Me.lblItemSy0.AutoSize = True
        Me.lblItemSy0.Location = New System.Drawing.Point(205, 0)
        Me.lblItemSy0.Name = "lblItemSy0"
        Me.lblItemSy0.Size = New System.Drawing.Size(16, 15)
        Me.lblItemSy0.TabIndex = 33
        Me.lblItemSy0.Text = "?["
        '
        'lblSyAmbPeakZ
        '
        Me.lblSyAmbPeakZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbPeakZ.Location = New System.Drawing.Point(10, 100)
        Me.lblSyAmbPeakZ.Name = "lblSyAmbPeakZ"
        Me.lblSyAmbPeakZ.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbPeakZ.TabIndex = 9
        Me.lblSyAmbPeakZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbPeakXh
        '
        Me.lblSyAmbPeakXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbPeakXh.Location = New System.Drawing.Point(10, 20)
        Me.lblSyAmbPeakXh.Name = "lblSyAmbPeakXh"
        Me.lblSyAmbPeakXh.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbPeakXh.TabIndex = 1
        Me.lblSyAmbPeakXh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntZM
        '
        Me.lblSyAmbCrntZM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntZM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntZM.Location = New System.Drawing.Point(10, 305)
        Me.lblSyAmbCrntZM.Name = "lblSyAmbCrntZM"
        Me.lblSyAmbCrntZM.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntZM.TabIndex = 19
        Me.lblSyAmbCrntZM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbPeakYh
        '
        Me.lblSyAmbPeakYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbPeakYh.Location = New System.Drawing.Point(10, 40)
        Me.lblSyAmbPeakYh.Name = "lblSyAmbPeakYh"
        Me.lblSyAmbPeakYh.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbPeakYh.TabIndex = 3
        Me.lblSyAmbPeakYh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbPeakYb
        '
        Me.lblSyAmbPeakYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbPeakYb.Location = New System.Drawing.Point(10, 80)
        Me.lblSyAmbPeakYb.Name = "lblSyAmbPeakYb"
        Me.lblSyAmbPeakYb.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbPeakYb.TabIndex = 7
        Me.lblSyAmbPeakYb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbPeakXb
        '
        Me.lblSyAmbPeakXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbPeakXb.Location = New System.Drawing.Point(10, 60)
        Me.lblSyAmbPeakXb.Name = "lblSyAmbPeakXb"
        Me.lblSyAmbPeakXb.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbPeakXb.TabIndex = 5
        Me.lblSyAmbPeakXb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntXhP
        '
        Me.lblSyAmbCrntXhP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntXhP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntXhP.Location = New System.Drawing.Point(10, 125)
        Me.lblSyAmbCrntXhP.Name = "lblSyAmbCrntXhP"
        Me.lblSyAmbCrntXhP.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntXhP.TabIndex = 1
        Me.lblSyAmbCrntXhP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntZP
        '
        Me.lblSyAmbCrntZP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntZP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntZP.Location = New System.Drawing.Point(10, 285)
        Me.lblSyAmbCrntZP.Name = "lblSyAmbCrntZP"
        Me.lblSyAmbCrntZP.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntZP.TabIndex = 17
        Me.lblSyAmbCrntZP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntYhM
        '
        Me.lblSyAmbCrntYhM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntYhM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntYhM.Location = New System.Drawing.Point(10, 185)
        Me.lblSyAmbCrntYhM.Name = "lblSyAmbCrntYhM"
        Me.lblSyAmbCrntYhM.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntYhM.TabIndex = 7
        Me.lblSyAmbCrntYhM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntYhP
        '
        Me.lblSyAmbCrntYhP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntYhP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntYhP.Location = New System.Drawing.Point(10, 165)
        Me.lblSyAmbCrntYhP.Name = "lblSyAmbCrntYhP"
        Me.lblSyAmbCrntYhP.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntYhP.TabIndex = 5
        Me.lblSyAmbCrntYhP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntXbP
        '
        Me.lblSyAmbCrntXbP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntXbP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntXbP.Location = New System.Drawing.Point(10, 205)
        Me.lblSyAmbCrntXbP.Name = "lblSyAmbCrntXbP"
        Me.lblSyAmbCrntXbP.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntXbP.TabIndex = 9
        Me.lblSyAmbCrntXbP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntXhM
        '
        Me.lblSyAmbCrntXhM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntXhM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntXhM.Location = New System.Drawing.Point(10, 145)
        Me.lblSyAmbCrntXhM.Name = "lblSyAmbCrntXhM"
        Me.lblSyAmbCrntXhM.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntXhM.TabIndex = 3
        Me.lblSyAmbCrntXhM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntYbM
        '
        Me.lblSyAmbCrntYbM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntYbM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntYbM.Location = New System.Drawing.Point(10, 265)
        Me.lblSyAmbCrntYbM.Name = "lblSyAmbCrntYbM"
        Me.lblSyAmbCrntYbM.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntYbM.TabIndex = 15
        Me.lblSyAmbCrntYbM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntXbM
        '
        Me.lblSyAmbCrntXbM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntXbM.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntXbM.Location = New System.Drawing.Point(10, 225)
        Me.lblSyAmbCrntXbM.Name = "lblSyAmbCrntXbM"
        Me.lblSyAmbCrntXbM.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntXbM.TabIndex = 11
        Me.lblSyAmbCrntXbM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyAmbCrntYbP
        '
        Me.lblSyAmbCrntYbP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyAmbCrntYbP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSyAmbCrntYbP.Location = New System.Drawing.Point(10, 245)
        Me.lblSyAmbCrntYbP.Name = "lblSyAmbCrntYbP"
        Me.lblSyAmbCrntYbP.Size = New System.Drawing.Size(50, 20)
        Me.lblSyAmbCrntYbP.TabIndex = 13
        Me.lblSyAmbCrntYbP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemD
        '
        Me.lblItemD.AutoSize = True
        Me.lblItemD.Location = New System.Drawing.Point(615, 0)
        Me.lblItemD.Name = "lblItemD"
        Me.lblItemD.Size = New System.Drawing.Size(20, 15)
        Me.lblItemD.TabIndex = 33
        Me.lblItemD.Text = "?D"
        '
        'lblDPumpId
        '
        Me.lblDPumpId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDPumpId.Location = New System.Drawing.Point(10, 195)
        Me.lblDPumpId.Name = "lblDPumpId"
        Me.lblDPumpId.Size = New System.Drawing.Size(50, 20)
        Me.lblDPumpId.TabIndex = 23
        Me.lblDPumpId.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDSpdMtr
        '
        Me.lblDSpdMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDSpdMtr.Location = New System.Drawing.Point(10, 150)
        Me.lblDSpdMtr.Name = "lblDSpdMtr"
        Me.lblDSpdMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblDSpdMtr.TabIndex = 27
        Me.lblDSpdMtr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDSpdCrnt
        '
        Me.lblDSpdCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDSpdCrnt.Location = New System.Drawing.Point(10, 170)
        Me.lblDSpdCrnt.Name = "lblDSpdCrnt"
        Me.lblDSpdCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lblDSpdCrnt.TabIndex = 31
        Me.lblDSpdCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDTempTms
        '
        Me.lblDTempTms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDTempTms.Location = New System.Drawing.Point(10, 20)
        Me.lblDTempTms.Name = "lblDTempTms"
        Me.lblDTempTms.Size = New System.Drawing.Size(50, 20)
        Me.lblDTempTms.TabIndex = 29
        Me.lblDTempTms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDLinkCrnt
        '
        Me.lblDLinkCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDLinkCrnt.Location = New System.Drawing.Point(10, 105)
        Me.lblDLinkCrnt.Name = "lblDLinkCrnt"
        Me.lblDLinkCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lblDLinkCrnt.TabIndex = 30
        Me.lblDLinkCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDLinkVolt
        '
        Me.lblDLinkVolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDLinkVolt.Location = New System.Drawing.Point(10, 85)
        Me.lblDLinkVolt.Name = "lblDLinkVolt"
        Me.lblDLinkVolt.Size = New System.Drawing.Size(50, 20)
        Me.lblDLinkVolt.TabIndex = 21
        Me.lblDLinkVolt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDTempMtr
        '
        Me.lblDTempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDTempMtr.Location = New System.Drawing.Point(10, 40)
        Me.lblDTempMtr.Name = "lblDTempMtr"
        Me.lblDTempMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblDTempMtr.TabIndex = 22
        Me.lblDTempMtr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemE
        '
        Me.lblItemE.AutoSize = True
        Me.lblItemE.Location = New System.Drawing.Point(685, 0)
        Me.lblItemE.Name = "lblItemE"
        Me.lblItemE.Size = New System.Drawing.Size(18, 15)
        Me.lblItemE.TabIndex = 33
        Me.lblItemE.Text = "?e"
        '
        'lblETempMtr
        '
        Me.lblETempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblETempMtr.Location = New System.Drawing.Point(10, 40)
        Me.lblETempMtr.Name = "lblETempMtr"
        Me.lblETempMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblETempMtr.TabIndex = 22
        Me.lblETempMtr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemTempCtrl
        '
        Me.lblItemTempCtrl.AutoSize = True
        Me.lblItemTempCtrl.Location = New System.Drawing.Point(350, 60)
        Me.lblItemTempCtrl.Name = "lblItemTempCtrl"
        Me.lblItemTempCtrl.Size = New System.Drawing.Size(102, 15)
        Me.lblItemTempCtrl.TabIndex = 36
        Me.lblItemTempCtrl.Text = "Ctrl Temp [deg.C]"
        '
        'lblItemSensRa
        '
        Me.lblItemSensRa.AutoSize = True
        Me.lblItemSensRa.Location = New System.Drawing.Point(350, 220)
        Me.lblItemSensRa.Name = "lblItemSensRa"
        Me.lblItemSensRa.Size = New System.Drawing.Size(69, 15)
        Me.lblItemSensRa.TabIndex = 37
        Me.lblItemSensRa.Text = "Sens Pos Ra"
        '
        'lblItemSensAx
        '
        Me.lblItemSensAx.AutoSize = True
        Me.lblItemSensAx.Location = New System.Drawing.Point(350, 240)
        Me.lblItemSensAx.Name = "lblItemSensAx"
        Me.lblItemSensAx.Size = New System.Drawing.Size(69, 15)
        Me.lblItemSensAx.TabIndex = 38
        Me.lblItemSensAx.Text = "Sens Pos Ax"
        '
        'lblItemSensCr
        '
        Me.lblItemSensCr.AutoSize = True
        Me.lblItemSensCr.Location = New System.Drawing.Point(350, 260)
        Me.lblItemSensCr.Name = "lblItemSensCr"
        Me.lblItemSensCr.Size = New System.Drawing.Size(74, 15)
        Me.lblItemSensCr.TabIndex = 39
        Me.lblItemSensCr.Text = "Sens Current"
        '
        'lblItemOpMode
        '
        Me.lblItemOpMode.AutoSize = True
        Me.lblItemOpMode.Location = New System.Drawing.Point(350, 495)
        Me.lblItemOpMode.Name = "lblItemOpMode"
        Me.lblItemOpMode.Size = New System.Drawing.Size(57, 15)
        Me.lblItemOpMode.TabIndex = 40
        Me.lblItemOpMode.Text = "Op Mode"
        '
        'lblItemWarn
        '
        Me.lblItemWarn.AutoSize = True
        Me.lblItemWarn.Location = New System.Drawing.Point(350, 515)
        Me.lblItemWarn.Name = "lblItemWarn"
        Me.lblItemWarn.Size = New System.Drawing.Size(52, 15)
        Me.lblItemWarn.TabIndex = 41
        Me.lblItemWarn.Text = "Warning"
        '
        'lblItemNum
        '
        Me.lblItemNum.AutoSize = True
        Me.lblItemNum.Location = New System.Drawing.Point(350, 535)
        Me.lblItemNum.Name = "lblItemNum"
        Me.lblItemNum.Size = New System.Drawing.Size(34, 15)
        Me.lblItemNum.TabIndex = 42
        Me.lblItemNum.Text = "Num"
        '
        'lblItemLen
        '
        Me.lblItemLen.AutoSize = True
        Me.lblItemLen.Location = New System.Drawing.Point(350, 555)
        Me.lblItemLen.Name = "lblItemLen"
        Me.lblItemLen.Size = New System.Drawing.Size(52, 15)
        Me.lblItemLen.TabIndex = 43
        Me.lblItemLen.Text = "Msg Len"
        '
        'pnlMw
        '
        Me.pnlMw.Controls.Add(Me.lblMwLen)
        Me.pnlMw.Controls.Add(Me.lblMwNum)
        Me.pnlMw.Controls.Add(Me.lblMwWarn)
        Me.pnlMw.Controls.Add(Me.lblItemMsg0)
        Me.pnlMw.Controls.Add(Me.lblMwMode)
        Me.pnlMw.Location = New System.Drawing.Point(415, 470)
        Me.pnlMw.Name = "pnlMw"
        Me.pnlMw.Size = New System.Drawing.Size(90, 110)
        Me.pnlMw.TabIndex = 44
        '
        'lblMwLen
        '
        Me.lblMwLen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMwLen.Location = New System.Drawing.Point(0, 85)
        Me.lblMwLen.Name = "lblMwLen"
        Me.lblMwLen.Size = New System.Drawing.Size(75, 20)
        Me.lblMwLen.TabIndex = 36
        Me.lblMwLen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMwNum
        '
        Me.lblMwNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMwNum.Location = New System.Drawing.Point(0, 65)
        Me.lblMwNum.Name = "lblMwNum"
        Me.lblMwNum.Size = New System.Drawing.Size(75, 20)
        Me.lblMwNum.TabIndex = 35
        Me.lblMwNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMwWarn
        '
        Me.lblMwWarn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMwWarn.Location = New System.Drawing.Point(0, 45)
        Me.lblMwWarn.Name = "lblMwWarn"
        Me.lblMwWarn.Size = New System.Drawing.Size(75, 20)
        Me.lblMwWarn.TabIndex = 34
        Me.lblMwWarn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemMsg0
        '
        Me.lblItemMsg0.AutoSize = True
        Me.lblItemMsg0.Location = New System.Drawing.Point(0, 0)
        Me.lblItemMsg0.Name = "lblItemMsg0"
        Me.lblItemMsg0.Size = New System.Drawing.Size(23, 15)
        Me.lblItemMsg0.TabIndex = 33
        Me.lblItemMsg0.Text = "?m"
        '
        'lblMwMode
        '
        Me.lblMwMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMwMode.Location = New System.Drawing.Point(0, 25)
        Me.lblMwMode.Name = "lblMwMode"
        Me.lblMwMode.Size = New System.Drawing.Size(75, 20)
        Me.lblMwMode.TabIndex = 22
        Me.lblMwMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMwMsg
        '
        Me.lblMwMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMwMsg.Location = New System.Drawing.Point(70, 594)
        Me.lblMwMsg.Name = "lblMwMsg"
        Me.lblMwMsg.Size = New System.Drawing.Size(740, 20)
        Me.lblMwMsg.TabIndex = 36
        Me.lblMwMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblMLen)
        Me.Panel1.Controls.Add(Me.lblMNum)
        Me.Panel1.Controls.Add(Me.lblItemMsg1)
        Me.Panel1.Controls.Add(Me.lblMMode)
        Me.Panel1.Location = New System.Drawing.Point(510, 470)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(90, 112)
        Me.Panel1.TabIndex = 45
        '
        'lblMLen
        '
        Me.lblMLen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMLen.Location = New System.Drawing.Point(0, 85)
        Me.lblMLen.Name = "lblMLen"
        Me.lblMLen.Size = New System.Drawing.Size(75, 20)
        Me.lblMLen.TabIndex = 37
        Me.lblMLen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMNum
        '
        Me.lblMNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMNum.Location = New System.Drawing.Point(0, 65)
        Me.lblMNum.Name = "lblMNum"
        Me.lblMNum.Size = New System.Drawing.Size(75, 20)
        Me.lblMNum.TabIndex = 35
        Me.lblMNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemMsg1
        '
        Me.lblItemMsg1.AutoSize = True
        Me.lblItemMsg1.Location = New System.Drawing.Point(0, 0)
        Me.lblItemMsg1.Name = "lblItemMsg1"
        Me.lblItemMsg1.Size = New System.Drawing.Size(23, 15)
        Me.lblItemMsg1.TabIndex = 33
        Me.lblItemMsg1.Text = "?M"
        '
        'lblMMode
        '
        Me.lblMMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMMode.Location = New System.Drawing.Point(0, 25)
        Me.lblMMode.Name = "lblMMode"
        Me.lblMMode.Size = New System.Drawing.Size(75, 20)
        Me.lblMMode.TabIndex = 22
        Me.lblMMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblFLen)
        Me.Panel2.Controls.Add(Me.lblFNum)
        Me.Panel2.Controls.Add(Me.lblItemMsg2)
        Me.Panel2.Location = New System.Drawing.Point(605, 470)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(90, 110)
        Me.Panel2.TabIndex = 45
        '
        'lblFLen
        '
        Me.lblFLen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFLen.Location = New System.Drawing.Point(0, 85)
        Me.lblFLen.Name = "lblFLen"
        Me.lblFLen.Size = New System.Drawing.Size(75, 20)
        Me.lblFLen.TabIndex = 38
        Me.lblFLen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFNum
        '
        Me.lblFNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFNum.Location = New System.Drawing.Point(0, 65)
        Me.lblFNum.Name = "lblFNum"
        Me.lblFNum.Size = New System.Drawing.Size(75, 20)
        Me.lblFNum.TabIndex = 35
        Me.lblFNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemMsg2
        '
        Me.lblItemMsg2.AutoSize = True
        Me.lblItemMsg2.Location = New System.Drawing.Point(0, 0)
        Me.lblItemMsg2.Name = "lblItemMsg2"
        Me.lblItemMsg2.Size = New System.Drawing.Size(18, 15)
        Me.lblItemMsg2.TabIndex = 33
        Me.lblItemMsg2.Text = "?F"
        '
        'lblMMsg
        '
        Me.lblMMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMMsg.Location = New System.Drawing.Point(70, 614)
        Me.lblMMsg.Name = "lblMMsg"
        Me.lblMMsg.Size = New System.Drawing.Size(740, 20)
        Me.lblMMsg.TabIndex = 46
        Me.lblMMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFMsg
        '
        Me.lblFMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFMsg.Location = New System.Drawing.Point(70, 634)
        Me.lblFMsg.Name = "lblFMsg"
        Me.lblFMsg.Size = New System.Drawing.Size(740, 20)
        Me.lblFMsg.TabIndex = 47
        Me.lblFMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemMsgMw
        '
        Me.lblItemMsgMw.AutoSize = True
        Me.lblItemMsgMw.Location = New System.Drawing.Point(5, 594)
        Me.lblItemMsgMw.Name = "lblItemMsgMw"
        Me.lblItemMsgMw.Size = New System.Drawing.Size(57, 15)
        Me.lblItemMsgMw.TabIndex = 48
        Me.lblItemMsgMw.Text = "Msg (?m)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 614)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 15)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Msg (?M)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 634)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 15)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Msg (?F)"
        '
        'nudLenMsg0
        '
        Me.nudLenMsg0.Location = New System.Drawing.Point(760, 485)
        Me.nudLenMsg0.Name = "nudLenMsg0"
        Me.nudLenMsg0.Size = New System.Drawing.Size(50, 23)
        Me.nudLenMsg0.TabIndex = 51
        '
        'nudLenMsg1
        '
        Me.nudLenMsg1.Location = New System.Drawing.Point(760, 535)
        Me.nudLenMsg1.Name = "nudLenMsg1"
        Me.nudLenMsg1.Size = New System.Drawing.Size(49, 23)
        Me.nudLenMsg1.TabIndex = 52
        '
        'lblItemMsgNum0
        '
        Me.lblItemMsgNum0.AutoSize = True
        Me.lblItemMsgNum0.Location = New System.Drawing.Point(710, 465)
        Me.lblItemMsgNum0.Name = "lblItemMsgNum0"
        Me.lblItemMsgNum0.Size = New System.Drawing.Size(78, 15)
        Me.lblItemMsgNum0.TabIndex = 53
        Me.lblItemMsgNum0.Text = "Num (?F, ?M)"
        '
        'btnWriteMsgLen
        '
        Me.btnWriteMsgLen.Location = New System.Drawing.Point(760, 562)
        Me.btnWriteMsgLen.Name = "btnWriteMsgLen"
        Me.btnWriteMsgLen.Size = New System.Drawing.Size(50, 23)
        Me.btnWriteMsgLen.TabIndex = 54
        Me.btnWriteMsgLen.Text = "Write"
        Me.btnWriteMsgLen.UseVisualStyleBackColor = True
        '
        'lblItemMsgNum1
        '
        Me.lblItemMsgNum1.AutoSize = True
        Me.lblItemMsgNum1.Location = New System.Drawing.Point(710, 515)
        Me.lblItemMsgNum1.Name = "lblItemMsgNum1"
        Me.lblItemMsgNum1.Size = New System.Drawing.Size(61, 15)
        Me.lblItemMsgNum1.TabIndex = 55
        Me.lblItemMsgNum1.Text = "Num (?m)"
        '
        'lblItem00008
        '
        Me.lblItem00008.AutoSize = True
        Me.lblItem00008.Location = New System.Drawing.Point(277, 3)
        Me.lblItem00008.Name = "lblItem00008"
        Me.lblItem00008.Size = New System.Drawing.Size(42, 15)
        Me.lblItem00008.TabIndex = 33
        Me.lblItem00008.Text = "?00008"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(350, 285)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 15)
        Me.Label20.TabIndex = 59
        Me.Label20.Text = "Acc Max Crnt"
        '
        'lblItem70012
        '
        Me.lblItem70012.AutoSize = True
        Me.lblItem70012.Location = New System.Drawing.Point(755, 0)
        Me.lblItem70012.Name = "lblItem70012"
        Me.lblItem70012.Size = New System.Drawing.Size(42, 15)
        Me.lblItem70012.TabIndex = 33
        Me.lblItem70012.Text = "?70012"
        '
        'lblN7MaxCrnt
        '
        Me.lblN7MaxCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7MaxCrnt.Location = New System.Drawing.Point(10, 285)
        Me.lblN7MaxCrnt.Name = "lblN7MaxCrnt"
        Me.lblN7MaxCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lblN7MaxCrnt.TabIndex = 23
        Me.lblN7MaxCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(350, 125)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 15)
        Me.Label19.TabIndex = 58
        Me.Label19.Text = "Link Power [W]"
        '
        'gbx10104a
        '
        Me.gbx10104a.Controls.Add(Me.lblN1AmbAngleZ)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbAngleB)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbAngleH)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibZ)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibB)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibH)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibZq)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibZr)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibBq)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibBr)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibHq)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbVibHr)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbPeakXh)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbPeakZ)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntYbP)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntXbM)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntZM)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntYbM)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntXhM)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntXbP)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntYhP)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbPeakYh)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntYhM)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbPeakYb)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntZP)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbCrntXhP)
        Me.gbx10104a.Controls.Add(Me.lblN1AmbPeakXb)
        Me.gbx10104a.Location = New System.Drawing.Point(130, 0)
        Me.gbx10104a.Name = "gbx10104a"
        Me.gbx10104a.Size = New System.Drawing.Size(71, 585)
        Me.gbx10104a.TabIndex = 59
        Me.gbx10104a.TabStop = False
        '
        'lblN1AmbAngleZ
        '
        Me.lblN1AmbAngleZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbAngleZ.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbAngleZ.Location = New System.Drawing.Point(10, 555)
        Me.lblN1AmbAngleZ.Name = "lblN1AmbAngleZ"
        Me.lblN1AmbAngleZ.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbAngleZ.TabIndex = 31
        Me.lblN1AmbAngleZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbAngleB
        '
        Me.lblN1AmbAngleB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbAngleB.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbAngleB.Location = New System.Drawing.Point(10, 535)
        Me.lblN1AmbAngleB.Name = "lblN1AmbAngleB"
        Me.lblN1AmbAngleB.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbAngleB.TabIndex = 30
        Me.lblN1AmbAngleB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbAngleH
        '
        Me.lblN1AmbAngleH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbAngleH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbAngleH.Location = New System.Drawing.Point(10, 515)
        Me.lblN1AmbAngleH.Name = "lblN1AmbAngleH"
        Me.lblN1AmbAngleH.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbAngleH.TabIndex = 29
        Me.lblN1AmbAngleH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibZ
        '
        Me.lblN1AmbVibZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibZ.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibZ.Location = New System.Drawing.Point(10, 495)
        Me.lblN1AmbVibZ.Name = "lblN1AmbVibZ"
        Me.lblN1AmbVibZ.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibZ.TabIndex = 28
        Me.lblN1AmbVibZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibB
        '
        Me.lblN1AmbVibB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibB.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibB.Location = New System.Drawing.Point(10, 475)
        Me.lblN1AmbVibB.Name = "lblN1AmbVibB"
        Me.lblN1AmbVibB.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibB.TabIndex = 27
        Me.lblN1AmbVibB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibH
        '
        Me.lblN1AmbVibH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibH.Location = New System.Drawing.Point(10, 455)
        Me.lblN1AmbVibH.Name = "lblN1AmbVibH"
        Me.lblN1AmbVibH.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibH.TabIndex = 26
        Me.lblN1AmbVibH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibZq
        '
        Me.lblN1AmbVibZq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibZq.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibZq.Location = New System.Drawing.Point(10, 430)
        Me.lblN1AmbVibZq.Name = "lblN1AmbVibZq"
        Me.lblN1AmbVibZq.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibZq.TabIndex = 25
        Me.lblN1AmbVibZq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibZr
        '
        Me.lblN1AmbVibZr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibZr.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibZr.Location = New System.Drawing.Point(10, 410)
        Me.lblN1AmbVibZr.Name = "lblN1AmbVibZr"
        Me.lblN1AmbVibZr.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibZr.TabIndex = 24
        Me.lblN1AmbVibZr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibBq
        '
        Me.lblN1AmbVibBq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibBq.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibBq.Location = New System.Drawing.Point(10, 390)
        Me.lblN1AmbVibBq.Name = "lblN1AmbVibBq"
        Me.lblN1AmbVibBq.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibBq.TabIndex = 23
        Me.lblN1AmbVibBq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibBr
        '
        Me.lblN1AmbVibBr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibBr.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibBr.Location = New System.Drawing.Point(10, 370)
        Me.lblN1AmbVibBr.Name = "lblN1AmbVibBr"
        Me.lblN1AmbVibBr.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibBr.TabIndex = 22
        Me.lblN1AmbVibBr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibHq
        '
        Me.lblN1AmbVibHq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibHq.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibHq.Location = New System.Drawing.Point(10, 350)
        Me.lblN1AmbVibHq.Name = "lblN1AmbVibHq"
        Me.lblN1AmbVibHq.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibHq.TabIndex = 21
        Me.lblN1AmbVibHq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN1AmbVibHr
        '
        Me.lblN1AmbVibHr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1AmbVibHr.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN1AmbVibHr.Location = New System.Drawing.Point(10, 330)
        Me.lblN1AmbVibHr.Name = "lblN1AmbVibHr"
        Me.lblN1AmbVibHr.Size = New System.Drawing.Size(50, 20)
        Me.lblN1AmbVibHr.TabIndex = 20
        Me.lblN1AmbVibHr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemVibHr
        '
        Me.lblItemVibHr.AutoSize = True
        Me.lblItemVibHr.Location = New System.Drawing.Point(5, 330)
        Me.lblItemVibHr.Name = "lblItemVibHr"
        Me.lblItemVibHr.Size = New System.Drawing.Size(98, 15)
        Me.lblItemVibHr.TabIndex = 60
        Me.lblItemVibHr.Text = "AMB Vib Hr [μm]"
        '
        'lblItemVibHq
        '
        Me.lblItemVibHq.AutoSize = True
        Me.lblItemVibHq.Location = New System.Drawing.Point(5, 350)
        Me.lblItemVibHq.Name = "lblItemVibHq"
        Me.lblItemVibHq.Size = New System.Drawing.Size(101, 15)
        Me.lblItemVibHq.TabIndex = 61
        Me.lblItemVibHq.Text = "AMB Vib Hq [μm]"
        '
        'lblItemVibBq
        '
        Me.lblItemVibBq.AutoSize = True
        Me.lblItemVibBq.Location = New System.Drawing.Point(5, 390)
        Me.lblItemVibBq.Name = "lblItemVibBq"
        Me.lblItemVibBq.Size = New System.Drawing.Size(99, 15)
        Me.lblItemVibBq.TabIndex = 62
        Me.lblItemVibBq.Text = "AMB Vib Zq [μm]"
        '
        'lblItemVibZq
        '
        Me.lblItemVibZq.AutoSize = True
        Me.lblItemVibZq.Location = New System.Drawing.Point(5, 430)
        Me.lblItemVibZq.Name = "lblItemVibZq"
        Me.lblItemVibZq.Size = New System.Drawing.Size(99, 15)
        Me.lblItemVibZq.TabIndex = 63
        Me.lblItemVibZq.Text = "AMB Vib Zq [μm]"
        '
        'lblItemVibBr
        '
        Me.lblItemVibBr.AutoSize = True
        Me.lblItemVibBr.Location = New System.Drawing.Point(5, 370)
        Me.lblItemVibBr.Name = "lblItemVibBr"
        Me.lblItemVibBr.Size = New System.Drawing.Size(96, 15)
        Me.lblItemVibBr.TabIndex = 64
        Me.lblItemVibBr.Text = "AMB Vib Br [μm]"
        '
        'lblItemVibZr
        '
        Me.lblItemVibZr.AutoSize = True
        Me.lblItemVibZr.Location = New System.Drawing.Point(5, 410)
        Me.lblItemVibZr.Name = "lblItemVibZr"
        Me.lblItemVibZr.Size = New System.Drawing.Size(96, 15)
        Me.lblItemVibZr.TabIndex = 65
        Me.lblItemVibZr.Text = "AMB Vib Zr [μm]"
        '
        'lblItemVibH
        '
        Me.lblItemVibH.AutoSize = True
        Me.lblItemVibH.Location = New System.Drawing.Point(5, 455)
        Me.lblItemVibH.Name = "lblItemVibH"
        Me.lblItemVibH.Size = New System.Drawing.Size(94, 15)
        Me.lblItemVibH.TabIndex = 66
        Me.lblItemVibH.Text = "AMB Vib H [μm]"
        '
        'lblItemVibB
        '
        Me.lblItemVibB.AutoSize = True
        Me.lblItemVibB.Location = New System.Drawing.Point(5, 475)
        Me.lblItemVibB.Name = "lblItemVibB"
        Me.lblItemVibB.Size = New System.Drawing.Size(92, 15)
        Me.lblItemVibB.TabIndex = 67
        Me.lblItemVibB.Text = "AMB Vib B [μm]"
        '
        'lblItemVibZ
        '
        Me.lblItemVibZ.AutoSize = True
        Me.lblItemVibZ.Location = New System.Drawing.Point(5, 495)
        Me.lblItemVibZ.Name = "lblItemVibZ"
        Me.lblItemVibZ.Size = New System.Drawing.Size(92, 15)
        Me.lblItemVibZ.TabIndex = 68
        Me.lblItemVibZ.Text = "AMB Vib Z [μm]"
        '
        'lblItemAngleH
        '
        Me.lblItemAngleH.AutoSize = True
        Me.lblItemAngleH.Location = New System.Drawing.Point(5, 515)
        Me.lblItemAngleH.Name = "lblItemAngleH"
        Me.lblItemAngleH.Size = New System.Drawing.Size(110, 15)
        Me.lblItemAngleH.TabIndex = 69
        Me.lblItemAngleH.Text = "AMB Angle H [deg]"
        '
        'lblItemAngleB
        '
        Me.lblItemAngleB.AutoSize = True
        Me.lblItemAngleB.Location = New System.Drawing.Point(5, 535)
        Me.lblItemAngleB.Name = "lblItemAngleB"
        Me.lblItemAngleB.Size = New System.Drawing.Size(108, 15)
        Me.lblItemAngleB.TabIndex = 70
        Me.lblItemAngleB.Text = "AMB Angle B [deg]"
        '
        'lblItemAngleZ
        '
        Me.lblItemAngleZ.AutoSize = True
        Me.lblItemAngleZ.Location = New System.Drawing.Point(5, 555)
        Me.lblItemAngleZ.Name = "lblItemAngleZ"
        Me.lblItemAngleZ.Size = New System.Drawing.Size(108, 15)
        Me.lblItemAngleZ.TabIndex = 71
        Me.lblItemAngleZ.Text = "AMB Angle Z [deg]"
        '
        'gbxSy0
        '
        Me.gbxSy0.Controls.Add(Me.lblSyAmbPeakXh)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntYbP)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntXbM)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntYbM)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbPeakZ)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntXhM)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntXbP)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntZM)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntYhP)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntYhM)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntZP)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbPeakYh)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbCrntXhP)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbPeakYb)
        Me.gbxSy0.Controls.Add(Me.lblSyAmbPeakXb)
        Me.gbxSy0.Location = New System.Drawing.Point(200, 0)
        Me.gbxSy0.Name = "gbxSy0"
        Me.gbxSy0.Size = New System.Drawing.Size(71, 585)
        Me.gbxSy0.TabIndex = 72
        Me.gbxSy0.TabStop = False
        '
        'gbx00008
        '
        Me.gbx00008.Controls.Add(Me.lblN0AmbAngleZ)
        Me.gbx00008.Controls.Add(Me.lblN0AmbAngleB)
        Me.gbx00008.Controls.Add(Me.lblN0AmbAngleH)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibZ)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibB)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibH)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibZq)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibZr)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibBq)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibBr)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibHq)
        Me.gbx00008.Controls.Add(Me.lblN0AmbVibHr)
        Me.gbx00008.Location = New System.Drawing.Point(270, 0)
        Me.gbx00008.Name = "gbx00008"
        Me.gbx00008.Size = New System.Drawing.Size(71, 585)
        Me.gbx00008.TabIndex = 73
        Me.gbx00008.TabStop = False
        '
        'lblN0AmbAngleZ
        '
        Me.lblN0AmbAngleZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbAngleZ.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbAngleZ.Location = New System.Drawing.Point(10, 555)
        Me.lblN0AmbAngleZ.Name = "lblN0AmbAngleZ"
        Me.lblN0AmbAngleZ.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbAngleZ.TabIndex = 32
        Me.lblN0AmbAngleZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbAngleB
        '
        Me.lblN0AmbAngleB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbAngleB.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbAngleB.Location = New System.Drawing.Point(10, 535)
        Me.lblN0AmbAngleB.Name = "lblN0AmbAngleB"
        Me.lblN0AmbAngleB.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbAngleB.TabIndex = 31
        Me.lblN0AmbAngleB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbAngleH
        '
        Me.lblN0AmbAngleH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbAngleH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbAngleH.Location = New System.Drawing.Point(10, 515)
        Me.lblN0AmbAngleH.Name = "lblN0AmbAngleH"
        Me.lblN0AmbAngleH.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbAngleH.TabIndex = 30
        Me.lblN0AmbAngleH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibZ
        '
        Me.lblN0AmbVibZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibZ.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibZ.Location = New System.Drawing.Point(10, 495)
        Me.lblN0AmbVibZ.Name = "lblN0AmbVibZ"
        Me.lblN0AmbVibZ.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibZ.TabIndex = 29
        Me.lblN0AmbVibZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibB
        '
        Me.lblN0AmbVibB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibB.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibB.Location = New System.Drawing.Point(10, 475)
        Me.lblN0AmbVibB.Name = "lblN0AmbVibB"
        Me.lblN0AmbVibB.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibB.TabIndex = 28
        Me.lblN0AmbVibB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibH
        '
        Me.lblN0AmbVibH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibH.Location = New System.Drawing.Point(10, 455)
        Me.lblN0AmbVibH.Name = "lblN0AmbVibH"
        Me.lblN0AmbVibH.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibH.TabIndex = 27
        Me.lblN0AmbVibH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibZq
        '
        Me.lblN0AmbVibZq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibZq.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibZq.Location = New System.Drawing.Point(10, 430)
        Me.lblN0AmbVibZq.Name = "lblN0AmbVibZq"
        Me.lblN0AmbVibZq.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibZq.TabIndex = 26
        Me.lblN0AmbVibZq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibZr
        '
        Me.lblN0AmbVibZr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibZr.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibZr.Location = New System.Drawing.Point(10, 410)
        Me.lblN0AmbVibZr.Name = "lblN0AmbVibZr"
        Me.lblN0AmbVibZr.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibZr.TabIndex = 25
        Me.lblN0AmbVibZr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibBq
        '
        Me.lblN0AmbVibBq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibBq.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibBq.Location = New System.Drawing.Point(10, 390)
        Me.lblN0AmbVibBq.Name = "lblN0AmbVibBq"
        Me.lblN0AmbVibBq.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibBq.TabIndex = 24
        Me.lblN0AmbVibBq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibBr
        '
        Me.lblN0AmbVibBr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibBr.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibBr.Location = New System.Drawing.Point(10, 370)
        Me.lblN0AmbVibBr.Name = "lblN0AmbVibBr"
        Me.lblN0AmbVibBr.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibBr.TabIndex = 23
        Me.lblN0AmbVibBr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibHq
        '
        Me.lblN0AmbVibHq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibHq.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibHq.Location = New System.Drawing.Point(10, 350)
        Me.lblN0AmbVibHq.Name = "lblN0AmbVibHq"
        Me.lblN0AmbVibHq.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibHq.TabIndex = 22
        Me.lblN0AmbVibHq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN0AmbVibHr
        '
        Me.lblN0AmbVibHr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN0AmbVibHr.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblN0AmbVibHr.Location = New System.Drawing.Point(10, 330)
        Me.lblN0AmbVibHr.Name = "lblN0AmbVibHr"
        Me.lblN0AmbVibHr.Size = New System.Drawing.Size(50, 20)
        Me.lblN0AmbVibHr.TabIndex = 21
        Me.lblN0AmbVibHr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbxE
        '
        Me.gbxE.Controls.Add(Me.lblETempMtr)
        Me.gbxE.Location = New System.Drawing.Point(680, 0)
        Me.gbxE.Name = "gbxE"
        Me.gbxE.Size = New System.Drawing.Size(71, 315)
        Me.gbxE.TabIndex = 74
        Me.gbxE.TabStop = False
        '
        'gbx10104b
        '
        Me.gbx10104b.Controls.Add(Me.lblN1LinkPwr)
        Me.gbx10104b.Controls.Add(Me.lblN1PumpId)
        Me.gbx10104b.Controls.Add(Me.lblN1TempCtrl)
        Me.gbx10104b.Controls.Add(Me.lblN1SpdMtr)
        Me.gbx10104b.Controls.Add(Me.lblN1SpdSpv)
        Me.gbx10104b.Controls.Add(Me.lblN1LinkCrnt)
        Me.gbx10104b.Controls.Add(Me.lblN1LinkVolt)
        Me.gbx10104b.Controls.Add(Me.lblN1TempMtr)
        Me.gbx10104b.Location = New System.Drawing.Point(470, 0)
        Me.gbx10104b.Name = "gbx10104b"
        Me.gbx10104b.Size = New System.Drawing.Size(71, 315)
        Me.gbx10104b.TabIndex = 75
        Me.gbx10104b.TabStop = False
        '
        'gbxD
        '
        Me.gbxD.Controls.Add(Me.lblDPumpId)
        Me.gbxD.Controls.Add(Me.lblDTempTms)
        Me.gbxD.Controls.Add(Me.lblDSpdMtr)
        Me.gbxD.Controls.Add(Me.lblDTempMtr)
        Me.gbxD.Controls.Add(Me.lblDSpdCrnt)
        Me.gbxD.Controls.Add(Me.lblDLinkVolt)
        Me.gbxD.Controls.Add(Me.lblDLinkCrnt)
        Me.gbxD.Location = New System.Drawing.Point(610, 0)
        Me.gbxD.Name = "gbxD"
        Me.gbxD.Size = New System.Drawing.Size(71, 315)
        Me.gbxD.TabIndex = 76
        Me.gbxD.TabStop = False
        '
        'gbxSy1
        '
        Me.gbxSy1.Controls.Add(Me.lblSySensCr)
        Me.gbxSy1.Controls.Add(Me.lblSyTempTms)
        Me.gbxSy1.Controls.Add(Me.lblSySpdSpv)
        Me.gbxSy1.Controls.Add(Me.lblSySensAx)
        Me.gbxSy1.Controls.Add(Me.lblSySpdMtr)
        Me.gbxSy1.Controls.Add(Me.lblSyPumpId)
        Me.gbxSy1.Controls.Add(Me.lblSySensRa)
        Me.gbxSy1.Controls.Add(Me.lblSyTempMtr)
        Me.gbxSy1.Controls.Add(Me.lblSyLinkCrnt)
        Me.gbxSy1.Controls.Add(Me.lblSyTempCtrl)
        Me.gbxSy1.Controls.Add(Me.lblSyLinkVolt)
        Me.gbxSy1.Location = New System.Drawing.Point(540, 0)
        Me.gbxSy1.Name = "gbxSy1"
        Me.gbxSy1.Size = New System.Drawing.Size(71, 315)
        Me.gbxSy1.TabIndex = 75
        Me.gbxSy1.TabStop = False
        '
        'lblN1LinkPwr
        '
        Me.lblN1LinkPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN1LinkPwr.Location = New System.Drawing.Point(10, 125)
        Me.lblN1LinkPwr.Name = "lblN1LinkPwr"
        Me.lblN1LinkPwr.Size = New System.Drawing.Size(50, 20)
        Me.lblN1LinkPwr.TabIndex = 32
        Me.lblN1LinkPwr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItem10104b
        '
        Me.lblItem10104b.AutoSize = True
        Me.lblItem10104b.Location = New System.Drawing.Point(475, 0)
        Me.lblItem10104b.Name = "lblItem10104b"
        Me.lblItem10104b.Size = New System.Drawing.Size(42, 15)
        Me.lblItem10104b.TabIndex = 77
        Me.lblItem10104b.Text = "?10104"
        '
        'lblItemSy1
        '
        Me.lblItemSy1.AutoSize = True
        Me.lblItemSy1.Location = New System.Drawing.Point(545, 0)
        Me.lblItemSy1.Name = "lblItemSy1"
        Me.lblItemSy1.Size = New System.Drawing.Size(16, 15)
        Me.lblItemSy1.TabIndex = 78
        Me.lblItemSy1.Text = "?["
        '
        'gbx70012
        '
        Me.gbx70012.Controls.Add(Me.lblN7LinkPwr)
        Me.gbx70012.Controls.Add(Me.lblN7MaxCrnt)
        Me.gbx70012.Controls.Add(Me.lblN7TempMtr)
        Me.gbx70012.Controls.Add(Me.lblN7LinkCrnt)
        Me.gbx70012.Controls.Add(Me.lblN7LinkVolt)
        Me.gbx70012.Controls.Add(Me.lblN7TempCtrl)
        Me.gbx70012.Location = New System.Drawing.Point(750, 0)
        Me.gbx70012.Name = "gbx70012"
        Me.gbx70012.Size = New System.Drawing.Size(71, 315)
        Me.gbx70012.TabIndex = 75
        Me.gbx70012.TabStop = False
        '
        'lblN7LinkPwr
        '
        Me.lblN7LinkPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7LinkPwr.Location = New System.Drawing.Point(10, 125)
        Me.lblN7LinkPwr.Name = "lblN7LinkPwr"
        Me.lblN7LinkPwr.Size = New System.Drawing.Size(50, 20)
        Me.lblN7LinkPwr.TabIndex = 34
        Me.lblN7LinkPwr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7TempMtr
        '
        Me.lblN7TempMtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7TempMtr.Location = New System.Drawing.Point(10, 40)
        Me.lblN7TempMtr.Name = "lblN7TempMtr"
        Me.lblN7TempMtr.Size = New System.Drawing.Size(50, 20)
        Me.lblN7TempMtr.TabIndex = 35
        Me.lblN7TempMtr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7LinkCrnt
        '
        Me.lblN7LinkCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7LinkCrnt.Location = New System.Drawing.Point(10, 105)
        Me.lblN7LinkCrnt.Name = "lblN7LinkCrnt"
        Me.lblN7LinkCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lblN7LinkCrnt.TabIndex = 36
        Me.lblN7LinkCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7LinkVolt
        '
        Me.lblN7LinkVolt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7LinkVolt.Location = New System.Drawing.Point(10, 85)
        Me.lblN7LinkVolt.Name = "lblN7LinkVolt"
        Me.lblN7LinkVolt.Size = New System.Drawing.Size(50, 20)
        Me.lblN7LinkVolt.TabIndex = 32
        Me.lblN7LinkVolt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7TempCtrl
        '
        Me.lblN7TempCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7TempCtrl.Location = New System.Drawing.Point(10, 60)
        Me.lblN7TempCtrl.Name = "lblN7TempCtrl"
        Me.lblN7TempCtrl.Size = New System.Drawing.Size(50, 20)
        Me.lblN7TempCtrl.TabIndex = 33
        Me.lblN7TempCtrl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm89DebugValue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(834, 657)
        Me.Controls.Add(Me.lblItem70012)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.gbx70012)
        Me.Controls.Add(Me.lblItemD)
        Me.Controls.Add(Me.lblItemE)
        Me.Controls.Add(Me.lblItemSy1)
        Me.Controls.Add(Me.lblItem10104b)
        Me.Controls.Add(Me.gbxSy1)
        Me.Controls.Add(Me.gbxD)
        Me.Controls.Add(Me.gbx10104b)
        Me.Controls.Add(Me.gbxE)
        Me.Controls.Add(Me.lblItemMsgMw)
        Me.Controls.Add(Me.lblMwMsg)
        Me.Controls.Add(Me.lblItem00008)
        Me.Controls.Add(Me.lblMMsg)
        Me.Controls.Add(Me.gbx00008)
        Me.Controls.Add(Me.lblFMsg)
        Me.Controls.Add(Me.lblItemSy0)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblItemSensCr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblItem10104a)
        Me.Controls.Add(Me.lblItemSensAx)
        Me.Controls.Add(Me.gbxSy0)
        Me.Controls.Add(Me.lblItemAngleZ)
        Me.Controls.Add(Me.lblItemAngleB)
        Me.Controls.Add(Me.lblItemAngleH)
        Me.Controls.Add(Me.lblItemVibZ)
        Me.Controls.Add(Me.lblItemVibB)
        Me.Controls.Add(Me.lblItemVibH)
        Me.Controls.Add(Me.lblItemSensRa)
        Me.Controls.Add(Me.lblItemVibZr)
        Me.Controls.Add(Me.lblItemVibBr)
        Me.Controls.Add(Me.lblItemVibZq)
        Me.Controls.Add(Me.lblItemVibBq)
        Me.Controls.Add(Me.lblItemVibHq)
        Me.Controls.Add(Me.lblItemVibHr)
        Me.Controls.Add(Me.gbx10104a)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.lblItemMsgNum1)
        Me.Controls.Add(Me.btnWriteMsgLen)
        Me.Controls.Add(Me.lblItemMsgNum0)
        Me.Controls.Add(Me.nudLenMsg1)
        Me.Controls.Add(Me.nudLenMsg0)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlMw)
        Me.Controls.Add(Me.lblItemLen)
        Me.Controls.Add(Me.lblItemNum)
        Me.Controls.Add(Me.lblItemWarn)
        Me.Controls.Add(Me.lblItemOpMode)
        Me.Controls.Add(Me.lblItemTempCtrl)
        Me.Controls.Add(Me.lblItemLinkVoltMd)
        Me.Controls.Add(Me.lblItemSpdCrnt)
        Me.Controls.Add(Me.lblItemPumpId)
        Me.Controls.Add(Me.lblItemSpdMd)
        Me.Controls.Add(Me.lblItemLinkCrnt)
        Me.Controls.Add(Me.lblItemTempTms)
        Me.Controls.Add(Me.lblItemAmbPeakZ)
        Me.Controls.Add(Me.lblItemTempMtr)
        Me.Controls.Add(Me.lblItemAmbPeakYb)
        Me.Controls.Add(Me.lblItemAmbCrntZM)
        Me.Controls.Add(Me.lblItemAmbPeakXb)
        Me.Controls.Add(Me.lblItemAmbCrntZP)
        Me.Controls.Add(Me.lblItemAmbPeakYh)
        Me.Controls.Add(Me.lblItemAmbPeakXh)
        Me.Controls.Add(Me.lblItemAmbCrntYbM)
        Me.Controls.Add(Me.lblItemAmbCrntXhP)
        Me.Controls.Add(Me.lblItemAmbCrntYbP)
        Me.Controls.Add(Me.lblItemAmbCrntXhM)
        Me.Controls.Add(Me.lblItemAmbCrntXbM)
        Me.Controls.Add(Me.lblItemAmbCrntYhP)
        Me.Controls.Add(Me.lblItemAmbCrntXbP)
        Me.Controls.Add(Me.lblItemAmbCrntYhM)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89DebugValue"
        Me.Text = "Debug Monitor"
        Me.pnlMw.ResumeLayout(False)
        Me.pnlMw.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.nudLenMsg0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLenMsg1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbx10104a.ResumeLayout(False)
        Me.gbxSy0.ResumeLayout(False)
        Me.gbx00008.ResumeLayout(False)
        Me.gbxE.ResumeLayout(False)
        Me.gbx10104b.ResumeLayout(False)
        Me.gbxD.ResumeLayout(False)
        Me.gbxSy1.ResumeLayout(False)
        Me.gbx70012.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

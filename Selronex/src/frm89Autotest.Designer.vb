Partial Class frm89Autotest
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxQuit = New System.Windows.Forms.GroupBox
        Me.btnQuit = New System.Windows.Forms.Button
        Me.stsInfo = New System.Windows.Forms.StatusStrip
        Me.gbxId = New System.Windows.Forms.GroupBox
        Me.lblIdAmb = New System.Windows.Forms.Label
        Me.lblItemIdAmb = New System.Windows.Forms.Label
        Me.lblIdEep = New System.Windows.Forms.Label
        Me.lblItemIdEep = New System.Windows.Forms.Label
        Me.lblIdRecog = New System.Windows.Forms.Label
        Me.lblItemIdRecog = New System.Windows.Forms.Label
        Me.lblIdMeas = New System.Windows.Forms.Label
        Me.lblItemIdMeas = New System.Windows.Forms.Label
        Me.cboInit = New System.Windows.Forms.ComboBox
        Me.lblItemInit = New System.Windows.Forms.Label
        Me.btnWriteInit = New System.Windows.Forms.Button
        Me.dgvTable = New System.Windows.Forms.DataGridView
        Me.gbxTable = New System.Windows.Forms.GroupBox
        Me.gbxInit = New System.Windows.Forms.GroupBox
        Me.lblInitNote = New System.Windows.Forms.Label
        Me.gbxSt3 = New System.Windows.Forms.GroupBox
        Me.lblSt3Bit00 = New System.Windows.Forms.Label
        Me.lblSt3Bit01 = New System.Windows.Forms.Label
        Me.lblSt3Bit02 = New System.Windows.Forms.Label
        Me.lblSt3Bit03 = New System.Windows.Forms.Label
        Me.lblSt3Bit04 = New System.Windows.Forms.Label
        Me.lblSt3Bit05 = New System.Windows.Forms.Label
        Me.lblSt3Bit06 = New System.Windows.Forms.Label
        Me.lblSt3Bit07 = New System.Windows.Forms.Label
        Me.lblSt3Bit08 = New System.Windows.Forms.Label
        Me.lblSt3Bit09 = New System.Windows.Forms.Label
        Me.lblSt3Bit10 = New System.Windows.Forms.Label
        Me.lblSt3Bit11 = New System.Windows.Forms.Label
        Me.lblSt3Bit12 = New System.Windows.Forms.Label
        Me.lblSt3Bit13 = New System.Windows.Forms.Label
        Me.lblSt3Bit14 = New System.Windows.Forms.Label
        Me.lblSt3Bit15 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit00 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit01 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit02 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit03 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit04 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit05 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit06 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit07 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit08 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit09 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit10 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit11 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit12 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit13 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit14 = New System.Windows.Forms.Label
        Me.lblItemSt3Bit15 = New System.Windows.Forms.Label
        Me.gbxSt2 = New System.Windows.Forms.GroupBox
        Me.lblSt2Bit00 = New System.Windows.Forms.Label
        Me.lblSt2Bit01 = New System.Windows.Forms.Label
        Me.lblSt2Bit02 = New System.Windows.Forms.Label
        Me.lblSt2Bit03 = New System.Windows.Forms.Label
        Me.lblSt2Bit04 = New System.Windows.Forms.Label
        Me.lblSt2Bit05 = New System.Windows.Forms.Label
        Me.lblSt2Bit06 = New System.Windows.Forms.Label
        Me.lblSt2Bit07 = New System.Windows.Forms.Label
        Me.lblSt2Bit08 = New System.Windows.Forms.Label
        Me.lblSt2Bit09 = New System.Windows.Forms.Label
        Me.lblSt2Bit10 = New System.Windows.Forms.Label
        Me.lblSt2Bit11 = New System.Windows.Forms.Label
        Me.lblSt2Bit12 = New System.Windows.Forms.Label
        Me.lblSt2Bit13 = New System.Windows.Forms.Label
        Me.lblSt2Bit14 = New System.Windows.Forms.Label
        Me.lblSt2Bit15 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit00 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit01 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit02 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit03 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit04 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit05 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit06 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit07 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit08 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit09 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit10 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit11 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit12 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit13 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit14 = New System.Windows.Forms.Label
        Me.lblItemSt2Bit15 = New System.Windows.Forms.Label
        Me.gbxSt1 = New System.Windows.Forms.GroupBox
        Me.lblSt1Bit00 = New System.Windows.Forms.Label
        Me.lblSt1Bit01 = New System.Windows.Forms.Label
        Me.lblSt1Bit02 = New System.Windows.Forms.Label
        Me.lblSt1Bit03 = New System.Windows.Forms.Label
        Me.lblSt1Bit04 = New System.Windows.Forms.Label
        Me.lblSt1Bit05 = New System.Windows.Forms.Label
        Me.lblSt1Bit06 = New System.Windows.Forms.Label
        Me.lblSt1Bit07 = New System.Windows.Forms.Label
        Me.lblSt1Bit08 = New System.Windows.Forms.Label
        Me.lblSt1Bit09 = New System.Windows.Forms.Label
        Me.lblSt1Bit10 = New System.Windows.Forms.Label
        Me.lblSt1Bit11 = New System.Windows.Forms.Label
        Me.lblSt1Bit12 = New System.Windows.Forms.Label
        Me.lblSt1Bit13 = New System.Windows.Forms.Label
        Me.lblSt1Bit14 = New System.Windows.Forms.Label
        Me.lblSt1Bit15 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit00 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit01 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit02 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit03 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit04 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit05 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit06 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit07 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit08 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit09 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit10 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit11 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit12 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit13 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit14 = New System.Windows.Forms.Label
        Me.lblItemSt1Bit15 = New System.Windows.Forms.Label
        Me.gbxSt0 = New System.Windows.Forms.GroupBox
        Me.lblSt0Bit00 = New System.Windows.Forms.Label
        Me.lblSt0Bit01 = New System.Windows.Forms.Label
        Me.lblSt0Bit02 = New System.Windows.Forms.Label
        Me.lblSt0Bit03 = New System.Windows.Forms.Label
        Me.lblSt0Bit04 = New System.Windows.Forms.Label
        Me.lblSt0Bit05 = New System.Windows.Forms.Label
        Me.lblSt0Bit06 = New System.Windows.Forms.Label
        Me.lblSt0Bit07 = New System.Windows.Forms.Label
        Me.lblSt0Bit08 = New System.Windows.Forms.Label
        Me.lblSt0Bit09 = New System.Windows.Forms.Label
        Me.lblSt0Bit10 = New System.Windows.Forms.Label
        Me.lblSt0Bit11 = New System.Windows.Forms.Label
        Me.lblSt0Bit12 = New System.Windows.Forms.Label
        Me.lblSt0Bit13 = New System.Windows.Forms.Label
        Me.lblSt0Bit14 = New System.Windows.Forms.Label
        Me.lblSt0Bit15 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit00 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit01 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit02 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit03 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit04 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit05 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit06 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit07 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit08 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit09 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit10 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit11 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit12 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit13 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit14 = New System.Windows.Forms.Label
        Me.lblItemSt0Bit15 = New System.Windows.Forms.Label
        Me.gbxStep = New System.Windows.Forms.GroupBox
        Me.lblStepBit00 = New System.Windows.Forms.Label
        Me.lblStepBit01 = New System.Windows.Forms.Label
        Me.lblStepBit02 = New System.Windows.Forms.Label
        Me.lblStepBit03 = New System.Windows.Forms.Label
        Me.lblStepBit04 = New System.Windows.Forms.Label
        Me.lblStepBit05 = New System.Windows.Forms.Label
        Me.lblStepBit06 = New System.Windows.Forms.Label
        Me.lblStepBit07 = New System.Windows.Forms.Label
        Me.lblStepBit08 = New System.Windows.Forms.Label
        Me.lblStepBit09 = New System.Windows.Forms.Label
        Me.lblStepBit10 = New System.Windows.Forms.Label
        Me.lblStepBit11 = New System.Windows.Forms.Label
        Me.lblStepBit12 = New System.Windows.Forms.Label
        Me.lblStepBit13 = New System.Windows.Forms.Label
        Me.lblStepBit14 = New System.Windows.Forms.Label
        Me.lblStepBit15 = New System.Windows.Forms.Label
        Me.lblItemStepBit00 = New System.Windows.Forms.Label
        Me.lblItemStepBit01 = New System.Windows.Forms.Label
        Me.lblItemStepBit02 = New System.Windows.Forms.Label
        Me.lblItemStepBit03 = New System.Windows.Forms.Label
        Me.lblItemStepBit04 = New System.Windows.Forms.Label
        Me.lblItemStepBit05 = New System.Windows.Forms.Label
        Me.lblItemStepBit06 = New System.Windows.Forms.Label
        Me.lblItemStepBit07 = New System.Windows.Forms.Label
        Me.lblItemStepBit08 = New System.Windows.Forms.Label
        Me.lblItemStepBit09 = New System.Windows.Forms.Label
        Me.lblItemStepBit10 = New System.Windows.Forms.Label
        Me.lblItemStepBit11 = New System.Windows.Forms.Label
        Me.lblItemStepBit12 = New System.Windows.Forms.Label
        Me.lblItemStepBit13 = New System.Windows.Forms.Label
        Me.lblItemStepBit14 = New System.Windows.Forms.Label
        Me.lblItemStepBit15 = New System.Windows.Forms.Label
        Me.gbxQuit.SuspendLayout()
        Me.gbxId.SuspendLayout()
        CType(Me.dgvTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTable.SuspendLayout()
        Me.gbxInit.SuspendLayout()
        Me.gbxSt3.SuspendLayout()
        Me.gbxSt2.SuspendLayout()
        Me.gbxSt1.SuspendLayout()
        Me.gbxSt0.SuspendLayout()
        Me.gbxStep.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(636, 275)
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
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 570)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stsInfo.Size = New System.Drawing.Size(714, 22)
        Me.stsInfo.TabIndex = 8
        '
        'gbxId
        '
        Me.gbxId.Controls.Add(Me.lblIdAmb)
        Me.gbxId.Controls.Add(Me.lblItemIdAmb)
        Me.gbxId.Controls.Add(Me.lblIdEep)
        Me.gbxId.Controls.Add(Me.lblItemIdEep)
        Me.gbxId.Controls.Add(Me.lblIdRecog)
        Me.gbxId.Controls.Add(Me.lblItemIdRecog)
        Me.gbxId.Controls.Add(Me.lblIdMeas)
        Me.gbxId.Controls.Add(Me.lblItemIdMeas)
        Me.gbxId.Location = New System.Drawing.Point(355, 290)
        Me.gbxId.Name = "gbxId"
        Me.gbxId.Size = New System.Drawing.Size(176, 130)
        Me.gbxId.TabIndex = 6
        Me.gbxId.TabStop = False
        Me.gbxId.Text = "Pump Identification"
        '
        'lblIdAmb
        '
        Me.lblIdAmb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdAmb.Location = New System.Drawing.Point(100, 91)
        Me.lblIdAmb.Name = "lblIdAmb"
        Me.lblIdAmb.Size = New System.Drawing.Size(60, 23)
        Me.lblIdAmb.TabIndex = 7
        '
        'lblItemIdAmb
        '
        Me.lblItemIdAmb.AutoSize = True
        Me.lblItemIdAmb.Location = New System.Drawing.Point(10, 94)
        Me.lblItemIdAmb.Name = "lblItemIdAmb"
        Me.lblItemIdAmb.Size = New System.Drawing.Size(76, 15)
        Me.lblItemIdAmb.TabIndex = 6
        Me.lblItemIdAmb.Text = "AMB Control"
        '
        'lblIdEep
        '
        Me.lblIdEep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdEep.Location = New System.Drawing.Point(100, 69)
        Me.lblIdEep.Name = "lblIdEep"
        Me.lblIdEep.Size = New System.Drawing.Size(60, 23)
        Me.lblIdEep.TabIndex = 5
        '
        'lblItemIdEep
        '
        Me.lblItemIdEep.AutoSize = True
        Me.lblItemIdEep.Location = New System.Drawing.Point(10, 72)
        Me.lblItemIdEep.Name = "lblItemIdEep"
        Me.lblItemIdEep.Size = New System.Drawing.Size(53, 15)
        Me.lblItemIdEep.TabIndex = 4
        Me.lblItemIdEep.Text = "EEPROM"
        '
        'lblIdRecog
        '
        Me.lblIdRecog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdRecog.Location = New System.Drawing.Point(100, 47)
        Me.lblIdRecog.Name = "lblIdRecog"
        Me.lblIdRecog.Size = New System.Drawing.Size(60, 23)
        Me.lblIdRecog.TabIndex = 3
        '
        'lblItemIdRecog
        '
        Me.lblItemIdRecog.AutoSize = True
        Me.lblItemIdRecog.Location = New System.Drawing.Point(10, 50)
        Me.lblItemIdRecog.Name = "lblItemIdRecog"
        Me.lblItemIdRecog.Size = New System.Drawing.Size(68, 15)
        Me.lblItemIdRecog.TabIndex = 2
        Me.lblItemIdRecog.Text = "Recognized"
        '
        'lblIdMeas
        '
        Me.lblIdMeas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdMeas.Location = New System.Drawing.Point(100, 25)
        Me.lblIdMeas.Name = "lblIdMeas"
        Me.lblIdMeas.Size = New System.Drawing.Size(60, 23)
        Me.lblIdMeas.TabIndex = 1
        '
        'lblItemIdMeas
        '
        Me.lblItemIdMeas.AutoSize = True
        Me.lblItemIdMeas.Location = New System.Drawing.Point(10, 28)
        Me.lblItemIdMeas.Name = "lblItemIdMeas"
        Me.lblItemIdMeas.Size = New System.Drawing.Size(59, 15)
        Me.lblItemIdMeas.TabIndex = 0
        Me.lblItemIdMeas.Text = "Measured"
        '
        'cboInit
        '
        Me.cboInit.FormattingEnabled = True
        Me.cboInit.Location = New System.Drawing.Point(100, 50)
        Me.cboInit.Name = "cboInit"
        Me.cboInit.Size = New System.Drawing.Size(60, 23)
        Me.cboInit.TabIndex = 2
        '
        'lblItemInit
        '
        Me.lblItemInit.AutoSize = True
        Me.lblItemInit.Location = New System.Drawing.Point(10, 53)
        Me.lblItemInit.Name = "lblItemInit"
        Me.lblItemInit.Size = New System.Drawing.Size(53, 15)
        Me.lblItemInit.TabIndex = 1
        Me.lblItemInit.Text = "Pump ID"
        '
        'btnWriteInit
        '
        Me.btnWriteInit.Location = New System.Drawing.Point(100, 80)
        Me.btnWriteInit.Name = "btnWriteInit"
        Me.btnWriteInit.Size = New System.Drawing.Size(60, 25)
        Me.btnWriteInit.TabIndex = 3
        Me.btnWriteInit.Text = "Initialize"
        Me.btnWriteInit.UseVisualStyleBackColor = True
        '
        'dgvTable
        '
        Me.dgvTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTable.Location = New System.Drawing.Point(10, 20)
        Me.dgvTable.Name = "dgvTable"
        Me.dgvTable.RowTemplate.Height = 21
        Me.dgvTable.Size = New System.Drawing.Size(303, 239)
        Me.dgvTable.TabIndex = 0
        '
        'gbxTable
        '
        Me.gbxTable.Controls.Add(Me.dgvTable)
        Me.gbxTable.Location = New System.Drawing.Point(5, 290)
        Me.gbxTable.Name = "gbxTable"
        Me.gbxTable.Size = New System.Drawing.Size(351, 270)
        Me.gbxTable.TabIndex = 5
        Me.gbxTable.TabStop = False
        Me.gbxTable.Text = "Pump ID Table"
        '
        'gbxInit
        '
        Me.gbxInit.Controls.Add(Me.lblInitNote)
        Me.gbxInit.Controls.Add(Me.btnWriteInit)
        Me.gbxInit.Controls.Add(Me.cboInit)
        Me.gbxInit.Controls.Add(Me.lblItemInit)
        Me.gbxInit.Location = New System.Drawing.Point(355, 440)
        Me.gbxInit.Name = "gbxInit"
        Me.gbxInit.Size = New System.Drawing.Size(176, 120)
        Me.gbxInit.TabIndex = 7
        Me.gbxInit.TabStop = False
        Me.gbxInit.Text = "EEPROM Initialization"
        '
        'lblInitNote
        '
        Me.lblInitNote.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblInitNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInitNote.Location = New System.Drawing.Point(10, 20)
        Me.lblInitNote.Name = "lblInitNote"
        Me.lblInitNote.Size = New System.Drawing.Size(155, 20)
        Me.lblInitNote.TabIndex = 0
        Me.lblInitNote.Text = "Available Only Autotest"
        Me.lblInitNote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.gbxSt3.Location = New System.Drawing.Point(530, 5)
        Me.gbxSt3.Name = "gbxSt3"
        Me.gbxSt3.Size = New System.Drawing.Size(176, 270)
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
        Me.gbxSt2.Location = New System.Drawing.Point(355, 5)
        Me.gbxSt2.Name = "gbxSt2"
        Me.gbxSt2.Size = New System.Drawing.Size(176, 270)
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
        Me.gbxSt1.Location = New System.Drawing.Point(180, 5)
        Me.gbxSt1.Name = "gbxSt1"
        Me.gbxSt1.Size = New System.Drawing.Size(176, 270)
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
        Me.gbxSt0.Size = New System.Drawing.Size(176, 270)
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
        'gbxStep
        '
        Me.gbxStep.Controls.Add(Me.lblStepBit00)
        Me.gbxStep.Controls.Add(Me.lblStepBit01)
        Me.gbxStep.Controls.Add(Me.lblStepBit02)
        Me.gbxStep.Controls.Add(Me.lblStepBit03)
        Me.gbxStep.Controls.Add(Me.lblStepBit04)
        Me.gbxStep.Controls.Add(Me.lblStepBit05)
        Me.gbxStep.Controls.Add(Me.lblStepBit06)
        Me.gbxStep.Controls.Add(Me.lblStepBit07)
        Me.gbxStep.Controls.Add(Me.lblStepBit08)
        Me.gbxStep.Controls.Add(Me.lblStepBit09)
        Me.gbxStep.Controls.Add(Me.lblStepBit10)
        Me.gbxStep.Controls.Add(Me.lblStepBit11)
        Me.gbxStep.Controls.Add(Me.lblStepBit12)
        Me.gbxStep.Controls.Add(Me.lblStepBit13)
        Me.gbxStep.Controls.Add(Me.lblStepBit14)
        Me.gbxStep.Controls.Add(Me.lblStepBit15)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit00)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit01)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit02)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit03)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit04)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit05)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit06)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit07)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit08)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit09)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit10)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit11)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit12)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit13)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit14)
        Me.gbxStep.Controls.Add(Me.lblItemStepBit15)
        Me.gbxStep.Location = New System.Drawing.Point(530, 290)
        Me.gbxStep.Name = "gbxStep"
        Me.gbxStep.Size = New System.Drawing.Size(176, 270)
        Me.gbxStep.TabIndex = 9
        Me.gbxStep.TabStop = False
        Me.gbxStep.Text = "Step"
        Me.gbxStep.Visible = False
        '
        'lblStepBit00
        '
        Me.lblStepBit00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit00.Location = New System.Drawing.Point(10, 245)
        Me.lblStepBit00.Name = "lblStepBit00"
        Me.lblStepBit00.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit00.TabIndex = 30
        '
        'lblStepBit01
        '
        Me.lblStepBit01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit01.Location = New System.Drawing.Point(10, 230)
        Me.lblStepBit01.Name = "lblStepBit01"
        Me.lblStepBit01.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit01.TabIndex = 28
        '
        'lblStepBit02
        '
        Me.lblStepBit02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit02.Location = New System.Drawing.Point(10, 215)
        Me.lblStepBit02.Name = "lblStepBit02"
        Me.lblStepBit02.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit02.TabIndex = 26
        '
        'lblStepBit03
        '
        Me.lblStepBit03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit03.Location = New System.Drawing.Point(10, 200)
        Me.lblStepBit03.Name = "lblStepBit03"
        Me.lblStepBit03.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit03.TabIndex = 24
        '
        'lblStepBit04
        '
        Me.lblStepBit04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit04.Location = New System.Drawing.Point(10, 185)
        Me.lblStepBit04.Name = "lblStepBit04"
        Me.lblStepBit04.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit04.TabIndex = 22
        '
        'lblStepBit05
        '
        Me.lblStepBit05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit05.Location = New System.Drawing.Point(10, 170)
        Me.lblStepBit05.Name = "lblStepBit05"
        Me.lblStepBit05.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit05.TabIndex = 20
        '
        'lblStepBit06
        '
        Me.lblStepBit06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit06.Location = New System.Drawing.Point(10, 155)
        Me.lblStepBit06.Name = "lblStepBit06"
        Me.lblStepBit06.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit06.TabIndex = 18
        '
        'lblStepBit07
        '
        Me.lblStepBit07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit07.Location = New System.Drawing.Point(10, 140)
        Me.lblStepBit07.Name = "lblStepBit07"
        Me.lblStepBit07.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit07.TabIndex = 16
        '
        'lblStepBit08
        '
        Me.lblStepBit08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit08.Location = New System.Drawing.Point(10, 125)
        Me.lblStepBit08.Name = "lblStepBit08"
        Me.lblStepBit08.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit08.TabIndex = 14
        '
        'lblStepBit09
        '
        Me.lblStepBit09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit09.Location = New System.Drawing.Point(10, 110)
        Me.lblStepBit09.Name = "lblStepBit09"
        Me.lblStepBit09.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit09.TabIndex = 12
        '
        'lblStepBit10
        '
        Me.lblStepBit10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit10.Location = New System.Drawing.Point(10, 95)
        Me.lblStepBit10.Name = "lblStepBit10"
        Me.lblStepBit10.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit10.TabIndex = 10
        '
        'lblStepBit11
        '
        Me.lblStepBit11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit11.Location = New System.Drawing.Point(10, 80)
        Me.lblStepBit11.Name = "lblStepBit11"
        Me.lblStepBit11.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit11.TabIndex = 8
        '
        'lblStepBit12
        '
        Me.lblStepBit12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit12.Location = New System.Drawing.Point(10, 65)
        Me.lblStepBit12.Name = "lblStepBit12"
        Me.lblStepBit12.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit12.TabIndex = 6
        '
        'lblStepBit13
        '
        Me.lblStepBit13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit13.Location = New System.Drawing.Point(10, 50)
        Me.lblStepBit13.Name = "lblStepBit13"
        Me.lblStepBit13.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit13.TabIndex = 4
        '
        'lblStepBit14
        '
        Me.lblStepBit14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit14.Location = New System.Drawing.Point(10, 35)
        Me.lblStepBit14.Name = "lblStepBit14"
        Me.lblStepBit14.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit14.TabIndex = 2
        '
        'lblStepBit15
        '
        Me.lblStepBit15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStepBit15.Location = New System.Drawing.Point(10, 20)
        Me.lblStepBit15.Name = "lblStepBit15"
        Me.lblStepBit15.Size = New System.Drawing.Size(16, 17)
        Me.lblStepBit15.TabIndex = 0
        '
        'lblItemStepBit00
        '
        Me.lblItemStepBit00.AutoSize = True
        Me.lblItemStepBit00.Location = New System.Drawing.Point(25, 245)
        Me.lblItemStepBit00.Name = "lblItemStepBit00"
        Me.lblItemStepBit00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit00.TabIndex = 31
        Me.lblItemStepBit00.Text = "00"
        '
        'lblItemStepBit01
        '
        Me.lblItemStepBit01.AutoSize = True
        Me.lblItemStepBit01.Location = New System.Drawing.Point(25, 230)
        Me.lblItemStepBit01.Name = "lblItemStepBit01"
        Me.lblItemStepBit01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit01.TabIndex = 29
        Me.lblItemStepBit01.Text = "01"
        '
        'lblItemStepBit02
        '
        Me.lblItemStepBit02.AutoSize = True
        Me.lblItemStepBit02.Location = New System.Drawing.Point(25, 215)
        Me.lblItemStepBit02.Name = "lblItemStepBit02"
        Me.lblItemStepBit02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit02.TabIndex = 27
        Me.lblItemStepBit02.Text = "02"
        '
        'lblItemStepBit03
        '
        Me.lblItemStepBit03.AutoSize = True
        Me.lblItemStepBit03.Location = New System.Drawing.Point(25, 200)
        Me.lblItemStepBit03.Name = "lblItemStepBit03"
        Me.lblItemStepBit03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit03.TabIndex = 25
        Me.lblItemStepBit03.Text = "03"
        '
        'lblItemStepBit04
        '
        Me.lblItemStepBit04.AutoSize = True
        Me.lblItemStepBit04.Location = New System.Drawing.Point(25, 185)
        Me.lblItemStepBit04.Name = "lblItemStepBit04"
        Me.lblItemStepBit04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit04.TabIndex = 23
        Me.lblItemStepBit04.Text = "04"
        '
        'lblItemStepBit05
        '
        Me.lblItemStepBit05.AutoSize = True
        Me.lblItemStepBit05.Location = New System.Drawing.Point(25, 170)
        Me.lblItemStepBit05.Name = "lblItemStepBit05"
        Me.lblItemStepBit05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit05.TabIndex = 21
        Me.lblItemStepBit05.Text = "05"
        '
        'lblItemStepBit06
        '
        Me.lblItemStepBit06.AutoSize = True
        Me.lblItemStepBit06.Location = New System.Drawing.Point(25, 155)
        Me.lblItemStepBit06.Name = "lblItemStepBit06"
        Me.lblItemStepBit06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit06.TabIndex = 19
        Me.lblItemStepBit06.Text = "06"
        '
        'lblItemStepBit07
        '
        Me.lblItemStepBit07.AutoSize = True
        Me.lblItemStepBit07.Location = New System.Drawing.Point(25, 140)
        Me.lblItemStepBit07.Name = "lblItemStepBit07"
        Me.lblItemStepBit07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit07.TabIndex = 17
        Me.lblItemStepBit07.Text = "07"
        '
        'lblItemStepBit08
        '
        Me.lblItemStepBit08.AutoSize = True
        Me.lblItemStepBit08.Location = New System.Drawing.Point(25, 125)
        Me.lblItemStepBit08.Name = "lblItemStepBit08"
        Me.lblItemStepBit08.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit08.TabIndex = 15
        Me.lblItemStepBit08.Text = "08"
        '
        'lblItemStepBit09
        '
        Me.lblItemStepBit09.AutoSize = True
        Me.lblItemStepBit09.Location = New System.Drawing.Point(25, 110)
        Me.lblItemStepBit09.Name = "lblItemStepBit09"
        Me.lblItemStepBit09.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit09.TabIndex = 13
        Me.lblItemStepBit09.Text = "09"
        '
        'lblItemStepBit10
        '
        Me.lblItemStepBit10.AutoSize = True
        Me.lblItemStepBit10.Location = New System.Drawing.Point(25, 95)
        Me.lblItemStepBit10.Name = "lblItemStepBit10"
        Me.lblItemStepBit10.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit10.TabIndex = 11
        Me.lblItemStepBit10.Text = "10"
        '
        'lblItemStepBit11
        '
        Me.lblItemStepBit11.AutoSize = True
        Me.lblItemStepBit11.Location = New System.Drawing.Point(25, 80)
        Me.lblItemStepBit11.Name = "lblItemStepBit11"
        Me.lblItemStepBit11.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit11.TabIndex = 9
        Me.lblItemStepBit11.Text = "11"
        '
        'lblItemStepBit12
        '
        Me.lblItemStepBit12.AutoSize = True
        Me.lblItemStepBit12.Location = New System.Drawing.Point(25, 65)
        Me.lblItemStepBit12.Name = "lblItemStepBit12"
        Me.lblItemStepBit12.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit12.TabIndex = 7
        Me.lblItemStepBit12.Text = "12"
        '
        'lblItemStepBit13
        '
        Me.lblItemStepBit13.AutoSize = True
        Me.lblItemStepBit13.Location = New System.Drawing.Point(25, 50)
        Me.lblItemStepBit13.Name = "lblItemStepBit13"
        Me.lblItemStepBit13.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit13.TabIndex = 5
        Me.lblItemStepBit13.Text = "13"
        '
        'lblItemStepBit14
        '
        Me.lblItemStepBit14.AutoSize = True
        Me.lblItemStepBit14.Location = New System.Drawing.Point(25, 35)
        Me.lblItemStepBit14.Name = "lblItemStepBit14"
        Me.lblItemStepBit14.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit14.TabIndex = 3
        Me.lblItemStepBit14.Text = "14"
        '
        'lblItemStepBit15
        '
        Me.lblItemStepBit15.AutoSize = True
        Me.lblItemStepBit15.Location = New System.Drawing.Point(25, 20)
        Me.lblItemStepBit15.Name = "lblItemStepBit15"
        Me.lblItemStepBit15.Size = New System.Drawing.Size(19, 15)
        Me.lblItemStepBit15.TabIndex = 1
        Me.lblItemStepBit15.Text = "15"
        '
        'frm89Autotest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 592)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.gbxStep)
        Me.Controls.Add(Me.gbxInit)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbxId)
        Me.Controls.Add(Me.gbxTable)
        Me.Controls.Add(Me.gbxSt3)
        Me.Controls.Add(Me.gbxSt2)
        Me.Controls.Add(Me.gbxSt1)
        Me.Controls.Add(Me.gbxSt0)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm89Autotest"
        Me.Text = "Autotest"
        Me.gbxQuit.ResumeLayout(False)
        Me.gbxId.ResumeLayout(False)
        Me.gbxId.PerformLayout()
        CType(Me.dgvTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTable.ResumeLayout(False)
        Me.gbxInit.ResumeLayout(False)
        Me.gbxInit.PerformLayout()
        Me.gbxSt3.ResumeLayout(False)
        Me.gbxSt3.PerformLayout()
        Me.gbxSt2.ResumeLayout(False)
        Me.gbxSt2.PerformLayout()
        Me.gbxSt1.ResumeLayout(False)
        Me.gbxSt1.PerformLayout()
        Me.gbxSt0.ResumeLayout(False)
        Me.gbxSt0.PerformLayout()
        Me.gbxStep.ResumeLayout(False)
        Me.gbxStep.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

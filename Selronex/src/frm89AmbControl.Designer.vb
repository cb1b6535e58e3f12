Partial Class frm89AmbControl
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.stsInfo = New System.Windows.Forms.StatusStrip
        Me.gbxTestbox = New System.Windows.Forms.GroupBox
        Me.dgvTestbox = New System.Windows.Forms.DataGridView
        Me.btnTestBoxDetails = New System.Windows.Forms.Button
        Me.btnReadTestbox = New System.Windows.Forms.Button
        Me.btnWriteTestbox = New System.Windows.Forms.Button
        Me.btnSelectTestboxFile = New System.Windows.Forms.Button
        Me.cboTestboxHistory = New System.Windows.Forms.ComboBox
        Me.txtTestboxFile = New System.Windows.Forms.TextBox
        Me.lblItemTestboxHistory = New System.Windows.Forms.Label
        Me.lblItemTestboxFile = New System.Windows.Forms.Label
        Me.gbxAmbControl = New System.Windows.Forms.GroupBox
        Me.lblMs = New System.Windows.Forms.Label
        Me.nudTouchAndGo = New System.Windows.Forms.NumericUpDown
        Me.btnAmbTouchAndGo = New System.Windows.Forms.Button
        Me.lblLevCtrlNote = New System.Windows.Forms.Label
        Me.btnAmbDelevitate = New System.Windows.Forms.Button
        Me.btnAmbLevitate = New System.Windows.Forms.Button
        Me.gbxQuit = New System.Windows.Forms.GroupBox
        Me.btnQuit = New System.Windows.Forms.Button
        Me.gbxTun = New System.Windows.Forms.GroupBox
        Me.chkTunEep = New System.Windows.Forms.CheckBox
        Me.btnWriteTun = New System.Windows.Forms.Button
        Me.btnReadTun = New System.Windows.Forms.Button
        Me.gbxTunMr = New System.Windows.Forms.GroupBox
        Me.lblItemMr = New System.Windows.Forms.Label
        Me.lblMrZ = New System.Windows.Forms.Label
        Me.lblMrYb = New System.Windows.Forms.Label
        Me.lblMrXb = New System.Windows.Forms.Label
        Me.lblMrYh = New System.Windows.Forms.Label
        Me.lblMrXh = New System.Windows.Forms.Label
        Me.chkTunAuto = New System.Windows.Forms.CheckBox
        Me.chkTunCtrl = New System.Windows.Forms.CheckBox
        Me.gbxTunCtrl = New System.Windows.Forms.GroupBox
        Me.btnTunCtrlSet = New System.Windows.Forms.Button
        Me.nudTunCtrl = New System.Windows.Forms.NumericUpDown
        Me.lblItemTunCtrl = New System.Windows.Forms.Label
        Me.cboTunCtrl = New System.Windows.Forms.ComboBox
        Me.chkTunAdj = New System.Windows.Forms.CheckBox
        Me.lblItemTunZ = New System.Windows.Forms.Label
        Me.lblItemTunYb = New System.Windows.Forms.Label
        Me.lblItemTunXb = New System.Windows.Forms.Label
        Me.lblItemTunYh = New System.Windows.Forms.Label
        Me.lblItemTunXh = New System.Windows.Forms.Label
        Me.gbxTunAdj = New System.Windows.Forms.GroupBox
        Me.nudAdjZ = New System.Windows.Forms.NumericUpDown
        Me.nudAdjYb = New System.Windows.Forms.NumericUpDown
        Me.nudAdjXb = New System.Windows.Forms.NumericUpDown
        Me.nudAdjYh = New System.Windows.Forms.NumericUpDown
        Me.nudAdjXh = New System.Windows.Forms.NumericUpDown
        Me.lblItemAdj = New System.Windows.Forms.Label
        Me.gbxTunGain = New System.Windows.Forms.GroupBox
        Me.lblItemGain = New System.Windows.Forms.Label
        Me.lblItemSync = New System.Windows.Forms.Label
        Me.chkSyncZ = New System.Windows.Forms.CheckBox
        Me.chkSyncYb = New System.Windows.Forms.CheckBox
        Me.chkSyncXb = New System.Windows.Forms.CheckBox
        Me.chkSyncYh = New System.Windows.Forms.CheckBox
        Me.chkSyncXh = New System.Windows.Forms.CheckBox
        Me.nudGainZ = New System.Windows.Forms.NumericUpDown
        Me.nudGainYb = New System.Windows.Forms.NumericUpDown
        Me.nudGainXb = New System.Windows.Forms.NumericUpDown
        Me.nudGainYh = New System.Windows.Forms.NumericUpDown
        Me.nudGainXh = New System.Windows.Forms.NumericUpDown
        Me.gbxTestCrnt = New System.Windows.Forms.GroupBox
        Me.btnWriteTestBoxOff = New System.Windows.Forms.Button
        Me.btnWriteTestBoxOn = New System.Windows.Forms.Button
        Me.lblItemCrntCmd = New System.Windows.Forms.Label
        Me.lblItemCrntOffset = New System.Windows.Forms.Label
        Me.lblItemCrntZ = New System.Windows.Forms.Label
        Me.lblItemCrntYb = New System.Windows.Forms.Label
        Me.lblItemCrntXb = New System.Windows.Forms.Label
        Me.lblItemCrntYh = New System.Windows.Forms.Label
        Me.lblItemCrntXh = New System.Windows.Forms.Label
        Me.btnReadTestCrnt = New System.Windows.Forms.Button
        Me.btnWriteTestCrnt = New System.Windows.Forms.Button
        Me.nudCrntCmdZ = New System.Windows.Forms.NumericUpDown
        Me.nudCrntCmdYb = New System.Windows.Forms.NumericUpDown
        Me.nudCrntCmdXb = New System.Windows.Forms.NumericUpDown
        Me.nudCrntCmdYh = New System.Windows.Forms.NumericUpDown
        Me.nudCrntCmdXh = New System.Windows.Forms.NumericUpDown
        Me.nudCrntOffsetZ = New System.Windows.Forms.NumericUpDown
        Me.nudCrntOffsetYb = New System.Windows.Forms.NumericUpDown
        Me.nudCrntOffsetXb = New System.Windows.Forms.NumericUpDown
        Me.nudCrntOffsetYh = New System.Windows.Forms.NumericUpDown
        Me.nudCrntOffsetXh = New System.Windows.Forms.NumericUpDown
        Me.pnlCommand = New System.Windows.Forms.Panel
        Me.gbxCmd1 = New System.Windows.Forms.GroupBox
        Me.lblCmd1 = New System.Windows.Forms.Label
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
        Me.gbxCmd0 = New System.Windows.Forms.GroupBox
        Me.lblCmd0 = New System.Windows.Forms.Label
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
        Me.btnWriteCmd = New System.Windows.Forms.Button
        Me.lblTunPosMinXh = New System.Windows.Forms.Label
        Me.lblTunPosMinYh = New System.Windows.Forms.Label
        Me.lblTunPosMinXb = New System.Windows.Forms.Label
        Me.lblTunPosMinYb = New System.Windows.Forms.Label
        Me.lblTunPosMinZ = New System.Windows.Forms.Label
        Me.lblTunPosMaxXh = New System.Windows.Forms.Label
        Me.lblTunPosMaxYh = New System.Windows.Forms.Label
        Me.lblTunPosMaxXb = New System.Windows.Forms.Label
        Me.lblTunPosMaxYb = New System.Windows.Forms.Label
        Me.lblTunPosMaxZ = New System.Windows.Forms.Label
        Me.lblItemTunPosXh = New System.Windows.Forms.Label
        Me.lblItemTunPosYh = New System.Windows.Forms.Label
        Me.lblItemTunPosXb = New System.Windows.Forms.Label
        Me.lblItemTunPosYb = New System.Windows.Forms.Label
        Me.lblItemTunPosZ = New System.Windows.Forms.Label
        Me.lblItemTunPosMin = New System.Windows.Forms.Label
        Me.lblItemTunPosMax = New System.Windows.Forms.Label
        Me.lblTunPosMrXh = New System.Windows.Forms.Label
        Me.lblTunPosMrYh = New System.Windows.Forms.Label
        Me.lblTunPosMrXb = New System.Windows.Forms.Label
        Me.lblTunPosMrYb = New System.Windows.Forms.Label
        Me.lblTunPosMrZ = New System.Windows.Forms.Label
        Me.lblItemTunPosMr = New System.Windows.Forms.Label
        Me.btnTunPosUpdate = New System.Windows.Forms.Button
        Me.gbxTunPos = New System.Windows.Forms.GroupBox
        Me.gbxTestbox.SuspendLayout()
        CType(Me.dgvTestbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxAmbControl.SuspendLayout()
        CType(Me.nudTouchAndGo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.gbxTun.SuspendLayout()
        Me.gbxTunMr.SuspendLayout()
        Me.gbxTunCtrl.SuspendLayout()
        CType(Me.nudTunCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTunAdj.SuspendLayout()
        CType(Me.nudAdjZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAdjYb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAdjXb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAdjYh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAdjXh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTunGain.SuspendLayout()
        CType(Me.nudGainZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGainYb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGainXb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGainYh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGainXh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTestCrnt.SuspendLayout()
        CType(Me.nudCrntCmdZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntCmdYb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntCmdXb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntCmdYh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntCmdXh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntOffsetZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntOffsetYb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntOffsetXb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntOffsetYh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCrntOffsetXh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCommand.SuspendLayout()
        Me.gbxCmd1.SuspendLayout()
        Me.gbxCmd0.SuspendLayout()
        Me.gbxTunPos.SuspendLayout()
        Me.SuspendLayout()
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 630)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(894, 22)
        Me.stsInfo.TabIndex = 7
        Me.stsInfo.Text = "StatusStrip1"
        '
        'gbxTestbox
        '
        Me.gbxTestbox.Controls.Add(Me.dgvTestbox)
        Me.gbxTestbox.Controls.Add(Me.btnTestBoxDetails)
        Me.gbxTestbox.Controls.Add(Me.btnReadTestbox)
        Me.gbxTestbox.Controls.Add(Me.btnWriteTestbox)
        Me.gbxTestbox.Controls.Add(Me.btnSelectTestboxFile)
        Me.gbxTestbox.Controls.Add(Me.cboTestboxHistory)
        Me.gbxTestbox.Controls.Add(Me.txtTestboxFile)
        Me.gbxTestbox.Controls.Add(Me.lblItemTestboxHistory)
        Me.gbxTestbox.Controls.Add(Me.lblItemTestboxFile)
        Me.gbxTestbox.Location = New System.Drawing.Point(5, 285)
        Me.gbxTestbox.Name = "gbxTestbox"
        Me.gbxTestbox.Size = New System.Drawing.Size(715, 345)
        Me.gbxTestbox.TabIndex = 2
        Me.gbxTestbox.TabStop = False
        Me.gbxTestbox.Text = "Testbox"
        '
        'dgvTestbox
        '
        Me.dgvTestbox.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTestbox.Location = New System.Drawing.Point(15, 80)
        Me.dgvTestbox.Name = "dgvTestbox"
        Me.dgvTestbox.RowTemplate.Height = 21
        Me.dgvTestbox.Size = New System.Drawing.Size(685, 256)
        Me.dgvTestbox.TabIndex = 10
        '
        'btnTestBoxDetails
        '
        Me.btnTestBoxDetails.Location = New System.Drawing.Point(645, 45)
        Me.btnTestBoxDetails.Name = "btnTestBoxDetails"
        Me.btnTestBoxDetails.Size = New System.Drawing.Size(60, 25)
        Me.btnTestBoxDetails.TabIndex = 7
        Me.btnTestBoxDetails.Text = "Details"
        Me.btnTestBoxDetails.UseVisualStyleBackColor = True
        '
        'btnReadTestbox
        '
        Me.btnReadTestbox.Location = New System.Drawing.Point(405, 18)
        Me.btnReadTestbox.Name = "btnReadTestbox"
        Me.btnReadTestbox.Size = New System.Drawing.Size(60, 25)
        Me.btnReadTestbox.TabIndex = 3
        Me.btnReadTestbox.Text = "Read"
        Me.btnReadTestbox.UseVisualStyleBackColor = True
        '
        'btnWriteTestbox
        '
        Me.btnWriteTestbox.Location = New System.Drawing.Point(370, 45)
        Me.btnWriteTestbox.Name = "btnWriteTestbox"
        Me.btnWriteTestbox.Size = New System.Drawing.Size(60, 25)
        Me.btnWriteTestbox.TabIndex = 6
        Me.btnWriteTestbox.Text = "Write"
        Me.btnWriteTestbox.UseVisualStyleBackColor = True
        '
        'btnSelectTestboxFile
        '
        Me.btnSelectTestboxFile.Location = New System.Drawing.Point(370, 20)
        Me.btnSelectTestboxFile.Name = "btnSelectTestboxFile"
        Me.btnSelectTestboxFile.Size = New System.Drawing.Size(27, 23)
        Me.btnSelectTestboxFile.TabIndex = 2
        Me.btnSelectTestboxFile.Text = "..."
        Me.btnSelectTestboxFile.UseVisualStyleBackColor = True
        '
        'cboTestboxHistory
        '
        Me.cboTestboxHistory.FormattingEnabled = True
        Me.cboTestboxHistory.Location = New System.Drawing.Point(70, 45)
        Me.cboTestboxHistory.Name = "cboTestboxHistory"
        Me.cboTestboxHistory.Size = New System.Drawing.Size(300, 23)
        Me.cboTestboxHistory.TabIndex = 5
        '
        'txtTestboxFile
        '
        Me.txtTestboxFile.Location = New System.Drawing.Point(70, 20)
        Me.txtTestboxFile.Name = "txtTestboxFile"
        Me.txtTestboxFile.Size = New System.Drawing.Size(300, 23)
        Me.txtTestboxFile.TabIndex = 1
        '
        'lblItemTestboxHistory
        '
        Me.lblItemTestboxHistory.AutoSize = True
        Me.lblItemTestboxHistory.Location = New System.Drawing.Point(15, 48)
        Me.lblItemTestboxHistory.Name = "lblItemTestboxHistory"
        Me.lblItemTestboxHistory.Size = New System.Drawing.Size(45, 15)
        Me.lblItemTestboxHistory.TabIndex = 4
        Me.lblItemTestboxHistory.Text = "History"
        '
        'lblItemTestboxFile
        '
        Me.lblItemTestboxFile.AutoSize = True
        Me.lblItemTestboxFile.Location = New System.Drawing.Point(15, 23)
        Me.lblItemTestboxFile.Name = "lblItemTestboxFile"
        Me.lblItemTestboxFile.Size = New System.Drawing.Size(25, 15)
        Me.lblItemTestboxFile.TabIndex = 0
        Me.lblItemTestboxFile.Text = "File"
        '
        'gbxAmbControl
        '
        Me.gbxAmbControl.Controls.Add(Me.lblMs)
        Me.gbxAmbControl.Controls.Add(Me.nudTouchAndGo)
        Me.gbxAmbControl.Controls.Add(Me.btnAmbTouchAndGo)
        Me.gbxAmbControl.Controls.Add(Me.lblLevCtrlNote)
        Me.gbxAmbControl.Controls.Add(Me.btnAmbDelevitate)
        Me.gbxAmbControl.Controls.Add(Me.btnAmbLevitate)
        Me.gbxAmbControl.Location = New System.Drawing.Point(475, 5)
        Me.gbxAmbControl.Name = "gbxAmbControl"
        Me.gbxAmbControl.Size = New System.Drawing.Size(204, 92)
        Me.gbxAmbControl.TabIndex = 3
        Me.gbxAmbControl.TabStop = False
        Me.gbxAmbControl.Text = "Levitation Control"
        '
        'lblMs
        '
        Me.lblMs.AutoSize = True
        Me.lblMs.Location = New System.Drawing.Point(67, 72)
        Me.lblMs.Name = "lblMs"
        Me.lblMs.Size = New System.Drawing.Size(31, 15)
        Me.lblMs.TabIndex = 5
        Me.lblMs.Text = "[ms]"
        '
        'nudTouchAndGo
        '
        Me.nudTouchAndGo.Location = New System.Drawing.Point(13, 67)
        Me.nudTouchAndGo.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTouchAndGo.Name = "nudTouchAndGo"
        Me.nudTouchAndGo.Size = New System.Drawing.Size(52, 23)
        Me.nudTouchAndGo.TabIndex = 4
        Me.nudTouchAndGo.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'btnAmbTouchAndGo
        '
        Me.btnAmbTouchAndGo.Location = New System.Drawing.Point(99, 64)
        Me.btnAmbTouchAndGo.Name = "btnAmbTouchAndGo"
        Me.btnAmbTouchAndGo.Size = New System.Drawing.Size(99, 25)
        Me.btnAmbTouchAndGo.TabIndex = 3
        Me.btnAmbTouchAndGo.Text = "Touch and Go"
        Me.btnAmbTouchAndGo.UseVisualStyleBackColor = True
        '
        'lblLevCtrlNote
        '
        Me.lblLevCtrlNote.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblLevCtrlNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLevCtrlNote.Location = New System.Drawing.Point(12, 18)
        Me.lblLevCtrlNote.Name = "lblLevCtrlNote"
        Me.lblLevCtrlNote.Size = New System.Drawing.Size(186, 20)
        Me.lblLevCtrlNote.TabIndex = 0
        Me.lblLevCtrlNote.Text = "Available Only Service Mode"
        Me.lblLevCtrlNote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAmbDelevitate
        '
        Me.btnAmbDelevitate.Location = New System.Drawing.Point(131, 40)
        Me.btnAmbDelevitate.Name = "btnAmbDelevitate"
        Me.btnAmbDelevitate.Size = New System.Drawing.Size(67, 25)
        Me.btnAmbDelevitate.TabIndex = 2
        Me.btnAmbDelevitate.Text = "Delevitate"
        Me.btnAmbDelevitate.UseVisualStyleBackColor = True
        '
        'btnAmbLevitate
        '
        Me.btnAmbLevitate.Location = New System.Drawing.Point(13, 41)
        Me.btnAmbLevitate.Name = "btnAmbLevitate"
        Me.btnAmbLevitate.Size = New System.Drawing.Size(67, 25)
        Me.btnAmbLevitate.TabIndex = 1
        Me.btnAmbLevitate.Text = "Levitate"
        Me.btnAmbLevitate.UseVisualStyleBackColor = True
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(710, 5)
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
        'gbxTun
        '
        Me.gbxTun.Controls.Add(Me.chkTunEep)
        Me.gbxTun.Controls.Add(Me.btnWriteTun)
        Me.gbxTun.Controls.Add(Me.btnReadTun)
        Me.gbxTun.Controls.Add(Me.gbxTunMr)
        Me.gbxTun.Controls.Add(Me.chkTunAuto)
        Me.gbxTun.Controls.Add(Me.chkTunCtrl)
        Me.gbxTun.Controls.Add(Me.gbxTunCtrl)
        Me.gbxTun.Controls.Add(Me.chkTunAdj)
        Me.gbxTun.Controls.Add(Me.lblItemTunZ)
        Me.gbxTun.Controls.Add(Me.lblItemTunYb)
        Me.gbxTun.Controls.Add(Me.lblItemTunXb)
        Me.gbxTun.Controls.Add(Me.lblItemTunYh)
        Me.gbxTun.Controls.Add(Me.lblItemTunXh)
        Me.gbxTun.Controls.Add(Me.gbxTunAdj)
        Me.gbxTun.Controls.Add(Me.gbxTunGain)
        Me.gbxTun.Location = New System.Drawing.Point(5, 5)
        Me.gbxTun.Name = "gbxTun"
        Me.gbxTun.Size = New System.Drawing.Size(465, 270)
        Me.gbxTun.TabIndex = 1
        Me.gbxTun.TabStop = False
        Me.gbxTun.Text = "Tuning Setting"
        '
        'chkTunEep
        '
        Me.chkTunEep.AutoSize = True
        Me.chkTunEep.Location = New System.Drawing.Point(380, 100)
        Me.chkTunEep.Name = "chkTunEep"
        Me.chkTunEep.Size = New System.Drawing.Size(72, 19)
        Me.chkTunEep.TabIndex = 11
        Me.chkTunEep.Text = "EEPROM"
        Me.chkTunEep.UseVisualStyleBackColor = True
        '
        'btnWriteTun
        '
        Me.btnWriteTun.Location = New System.Drawing.Point(375, 60)
        Me.btnWriteTun.Name = "btnWriteTun"
        Me.btnWriteTun.Size = New System.Drawing.Size(75, 25)
        Me.btnWriteTun.TabIndex = 10
        Me.btnWriteTun.Text = "Write"
        Me.btnWriteTun.UseVisualStyleBackColor = True
        '
        'btnReadTun
        '
        Me.btnReadTun.Location = New System.Drawing.Point(375, 30)
        Me.btnReadTun.Name = "btnReadTun"
        Me.btnReadTun.Size = New System.Drawing.Size(75, 25)
        Me.btnReadTun.TabIndex = 9
        Me.btnReadTun.Text = "Read"
        Me.btnReadTun.UseVisualStyleBackColor = True
        '
        'gbxTunMr
        '
        Me.gbxTunMr.Controls.Add(Me.lblItemMr)
        Me.gbxTunMr.Controls.Add(Me.lblMrZ)
        Me.gbxTunMr.Controls.Add(Me.lblMrYb)
        Me.gbxTunMr.Controls.Add(Me.lblMrXb)
        Me.gbxTunMr.Controls.Add(Me.lblMrYh)
        Me.gbxTunMr.Controls.Add(Me.lblMrXh)
        Me.gbxTunMr.Location = New System.Drawing.Point(260, 20)
        Me.gbxTunMr.Name = "gbxTunMr"
        Me.gbxTunMr.Size = New System.Drawing.Size(106, 175)
        Me.gbxTunMr.TabIndex = 8
        Me.gbxTunMr.TabStop = False
        Me.gbxTunMr.Text = "Movable Range"
        '
        'lblItemMr
        '
        Me.lblItemMr.AutoSize = True
        Me.lblItemMr.Location = New System.Drawing.Point(60, 20)
        Me.lblItemMr.Name = "lblItemMr"
        Me.lblItemMr.Size = New System.Drawing.Size(33, 15)
        Me.lblItemMr.TabIndex = 0
        Me.lblItemMr.Text = "[μm]"
        '
        'lblMrZ
        '
        Me.lblMrZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMrZ.Location = New System.Drawing.Point(15, 140)
        Me.lblMrZ.Name = "lblMrZ"
        Me.lblMrZ.Size = New System.Drawing.Size(75, 23)
        Me.lblMrZ.TabIndex = 5
        '
        'lblMrYb
        '
        Me.lblMrYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMrYb.Location = New System.Drawing.Point(15, 115)
        Me.lblMrYb.Name = "lblMrYb"
        Me.lblMrYb.Size = New System.Drawing.Size(75, 23)
        Me.lblMrYb.TabIndex = 4
        '
        'lblMrXb
        '
        Me.lblMrXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMrXb.Location = New System.Drawing.Point(15, 90)
        Me.lblMrXb.Name = "lblMrXb"
        Me.lblMrXb.Size = New System.Drawing.Size(75, 23)
        Me.lblMrXb.TabIndex = 3
        '
        'lblMrYh
        '
        Me.lblMrYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMrYh.Location = New System.Drawing.Point(15, 65)
        Me.lblMrYh.Name = "lblMrYh"
        Me.lblMrYh.Size = New System.Drawing.Size(75, 23)
        Me.lblMrYh.TabIndex = 2
        '
        'lblMrXh
        '
        Me.lblMrXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMrXh.Location = New System.Drawing.Point(15, 40)
        Me.lblMrXh.Name = "lblMrXh"
        Me.lblMrXh.Size = New System.Drawing.Size(75, 23)
        Me.lblMrXh.TabIndex = 1
        '
        'chkTunAuto
        '
        Me.chkTunAuto.AutoSize = True
        Me.chkTunAuto.Location = New System.Drawing.Point(380, 170)
        Me.chkTunAuto.Name = "chkTunAuto"
        Me.chkTunAuto.Size = New System.Drawing.Size(52, 19)
        Me.chkTunAuto.TabIndex = 12
        Me.chkTunAuto.Text = "Auto"
        Me.chkTunAuto.UseVisualStyleBackColor = True
        '
        'chkTunCtrl
        '
        Me.chkTunCtrl.AutoSize = True
        Me.chkTunCtrl.Location = New System.Drawing.Point(50, 205)
        Me.chkTunCtrl.Name = "chkTunCtrl"
        Me.chkTunCtrl.Size = New System.Drawing.Size(93, 19)
        Me.chkTunCtrl.TabIndex = 14
        Me.chkTunCtrl.Text = "Gain Control"
        Me.chkTunCtrl.UseVisualStyleBackColor = True
        '
        'gbxTunCtrl
        '
        Me.gbxTunCtrl.Controls.Add(Me.btnTunCtrlSet)
        Me.gbxTunCtrl.Controls.Add(Me.nudTunCtrl)
        Me.gbxTunCtrl.Controls.Add(Me.lblItemTunCtrl)
        Me.gbxTunCtrl.Controls.Add(Me.cboTunCtrl)
        Me.gbxTunCtrl.Location = New System.Drawing.Point(40, 205)
        Me.gbxTunCtrl.Name = "gbxTunCtrl"
        Me.gbxTunCtrl.Size = New System.Drawing.Size(326, 55)
        Me.gbxTunCtrl.TabIndex = 13
        Me.gbxTunCtrl.TabStop = False
        '
        'btnTunCtrlSet
        '
        Me.btnTunCtrlSet.Location = New System.Drawing.Point(260, 25)
        Me.btnTunCtrlSet.Name = "btnTunCtrlSet"
        Me.btnTunCtrlSet.Size = New System.Drawing.Size(50, 23)
        Me.btnTunCtrlSet.TabIndex = 3
        Me.btnTunCtrlSet.Text = "Set"
        Me.btnTunCtrlSet.UseVisualStyleBackColor = True
        '
        'nudTunCtrl
        '
        Me.nudTunCtrl.Location = New System.Drawing.Point(190, 25)
        Me.nudTunCtrl.Name = "nudTunCtrl"
        Me.nudTunCtrl.Size = New System.Drawing.Size(65, 23)
        Me.nudTunCtrl.TabIndex = 2
        '
        'lblItemTunCtrl
        '
        Me.lblItemTunCtrl.AutoSize = True
        Me.lblItemTunCtrl.Location = New System.Drawing.Point(115, 28)
        Me.lblItemTunCtrl.Name = "lblItemTunCtrl"
        Me.lblItemTunCtrl.Size = New System.Drawing.Size(68, 15)
        Me.lblItemTunCtrl.TabIndex = 1
        Me.lblItemTunCtrl.Text = "Base Gain Z"
        '
        'cboTunCtrl
        '
        Me.cboTunCtrl.FormattingEnabled = True
        Me.cboTunCtrl.Location = New System.Drawing.Point(15, 25)
        Me.cboTunCtrl.Name = "cboTunCtrl"
        Me.cboTunCtrl.Size = New System.Drawing.Size(65, 23)
        Me.cboTunCtrl.TabIndex = 0
        '
        'chkTunAdj
        '
        Me.chkTunAdj.AutoSize = True
        Me.chkTunAdj.Location = New System.Drawing.Point(175, 20)
        Me.chkTunAdj.Name = "chkTunAdj"
        Me.chkTunAdj.Size = New System.Drawing.Size(60, 19)
        Me.chkTunAdj.TabIndex = 7
        Me.chkTunAdj.Text = "Adjust"
        Me.chkTunAdj.UseVisualStyleBackColor = True
        '
        'lblItemTunZ
        '
        Me.lblItemTunZ.AutoSize = True
        Me.lblItemTunZ.Location = New System.Drawing.Point(10, 160)
        Me.lblItemTunZ.Name = "lblItemTunZ"
        Me.lblItemTunZ.Size = New System.Drawing.Size(14, 15)
        Me.lblItemTunZ.TabIndex = 4
        Me.lblItemTunZ.Text = "Z"
        '
        'lblItemTunYb
        '
        Me.lblItemTunYb.AutoSize = True
        Me.lblItemTunYb.Location = New System.Drawing.Point(10, 135)
        Me.lblItemTunYb.Name = "lblItemTunYb"
        Me.lblItemTunYb.Size = New System.Drawing.Size(21, 15)
        Me.lblItemTunYb.TabIndex = 3
        Me.lblItemTunYb.Text = "Yb"
        '
        'lblItemTunXb
        '
        Me.lblItemTunXb.AutoSize = True
        Me.lblItemTunXb.Location = New System.Drawing.Point(10, 110)
        Me.lblItemTunXb.Name = "lblItemTunXb"
        Me.lblItemTunXb.Size = New System.Drawing.Size(21, 15)
        Me.lblItemTunXb.TabIndex = 2
        Me.lblItemTunXb.Text = "Xb"
        '
        'lblItemTunYh
        '
        Me.lblItemTunYh.AutoSize = True
        Me.lblItemTunYh.Location = New System.Drawing.Point(10, 85)
        Me.lblItemTunYh.Name = "lblItemTunYh"
        Me.lblItemTunYh.Size = New System.Drawing.Size(21, 15)
        Me.lblItemTunYh.TabIndex = 1
        Me.lblItemTunYh.Text = "Yh"
        '
        'lblItemTunXh
        '
        Me.lblItemTunXh.AutoSize = True
        Me.lblItemTunXh.Location = New System.Drawing.Point(10, 60)
        Me.lblItemTunXh.Name = "lblItemTunXh"
        Me.lblItemTunXh.Size = New System.Drawing.Size(21, 15)
        Me.lblItemTunXh.TabIndex = 0
        Me.lblItemTunXh.Text = "Xh"
        '
        'gbxTunAdj
        '
        Me.gbxTunAdj.Controls.Add(Me.nudAdjZ)
        Me.gbxTunAdj.Controls.Add(Me.nudAdjYb)
        Me.gbxTunAdj.Controls.Add(Me.nudAdjXb)
        Me.gbxTunAdj.Controls.Add(Me.nudAdjYh)
        Me.gbxTunAdj.Controls.Add(Me.nudAdjXh)
        Me.gbxTunAdj.Controls.Add(Me.lblItemAdj)
        Me.gbxTunAdj.Location = New System.Drawing.Point(165, 20)
        Me.gbxTunAdj.Name = "gbxTunAdj"
        Me.gbxTunAdj.Size = New System.Drawing.Size(96, 175)
        Me.gbxTunAdj.TabIndex = 6
        Me.gbxTunAdj.TabStop = False
        '
        'nudAdjZ
        '
        Me.nudAdjZ.Location = New System.Drawing.Point(15, 140)
        Me.nudAdjZ.Name = "nudAdjZ"
        Me.nudAdjZ.Size = New System.Drawing.Size(65, 23)
        Me.nudAdjZ.TabIndex = 5
        '
        'nudAdjYb
        '
        Me.nudAdjYb.Location = New System.Drawing.Point(15, 115)
        Me.nudAdjYb.Name = "nudAdjYb"
        Me.nudAdjYb.Size = New System.Drawing.Size(65, 23)
        Me.nudAdjYb.TabIndex = 4
        '
        'nudAdjXb
        '
        Me.nudAdjXb.Location = New System.Drawing.Point(15, 90)
        Me.nudAdjXb.Name = "nudAdjXb"
        Me.nudAdjXb.Size = New System.Drawing.Size(65, 23)
        Me.nudAdjXb.TabIndex = 3
        '
        'nudAdjYh
        '
        Me.nudAdjYh.Location = New System.Drawing.Point(15, 65)
        Me.nudAdjYh.Name = "nudAdjYh"
        Me.nudAdjYh.Size = New System.Drawing.Size(65, 23)
        Me.nudAdjYh.TabIndex = 2
        '
        'nudAdjXh
        '
        Me.nudAdjXh.Location = New System.Drawing.Point(15, 40)
        Me.nudAdjXh.Name = "nudAdjXh"
        Me.nudAdjXh.Size = New System.Drawing.Size(65, 23)
        Me.nudAdjXh.TabIndex = 1
        '
        'lblItemAdj
        '
        Me.lblItemAdj.AutoSize = True
        Me.lblItemAdj.Location = New System.Drawing.Point(20, 20)
        Me.lblItemAdj.Name = "lblItemAdj"
        Me.lblItemAdj.Size = New System.Drawing.Size(55, 15)
        Me.lblItemAdj.TabIndex = 0
        Me.lblItemAdj.Text = "Ratio [%]"
        '
        'gbxTunGain
        '
        Me.gbxTunGain.Controls.Add(Me.lblItemGain)
        Me.gbxTunGain.Controls.Add(Me.lblItemSync)
        Me.gbxTunGain.Controls.Add(Me.chkSyncZ)
        Me.gbxTunGain.Controls.Add(Me.chkSyncYb)
        Me.gbxTunGain.Controls.Add(Me.chkSyncXb)
        Me.gbxTunGain.Controls.Add(Me.chkSyncYh)
        Me.gbxTunGain.Controls.Add(Me.chkSyncXh)
        Me.gbxTunGain.Controls.Add(Me.nudGainZ)
        Me.gbxTunGain.Controls.Add(Me.nudGainYb)
        Me.gbxTunGain.Controls.Add(Me.nudGainXb)
        Me.gbxTunGain.Controls.Add(Me.nudGainYh)
        Me.gbxTunGain.Controls.Add(Me.nudGainXh)
        Me.gbxTunGain.Location = New System.Drawing.Point(40, 20)
        Me.gbxTunGain.Name = "gbxTunGain"
        Me.gbxTunGain.Size = New System.Drawing.Size(126, 175)
        Me.gbxTunGain.TabIndex = 5
        Me.gbxTunGain.TabStop = False
        Me.gbxTunGain.Text = "Gain"
        '
        'lblItemGain
        '
        Me.lblItemGain.AutoSize = True
        Me.lblItemGain.Location = New System.Drawing.Point(50, 20)
        Me.lblItemGain.Name = "lblItemGain"
        Me.lblItemGain.Size = New System.Drawing.Size(55, 15)
        Me.lblItemGain.TabIndex = 1
        Me.lblItemGain.Text = "Ratio [%]"
        '
        'lblItemSync
        '
        Me.lblItemSync.AutoSize = True
        Me.lblItemSync.Location = New System.Drawing.Point(5, 20)
        Me.lblItemSync.Name = "lblItemSync"
        Me.lblItemSync.Size = New System.Drawing.Size(32, 15)
        Me.lblItemSync.TabIndex = 0
        Me.lblItemSync.Text = "Sync"
        '
        'chkSyncZ
        '
        Me.chkSyncZ.AutoSize = True
        Me.chkSyncZ.Location = New System.Drawing.Point(15, 145)
        Me.chkSyncZ.Name = "chkSyncZ"
        Me.chkSyncZ.Size = New System.Drawing.Size(15, 14)
        Me.chkSyncZ.TabIndex = 10
        Me.chkSyncZ.UseVisualStyleBackColor = True
        '
        'chkSyncYb
        '
        Me.chkSyncYb.AutoSize = True
        Me.chkSyncYb.Location = New System.Drawing.Point(15, 120)
        Me.chkSyncYb.Name = "chkSyncYb"
        Me.chkSyncYb.Size = New System.Drawing.Size(15, 14)
        Me.chkSyncYb.TabIndex = 8
        Me.chkSyncYb.UseVisualStyleBackColor = True
        '
        'chkSyncXb
        '
        Me.chkSyncXb.AutoSize = True
        Me.chkSyncXb.Location = New System.Drawing.Point(15, 95)
        Me.chkSyncXb.Name = "chkSyncXb"
        Me.chkSyncXb.Size = New System.Drawing.Size(15, 14)
        Me.chkSyncXb.TabIndex = 6
        Me.chkSyncXb.UseVisualStyleBackColor = True
        '
        'chkSyncYh
        '
        Me.chkSyncYh.AutoSize = True
        Me.chkSyncYh.Location = New System.Drawing.Point(15, 70)
        Me.chkSyncYh.Name = "chkSyncYh"
        Me.chkSyncYh.Size = New System.Drawing.Size(15, 14)
        Me.chkSyncYh.TabIndex = 4
        Me.chkSyncYh.UseVisualStyleBackColor = True
        '
        'chkSyncXh
        '
        Me.chkSyncXh.AutoSize = True
        Me.chkSyncXh.Location = New System.Drawing.Point(15, 45)
        Me.chkSyncXh.Name = "chkSyncXh"
        Me.chkSyncXh.Size = New System.Drawing.Size(15, 14)
        Me.chkSyncXh.TabIndex = 2
        Me.chkSyncXh.UseVisualStyleBackColor = True
        '
        'nudGainZ
        '
        Me.nudGainZ.Location = New System.Drawing.Point(45, 140)
        Me.nudGainZ.Name = "nudGainZ"
        Me.nudGainZ.Size = New System.Drawing.Size(65, 23)
        Me.nudGainZ.TabIndex = 11
        '
        'nudGainYb
        '
        Me.nudGainYb.Location = New System.Drawing.Point(45, 115)
        Me.nudGainYb.Name = "nudGainYb"
        Me.nudGainYb.Size = New System.Drawing.Size(65, 23)
        Me.nudGainYb.TabIndex = 9
        '
        'nudGainXb
        '
        Me.nudGainXb.Location = New System.Drawing.Point(45, 90)
        Me.nudGainXb.Name = "nudGainXb"
        Me.nudGainXb.Size = New System.Drawing.Size(65, 23)
        Me.nudGainXb.TabIndex = 7
        '
        'nudGainYh
        '
        Me.nudGainYh.Location = New System.Drawing.Point(45, 65)
        Me.nudGainYh.Name = "nudGainYh"
        Me.nudGainYh.Size = New System.Drawing.Size(65, 23)
        Me.nudGainYh.TabIndex = 5
        '
        'nudGainXh
        '
        Me.nudGainXh.Location = New System.Drawing.Point(45, 40)
        Me.nudGainXh.Name = "nudGainXh"
        Me.nudGainXh.Size = New System.Drawing.Size(65, 23)
        Me.nudGainXh.TabIndex = 3
        '
        'gbxTestCrnt
        '
        Me.gbxTestCrnt.Controls.Add(Me.btnWriteTestBoxOff)
        Me.gbxTestCrnt.Controls.Add(Me.btnWriteTestBoxOn)
        Me.gbxTestCrnt.Controls.Add(Me.lblItemCrntCmd)
        Me.gbxTestCrnt.Controls.Add(Me.lblItemCrntOffset)
        Me.gbxTestCrnt.Controls.Add(Me.lblItemCrntZ)
        Me.gbxTestCrnt.Controls.Add(Me.lblItemCrntYb)
        Me.gbxTestCrnt.Controls.Add(Me.lblItemCrntXb)
        Me.gbxTestCrnt.Controls.Add(Me.lblItemCrntYh)
        Me.gbxTestCrnt.Controls.Add(Me.lblItemCrntXh)
        Me.gbxTestCrnt.Controls.Add(Me.btnReadTestCrnt)
        Me.gbxTestCrnt.Controls.Add(Me.btnWriteTestCrnt)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntCmdZ)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntCmdYb)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntCmdXb)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntCmdYh)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntCmdXh)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntOffsetZ)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntOffsetYb)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntOffsetXb)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntOffsetYh)
        Me.gbxTestCrnt.Controls.Add(Me.nudCrntOffsetXh)
        Me.gbxTestCrnt.Location = New System.Drawing.Point(475, 95)
        Me.gbxTestCrnt.Name = "gbxTestCrnt"
        Me.gbxTestCrnt.Size = New System.Drawing.Size(245, 180)
        Me.gbxTestCrnt.TabIndex = 4
        Me.gbxTestCrnt.TabStop = False
        Me.gbxTestCrnt.Text = "Test Current [A]"
        '
        'btnWriteTestBoxOff
        '
        Me.btnWriteTestBoxOff.Location = New System.Drawing.Point(175, 140)
        Me.btnWriteTestBoxOff.Name = "btnWriteTestBoxOff"
        Me.btnWriteTestBoxOff.Size = New System.Drawing.Size(60, 25)
        Me.btnWriteTestBoxOff.TabIndex = 20
        Me.btnWriteTestBoxOff.Text = "OFF"
        Me.btnWriteTestBoxOff.UseVisualStyleBackColor = True
        '
        'btnWriteTestBoxOn
        '
        Me.btnWriteTestBoxOn.Location = New System.Drawing.Point(175, 115)
        Me.btnWriteTestBoxOn.Name = "btnWriteTestBoxOn"
        Me.btnWriteTestBoxOn.Size = New System.Drawing.Size(60, 25)
        Me.btnWriteTestBoxOn.TabIndex = 19
        Me.btnWriteTestBoxOn.Text = "ON"
        Me.btnWriteTestBoxOn.UseVisualStyleBackColor = True
        '
        'lblItemCrntCmd
        '
        Me.lblItemCrntCmd.AutoSize = True
        Me.lblItemCrntCmd.Location = New System.Drawing.Point(100, 25)
        Me.lblItemCrntCmd.Name = "lblItemCrntCmd"
        Me.lblItemCrntCmd.Size = New System.Drawing.Size(64, 15)
        Me.lblItemCrntCmd.TabIndex = 1
        Me.lblItemCrntCmd.Text = "Command"
        '
        'lblItemCrntOffset
        '
        Me.lblItemCrntOffset.AutoSize = True
        Me.lblItemCrntOffset.Location = New System.Drawing.Point(45, 25)
        Me.lblItemCrntOffset.Name = "lblItemCrntOffset"
        Me.lblItemCrntOffset.Size = New System.Drawing.Size(39, 15)
        Me.lblItemCrntOffset.TabIndex = 0
        Me.lblItemCrntOffset.Text = "Offset"
        '
        'lblItemCrntZ
        '
        Me.lblItemCrntZ.AutoSize = True
        Me.lblItemCrntZ.Location = New System.Drawing.Point(5, 143)
        Me.lblItemCrntZ.Name = "lblItemCrntZ"
        Me.lblItemCrntZ.Size = New System.Drawing.Size(14, 15)
        Me.lblItemCrntZ.TabIndex = 14
        Me.lblItemCrntZ.Text = "Z"
        '
        'lblItemCrntYb
        '
        Me.lblItemCrntYb.AutoSize = True
        Me.lblItemCrntYb.Location = New System.Drawing.Point(5, 118)
        Me.lblItemCrntYb.Name = "lblItemCrntYb"
        Me.lblItemCrntYb.Size = New System.Drawing.Size(21, 15)
        Me.lblItemCrntYb.TabIndex = 11
        Me.lblItemCrntYb.Text = "Yb"
        '
        'lblItemCrntXb
        '
        Me.lblItemCrntXb.AutoSize = True
        Me.lblItemCrntXb.Location = New System.Drawing.Point(5, 93)
        Me.lblItemCrntXb.Name = "lblItemCrntXb"
        Me.lblItemCrntXb.Size = New System.Drawing.Size(21, 15)
        Me.lblItemCrntXb.TabIndex = 8
        Me.lblItemCrntXb.Text = "Xb"
        '
        'lblItemCrntYh
        '
        Me.lblItemCrntYh.AutoSize = True
        Me.lblItemCrntYh.Location = New System.Drawing.Point(5, 68)
        Me.lblItemCrntYh.Name = "lblItemCrntYh"
        Me.lblItemCrntYh.Size = New System.Drawing.Size(21, 15)
        Me.lblItemCrntYh.TabIndex = 5
        Me.lblItemCrntYh.Text = "Yh"
        '
        'lblItemCrntXh
        '
        Me.lblItemCrntXh.AutoSize = True
        Me.lblItemCrntXh.Location = New System.Drawing.Point(5, 43)
        Me.lblItemCrntXh.Name = "lblItemCrntXh"
        Me.lblItemCrntXh.Size = New System.Drawing.Size(21, 15)
        Me.lblItemCrntXh.TabIndex = 2
        Me.lblItemCrntXh.Text = "Xh"
        '
        'btnReadTestCrnt
        '
        Me.btnReadTestCrnt.Location = New System.Drawing.Point(175, 40)
        Me.btnReadTestCrnt.Name = "btnReadTestCrnt"
        Me.btnReadTestCrnt.Size = New System.Drawing.Size(60, 25)
        Me.btnReadTestCrnt.TabIndex = 17
        Me.btnReadTestCrnt.Text = "Read"
        Me.btnReadTestCrnt.UseVisualStyleBackColor = True
        '
        'btnWriteTestCrnt
        '
        Me.btnWriteTestCrnt.Location = New System.Drawing.Point(175, 65)
        Me.btnWriteTestCrnt.Name = "btnWriteTestCrnt"
        Me.btnWriteTestCrnt.Size = New System.Drawing.Size(60, 25)
        Me.btnWriteTestCrnt.TabIndex = 18
        Me.btnWriteTestCrnt.Text = "Write"
        Me.btnWriteTestCrnt.UseVisualStyleBackColor = True
        '
        'nudCrntCmdZ
        '
        Me.nudCrntCmdZ.Location = New System.Drawing.Point(100, 140)
        Me.nudCrntCmdZ.Name = "nudCrntCmdZ"
        Me.nudCrntCmdZ.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntCmdZ.TabIndex = 16
        '
        'nudCrntCmdYb
        '
        Me.nudCrntCmdYb.Location = New System.Drawing.Point(100, 115)
        Me.nudCrntCmdYb.Name = "nudCrntCmdYb"
        Me.nudCrntCmdYb.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntCmdYb.TabIndex = 13
        '
        'nudCrntCmdXb
        '
        Me.nudCrntCmdXb.Location = New System.Drawing.Point(100, 90)
        Me.nudCrntCmdXb.Name = "nudCrntCmdXb"
        Me.nudCrntCmdXb.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntCmdXb.TabIndex = 10
        '
        'nudCrntCmdYh
        '
        Me.nudCrntCmdYh.Location = New System.Drawing.Point(100, 65)
        Me.nudCrntCmdYh.Name = "nudCrntCmdYh"
        Me.nudCrntCmdYh.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntCmdYh.TabIndex = 7
        '
        'nudCrntCmdXh
        '
        Me.nudCrntCmdXh.Location = New System.Drawing.Point(100, 40)
        Me.nudCrntCmdXh.Name = "nudCrntCmdXh"
        Me.nudCrntCmdXh.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntCmdXh.TabIndex = 4
        '
        'nudCrntOffsetZ
        '
        Me.nudCrntOffsetZ.Location = New System.Drawing.Point(35, 140)
        Me.nudCrntOffsetZ.Name = "nudCrntOffsetZ"
        Me.nudCrntOffsetZ.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntOffsetZ.TabIndex = 15
        '
        'nudCrntOffsetYb
        '
        Me.nudCrntOffsetYb.Location = New System.Drawing.Point(35, 115)
        Me.nudCrntOffsetYb.Name = "nudCrntOffsetYb"
        Me.nudCrntOffsetYb.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntOffsetYb.TabIndex = 12
        '
        'nudCrntOffsetXb
        '
        Me.nudCrntOffsetXb.Location = New System.Drawing.Point(35, 90)
        Me.nudCrntOffsetXb.Name = "nudCrntOffsetXb"
        Me.nudCrntOffsetXb.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntOffsetXb.TabIndex = 9
        '
        'nudCrntOffsetYh
        '
        Me.nudCrntOffsetYh.Location = New System.Drawing.Point(35, 65)
        Me.nudCrntOffsetYh.Name = "nudCrntOffsetYh"
        Me.nudCrntOffsetYh.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntOffsetYh.TabIndex = 6
        '
        'nudCrntOffsetXh
        '
        Me.nudCrntOffsetXh.Location = New System.Drawing.Point(35, 40)
        Me.nudCrntOffsetXh.Name = "nudCrntOffsetXh"
        Me.nudCrntOffsetXh.Size = New System.Drawing.Size(65, 23)
        Me.nudCrntOffsetXh.TabIndex = 3
        '
        'pnlCommand
        '
        Me.pnlCommand.Controls.Add(Me.gbxCmd1)
        Me.pnlCommand.Controls.Add(Me.gbxCmd0)
        Me.pnlCommand.Controls.Add(Me.btnWriteCmd)
        Me.pnlCommand.Location = New System.Drawing.Point(730, 0)
        Me.pnlCommand.Name = "pnlCommand"
        Me.pnlCommand.Size = New System.Drawing.Size(160, 625)
        Me.pnlCommand.TabIndex = 6
        '
        'gbxCmd1
        '
        Me.gbxCmd1.Controls.Add(Me.lblCmd1)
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
        Me.gbxCmd1.Location = New System.Drawing.Point(5, 300)
        Me.gbxCmd1.Name = "gbxCmd1"
        Me.gbxCmd1.Size = New System.Drawing.Size(150, 290)
        Me.gbxCmd1.TabIndex = 1
        Me.gbxCmd1.TabStop = False
        Me.gbxCmd1.Text = "Command 1"
        '
        'lblCmd1
        '
        Me.lblCmd1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCmd1.Location = New System.Drawing.Point(10, 265)
        Me.lblCmd1.Name = "lblCmd1"
        Me.lblCmd1.Size = New System.Drawing.Size(70, 20)
        Me.lblCmd1.TabIndex = 16
        '
        'chkCmd1Bit00
        '
        Me.chkCmd1Bit00.AutoSize = True
        Me.chkCmd1Bit00.Location = New System.Drawing.Point(10, 245)
        Me.chkCmd1Bit00.Name = "chkCmd1Bit00"
        Me.chkCmd1Bit00.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit00.TabIndex = 15
        Me.chkCmd1Bit00.Text = "00"
        Me.chkCmd1Bit00.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit01
        '
        Me.chkCmd1Bit01.AutoSize = True
        Me.chkCmd1Bit01.Location = New System.Drawing.Point(10, 230)
        Me.chkCmd1Bit01.Name = "chkCmd1Bit01"
        Me.chkCmd1Bit01.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit01.TabIndex = 14
        Me.chkCmd1Bit01.Text = "01"
        Me.chkCmd1Bit01.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit02
        '
        Me.chkCmd1Bit02.AutoSize = True
        Me.chkCmd1Bit02.Location = New System.Drawing.Point(10, 215)
        Me.chkCmd1Bit02.Name = "chkCmd1Bit02"
        Me.chkCmd1Bit02.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit02.TabIndex = 13
        Me.chkCmd1Bit02.Text = "02"
        Me.chkCmd1Bit02.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit03
        '
        Me.chkCmd1Bit03.AutoSize = True
        Me.chkCmd1Bit03.Location = New System.Drawing.Point(10, 200)
        Me.chkCmd1Bit03.Name = "chkCmd1Bit03"
        Me.chkCmd1Bit03.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit03.TabIndex = 12
        Me.chkCmd1Bit03.Text = "03"
        Me.chkCmd1Bit03.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit04
        '
        Me.chkCmd1Bit04.AutoSize = True
        Me.chkCmd1Bit04.Location = New System.Drawing.Point(10, 185)
        Me.chkCmd1Bit04.Name = "chkCmd1Bit04"
        Me.chkCmd1Bit04.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit04.TabIndex = 11
        Me.chkCmd1Bit04.Text = "04"
        Me.chkCmd1Bit04.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit05
        '
        Me.chkCmd1Bit05.AutoSize = True
        Me.chkCmd1Bit05.Location = New System.Drawing.Point(10, 170)
        Me.chkCmd1Bit05.Name = "chkCmd1Bit05"
        Me.chkCmd1Bit05.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit05.TabIndex = 10
        Me.chkCmd1Bit05.Text = "05"
        Me.chkCmd1Bit05.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit06
        '
        Me.chkCmd1Bit06.AutoSize = True
        Me.chkCmd1Bit06.Location = New System.Drawing.Point(10, 155)
        Me.chkCmd1Bit06.Name = "chkCmd1Bit06"
        Me.chkCmd1Bit06.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit06.TabIndex = 9
        Me.chkCmd1Bit06.Text = "06"
        Me.chkCmd1Bit06.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit07
        '
        Me.chkCmd1Bit07.AutoSize = True
        Me.chkCmd1Bit07.Location = New System.Drawing.Point(10, 140)
        Me.chkCmd1Bit07.Name = "chkCmd1Bit07"
        Me.chkCmd1Bit07.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit07.TabIndex = 8
        Me.chkCmd1Bit07.Text = "07"
        Me.chkCmd1Bit07.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit08
        '
        Me.chkCmd1Bit08.AutoSize = True
        Me.chkCmd1Bit08.Location = New System.Drawing.Point(10, 125)
        Me.chkCmd1Bit08.Name = "chkCmd1Bit08"
        Me.chkCmd1Bit08.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit08.TabIndex = 7
        Me.chkCmd1Bit08.Text = "08"
        Me.chkCmd1Bit08.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit09
        '
        Me.chkCmd1Bit09.AutoSize = True
        Me.chkCmd1Bit09.Location = New System.Drawing.Point(10, 110)
        Me.chkCmd1Bit09.Name = "chkCmd1Bit09"
        Me.chkCmd1Bit09.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit09.TabIndex = 6
        Me.chkCmd1Bit09.Text = "09"
        Me.chkCmd1Bit09.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit10
        '
        Me.chkCmd1Bit10.AutoSize = True
        Me.chkCmd1Bit10.Location = New System.Drawing.Point(10, 95)
        Me.chkCmd1Bit10.Name = "chkCmd1Bit10"
        Me.chkCmd1Bit10.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit10.TabIndex = 5
        Me.chkCmd1Bit10.Text = "10"
        Me.chkCmd1Bit10.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit11
        '
        Me.chkCmd1Bit11.AutoSize = True
        Me.chkCmd1Bit11.Location = New System.Drawing.Point(10, 80)
        Me.chkCmd1Bit11.Name = "chkCmd1Bit11"
        Me.chkCmd1Bit11.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit11.TabIndex = 4
        Me.chkCmd1Bit11.Text = "11"
        Me.chkCmd1Bit11.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit12
        '
        Me.chkCmd1Bit12.AutoSize = True
        Me.chkCmd1Bit12.Location = New System.Drawing.Point(10, 65)
        Me.chkCmd1Bit12.Name = "chkCmd1Bit12"
        Me.chkCmd1Bit12.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit12.TabIndex = 3
        Me.chkCmd1Bit12.Text = "12"
        Me.chkCmd1Bit12.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit13
        '
        Me.chkCmd1Bit13.AutoSize = True
        Me.chkCmd1Bit13.Location = New System.Drawing.Point(10, 50)
        Me.chkCmd1Bit13.Name = "chkCmd1Bit13"
        Me.chkCmd1Bit13.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit13.TabIndex = 2
        Me.chkCmd1Bit13.Text = "13"
        Me.chkCmd1Bit13.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit14
        '
        Me.chkCmd1Bit14.AutoSize = True
        Me.chkCmd1Bit14.Location = New System.Drawing.Point(10, 35)
        Me.chkCmd1Bit14.Name = "chkCmd1Bit14"
        Me.chkCmd1Bit14.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit14.TabIndex = 1
        Me.chkCmd1Bit14.Text = "14"
        Me.chkCmd1Bit14.UseVisualStyleBackColor = True
        '
        'chkCmd1Bit15
        '
        Me.chkCmd1Bit15.AutoSize = True
        Me.chkCmd1Bit15.Location = New System.Drawing.Point(10, 20)
        Me.chkCmd1Bit15.Name = "chkCmd1Bit15"
        Me.chkCmd1Bit15.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd1Bit15.TabIndex = 0
        Me.chkCmd1Bit15.Text = "15"
        Me.chkCmd1Bit15.UseVisualStyleBackColor = True
        '
        'gbxCmd0
        '
        Me.gbxCmd0.Controls.Add(Me.lblCmd0)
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
        Me.gbxCmd0.Location = New System.Drawing.Point(5, 5)
        Me.gbxCmd0.Name = "gbxCmd0"
        Me.gbxCmd0.Size = New System.Drawing.Size(150, 290)
        Me.gbxCmd0.TabIndex = 0
        Me.gbxCmd0.TabStop = False
        Me.gbxCmd0.Text = "Command 0"
        '
        'lblCmd0
        '
        Me.lblCmd0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCmd0.Location = New System.Drawing.Point(10, 265)
        Me.lblCmd0.Name = "lblCmd0"
        Me.lblCmd0.Size = New System.Drawing.Size(70, 20)
        Me.lblCmd0.TabIndex = 16
        '
        'chkCmd0Bit00
        '
        Me.chkCmd0Bit00.AutoSize = True
        Me.chkCmd0Bit00.Location = New System.Drawing.Point(10, 245)
        Me.chkCmd0Bit00.Name = "chkCmd0Bit00"
        Me.chkCmd0Bit00.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit00.TabIndex = 15
        Me.chkCmd0Bit00.Text = "00"
        Me.chkCmd0Bit00.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit01
        '
        Me.chkCmd0Bit01.AutoSize = True
        Me.chkCmd0Bit01.Location = New System.Drawing.Point(10, 230)
        Me.chkCmd0Bit01.Name = "chkCmd0Bit01"
        Me.chkCmd0Bit01.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit01.TabIndex = 14
        Me.chkCmd0Bit01.Text = "01"
        Me.chkCmd0Bit01.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit02
        '
        Me.chkCmd0Bit02.AutoSize = True
        Me.chkCmd0Bit02.Location = New System.Drawing.Point(10, 215)
        Me.chkCmd0Bit02.Name = "chkCmd0Bit02"
        Me.chkCmd0Bit02.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit02.TabIndex = 13
        Me.chkCmd0Bit02.Text = "02"
        Me.chkCmd0Bit02.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit03
        '
        Me.chkCmd0Bit03.AutoSize = True
        Me.chkCmd0Bit03.Location = New System.Drawing.Point(10, 200)
        Me.chkCmd0Bit03.Name = "chkCmd0Bit03"
        Me.chkCmd0Bit03.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit03.TabIndex = 12
        Me.chkCmd0Bit03.Text = "03"
        Me.chkCmd0Bit03.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit04
        '
        Me.chkCmd0Bit04.AutoSize = True
        Me.chkCmd0Bit04.Location = New System.Drawing.Point(10, 185)
        Me.chkCmd0Bit04.Name = "chkCmd0Bit04"
        Me.chkCmd0Bit04.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit04.TabIndex = 11
        Me.chkCmd0Bit04.Text = "04"
        Me.chkCmd0Bit04.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit05
        '
        Me.chkCmd0Bit05.AutoSize = True
        Me.chkCmd0Bit05.Location = New System.Drawing.Point(10, 170)
        Me.chkCmd0Bit05.Name = "chkCmd0Bit05"
        Me.chkCmd0Bit05.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit05.TabIndex = 10
        Me.chkCmd0Bit05.Text = "05"
        Me.chkCmd0Bit05.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit06
        '
        Me.chkCmd0Bit06.AutoSize = True
        Me.chkCmd0Bit06.Location = New System.Drawing.Point(10, 155)
        Me.chkCmd0Bit06.Name = "chkCmd0Bit06"
        Me.chkCmd0Bit06.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit06.TabIndex = 9
        Me.chkCmd0Bit06.Text = "06"
        Me.chkCmd0Bit06.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit07
        '
        Me.chkCmd0Bit07.AutoSize = True
        Me.chkCmd0Bit07.Location = New System.Drawing.Point(10, 140)
        Me.chkCmd0Bit07.Name = "chkCmd0Bit07"
        Me.chkCmd0Bit07.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit07.TabIndex = 8
        Me.chkCmd0Bit07.Text = "07"
        Me.chkCmd0Bit07.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit08
        '
        Me.chkCmd0Bit08.AutoSize = True
        Me.chkCmd0Bit08.Location = New System.Drawing.Point(10, 125)
        Me.chkCmd0Bit08.Name = "chkCmd0Bit08"
        Me.chkCmd0Bit08.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit08.TabIndex = 7
        Me.chkCmd0Bit08.Text = "08"
        Me.chkCmd0Bit08.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit09
        '
        Me.chkCmd0Bit09.AutoSize = True
        Me.chkCmd0Bit09.Location = New System.Drawing.Point(10, 110)
        Me.chkCmd0Bit09.Name = "chkCmd0Bit09"
        Me.chkCmd0Bit09.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit09.TabIndex = 6
        Me.chkCmd0Bit09.Text = "09"
        Me.chkCmd0Bit09.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit10
        '
        Me.chkCmd0Bit10.AutoSize = True
        Me.chkCmd0Bit10.Location = New System.Drawing.Point(10, 95)
        Me.chkCmd0Bit10.Name = "chkCmd0Bit10"
        Me.chkCmd0Bit10.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit10.TabIndex = 5
        Me.chkCmd0Bit10.Text = "10"
        Me.chkCmd0Bit10.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit11
        '
        Me.chkCmd0Bit11.AutoSize = True
        Me.chkCmd0Bit11.Location = New System.Drawing.Point(10, 80)
        Me.chkCmd0Bit11.Name = "chkCmd0Bit11"
        Me.chkCmd0Bit11.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit11.TabIndex = 4
        Me.chkCmd0Bit11.Text = "11"
        Me.chkCmd0Bit11.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit12
        '
        Me.chkCmd0Bit12.AutoSize = True
        Me.chkCmd0Bit12.Location = New System.Drawing.Point(10, 65)
        Me.chkCmd0Bit12.Name = "chkCmd0Bit12"
        Me.chkCmd0Bit12.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit12.TabIndex = 3
        Me.chkCmd0Bit12.Text = "12"
        Me.chkCmd0Bit12.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit13
        '
        Me.chkCmd0Bit13.AutoSize = True
        Me.chkCmd0Bit13.Location = New System.Drawing.Point(10, 50)
        Me.chkCmd0Bit13.Name = "chkCmd0Bit13"
        Me.chkCmd0Bit13.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit13.TabIndex = 2
        Me.chkCmd0Bit13.Text = "13"
        Me.chkCmd0Bit13.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit14
        '
        Me.chkCmd0Bit14.AutoSize = True
        Me.chkCmd0Bit14.Location = New System.Drawing.Point(10, 35)
        Me.chkCmd0Bit14.Name = "chkCmd0Bit14"
        Me.chkCmd0Bit14.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit14.TabIndex = 1
        Me.chkCmd0Bit14.Text = "14"
        Me.chkCmd0Bit14.UseVisualStyleBackColor = True
        '
        'chkCmd0Bit15
        '
        Me.chkCmd0Bit15.AutoSize = True
        Me.chkCmd0Bit15.Location = New System.Drawing.Point(10, 20)
        Me.chkCmd0Bit15.Name = "chkCmd0Bit15"
        Me.chkCmd0Bit15.Size = New System.Drawing.Size(38, 19)
        Me.chkCmd0Bit15.TabIndex = 0
        Me.chkCmd0Bit15.Text = "15"
        Me.chkCmd0Bit15.UseVisualStyleBackColor = True
        '
        'btnWriteCmd
        '
        Me.btnWriteCmd.Location = New System.Drawing.Point(95, 595)
        Me.btnWriteCmd.Name = "btnWriteCmd"
        Me.btnWriteCmd.Size = New System.Drawing.Size(60, 25)
        Me.btnWriteCmd.TabIndex = 2
        Me.btnWriteCmd.Text = "&Write"
        Me.btnWriteCmd.UseVisualStyleBackColor = True
        '
        'lblTunPosMinXh
        '
        Me.lblTunPosMinXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMinXh.Location = New System.Drawing.Point(35, 40)
        Me.lblTunPosMinXh.Name = "lblTunPosMinXh"
        Me.lblTunPosMinXh.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMinXh.TabIndex = 4
        '
        'lblTunPosMinYh
        '
        Me.lblTunPosMinYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMinYh.Location = New System.Drawing.Point(35, 60)
        Me.lblTunPosMinYh.Name = "lblTunPosMinYh"
        Me.lblTunPosMinYh.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMinYh.TabIndex = 8
        '
        'lblTunPosMinXb
        '
        Me.lblTunPosMinXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMinXb.Location = New System.Drawing.Point(35, 80)
        Me.lblTunPosMinXb.Name = "lblTunPosMinXb"
        Me.lblTunPosMinXb.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMinXb.TabIndex = 12
        '
        'lblTunPosMinYb
        '
        Me.lblTunPosMinYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMinYb.Location = New System.Drawing.Point(35, 100)
        Me.lblTunPosMinYb.Name = "lblTunPosMinYb"
        Me.lblTunPosMinYb.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMinYb.TabIndex = 16
        '
        'lblTunPosMinZ
        '
        Me.lblTunPosMinZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMinZ.Location = New System.Drawing.Point(35, 120)
        Me.lblTunPosMinZ.Name = "lblTunPosMinZ"
        Me.lblTunPosMinZ.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMinZ.TabIndex = 20
        '
        'lblTunPosMaxXh
        '
        Me.lblTunPosMaxXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMaxXh.Location = New System.Drawing.Point(100, 40)
        Me.lblTunPosMaxXh.Name = "lblTunPosMaxXh"
        Me.lblTunPosMaxXh.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMaxXh.TabIndex = 5
        '
        'lblTunPosMaxYh
        '
        Me.lblTunPosMaxYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMaxYh.Location = New System.Drawing.Point(100, 60)
        Me.lblTunPosMaxYh.Name = "lblTunPosMaxYh"
        Me.lblTunPosMaxYh.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMaxYh.TabIndex = 9
        '
        'lblTunPosMaxXb
        '
        Me.lblTunPosMaxXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMaxXb.Location = New System.Drawing.Point(100, 80)
        Me.lblTunPosMaxXb.Name = "lblTunPosMaxXb"
        Me.lblTunPosMaxXb.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMaxXb.TabIndex = 13
        '
        'lblTunPosMaxYb
        '
        Me.lblTunPosMaxYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMaxYb.Location = New System.Drawing.Point(100, 100)
        Me.lblTunPosMaxYb.Name = "lblTunPosMaxYb"
        Me.lblTunPosMaxYb.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMaxYb.TabIndex = 17
        '
        'lblTunPosMaxZ
        '
        Me.lblTunPosMaxZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMaxZ.Location = New System.Drawing.Point(100, 120)
        Me.lblTunPosMaxZ.Name = "lblTunPosMaxZ"
        Me.lblTunPosMaxZ.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMaxZ.TabIndex = 21
        '
        'lblItemTunPosXh
        '
        Me.lblItemTunPosXh.AutoSize = True
        Me.lblItemTunPosXh.Location = New System.Drawing.Point(10, 40)
        Me.lblItemTunPosXh.Name = "lblItemTunPosXh"
        Me.lblItemTunPosXh.Size = New System.Drawing.Size(21, 15)
        Me.lblItemTunPosXh.TabIndex = 3
        Me.lblItemTunPosXh.Text = "Xh"
        '
        'lblItemTunPosYh
        '
        Me.lblItemTunPosYh.AutoSize = True
        Me.lblItemTunPosYh.Location = New System.Drawing.Point(10, 60)
        Me.lblItemTunPosYh.Name = "lblItemTunPosYh"
        Me.lblItemTunPosYh.Size = New System.Drawing.Size(21, 15)
        Me.lblItemTunPosYh.TabIndex = 7
        Me.lblItemTunPosYh.Text = "Yh"
        '
        'lblItemTunPosXb
        '
        Me.lblItemTunPosXb.AutoSize = True
        Me.lblItemTunPosXb.Location = New System.Drawing.Point(10, 80)
        Me.lblItemTunPosXb.Name = "lblItemTunPosXb"
        Me.lblItemTunPosXb.Size = New System.Drawing.Size(21, 15)
        Me.lblItemTunPosXb.TabIndex = 11
        Me.lblItemTunPosXb.Text = "Xb"
        '
        'lblItemTunPosYb
        '
        Me.lblItemTunPosYb.AutoSize = True
        Me.lblItemTunPosYb.Location = New System.Drawing.Point(10, 100)
        Me.lblItemTunPosYb.Name = "lblItemTunPosYb"
        Me.lblItemTunPosYb.Size = New System.Drawing.Size(21, 15)
        Me.lblItemTunPosYb.TabIndex = 15
        Me.lblItemTunPosYb.Text = "Yb"
        '
        'lblItemTunPosZ
        '
        Me.lblItemTunPosZ.AutoSize = True
        Me.lblItemTunPosZ.Location = New System.Drawing.Point(10, 120)
        Me.lblItemTunPosZ.Name = "lblItemTunPosZ"
        Me.lblItemTunPosZ.Size = New System.Drawing.Size(14, 15)
        Me.lblItemTunPosZ.TabIndex = 19
        Me.lblItemTunPosZ.Text = "Z"
        '
        'lblItemTunPosMin
        '
        Me.lblItemTunPosMin.AutoSize = True
        Me.lblItemTunPosMin.Location = New System.Drawing.Point(35, 23)
        Me.lblItemTunPosMin.Name = "lblItemTunPosMin"
        Me.lblItemTunPosMin.Size = New System.Drawing.Size(28, 15)
        Me.lblItemTunPosMin.TabIndex = 0
        Me.lblItemTunPosMin.Text = "Min"
        '
        'lblItemTunPosMax
        '
        Me.lblItemTunPosMax.AutoSize = True
        Me.lblItemTunPosMax.Location = New System.Drawing.Point(100, 23)
        Me.lblItemTunPosMax.Name = "lblItemTunPosMax"
        Me.lblItemTunPosMax.Size = New System.Drawing.Size(30, 15)
        Me.lblItemTunPosMax.TabIndex = 1
        Me.lblItemTunPosMax.Text = "Max"
        '
        'lblTunPosMrXh
        '
        Me.lblTunPosMrXh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMrXh.Location = New System.Drawing.Point(165, 40)
        Me.lblTunPosMrXh.Name = "lblTunPosMrXh"
        Me.lblTunPosMrXh.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMrXh.TabIndex = 6
        '
        'lblTunPosMrYh
        '
        Me.lblTunPosMrYh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMrYh.Location = New System.Drawing.Point(165, 60)
        Me.lblTunPosMrYh.Name = "lblTunPosMrYh"
        Me.lblTunPosMrYh.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMrYh.TabIndex = 10
        '
        'lblTunPosMrXb
        '
        Me.lblTunPosMrXb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMrXb.Location = New System.Drawing.Point(165, 80)
        Me.lblTunPosMrXb.Name = "lblTunPosMrXb"
        Me.lblTunPosMrXb.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMrXb.TabIndex = 14
        '
        'lblTunPosMrYb
        '
        Me.lblTunPosMrYb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMrYb.Location = New System.Drawing.Point(165, 100)
        Me.lblTunPosMrYb.Name = "lblTunPosMrYb"
        Me.lblTunPosMrYb.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMrYb.TabIndex = 18
        '
        'lblTunPosMrZ
        '
        Me.lblTunPosMrZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTunPosMrZ.Location = New System.Drawing.Point(165, 120)
        Me.lblTunPosMrZ.Name = "lblTunPosMrZ"
        Me.lblTunPosMrZ.Size = New System.Drawing.Size(66, 21)
        Me.lblTunPosMrZ.TabIndex = 22
        '
        'lblItemTunPosMr
        '
        Me.lblItemTunPosMr.AutoSize = True
        Me.lblItemTunPosMr.Location = New System.Drawing.Point(165, 23)
        Me.lblItemTunPosMr.Name = "lblItemTunPosMr"
        Me.lblItemTunPosMr.Size = New System.Drawing.Size(22, 15)
        Me.lblItemTunPosMr.TabIndex = 2
        Me.lblItemTunPosMr.Text = "Mr"
        '
        'btnTunPosUpdate
        '
        Me.btnTunPosUpdate.Location = New System.Drawing.Point(170, 145)
        Me.btnTunPosUpdate.Name = "btnTunPosUpdate"
        Me.btnTunPosUpdate.Size = New System.Drawing.Size(60, 25)
        Me.btnTunPosUpdate.TabIndex = 23
        Me.btnTunPosUpdate.Text = "Read"
        Me.btnTunPosUpdate.UseVisualStyleBackColor = True
        '
        'gbxTunPos
        '
        Me.gbxTunPos.Controls.Add(Me.btnTunPosUpdate)
        Me.gbxTunPos.Controls.Add(Me.lblItemTunPosMr)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMrZ)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMrYb)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMrXb)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMrYh)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMrXh)
        Me.gbxTunPos.Controls.Add(Me.lblItemTunPosMax)
        Me.gbxTunPos.Controls.Add(Me.lblItemTunPosMin)
        Me.gbxTunPos.Controls.Add(Me.lblItemTunPosZ)
        Me.gbxTunPos.Controls.Add(Me.lblItemTunPosYb)
        Me.gbxTunPos.Controls.Add(Me.lblItemTunPosXb)
        Me.gbxTunPos.Controls.Add(Me.lblItemTunPosYh)
        Me.gbxTunPos.Controls.Add(Me.lblItemTunPosXh)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMaxZ)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMaxYb)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMaxXb)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMaxYh)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMaxXh)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMinZ)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMinYb)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMinXb)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMinYh)
        Me.gbxTunPos.Controls.Add(Me.lblTunPosMinXh)
        Me.gbxTunPos.Location = New System.Drawing.Point(710, 64)
        Me.gbxTunPos.Name = "gbxTunPos"
        Me.gbxTunPos.Size = New System.Drawing.Size(245, 180)
        Me.gbxTunPos.TabIndex = 5
        Me.gbxTunPos.TabStop = False
        Me.gbxTunPos.Text = "Tuning Position [μm]"
        '
        'frm89AmbControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 652)
        Me.Controls.Add(Me.pnlCommand)
        Me.Controls.Add(Me.gbxTunPos)
        Me.Controls.Add(Me.gbxAmbControl)
        Me.Controls.Add(Me.gbxTestCrnt)
        Me.Controls.Add(Me.gbxTun)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.gbxTestbox)
        Me.Controls.Add(Me.stsInfo)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89AmbControl"
        Me.Text = "frm89AmbControl"
        Me.gbxTestbox.ResumeLayout(False)
        Me.gbxTestbox.PerformLayout()
        CType(Me.dgvTestbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxAmbControl.ResumeLayout(False)
        Me.gbxAmbControl.PerformLayout()
        CType(Me.nudTouchAndGo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.gbxTun.ResumeLayout(False)
        Me.gbxTun.PerformLayout()
        Me.gbxTunMr.ResumeLayout(False)
        Me.gbxTunMr.PerformLayout()
        Me.gbxTunCtrl.ResumeLayout(False)
        Me.gbxTunCtrl.PerformLayout()
        CType(Me.nudTunCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTunAdj.ResumeLayout(False)
        Me.gbxTunAdj.PerformLayout()
        CType(Me.nudAdjZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAdjYb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAdjXb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAdjYh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAdjXh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTunGain.ResumeLayout(False)
        Me.gbxTunGain.PerformLayout()
        CType(Me.nudGainZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGainYb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGainXb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGainYh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGainXh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTestCrnt.ResumeLayout(False)
        Me.gbxTestCrnt.PerformLayout()
        CType(Me.nudCrntCmdZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntCmdYb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntCmdXb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntCmdYh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntCmdXh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntOffsetZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntOffsetYb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntOffsetXb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntOffsetYh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCrntOffsetXh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCommand.ResumeLayout(False)
        Me.gbxCmd1.ResumeLayout(False)
        Me.gbxCmd1.PerformLayout()
        Me.gbxCmd0.ResumeLayout(False)
        Me.gbxCmd0.PerformLayout()
        Me.gbxTunPos.ResumeLayout(False)
        Me.gbxTunPos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

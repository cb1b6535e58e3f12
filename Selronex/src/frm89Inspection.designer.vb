Partial Class frm89Inspection
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbcInspc = New System.Windows.Forms.TabControl()
        Me.pnlInput = New System.Windows.Forms.Panel()
        Me.btnStopInput = New System.Windows.Forms.Button()
        Me.btnStartInput = New System.Windows.Forms.Button()
        Me.dgvOptIn = New System.Windows.Forms.DataGridView()
        Me.lblItemOptIn = New System.Windows.Forms.Label()
        Me.dgvRemIn = New System.Windows.Forms.DataGridView()
        Me.lblItemRemIn = New System.Windows.Forms.Label()
        Me.lblItemInputTestRemark = New System.Windows.Forms.Label()
        Me.pnlOutput = New System.Windows.Forms.Panel()
        Me.btnStopOutput = New System.Windows.Forms.Button()
        Me.btnStartOutput = New System.Windows.Forms.Button()
        Me.chkLedManu = New System.Windows.Forms.CheckBox()
        Me.gbxLedManu = New System.Windows.Forms.GroupBox()
        Me.btnLedRot = New System.Windows.Forms.Button()
        Me.btnLedFail = New System.Windows.Forms.Button()
        Me.btnLedPwr = New System.Windows.Forms.Button()
        Me.cboLedRot = New System.Windows.Forms.ComboBox()
        Me.cboLedFail = New System.Windows.Forms.ComboBox()
        Me.cboLedPwr = New System.Windows.Forms.ComboBox()
        Me.lblItemRot = New System.Windows.Forms.Label()
        Me.lblItemFail = New System.Windows.Forms.Label()
        Me.lblItemPwr = New System.Windows.Forms.Label()
        Me.dgvLedOut = New System.Windows.Forms.DataGridView()
        Me.lblItemLedOut = New System.Windows.Forms.Label()
        Me.dgvRemOut = New System.Windows.Forms.DataGridView()
        Me.lblItemRemOut = New System.Windows.Forms.Label()
        Me.pnlTun = New System.Windows.Forms.Panel()
        Me.btnWriteTun = New System.Windows.Forms.Button()
        Me.btnReadTun = New System.Windows.Forms.Button()
        Me.dgvTun = New System.Windows.Forms.DataGridView()
        Me.pnlVer = New System.Windows.Forms.Panel()
        Me.btnReadVer = New System.Windows.Forms.Button()
        Me.dgvVer = New System.Windows.Forms.DataGridView()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.pnlInit = New System.Windows.Forms.Panel()
        Me.btnInitClear = New System.Windows.Forms.Button()
        Me.gbxInit = New System.Windows.Forms.GroupBox()
        Me.btnInitWrite = New System.Windows.Forms.Button()
        Me.chkInitClr = New System.Windows.Forms.CheckBox()
        Me.chkInitTun = New System.Windows.Forms.CheckBox()
        Me.chkInitConf = New System.Windows.Forms.CheckBox()
        Me.gbxInitId = New System.Windows.Forms.GroupBox()
        Me.btnInitManu = New System.Windows.Forms.Button()
        Me.btnInitFile = New System.Windows.Forms.Button()
        Me.txtInitManuCtrl = New System.Windows.Forms.TextBox()
        Me.txtInitManuPump = New System.Windows.Forms.TextBox()
        Me.txtInitManuModel = New System.Windows.Forms.TextBox()
        Me.rbtInitManu = New System.Windows.Forms.RadioButton()
        Me.btnInitCrnt = New System.Windows.Forms.Button()
        Me.lblInitCrntCtrl = New System.Windows.Forms.Label()
        Me.lblInitCrntPump = New System.Windows.Forms.Label()
        Me.lblInitCrntModel = New System.Windows.Forms.Label()
        Me.rbtInitCrnt = New System.Windows.Forms.RadioButton()
        Me.lblInitFileCtrl = New System.Windows.Forms.Label()
        Me.lblInitFilePump = New System.Windows.Forms.Label()
        Me.lblInitFileModel = New System.Windows.Forms.Label()
        Me.rbtInitFile = New System.Windows.Forms.RadioButton()
        Me.lblInitCtrl = New System.Windows.Forms.Label()
        Me.lblItemInitPump = New System.Windows.Forms.Label()
        Me.lblItemInitModel = New System.Windows.Forms.Label()
        Me.lblInitFmt = New System.Windows.Forms.Label()
        Me.btnInitLoad = New System.Windows.Forms.Button()
        Me.txtInitFile = New System.Windows.Forms.TextBox()
        Me.lblItemInitFile = New System.Windows.Forms.Label()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.pnlInput.SuspendLayout()
        CType(Me.dgvOptIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRemIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOutput.SuspendLayout()
        Me.gbxLedManu.SuspendLayout()
        CType(Me.dgvLedOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRemOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTun.SuspendLayout()
        CType(Me.dgvTun, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVer.SuspendLayout()
        CType(Me.dgvVer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.pnlInit.SuspendLayout()
        Me.gbxInit.SuspendLayout()
        Me.gbxInitId.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbcInspc
        '
        Me.tbcInspc.Location = New System.Drawing.Point(0, 0)
        Me.tbcInspc.Name = "tbcInspc"
        Me.tbcInspc.SelectedIndex = 0
        Me.tbcInspc.Size = New System.Drawing.Size(100, 25)
        Me.tbcInspc.TabIndex = 1
        '
        'pnlInput
        '
        Me.pnlInput.Controls.Add(Me.btnStopInput)
        Me.pnlInput.Controls.Add(Me.btnStartInput)
        Me.pnlInput.Controls.Add(Me.dgvOptIn)
        Me.pnlInput.Controls.Add(Me.lblItemOptIn)
        Me.pnlInput.Controls.Add(Me.dgvRemIn)
        Me.pnlInput.Controls.Add(Me.lblItemRemIn)
        Me.pnlInput.Controls.Add(Me.lblItemInputTestRemark)
        Me.pnlInput.Location = New System.Drawing.Point(50, 35)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(500, 450)
        Me.pnlInput.TabIndex = 5
        '
        'btnStopInput
        '
        Me.btnStopInput.Location = New System.Drawing.Point(400, 35)
        Me.btnStopInput.Name = "btnStopInput"
        Me.btnStopInput.Size = New System.Drawing.Size(75, 30)
        Me.btnStopInput.TabIndex = 6
        Me.btnStopInput.Text = "&Stop"
        Me.btnStopInput.UseVisualStyleBackColor = True
        '
        'btnStartInput
        '
        Me.btnStartInput.Location = New System.Drawing.Point(400, 5)
        Me.btnStartInput.Name = "btnStartInput"
        Me.btnStartInput.Size = New System.Drawing.Size(75, 30)
        Me.btnStartInput.TabIndex = 5
        Me.btnStartInput.Text = "&Start"
        Me.btnStartInput.UseVisualStyleBackColor = True
        '
        'dgvOptIn
        '
        Me.dgvOptIn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOptIn.Location = New System.Drawing.Point(15, 185)
        Me.dgvOptIn.Name = "dgvOptIn"
        Me.dgvOptIn.RowTemplate.Height = 21
        Me.dgvOptIn.Size = New System.Drawing.Size(253, 69)
        Me.dgvOptIn.TabIndex = 3
        '
        'lblItemOptIn
        '
        Me.lblItemOptIn.AutoSize = True
        Me.lblItemOptIn.Location = New System.Drawing.Point(5, 160)
        Me.lblItemOptIn.Name = "lblItemOptIn"
        Me.lblItemOptIn.Size = New System.Drawing.Size(44, 15)
        Me.lblItemOptIn.TabIndex = 2
        Me.lblItemOptIn.Text = "Option"
        '
        'dgvRemIn
        '
        Me.dgvRemIn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRemIn.Location = New System.Drawing.Point(15, 30)
        Me.dgvRemIn.Name = "dgvRemIn"
        Me.dgvRemIn.RowTemplate.Height = 21
        Me.dgvRemIn.Size = New System.Drawing.Size(253, 113)
        Me.dgvRemIn.TabIndex = 1
        '
        'lblItemRemIn
        '
        Me.lblItemRemIn.AutoSize = True
        Me.lblItemRemIn.Location = New System.Drawing.Point(5, 5)
        Me.lblItemRemIn.Name = "lblItemRemIn"
        Me.lblItemRemIn.Size = New System.Drawing.Size(68, 15)
        Me.lblItemRemIn.TabIndex = 0
        Me.lblItemRemIn.Text = "I/O Remote"
        '
        'lblItemInputTestRemark
        '
        Me.lblItemInputTestRemark.AutoSize = True
        Me.lblItemInputTestRemark.Location = New System.Drawing.Point(5, 300)
        Me.lblItemInputTestRemark.Name = "lblItemInputTestRemark"
        Me.lblItemInputTestRemark.Size = New System.Drawing.Size(297, 30)
        Me.lblItemInputTestRemark.TabIndex = 4
        Me.lblItemInputTestRemark.Text = "* 1)  Option (I/O Remote) and OPT2 (Option) are linked" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "* 2)  Always ON"
        '
        'pnlOutput
        '
        Me.pnlOutput.Controls.Add(Me.btnStopOutput)
        Me.pnlOutput.Controls.Add(Me.btnStartOutput)
        Me.pnlOutput.Controls.Add(Me.chkLedManu)
        Me.pnlOutput.Controls.Add(Me.gbxLedManu)
        Me.pnlOutput.Controls.Add(Me.dgvLedOut)
        Me.pnlOutput.Controls.Add(Me.lblItemLedOut)
        Me.pnlOutput.Controls.Add(Me.dgvRemOut)
        Me.pnlOutput.Controls.Add(Me.lblItemRemOut)
        Me.pnlOutput.Location = New System.Drawing.Point(65, 20)
        Me.pnlOutput.Name = "pnlOutput"
        Me.pnlOutput.Size = New System.Drawing.Size(500, 450)
        Me.pnlOutput.TabIndex = 6
        '
        'btnStopOutput
        '
        Me.btnStopOutput.Location = New System.Drawing.Point(400, 35)
        Me.btnStopOutput.Name = "btnStopOutput"
        Me.btnStopOutput.Size = New System.Drawing.Size(75, 30)
        Me.btnStopOutput.TabIndex = 7
        Me.btnStopOutput.Text = "&Stop"
        Me.btnStopOutput.UseVisualStyleBackColor = True
        '
        'btnStartOutput
        '
        Me.btnStartOutput.Location = New System.Drawing.Point(400, 5)
        Me.btnStartOutput.Name = "btnStartOutput"
        Me.btnStartOutput.Size = New System.Drawing.Size(75, 30)
        Me.btnStartOutput.TabIndex = 6
        Me.btnStartOutput.Text = "&Start"
        Me.btnStartOutput.UseVisualStyleBackColor = True
        '
        'chkLedManu
        '
        Me.chkLedManu.AutoSize = True
        Me.chkLedManu.Location = New System.Drawing.Point(25, 335)
        Me.chkLedManu.Name = "chkLedManu"
        Me.chkLedManu.Size = New System.Drawing.Size(66, 19)
        Me.chkLedManu.TabIndex = 4
        Me.chkLedManu.Text = "Manual"
        Me.chkLedManu.UseVisualStyleBackColor = True
        '
        'gbxLedManu
        '
        Me.gbxLedManu.Controls.Add(Me.btnLedRot)
        Me.gbxLedManu.Controls.Add(Me.btnLedFail)
        Me.gbxLedManu.Controls.Add(Me.btnLedPwr)
        Me.gbxLedManu.Controls.Add(Me.cboLedRot)
        Me.gbxLedManu.Controls.Add(Me.cboLedFail)
        Me.gbxLedManu.Controls.Add(Me.cboLedPwr)
        Me.gbxLedManu.Controls.Add(Me.lblItemRot)
        Me.gbxLedManu.Controls.Add(Me.lblItemFail)
        Me.gbxLedManu.Controls.Add(Me.lblItemPwr)
        Me.gbxLedManu.Location = New System.Drawing.Point(15, 335)
        Me.gbxLedManu.Name = "gbxLedManu"
        Me.gbxLedManu.Size = New System.Drawing.Size(290, 100)
        Me.gbxLedManu.TabIndex = 5
        Me.gbxLedManu.TabStop = False
        '
        'btnLedRot
        '
        Me.btnLedRot.Location = New System.Drawing.Point(215, 66)
        Me.btnLedRot.Name = "btnLedRot"
        Me.btnLedRot.Size = New System.Drawing.Size(60, 23)
        Me.btnLedRot.TabIndex = 8
        Me.btnLedRot.Text = "Send"
        Me.btnLedRot.UseVisualStyleBackColor = True
        '
        'btnLedFail
        '
        Me.btnLedFail.Location = New System.Drawing.Point(215, 43)
        Me.btnLedFail.Name = "btnLedFail"
        Me.btnLedFail.Size = New System.Drawing.Size(60, 23)
        Me.btnLedFail.TabIndex = 5
        Me.btnLedFail.Text = "Send"
        Me.btnLedFail.UseVisualStyleBackColor = True
        '
        'btnLedPwr
        '
        Me.btnLedPwr.Location = New System.Drawing.Point(215, 20)
        Me.btnLedPwr.Name = "btnLedPwr"
        Me.btnLedPwr.Size = New System.Drawing.Size(60, 23)
        Me.btnLedPwr.TabIndex = 2
        Me.btnLedPwr.Text = "Send"
        Me.btnLedPwr.UseVisualStyleBackColor = True
        '
        'cboLedRot
        '
        Me.cboLedRot.FormattingEnabled = True
        Me.cboLedRot.Location = New System.Drawing.Point(90, 66)
        Me.cboLedRot.Name = "cboLedRot"
        Me.cboLedRot.Size = New System.Drawing.Size(120, 23)
        Me.cboLedRot.TabIndex = 7
        '
        'cboLedFail
        '
        Me.cboLedFail.FormattingEnabled = True
        Me.cboLedFail.Location = New System.Drawing.Point(90, 43)
        Me.cboLedFail.Name = "cboLedFail"
        Me.cboLedFail.Size = New System.Drawing.Size(120, 23)
        Me.cboLedFail.TabIndex = 4
        '
        'cboLedPwr
        '
        Me.cboLedPwr.FormattingEnabled = True
        Me.cboLedPwr.Location = New System.Drawing.Point(90, 20)
        Me.cboLedPwr.Name = "cboLedPwr"
        Me.cboLedPwr.Size = New System.Drawing.Size(120, 23)
        Me.cboLedPwr.TabIndex = 1
        '
        'lblItemRot
        '
        Me.lblItemRot.AutoSize = True
        Me.lblItemRot.Location = New System.Drawing.Point(20, 69)
        Me.lblItemRot.Name = "lblItemRot"
        Me.lblItemRot.Size = New System.Drawing.Size(52, 15)
        Me.lblItemRot.TabIndex = 6
        Me.lblItemRot.Text = "Rotation"
        '
        'lblItemFail
        '
        Me.lblItemFail.AutoSize = True
        Me.lblItemFail.Location = New System.Drawing.Point(20, 46)
        Me.lblItemFail.Name = "lblItemFail"
        Me.lblItemFail.Size = New System.Drawing.Size(42, 15)
        Me.lblItemFail.TabIndex = 3
        Me.lblItemFail.Text = "Failure"
        '
        'lblItemPwr
        '
        Me.lblItemPwr.AutoSize = True
        Me.lblItemPwr.Location = New System.Drawing.Point(20, 23)
        Me.lblItemPwr.Name = "lblItemPwr"
        Me.lblItemPwr.Size = New System.Drawing.Size(40, 15)
        Me.lblItemPwr.TabIndex = 0
        Me.lblItemPwr.Text = "Power"
        '
        'dgvLedOut
        '
        Me.dgvLedOut.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLedOut.Location = New System.Drawing.Point(15, 250)
        Me.dgvLedOut.Name = "dgvLedOut"
        Me.dgvLedOut.RowTemplate.Height = 21
        Me.dgvLedOut.Size = New System.Drawing.Size(353, 75)
        Me.dgvLedOut.TabIndex = 3
        '
        'lblItemLedOut
        '
        Me.lblItemLedOut.AutoSize = True
        Me.lblItemLedOut.Location = New System.Drawing.Point(5, 225)
        Me.lblItemLedOut.Name = "lblItemLedOut"
        Me.lblItemLedOut.Size = New System.Drawing.Size(27, 15)
        Me.lblItemLedOut.TabIndex = 2
        Me.lblItemLedOut.Text = "LED"
        '
        'dgvRemOut
        '
        Me.dgvRemOut.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRemOut.Location = New System.Drawing.Point(15, 30)
        Me.dgvRemOut.Name = "dgvRemOut"
        Me.dgvRemOut.RowTemplate.Height = 21
        Me.dgvRemOut.Size = New System.Drawing.Size(353, 179)
        Me.dgvRemOut.TabIndex = 1
        '
        'lblItemRemOut
        '
        Me.lblItemRemOut.AutoSize = True
        Me.lblItemRemOut.Location = New System.Drawing.Point(5, 5)
        Me.lblItemRemOut.Name = "lblItemRemOut"
        Me.lblItemRemOut.Size = New System.Drawing.Size(68, 15)
        Me.lblItemRemOut.TabIndex = 0
        Me.lblItemRemOut.Text = "I/O Remote"
        '
        'pnlTun
        '
        Me.pnlTun.Controls.Add(Me.btnWriteTun)
        Me.pnlTun.Controls.Add(Me.btnReadTun)
        Me.pnlTun.Controls.Add(Me.dgvTun)
        Me.pnlTun.Location = New System.Drawing.Point(35, 50)
        Me.pnlTun.Name = "pnlTun"
        Me.pnlTun.Size = New System.Drawing.Size(500, 450)
        Me.pnlTun.TabIndex = 4
        '
        'btnWriteTun
        '
        Me.btnWriteTun.Location = New System.Drawing.Point(400, 35)
        Me.btnWriteTun.Name = "btnWriteTun"
        Me.btnWriteTun.Size = New System.Drawing.Size(75, 30)
        Me.btnWriteTun.TabIndex = 2
        Me.btnWriteTun.Text = "&Tuning"
        Me.btnWriteTun.UseVisualStyleBackColor = True
        '
        'btnReadTun
        '
        Me.btnReadTun.Location = New System.Drawing.Point(400, 5)
        Me.btnReadTun.Name = "btnReadTun"
        Me.btnReadTun.Size = New System.Drawing.Size(75, 30)
        Me.btnReadTun.TabIndex = 1
        Me.btnReadTun.Text = "&Update"
        Me.btnReadTun.UseVisualStyleBackColor = True
        '
        'dgvTun
        '
        Me.dgvTun.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTun.Location = New System.Drawing.Point(15, 30)
        Me.dgvTun.Name = "dgvTun"
        Me.dgvTun.RowTemplate.Height = 21
        Me.dgvTun.Size = New System.Drawing.Size(313, 160)
        Me.dgvTun.TabIndex = 0
        '
        'pnlVer
        '
        Me.pnlVer.Controls.Add(Me.btnReadVer)
        Me.pnlVer.Controls.Add(Me.dgvVer)
        Me.pnlVer.Location = New System.Drawing.Point(5, 80)
        Me.pnlVer.Name = "pnlVer"
        Me.pnlVer.Size = New System.Drawing.Size(500, 450)
        Me.pnlVer.TabIndex = 2
        '
        'btnReadVer
        '
        Me.btnReadVer.Location = New System.Drawing.Point(400, 5)
        Me.btnReadVer.Name = "btnReadVer"
        Me.btnReadVer.Size = New System.Drawing.Size(75, 30)
        Me.btnReadVer.TabIndex = 1
        Me.btnReadVer.Text = "&Update"
        Me.btnReadVer.UseVisualStyleBackColor = True
        '
        'dgvVer
        '
        Me.dgvVer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVer.Location = New System.Drawing.Point(15, 30)
        Me.dgvVer.Name = "dgvVer"
        Me.dgvVer.RowTemplate.Height = 21
        Me.dgvVer.Size = New System.Drawing.Size(303, 179)
        Me.dgvVer.TabIndex = 0
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(435, -5)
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
        'pnlInit
        '
        Me.pnlInit.Controls.Add(Me.btnInitClear)
        Me.pnlInit.Controls.Add(Me.gbxInit)
        Me.pnlInit.Location = New System.Drawing.Point(20, 65)
        Me.pnlInit.Name = "pnlInit"
        Me.pnlInit.Size = New System.Drawing.Size(520, 450)
        Me.pnlInit.TabIndex = 3
        '
        'btnInitClear
        '
        Me.btnInitClear.Location = New System.Drawing.Point(25, 400)
        Me.btnInitClear.Name = "btnInitClear"
        Me.btnInitClear.Size = New System.Drawing.Size(130, 30)
        Me.btnInitClear.TabIndex = 1
        Me.btnInitClear.Text = "Clear History Only"
        Me.btnInitClear.UseVisualStyleBackColor = True
        '
        'gbxInit
        '
        Me.gbxInit.Controls.Add(Me.btnInitWrite)
        Me.gbxInit.Controls.Add(Me.chkInitClr)
        Me.gbxInit.Controls.Add(Me.chkInitTun)
        Me.gbxInit.Controls.Add(Me.chkInitConf)
        Me.gbxInit.Controls.Add(Me.gbxInitId)
        Me.gbxInit.Controls.Add(Me.lblInitFmt)
        Me.gbxInit.Controls.Add(Me.btnInitLoad)
        Me.gbxInit.Controls.Add(Me.txtInitFile)
        Me.gbxInit.Controls.Add(Me.lblItemInitFile)
        Me.gbxInit.Location = New System.Drawing.Point(5, 0)
        Me.gbxInit.Name = "gbxInit"
        Me.gbxInit.Size = New System.Drawing.Size(505, 335)
        Me.gbxInit.TabIndex = 0
        Me.gbxInit.TabStop = False
        '
        'btnInitWrite
        '
        Me.btnInitWrite.Location = New System.Drawing.Point(410, 290)
        Me.btnInitWrite.Name = "btnInitWrite"
        Me.btnInitWrite.Size = New System.Drawing.Size(75, 30)
        Me.btnInitWrite.TabIndex = 8
        Me.btnInitWrite.Text = "&Initialize"
        Me.btnInitWrite.UseVisualStyleBackColor = True
        '
        'chkInitClr
        '
        Me.chkInitClr.AutoSize = True
        Me.chkInitClr.Location = New System.Drawing.Point(20, 300)
        Me.chkInitClr.Name = "chkInitClr"
        Me.chkInitClr.Size = New System.Drawing.Size(94, 19)
        Me.chkInitClr.TabIndex = 7
        Me.chkInitClr.Text = "Clear History"
        Me.chkInitClr.UseVisualStyleBackColor = True
        '
        'chkInitTun
        '
        Me.chkInitTun.AutoSize = True
        Me.chkInitTun.Location = New System.Drawing.Point(20, 275)
        Me.chkInitTun.Name = "chkInitTun"
        Me.chkInitTun.Size = New System.Drawing.Size(195, 19)
        Me.chkInitTun.TabIndex = 6
        Me.chkInitTun.Text = "Re-Tuning After Next Power ON"
        Me.chkInitTun.UseVisualStyleBackColor = True
        '
        'chkInitConf
        '
        Me.chkInitConf.AutoSize = True
        Me.chkInitConf.Location = New System.Drawing.Point(20, 250)
        Me.chkInitConf.Name = "chkInitConf"
        Me.chkInitConf.Size = New System.Drawing.Size(117, 19)
        Me.chkInitConf.TabIndex = 5
        Me.chkInitConf.Text = "Keep User Config"
        Me.chkInitConf.UseVisualStyleBackColor = True
        '
        'gbxInitId
        '
        Me.gbxInitId.Controls.Add(Me.btnInitManu)
        Me.gbxInitId.Controls.Add(Me.btnInitFile)
        Me.gbxInitId.Controls.Add(Me.txtInitManuCtrl)
        Me.gbxInitId.Controls.Add(Me.txtInitManuPump)
        Me.gbxInitId.Controls.Add(Me.txtInitManuModel)
        Me.gbxInitId.Controls.Add(Me.rbtInitManu)
        Me.gbxInitId.Controls.Add(Me.btnInitCrnt)
        Me.gbxInitId.Controls.Add(Me.lblInitCrntCtrl)
        Me.gbxInitId.Controls.Add(Me.lblInitCrntPump)
        Me.gbxInitId.Controls.Add(Me.lblInitCrntModel)
        Me.gbxInitId.Controls.Add(Me.rbtInitCrnt)
        Me.gbxInitId.Controls.Add(Me.lblInitFileCtrl)
        Me.gbxInitId.Controls.Add(Me.lblInitFilePump)
        Me.gbxInitId.Controls.Add(Me.lblInitFileModel)
        Me.gbxInitId.Controls.Add(Me.rbtInitFile)
        Me.gbxInitId.Controls.Add(Me.lblInitCtrl)
        Me.gbxInitId.Controls.Add(Me.lblItemInitPump)
        Me.gbxInitId.Controls.Add(Me.lblItemInitModel)
        Me.gbxInitId.Location = New System.Drawing.Point(10, 102)
        Me.gbxInitId.Name = "gbxInitId"
        Me.gbxInitId.Size = New System.Drawing.Size(485, 130)
        Me.gbxInitId.TabIndex = 4
        Me.gbxInitId.TabStop = False
        Me.gbxInitId.Text = "Identification"
        '
        'btnInitManu
        '
        Me.btnInitManu.Location = New System.Drawing.Point(445, 90)
        Me.btnInitManu.Name = "btnInitManu"
        Me.btnInitManu.Size = New System.Drawing.Size(24, 24)
        Me.btnInitManu.TabIndex = 2
        Me.btnInitManu.Text = "..."
        Me.btnInitManu.UseVisualStyleBackColor = True
        '
        'btnInitFile
        '
        Me.btnInitFile.Location = New System.Drawing.Point(445, 40)
        Me.btnInitFile.Name = "btnInitFile"
        Me.btnInitFile.Size = New System.Drawing.Size(24, 24)
        Me.btnInitFile.TabIndex = 7
        Me.btnInitFile.Text = "..."
        Me.btnInitFile.UseVisualStyleBackColor = True
        '
        'txtInitManuCtrl
        '
        Me.txtInitManuCtrl.Location = New System.Drawing.Point(355, 90)
        Me.txtInitManuCtrl.Name = "txtInitManuCtrl"
        Me.txtInitManuCtrl.Size = New System.Drawing.Size(80, 23)
        Me.txtInitManuCtrl.TabIndex = 16
        '
        'txtInitManuPump
        '
        Me.txtInitManuPump.Location = New System.Drawing.Point(270, 90)
        Me.txtInitManuPump.Name = "txtInitManuPump"
        Me.txtInitManuPump.Size = New System.Drawing.Size(80, 23)
        Me.txtInitManuPump.TabIndex = 15
        '
        'txtInitManuModel
        '
        Me.txtInitManuModel.Location = New System.Drawing.Point(85, 90)
        Me.txtInitManuModel.Name = "txtInitManuModel"
        Me.txtInitManuModel.Size = New System.Drawing.Size(180, 23)
        Me.txtInitManuModel.TabIndex = 14
        '
        'rbtInitManu
        '
        Me.rbtInitManu.AutoSize = True
        Me.rbtInitManu.Location = New System.Drawing.Point(10, 90)
        Me.rbtInitManu.Name = "rbtInitManu"
        Me.rbtInitManu.Size = New System.Drawing.Size(65, 19)
        Me.rbtInitManu.TabIndex = 13
        Me.rbtInitManu.TabStop = True
        Me.rbtInitManu.Text = "Manual"
        Me.rbtInitManu.UseVisualStyleBackColor = True
        '
        'btnInitCrnt
        '
        Me.btnInitCrnt.Location = New System.Drawing.Point(445, 65)
        Me.btnInitCrnt.Name = "btnInitCrnt"
        Me.btnInitCrnt.Size = New System.Drawing.Size(24, 24)
        Me.btnInitCrnt.TabIndex = 12
        Me.btnInitCrnt.Text = "..."
        Me.btnInitCrnt.UseVisualStyleBackColor = True
        '
        'lblInitCrntCtrl
        '
        Me.lblInitCrntCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInitCrntCtrl.Location = New System.Drawing.Point(355, 65)
        Me.lblInitCrntCtrl.Name = "lblInitCrntCtrl"
        Me.lblInitCrntCtrl.Size = New System.Drawing.Size(80, 23)
        Me.lblInitCrntCtrl.TabIndex = 11
        '
        'lblInitCrntPump
        '
        Me.lblInitCrntPump.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInitCrntPump.Location = New System.Drawing.Point(270, 65)
        Me.lblInitCrntPump.Name = "lblInitCrntPump"
        Me.lblInitCrntPump.Size = New System.Drawing.Size(80, 23)
        Me.lblInitCrntPump.TabIndex = 10
        '
        'lblInitCrntModel
        '
        Me.lblInitCrntModel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInitCrntModel.Location = New System.Drawing.Point(85, 65)
        Me.lblInitCrntModel.Name = "lblInitCrntModel"
        Me.lblInitCrntModel.Size = New System.Drawing.Size(180, 23)
        Me.lblInitCrntModel.TabIndex = 9
        '
        'rbtInitCrnt
        '
        Me.rbtInitCrnt.AutoSize = True
        Me.rbtInitCrnt.Location = New System.Drawing.Point(10, 65)
        Me.rbtInitCrnt.Name = "rbtInitCrnt"
        Me.rbtInitCrnt.Size = New System.Drawing.Size(65, 19)
        Me.rbtInitCrnt.TabIndex = 8
        Me.rbtInitCrnt.TabStop = True
        Me.rbtInitCrnt.Text = "Current"
        Me.rbtInitCrnt.UseVisualStyleBackColor = True
        '
        'lblInitFileCtrl
        '
        Me.lblInitFileCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInitFileCtrl.Location = New System.Drawing.Point(355, 40)
        Me.lblInitFileCtrl.Name = "lblInitFileCtrl"
        Me.lblInitFileCtrl.Size = New System.Drawing.Size(80, 23)
        Me.lblInitFileCtrl.TabIndex = 6
        '
        'lblInitFilePump
        '
        Me.lblInitFilePump.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInitFilePump.Location = New System.Drawing.Point(270, 40)
        Me.lblInitFilePump.Name = "lblInitFilePump"
        Me.lblInitFilePump.Size = New System.Drawing.Size(80, 23)
        Me.lblInitFilePump.TabIndex = 5
        '
        'lblInitFileModel
        '
        Me.lblInitFileModel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInitFileModel.Location = New System.Drawing.Point(85, 40)
        Me.lblInitFileModel.Name = "lblInitFileModel"
        Me.lblInitFileModel.Size = New System.Drawing.Size(180, 23)
        Me.lblInitFileModel.TabIndex = 4
        '
        'rbtInitFile
        '
        Me.rbtInitFile.AutoSize = True
        Me.rbtInitFile.Location = New System.Drawing.Point(10, 40)
        Me.rbtInitFile.Name = "rbtInitFile"
        Me.rbtInitFile.Size = New System.Drawing.Size(43, 19)
        Me.rbtInitFile.TabIndex = 3
        Me.rbtInitFile.TabStop = True
        Me.rbtInitFile.Text = "File"
        Me.rbtInitFile.UseVisualStyleBackColor = True
        '
        'lblInitCtrl
        '
        Me.lblInitCtrl.AutoSize = True
        Me.lblInitCtrl.Location = New System.Drawing.Point(356, 20)
        Me.lblInitCtrl.Name = "lblInitCtrl"
        Me.lblInitCtrl.Size = New System.Drawing.Size(49, 15)
        Me.lblInitCtrl.TabIndex = 2
        Me.lblInitCtrl.Text = "Ctrl S/N"
        '
        'lblItemInitPump
        '
        Me.lblItemInitPump.AutoSize = True
        Me.lblItemInitPump.Location = New System.Drawing.Point(271, 20)
        Me.lblItemInitPump.Name = "lblItemInitPump"
        Me.lblItemInitPump.Size = New System.Drawing.Size(62, 15)
        Me.lblItemInitPump.TabIndex = 1
        Me.lblItemInitPump.Text = "Pump S/N"
        '
        'lblItemInitModel
        '
        Me.lblItemInitModel.AutoSize = True
        Me.lblItemInitModel.Location = New System.Drawing.Point(85, 20)
        Me.lblItemInitModel.Name = "lblItemInitModel"
        Me.lblItemInitModel.Size = New System.Drawing.Size(76, 15)
        Me.lblItemInitModel.TabIndex = 0
        Me.lblItemInitModel.Text = "Pump Model"
        '
        'lblInitFmt
        '
        Me.lblInitFmt.AutoSize = True
        Me.lblInitFmt.Location = New System.Drawing.Point(95, 56)
        Me.lblInitFmt.Name = "lblInitFmt"
        Me.lblInitFmt.Size = New System.Drawing.Size(93, 15)
        Me.lblInitFmt.TabIndex = 3
        Me.lblInitFmt.Text = "Format Version :"
        '
        'btnInitLoad
        '
        Me.btnInitLoad.Location = New System.Drawing.Point(455, 29)
        Me.btnInitLoad.Name = "btnInitLoad"
        Me.btnInitLoad.Size = New System.Drawing.Size(24, 24)
        Me.btnInitLoad.TabIndex = 2
        Me.btnInitLoad.Text = "..."
        Me.btnInitLoad.UseVisualStyleBackColor = True
        '
        'txtInitFile
        '
        Me.txtInitFile.Location = New System.Drawing.Point(95, 30)
        Me.txtInitFile.Name = "txtInitFile"
        Me.txtInitFile.Size = New System.Drawing.Size(350, 23)
        Me.txtInitFile.TabIndex = 1
        '
        'lblItemInitFile
        '
        Me.lblItemInitFile.AutoSize = True
        Me.lblItemInitFile.Location = New System.Drawing.Point(20, 33)
        Me.lblItemInitFile.Name = "lblItemInitFile"
        Me.lblItemInitFile.Size = New System.Drawing.Size(49, 15)
        Me.lblItemInitFile.TabIndex = 0
        Me.lblItemInitFile.Text = "SVC File"
        '
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 550)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(594, 22)
        Me.stsInfo.TabIndex = 7
        Me.stsInfo.Text = "StatusStrip1"
        '
        'frm89Inspection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 572)
        Me.Controls.Add(Me.pnlInit)
        Me.Controls.Add(Me.pnlOutput)
        Me.Controls.Add(Me.pnlInput)
        Me.Controls.Add(Me.pnlTun)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.pnlVer)
        Me.Controls.Add(Me.tbcInspc)
        Me.Controls.Add(Me.gbxQuit)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89Inspection"
        Me.pnlInput.ResumeLayout(False)
        Me.pnlInput.PerformLayout()
        CType(Me.dgvOptIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRemIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOutput.ResumeLayout(False)
        Me.pnlOutput.PerformLayout()
        Me.gbxLedManu.ResumeLayout(False)
        Me.gbxLedManu.PerformLayout()
        CType(Me.dgvLedOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRemOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTun.ResumeLayout(False)
        CType(Me.dgvTun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVer.ResumeLayout(False)
        CType(Me.dgvVer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.pnlInit.ResumeLayout(False)
        Me.gbxInit.ResumeLayout(False)
        Me.gbxInit.PerformLayout()
        Me.gbxInitId.ResumeLayout(False)
        Me.gbxInitId.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

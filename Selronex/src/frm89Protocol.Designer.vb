Partial Class frm89Protocol
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxLed = New System.Windows.Forms.GroupBox()
        Me.lblLedVal = New System.Windows.Forms.Label()
        Me.lblLed00 = New System.Windows.Forms.Label()
        Me.lblItemLed00 = New System.Windows.Forms.Label()
        Me.lblLed01 = New System.Windows.Forms.Label()
        Me.lblItemLed01 = New System.Windows.Forms.Label()
        Me.lblLed02 = New System.Windows.Forms.Label()
        Me.lblItemLed02 = New System.Windows.Forms.Label()
        Me.lblLed03 = New System.Windows.Forms.Label()
        Me.lblItemLed03 = New System.Windows.Forms.Label()
        Me.lblLed04 = New System.Windows.Forms.Label()
        Me.lblItemLed04 = New System.Windows.Forms.Label()
        Me.lblLed05 = New System.Windows.Forms.Label()
        Me.lblItemLed05 = New System.Windows.Forms.Label()
        Me.lblLed06 = New System.Windows.Forms.Label()
        Me.lblLed07 = New System.Windows.Forms.Label()
        Me.lblItemLed07 = New System.Windows.Forms.Label()
        Me.lblItemLed06 = New System.Windows.Forms.Label()
        Me.btnReadLed = New System.Windows.Forms.Button()
        Me.gbxSpeedSetPoint = New System.Windows.Forms.GroupBox()
        Me.btnSpeedSetPointWrite = New System.Windows.Forms.Button()
        Me.btnSpeedSetPointRead = New System.Windows.Forms.Button()
        Me.lblSpeedSetPoint = New System.Windows.Forms.Label()
        Me.nudSpeedSetPoint = New System.Windows.Forms.NumericUpDown()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.gbxDebugMode = New System.Windows.Forms.GroupBox()
        Me.btnDebugModeW = New System.Windows.Forms.Button()
        Me.txtDebugMode = New System.Windows.Forms.TextBox()
        Me.lblDebugMode = New System.Windows.Forms.Label()
        Me.btnDebugModeWEn = New System.Windows.Forms.Button()
        Me.btnDebugModeWDis = New System.Windows.Forms.Button()
        Me.btnDebugModeR = New System.Windows.Forms.Button()
        Me.gbxWatchDog = New System.Windows.Forms.GroupBox()
        Me.btnWatchDogW = New System.Windows.Forms.Button()
        Me.txtWatchDog = New System.Windows.Forms.TextBox()
        Me.btnWatchDogWReboot = New System.Windows.Forms.Button()
        Me.lblWatchDog = New System.Windows.Forms.Label()
        Me.btnWatchDogWEn = New System.Windows.Forms.Button()
        Me.btnWatchDogWDis = New System.Windows.Forms.Button()
        Me.btnWatchDogR = New System.Windows.Forms.Button()
        Me.tbcType = New System.Windows.Forms.TabControl()
        Me.pnlN9 = New System.Windows.Forms.Panel()
        Me.gbxReboot = New System.Windows.Forms.GroupBox()
        Me.lblReboot = New System.Windows.Forms.Label()
        Me.btnRebootW = New System.Windows.Forms.Button()
        Me.gbxCommCnt = New System.Windows.Forms.GroupBox()
        Me.rbtCommCnt04 = New System.Windows.Forms.RadioButton()
        Me.lblCommCntS03 = New System.Windows.Forms.Label()
        Me.lblCommCntS02 = New System.Windows.Forms.Label()
        Me.lblCommCntS01 = New System.Windows.Forms.Label()
        Me.lblCommCntS00 = New System.Windows.Forms.Label()
        Me.lblCommCntR03 = New System.Windows.Forms.Label()
        Me.lblCommCntR02 = New System.Windows.Forms.Label()
        Me.lblCommCntR01 = New System.Windows.Forms.Label()
        Me.lblCommCntR00 = New System.Windows.Forms.Label()
        Me.lblItemCommCntCrntS = New System.Windows.Forms.Label()
        Me.lblItemCommCntCrntR = New System.Windows.Forms.Label()
        Me.nudCommCnt = New System.Windows.Forms.NumericUpDown()
        Me.rbtCommCnt03 = New System.Windows.Forms.RadioButton()
        Me.rbtCommCnt02 = New System.Windows.Forms.RadioButton()
        Me.rbtCommCnt01 = New System.Windows.Forms.RadioButton()
        Me.rbtCommCnt00 = New System.Windows.Forms.RadioButton()
        Me.lblCommCntLastS03 = New System.Windows.Forms.Label()
        Me.lblCommCntLastS02 = New System.Windows.Forms.Label()
        Me.lblCommCntLastS01 = New System.Windows.Forms.Label()
        Me.lblCommCntLastS00 = New System.Windows.Forms.Label()
        Me.lblItemCommCntLastR = New System.Windows.Forms.Label()
        Me.lblItemCommCntLastS = New System.Windows.Forms.Label()
        Me.lblCommCntLastR03 = New System.Windows.Forms.Label()
        Me.lblCommCntLastR02 = New System.Windows.Forms.Label()
        Me.lblCommCntLastR01 = New System.Windows.Forms.Label()
        Me.lblCommCntLastR00 = New System.Windows.Forms.Label()
        Me.btnCommCntR = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboOpPort = New System.Windows.Forms.ComboBox()
        Me.btnOpPortW = New System.Windows.Forms.Button()
        Me.txtOpPort = New System.Windows.Forms.TextBox()
        Me.lblOpPort = New System.Windows.Forms.Label()
        Me.btnOpPortList = New System.Windows.Forms.Button()
        Me.btnOpPortR = New System.Windows.Forms.Button()
        Me.gbxServiceKey = New System.Windows.Forms.GroupBox()
        Me.btnServKeyHw = New System.Windows.Forms.Button()
        Me.btnServKeyMy = New System.Windows.Forms.Button()
        Me.btnServKeyExit = New System.Windows.Forms.Button()
        Me.txtServKey = New System.Windows.Forms.TextBox()
        Me.btnServKeyW = New System.Windows.Forms.Button()
        Me.btnServKeyR = New System.Windows.Forms.Button()
        Me.lblServKey = New System.Windows.Forms.Label()
        Me.gbxDebugGlobal = New System.Windows.Forms.GroupBox()
        Me.btnDebugGlobalW = New System.Windows.Forms.Button()
        Me.txtDebugGlobal15 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal14 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal13 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal12 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal11 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal10 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal09 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal08 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal07 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal06 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal05 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal04 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal03 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal02 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal01 = New System.Windows.Forms.TextBox()
        Me.txtDebugGlobal00 = New System.Windows.Forms.TextBox()
        Me.btnDebugGlobalR = New System.Windows.Forms.Button()
        Me.lblDebugGlobal15 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal14 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal13 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal12 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal11 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal10 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal09 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal08 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal07 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal06 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal05 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal04 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal03 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal02 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal01 = New System.Windows.Forms.Label()
        Me.lblDebugGlobal00 = New System.Windows.Forms.Label()
        Me.pnlN0 = New System.Windows.Forms.Panel()
        Me.gbxProfAddr = New System.Windows.Forms.GroupBox()
        Me.txtProfAddr = New System.Windows.Forms.TextBox()
        Me.btnProfAddrL = New System.Windows.Forms.Button()
        Me.btnProfAddrW = New System.Windows.Forms.Button()
        Me.btnProfAddrR = New System.Windows.Forms.Button()
        Me.lblProfAddr = New System.Windows.Forms.Label()
        Me.nudProfAddr = New System.Windows.Forms.NumericUpDown()
        Me.gbxSpdSel = New System.Windows.Forms.GroupBox()
        Me.btnSpdSelL = New System.Windows.Forms.Button()
        Me.txtSpdSel = New System.Windows.Forms.TextBox()
        Me.cboSpdSel = New System.Windows.Forms.ComboBox()
        Me.btnSpdSelW = New System.Windows.Forms.Button()
        Me.btnSpdSelR = New System.Windows.Forms.Button()
        Me.lblSpdSel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btn2ndSpdL = New System.Windows.Forms.Button()
        Me.txt2ndSpdOpt = New System.Windows.Forms.TextBox()
        Me.txt2ndSpdSet = New System.Windows.Forms.TextBox()
        Me.cbo2ndSpdOpt = New System.Windows.Forms.ComboBox()
        Me.lblItem2ndCrnt = New System.Windows.Forms.Label()
        Me.lblItem2ndSpdOpt = New System.Windows.Forms.Label()
        Me.lblItem2ndSpdSet = New System.Windows.Forms.Label()
        Me.lbl2ndSpdCrnt = New System.Windows.Forms.Label()
        Me.lbl2ndSpdOpt = New System.Windows.Forms.Label()
        Me.btn2ndSpdR = New System.Windows.Forms.Button()
        Me.btn2ndSpdW = New System.Windows.Forms.Button()
        Me.lbl2ndSpdSet = New System.Windows.Forms.Label()
        Me.nud2ndSpdSet = New System.Windows.Forms.NumericUpDown()
        Me.gbxSpdLmt = New System.Windows.Forms.GroupBox()
        Me.lblItemSpdLmtMin = New System.Windows.Forms.Label()
        Me.lblItemSpdLmtMax = New System.Windows.Forms.Label()
        Me.lblItemSpdLmtSet = New System.Windows.Forms.Label()
        Me.lblSpdLmtMin = New System.Windows.Forms.Label()
        Me.lblSpdLmtMax = New System.Windows.Forms.Label()
        Me.btnSpdLmtW = New System.Windows.Forms.Button()
        Me.btnSpdLmtR = New System.Windows.Forms.Button()
        Me.lblSpdLmtSet = New System.Windows.Forms.Label()
        Me.nudSpdLmtSet = New System.Windows.Forms.NumericUpDown()
        Me.pnlN7 = New System.Windows.Forms.Panel()
        Me.pnlChar = New System.Windows.Forms.Panel()
        Me.pnlN1 = New System.Windows.Forms.Panel()
        Me.gbxComm = New System.Windows.Forms.GroupBox()
        Me.lblItemWriteRecv = New System.Windows.Forms.Label()
        Me.lblItemWriteSend = New System.Windows.Forms.Label()
        Me.txtWriteRecv = New System.Windows.Forms.TextBox()
        Me.txtWriteSend = New System.Windows.Forms.TextBox()
        Me.txtReadRecv = New System.Windows.Forms.TextBox()
        Me.txtReadSend = New System.Windows.Forms.TextBox()
        Me.lblItemReadRecv = New System.Windows.Forms.Label()
        Me.lblItemReadSend = New System.Windows.Forms.Label()
        Me.pnlN3 = New System.Windows.Forms.Panel()
        Me.gbxPeakHold = New System.Windows.Forms.GroupBox()
        Me.lblPeakHoldMax04 = New System.Windows.Forms.Label()
        Me.lblPeakHoldMax03 = New System.Windows.Forms.Label()
        Me.lblPeakHoldMax02 = New System.Windows.Forms.Label()
        Me.lblPeakHoldMax01 = New System.Windows.Forms.Label()
        Me.lblPeakHoldMax00 = New System.Windows.Forms.Label()
        Me.lblItemPeakHoldMin = New System.Windows.Forms.Label()
        Me.lblItemPeakHoldMax = New System.Windows.Forms.Label()
        Me.lblItemPeakHold04 = New System.Windows.Forms.Label()
        Me.lblItemPeakHold03 = New System.Windows.Forms.Label()
        Me.lblItemPeakHold02 = New System.Windows.Forms.Label()
        Me.lblItemPeakHold01 = New System.Windows.Forms.Label()
        Me.lblItemPeakHold00 = New System.Windows.Forms.Label()
        Me.lblPeakHoldMin04 = New System.Windows.Forms.Label()
        Me.lblPeakHoldMin03 = New System.Windows.Forms.Label()
        Me.lblPeakHoldMin02 = New System.Windows.Forms.Label()
        Me.lblPeakHoldMin01 = New System.Windows.Forms.Label()
        Me.btnPeakHoldW = New System.Windows.Forms.Button()
        Me.lblPeakHoldMin00 = New System.Windows.Forms.Label()
        Me.btnPeakHoldR = New System.Windows.Forms.Button()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.gbxLed.SuspendLayout()
        Me.gbxSpeedSetPoint.SuspendLayout()
        CType(Me.nudSpeedSetPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDebugMode.SuspendLayout()
        Me.gbxWatchDog.SuspendLayout()
        Me.pnlN9.SuspendLayout()
        Me.gbxReboot.SuspendLayout()
        Me.gbxCommCnt.SuspendLayout()
        CType(Me.nudCommCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbxServiceKey.SuspendLayout()
        Me.gbxDebugGlobal.SuspendLayout()
        Me.pnlN0.SuspendLayout()
        Me.gbxProfAddr.SuspendLayout()
        CType(Me.nudProfAddr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSpdSel.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nud2ndSpdSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSpdLmt.SuspendLayout()
        CType(Me.nudSpdLmtSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChar.SuspendLayout()
        Me.gbxComm.SuspendLayout()
        Me.pnlN3.SuspendLayout()
        Me.gbxPeakHold.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxLed
        '
        Me.gbxLed.Controls.Add(Me.lblLedVal)
        Me.gbxLed.Controls.Add(Me.lblLed00)
        Me.gbxLed.Controls.Add(Me.lblItemLed00)
        Me.gbxLed.Controls.Add(Me.lblLed01)
        Me.gbxLed.Controls.Add(Me.lblItemLed01)
        Me.gbxLed.Controls.Add(Me.lblLed02)
        Me.gbxLed.Controls.Add(Me.lblItemLed02)
        Me.gbxLed.Controls.Add(Me.lblLed03)
        Me.gbxLed.Controls.Add(Me.lblItemLed03)
        Me.gbxLed.Controls.Add(Me.lblLed04)
        Me.gbxLed.Controls.Add(Me.lblItemLed04)
        Me.gbxLed.Controls.Add(Me.lblLed05)
        Me.gbxLed.Controls.Add(Me.lblItemLed05)
        Me.gbxLed.Controls.Add(Me.lblLed06)
        Me.gbxLed.Controls.Add(Me.lblLed07)
        Me.gbxLed.Controls.Add(Me.lblItemLed07)
        Me.gbxLed.Controls.Add(Me.lblItemLed06)
        Me.gbxLed.Controls.Add(Me.btnReadLed)
        Me.gbxLed.Location = New System.Drawing.Point(25, 14)
        Me.gbxLed.Name = "gbxLed"
        Me.gbxLed.Size = New System.Drawing.Size(155, 185)
        Me.gbxLed.TabIndex = 5
        Me.gbxLed.TabStop = False
        Me.gbxLed.Text = "LED (?L)"
        '
        'lblLedVal
        '
        Me.lblLedVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLedVal.Location = New System.Drawing.Point(15, 20)
        Me.lblLedVal.Name = "lblLedVal"
        Me.lblLedVal.Size = New System.Drawing.Size(60, 23)
        Me.lblLedVal.TabIndex = 68
        Me.lblLedVal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLed00
        '
        Me.lblLed00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLed00.Location = New System.Drawing.Point(15, 155)
        Me.lblLed00.Name = "lblLed00"
        Me.lblLed00.Size = New System.Drawing.Size(16, 16)
        Me.lblLed00.TabIndex = 52
        '
        'lblItemLed00
        '
        Me.lblItemLed00.AutoSize = True
        Me.lblItemLed00.Location = New System.Drawing.Point(35, 155)
        Me.lblItemLed00.Name = "lblItemLed00"
        Me.lblItemLed00.Size = New System.Drawing.Size(55, 15)
        Me.lblItemLed00.TabIndex = 60
        Me.lblItemLed00.Text = "00 Power"
        '
        'lblLed01
        '
        Me.lblLed01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLed01.Location = New System.Drawing.Point(15, 140)
        Me.lblLed01.Name = "lblLed01"
        Me.lblLed01.Size = New System.Drawing.Size(16, 16)
        Me.lblLed01.TabIndex = 53
        '
        'lblItemLed01
        '
        Me.lblItemLed01.AutoSize = True
        Me.lblItemLed01.Location = New System.Drawing.Point(35, 140)
        Me.lblItemLed01.Name = "lblItemLed01"
        Me.lblItemLed01.Size = New System.Drawing.Size(51, 15)
        Me.lblItemLed01.TabIndex = 61
        Me.lblItemLed01.Text = "01 Brake"
        '
        'lblLed02
        '
        Me.lblLed02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLed02.Location = New System.Drawing.Point(15, 125)
        Me.lblLed02.Name = "lblLed02"
        Me.lblLed02.Size = New System.Drawing.Size(16, 16)
        Me.lblLed02.TabIndex = 54
        '
        'lblItemLed02
        '
        Me.lblItemLed02.AutoSize = True
        Me.lblItemLed02.Location = New System.Drawing.Point(35, 125)
        Me.lblItemLed02.Name = "lblItemLed02"
        Me.lblItemLed02.Size = New System.Drawing.Size(62, 15)
        Me.lblItemLed02.TabIndex = 62
        Me.lblItemLed02.Text = "02 Normal"
        '
        'lblLed03
        '
        Me.lblLed03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLed03.Location = New System.Drawing.Point(15, 110)
        Me.lblLed03.Name = "lblLed03"
        Me.lblLed03.Size = New System.Drawing.Size(16, 16)
        Me.lblLed03.TabIndex = 55
        '
        'lblItemLed03
        '
        Me.lblItemLed03.AutoSize = True
        Me.lblItemLed03.Location = New System.Drawing.Point(35, 110)
        Me.lblItemLed03.Name = "lblItemLed03"
        Me.lblItemLed03.Size = New System.Drawing.Size(88, 15)
        Me.lblItemLed03.TabIndex = 63
        Me.lblItemLed03.Text = "03 Acceleration"
        '
        'lblLed04
        '
        Me.lblLed04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLed04.Location = New System.Drawing.Point(15, 95)
        Me.lblLed04.Name = "lblLed04"
        Me.lblLed04.Size = New System.Drawing.Size(16, 16)
        Me.lblLed04.TabIndex = 56
        '
        'lblItemLed04
        '
        Me.lblItemLed04.AutoSize = True
        Me.lblItemLed04.Location = New System.Drawing.Point(35, 95)
        Me.lblItemLed04.Name = "lblItemLed04"
        Me.lblItemLed04.Size = New System.Drawing.Size(57, 15)
        Me.lblItemLed04.TabIndex = 64
        Me.lblItemLed04.Text = "04 Failure"
        '
        'lblLed05
        '
        Me.lblLed05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLed05.Location = New System.Drawing.Point(15, 80)
        Me.lblLed05.Name = "lblLed05"
        Me.lblLed05.Size = New System.Drawing.Size(16, 16)
        Me.lblLed05.TabIndex = 57
        '
        'lblItemLed05
        '
        Me.lblItemLed05.AutoSize = True
        Me.lblItemLed05.Location = New System.Drawing.Point(35, 80)
        Me.lblItemLed05.Name = "lblItemLed05"
        Me.lblItemLed05.Size = New System.Drawing.Size(75, 15)
        Me.lblItemLed05.TabIndex = 65
        Me.lblItemLed05.Text = "05 Temp Ctrl"
        '
        'lblLed06
        '
        Me.lblLed06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLed06.Location = New System.Drawing.Point(15, 65)
        Me.lblLed06.Name = "lblLed06"
        Me.lblLed06.Size = New System.Drawing.Size(16, 16)
        Me.lblLed06.TabIndex = 58
        '
        'lblLed07
        '
        Me.lblLed07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLed07.Location = New System.Drawing.Point(15, 50)
        Me.lblLed07.Name = "lblLed07"
        Me.lblLed07.Size = New System.Drawing.Size(16, 16)
        Me.lblLed07.TabIndex = 59
        '
        'lblItemLed07
        '
        Me.lblItemLed07.AutoSize = True
        Me.lblItemLed07.Location = New System.Drawing.Point(35, 50)
        Me.lblItemLed07.Name = "lblItemLed07"
        Me.lblItemLed07.Size = New System.Drawing.Size(74, 15)
        Me.lblItemLed07.TabIndex = 67
        Me.lblItemLed07.Text = "07 BackLight"
        '
        'lblItemLed06
        '
        Me.lblItemLed06.AutoSize = True
        Me.lblItemLed06.Location = New System.Drawing.Point(35, 65)
        Me.lblItemLed06.Name = "lblItemLed06"
        Me.lblItemLed06.Size = New System.Drawing.Size(63, 15)
        Me.lblItemLed06.TabIndex = 66
        Me.lblItemLed06.Text = "06 Remote"
        '
        'btnReadLed
        '
        Me.btnReadLed.Location = New System.Drawing.Point(80, 20)
        Me.btnReadLed.Name = "btnReadLed"
        Me.btnReadLed.Size = New System.Drawing.Size(62, 25)
        Me.btnReadLed.TabIndex = 1
        Me.btnReadLed.Text = "Read"
        Me.btnReadLed.UseVisualStyleBackColor = True
        '
        'gbxSpeedSetPoint
        '
        Me.gbxSpeedSetPoint.Controls.Add(Me.btnSpeedSetPointWrite)
        Me.gbxSpeedSetPoint.Controls.Add(Me.btnSpeedSetPointRead)
        Me.gbxSpeedSetPoint.Controls.Add(Me.lblSpeedSetPoint)
        Me.gbxSpeedSetPoint.Controls.Add(Me.nudSpeedSetPoint)
        Me.gbxSpeedSetPoint.Location = New System.Drawing.Point(199, 10)
        Me.gbxSpeedSetPoint.Name = "gbxSpeedSetPoint"
        Me.gbxSpeedSetPoint.Size = New System.Drawing.Size(140, 85)
        Me.gbxSpeedSetPoint.TabIndex = 51
        Me.gbxSpeedSetPoint.TabStop = False
        Me.gbxSpeedSetPoint.Text = "Speed Set Point (h)"
        '
        'btnSpeedSetPointWrite
        '
        Me.btnSpeedSetPointWrite.Location = New System.Drawing.Point(80, 50)
        Me.btnSpeedSetPointWrite.Name = "btnSpeedSetPointWrite"
        Me.btnSpeedSetPointWrite.Size = New System.Drawing.Size(50, 25)
        Me.btnSpeedSetPointWrite.TabIndex = 3
        Me.btnSpeedSetPointWrite.Text = "Write"
        Me.btnSpeedSetPointWrite.UseVisualStyleBackColor = True
        '
        'btnSpeedSetPointRead
        '
        Me.btnSpeedSetPointRead.Location = New System.Drawing.Point(80, 20)
        Me.btnSpeedSetPointRead.Name = "btnSpeedSetPointRead"
        Me.btnSpeedSetPointRead.Size = New System.Drawing.Size(50, 25)
        Me.btnSpeedSetPointRead.TabIndex = 2
        Me.btnSpeedSetPointRead.Text = "Read"
        Me.btnSpeedSetPointRead.UseVisualStyleBackColor = True
        '
        'lblSpeedSetPoint
        '
        Me.lblSpeedSetPoint.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpeedSetPoint.Location = New System.Drawing.Point(15, 20)
        Me.lblSpeedSetPoint.Name = "lblSpeedSetPoint"
        Me.lblSpeedSetPoint.Size = New System.Drawing.Size(60, 23)
        Me.lblSpeedSetPoint.TabIndex = 1
        Me.lblSpeedSetPoint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudSpeedSetPoint
        '
        Me.nudSpeedSetPoint.Location = New System.Drawing.Point(15, 50)
        Me.nudSpeedSetPoint.Name = "nudSpeedSetPoint"
        Me.nudSpeedSetPoint.Size = New System.Drawing.Size(60, 23)
        Me.nudSpeedSetPoint.TabIndex = 0
        Me.nudSpeedSetPoint.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 620)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(1194, 22)
        Me.stsInfo.TabIndex = 53
        Me.stsInfo.Text = "StatusStrip1"
        '
        'gbxDebugMode
        '
        Me.gbxDebugMode.Controls.Add(Me.btnDebugModeW)
        Me.gbxDebugMode.Controls.Add(Me.txtDebugMode)
        Me.gbxDebugMode.Controls.Add(Me.lblDebugMode)
        Me.gbxDebugMode.Controls.Add(Me.btnDebugModeWEn)
        Me.gbxDebugMode.Controls.Add(Me.btnDebugModeWDis)
        Me.gbxDebugMode.Controls.Add(Me.btnDebugModeR)
        Me.gbxDebugMode.Location = New System.Drawing.Point(5, 5)
        Me.gbxDebugMode.Name = "gbxDebugMode"
        Me.gbxDebugMode.Size = New System.Drawing.Size(175, 110)
        Me.gbxDebugMode.TabIndex = 0
        Me.gbxDebugMode.TabStop = False
        Me.gbxDebugMode.Text = "Debug Mode (#9 F000)"
        '
        'btnDebugModeW
        '
        Me.btnDebugModeW.Location = New System.Drawing.Point(90, 45)
        Me.btnDebugModeW.Name = "btnDebugModeW"
        Me.btnDebugModeW.Size = New System.Drawing.Size(75, 23)
        Me.btnDebugModeW.TabIndex = 3
        Me.btnDebugModeW.Text = "Write"
        Me.btnDebugModeW.UseVisualStyleBackColor = True
        '
        'txtDebugMode
        '
        Me.txtDebugMode.Location = New System.Drawing.Point(10, 45)
        Me.txtDebugMode.Name = "txtDebugMode"
        Me.txtDebugMode.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugMode.TabIndex = 2
        '
        'lblDebugMode
        '
        Me.lblDebugMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugMode.Location = New System.Drawing.Point(10, 20)
        Me.lblDebugMode.Name = "lblDebugMode"
        Me.lblDebugMode.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugMode.TabIndex = 0
        '
        'btnDebugModeWEn
        '
        Me.btnDebugModeWEn.Location = New System.Drawing.Point(90, 80)
        Me.btnDebugModeWEn.Name = "btnDebugModeWEn"
        Me.btnDebugModeWEn.Size = New System.Drawing.Size(75, 23)
        Me.btnDebugModeWEn.TabIndex = 5
        Me.btnDebugModeWEn.Text = "Enable"
        Me.btnDebugModeWEn.UseVisualStyleBackColor = True
        '
        'btnDebugModeWDis
        '
        Me.btnDebugModeWDis.Location = New System.Drawing.Point(10, 80)
        Me.btnDebugModeWDis.Name = "btnDebugModeWDis"
        Me.btnDebugModeWDis.Size = New System.Drawing.Size(75, 23)
        Me.btnDebugModeWDis.TabIndex = 4
        Me.btnDebugModeWDis.Text = "Disable"
        Me.btnDebugModeWDis.UseVisualStyleBackColor = True
        '
        'btnDebugModeR
        '
        Me.btnDebugModeR.Location = New System.Drawing.Point(90, 20)
        Me.btnDebugModeR.Name = "btnDebugModeR"
        Me.btnDebugModeR.Size = New System.Drawing.Size(75, 23)
        Me.btnDebugModeR.TabIndex = 1
        Me.btnDebugModeR.Text = "Read"
        Me.btnDebugModeR.UseVisualStyleBackColor = True
        '
        'gbxWatchDog
        '
        Me.gbxWatchDog.Controls.Add(Me.btnWatchDogW)
        Me.gbxWatchDog.Controls.Add(Me.txtWatchDog)
        Me.gbxWatchDog.Controls.Add(Me.btnWatchDogWReboot)
        Me.gbxWatchDog.Controls.Add(Me.lblWatchDog)
        Me.gbxWatchDog.Controls.Add(Me.btnWatchDogWEn)
        Me.gbxWatchDog.Controls.Add(Me.btnWatchDogWDis)
        Me.gbxWatchDog.Controls.Add(Me.btnWatchDogR)
        Me.gbxWatchDog.Location = New System.Drawing.Point(5, 120)
        Me.gbxWatchDog.Name = "gbxWatchDog"
        Me.gbxWatchDog.Size = New System.Drawing.Size(175, 135)
        Me.gbxWatchDog.TabIndex = 1
        Me.gbxWatchDog.TabStop = False
        Me.gbxWatchDog.Text = "Watch Dog (#9 F002)"
        '
        'btnWatchDogW
        '
        Me.btnWatchDogW.Location = New System.Drawing.Point(90, 45)
        Me.btnWatchDogW.Name = "btnWatchDogW"
        Me.btnWatchDogW.Size = New System.Drawing.Size(75, 23)
        Me.btnWatchDogW.TabIndex = 3
        Me.btnWatchDogW.Text = "Write"
        Me.btnWatchDogW.UseVisualStyleBackColor = True
        '
        'txtWatchDog
        '
        Me.txtWatchDog.Location = New System.Drawing.Point(10, 45)
        Me.txtWatchDog.Name = "txtWatchDog"
        Me.txtWatchDog.Size = New System.Drawing.Size(75, 23)
        Me.txtWatchDog.TabIndex = 2
        '
        'btnWatchDogWReboot
        '
        Me.btnWatchDogWReboot.Location = New System.Drawing.Point(90, 105)
        Me.btnWatchDogWReboot.Name = "btnWatchDogWReboot"
        Me.btnWatchDogWReboot.Size = New System.Drawing.Size(75, 23)
        Me.btnWatchDogWReboot.TabIndex = 6
        Me.btnWatchDogWReboot.Text = "Reboot"
        Me.btnWatchDogWReboot.UseVisualStyleBackColor = True
        '
        'lblWatchDog
        '
        Me.lblWatchDog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWatchDog.Location = New System.Drawing.Point(10, 20)
        Me.lblWatchDog.Name = "lblWatchDog"
        Me.lblWatchDog.Size = New System.Drawing.Size(75, 23)
        Me.lblWatchDog.TabIndex = 0
        '
        'btnWatchDogWEn
        '
        Me.btnWatchDogWEn.Location = New System.Drawing.Point(90, 80)
        Me.btnWatchDogWEn.Name = "btnWatchDogWEn"
        Me.btnWatchDogWEn.Size = New System.Drawing.Size(75, 23)
        Me.btnWatchDogWEn.TabIndex = 5
        Me.btnWatchDogWEn.Text = "Enable"
        Me.btnWatchDogWEn.UseVisualStyleBackColor = True
        '
        'btnWatchDogWDis
        '
        Me.btnWatchDogWDis.Location = New System.Drawing.Point(10, 80)
        Me.btnWatchDogWDis.Name = "btnWatchDogWDis"
        Me.btnWatchDogWDis.Size = New System.Drawing.Size(75, 23)
        Me.btnWatchDogWDis.TabIndex = 4
        Me.btnWatchDogWDis.Text = "Disable"
        Me.btnWatchDogWDis.UseVisualStyleBackColor = True
        '
        'btnWatchDogR
        '
        Me.btnWatchDogR.Location = New System.Drawing.Point(90, 20)
        Me.btnWatchDogR.Name = "btnWatchDogR"
        Me.btnWatchDogR.Size = New System.Drawing.Size(75, 23)
        Me.btnWatchDogR.TabIndex = 1
        Me.btnWatchDogR.Text = "Read"
        Me.btnWatchDogR.UseVisualStyleBackColor = True
        '
        'tbcType
        '
        Me.tbcType.Location = New System.Drawing.Point(0, 0)
        Me.tbcType.Name = "tbcType"
        Me.tbcType.SelectedIndex = 0
        Me.tbcType.Size = New System.Drawing.Size(780, 490)
        Me.tbcType.TabIndex = 56
        '
        'pnlN9
        '
        Me.pnlN9.Controls.Add(Me.gbxReboot)
        Me.pnlN9.Controls.Add(Me.gbxCommCnt)
        Me.pnlN9.Controls.Add(Me.GroupBox1)
        Me.pnlN9.Controls.Add(Me.gbxServiceKey)
        Me.pnlN9.Controls.Add(Me.gbxDebugGlobal)
        Me.pnlN9.Controls.Add(Me.gbxDebugMode)
        Me.pnlN9.Controls.Add(Me.gbxWatchDog)
        Me.pnlN9.Location = New System.Drawing.Point(5, 30)
        Me.pnlN9.Name = "pnlN9"
        Me.pnlN9.Size = New System.Drawing.Size(770, 455)
        Me.pnlN9.TabIndex = 0
        '
        'gbxReboot
        '
        Me.gbxReboot.Controls.Add(Me.lblReboot)
        Me.gbxReboot.Controls.Add(Me.btnRebootW)
        Me.gbxReboot.Location = New System.Drawing.Point(5, 401)
        Me.gbxReboot.Name = "gbxReboot"
        Me.gbxReboot.Size = New System.Drawing.Size(175, 50)
        Me.gbxReboot.TabIndex = 55
        Me.gbxReboot.TabStop = False
        Me.gbxReboot.Text = "Reboot (#9 FFFF)"
        '
        'lblReboot
        '
        Me.lblReboot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReboot.Location = New System.Drawing.Point(10, 20)
        Me.lblReboot.Name = "lblReboot"
        Me.lblReboot.Size = New System.Drawing.Size(75, 23)
        Me.lblReboot.TabIndex = 5
        Me.lblReboot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRebootW
        '
        Me.btnRebootW.Location = New System.Drawing.Point(90, 20)
        Me.btnRebootW.Name = "btnRebootW"
        Me.btnRebootW.Size = New System.Drawing.Size(75, 23)
        Me.btnRebootW.TabIndex = 4
        Me.btnRebootW.Text = "Write"
        Me.btnRebootW.UseVisualStyleBackColor = True
        '
        'gbxCommCnt
        '
        Me.gbxCommCnt.Controls.Add(Me.rbtCommCnt04)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntS03)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntS02)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntS01)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntS00)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntR03)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntR02)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntR01)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntR00)
        Me.gbxCommCnt.Controls.Add(Me.lblItemCommCntCrntS)
        Me.gbxCommCnt.Controls.Add(Me.lblItemCommCntCrntR)
        Me.gbxCommCnt.Controls.Add(Me.nudCommCnt)
        Me.gbxCommCnt.Controls.Add(Me.rbtCommCnt03)
        Me.gbxCommCnt.Controls.Add(Me.rbtCommCnt02)
        Me.gbxCommCnt.Controls.Add(Me.rbtCommCnt01)
        Me.gbxCommCnt.Controls.Add(Me.rbtCommCnt00)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntLastS03)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntLastS02)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntLastS01)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntLastS00)
        Me.gbxCommCnt.Controls.Add(Me.lblItemCommCntLastR)
        Me.gbxCommCnt.Controls.Add(Me.lblItemCommCntLastS)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntLastR03)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntLastR02)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntLastR01)
        Me.gbxCommCnt.Controls.Add(Me.lblCommCntLastR00)
        Me.gbxCommCnt.Controls.Add(Me.btnCommCntR)
        Me.gbxCommCnt.Location = New System.Drawing.Point(375, 120)
        Me.gbxCommCnt.Name = "gbxCommCnt"
        Me.gbxCommCnt.Size = New System.Drawing.Size(389, 171)
        Me.gbxCommCnt.TabIndex = 60
        Me.gbxCommCnt.TabStop = False
        Me.gbxCommCnt.Text = "Comm Count (#9 000A)"
        '
        'rbtCommCnt04
        '
        Me.rbtCommCnt04.AutoSize = True
        Me.rbtCommCnt04.Location = New System.Drawing.Point(10, 132)
        Me.rbtCommCnt04.Name = "rbtCommCnt04"
        Me.rbtCommCnt04.Size = New System.Drawing.Size(39, 19)
        Me.rbtCommCnt04.TabIndex = 37
        Me.rbtCommCnt04.TabStop = True
        Me.rbtCommCnt04.Text = "All"
        Me.rbtCommCnt04.UseVisualStyleBackColor = True
        '
        'lblCommCntS03
        '
        Me.lblCommCntS03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntS03.Location = New System.Drawing.Point(297, 106)
        Me.lblCommCntS03.Name = "lblCommCntS03"
        Me.lblCommCntS03.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntS03.TabIndex = 35
        '
        'lblCommCntS02
        '
        Me.lblCommCntS02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntS02.Location = New System.Drawing.Point(297, 84)
        Me.lblCommCntS02.Name = "lblCommCntS02"
        Me.lblCommCntS02.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntS02.TabIndex = 34
        '
        'lblCommCntS01
        '
        Me.lblCommCntS01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntS01.Location = New System.Drawing.Point(297, 62)
        Me.lblCommCntS01.Name = "lblCommCntS01"
        Me.lblCommCntS01.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntS01.TabIndex = 33
        '
        'lblCommCntS00
        '
        Me.lblCommCntS00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntS00.Location = New System.Drawing.Point(297, 40)
        Me.lblCommCntS00.Name = "lblCommCntS00"
        Me.lblCommCntS00.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntS00.TabIndex = 32
        '
        'lblCommCntR03
        '
        Me.lblCommCntR03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntR03.Location = New System.Drawing.Point(222, 106)
        Me.lblCommCntR03.Name = "lblCommCntR03"
        Me.lblCommCntR03.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntR03.TabIndex = 31
        '
        'lblCommCntR02
        '
        Me.lblCommCntR02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntR02.Location = New System.Drawing.Point(222, 84)
        Me.lblCommCntR02.Name = "lblCommCntR02"
        Me.lblCommCntR02.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntR02.TabIndex = 30
        '
        'lblCommCntR01
        '
        Me.lblCommCntR01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntR01.Location = New System.Drawing.Point(222, 62)
        Me.lblCommCntR01.Name = "lblCommCntR01"
        Me.lblCommCntR01.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntR01.TabIndex = 29
        '
        'lblCommCntR00
        '
        Me.lblCommCntR00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntR00.Location = New System.Drawing.Point(222, 40)
        Me.lblCommCntR00.Name = "lblCommCntR00"
        Me.lblCommCntR00.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntR00.TabIndex = 28
        '
        'lblItemCommCntCrntS
        '
        Me.lblItemCommCntCrntS.AutoSize = True
        Me.lblItemCommCntCrntS.Location = New System.Drawing.Point(303, 24)
        Me.lblItemCommCntCrntS.Name = "lblItemCommCntCrntS"
        Me.lblItemCommCntCrntS.Size = New System.Drawing.Size(33, 15)
        Me.lblItemCommCntCrntS.TabIndex = 27
        Me.lblItemCommCntCrntS.Text = "Send"
        '
        'lblItemCommCntCrntR
        '
        Me.lblItemCommCntCrntR.AutoSize = True
        Me.lblItemCommCntCrntR.Location = New System.Drawing.Point(228, 22)
        Me.lblItemCommCntCrntR.Name = "lblItemCommCntCrntR"
        Me.lblItemCommCntCrntR.Size = New System.Drawing.Size(32, 15)
        Me.lblItemCommCntCrntR.TabIndex = 26
        Me.lblItemCommCntCrntR.Text = "Recv"
        '
        'nudCommCnt
        '
        Me.nudCommCnt.Location = New System.Drawing.Point(30, 106)
        Me.nudCommCnt.Name = "nudCommCnt"
        Me.nudCommCnt.Size = New System.Drawing.Size(34, 23)
        Me.nudCommCnt.TabIndex = 25
        '
        'rbtCommCnt03
        '
        Me.rbtCommCnt03.AutoSize = True
        Me.rbtCommCnt03.Location = New System.Drawing.Point(10, 106)
        Me.rbtCommCnt03.Name = "rbtCommCnt03"
        Me.rbtCommCnt03.Size = New System.Drawing.Size(14, 13)
        Me.rbtCommCnt03.TabIndex = 24
        Me.rbtCommCnt03.TabStop = True
        Me.rbtCommCnt03.UseVisualStyleBackColor = True
        '
        'rbtCommCnt02
        '
        Me.rbtCommCnt02.AutoSize = True
        Me.rbtCommCnt02.Location = New System.Drawing.Point(10, 84)
        Me.rbtCommCnt02.Name = "rbtCommCnt02"
        Me.rbtCommCnt02.Size = New System.Drawing.Size(46, 19)
        Me.rbtCommCnt02.TabIndex = 23
        Me.rbtCommCnt02.TabStop = True
        Me.rbtCommCnt02.Text = "Ch2"
        Me.rbtCommCnt02.UseVisualStyleBackColor = True
        '
        'rbtCommCnt01
        '
        Me.rbtCommCnt01.AutoSize = True
        Me.rbtCommCnt01.Location = New System.Drawing.Point(10, 62)
        Me.rbtCommCnt01.Name = "rbtCommCnt01"
        Me.rbtCommCnt01.Size = New System.Drawing.Size(46, 19)
        Me.rbtCommCnt01.TabIndex = 22
        Me.rbtCommCnt01.TabStop = True
        Me.rbtCommCnt01.Text = "Ch1"
        Me.rbtCommCnt01.UseVisualStyleBackColor = True
        '
        'rbtCommCnt00
        '
        Me.rbtCommCnt00.AutoSize = True
        Me.rbtCommCnt00.Location = New System.Drawing.Point(10, 40)
        Me.rbtCommCnt00.Name = "rbtCommCnt00"
        Me.rbtCommCnt00.Size = New System.Drawing.Size(46, 19)
        Me.rbtCommCnt00.TabIndex = 21
        Me.rbtCommCnt00.TabStop = True
        Me.rbtCommCnt00.Text = "Ch0"
        Me.rbtCommCnt00.UseVisualStyleBackColor = True
        '
        'lblCommCntLastS03
        '
        Me.lblCommCntLastS03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntLastS03.Location = New System.Drawing.Point(145, 106)
        Me.lblCommCntLastS03.Name = "lblCommCntLastS03"
        Me.lblCommCntLastS03.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntLastS03.TabIndex = 20
        '
        'lblCommCntLastS02
        '
        Me.lblCommCntLastS02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntLastS02.Location = New System.Drawing.Point(145, 84)
        Me.lblCommCntLastS02.Name = "lblCommCntLastS02"
        Me.lblCommCntLastS02.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntLastS02.TabIndex = 19
        '
        'lblCommCntLastS01
        '
        Me.lblCommCntLastS01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntLastS01.Location = New System.Drawing.Point(145, 62)
        Me.lblCommCntLastS01.Name = "lblCommCntLastS01"
        Me.lblCommCntLastS01.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntLastS01.TabIndex = 18
        '
        'lblCommCntLastS00
        '
        Me.lblCommCntLastS00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntLastS00.Location = New System.Drawing.Point(145, 40)
        Me.lblCommCntLastS00.Name = "lblCommCntLastS00"
        Me.lblCommCntLastS00.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntLastS00.TabIndex = 17
        '
        'lblItemCommCntLastR
        '
        Me.lblItemCommCntLastR.AutoSize = True
        Me.lblItemCommCntLastR.Location = New System.Drawing.Point(70, 21)
        Me.lblItemCommCntLastR.Name = "lblItemCommCntLastR"
        Me.lblItemCommCntLastR.Size = New System.Drawing.Size(56, 15)
        Me.lblItemCommCntLastR.TabIndex = 16
        Me.lblItemCommCntLastR.Text = "Last Recv"
        '
        'lblItemCommCntLastS
        '
        Me.lblItemCommCntLastS.AutoSize = True
        Me.lblItemCommCntLastS.Location = New System.Drawing.Point(145, 22)
        Me.lblItemCommCntLastS.Name = "lblItemCommCntLastS"
        Me.lblItemCommCntLastS.Size = New System.Drawing.Size(57, 15)
        Me.lblItemCommCntLastS.TabIndex = 15
        Me.lblItemCommCntLastS.Text = "Last Send"
        '
        'lblCommCntLastR03
        '
        Me.lblCommCntLastR03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntLastR03.Location = New System.Drawing.Point(70, 106)
        Me.lblCommCntLastR03.Name = "lblCommCntLastR03"
        Me.lblCommCntLastR03.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntLastR03.TabIndex = 8
        '
        'lblCommCntLastR02
        '
        Me.lblCommCntLastR02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntLastR02.Location = New System.Drawing.Point(70, 84)
        Me.lblCommCntLastR02.Name = "lblCommCntLastR02"
        Me.lblCommCntLastR02.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntLastR02.TabIndex = 7
        '
        'lblCommCntLastR01
        '
        Me.lblCommCntLastR01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntLastR01.Location = New System.Drawing.Point(70, 62)
        Me.lblCommCntLastR01.Name = "lblCommCntLastR01"
        Me.lblCommCntLastR01.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntLastR01.TabIndex = 6
        '
        'lblCommCntLastR00
        '
        Me.lblCommCntLastR00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommCntLastR00.Location = New System.Drawing.Point(70, 40)
        Me.lblCommCntLastR00.Name = "lblCommCntLastR00"
        Me.lblCommCntLastR00.Size = New System.Drawing.Size(75, 23)
        Me.lblCommCntLastR00.TabIndex = 0
        '
        'btnCommCntR
        '
        Me.btnCommCntR.Location = New System.Drawing.Point(70, 138)
        Me.btnCommCntR.Name = "btnCommCntR"
        Me.btnCommCntR.Size = New System.Drawing.Size(75, 23)
        Me.btnCommCntR.TabIndex = 1
        Me.btnCommCntR.Text = "Read"
        Me.btnCommCntR.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboOpPort)
        Me.GroupBox1.Controls.Add(Me.btnOpPortW)
        Me.GroupBox1.Controls.Add(Me.txtOpPort)
        Me.GroupBox1.Controls.Add(Me.lblOpPort)
        Me.GroupBox1.Controls.Add(Me.btnOpPortList)
        Me.GroupBox1.Controls.Add(Me.btnOpPortR)
        Me.GroupBox1.Location = New System.Drawing.Point(375, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(205, 110)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Operation Port (#9 0009)"
        '
        'cboOpPort
        '
        Me.cboOpPort.FormattingEnabled = True
        Me.cboOpPort.Location = New System.Drawing.Point(10, 80)
        Me.cboOpPort.Name = "cboOpPort"
        Me.cboOpPort.Size = New System.Drawing.Size(100, 23)
        Me.cboOpPort.TabIndex = 5
        '
        'btnOpPortW
        '
        Me.btnOpPortW.Location = New System.Drawing.Point(115, 45)
        Me.btnOpPortW.Name = "btnOpPortW"
        Me.btnOpPortW.Size = New System.Drawing.Size(75, 23)
        Me.btnOpPortW.TabIndex = 3
        Me.btnOpPortW.Text = "Write"
        Me.btnOpPortW.UseVisualStyleBackColor = True
        '
        'txtOpPort
        '
        Me.txtOpPort.Location = New System.Drawing.Point(10, 45)
        Me.txtOpPort.Name = "txtOpPort"
        Me.txtOpPort.Size = New System.Drawing.Size(100, 23)
        Me.txtOpPort.TabIndex = 2
        '
        'lblOpPort
        '
        Me.lblOpPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOpPort.Location = New System.Drawing.Point(10, 20)
        Me.lblOpPort.Name = "lblOpPort"
        Me.lblOpPort.Size = New System.Drawing.Size(100, 23)
        Me.lblOpPort.TabIndex = 0
        '
        'btnOpPortList
        '
        Me.btnOpPortList.Location = New System.Drawing.Point(115, 80)
        Me.btnOpPortList.Name = "btnOpPortList"
        Me.btnOpPortList.Size = New System.Drawing.Size(75, 23)
        Me.btnOpPortList.TabIndex = 5
        Me.btnOpPortList.Text = "List"
        Me.btnOpPortList.UseVisualStyleBackColor = True
        '
        'btnOpPortR
        '
        Me.btnOpPortR.Location = New System.Drawing.Point(115, 20)
        Me.btnOpPortR.Name = "btnOpPortR"
        Me.btnOpPortR.Size = New System.Drawing.Size(75, 23)
        Me.btnOpPortR.TabIndex = 1
        Me.btnOpPortR.Text = "Read"
        Me.btnOpPortR.UseVisualStyleBackColor = True
        '
        'gbxServiceKey
        '
        Me.gbxServiceKey.Controls.Add(Me.btnServKeyHw)
        Me.gbxServiceKey.Controls.Add(Me.btnServKeyMy)
        Me.gbxServiceKey.Controls.Add(Me.btnServKeyExit)
        Me.gbxServiceKey.Controls.Add(Me.txtServKey)
        Me.gbxServiceKey.Controls.Add(Me.btnServKeyW)
        Me.gbxServiceKey.Controls.Add(Me.btnServKeyR)
        Me.gbxServiceKey.Controls.Add(Me.lblServKey)
        Me.gbxServiceKey.Location = New System.Drawing.Point(5, 260)
        Me.gbxServiceKey.Name = "gbxServiceKey"
        Me.gbxServiceKey.Size = New System.Drawing.Size(175, 135)
        Me.gbxServiceKey.TabIndex = 2
        Me.gbxServiceKey.TabStop = False
        Me.gbxServiceKey.Text = "Service Key (#9 0100)"
        '
        'btnServKeyHw
        '
        Me.btnServKeyHw.Location = New System.Drawing.Point(10, 80)
        Me.btnServKeyHw.Name = "btnServKeyHw"
        Me.btnServKeyHw.Size = New System.Drawing.Size(75, 23)
        Me.btnServKeyHw.TabIndex = 4
        Me.btnServKeyHw.Text = "Hardware"
        Me.btnServKeyHw.UseVisualStyleBackColor = True
        '
        'btnServKeyMy
        '
        Me.btnServKeyMy.Location = New System.Drawing.Point(90, 80)
        Me.btnServKeyMy.Name = "btnServKeyMy"
        Me.btnServKeyMy.Size = New System.Drawing.Size(75, 23)
        Me.btnServKeyMy.TabIndex = 5
        Me.btnServKeyMy.Text = "My"
        Me.btnServKeyMy.UseVisualStyleBackColor = True
        '
        'btnServKeyExit
        '
        Me.btnServKeyExit.Location = New System.Drawing.Point(90, 105)
        Me.btnServKeyExit.Name = "btnServKeyExit"
        Me.btnServKeyExit.Size = New System.Drawing.Size(75, 23)
        Me.btnServKeyExit.TabIndex = 6
        Me.btnServKeyExit.Text = "Exit"
        Me.btnServKeyExit.UseVisualStyleBackColor = True
        '
        'txtServKey
        '
        Me.txtServKey.Location = New System.Drawing.Point(10, 50)
        Me.txtServKey.Name = "txtServKey"
        Me.txtServKey.Size = New System.Drawing.Size(75, 23)
        Me.txtServKey.TabIndex = 2
        Me.txtServKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnServKeyW
        '
        Me.btnServKeyW.Location = New System.Drawing.Point(90, 50)
        Me.btnServKeyW.Name = "btnServKeyW"
        Me.btnServKeyW.Size = New System.Drawing.Size(75, 23)
        Me.btnServKeyW.TabIndex = 3
        Me.btnServKeyW.Text = "Write"
        Me.btnServKeyW.UseVisualStyleBackColor = True
        '
        'btnServKeyR
        '
        Me.btnServKeyR.Location = New System.Drawing.Point(90, 20)
        Me.btnServKeyR.Name = "btnServKeyR"
        Me.btnServKeyR.Size = New System.Drawing.Size(75, 23)
        Me.btnServKeyR.TabIndex = 1
        Me.btnServKeyR.Text = "Read"
        Me.btnServKeyR.UseVisualStyleBackColor = True
        '
        'lblServKey
        '
        Me.lblServKey.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblServKey.Location = New System.Drawing.Point(10, 20)
        Me.lblServKey.Name = "lblServKey"
        Me.lblServKey.Size = New System.Drawing.Size(75, 23)
        Me.lblServKey.TabIndex = 0
        Me.lblServKey.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbxDebugGlobal
        '
        Me.gbxDebugGlobal.Controls.Add(Me.btnDebugGlobalW)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal15)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal14)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal13)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal12)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal11)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal10)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal09)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal08)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal07)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal06)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal05)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal04)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal03)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal02)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal01)
        Me.gbxDebugGlobal.Controls.Add(Me.txtDebugGlobal00)
        Me.gbxDebugGlobal.Controls.Add(Me.btnDebugGlobalR)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal15)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal14)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal13)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal12)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal11)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal10)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal09)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal08)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal07)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal06)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal05)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal04)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal03)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal02)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal01)
        Me.gbxDebugGlobal.Controls.Add(Me.lblDebugGlobal00)
        Me.gbxDebugGlobal.Location = New System.Drawing.Point(190, 5)
        Me.gbxDebugGlobal.Name = "gbxDebugGlobal"
        Me.gbxDebugGlobal.Size = New System.Drawing.Size(175, 420)
        Me.gbxDebugGlobal.TabIndex = 3
        Me.gbxDebugGlobal.TabStop = False
        Me.gbxDebugGlobal.Text = "Debug Global (#9 F001)"
        '
        'btnDebugGlobalW
        '
        Me.btnDebugGlobalW.Location = New System.Drawing.Point(90, 390)
        Me.btnDebugGlobalW.Name = "btnDebugGlobalW"
        Me.btnDebugGlobalW.Size = New System.Drawing.Size(75, 23)
        Me.btnDebugGlobalW.TabIndex = 33
        Me.btnDebugGlobalW.Text = "Write"
        Me.btnDebugGlobalW.UseVisualStyleBackColor = True
        '
        'txtDebugGlobal15
        '
        Me.txtDebugGlobal15.Location = New System.Drawing.Point(90, 359)
        Me.txtDebugGlobal15.Name = "txtDebugGlobal15"
        Me.txtDebugGlobal15.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal15.TabIndex = 31
        '
        'txtDebugGlobal14
        '
        Me.txtDebugGlobal14.Location = New System.Drawing.Point(90, 337)
        Me.txtDebugGlobal14.Name = "txtDebugGlobal14"
        Me.txtDebugGlobal14.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal14.TabIndex = 29
        '
        'txtDebugGlobal13
        '
        Me.txtDebugGlobal13.Location = New System.Drawing.Point(90, 315)
        Me.txtDebugGlobal13.Name = "txtDebugGlobal13"
        Me.txtDebugGlobal13.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal13.TabIndex = 27
        '
        'txtDebugGlobal12
        '
        Me.txtDebugGlobal12.Location = New System.Drawing.Point(90, 293)
        Me.txtDebugGlobal12.Name = "txtDebugGlobal12"
        Me.txtDebugGlobal12.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal12.TabIndex = 25
        '
        'txtDebugGlobal11
        '
        Me.txtDebugGlobal11.Location = New System.Drawing.Point(90, 268)
        Me.txtDebugGlobal11.Name = "txtDebugGlobal11"
        Me.txtDebugGlobal11.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal11.TabIndex = 23
        '
        'txtDebugGlobal10
        '
        Me.txtDebugGlobal10.Location = New System.Drawing.Point(90, 246)
        Me.txtDebugGlobal10.Name = "txtDebugGlobal10"
        Me.txtDebugGlobal10.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal10.TabIndex = 21
        '
        'txtDebugGlobal09
        '
        Me.txtDebugGlobal09.Location = New System.Drawing.Point(90, 224)
        Me.txtDebugGlobal09.Name = "txtDebugGlobal09"
        Me.txtDebugGlobal09.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal09.TabIndex = 19
        '
        'txtDebugGlobal08
        '
        Me.txtDebugGlobal08.Location = New System.Drawing.Point(90, 202)
        Me.txtDebugGlobal08.Name = "txtDebugGlobal08"
        Me.txtDebugGlobal08.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal08.TabIndex = 17
        '
        'txtDebugGlobal07
        '
        Me.txtDebugGlobal07.Location = New System.Drawing.Point(90, 177)
        Me.txtDebugGlobal07.Name = "txtDebugGlobal07"
        Me.txtDebugGlobal07.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal07.TabIndex = 15
        '
        'txtDebugGlobal06
        '
        Me.txtDebugGlobal06.Location = New System.Drawing.Point(90, 155)
        Me.txtDebugGlobal06.Name = "txtDebugGlobal06"
        Me.txtDebugGlobal06.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal06.TabIndex = 13
        '
        'txtDebugGlobal05
        '
        Me.txtDebugGlobal05.Location = New System.Drawing.Point(90, 133)
        Me.txtDebugGlobal05.Name = "txtDebugGlobal05"
        Me.txtDebugGlobal05.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal05.TabIndex = 11
        '
        'txtDebugGlobal04
        '
        Me.txtDebugGlobal04.Location = New System.Drawing.Point(90, 111)
        Me.txtDebugGlobal04.Name = "txtDebugGlobal04"
        Me.txtDebugGlobal04.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal04.TabIndex = 9
        '
        'txtDebugGlobal03
        '
        Me.txtDebugGlobal03.Location = New System.Drawing.Point(90, 86)
        Me.txtDebugGlobal03.Name = "txtDebugGlobal03"
        Me.txtDebugGlobal03.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal03.TabIndex = 7
        '
        'txtDebugGlobal02
        '
        Me.txtDebugGlobal02.Location = New System.Drawing.Point(90, 64)
        Me.txtDebugGlobal02.Name = "txtDebugGlobal02"
        Me.txtDebugGlobal02.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal02.TabIndex = 5
        '
        'txtDebugGlobal01
        '
        Me.txtDebugGlobal01.Location = New System.Drawing.Point(90, 42)
        Me.txtDebugGlobal01.Name = "txtDebugGlobal01"
        Me.txtDebugGlobal01.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal01.TabIndex = 3
        '
        'txtDebugGlobal00
        '
        Me.txtDebugGlobal00.Location = New System.Drawing.Point(90, 20)
        Me.txtDebugGlobal00.Name = "txtDebugGlobal00"
        Me.txtDebugGlobal00.Size = New System.Drawing.Size(75, 23)
        Me.txtDebugGlobal00.TabIndex = 1
        '
        'btnDebugGlobalR
        '
        Me.btnDebugGlobalR.Location = New System.Drawing.Point(10, 390)
        Me.btnDebugGlobalR.Name = "btnDebugGlobalR"
        Me.btnDebugGlobalR.Size = New System.Drawing.Size(75, 23)
        Me.btnDebugGlobalR.TabIndex = 32
        Me.btnDebugGlobalR.Text = "Read"
        Me.btnDebugGlobalR.UseVisualStyleBackColor = True
        '
        'lblDebugGlobal15
        '
        Me.lblDebugGlobal15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal15.Location = New System.Drawing.Point(10, 359)
        Me.lblDebugGlobal15.Name = "lblDebugGlobal15"
        Me.lblDebugGlobal15.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal15.TabIndex = 30
        '
        'lblDebugGlobal14
        '
        Me.lblDebugGlobal14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal14.Location = New System.Drawing.Point(10, 337)
        Me.lblDebugGlobal14.Name = "lblDebugGlobal14"
        Me.lblDebugGlobal14.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal14.TabIndex = 28
        '
        'lblDebugGlobal13
        '
        Me.lblDebugGlobal13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal13.Location = New System.Drawing.Point(10, 315)
        Me.lblDebugGlobal13.Name = "lblDebugGlobal13"
        Me.lblDebugGlobal13.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal13.TabIndex = 26
        '
        'lblDebugGlobal12
        '
        Me.lblDebugGlobal12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal12.Location = New System.Drawing.Point(10, 293)
        Me.lblDebugGlobal12.Name = "lblDebugGlobal12"
        Me.lblDebugGlobal12.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal12.TabIndex = 24
        '
        'lblDebugGlobal11
        '
        Me.lblDebugGlobal11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal11.Location = New System.Drawing.Point(10, 268)
        Me.lblDebugGlobal11.Name = "lblDebugGlobal11"
        Me.lblDebugGlobal11.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal11.TabIndex = 22
        '
        'lblDebugGlobal10
        '
        Me.lblDebugGlobal10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal10.Location = New System.Drawing.Point(10, 246)
        Me.lblDebugGlobal10.Name = "lblDebugGlobal10"
        Me.lblDebugGlobal10.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal10.TabIndex = 20
        '
        'lblDebugGlobal09
        '
        Me.lblDebugGlobal09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal09.Location = New System.Drawing.Point(10, 224)
        Me.lblDebugGlobal09.Name = "lblDebugGlobal09"
        Me.lblDebugGlobal09.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal09.TabIndex = 18
        '
        'lblDebugGlobal08
        '
        Me.lblDebugGlobal08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal08.Location = New System.Drawing.Point(10, 202)
        Me.lblDebugGlobal08.Name = "lblDebugGlobal08"
        Me.lblDebugGlobal08.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal08.TabIndex = 16
        '
        'lblDebugGlobal07
        '
        Me.lblDebugGlobal07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal07.Location = New System.Drawing.Point(10, 177)
        Me.lblDebugGlobal07.Name = "lblDebugGlobal07"
        Me.lblDebugGlobal07.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal07.TabIndex = 14
        '
        'lblDebugGlobal06
        '
        Me.lblDebugGlobal06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal06.Location = New System.Drawing.Point(10, 155)
        Me.lblDebugGlobal06.Name = "lblDebugGlobal06"
        Me.lblDebugGlobal06.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal06.TabIndex = 12
        '
        'lblDebugGlobal05
        '
        Me.lblDebugGlobal05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal05.Location = New System.Drawing.Point(10, 133)
        Me.lblDebugGlobal05.Name = "lblDebugGlobal05"
        Me.lblDebugGlobal05.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal05.TabIndex = 10
        '
        'lblDebugGlobal04
        '
        Me.lblDebugGlobal04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal04.Location = New System.Drawing.Point(10, 111)
        Me.lblDebugGlobal04.Name = "lblDebugGlobal04"
        Me.lblDebugGlobal04.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal04.TabIndex = 8
        '
        'lblDebugGlobal03
        '
        Me.lblDebugGlobal03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal03.Location = New System.Drawing.Point(10, 86)
        Me.lblDebugGlobal03.Name = "lblDebugGlobal03"
        Me.lblDebugGlobal03.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal03.TabIndex = 6
        '
        'lblDebugGlobal02
        '
        Me.lblDebugGlobal02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal02.Location = New System.Drawing.Point(10, 64)
        Me.lblDebugGlobal02.Name = "lblDebugGlobal02"
        Me.lblDebugGlobal02.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal02.TabIndex = 4
        '
        'lblDebugGlobal01
        '
        Me.lblDebugGlobal01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal01.Location = New System.Drawing.Point(10, 42)
        Me.lblDebugGlobal01.Name = "lblDebugGlobal01"
        Me.lblDebugGlobal01.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal01.TabIndex = 2
        '
        'lblDebugGlobal00
        '
        Me.lblDebugGlobal00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebugGlobal00.Location = New System.Drawing.Point(10, 20)
        Me.lblDebugGlobal00.Name = "lblDebugGlobal00"
        Me.lblDebugGlobal00.Size = New System.Drawing.Size(75, 23)
        Me.lblDebugGlobal00.TabIndex = 0
        '
        'pnlN0
        '
        Me.pnlN0.Controls.Add(Me.gbxProfAddr)
        Me.pnlN0.Controls.Add(Me.gbxSpdSel)
        Me.pnlN0.Controls.Add(Me.GroupBox2)
        Me.pnlN0.Controls.Add(Me.gbxSpdLmt)
        Me.pnlN0.Location = New System.Drawing.Point(786, 496)
        Me.pnlN0.Name = "pnlN0"
        Me.pnlN0.Size = New System.Drawing.Size(563, 308)
        Me.pnlN0.TabIndex = 60
        '
        'gbxProfAddr
        '
        Me.gbxProfAddr.Controls.Add(Me.txtProfAddr)
        Me.gbxProfAddr.Controls.Add(Me.btnProfAddrL)
        Me.gbxProfAddr.Controls.Add(Me.btnProfAddrW)
        Me.gbxProfAddr.Controls.Add(Me.btnProfAddrR)
        Me.gbxProfAddr.Controls.Add(Me.lblProfAddr)
        Me.gbxProfAddr.Controls.Add(Me.nudProfAddr)
        Me.gbxProfAddr.Location = New System.Drawing.Point(5, 110)
        Me.gbxProfAddr.Name = "gbxProfAddr"
        Me.gbxProfAddr.Size = New System.Drawing.Size(165, 105)
        Me.gbxProfAddr.TabIndex = 53
        Me.gbxProfAddr.TabStop = False
        Me.gbxProfAddr.Text = "Profibus Address (#0 0012)"
        '
        'txtProfAddr
        '
        Me.txtProfAddr.Location = New System.Drawing.Point(10, 45)
        Me.txtProfAddr.Name = "txtProfAddr"
        Me.txtProfAddr.Size = New System.Drawing.Size(60, 23)
        Me.txtProfAddr.TabIndex = 8
        '
        'btnProfAddrL
        '
        Me.btnProfAddrL.Location = New System.Drawing.Point(90, 70)
        Me.btnProfAddrL.Name = "btnProfAddrL"
        Me.btnProfAddrL.Size = New System.Drawing.Size(60, 23)
        Me.btnProfAddrL.TabIndex = 4
        Me.btnProfAddrL.Text = "List"
        Me.btnProfAddrL.UseVisualStyleBackColor = True
        '
        'btnProfAddrW
        '
        Me.btnProfAddrW.Location = New System.Drawing.Point(90, 45)
        Me.btnProfAddrW.Name = "btnProfAddrW"
        Me.btnProfAddrW.Size = New System.Drawing.Size(60, 23)
        Me.btnProfAddrW.TabIndex = 3
        Me.btnProfAddrW.Text = "Write"
        Me.btnProfAddrW.UseVisualStyleBackColor = True
        '
        'btnProfAddrR
        '
        Me.btnProfAddrR.Location = New System.Drawing.Point(90, 20)
        Me.btnProfAddrR.Name = "btnProfAddrR"
        Me.btnProfAddrR.Size = New System.Drawing.Size(60, 23)
        Me.btnProfAddrR.TabIndex = 2
        Me.btnProfAddrR.Text = "Read"
        Me.btnProfAddrR.UseVisualStyleBackColor = True
        '
        'lblProfAddr
        '
        Me.lblProfAddr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProfAddr.Location = New System.Drawing.Point(10, 20)
        Me.lblProfAddr.Name = "lblProfAddr"
        Me.lblProfAddr.Size = New System.Drawing.Size(60, 23)
        Me.lblProfAddr.TabIndex = 1
        Me.lblProfAddr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudProfAddr
        '
        Me.nudProfAddr.Location = New System.Drawing.Point(10, 70)
        Me.nudProfAddr.Name = "nudProfAddr"
        Me.nudProfAddr.Size = New System.Drawing.Size(60, 23)
        Me.nudProfAddr.TabIndex = 0
        Me.nudProfAddr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxSpdSel
        '
        Me.gbxSpdSel.Controls.Add(Me.btnSpdSelL)
        Me.gbxSpdSel.Controls.Add(Me.txtSpdSel)
        Me.gbxSpdSel.Controls.Add(Me.cboSpdSel)
        Me.gbxSpdSel.Controls.Add(Me.btnSpdSelW)
        Me.gbxSpdSel.Controls.Add(Me.btnSpdSelR)
        Me.gbxSpdSel.Controls.Add(Me.lblSpdSel)
        Me.gbxSpdSel.Location = New System.Drawing.Point(190, 160)
        Me.gbxSpdSel.Name = "gbxSpdSel"
        Me.gbxSpdSel.Size = New System.Drawing.Size(199, 100)
        Me.gbxSpdSel.TabIndex = 54
        Me.gbxSpdSel.TabStop = False
        Me.gbxSpdSel.Text = "Speed Selection (#0 0015)"
        '
        'btnSpdSelL
        '
        Me.btnSpdSelL.Location = New System.Drawing.Point(116, 72)
        Me.btnSpdSelL.Name = "btnSpdSelL"
        Me.btnSpdSelL.Size = New System.Drawing.Size(60, 23)
        Me.btnSpdSelL.TabIndex = 8
        Me.btnSpdSelL.Text = "List"
        Me.btnSpdSelL.UseVisualStyleBackColor = True
        '
        'txtSpdSel
        '
        Me.txtSpdSel.Location = New System.Drawing.Point(11, 46)
        Me.txtSpdSel.Name = "txtSpdSel"
        Me.txtSpdSel.Size = New System.Drawing.Size(100, 23)
        Me.txtSpdSel.TabIndex = 7
        '
        'cboSpdSel
        '
        Me.cboSpdSel.FormattingEnabled = True
        Me.cboSpdSel.Location = New System.Drawing.Point(11, 70)
        Me.cboSpdSel.Name = "cboSpdSel"
        Me.cboSpdSel.Size = New System.Drawing.Size(100, 23)
        Me.cboSpdSel.TabIndex = 6
        '
        'btnSpdSelW
        '
        Me.btnSpdSelW.Location = New System.Drawing.Point(116, 49)
        Me.btnSpdSelW.Name = "btnSpdSelW"
        Me.btnSpdSelW.Size = New System.Drawing.Size(60, 23)
        Me.btnSpdSelW.TabIndex = 3
        Me.btnSpdSelW.Text = "Write"
        Me.btnSpdSelW.UseVisualStyleBackColor = True
        '
        'btnSpdSelR
        '
        Me.btnSpdSelR.Location = New System.Drawing.Point(116, 20)
        Me.btnSpdSelR.Name = "btnSpdSelR"
        Me.btnSpdSelR.Size = New System.Drawing.Size(60, 23)
        Me.btnSpdSelR.TabIndex = 2
        Me.btnSpdSelR.Text = "Read"
        Me.btnSpdSelR.UseVisualStyleBackColor = True
        '
        'lblSpdSel
        '
        Me.lblSpdSel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdSel.Location = New System.Drawing.Point(11, 20)
        Me.lblSpdSel.Name = "lblSpdSel"
        Me.lblSpdSel.Size = New System.Drawing.Size(100, 23)
        Me.lblSpdSel.TabIndex = 1
        Me.lblSpdSel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btn2ndSpdL)
        Me.GroupBox2.Controls.Add(Me.txt2ndSpdOpt)
        Me.GroupBox2.Controls.Add(Me.txt2ndSpdSet)
        Me.GroupBox2.Controls.Add(Me.cbo2ndSpdOpt)
        Me.GroupBox2.Controls.Add(Me.lblItem2ndCrnt)
        Me.GroupBox2.Controls.Add(Me.lblItem2ndSpdOpt)
        Me.GroupBox2.Controls.Add(Me.lblItem2ndSpdSet)
        Me.GroupBox2.Controls.Add(Me.lbl2ndSpdCrnt)
        Me.GroupBox2.Controls.Add(Me.lbl2ndSpdOpt)
        Me.GroupBox2.Controls.Add(Me.btn2ndSpdR)
        Me.GroupBox2.Controls.Add(Me.btn2ndSpdW)
        Me.GroupBox2.Controls.Add(Me.lbl2ndSpdSet)
        Me.GroupBox2.Controls.Add(Me.nud2ndSpdSet)
        Me.GroupBox2.Location = New System.Drawing.Point(190, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(244, 139)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Second Speed Option (#0 0014)"
        '
        'btn2ndSpdL
        '
        Me.btn2ndSpdL.Location = New System.Drawing.Point(170, 89)
        Me.btn2ndSpdL.Name = "btn2ndSpdL"
        Me.btn2ndSpdL.Size = New System.Drawing.Size(60, 23)
        Me.btn2ndSpdL.TabIndex = 17
        Me.btn2ndSpdL.Text = "List"
        Me.btn2ndSpdL.UseVisualStyleBackColor = True
        '
        'txt2ndSpdOpt
        '
        Me.txt2ndSpdOpt.Location = New System.Drawing.Point(106, 42)
        Me.txt2ndSpdOpt.Name = "txt2ndSpdOpt"
        Me.txt2ndSpdOpt.Size = New System.Drawing.Size(60, 23)
        Me.txt2ndSpdOpt.TabIndex = 16
        '
        'txt2ndSpdSet
        '
        Me.txt2ndSpdSet.Location = New System.Drawing.Point(106, 20)
        Me.txt2ndSpdSet.Name = "txt2ndSpdSet"
        Me.txt2ndSpdSet.Size = New System.Drawing.Size(60, 23)
        Me.txt2ndSpdSet.TabIndex = 15
        '
        'cbo2ndSpdOpt
        '
        Me.cbo2ndSpdOpt.FormattingEnabled = True
        Me.cbo2ndSpdOpt.Location = New System.Drawing.Point(170, 42)
        Me.cbo2ndSpdOpt.Name = "cbo2ndSpdOpt"
        Me.cbo2ndSpdOpt.Size = New System.Drawing.Size(60, 23)
        Me.cbo2ndSpdOpt.TabIndex = 14
        '
        'lblItem2ndCrnt
        '
        Me.lblItem2ndCrnt.AutoSize = True
        Me.lblItem2ndCrnt.Location = New System.Drawing.Point(5, 68)
        Me.lblItem2ndCrnt.Name = "lblItem2ndCrnt"
        Me.lblItem2ndCrnt.Size = New System.Drawing.Size(30, 15)
        Me.lblItem2ndCrnt.TabIndex = 13
        Me.lblItem2ndCrnt.Text = "Crnt"
        '
        'lblItem2ndSpdOpt
        '
        Me.lblItem2ndSpdOpt.AutoSize = True
        Me.lblItem2ndSpdOpt.Location = New System.Drawing.Point(5, 44)
        Me.lblItem2ndSpdOpt.Name = "lblItem2ndSpdOpt"
        Me.lblItem2ndSpdOpt.Size = New System.Drawing.Size(27, 15)
        Me.lblItem2ndSpdOpt.TabIndex = 12
        Me.lblItem2ndSpdOpt.Text = "Opt"
        '
        'lblItem2ndSpdSet
        '
        Me.lblItem2ndSpdSet.AutoSize = True
        Me.lblItem2ndSpdSet.Location = New System.Drawing.Point(5, 22)
        Me.lblItem2ndSpdSet.Name = "lblItem2ndSpdSet"
        Me.lblItem2ndSpdSet.Size = New System.Drawing.Size(23, 15)
        Me.lblItem2ndSpdSet.TabIndex = 11
        Me.lblItem2ndSpdSet.Text = "Set"
        '
        'lbl2ndSpdCrnt
        '
        Me.lbl2ndSpdCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl2ndSpdCrnt.Location = New System.Drawing.Point(40, 66)
        Me.lbl2ndSpdCrnt.Name = "lbl2ndSpdCrnt"
        Me.lbl2ndSpdCrnt.Size = New System.Drawing.Size(60, 23)
        Me.lbl2ndSpdCrnt.TabIndex = 5
        Me.lbl2ndSpdCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl2ndSpdOpt
        '
        Me.lbl2ndSpdOpt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl2ndSpdOpt.Location = New System.Drawing.Point(40, 42)
        Me.lbl2ndSpdOpt.Name = "lbl2ndSpdOpt"
        Me.lbl2ndSpdOpt.Size = New System.Drawing.Size(60, 23)
        Me.lbl2ndSpdOpt.TabIndex = 4
        Me.lbl2ndSpdOpt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn2ndSpdR
        '
        Me.btn2ndSpdR.Location = New System.Drawing.Point(40, 89)
        Me.btn2ndSpdR.Name = "btn2ndSpdR"
        Me.btn2ndSpdR.Size = New System.Drawing.Size(60, 23)
        Me.btn2ndSpdR.TabIndex = 3
        Me.btn2ndSpdR.Text = "Read"
        Me.btn2ndSpdR.UseVisualStyleBackColor = True
        '
        'btn2ndSpdW
        '
        Me.btn2ndSpdW.Location = New System.Drawing.Point(106, 89)
        Me.btn2ndSpdW.Name = "btn2ndSpdW"
        Me.btn2ndSpdW.Size = New System.Drawing.Size(60, 23)
        Me.btn2ndSpdW.TabIndex = 2
        Me.btn2ndSpdW.Text = "Write"
        Me.btn2ndSpdW.UseVisualStyleBackColor = True
        '
        'lbl2ndSpdSet
        '
        Me.lbl2ndSpdSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl2ndSpdSet.Location = New System.Drawing.Point(40, 20)
        Me.lbl2ndSpdSet.Name = "lbl2ndSpdSet"
        Me.lbl2ndSpdSet.Size = New System.Drawing.Size(60, 23)
        Me.lbl2ndSpdSet.TabIndex = 1
        Me.lbl2ndSpdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nud2ndSpdSet
        '
        Me.nud2ndSpdSet.Location = New System.Drawing.Point(170, 20)
        Me.nud2ndSpdSet.Name = "nud2ndSpdSet"
        Me.nud2ndSpdSet.Size = New System.Drawing.Size(60, 23)
        Me.nud2ndSpdSet.TabIndex = 0
        Me.nud2ndSpdSet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxSpdLmt
        '
        Me.gbxSpdLmt.Controls.Add(Me.lblItemSpdLmtMin)
        Me.gbxSpdLmt.Controls.Add(Me.lblItemSpdLmtMax)
        Me.gbxSpdLmt.Controls.Add(Me.lblItemSpdLmtSet)
        Me.gbxSpdLmt.Controls.Add(Me.lblSpdLmtMin)
        Me.gbxSpdLmt.Controls.Add(Me.lblSpdLmtMax)
        Me.gbxSpdLmt.Controls.Add(Me.btnSpdLmtW)
        Me.gbxSpdLmt.Controls.Add(Me.btnSpdLmtR)
        Me.gbxSpdLmt.Controls.Add(Me.lblSpdLmtSet)
        Me.gbxSpdLmt.Controls.Add(Me.nudSpdLmtSet)
        Me.gbxSpdLmt.Location = New System.Drawing.Point(5, 5)
        Me.gbxSpdLmt.Name = "gbxSpdLmt"
        Me.gbxSpdLmt.Size = New System.Drawing.Size(180, 100)
        Me.gbxSpdLmt.TabIndex = 52
        Me.gbxSpdLmt.TabStop = False
        Me.gbxSpdLmt.Text = "Speed With Limit (#0 0010)"
        '
        'lblItemSpdLmtMin
        '
        Me.lblItemSpdLmtMin.AutoSize = True
        Me.lblItemSpdLmtMin.Location = New System.Drawing.Point(5, 68)
        Me.lblItemSpdLmtMin.Name = "lblItemSpdLmtMin"
        Me.lblItemSpdLmtMin.Size = New System.Drawing.Size(28, 15)
        Me.lblItemSpdLmtMin.TabIndex = 13
        Me.lblItemSpdLmtMin.Text = "Min"
        '
        'lblItemSpdLmtMax
        '
        Me.lblItemSpdLmtMax.AutoSize = True
        Me.lblItemSpdLmtMax.Location = New System.Drawing.Point(5, 44)
        Me.lblItemSpdLmtMax.Name = "lblItemSpdLmtMax"
        Me.lblItemSpdLmtMax.Size = New System.Drawing.Size(29, 15)
        Me.lblItemSpdLmtMax.TabIndex = 12
        Me.lblItemSpdLmtMax.Text = "Max"
        '
        'lblItemSpdLmtSet
        '
        Me.lblItemSpdLmtSet.AutoSize = True
        Me.lblItemSpdLmtSet.Location = New System.Drawing.Point(5, 22)
        Me.lblItemSpdLmtSet.Name = "lblItemSpdLmtSet"
        Me.lblItemSpdLmtSet.Size = New System.Drawing.Size(23, 15)
        Me.lblItemSpdLmtSet.TabIndex = 11
        Me.lblItemSpdLmtSet.Text = "Set"
        '
        'lblSpdLmtMin
        '
        Me.lblSpdLmtMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdLmtMin.Location = New System.Drawing.Point(40, 66)
        Me.lblSpdLmtMin.Name = "lblSpdLmtMin"
        Me.lblSpdLmtMin.Size = New System.Drawing.Size(60, 23)
        Me.lblSpdLmtMin.TabIndex = 5
        Me.lblSpdLmtMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSpdLmtMax
        '
        Me.lblSpdLmtMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdLmtMax.Location = New System.Drawing.Point(40, 42)
        Me.lblSpdLmtMax.Name = "lblSpdLmtMax"
        Me.lblSpdLmtMax.Size = New System.Drawing.Size(60, 23)
        Me.lblSpdLmtMax.TabIndex = 4
        Me.lblSpdLmtMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSpdLmtW
        '
        Me.btnSpdLmtW.Location = New System.Drawing.Point(105, 42)
        Me.btnSpdLmtW.Name = "btnSpdLmtW"
        Me.btnSpdLmtW.Size = New System.Drawing.Size(60, 23)
        Me.btnSpdLmtW.TabIndex = 3
        Me.btnSpdLmtW.Text = "Write"
        Me.btnSpdLmtW.UseVisualStyleBackColor = True
        '
        'btnSpdLmtR
        '
        Me.btnSpdLmtR.Location = New System.Drawing.Point(105, 66)
        Me.btnSpdLmtR.Name = "btnSpdLmtR"
        Me.btnSpdLmtR.Size = New System.Drawing.Size(60, 23)
        Me.btnSpdLmtR.TabIndex = 2
        Me.btnSpdLmtR.Text = "Read"
        Me.btnSpdLmtR.UseVisualStyleBackColor = True
        '
        'lblSpdLmtSet
        '
        Me.lblSpdLmtSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpdLmtSet.Location = New System.Drawing.Point(40, 20)
        Me.lblSpdLmtSet.Name = "lblSpdLmtSet"
        Me.lblSpdLmtSet.Size = New System.Drawing.Size(60, 23)
        Me.lblSpdLmtSet.TabIndex = 1
        Me.lblSpdLmtSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudSpdLmtSet
        '
        Me.nudSpdLmtSet.Location = New System.Drawing.Point(105, 18)
        Me.nudSpdLmtSet.Name = "nudSpdLmtSet"
        Me.nudSpdLmtSet.Size = New System.Drawing.Size(60, 23)
        Me.nudSpdLmtSet.TabIndex = 0
        Me.nudSpdLmtSet.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlN7
        '
        Me.pnlN7.Location = New System.Drawing.Point(853, 35)
        Me.pnlN7.Name = "pnlN7"
        Me.pnlN7.Size = New System.Drawing.Size(242, 71)
        Me.pnlN7.TabIndex = 58
        '
        'pnlChar
        '
        Me.pnlChar.Controls.Add(Me.gbxLed)
        Me.pnlChar.Controls.Add(Me.gbxSpeedSetPoint)
        Me.pnlChar.Location = New System.Drawing.Point(813, 136)
        Me.pnlChar.Name = "pnlChar"
        Me.pnlChar.Size = New System.Drawing.Size(358, 69)
        Me.pnlChar.TabIndex = 59
        '
        'pnlN1
        '
        Me.pnlN1.Location = New System.Drawing.Point(813, 286)
        Me.pnlN1.Name = "pnlN1"
        Me.pnlN1.Size = New System.Drawing.Size(242, 69)
        Me.pnlN1.TabIndex = 61
        '
        'gbxComm
        '
        Me.gbxComm.Controls.Add(Me.lblItemWriteRecv)
        Me.gbxComm.Controls.Add(Me.lblItemWriteSend)
        Me.gbxComm.Controls.Add(Me.txtWriteRecv)
        Me.gbxComm.Controls.Add(Me.txtWriteSend)
        Me.gbxComm.Controls.Add(Me.txtReadRecv)
        Me.gbxComm.Controls.Add(Me.txtReadSend)
        Me.gbxComm.Controls.Add(Me.lblItemReadRecv)
        Me.gbxComm.Controls.Add(Me.lblItemReadSend)
        Me.gbxComm.Location = New System.Drawing.Point(5, 490)
        Me.gbxComm.Name = "gbxComm"
        Me.gbxComm.Size = New System.Drawing.Size(770, 125)
        Me.gbxComm.TabIndex = 62
        Me.gbxComm.TabStop = False
        '
        'lblItemWriteRecv
        '
        Me.lblItemWriteRecv.AutoSize = True
        Me.lblItemWriteRecv.Location = New System.Drawing.Point(9, 96)
        Me.lblItemWriteRecv.Name = "lblItemWriteRecv"
        Me.lblItemWriteRecv.Size = New System.Drawing.Size(66, 15)
        Me.lblItemWriteRecv.TabIndex = 7
        Me.lblItemWriteRecv.Text = "Write: Recv"
        '
        'lblItemWriteSend
        '
        Me.lblItemWriteSend.AutoSize = True
        Me.lblItemWriteSend.Location = New System.Drawing.Point(9, 73)
        Me.lblItemWriteSend.Name = "lblItemWriteSend"
        Me.lblItemWriteSend.Size = New System.Drawing.Size(67, 15)
        Me.lblItemWriteSend.TabIndex = 6
        Me.lblItemWriteSend.Text = "Write: Send"
        '
        'txtWriteRecv
        '
        Me.txtWriteRecv.Location = New System.Drawing.Point(100, 93)
        Me.txtWriteRecv.Name = "txtWriteRecv"
        Me.txtWriteRecv.Size = New System.Drawing.Size(664, 23)
        Me.txtWriteRecv.TabIndex = 5
        '
        'txtWriteSend
        '
        Me.txtWriteSend.Location = New System.Drawing.Point(100, 70)
        Me.txtWriteSend.Name = "txtWriteSend"
        Me.txtWriteSend.Size = New System.Drawing.Size(664, 23)
        Me.txtWriteSend.TabIndex = 4
        '
        'txtReadRecv
        '
        Me.txtReadRecv.Location = New System.Drawing.Point(100, 43)
        Me.txtReadRecv.Name = "txtReadRecv"
        Me.txtReadRecv.Size = New System.Drawing.Size(664, 23)
        Me.txtReadRecv.TabIndex = 3
        '
        'txtReadSend
        '
        Me.txtReadSend.Location = New System.Drawing.Point(100, 20)
        Me.txtReadSend.Name = "txtReadSend"
        Me.txtReadSend.Size = New System.Drawing.Size(664, 23)
        Me.txtReadSend.TabIndex = 2
        '
        'lblItemReadRecv
        '
        Me.lblItemReadRecv.AutoSize = True
        Me.lblItemReadRecv.Location = New System.Drawing.Point(10, 43)
        Me.lblItemReadRecv.Name = "lblItemReadRecv"
        Me.lblItemReadRecv.Size = New System.Drawing.Size(64, 15)
        Me.lblItemReadRecv.TabIndex = 1
        Me.lblItemReadRecv.Text = "Read: Recv"
        '
        'lblItemReadSend
        '
        Me.lblItemReadSend.AutoSize = True
        Me.lblItemReadSend.Location = New System.Drawing.Point(10, 20)
        Me.lblItemReadSend.Name = "lblItemReadSend"
        Me.lblItemReadSend.Size = New System.Drawing.Size(65, 15)
        Me.lblItemReadSend.TabIndex = 0
        Me.lblItemReadSend.Text = "Read: Send"
        '
        'pnlN3
        '
        Me.pnlN3.Controls.Add(Me.gbxPeakHold)
        Me.pnlN3.Location = New System.Drawing.Point(786, 224)
        Me.pnlN3.Name = "pnlN3"
        Me.pnlN3.Size = New System.Drawing.Size(366, 266)
        Me.pnlN3.TabIndex = 59
        '
        'gbxPeakHold
        '
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMax04)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMax03)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMax02)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMax01)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMax00)
        Me.gbxPeakHold.Controls.Add(Me.lblItemPeakHoldMin)
        Me.gbxPeakHold.Controls.Add(Me.lblItemPeakHoldMax)
        Me.gbxPeakHold.Controls.Add(Me.lblItemPeakHold04)
        Me.gbxPeakHold.Controls.Add(Me.lblItemPeakHold03)
        Me.gbxPeakHold.Controls.Add(Me.lblItemPeakHold02)
        Me.gbxPeakHold.Controls.Add(Me.lblItemPeakHold01)
        Me.gbxPeakHold.Controls.Add(Me.lblItemPeakHold00)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMin04)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMin03)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMin02)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMin01)
        Me.gbxPeakHold.Controls.Add(Me.btnPeakHoldW)
        Me.gbxPeakHold.Controls.Add(Me.lblPeakHoldMin00)
        Me.gbxPeakHold.Controls.Add(Me.btnPeakHoldR)
        Me.gbxPeakHold.Location = New System.Drawing.Point(5, 5)
        Me.gbxPeakHold.Name = "gbxPeakHold"
        Me.gbxPeakHold.Size = New System.Drawing.Size(200, 185)
        Me.gbxPeakHold.TabIndex = 1
        Me.gbxPeakHold.TabStop = False
        Me.gbxPeakHold.Text = "AMB Peak Hold (#3 000F)"
        '
        'lblPeakHoldMax04
        '
        Me.lblPeakHoldMax04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMax04.Location = New System.Drawing.Point(115, 128)
        Me.lblPeakHoldMax04.Name = "lblPeakHoldMax04"
        Me.lblPeakHoldMax04.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMax04.TabIndex = 21
        '
        'lblPeakHoldMax03
        '
        Me.lblPeakHoldMax03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMax03.Location = New System.Drawing.Point(115, 106)
        Me.lblPeakHoldMax03.Name = "lblPeakHoldMax03"
        Me.lblPeakHoldMax03.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMax03.TabIndex = 20
        '
        'lblPeakHoldMax02
        '
        Me.lblPeakHoldMax02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMax02.Location = New System.Drawing.Point(115, 84)
        Me.lblPeakHoldMax02.Name = "lblPeakHoldMax02"
        Me.lblPeakHoldMax02.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMax02.TabIndex = 19
        '
        'lblPeakHoldMax01
        '
        Me.lblPeakHoldMax01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMax01.Location = New System.Drawing.Point(115, 62)
        Me.lblPeakHoldMax01.Name = "lblPeakHoldMax01"
        Me.lblPeakHoldMax01.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMax01.TabIndex = 18
        '
        'lblPeakHoldMax00
        '
        Me.lblPeakHoldMax00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMax00.Location = New System.Drawing.Point(115, 40)
        Me.lblPeakHoldMax00.Name = "lblPeakHoldMax00"
        Me.lblPeakHoldMax00.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMax00.TabIndex = 17
        '
        'lblItemPeakHoldMin
        '
        Me.lblItemPeakHoldMin.AutoSize = True
        Me.lblItemPeakHoldMin.Location = New System.Drawing.Point(40, 20)
        Me.lblItemPeakHoldMin.Name = "lblItemPeakHoldMin"
        Me.lblItemPeakHoldMin.Size = New System.Drawing.Size(60, 15)
        Me.lblItemPeakHoldMin.TabIndex = 16
        Me.lblItemPeakHoldMin.Text = "Minimum"
        '
        'lblItemPeakHoldMax
        '
        Me.lblItemPeakHoldMax.AutoSize = True
        Me.lblItemPeakHoldMax.Location = New System.Drawing.Point(115, 20)
        Me.lblItemPeakHoldMax.Name = "lblItemPeakHoldMax"
        Me.lblItemPeakHoldMax.Size = New System.Drawing.Size(61, 15)
        Me.lblItemPeakHoldMax.TabIndex = 15
        Me.lblItemPeakHoldMax.Text = "Maximum"
        '
        'lblItemPeakHold04
        '
        Me.lblItemPeakHold04.AutoSize = True
        Me.lblItemPeakHold04.Location = New System.Drawing.Point(10, 128)
        Me.lblItemPeakHold04.Name = "lblItemPeakHold04"
        Me.lblItemPeakHold04.Size = New System.Drawing.Size(14, 15)
        Me.lblItemPeakHold04.TabIndex = 14
        Me.lblItemPeakHold04.Text = "Z"
        '
        'lblItemPeakHold03
        '
        Me.lblItemPeakHold03.AutoSize = True
        Me.lblItemPeakHold03.Location = New System.Drawing.Point(10, 106)
        Me.lblItemPeakHold03.Name = "lblItemPeakHold03"
        Me.lblItemPeakHold03.Size = New System.Drawing.Size(21, 15)
        Me.lblItemPeakHold03.TabIndex = 13
        Me.lblItemPeakHold03.Text = "Yb"
        '
        'lblItemPeakHold02
        '
        Me.lblItemPeakHold02.AutoSize = True
        Me.lblItemPeakHold02.Location = New System.Drawing.Point(10, 84)
        Me.lblItemPeakHold02.Name = "lblItemPeakHold02"
        Me.lblItemPeakHold02.Size = New System.Drawing.Size(21, 15)
        Me.lblItemPeakHold02.TabIndex = 12
        Me.lblItemPeakHold02.Text = "Xb"
        '
        'lblItemPeakHold01
        '
        Me.lblItemPeakHold01.AutoSize = True
        Me.lblItemPeakHold01.Location = New System.Drawing.Point(10, 62)
        Me.lblItemPeakHold01.Name = "lblItemPeakHold01"
        Me.lblItemPeakHold01.Size = New System.Drawing.Size(21, 15)
        Me.lblItemPeakHold01.TabIndex = 11
        Me.lblItemPeakHold01.Text = "Yh"
        '
        'lblItemPeakHold00
        '
        Me.lblItemPeakHold00.AutoSize = True
        Me.lblItemPeakHold00.Location = New System.Drawing.Point(10, 40)
        Me.lblItemPeakHold00.Name = "lblItemPeakHold00"
        Me.lblItemPeakHold00.Size = New System.Drawing.Size(21, 15)
        Me.lblItemPeakHold00.TabIndex = 10
        Me.lblItemPeakHold00.Text = "Xh"
        '
        'lblPeakHoldMin04
        '
        Me.lblPeakHoldMin04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMin04.Location = New System.Drawing.Point(40, 128)
        Me.lblPeakHoldMin04.Name = "lblPeakHoldMin04"
        Me.lblPeakHoldMin04.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMin04.TabIndex = 9
        '
        'lblPeakHoldMin03
        '
        Me.lblPeakHoldMin03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMin03.Location = New System.Drawing.Point(40, 106)
        Me.lblPeakHoldMin03.Name = "lblPeakHoldMin03"
        Me.lblPeakHoldMin03.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMin03.TabIndex = 8
        '
        'lblPeakHoldMin02
        '
        Me.lblPeakHoldMin02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMin02.Location = New System.Drawing.Point(40, 84)
        Me.lblPeakHoldMin02.Name = "lblPeakHoldMin02"
        Me.lblPeakHoldMin02.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMin02.TabIndex = 7
        '
        'lblPeakHoldMin01
        '
        Me.lblPeakHoldMin01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMin01.Location = New System.Drawing.Point(40, 62)
        Me.lblPeakHoldMin01.Name = "lblPeakHoldMin01"
        Me.lblPeakHoldMin01.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMin01.TabIndex = 6
        '
        'btnPeakHoldW
        '
        Me.btnPeakHoldW.Location = New System.Drawing.Point(115, 155)
        Me.btnPeakHoldW.Name = "btnPeakHoldW"
        Me.btnPeakHoldW.Size = New System.Drawing.Size(75, 23)
        Me.btnPeakHoldW.TabIndex = 3
        Me.btnPeakHoldW.Text = "Clear"
        Me.btnPeakHoldW.UseVisualStyleBackColor = True
        '
        'lblPeakHoldMin00
        '
        Me.lblPeakHoldMin00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPeakHoldMin00.Location = New System.Drawing.Point(40, 40)
        Me.lblPeakHoldMin00.Name = "lblPeakHoldMin00"
        Me.lblPeakHoldMin00.Size = New System.Drawing.Size(75, 23)
        Me.lblPeakHoldMin00.TabIndex = 0
        '
        'btnPeakHoldR
        '
        Me.btnPeakHoldR.Location = New System.Drawing.Point(40, 155)
        Me.btnPeakHoldR.Name = "btnPeakHoldR"
        Me.btnPeakHoldR.Size = New System.Drawing.Size(75, 23)
        Me.btnPeakHoldR.TabIndex = 1
        Me.btnPeakHoldR.Text = "Read"
        Me.btnPeakHoldR.UseVisualStyleBackColor = True
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(791, 0)
        Me.gbxQuit.Name = "gbxQuit"
        Me.gbxQuit.Size = New System.Drawing.Size(70, 45)
        Me.gbxQuit.TabIndex = 63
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
        'frm89Protocol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1194, 642)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.pnlN0)
        Me.Controls.Add(Me.gbxComm)
        Me.Controls.Add(Me.pnlN3)
        Me.Controls.Add(Me.pnlN1)
        Me.Controls.Add(Me.pnlChar)
        Me.Controls.Add(Me.pnlN7)
        Me.Controls.Add(Me.pnlN9)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.tbcType)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89Protocol"
        Me.Text = "frm89Protocol"
        Me.gbxLed.ResumeLayout(False)
        Me.gbxLed.PerformLayout()
        Me.gbxSpeedSetPoint.ResumeLayout(False)
        CType(Me.nudSpeedSetPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDebugMode.ResumeLayout(False)
        Me.gbxDebugMode.PerformLayout()
        Me.gbxWatchDog.ResumeLayout(False)
        Me.gbxWatchDog.PerformLayout()
        Me.pnlN9.ResumeLayout(False)
        Me.gbxReboot.ResumeLayout(False)
        Me.gbxCommCnt.ResumeLayout(False)
        Me.gbxCommCnt.PerformLayout()
        CType(Me.nudCommCnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxServiceKey.ResumeLayout(False)
        Me.gbxServiceKey.PerformLayout()
        Me.gbxDebugGlobal.ResumeLayout(False)
        Me.gbxDebugGlobal.PerformLayout()
        Me.pnlN0.ResumeLayout(False)
        Me.gbxProfAddr.ResumeLayout(False)
        Me.gbxProfAddr.PerformLayout()
        CType(Me.nudProfAddr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxSpdSel.ResumeLayout(False)
        Me.gbxSpdSel.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nud2ndSpdSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxSpdLmt.ResumeLayout(False)
        Me.gbxSpdLmt.PerformLayout()
        CType(Me.nudSpdLmtSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChar.ResumeLayout(False)
        Me.gbxComm.ResumeLayout(False)
        Me.gbxComm.PerformLayout()
        Me.pnlN3.ResumeLayout(False)
        Me.gbxPeakHold.ResumeLayout(False)
        Me.gbxPeakHold.PerformLayout()
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

Partial Class frm89Main
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.pnlLcd = New System.Windows.Forms.Panel()
        Me.lblLcdWarn = New System.Windows.Forms.Label()
        Me.lblLcdUp = New System.Windows.Forms.Label()
        Me.lblLcdLo = New System.Windows.Forms.Label()
        Me.pnlPanel = New System.Windows.Forms.Panel()
        Me.lblWarnList = New System.Windows.Forms.Label()
        Me.btnLink = New System.Windows.Forms.Button()
        Me.lblLedDev01 = New System.Windows.Forms.Label()
        Me.lblLedDev00 = New System.Windows.Forms.Label()
        Me.lblLedName01 = New System.Windows.Forms.Label()
        Me.lblLedName00 = New System.Windows.Forms.Label()
        Me.lblSw06 = New System.Windows.Forms.Label()
        Me.lblSw05 = New System.Windows.Forms.Label()
        Me.lblSw04 = New System.Windows.Forms.Label()
        Me.lblSw03 = New System.Windows.Forms.Label()
        Me.lblSw02 = New System.Windows.Forms.Label()
        Me.lblLedDev04 = New System.Windows.Forms.Label()
        Me.lblLedDev03 = New System.Windows.Forms.Label()
        Me.lblLedDev02 = New System.Windows.Forms.Label()
        Me.lblLedName04 = New System.Windows.Forms.Label()
        Me.lblLedName03 = New System.Windows.Forms.Label()
        Me.lblLedName02 = New System.Windows.Forms.Label()
        Me.lblSw01 = New System.Windows.Forms.Label()
        Me.lblSw00 = New System.Windows.Forms.Label()
        Me.pnlShadow = New System.Windows.Forms.Panel()
        Me.pnlStw = New System.Windows.Forms.Panel()
        Me.btnStw = New System.Windows.Forms.Button()
        Me.lblStw = New System.Windows.Forms.Label()
        Me.lblStwAuto = New System.Windows.Forms.Label()
        Me.lblServ = New System.Windows.Forms.Label()
        Me.lbl2ndSpd = New System.Windows.Forms.Label()
        Me.lvwTunErr = New System.Windows.Forms.ListView()
        Me.lblBroadCast = New System.Windows.Forms.Label()
        Me.cboAddr = New System.Windows.Forms.ComboBox()
        Me.btnCamera = New System.Windows.Forms.Button()
        Me.gbxManualSend = New System.Windows.Forms.GroupBox()
        Me.cboManu02 = New System.Windows.Forms.ComboBox()
        Me.btnManu02 = New System.Windows.Forms.Button()
        Me.txtManu02 = New System.Windows.Forms.TextBox()
        Me.cboManu01 = New System.Windows.Forms.ComboBox()
        Me.btnManu01 = New System.Windows.Forms.Button()
        Me.txtManu01 = New System.Windows.Forms.TextBox()
        Me.cboManu00 = New System.Windows.Forms.ComboBox()
        Me.btnManu00 = New System.Windows.Forms.Button()
        Me.txtManu00 = New System.Windows.Forms.TextBox()
        Me.pnlExtra = New System.Windows.Forms.Panel()
        Me.chkSeq = New System.Windows.Forms.CheckBox()
        Me.btnDebugParam = New System.Windows.Forms.Button()
        Me.btnDebugValue = New System.Windows.Forms.Button()
        Me.btnDebugProtocol = New System.Windows.Forms.Button()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.chkManu00 = New System.Windows.Forms.CheckBox()
        Me.chkManu01 = New System.Windows.Forms.CheckBox()
        Me.chkManu02 = New System.Windows.Forms.CheckBox()
        Me.lblManu00 = New System.Windows.Forms.Label()
        Me.lblManu01 = New System.Windows.Forms.Label()
        Me.lblManu02 = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.pnlLcd.SuspendLayout()
        Me.pnlPanel.SuspendLayout()
        Me.pnlStw.SuspendLayout()
        Me.gbxManualSend.SuspendLayout()
        Me.pnlExtra.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 490)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(1100, 22)
        Me.stsInfo.TabIndex = 3
        '
        'mnuMain
        '
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1100, 24)
        Me.mnuMain.TabIndex = 0
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlLcd)
        Me.pnlMain.Controls.Add(Me.pnlPanel)
        Me.pnlMain.Controls.Add(Me.pnlShadow)
        Me.pnlMain.Location = New System.Drawing.Point(10, 30)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(345, 455)
        Me.pnlMain.TabIndex = 1
        '
        'pnlLcd
        '
        Me.pnlLcd.Controls.Add(Me.lblLcdWarn)
        Me.pnlLcd.Controls.Add(Me.lblLcdUp)
        Me.pnlLcd.Controls.Add(Me.lblLcdLo)
        Me.pnlLcd.Location = New System.Drawing.Point(30, 85)
        Me.pnlLcd.Name = "pnlLcd"
        Me.pnlLcd.Size = New System.Drawing.Size(260, 80)
        Me.pnlLcd.TabIndex = 2
        '
        'lblLcdWarn
        '
        Me.lblLcdWarn.AutoSize = True
        Me.lblLcdWarn.Location = New System.Drawing.Point(10, 15)
        Me.lblLcdWarn.Name = "lblLcdWarn"
        Me.lblLcdWarn.Size = New System.Drawing.Size(16, 15)
        Me.lblLcdWarn.TabIndex = 0
        Me.lblLcdWarn.Text = "w"
        '
        'lblLcdUp
        '
        Me.lblLcdUp.AutoSize = True
        Me.lblLcdUp.Font = New System.Drawing.Font("Courier New", 15.75!)
        Me.lblLcdUp.Location = New System.Drawing.Point(32, 10)
        Me.lblLcdUp.Name = "lblLcdUp"
        Me.lblLcdUp.Size = New System.Drawing.Size(153, 23)
        Me.lblLcdUp.TabIndex = 1
        Me.lblLcdUp.Text = "lblLcdUpper"
        '
        'lblLcdLo
        '
        Me.lblLcdLo.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLcdLo.Location = New System.Drawing.Point(5, 45)
        Me.lblLcdLo.Name = "lblLcdLo"
        Me.lblLcdLo.Size = New System.Drawing.Size(250, 23)
        Me.lblLcdLo.TabIndex = 2
        Me.lblLcdLo.Text = "lblLcdLower"
        '
        'pnlPanel
        '
        Me.pnlPanel.Controls.Add(Me.lblWarnList)
        Me.pnlPanel.Controls.Add(Me.btnLink)
        Me.pnlPanel.Controls.Add(Me.lblLedDev01)
        Me.pnlPanel.Controls.Add(Me.lblLedDev00)
        Me.pnlPanel.Controls.Add(Me.lblLedName01)
        Me.pnlPanel.Controls.Add(Me.lblLedName00)
        Me.pnlPanel.Controls.Add(Me.lblSw06)
        Me.pnlPanel.Controls.Add(Me.lblSw05)
        Me.pnlPanel.Controls.Add(Me.lblSw04)
        Me.pnlPanel.Controls.Add(Me.lblSw03)
        Me.pnlPanel.Controls.Add(Me.lblSw02)
        Me.pnlPanel.Controls.Add(Me.lblLedDev04)
        Me.pnlPanel.Controls.Add(Me.lblLedDev03)
        Me.pnlPanel.Controls.Add(Me.lblLedDev02)
        Me.pnlPanel.Controls.Add(Me.lblLedName04)
        Me.pnlPanel.Controls.Add(Me.lblLedName03)
        Me.pnlPanel.Controls.Add(Me.lblLedName02)
        Me.pnlPanel.Controls.Add(Me.lblSw01)
        Me.pnlPanel.Controls.Add(Me.lblSw00)
        Me.pnlPanel.Location = New System.Drawing.Point(0, 0)
        Me.pnlPanel.Name = "pnlPanel"
        Me.pnlPanel.Size = New System.Drawing.Size(325, 445)
        Me.pnlPanel.TabIndex = 0
        '
        'lblWarnList
        '
        Me.lblWarnList.AutoSize = True
        Me.lblWarnList.Location = New System.Drawing.Point(30, 168)
        Me.lblWarnList.Name = "lblWarnList"
        Me.lblWarnList.Size = New System.Drawing.Size(52, 15)
        Me.lblWarnList.TabIndex = 1
        Me.lblWarnList.Text = "Warning"
        '
        'btnLink
        '
        Me.btnLink.Location = New System.Drawing.Point(241, 10)
        Me.btnLink.Name = "btnLink"
        Me.btnLink.Size = New System.Drawing.Size(75, 25)
        Me.btnLink.TabIndex = 0
        Me.btnLink.Text = "Link"
        Me.btnLink.UseVisualStyleBackColor = True
        '
        'lblLedDev01
        '
        Me.lblLedDev01.BackColor = System.Drawing.Color.Transparent
        Me.lblLedDev01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLedDev01.Location = New System.Drawing.Point(149, 317)
        Me.lblLedDev01.Name = "lblLedDev01"
        Me.lblLedDev01.Size = New System.Drawing.Size(14, 14)
        Me.lblLedDev01.TabIndex = 12
        '
        'lblLedDev00
        '
        Me.lblLedDev00.BackColor = System.Drawing.Color.Transparent
        Me.lblLedDev00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLedDev00.Location = New System.Drawing.Point(17, 317)
        Me.lblLedDev00.Name = "lblLedDev00"
        Me.lblLedDev00.Size = New System.Drawing.Size(14, 14)
        Me.lblLedDev00.TabIndex = 9
        '
        'lblLedName01
        '
        Me.lblLedName01.AutoSize = True
        Me.lblLedName01.Location = New System.Drawing.Point(101, 317)
        Me.lblLedName01.Name = "lblLedName01"
        Me.lblLedName01.Size = New System.Drawing.Size(42, 15)
        Me.lblLedName01.TabIndex = 11
        Me.lblLedName01.Text = "BRAKE"
        '
        'lblLedName00
        '
        Me.lblLedName00.AutoSize = True
        Me.lblLedName00.Location = New System.Drawing.Point(37, 317)
        Me.lblLedName00.Name = "lblLedName00"
        Me.lblLedName00.Size = New System.Drawing.Size(46, 15)
        Me.lblLedName00.TabIndex = 10
        Me.lblLedName00.Text = "ACCEL."
        '
        'lblSw06
        '
        Me.lblSw06.Location = New System.Drawing.Point(250, 310)
        Me.lblSw06.Name = "lblSw06"
        Me.lblSw06.Size = New System.Drawing.Size(60, 60)
        Me.lblSw06.TabIndex = 19
        Me.lblSw06.Text = "ENTER"
        Me.lblSw06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSw05
        '
        Me.lblSw05.Location = New System.Drawing.Point(250, 240)
        Me.lblSw05.Name = "lblSw05"
        Me.lblSw05.Size = New System.Drawing.Size(60, 60)
        Me.lblSw05.TabIndex = 18
        Me.lblSw05.Text = "SELECT"
        Me.lblSw05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSw04
        '
        Me.lblSw04.Location = New System.Drawing.Point(180, 310)
        Me.lblSw04.Name = "lblSw04"
        Me.lblSw04.Size = New System.Drawing.Size(60, 60)
        Me.lblSw04.TabIndex = 17
        Me.lblSw04.Text = "DOWN"
        Me.lblSw04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSw03
        '
        Me.lblSw03.Location = New System.Drawing.Point(180, 240)
        Me.lblSw03.Name = "lblSw03"
        Me.lblSw03.Size = New System.Drawing.Size(60, 60)
        Me.lblSw03.TabIndex = 16
        Me.lblSw03.Text = "UP"
        Me.lblSw03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSw02
        '
        Me.lblSw02.Location = New System.Drawing.Point(110, 240)
        Me.lblSw02.Name = "lblSw02"
        Me.lblSw02.Size = New System.Drawing.Size(60, 60)
        Me.lblSw02.TabIndex = 15
        Me.lblSw02.Text = "RESET"
        Me.lblSw02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLedDev04
        '
        Me.lblLedDev04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLedDev04.Location = New System.Drawing.Point(245, 200)
        Me.lblLedDev04.Name = "lblLedDev04"
        Me.lblLedDev04.Size = New System.Drawing.Size(20, 20)
        Me.lblLedDev04.TabIndex = 7
        '
        'lblLedDev03
        '
        Me.lblLedDev03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLedDev03.Location = New System.Drawing.Point(165, 200)
        Me.lblLedDev03.Name = "lblLedDev03"
        Me.lblLedDev03.Size = New System.Drawing.Size(20, 20)
        Me.lblLedDev03.TabIndex = 5
        '
        'lblLedDev02
        '
        Me.lblLedDev02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLedDev02.Location = New System.Drawing.Point(90, 200)
        Me.lblLedDev02.Name = "lblLedDev02"
        Me.lblLedDev02.Size = New System.Drawing.Size(20, 20)
        Me.lblLedDev02.TabIndex = 3
        '
        'lblLedName04
        '
        Me.lblLedName04.AutoSize = True
        Me.lblLedName04.Location = New System.Drawing.Point(265, 202)
        Me.lblLedName04.Name = "lblLedName04"
        Me.lblLedName04.Size = New System.Drawing.Size(51, 15)
        Me.lblLedName04.TabIndex = 8
        Me.lblLedName04.Text = "FAILURE"
        '
        'lblLedName03
        '
        Me.lblLedName03.AutoSize = True
        Me.lblLedName03.Location = New System.Drawing.Point(185, 202)
        Me.lblLedName03.Name = "lblLedName03"
        Me.lblLedName03.Size = New System.Drawing.Size(57, 15)
        Me.lblLedName03.TabIndex = 6
        Me.lblLedName03.Text = "NORMAL"
        '
        'lblLedName02
        '
        Me.lblLedName02.AutoSize = True
        Me.lblLedName02.Location = New System.Drawing.Point(110, 202)
        Me.lblLedName02.Name = "lblLedName02"
        Me.lblLedName02.Size = New System.Drawing.Size(47, 15)
        Me.lblLedName02.TabIndex = 4
        Me.lblLedName02.Text = "POWER"
        '
        'lblSw01
        '
        Me.lblSw01.Location = New System.Drawing.Point(95, 310)
        Me.lblSw01.Name = "lblSw01"
        Me.lblSw01.Size = New System.Drawing.Size(75, 60)
        Me.lblSw01.TabIndex = 14
        Me.lblSw01.Text = vbCrLf & "STOP"
        Me.lblSw01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSw00
        '
        Me.lblSw00.Location = New System.Drawing.Point(10, 310)
        Me.lblSw00.Name = "lblSw00"
        Me.lblSw00.Size = New System.Drawing.Size(75, 60)
        Me.lblSw00.TabIndex = 13
        Me.lblSw00.Text = vbCrLf & "START"
        Me.lblSw00.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlShadow
        '
        Me.pnlShadow.Location = New System.Drawing.Point(10, 10)
        Me.pnlShadow.Name = "pnlShadow"
        Me.pnlShadow.Size = New System.Drawing.Size(325, 445)
        Me.pnlShadow.TabIndex = 1
        '
        'pnlStw
        '
        Me.pnlStw.Controls.Add(Me.btnStw)
        Me.pnlStw.Controls.Add(Me.lblStw)
        Me.pnlStw.Controls.Add(Me.lblStwAuto)
        Me.pnlStw.Location = New System.Drawing.Point(872, 225)
        Me.pnlStw.Name = "pnlStw"
        Me.pnlStw.Size = New System.Drawing.Size(175, 46)
        Me.pnlStw.TabIndex = 26
        '
        'btnStw
        '
        Me.btnStw.Location = New System.Drawing.Point(145, 17)
        Me.btnStw.Name = "btnStw"
        Me.btnStw.Size = New System.Drawing.Size(25, 25)
        Me.btnStw.TabIndex = 24
        Me.btnStw.UseVisualStyleBackColor = True
        '
        'lblStw
        '
        Me.lblStw.Location = New System.Drawing.Point(2, 2)
        Me.lblStw.Name = "lblStw"
        Me.lblStw.Size = New System.Drawing.Size(140, 40)
        Me.lblStw.TabIndex = 23
        Me.lblStw.Text = "00''00'00.000"
        '
        'lblStwAuto
        '
        Me.lblStwAuto.AutoSize = True
        Me.lblStwAuto.Location = New System.Drawing.Point(142, 2)
        Me.lblStwAuto.Name = "lblStwAuto"
        Me.lblStwAuto.Size = New System.Drawing.Size(33, 15)
        Me.lblStwAuto.TabIndex = 26
        Me.lblStwAuto.Text = "Auto"
        '
        'lblServ
        '
        Me.lblServ.AutoSize = True
        Me.lblServ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblServ.Location = New System.Drawing.Point(872, 200)
        Me.lblServ.Name = "lblServ"
        Me.lblServ.Size = New System.Drawing.Size(80, 17)
        Me.lblServ.TabIndex = 27
        Me.lblServ.Text = "Service Mode"
        '
        'lbl2ndSpd
        '
        Me.lbl2ndSpd.AutoSize = True
        Me.lbl2ndSpd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl2ndSpd.Location = New System.Drawing.Point(872, 175)
        Me.lbl2ndSpd.Name = "lbl2ndSpd"
        Me.lbl2ndSpd.Size = New System.Drawing.Size(130, 17)
        Me.lbl2ndSpd.TabIndex = 20
        Me.lbl2ndSpd.Text = "Second Speed Selected"
        '
        'lvwTunErr
        '
        Me.lvwTunErr.Location = New System.Drawing.Point(872, 85)
        Me.lvwTunErr.Name = "lvwTunErr"
        Me.lvwTunErr.Size = New System.Drawing.Size(75, 25)
        Me.lvwTunErr.TabIndex = 22
        Me.lvwTunErr.UseCompatibleStateImageBehavior = False
        '
        'lblBroadCast
        '
        Me.lblBroadCast.AutoSize = True
        Me.lblBroadCast.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBroadCast.Location = New System.Drawing.Point(872, 150)
        Me.lblBroadCast.Name = "lblBroadCast"
        Me.lblBroadCast.Size = New System.Drawing.Size(197, 17)
        Me.lblBroadCast.TabIndex = 2
        Me.lblBroadCast.Text = "Available Only Start/Stop Operation"
        '
        'cboAddr
        '
        Me.cboAddr.FormattingEnabled = True
        Me.cboAddr.Location = New System.Drawing.Point(872, 120)
        Me.cboAddr.Name = "cboAddr"
        Me.cboAddr.Size = New System.Drawing.Size(61, 23)
        Me.cboAddr.TabIndex = 21
        '
        'btnCamera
        '
        Me.btnCamera.Location = New System.Drawing.Point(370, 425)
        Me.btnCamera.Name = "btnCamera"
        Me.btnCamera.Size = New System.Drawing.Size(75, 25)
        Me.btnCamera.TabIndex = 2
        Me.btnCamera.Text = "camera"
        Me.btnCamera.UseVisualStyleBackColor = True
        '
        'gbxManualSend
        '
        Me.gbxManualSend.Controls.Add(Me.lblManu02)
        Me.gbxManualSend.Controls.Add(Me.lblManu01)
        Me.gbxManualSend.Controls.Add(Me.lblManu00)
        Me.gbxManualSend.Controls.Add(Me.btnManu02)
        Me.gbxManualSend.Controls.Add(Me.btnManu01)
        Me.gbxManualSend.Controls.Add(Me.btnManu00)
        Me.gbxManualSend.Controls.Add(Me.chkManu02)
        Me.gbxManualSend.Controls.Add(Me.chkManu01)
        Me.gbxManualSend.Controls.Add(Me.chkManu00)
        Me.gbxManualSend.Controls.Add(Me.cboManu02)
        Me.gbxManualSend.Controls.Add(Me.txtManu02)
        Me.gbxManualSend.Controls.Add(Me.cboManu01)
        Me.gbxManualSend.Controls.Add(Me.txtManu01)
        Me.gbxManualSend.Controls.Add(Me.cboManu00)
        Me.gbxManualSend.Controls.Add(Me.txtManu00)
        Me.gbxManualSend.Location = New System.Drawing.Point(0, 0)
        Me.gbxManualSend.Name = "gbxManualSend"
        Me.gbxManualSend.Size = New System.Drawing.Size(450, 415)
        Me.gbxManualSend.TabIndex = 0
        Me.gbxManualSend.TabStop = False
        Me.gbxManualSend.Text = "Manual Send"
        '
        'cboManu02
        '
        Me.cboManu02.FormattingEnabled = True
        Me.cboManu02.Location = New System.Drawing.Point(10, 280)
        Me.cboManu02.Name = "cboManu02"
        Me.cboManu02.Size = New System.Drawing.Size(305, 23)
        Me.cboManu02.TabIndex = 6
        '
        'btnManu02
        '
        Me.btnManu02.Location = New System.Drawing.Point(385, 280)
        Me.btnManu02.Name = "btnManu02"
        Me.btnManu02.Size = New System.Drawing.Size(60, 23)
        Me.btnManu02.TabIndex = 7
        Me.btnManu02.Text = "Send"
        Me.btnManu02.UseVisualStyleBackColor = True
        '
        'txtManu02
        '
        Me.txtManu02.Location = New System.Drawing.Point(10, 305)
        Me.txtManu02.Multiline = True
        Me.txtManu02.Name = "txtManu02"
        Me.txtManu02.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtManu02.Size = New System.Drawing.Size(435, 80)
        Me.txtManu02.TabIndex = 8
        '
        'cboManu01
        '
        Me.cboManu01.FormattingEnabled = True
        Me.cboManu01.Location = New System.Drawing.Point(10, 150)
        Me.cboManu01.Name = "cboManu01"
        Me.cboManu01.Size = New System.Drawing.Size(305, 23)
        Me.cboManu01.TabIndex = 3
        '
        'btnManu01
        '
        Me.btnManu01.Location = New System.Drawing.Point(385, 150)
        Me.btnManu01.Name = "btnManu01"
        Me.btnManu01.Size = New System.Drawing.Size(60, 23)
        Me.btnManu01.TabIndex = 4
        Me.btnManu01.Text = "Send"
        Me.btnManu01.UseVisualStyleBackColor = True
        '
        'txtManu01
        '
        Me.txtManu01.Location = New System.Drawing.Point(10, 175)
        Me.txtManu01.Multiline = True
        Me.txtManu01.Name = "txtManu01"
        Me.txtManu01.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtManu01.Size = New System.Drawing.Size(435, 80)
        Me.txtManu01.TabIndex = 5
        '
        'cboManu00
        '
        Me.cboManu00.FormattingEnabled = True
        Me.cboManu00.Location = New System.Drawing.Point(10, 20)
        Me.cboManu00.Name = "cboManu00"
        Me.cboManu00.Size = New System.Drawing.Size(305, 23)
        Me.cboManu00.TabIndex = 0
        '
        'btnManu00
        '
        Me.btnManu00.Location = New System.Drawing.Point(385, 20)
        Me.btnManu00.Name = "btnManu00"
        Me.btnManu00.Size = New System.Drawing.Size(60, 23)
        Me.btnManu00.TabIndex = 1
        Me.btnManu00.Text = "Send"
        Me.btnManu00.UseVisualStyleBackColor = True
        '
        'txtManu00
        '
        Me.txtManu00.Location = New System.Drawing.Point(10, 45)
        Me.txtManu00.Multiline = True
        Me.txtManu00.Name = "txtManu00"
        Me.txtManu00.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtManu00.Size = New System.Drawing.Size(435, 80)
        Me.txtManu00.TabIndex = 2
        '
        'pnlExtra
        '
        Me.pnlExtra.Controls.Add(Me.chkSeq)
        Me.pnlExtra.Controls.Add(Me.btnDebugParam)
        Me.pnlExtra.Controls.Add(Me.btnDebugValue)
        Me.pnlExtra.Controls.Add(Me.btnDebugProtocol)
        Me.pnlExtra.Controls.Add(Me.btnCamera)
        Me.pnlExtra.Controls.Add(Me.gbxManualSend)
        Me.pnlExtra.Location = New System.Drawing.Point(370, 30)
        Me.pnlExtra.Name = "pnlExtra"
        Me.pnlExtra.Size = New System.Drawing.Size(454, 455)
        Me.pnlExtra.TabIndex = 2
        '
        'chkSeq
        '
        Me.chkSeq.AutoSize = True
        Me.chkSeq.Location = New System.Drawing.Point(231, 429)
        Me.chkSeq.Name = "chkSeq"
        Me.chkSeq.Size = New System.Drawing.Size(45, 19)
        Me.chkSeq.TabIndex = 5
        Me.chkSeq.Text = "Seq"
        Me.chkSeq.UseVisualStyleBackColor = True
        '
        'btnDebugParam
        '
        Me.btnDebugParam.Location = New System.Drawing.Point(80, 425)
        Me.btnDebugParam.Name = "btnDebugParam"
        Me.btnDebugParam.Size = New System.Drawing.Size(65, 25)
        Me.btnDebugParam.TabIndex = 4
        Me.btnDebugParam.Text = "Settings"
        Me.btnDebugParam.UseVisualStyleBackColor = True
        '
        'btnDebugValue
        '
        Me.btnDebugValue.Location = New System.Drawing.Point(10, 425)
        Me.btnDebugValue.Name = "btnDebugValue"
        Me.btnDebugValue.Size = New System.Drawing.Size(65, 25)
        Me.btnDebugValue.TabIndex = 3
        Me.btnDebugValue.Text = "Monitor"
        Me.btnDebugValue.UseVisualStyleBackColor = True
        '
        'btnDebugProtocol
        '
        Me.btnDebugProtocol.Location = New System.Drawing.Point(150, 425)
        Me.btnDebugProtocol.Name = "btnDebugProtocol"
        Me.btnDebugProtocol.Size = New System.Drawing.Size(75, 25)
        Me.btnDebugProtocol.TabIndex = 1
        Me.btnDebugProtocol.Text = "Protocol"
        Me.btnDebugProtocol.UseVisualStyleBackColor = True
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(872, 30)
        Me.gbxQuit.Name = "gbxQuit"
        Me.gbxQuit.Size = New System.Drawing.Size(70, 45)
        Me.gbxQuit.TabIndex = 4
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
        'chkManu00
        '
        Me.chkManu00.AutoSize = True
        Me.chkManu00.Location = New System.Drawing.Point(325, 23)
        Me.chkManu00.Name = "chkManu00"
        Me.chkManu00.Size = New System.Drawing.Size(62, 19)
        Me.chkManu00.TabIndex = 33
        Me.chkManu00.Text = "Repeat"
        Me.chkManu00.UseVisualStyleBackColor = True
        '
        'chkManu01
        '
        Me.chkManu01.AutoSize = True
        Me.chkManu01.Location = New System.Drawing.Point(325, 153)
        Me.chkManu01.Name = "chkManu01"
        Me.chkManu01.Size = New System.Drawing.Size(62, 19)
        Me.chkManu01.TabIndex = 34
        Me.chkManu01.Text = "Repeat"
        Me.chkManu01.UseVisualStyleBackColor = True
        '
        'chkManu02
        '
        Me.chkManu02.AutoSize = True
        Me.chkManu02.Location = New System.Drawing.Point(325, 283)
        Me.chkManu02.Name = "chkManu02"
        Me.chkManu02.Size = New System.Drawing.Size(62, 19)
        Me.chkManu02.TabIndex = 35
        Me.chkManu02.Text = "Repeat"
        Me.chkManu02.UseVisualStyleBackColor = True
        '
        'lblManu00
        '
        Me.lblManu00.AutoSize = True
        Me.lblManu00.Location = New System.Drawing.Point(10, 128)
        Me.lblManu00.Name = "lblManu00"
        Me.lblManu00.Size = New System.Drawing.Size(34, 15)
        Me.lblManu00.TabIndex = 36
        Me.lblManu00.Text = "Time"
        '
        'lblManu01
        '
        Me.lblManu01.AutoSize = True
        Me.lblManu01.Location = New System.Drawing.Point(10, 258)
        Me.lblManu01.Name = "lblManu01"
        Me.lblManu01.Size = New System.Drawing.Size(34, 15)
        Me.lblManu01.TabIndex = 37
        Me.lblManu01.Text = "Time"
        '
        'lblManu02
        '
        Me.lblManu02.AutoSize = True
        Me.lblManu02.Location = New System.Drawing.Point(10, 388)
        Me.lblManu02.Name = "lblManu02"
        Me.lblManu02.Size = New System.Drawing.Size(34, 15)
        Me.lblManu02.TabIndex = 38
        Me.lblManu02.Text = "Time"
        '
        'frm89Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 512)
        Me.Controls.Add(Me.lblServ)
        Me.Controls.Add(Me.pnlStw)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.pnlExtra)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.lbl2ndSpd)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.lvwTunErr)
        Me.Controls.Add(Me.lblBroadCast)
        Me.Controls.Add(Me.cboAddr)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frm89Main"
        Me.Text = "frm89Main"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlLcd.ResumeLayout(False)
        Me.pnlLcd.PerformLayout()
        Me.pnlPanel.ResumeLayout(False)
        Me.pnlPanel.PerformLayout()
        Me.pnlStw.ResumeLayout(False)
        Me.pnlStw.PerformLayout()
        Me.gbxManualSend.ResumeLayout(False)
        Me.gbxManualSend.PerformLayout()
        Me.pnlExtra.ResumeLayout(False)
        Me.pnlExtra.PerformLayout()
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

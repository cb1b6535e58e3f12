Partial Class frm89AmbScopeOsc
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTime = New System.Windows.Forms.Panel()
        Me.pnlFrq = New System.Windows.Forms.Panel()
        Me.lblFrqUp = New System.Windows.Forms.Label()
        Me.lblFrqDn = New System.Windows.Forms.Label()
        Me.lblMaxFrq = New System.Windows.Forms.Label()
        Me.lblItemFrq = New System.Windows.Forms.Label()
        Me.lblTimeUp = New System.Windows.Forms.Label()
        Me.lblTimeDn = New System.Windows.Forms.Label()
        Me.lblTimeDiv = New System.Windows.Forms.Label()
        Me.lblItemTime = New System.Windows.Forms.Label()
        Me.chkSpct = New System.Windows.Forms.CheckBox()
        Me.rbtTrgPolM = New System.Windows.Forms.RadioButton()
        Me.rbtTrgPolP = New System.Windows.Forms.RadioButton()
        Me.nudTrgHyst = New System.Windows.Forms.NumericUpDown()
        Me.nudTrgLv = New System.Windows.Forms.NumericUpDown()
        Me.cboTrgSrc = New System.Windows.Forms.ComboBox()
        Me.lblItemTrgPol = New System.Windows.Forms.Label()
        Me.lblItemTrgHyst = New System.Windows.Forms.Label()
        Me.lblItemTrgLv = New System.Windows.Forms.Label()
        Me.lblItemTrgSrc = New System.Windows.Forms.Label()
        Me.chkSig5 = New System.Windows.Forms.CheckBox()
        Me.chkSig4 = New System.Windows.Forms.CheckBox()
        Me.chkSig3 = New System.Windows.Forms.CheckBox()
        Me.chkSig2 = New System.Windows.Forms.CheckBox()
        Me.chkSig1 = New System.Windows.Forms.CheckBox()
        Me.cboSig5 = New System.Windows.Forms.ComboBox()
        Me.cboSig4 = New System.Windows.Forms.ComboBox()
        Me.cboSig3 = New System.Windows.Forms.ComboBox()
        Me.cboSig2 = New System.Windows.Forms.ComboBox()
        Me.cboSig1 = New System.Windows.Forms.ComboBox()
        Me.chkSig0 = New System.Windows.Forms.CheckBox()
        Me.cboSig0 = New System.Windows.Forms.ComboBox()
        Me.pnlSmpl = New System.Windows.Forms.Panel()
        Me.nudSmplAvg = New System.Windows.Forms.NumericUpDown()
        Me.nudSmplMulti = New System.Windows.Forms.NumericUpDown()
        Me.cboSmplPkt = New System.Windows.Forms.ComboBox()
        Me.lblItemSmplAvg = New System.Windows.Forms.Label()
        Me.lblSmplRate = New System.Windows.Forms.Label()
        Me.lblSmplPkt = New System.Windows.Forms.Label()
        Me.lblItemSmpl = New System.Windows.Forms.Label()
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.chkRepeat = New System.Windows.Forms.CheckBox()
        Me.picPlot0 = New System.Windows.Forms.PictureBox()
        Me.picPlot1 = New System.Windows.Forms.PictureBox()
        Me.picPlot2 = New System.Windows.Forms.PictureBox()
        Me.picPlot3 = New System.Windows.Forms.PictureBox()
        Me.pnlCh0 = New System.Windows.Forms.Panel()
        Me.pnlCurSpct0 = New System.Windows.Forms.Panel()
        Me.lblCurSpct0 = New System.Windows.Forms.Label()
        Me.lblCurSpctR0 = New System.Windows.Forms.Label()
        Me.lblCurSpctL0 = New System.Windows.Forms.Label()
        Me.chkCurSpct0 = New System.Windows.Forms.CheckBox()
        Me.pnlCurWave0 = New System.Windows.Forms.Panel()
        Me.lblCurWave0 = New System.Windows.Forms.Label()
        Me.lblCurWaveR0 = New System.Windows.Forms.Label()
        Me.lblCurWaveL0 = New System.Windows.Forms.Label()
        Me.chkCurWave0 = New System.Windows.Forms.CheckBox()
        Me.lblU0 = New System.Windows.Forms.Label()
        Me.lblD0 = New System.Windows.Forms.Label()
        Me.lblR0 = New System.Windows.Forms.Label()
        Me.lblL0 = New System.Windows.Forms.Label()
        Me.lblDivUp0 = New System.Windows.Forms.Label()
        Me.lblDivDn0 = New System.Windows.Forms.Label()
        Me.lblMeas0 = New System.Windows.Forms.Label()
        Me.lblItemMeas0 = New System.Windows.Forms.Label()
        Me.lblAreaUp0 = New System.Windows.Forms.Label()
        Me.lblAreaDn0 = New System.Windows.Forms.Label()
        Me.lblDiv0 = New System.Windows.Forms.Label()
        Me.lblItemOffset0 = New System.Windows.Forms.Label()
        Me.pnlPlot = New System.Windows.Forms.Panel()
        Me.lblDivDb = New System.Windows.Forms.Label()
        Me.lblDbUp = New System.Windows.Forms.Label()
        Me.lblDbDn = New System.Windows.Forms.Label()
        Me.lblDivDbUp = New System.Windows.Forms.Label()
        Me.lblDivDbDn = New System.Windows.Forms.Label()
        Me.lblItemOffsetSpct = New System.Windows.Forms.Label()
        Me.pnlCh5 = New System.Windows.Forms.Panel()
        Me.pnlCurSpct5 = New System.Windows.Forms.Panel()
        Me.lblCurSpct5 = New System.Windows.Forms.Label()
        Me.lblCurSpctR5 = New System.Windows.Forms.Label()
        Me.lblCurSpctL5 = New System.Windows.Forms.Label()
        Me.chkCurSpct5 = New System.Windows.Forms.CheckBox()
        Me.pnlCurWave5 = New System.Windows.Forms.Panel()
        Me.lblCurWave5 = New System.Windows.Forms.Label()
        Me.lblCurWaveR5 = New System.Windows.Forms.Label()
        Me.lblCurWaveL5 = New System.Windows.Forms.Label()
        Me.chkCurWave5 = New System.Windows.Forms.CheckBox()
        Me.lblU5 = New System.Windows.Forms.Label()
        Me.lblD5 = New System.Windows.Forms.Label()
        Me.lblR5 = New System.Windows.Forms.Label()
        Me.lblL5 = New System.Windows.Forms.Label()
        Me.lblDivUp5 = New System.Windows.Forms.Label()
        Me.lblDivDn5 = New System.Windows.Forms.Label()
        Me.lblMeas5 = New System.Windows.Forms.Label()
        Me.lblItemMeas5 = New System.Windows.Forms.Label()
        Me.lblAreaUp5 = New System.Windows.Forms.Label()
        Me.lblAreaDn5 = New System.Windows.Forms.Label()
        Me.lblDiv5 = New System.Windows.Forms.Label()
        Me.lblItemOffset5 = New System.Windows.Forms.Label()
        Me.pnlCh4 = New System.Windows.Forms.Panel()
        Me.pnlCurSpct4 = New System.Windows.Forms.Panel()
        Me.lblCurSpct4 = New System.Windows.Forms.Label()
        Me.lblCurSpctR4 = New System.Windows.Forms.Label()
        Me.lblCurSpctL4 = New System.Windows.Forms.Label()
        Me.chkCurSpct4 = New System.Windows.Forms.CheckBox()
        Me.pnlCurWave4 = New System.Windows.Forms.Panel()
        Me.lblCurWave4 = New System.Windows.Forms.Label()
        Me.lblCurWaveR4 = New System.Windows.Forms.Label()
        Me.lblCurWaveL4 = New System.Windows.Forms.Label()
        Me.chkCurWave4 = New System.Windows.Forms.CheckBox()
        Me.lblU4 = New System.Windows.Forms.Label()
        Me.lblD4 = New System.Windows.Forms.Label()
        Me.lblR4 = New System.Windows.Forms.Label()
        Me.lblL4 = New System.Windows.Forms.Label()
        Me.lblDivUp4 = New System.Windows.Forms.Label()
        Me.lblDivDn4 = New System.Windows.Forms.Label()
        Me.lblMeas4 = New System.Windows.Forms.Label()
        Me.lblItemMeas4 = New System.Windows.Forms.Label()
        Me.lblAreaUp4 = New System.Windows.Forms.Label()
        Me.lblAreaDn4 = New System.Windows.Forms.Label()
        Me.lblDiv4 = New System.Windows.Forms.Label()
        Me.lblItemOffset4 = New System.Windows.Forms.Label()
        Me.pnlCh3 = New System.Windows.Forms.Panel()
        Me.pnlCurSpct3 = New System.Windows.Forms.Panel()
        Me.lblCurSpct3 = New System.Windows.Forms.Label()
        Me.lblCurSpctR3 = New System.Windows.Forms.Label()
        Me.lblCurSpctL3 = New System.Windows.Forms.Label()
        Me.chkCurSpct3 = New System.Windows.Forms.CheckBox()
        Me.pnlCurWave3 = New System.Windows.Forms.Panel()
        Me.lblCurWave3 = New System.Windows.Forms.Label()
        Me.lblCurWaveR3 = New System.Windows.Forms.Label()
        Me.lblCurWaveL3 = New System.Windows.Forms.Label()
        Me.chkCurWave3 = New System.Windows.Forms.CheckBox()
        Me.lblU3 = New System.Windows.Forms.Label()
        Me.lblD3 = New System.Windows.Forms.Label()
        Me.lblR3 = New System.Windows.Forms.Label()
        Me.lblL3 = New System.Windows.Forms.Label()
        Me.lblDivUp3 = New System.Windows.Forms.Label()
        Me.lblDivDn3 = New System.Windows.Forms.Label()
        Me.lblMeas3 = New System.Windows.Forms.Label()
        Me.lblItemMeas3 = New System.Windows.Forms.Label()
        Me.lblAreaUp3 = New System.Windows.Forms.Label()
        Me.lblAreaDn3 = New System.Windows.Forms.Label()
        Me.lblDiv3 = New System.Windows.Forms.Label()
        Me.lblItemOffset3 = New System.Windows.Forms.Label()
        Me.pnlCh2 = New System.Windows.Forms.Panel()
        Me.pnlCurSpct2 = New System.Windows.Forms.Panel()
        Me.lblCurSpct2 = New System.Windows.Forms.Label()
        Me.lblCurSpctR2 = New System.Windows.Forms.Label()
        Me.lblCurSpctL2 = New System.Windows.Forms.Label()
        Me.chkCurSpct2 = New System.Windows.Forms.CheckBox()
        Me.pnlCurWave2 = New System.Windows.Forms.Panel()
        Me.lblCurWave2 = New System.Windows.Forms.Label()
        Me.lblCurWaveR2 = New System.Windows.Forms.Label()
        Me.lblCurWaveL2 = New System.Windows.Forms.Label()
        Me.chkCurWave2 = New System.Windows.Forms.CheckBox()
        Me.lblU2 = New System.Windows.Forms.Label()
        Me.lblD2 = New System.Windows.Forms.Label()
        Me.lblR2 = New System.Windows.Forms.Label()
        Me.lblL2 = New System.Windows.Forms.Label()
        Me.lblDivUp2 = New System.Windows.Forms.Label()
        Me.lblDivDn2 = New System.Windows.Forms.Label()
        Me.lblMeas2 = New System.Windows.Forms.Label()
        Me.lblItemMeas2 = New System.Windows.Forms.Label()
        Me.lblAreaUp2 = New System.Windows.Forms.Label()
        Me.lblAreaDn2 = New System.Windows.Forms.Label()
        Me.lblDiv2 = New System.Windows.Forms.Label()
        Me.lblItemOffset2 = New System.Windows.Forms.Label()
        Me.pnlCh1 = New System.Windows.Forms.Panel()
        Me.pnlCurSpct1 = New System.Windows.Forms.Panel()
        Me.lblCurSpct1 = New System.Windows.Forms.Label()
        Me.lblCurSpctR1 = New System.Windows.Forms.Label()
        Me.lblCurSpctL1 = New System.Windows.Forms.Label()
        Me.chkCurSpct1 = New System.Windows.Forms.CheckBox()
        Me.pnlCurWave1 = New System.Windows.Forms.Panel()
        Me.lblCurWave1 = New System.Windows.Forms.Label()
        Me.lblCurWaveR1 = New System.Windows.Forms.Label()
        Me.lblCurWaveL1 = New System.Windows.Forms.Label()
        Me.chkCurWave1 = New System.Windows.Forms.CheckBox()
        Me.lblU1 = New System.Windows.Forms.Label()
        Me.lblD1 = New System.Windows.Forms.Label()
        Me.lblR1 = New System.Windows.Forms.Label()
        Me.lblL1 = New System.Windows.Forms.Label()
        Me.lblDivUp1 = New System.Windows.Forms.Label()
        Me.lblDivDn1 = New System.Windows.Forms.Label()
        Me.lblMeas1 = New System.Windows.Forms.Label()
        Me.lblItemMeas1 = New System.Windows.Forms.Label()
        Me.lblAreaUp1 = New System.Windows.Forms.Label()
        Me.lblAreaDn1 = New System.Windows.Forms.Label()
        Me.lblItemOffset1 = New System.Windows.Forms.Label()
        Me.lblDiv1 = New System.Windows.Forms.Label()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.pnlConsole = New System.Windows.Forms.Panel()
        Me.pnlTrg = New System.Windows.Forms.Panel()
        Me.lblItemTrg = New System.Windows.Forms.Label()
        Me.pnlDb = New System.Windows.Forms.Panel()
        Me.lblItemDb = New System.Windows.Forms.Label()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.pnlTime.SuspendLayout()
        Me.pnlFrq.SuspendLayout()
        CType(Me.nudTrgHyst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTrgLv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSmpl.SuspendLayout()
        CType(Me.nudSmplAvg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSmplMulti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPlot0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPlot1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPlot2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPlot3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCh0.SuspendLayout()
        Me.pnlCurSpct0.SuspendLayout()
        Me.pnlCurWave0.SuspendLayout()
        Me.pnlPlot.SuspendLayout()
        Me.pnlCh5.SuspendLayout()
        Me.pnlCurSpct5.SuspendLayout()
        Me.pnlCurWave5.SuspendLayout()
        Me.pnlCh4.SuspendLayout()
        Me.pnlCurSpct4.SuspendLayout()
        Me.pnlCurWave4.SuspendLayout()
        Me.pnlCh3.SuspendLayout()
        Me.pnlCurSpct3.SuspendLayout()
        Me.pnlCurWave3.SuspendLayout()
        Me.pnlCh2.SuspendLayout()
        Me.pnlCurSpct2.SuspendLayout()
        Me.pnlCurWave2.SuspendLayout()
        Me.pnlCh1.SuspendLayout()
        Me.pnlCurSpct1.SuspendLayout()
        Me.pnlCurWave1.SuspendLayout()
        Me.pnlConsole.SuspendLayout()
        Me.pnlTrg.SuspendLayout()
        Me.pnlDb.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTime
        '
        Me.pnlTime.Controls.Add(Me.pnlFrq)
        Me.pnlTime.Controls.Add(Me.lblTimeUp)
        Me.pnlTime.Controls.Add(Me.lblTimeDn)
        Me.pnlTime.Controls.Add(Me.lblTimeDiv)
        Me.pnlTime.Controls.Add(Me.lblItemTime)
        Me.pnlTime.Location = New System.Drawing.Point(-1, -1)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(181, 51)
        Me.pnlTime.TabIndex = 0
        '
        'pnlFrq
        '
        Me.pnlFrq.Controls.Add(Me.lblFrqUp)
        Me.pnlFrq.Controls.Add(Me.lblFrqDn)
        Me.pnlFrq.Controls.Add(Me.lblMaxFrq)
        Me.pnlFrq.Controls.Add(Me.lblItemFrq)
        Me.pnlFrq.Location = New System.Drawing.Point(-1, 24)
        Me.pnlFrq.Name = "pnlFrq"
        Me.pnlFrq.Size = New System.Drawing.Size(181, 51)
        Me.pnlFrq.TabIndex = 4
        '
        'lblFrqUp
        '
        Me.lblFrqUp.AutoSize = True
        Me.lblFrqUp.Location = New System.Drawing.Point(159, 5)
        Me.lblFrqUp.Name = "lblFrqUp"
        Me.lblFrqUp.Size = New System.Drawing.Size(15, 15)
        Me.lblFrqUp.TabIndex = 3
        Me.lblFrqUp.Text = "^"
        '
        'lblFrqDn
        '
        Me.lblFrqDn.AutoSize = True
        Me.lblFrqDn.Location = New System.Drawing.Point(139, 5)
        Me.lblFrqDn.Name = "lblFrqDn"
        Me.lblFrqDn.Size = New System.Drawing.Size(13, 15)
        Me.lblFrqDn.TabIndex = 2
        Me.lblFrqDn.Text = "v"
        '
        'lblMaxFrq
        '
        Me.lblMaxFrq.AutoSize = True
        Me.lblMaxFrq.Location = New System.Drawing.Point(70, 5)
        Me.lblMaxFrq.Name = "lblMaxFrq"
        Me.lblMaxFrq.Size = New System.Drawing.Size(32, 15)
        Me.lblMaxFrq.TabIndex = 1
        Me.lblMaxFrq.Text = "Max."
        '
        'lblItemFrq
        '
        Me.lblItemFrq.AutoSize = True
        Me.lblItemFrq.Location = New System.Drawing.Point(0, 5)
        Me.lblItemFrq.Name = "lblItemFrq"
        Me.lblItemFrq.Size = New System.Drawing.Size(62, 15)
        Me.lblItemFrq.TabIndex = 0
        Me.lblItemFrq.Text = "Frequency"
        '
        'lblTimeUp
        '
        Me.lblTimeUp.AutoSize = True
        Me.lblTimeUp.Location = New System.Drawing.Point(159, 5)
        Me.lblTimeUp.Name = "lblTimeUp"
        Me.lblTimeUp.Size = New System.Drawing.Size(15, 15)
        Me.lblTimeUp.TabIndex = 3
        Me.lblTimeUp.Text = "^"
        '
        'lblTimeDn
        '
        Me.lblTimeDn.AutoSize = True
        Me.lblTimeDn.Location = New System.Drawing.Point(139, 5)
        Me.lblTimeDn.Name = "lblTimeDn"
        Me.lblTimeDn.Size = New System.Drawing.Size(13, 15)
        Me.lblTimeDn.TabIndex = 2
        Me.lblTimeDn.Text = "v"
        '
        'lblTimeDiv
        '
        Me.lblTimeDiv.AutoSize = True
        Me.lblTimeDiv.Location = New System.Drawing.Point(70, 5)
        Me.lblTimeDiv.Name = "lblTimeDiv"
        Me.lblTimeDiv.Size = New System.Drawing.Size(28, 15)
        Me.lblTimeDiv.TabIndex = 1
        Me.lblTimeDiv.Text = "/div"
        '
        'lblItemTime
        '
        Me.lblItemTime.AutoSize = True
        Me.lblItemTime.Location = New System.Drawing.Point(0, 5)
        Me.lblItemTime.Name = "lblItemTime"
        Me.lblItemTime.Size = New System.Drawing.Size(34, 15)
        Me.lblItemTime.TabIndex = 0
        Me.lblItemTime.Text = "Time"
        '
        'chkSpct
        '
        Me.chkSpct.AutoSize = True
        Me.chkSpct.Location = New System.Drawing.Point(15, 590)
        Me.chkSpct.Name = "chkSpct"
        Me.chkSpct.Size = New System.Drawing.Size(77, 19)
        Me.chkSpct.TabIndex = 10
        Me.chkSpct.Text = "Spectrum"
        Me.chkSpct.UseVisualStyleBackColor = True
        '
        'rbtTrgPolM
        '
        Me.rbtTrgPolM.Location = New System.Drawing.Point(137, 88)
        Me.rbtTrgPolM.Name = "rbtTrgPolM"
        Me.rbtTrgPolM.Size = New System.Drawing.Size(35, 23)
        Me.rbtTrgPolM.TabIndex = 9
        Me.rbtTrgPolM.TabStop = True
        Me.rbtTrgPolM.Text = "-"
        Me.rbtTrgPolM.UseVisualStyleBackColor = True
        '
        'rbtTrgPolP
        '
        Me.rbtTrgPolP.Location = New System.Drawing.Point(100, 88)
        Me.rbtTrgPolP.Name = "rbtTrgPolP"
        Me.rbtTrgPolP.Size = New System.Drawing.Size(35, 23)
        Me.rbtTrgPolP.TabIndex = 8
        Me.rbtTrgPolP.TabStop = True
        Me.rbtTrgPolP.Text = "+"
        Me.rbtTrgPolP.UseVisualStyleBackColor = True
        '
        'nudTrgHyst
        '
        Me.nudTrgHyst.Location = New System.Drawing.Point(100, 65)
        Me.nudTrgHyst.Name = "nudTrgHyst"
        Me.nudTrgHyst.Size = New System.Drawing.Size(75, 23)
        Me.nudTrgHyst.TabIndex = 6
        '
        'nudTrgLv
        '
        Me.nudTrgLv.Location = New System.Drawing.Point(100, 43)
        Me.nudTrgLv.Name = "nudTrgLv"
        Me.nudTrgLv.Size = New System.Drawing.Size(75, 23)
        Me.nudTrgLv.TabIndex = 4
        '
        'cboTrgSrc
        '
        Me.cboTrgSrc.FormattingEnabled = True
        Me.cboTrgSrc.Location = New System.Drawing.Point(75, 20)
        Me.cboTrgSrc.Name = "cboTrgSrc"
        Me.cboTrgSrc.Size = New System.Drawing.Size(100, 23)
        Me.cboTrgSrc.TabIndex = 2
        '
        'lblItemTrgPol
        '
        Me.lblItemTrgPol.AutoSize = True
        Me.lblItemTrgPol.Location = New System.Drawing.Point(10, 90)
        Me.lblItemTrgPol.Name = "lblItemTrgPol"
        Me.lblItemTrgPol.Size = New System.Drawing.Size(47, 15)
        Me.lblItemTrgPol.TabIndex = 7
        Me.lblItemTrgPol.Text = "Polarity"
        '
        'lblItemTrgHyst
        '
        Me.lblItemTrgHyst.AutoSize = True
        Me.lblItemTrgHyst.Location = New System.Drawing.Point(10, 68)
        Me.lblItemTrgHyst.Name = "lblItemTrgHyst"
        Me.lblItemTrgHyst.Size = New System.Drawing.Size(81, 15)
        Me.lblItemTrgHyst.TabIndex = 5
        Me.lblItemTrgHyst.Text = "Hysteresis [%]"
        '
        'lblItemTrgLv
        '
        Me.lblItemTrgLv.AutoSize = True
        Me.lblItemTrgLv.Location = New System.Drawing.Point(10, 46)
        Me.lblItemTrgLv.Name = "lblItemTrgLv"
        Me.lblItemTrgLv.Size = New System.Drawing.Size(55, 15)
        Me.lblItemTrgLv.TabIndex = 3
        Me.lblItemTrgLv.Text = "Level [%]"
        '
        'lblItemTrgSrc
        '
        Me.lblItemTrgSrc.AutoSize = True
        Me.lblItemTrgSrc.Location = New System.Drawing.Point(10, 23)
        Me.lblItemTrgSrc.Name = "lblItemTrgSrc"
        Me.lblItemTrgSrc.Size = New System.Drawing.Size(43, 15)
        Me.lblItemTrgSrc.TabIndex = 1
        Me.lblItemTrgSrc.Text = "Source"
        '
        'chkSig5
        '
        Me.chkSig5.AutoSize = True
        Me.chkSig5.Location = New System.Drawing.Point(5, 1)
        Me.chkSig5.Name = "chkSig5"
        Me.chkSig5.Size = New System.Drawing.Size(49, 19)
        Me.chkSig5.TabIndex = 0
        Me.chkSig5.Text = "CH6"
        Me.chkSig5.UseVisualStyleBackColor = True
        '
        'chkSig4
        '
        Me.chkSig4.AutoSize = True
        Me.chkSig4.Location = New System.Drawing.Point(5, 1)
        Me.chkSig4.Name = "chkSig4"
        Me.chkSig4.Size = New System.Drawing.Size(49, 19)
        Me.chkSig4.TabIndex = 0
        Me.chkSig4.Text = "CH5"
        Me.chkSig4.UseVisualStyleBackColor = True
        '
        'chkSig3
        '
        Me.chkSig3.AutoSize = True
        Me.chkSig3.Location = New System.Drawing.Point(5, 1)
        Me.chkSig3.Name = "chkSig3"
        Me.chkSig3.Size = New System.Drawing.Size(49, 19)
        Me.chkSig3.TabIndex = 0
        Me.chkSig3.Text = "CH4"
        Me.chkSig3.UseVisualStyleBackColor = True
        '
        'chkSig2
        '
        Me.chkSig2.AutoSize = True
        Me.chkSig2.Location = New System.Drawing.Point(5, 1)
        Me.chkSig2.Name = "chkSig2"
        Me.chkSig2.Size = New System.Drawing.Size(49, 19)
        Me.chkSig2.TabIndex = 0
        Me.chkSig2.Text = "CH3"
        Me.chkSig2.UseVisualStyleBackColor = True
        '
        'chkSig1
        '
        Me.chkSig1.AutoSize = True
        Me.chkSig1.Location = New System.Drawing.Point(5, 1)
        Me.chkSig1.Name = "chkSig1"
        Me.chkSig1.Size = New System.Drawing.Size(49, 19)
        Me.chkSig1.TabIndex = 0
        Me.chkSig1.Text = "CH2"
        Me.chkSig1.UseVisualStyleBackColor = True
        '
        'cboSig5
        '
        Me.cboSig5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cboSig5.FormattingEnabled = True
        Me.cboSig5.Location = New System.Drawing.Point(54, 0)
        Me.cboSig5.Name = "cboSig5"
        Me.cboSig5.Size = New System.Drawing.Size(125, 21)
        Me.cboSig5.TabIndex = 5
        '
        'cboSig4
        '
        Me.cboSig4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cboSig4.FormattingEnabled = True
        Me.cboSig4.Location = New System.Drawing.Point(54, 0)
        Me.cboSig4.Name = "cboSig4"
        Me.cboSig4.Size = New System.Drawing.Size(125, 21)
        Me.cboSig4.TabIndex = 5
        '
        'cboSig3
        '
        Me.cboSig3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cboSig3.FormattingEnabled = True
        Me.cboSig3.Location = New System.Drawing.Point(54, 0)
        Me.cboSig3.Name = "cboSig3"
        Me.cboSig3.Size = New System.Drawing.Size(125, 21)
        Me.cboSig3.TabIndex = 5
        '
        'cboSig2
        '
        Me.cboSig2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cboSig2.FormattingEnabled = True
        Me.cboSig2.Location = New System.Drawing.Point(54, 0)
        Me.cboSig2.Name = "cboSig2"
        Me.cboSig2.Size = New System.Drawing.Size(125, 21)
        Me.cboSig2.TabIndex = 5
        '
        'cboSig1
        '
        Me.cboSig1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cboSig1.FormattingEnabled = True
        Me.cboSig1.Location = New System.Drawing.Point(54, 0)
        Me.cboSig1.Name = "cboSig1"
        Me.cboSig1.Size = New System.Drawing.Size(125, 21)
        Me.cboSig1.TabIndex = 5
        '
        'chkSig0
        '
        Me.chkSig0.AutoSize = True
        Me.chkSig0.Location = New System.Drawing.Point(5, 1)
        Me.chkSig0.Name = "chkSig0"
        Me.chkSig0.Size = New System.Drawing.Size(49, 19)
        Me.chkSig0.TabIndex = 0
        Me.chkSig0.Text = "CH1"
        Me.chkSig0.UseVisualStyleBackColor = True
        '
        'cboSig0
        '
        Me.cboSig0.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cboSig0.FormattingEnabled = True
        Me.cboSig0.Location = New System.Drawing.Point(54, 0)
        Me.cboSig0.Name = "cboSig0"
        Me.cboSig0.Size = New System.Drawing.Size(125, 21)
        Me.cboSig0.TabIndex = 5
        '
        'pnlSmpl
        '
        Me.pnlSmpl.Controls.Add(Me.nudSmplAvg)
        Me.pnlSmpl.Controls.Add(Me.nudSmplMulti)
        Me.pnlSmpl.Controls.Add(Me.cboSmplPkt)
        Me.pnlSmpl.Controls.Add(Me.lblItemSmplAvg)
        Me.pnlSmpl.Controls.Add(Me.lblSmplRate)
        Me.pnlSmpl.Controls.Add(Me.lblSmplPkt)
        Me.pnlSmpl.Controls.Add(Me.lblItemSmpl)
        Me.pnlSmpl.Location = New System.Drawing.Point(179, 469)
        Me.pnlSmpl.Name = "pnlSmpl"
        Me.pnlSmpl.Size = New System.Drawing.Size(181, 101)
        Me.pnlSmpl.TabIndex = 9
        '
        'nudSmplAvg
        '
        Me.nudSmplAvg.Location = New System.Drawing.Point(80, 65)
        Me.nudSmplAvg.Name = "nudSmplAvg"
        Me.nudSmplAvg.Size = New System.Drawing.Size(75, 23)
        Me.nudSmplAvg.TabIndex = 6
        '
        'nudSmplMulti
        '
        Me.nudSmplMulti.Location = New System.Drawing.Point(80, 43)
        Me.nudSmplMulti.Name = "nudSmplMulti"
        Me.nudSmplMulti.Size = New System.Drawing.Size(75, 23)
        Me.nudSmplMulti.TabIndex = 4
        '
        'cboSmplPkt
        '
        Me.cboSmplPkt.FormattingEnabled = True
        Me.cboSmplPkt.Location = New System.Drawing.Point(80, 20)
        Me.cboSmplPkt.Name = "cboSmplPkt"
        Me.cboSmplPkt.Size = New System.Drawing.Size(75, 23)
        Me.cboSmplPkt.TabIndex = 2
        '
        'lblItemSmplAvg
        '
        Me.lblItemSmplAvg.AutoSize = True
        Me.lblItemSmplAvg.Location = New System.Drawing.Point(11, 68)
        Me.lblItemSmplAvg.Name = "lblItemSmplAvg"
        Me.lblItemSmplAvg.Size = New System.Drawing.Size(50, 15)
        Me.lblItemSmplAvg.TabIndex = 5
        Me.lblItemSmplAvg.Text = "Average"
        '
        'lblSmplRate
        '
        Me.lblSmplRate.AutoSize = True
        Me.lblSmplRate.Location = New System.Drawing.Point(10, 46)
        Me.lblSmplRate.Name = "lblSmplRate"
        Me.lblSmplRate.Size = New System.Drawing.Size(51, 15)
        Me.lblSmplRate.TabIndex = 3
        Me.lblSmplRate.Text = "Multiple"
        '
        'lblSmplPkt
        '
        Me.lblSmplPkt.AutoSize = True
        Me.lblSmplPkt.Location = New System.Drawing.Point(10, 23)
        Me.lblSmplPkt.Name = "lblSmplPkt"
        Me.lblSmplPkt.Size = New System.Drawing.Size(42, 15)
        Me.lblSmplPkt.TabIndex = 1
        Me.lblSmplPkt.Text = "Packet"
        '
        'lblItemSmpl
        '
        Me.lblItemSmpl.AutoSize = True
        Me.lblItemSmpl.Location = New System.Drawing.Point(0, 0)
        Me.lblItemSmpl.Name = "lblItemSmpl"
        Me.lblItemSmpl.Size = New System.Drawing.Size(57, 15)
        Me.lblItemSmpl.TabIndex = 0
        Me.lblItemSmpl.Text = "Sampling"
        '
        'btnAbort
        '
        Me.btnAbort.Location = New System.Drawing.Point(290, 580)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(65, 30)
        Me.btnAbort.TabIndex = 13
        Me.btnAbort.Text = "Abort"
        Me.btnAbort.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(215, 580)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(65, 30)
        Me.btnRun.TabIndex = 12
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'chkRepeat
        '
        Me.chkRepeat.AutoSize = True
        Me.chkRepeat.Location = New System.Drawing.Point(110, 590)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Size = New System.Drawing.Size(62, 19)
        Me.chkRepeat.TabIndex = 11
        Me.chkRepeat.Text = "Repeat"
        Me.chkRepeat.UseVisualStyleBackColor = True
        '
        'picPlot0
        '
        Me.picPlot0.Location = New System.Drawing.Point(0, 0)
        Me.picPlot0.Name = "picPlot0"
        Me.picPlot0.Size = New System.Drawing.Size(411, 301)
        Me.picPlot0.TabIndex = 3
        Me.picPlot0.TabStop = False
        '
        'picPlot1
        '
        Me.picPlot1.Location = New System.Drawing.Point(0, 310)
        Me.picPlot1.Name = "picPlot1"
        Me.picPlot1.Size = New System.Drawing.Size(411, 301)
        Me.picPlot1.TabIndex = 4
        Me.picPlot1.TabStop = False
        '
        'picPlot2
        '
        Me.picPlot2.Location = New System.Drawing.Point(420, 0)
        Me.picPlot2.Name = "picPlot2"
        Me.picPlot2.Size = New System.Drawing.Size(411, 301)
        Me.picPlot2.TabIndex = 5
        Me.picPlot2.TabStop = False
        '
        'picPlot3
        '
        Me.picPlot3.Location = New System.Drawing.Point(420, 310)
        Me.picPlot3.Name = "picPlot3"
        Me.picPlot3.Size = New System.Drawing.Size(411, 301)
        Me.picPlot3.TabIndex = 6
        Me.picPlot3.TabStop = False
        '
        'pnlCh0
        '
        Me.pnlCh0.Controls.Add(Me.pnlCurSpct0)
        Me.pnlCh0.Controls.Add(Me.pnlCurWave0)
        Me.pnlCh0.Controls.Add(Me.lblU0)
        Me.pnlCh0.Controls.Add(Me.lblD0)
        Me.pnlCh0.Controls.Add(Me.lblR0)
        Me.pnlCh0.Controls.Add(Me.lblL0)
        Me.pnlCh0.Controls.Add(Me.lblDivUp0)
        Me.pnlCh0.Controls.Add(Me.lblDivDn0)
        Me.pnlCh0.Controls.Add(Me.cboSig0)
        Me.pnlCh0.Controls.Add(Me.lblMeas0)
        Me.pnlCh0.Controls.Add(Me.lblItemMeas0)
        Me.pnlCh0.Controls.Add(Me.lblAreaUp0)
        Me.pnlCh0.Controls.Add(Me.lblAreaDn0)
        Me.pnlCh0.Controls.Add(Me.chkSig0)
        Me.pnlCh0.Controls.Add(Me.lblDiv0)
        Me.pnlCh0.Controls.Add(Me.lblItemOffset0)
        Me.pnlCh0.Location = New System.Drawing.Point(-1, 49)
        Me.pnlCh0.Name = "pnlCh0"
        Me.pnlCh0.Size = New System.Drawing.Size(181, 141)
        Me.pnlCh0.TabIndex = 2
        '
        'pnlCurSpct0
        '
        Me.pnlCurSpct0.Controls.Add(Me.lblCurSpct0)
        Me.pnlCurSpct0.Controls.Add(Me.lblCurSpctR0)
        Me.pnlCurSpct0.Controls.Add(Me.lblCurSpctL0)
        Me.pnlCurSpct0.Controls.Add(Me.chkCurSpct0)
        Me.pnlCurSpct0.Location = New System.Drawing.Point(70, 100)
        Me.pnlCurSpct0.Name = "pnlCurSpct0"
        Me.pnlCurSpct0.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurSpct0.TabIndex = 15
        '
        'lblCurSpct0
        '
        Me.lblCurSpct0.AutoSize = True
        Me.lblCurSpct0.Location = New System.Drawing.Point(0, 20)
        Me.lblCurSpct0.Name = "lblCurSpct0"
        Me.lblCurSpct0.Size = New System.Drawing.Size(77, 15)
        Me.lblCurSpct0.TabIndex = 3
        Me.lblCurSpct0.Text = "Cursor Spct 0"
        '
        'lblCurSpctR0
        '
        Me.lblCurSpctR0.AutoSize = True
        Me.lblCurSpctR0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctR0.Location = New System.Drawing.Point(80, 3)
        Me.lblCurSpctR0.Name = "lblCurSpctR0"
        Me.lblCurSpctR0.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctR0.TabIndex = 2
        Me.lblCurSpctR0.Text = ">"
        '
        'lblCurSpctL0
        '
        Me.lblCurSpctL0.AutoSize = True
        Me.lblCurSpctL0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctL0.Location = New System.Drawing.Point(60, 3)
        Me.lblCurSpctL0.Name = "lblCurSpctL0"
        Me.lblCurSpctL0.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctL0.TabIndex = 1
        Me.lblCurSpctL0.Text = "<"
        '
        'chkCurSpct0
        '
        Me.chkCurSpct0.AutoSize = True
        Me.chkCurSpct0.Location = New System.Drawing.Point(3, 2)
        Me.chkCurSpct0.Name = "chkCurSpct0"
        Me.chkCurSpct0.Size = New System.Drawing.Size(49, 19)
        Me.chkCurSpct0.TabIndex = 0
        Me.chkCurSpct0.Text = "Spct"
        Me.chkCurSpct0.UseVisualStyleBackColor = True
        '
        'pnlCurWave0
        '
        Me.pnlCurWave0.Controls.Add(Me.lblCurWave0)
        Me.pnlCurWave0.Controls.Add(Me.lblCurWaveR0)
        Me.pnlCurWave0.Controls.Add(Me.lblCurWaveL0)
        Me.pnlCurWave0.Controls.Add(Me.chkCurWave0)
        Me.pnlCurWave0.Location = New System.Drawing.Point(70, 60)
        Me.pnlCurWave0.Name = "pnlCurWave0"
        Me.pnlCurWave0.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurWave0.TabIndex = 14
        '
        'lblCurWave0
        '
        Me.lblCurWave0.AutoSize = True
        Me.lblCurWave0.Location = New System.Drawing.Point(0, 20)
        Me.lblCurWave0.Name = "lblCurWave0"
        Me.lblCurWave0.Size = New System.Drawing.Size(83, 15)
        Me.lblCurWave0.TabIndex = 3
        Me.lblCurWave0.Text = "Cursor Wave 0"
        '
        'lblCurWaveR0
        '
        Me.lblCurWaveR0.AutoSize = True
        Me.lblCurWaveR0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveR0.Location = New System.Drawing.Point(80, 3)
        Me.lblCurWaveR0.Name = "lblCurWaveR0"
        Me.lblCurWaveR0.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveR0.TabIndex = 2
        Me.lblCurWaveR0.Text = ">"
        '
        'lblCurWaveL0
        '
        Me.lblCurWaveL0.AutoSize = True
        Me.lblCurWaveL0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveL0.Location = New System.Drawing.Point(60, 3)
        Me.lblCurWaveL0.Name = "lblCurWaveL0"
        Me.lblCurWaveL0.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveL0.TabIndex = 1
        Me.lblCurWaveL0.Text = "<"
        '
        'chkCurWave0
        '
        Me.chkCurWave0.AutoSize = True
        Me.chkCurWave0.Location = New System.Drawing.Point(3, 2)
        Me.chkCurWave0.Name = "chkCurWave0"
        Me.chkCurWave0.Size = New System.Drawing.Size(61, 19)
        Me.chkCurWave0.TabIndex = 0
        Me.chkCurWave0.Text = "Cursor"
        Me.chkCurWave0.UseVisualStyleBackColor = True
        '
        'lblU0
        '
        Me.lblU0.AutoSize = True
        Me.lblU0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblU0.Location = New System.Drawing.Point(159, 43)
        Me.lblU0.Name = "lblU0"
        Me.lblU0.Size = New System.Drawing.Size(15, 13)
        Me.lblU0.TabIndex = 13
        Me.lblU0.Text = "^"
        '
        'lblD0
        '
        Me.lblD0.AutoSize = True
        Me.lblD0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD0.Location = New System.Drawing.Point(139, 43)
        Me.lblD0.Name = "lblD0"
        Me.lblD0.Size = New System.Drawing.Size(12, 13)
        Me.lblD0.TabIndex = 12
        Me.lblD0.Text = "v"
        '
        'lblR0
        '
        Me.lblR0.AutoSize = True
        Me.lblR0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR0.Location = New System.Drawing.Point(119, 43)
        Me.lblR0.Name = "lblR0"
        Me.lblR0.Size = New System.Drawing.Size(15, 13)
        Me.lblR0.TabIndex = 11
        Me.lblR0.Text = ">"
        '
        'lblL0
        '
        Me.lblL0.AutoSize = True
        Me.lblL0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL0.Location = New System.Drawing.Point(99, 43)
        Me.lblL0.Name = "lblL0"
        Me.lblL0.Size = New System.Drawing.Size(15, 13)
        Me.lblL0.TabIndex = 10
        Me.lblL0.Text = "<"
        '
        'lblDivUp0
        '
        Me.lblDivUp0.AutoSize = True
        Me.lblDivUp0.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblDivUp0.Location = New System.Drawing.Point(159, 23)
        Me.lblDivUp0.Name = "lblDivUp0"
        Me.lblDivUp0.Size = New System.Drawing.Size(15, 13)
        Me.lblDivUp0.TabIndex = 8
        Me.lblDivUp0.Text = "^"
        '
        'lblDivDn0
        '
        Me.lblDivDn0.AutoSize = True
        Me.lblDivDn0.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblDivDn0.Location = New System.Drawing.Point(139, 23)
        Me.lblDivDn0.Name = "lblDivDn0"
        Me.lblDivDn0.Size = New System.Drawing.Size(12, 13)
        Me.lblDivDn0.TabIndex = 7
        Me.lblDivDn0.Text = "v"
        '
        'lblMeas0
        '
        Me.lblMeas0.AutoSize = True
        Me.lblMeas0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeas0.Location = New System.Drawing.Point(35, 70)
        Me.lblMeas0.Name = "lblMeas0"
        Me.lblMeas0.Size = New System.Drawing.Size(28, 52)
        Me.lblMeas0.TabIndex = 4
        Me.lblMeas0.Text = "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00"
        '
        'lblItemMeas0
        '
        Me.lblItemMeas0.AutoSize = True
        Me.lblItemMeas0.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemMeas0.Location = New System.Drawing.Point(5, 70)
        Me.lblItemMeas0.Name = "lblItemMeas0"
        Me.lblItemMeas0.Size = New System.Drawing.Size(34, 52)
        Me.lblItemMeas0.TabIndex = 3
        Me.lblItemMeas0.Text = "Max :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Avg :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p-p :"
        '
        'lblAreaUp0
        '
        Me.lblAreaUp0.AutoSize = True
        Me.lblAreaUp0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAreaUp0.Location = New System.Drawing.Point(5, 38)
        Me.lblAreaUp0.Name = "lblAreaUp0"
        Me.lblAreaUp0.Size = New System.Drawing.Size(12, 13)
        Me.lblAreaUp0.TabIndex = 2
        Me.lblAreaUp0.Text = "v"
        '
        'lblAreaDn0
        '
        Me.lblAreaDn0.AutoSize = True
        Me.lblAreaDn0.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAreaDn0.Location = New System.Drawing.Point(5, 20)
        Me.lblAreaDn0.Name = "lblAreaDn0"
        Me.lblAreaDn0.Size = New System.Drawing.Size(15, 13)
        Me.lblAreaDn0.TabIndex = 1
        Me.lblAreaDn0.Text = "^"
        '
        'lblDiv0
        '
        Me.lblDiv0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiv0.Location = New System.Drawing.Point(55, 20)
        Me.lblDiv0.Name = "lblDiv0"
        Me.lblDiv0.Size = New System.Drawing.Size(126, 21)
        Me.lblDiv0.TabIndex = 6
        Me.lblDiv0.Text = "/div"
        '
        'lblItemOffset0
        '
        Me.lblItemOffset0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemOffset0.Location = New System.Drawing.Point(55, 40)
        Me.lblItemOffset0.Name = "lblItemOffset0"
        Me.lblItemOffset0.Size = New System.Drawing.Size(126, 21)
        Me.lblItemOffset0.TabIndex = 9
        Me.lblItemOffset0.Text = "offset"
        Me.lblItemOffset0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPlot
        '
        Me.pnlPlot.Controls.Add(Me.picPlot3)
        Me.pnlPlot.Controls.Add(Me.picPlot2)
        Me.pnlPlot.Controls.Add(Me.picPlot1)
        Me.pnlPlot.Controls.Add(Me.picPlot0)
        Me.pnlPlot.Location = New System.Drawing.Point(0, 0)
        Me.pnlPlot.Name = "pnlPlot"
        Me.pnlPlot.Size = New System.Drawing.Size(846, 625)
        Me.pnlPlot.TabIndex = 1
        '
        'lblDivDb
        '
        Me.lblDivDb.AutoSize = True
        Me.lblDivDb.Location = New System.Drawing.Point(70, 5)
        Me.lblDivDb.Name = "lblDivDb"
        Me.lblDivDb.Size = New System.Drawing.Size(28, 15)
        Me.lblDivDb.TabIndex = 1
        Me.lblDivDb.Text = "/div"
        '
        'lblDbUp
        '
        Me.lblDbUp.AutoSize = True
        Me.lblDbUp.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDbUp.Location = New System.Drawing.Point(159, 28)
        Me.lblDbUp.Name = "lblDbUp"
        Me.lblDbUp.Size = New System.Drawing.Size(15, 13)
        Me.lblDbUp.TabIndex = 6
        Me.lblDbUp.Text = "^"
        '
        'lblDbDn
        '
        Me.lblDbDn.AutoSize = True
        Me.lblDbDn.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDbDn.Location = New System.Drawing.Point(139, 28)
        Me.lblDbDn.Name = "lblDbDn"
        Me.lblDbDn.Size = New System.Drawing.Size(12, 13)
        Me.lblDbDn.TabIndex = 5
        Me.lblDbDn.Text = "v"
        '
        'lblDivDbUp
        '
        Me.lblDivDbUp.AutoSize = True
        Me.lblDivDbUp.Location = New System.Drawing.Point(159, 5)
        Me.lblDivDbUp.Name = "lblDivDbUp"
        Me.lblDivDbUp.Size = New System.Drawing.Size(15, 15)
        Me.lblDivDbUp.TabIndex = 3
        Me.lblDivDbUp.Text = "^"
        '
        'lblDivDbDn
        '
        Me.lblDivDbDn.AutoSize = True
        Me.lblDivDbDn.Location = New System.Drawing.Point(139, 5)
        Me.lblDivDbDn.Name = "lblDivDbDn"
        Me.lblDivDbDn.Size = New System.Drawing.Size(13, 15)
        Me.lblDivDbDn.TabIndex = 2
        Me.lblDivDbDn.Text = "v"
        '
        'lblItemOffsetSpct
        '
        Me.lblItemOffsetSpct.AutoSize = True
        Me.lblItemOffsetSpct.Location = New System.Drawing.Point(68, 25)
        Me.lblItemOffsetSpct.Name = "lblItemOffsetSpct"
        Me.lblItemOffsetSpct.Size = New System.Drawing.Size(37, 15)
        Me.lblItemOffsetSpct.TabIndex = 4
        Me.lblItemOffsetSpct.Text = "offset"
        '
        'pnlCh5
        '
        Me.pnlCh5.Controls.Add(Me.pnlCurSpct5)
        Me.pnlCh5.Controls.Add(Me.pnlCurWave5)
        Me.pnlCh5.Controls.Add(Me.lblU5)
        Me.pnlCh5.Controls.Add(Me.lblD5)
        Me.pnlCh5.Controls.Add(Me.lblR5)
        Me.pnlCh5.Controls.Add(Me.lblL5)
        Me.pnlCh5.Controls.Add(Me.lblDivUp5)
        Me.pnlCh5.Controls.Add(Me.lblDivDn5)
        Me.pnlCh5.Controls.Add(Me.cboSig5)
        Me.pnlCh5.Controls.Add(Me.lblMeas5)
        Me.pnlCh5.Controls.Add(Me.lblItemMeas5)
        Me.pnlCh5.Controls.Add(Me.lblAreaUp5)
        Me.pnlCh5.Controls.Add(Me.lblAreaDn5)
        Me.pnlCh5.Controls.Add(Me.chkSig5)
        Me.pnlCh5.Controls.Add(Me.lblDiv5)
        Me.pnlCh5.Controls.Add(Me.lblItemOffset5)
        Me.pnlCh5.Location = New System.Drawing.Point(179, 329)
        Me.pnlCh5.Name = "pnlCh5"
        Me.pnlCh5.Size = New System.Drawing.Size(181, 141)
        Me.pnlCh5.TabIndex = 7
        '
        'pnlCurSpct5
        '
        Me.pnlCurSpct5.Controls.Add(Me.lblCurSpct5)
        Me.pnlCurSpct5.Controls.Add(Me.lblCurSpctR5)
        Me.pnlCurSpct5.Controls.Add(Me.lblCurSpctL5)
        Me.pnlCurSpct5.Controls.Add(Me.chkCurSpct5)
        Me.pnlCurSpct5.Location = New System.Drawing.Point(70, 100)
        Me.pnlCurSpct5.Name = "pnlCurSpct5"
        Me.pnlCurSpct5.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurSpct5.TabIndex = 15
        '
        'lblCurSpct5
        '
        Me.lblCurSpct5.AutoSize = True
        Me.lblCurSpct5.Location = New System.Drawing.Point(0, 20)
        Me.lblCurSpct5.Name = "lblCurSpct5"
        Me.lblCurSpct5.Size = New System.Drawing.Size(77, 15)
        Me.lblCurSpct5.TabIndex = 3
        Me.lblCurSpct5.Text = "Cursor Spct 5"
        '
        'lblCurSpctR5
        '
        Me.lblCurSpctR5.AutoSize = True
        Me.lblCurSpctR5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctR5.Location = New System.Drawing.Point(81, 3)
        Me.lblCurSpctR5.Name = "lblCurSpctR5"
        Me.lblCurSpctR5.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctR5.TabIndex = 2
        Me.lblCurSpctR5.Text = ">"
        '
        'lblCurSpctL5
        '
        Me.lblCurSpctL5.AutoSize = True
        Me.lblCurSpctL5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctL5.Location = New System.Drawing.Point(60, 3)
        Me.lblCurSpctL5.Name = "lblCurSpctL5"
        Me.lblCurSpctL5.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctL5.TabIndex = 1
        Me.lblCurSpctL5.Text = "<"
        '
        'chkCurSpct5
        '
        Me.chkCurSpct5.AutoSize = True
        Me.chkCurSpct5.Location = New System.Drawing.Point(3, 2)
        Me.chkCurSpct5.Name = "chkCurSpct5"
        Me.chkCurSpct5.Size = New System.Drawing.Size(49, 19)
        Me.chkCurSpct5.TabIndex = 0
        Me.chkCurSpct5.Text = "Spct"
        Me.chkCurSpct5.UseVisualStyleBackColor = True
        '
        'pnlCurWave5
        '
        Me.pnlCurWave5.Controls.Add(Me.lblCurWave5)
        Me.pnlCurWave5.Controls.Add(Me.lblCurWaveR5)
        Me.pnlCurWave5.Controls.Add(Me.lblCurWaveL5)
        Me.pnlCurWave5.Controls.Add(Me.chkCurWave5)
        Me.pnlCurWave5.Location = New System.Drawing.Point(70, 60)
        Me.pnlCurWave5.Name = "pnlCurWave5"
        Me.pnlCurWave5.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurWave5.TabIndex = 14
        '
        'lblCurWave5
        '
        Me.lblCurWave5.AutoSize = True
        Me.lblCurWave5.Location = New System.Drawing.Point(0, 20)
        Me.lblCurWave5.Name = "lblCurWave5"
        Me.lblCurWave5.Size = New System.Drawing.Size(83, 15)
        Me.lblCurWave5.TabIndex = 3
        Me.lblCurWave5.Text = "Cursor Wave 5"
        '
        'lblCurWaveR5
        '
        Me.lblCurWaveR5.AutoSize = True
        Me.lblCurWaveR5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveR5.Location = New System.Drawing.Point(80, 3)
        Me.lblCurWaveR5.Name = "lblCurWaveR5"
        Me.lblCurWaveR5.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveR5.TabIndex = 2
        Me.lblCurWaveR5.Text = ">"
        '
        'lblCurWaveL5
        '
        Me.lblCurWaveL5.AutoSize = True
        Me.lblCurWaveL5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveL5.Location = New System.Drawing.Point(60, 3)
        Me.lblCurWaveL5.Name = "lblCurWaveL5"
        Me.lblCurWaveL5.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveL5.TabIndex = 1
        Me.lblCurWaveL5.Text = "<"
        '
        'chkCurWave5
        '
        Me.chkCurWave5.AutoSize = True
        Me.chkCurWave5.Location = New System.Drawing.Point(3, 2)
        Me.chkCurWave5.Name = "chkCurWave5"
        Me.chkCurWave5.Size = New System.Drawing.Size(61, 19)
        Me.chkCurWave5.TabIndex = 0
        Me.chkCurWave5.Text = "Cursor"
        Me.chkCurWave5.UseVisualStyleBackColor = True
        '
        'lblU5
        '
        Me.lblU5.AutoSize = True
        Me.lblU5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblU5.Location = New System.Drawing.Point(159, 43)
        Me.lblU5.Name = "lblU5"
        Me.lblU5.Size = New System.Drawing.Size(15, 13)
        Me.lblU5.TabIndex = 13
        Me.lblU5.Text = "^"
        '
        'lblD5
        '
        Me.lblD5.AutoSize = True
        Me.lblD5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD5.Location = New System.Drawing.Point(139, 43)
        Me.lblD5.Name = "lblD5"
        Me.lblD5.Size = New System.Drawing.Size(12, 13)
        Me.lblD5.TabIndex = 12
        Me.lblD5.Text = "v"
        '
        'lblR5
        '
        Me.lblR5.AutoSize = True
        Me.lblR5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR5.Location = New System.Drawing.Point(119, 43)
        Me.lblR5.Name = "lblR5"
        Me.lblR5.Size = New System.Drawing.Size(15, 13)
        Me.lblR5.TabIndex = 11
        Me.lblR5.Text = ">"
        '
        'lblL5
        '
        Me.lblL5.AutoSize = True
        Me.lblL5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL5.Location = New System.Drawing.Point(99, 43)
        Me.lblL5.Name = "lblL5"
        Me.lblL5.Size = New System.Drawing.Size(15, 13)
        Me.lblL5.TabIndex = 10
        Me.lblL5.Text = "<"
        '
        'lblDivUp5
        '
        Me.lblDivUp5.AutoSize = True
        Me.lblDivUp5.Location = New System.Drawing.Point(159, 23)
        Me.lblDivUp5.Name = "lblDivUp5"
        Me.lblDivUp5.Size = New System.Drawing.Size(15, 15)
        Me.lblDivUp5.TabIndex = 8
        Me.lblDivUp5.Text = "^"
        '
        'lblDivDn5
        '
        Me.lblDivDn5.AutoSize = True
        Me.lblDivDn5.Location = New System.Drawing.Point(139, 23)
        Me.lblDivDn5.Name = "lblDivDn5"
        Me.lblDivDn5.Size = New System.Drawing.Size(13, 15)
        Me.lblDivDn5.TabIndex = 7
        Me.lblDivDn5.Text = "v"
        '
        'lblMeas5
        '
        Me.lblMeas5.AutoSize = True
        Me.lblMeas5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblMeas5.Location = New System.Drawing.Point(35, 70)
        Me.lblMeas5.Name = "lblMeas5"
        Me.lblMeas5.Size = New System.Drawing.Size(28, 52)
        Me.lblMeas5.TabIndex = 4
        Me.lblMeas5.Text = "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00"
        '
        'lblItemMeas5
        '
        Me.lblItemMeas5.AutoSize = True
        Me.lblItemMeas5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemMeas5.Location = New System.Drawing.Point(5, 70)
        Me.lblItemMeas5.Name = "lblItemMeas5"
        Me.lblItemMeas5.Size = New System.Drawing.Size(34, 52)
        Me.lblItemMeas5.TabIndex = 3
        Me.lblItemMeas5.Text = "Max :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Avg :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p-p :"
        '
        'lblAreaUp5
        '
        Me.lblAreaUp5.AutoSize = True
        Me.lblAreaUp5.Location = New System.Drawing.Point(5, 38)
        Me.lblAreaUp5.Name = "lblAreaUp5"
        Me.lblAreaUp5.Size = New System.Drawing.Size(13, 15)
        Me.lblAreaUp5.TabIndex = 2
        Me.lblAreaUp5.Text = "v"
        '
        'lblAreaDn5
        '
        Me.lblAreaDn5.AutoSize = True
        Me.lblAreaDn5.Location = New System.Drawing.Point(5, 20)
        Me.lblAreaDn5.Name = "lblAreaDn5"
        Me.lblAreaDn5.Size = New System.Drawing.Size(15, 15)
        Me.lblAreaDn5.TabIndex = 1
        Me.lblAreaDn5.Text = "^"
        '
        'lblDiv5
        '
        Me.lblDiv5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiv5.Location = New System.Drawing.Point(55, 20)
        Me.lblDiv5.Name = "lblDiv5"
        Me.lblDiv5.Size = New System.Drawing.Size(126, 21)
        Me.lblDiv5.TabIndex = 6
        Me.lblDiv5.Text = "/div"
        '
        'lblItemOffset5
        '
        Me.lblItemOffset5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemOffset5.Location = New System.Drawing.Point(55, 40)
        Me.lblItemOffset5.Name = "lblItemOffset5"
        Me.lblItemOffset5.Size = New System.Drawing.Size(126, 21)
        Me.lblItemOffset5.TabIndex = 9
        Me.lblItemOffset5.Text = "offset"
        Me.lblItemOffset5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCh4
        '
        Me.pnlCh4.Controls.Add(Me.pnlCurSpct4)
        Me.pnlCh4.Controls.Add(Me.pnlCurWave4)
        Me.pnlCh4.Controls.Add(Me.lblU4)
        Me.pnlCh4.Controls.Add(Me.lblD4)
        Me.pnlCh4.Controls.Add(Me.lblR4)
        Me.pnlCh4.Controls.Add(Me.lblL4)
        Me.pnlCh4.Controls.Add(Me.lblDivUp4)
        Me.pnlCh4.Controls.Add(Me.lblDivDn4)
        Me.pnlCh4.Controls.Add(Me.cboSig4)
        Me.pnlCh4.Controls.Add(Me.lblMeas4)
        Me.pnlCh4.Controls.Add(Me.lblItemMeas4)
        Me.pnlCh4.Controls.Add(Me.lblAreaUp4)
        Me.pnlCh4.Controls.Add(Me.lblAreaDn4)
        Me.pnlCh4.Controls.Add(Me.chkSig4)
        Me.pnlCh4.Controls.Add(Me.lblDiv4)
        Me.pnlCh4.Controls.Add(Me.lblItemOffset4)
        Me.pnlCh4.Location = New System.Drawing.Point(179, 189)
        Me.pnlCh4.Name = "pnlCh4"
        Me.pnlCh4.Size = New System.Drawing.Size(181, 141)
        Me.pnlCh4.TabIndex = 6
        '
        'pnlCurSpct4
        '
        Me.pnlCurSpct4.Controls.Add(Me.lblCurSpct4)
        Me.pnlCurSpct4.Controls.Add(Me.lblCurSpctR4)
        Me.pnlCurSpct4.Controls.Add(Me.lblCurSpctL4)
        Me.pnlCurSpct4.Controls.Add(Me.chkCurSpct4)
        Me.pnlCurSpct4.Location = New System.Drawing.Point(70, 100)
        Me.pnlCurSpct4.Name = "pnlCurSpct4"
        Me.pnlCurSpct4.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurSpct4.TabIndex = 15
        '
        'lblCurSpct4
        '
        Me.lblCurSpct4.AutoSize = True
        Me.lblCurSpct4.Location = New System.Drawing.Point(0, 20)
        Me.lblCurSpct4.Name = "lblCurSpct4"
        Me.lblCurSpct4.Size = New System.Drawing.Size(77, 15)
        Me.lblCurSpct4.TabIndex = 3
        Me.lblCurSpct4.Text = "Cursor Spct 4"
        '
        'lblCurSpctR4
        '
        Me.lblCurSpctR4.AutoSize = True
        Me.lblCurSpctR4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctR4.Location = New System.Drawing.Point(81, 3)
        Me.lblCurSpctR4.Name = "lblCurSpctR4"
        Me.lblCurSpctR4.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctR4.TabIndex = 2
        Me.lblCurSpctR4.Text = ">"
        '
        'lblCurSpctL4
        '
        Me.lblCurSpctL4.AutoSize = True
        Me.lblCurSpctL4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctL4.Location = New System.Drawing.Point(60, 3)
        Me.lblCurSpctL4.Name = "lblCurSpctL4"
        Me.lblCurSpctL4.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctL4.TabIndex = 1
        Me.lblCurSpctL4.Text = "<"
        '
        'chkCurSpct4
        '
        Me.chkCurSpct4.AutoSize = True
        Me.chkCurSpct4.Location = New System.Drawing.Point(3, 2)
        Me.chkCurSpct4.Name = "chkCurSpct4"
        Me.chkCurSpct4.Size = New System.Drawing.Size(49, 19)
        Me.chkCurSpct4.TabIndex = 0
        Me.chkCurSpct4.Text = "Spct"
        Me.chkCurSpct4.UseVisualStyleBackColor = True
        '
        'pnlCurWave4
        '
        Me.pnlCurWave4.Controls.Add(Me.lblCurWave4)
        Me.pnlCurWave4.Controls.Add(Me.lblCurWaveR4)
        Me.pnlCurWave4.Controls.Add(Me.lblCurWaveL4)
        Me.pnlCurWave4.Controls.Add(Me.chkCurWave4)
        Me.pnlCurWave4.Location = New System.Drawing.Point(70, 60)
        Me.pnlCurWave4.Name = "pnlCurWave4"
        Me.pnlCurWave4.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurWave4.TabIndex = 14
        '
        'lblCurWave4
        '
        Me.lblCurWave4.AutoSize = True
        Me.lblCurWave4.Location = New System.Drawing.Point(0, 20)
        Me.lblCurWave4.Name = "lblCurWave4"
        Me.lblCurWave4.Size = New System.Drawing.Size(83, 15)
        Me.lblCurWave4.TabIndex = 3
        Me.lblCurWave4.Text = "Cursor Wave 4"
        '
        'lblCurWaveR4
        '
        Me.lblCurWaveR4.AutoSize = True
        Me.lblCurWaveR4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveR4.Location = New System.Drawing.Point(80, 3)
        Me.lblCurWaveR4.Name = "lblCurWaveR4"
        Me.lblCurWaveR4.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveR4.TabIndex = 2
        Me.lblCurWaveR4.Text = ">"
        '
        'lblCurWaveL4
        '
        Me.lblCurWaveL4.AutoSize = True
        Me.lblCurWaveL4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveL4.Location = New System.Drawing.Point(60, 3)
        Me.lblCurWaveL4.Name = "lblCurWaveL4"
        Me.lblCurWaveL4.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveL4.TabIndex = 1
        Me.lblCurWaveL4.Text = "<"
        '
        'chkCurWave4
        '
        Me.chkCurWave4.AutoSize = True
        Me.chkCurWave4.Location = New System.Drawing.Point(3, 2)
        Me.chkCurWave4.Name = "chkCurWave4"
        Me.chkCurWave4.Size = New System.Drawing.Size(61, 19)
        Me.chkCurWave4.TabIndex = 0
        Me.chkCurWave4.Text = "Cursor"
        Me.chkCurWave4.UseVisualStyleBackColor = True
        '
        'lblU4
        '
        Me.lblU4.AutoSize = True
        Me.lblU4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblU4.Location = New System.Drawing.Point(159, 43)
        Me.lblU4.Name = "lblU4"
        Me.lblU4.Size = New System.Drawing.Size(15, 13)
        Me.lblU4.TabIndex = 13
        Me.lblU4.Text = "^"
        '
        'lblD4
        '
        Me.lblD4.AutoSize = True
        Me.lblD4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD4.Location = New System.Drawing.Point(139, 43)
        Me.lblD4.Name = "lblD4"
        Me.lblD4.Size = New System.Drawing.Size(12, 13)
        Me.lblD4.TabIndex = 12
        Me.lblD4.Text = "v"
        '
        'lblR4
        '
        Me.lblR4.AutoSize = True
        Me.lblR4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR4.Location = New System.Drawing.Point(119, 43)
        Me.lblR4.Name = "lblR4"
        Me.lblR4.Size = New System.Drawing.Size(15, 13)
        Me.lblR4.TabIndex = 11
        Me.lblR4.Text = ">"
        '
        'lblL4
        '
        Me.lblL4.AutoSize = True
        Me.lblL4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL4.Location = New System.Drawing.Point(99, 43)
        Me.lblL4.Name = "lblL4"
        Me.lblL4.Size = New System.Drawing.Size(15, 13)
        Me.lblL4.TabIndex = 10
        Me.lblL4.Text = "<"
        '
        'lblDivUp4
        '
        Me.lblDivUp4.AutoSize = True
        Me.lblDivUp4.Location = New System.Drawing.Point(159, 23)
        Me.lblDivUp4.Name = "lblDivUp4"
        Me.lblDivUp4.Size = New System.Drawing.Size(15, 15)
        Me.lblDivUp4.TabIndex = 8
        Me.lblDivUp4.Text = "^"
        '
        'lblDivDn4
        '
        Me.lblDivDn4.AutoSize = True
        Me.lblDivDn4.Location = New System.Drawing.Point(139, 23)
        Me.lblDivDn4.Name = "lblDivDn4"
        Me.lblDivDn4.Size = New System.Drawing.Size(13, 15)
        Me.lblDivDn4.TabIndex = 7
        Me.lblDivDn4.Text = "v"
        '
        'lblMeas4
        '
        Me.lblMeas4.AutoSize = True
        Me.lblMeas4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblMeas4.Location = New System.Drawing.Point(35, 70)
        Me.lblMeas4.Name = "lblMeas4"
        Me.lblMeas4.Size = New System.Drawing.Size(28, 52)
        Me.lblMeas4.TabIndex = 4
        Me.lblMeas4.Text = "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00"
        '
        'lblItemMeas4
        '
        Me.lblItemMeas4.AutoSize = True
        Me.lblItemMeas4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemMeas4.Location = New System.Drawing.Point(5, 70)
        Me.lblItemMeas4.Name = "lblItemMeas4"
        Me.lblItemMeas4.Size = New System.Drawing.Size(34, 52)
        Me.lblItemMeas4.TabIndex = 3
        Me.lblItemMeas4.Text = "Max :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Avg :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p-p :"
        '
        'lblAreaUp4
        '
        Me.lblAreaUp4.AutoSize = True
        Me.lblAreaUp4.Location = New System.Drawing.Point(5, 38)
        Me.lblAreaUp4.Name = "lblAreaUp4"
        Me.lblAreaUp4.Size = New System.Drawing.Size(13, 15)
        Me.lblAreaUp4.TabIndex = 2
        Me.lblAreaUp4.Text = "v"
        '
        'lblAreaDn4
        '
        Me.lblAreaDn4.AutoSize = True
        Me.lblAreaDn4.Location = New System.Drawing.Point(5, 20)
        Me.lblAreaDn4.Name = "lblAreaDn4"
        Me.lblAreaDn4.Size = New System.Drawing.Size(15, 15)
        Me.lblAreaDn4.TabIndex = 1
        Me.lblAreaDn4.Text = "^"
        '
        'lblDiv4
        '
        Me.lblDiv4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiv4.Location = New System.Drawing.Point(55, 20)
        Me.lblDiv4.Name = "lblDiv4"
        Me.lblDiv4.Size = New System.Drawing.Size(126, 21)
        Me.lblDiv4.TabIndex = 6
        Me.lblDiv4.Text = "/div"
        '
        'lblItemOffset4
        '
        Me.lblItemOffset4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemOffset4.Location = New System.Drawing.Point(55, 40)
        Me.lblItemOffset4.Name = "lblItemOffset4"
        Me.lblItemOffset4.Size = New System.Drawing.Size(126, 21)
        Me.lblItemOffset4.TabIndex = 9
        Me.lblItemOffset4.Text = "offset"
        Me.lblItemOffset4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCh3
        '
        Me.pnlCh3.Controls.Add(Me.pnlCurSpct3)
        Me.pnlCh3.Controls.Add(Me.pnlCurWave3)
        Me.pnlCh3.Controls.Add(Me.lblU3)
        Me.pnlCh3.Controls.Add(Me.lblD3)
        Me.pnlCh3.Controls.Add(Me.lblR3)
        Me.pnlCh3.Controls.Add(Me.lblL3)
        Me.pnlCh3.Controls.Add(Me.lblDivUp3)
        Me.pnlCh3.Controls.Add(Me.lblDivDn3)
        Me.pnlCh3.Controls.Add(Me.cboSig3)
        Me.pnlCh3.Controls.Add(Me.lblMeas3)
        Me.pnlCh3.Controls.Add(Me.lblItemMeas3)
        Me.pnlCh3.Controls.Add(Me.lblAreaUp3)
        Me.pnlCh3.Controls.Add(Me.lblAreaDn3)
        Me.pnlCh3.Controls.Add(Me.chkSig3)
        Me.pnlCh3.Controls.Add(Me.lblDiv3)
        Me.pnlCh3.Controls.Add(Me.lblItemOffset3)
        Me.pnlCh3.Location = New System.Drawing.Point(179, 49)
        Me.pnlCh3.Name = "pnlCh3"
        Me.pnlCh3.Size = New System.Drawing.Size(181, 141)
        Me.pnlCh3.TabIndex = 3
        '
        'pnlCurSpct3
        '
        Me.pnlCurSpct3.Controls.Add(Me.lblCurSpct3)
        Me.pnlCurSpct3.Controls.Add(Me.lblCurSpctR3)
        Me.pnlCurSpct3.Controls.Add(Me.lblCurSpctL3)
        Me.pnlCurSpct3.Controls.Add(Me.chkCurSpct3)
        Me.pnlCurSpct3.Location = New System.Drawing.Point(70, 100)
        Me.pnlCurSpct3.Name = "pnlCurSpct3"
        Me.pnlCurSpct3.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurSpct3.TabIndex = 15
        '
        'lblCurSpct3
        '
        Me.lblCurSpct3.AutoSize = True
        Me.lblCurSpct3.Location = New System.Drawing.Point(0, 20)
        Me.lblCurSpct3.Name = "lblCurSpct3"
        Me.lblCurSpct3.Size = New System.Drawing.Size(77, 15)
        Me.lblCurSpct3.TabIndex = 3
        Me.lblCurSpct3.Text = "Cursor Spct 3"
        '
        'lblCurSpctR3
        '
        Me.lblCurSpctR3.AutoSize = True
        Me.lblCurSpctR3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctR3.Location = New System.Drawing.Point(81, 3)
        Me.lblCurSpctR3.Name = "lblCurSpctR3"
        Me.lblCurSpctR3.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctR3.TabIndex = 2
        Me.lblCurSpctR3.Text = ">"
        '
        'lblCurSpctL3
        '
        Me.lblCurSpctL3.AutoSize = True
        Me.lblCurSpctL3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctL3.Location = New System.Drawing.Point(60, 3)
        Me.lblCurSpctL3.Name = "lblCurSpctL3"
        Me.lblCurSpctL3.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctL3.TabIndex = 1
        Me.lblCurSpctL3.Text = "<"
        '
        'chkCurSpct3
        '
        Me.chkCurSpct3.AutoSize = True
        Me.chkCurSpct3.Location = New System.Drawing.Point(3, 2)
        Me.chkCurSpct3.Name = "chkCurSpct3"
        Me.chkCurSpct3.Size = New System.Drawing.Size(49, 19)
        Me.chkCurSpct3.TabIndex = 0
        Me.chkCurSpct3.Text = "Spct"
        Me.chkCurSpct3.UseVisualStyleBackColor = True
        '
        'pnlCurWave3
        '
        Me.pnlCurWave3.Controls.Add(Me.lblCurWave3)
        Me.pnlCurWave3.Controls.Add(Me.lblCurWaveR3)
        Me.pnlCurWave3.Controls.Add(Me.lblCurWaveL3)
        Me.pnlCurWave3.Controls.Add(Me.chkCurWave3)
        Me.pnlCurWave3.Location = New System.Drawing.Point(70, 60)
        Me.pnlCurWave3.Name = "pnlCurWave3"
        Me.pnlCurWave3.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurWave3.TabIndex = 14
        '
        'lblCurWave3
        '
        Me.lblCurWave3.AutoSize = True
        Me.lblCurWave3.Location = New System.Drawing.Point(0, 20)
        Me.lblCurWave3.Name = "lblCurWave3"
        Me.lblCurWave3.Size = New System.Drawing.Size(83, 15)
        Me.lblCurWave3.TabIndex = 3
        Me.lblCurWave3.Text = "Cursor Wave 3"
        '
        'lblCurWaveR3
        '
        Me.lblCurWaveR3.AutoSize = True
        Me.lblCurWaveR3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveR3.Location = New System.Drawing.Point(80, 3)
        Me.lblCurWaveR3.Name = "lblCurWaveR3"
        Me.lblCurWaveR3.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveR3.TabIndex = 2
        Me.lblCurWaveR3.Text = ">"
        '
        'lblCurWaveL3
        '
        Me.lblCurWaveL3.AutoSize = True
        Me.lblCurWaveL3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveL3.Location = New System.Drawing.Point(60, 3)
        Me.lblCurWaveL3.Name = "lblCurWaveL3"
        Me.lblCurWaveL3.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveL3.TabIndex = 1
        Me.lblCurWaveL3.Text = "<"
        '
        'chkCurWave3
        '
        Me.chkCurWave3.AutoSize = True
        Me.chkCurWave3.Location = New System.Drawing.Point(3, 2)
        Me.chkCurWave3.Name = "chkCurWave3"
        Me.chkCurWave3.Size = New System.Drawing.Size(61, 19)
        Me.chkCurWave3.TabIndex = 0
        Me.chkCurWave3.Text = "Cursor"
        Me.chkCurWave3.UseVisualStyleBackColor = True
        '
        'lblU3
        '
        Me.lblU3.AutoSize = True
        Me.lblU3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblU3.Location = New System.Drawing.Point(159, 43)
        Me.lblU3.Name = "lblU3"
        Me.lblU3.Size = New System.Drawing.Size(15, 13)
        Me.lblU3.TabIndex = 13
        Me.lblU3.Text = "^"
        '
        'lblD3
        '
        Me.lblD3.AutoSize = True
        Me.lblD3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD3.Location = New System.Drawing.Point(139, 43)
        Me.lblD3.Name = "lblD3"
        Me.lblD3.Size = New System.Drawing.Size(12, 13)
        Me.lblD3.TabIndex = 12
        Me.lblD3.Text = "v"
        '
        'lblR3
        '
        Me.lblR3.AutoSize = True
        Me.lblR3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR3.Location = New System.Drawing.Point(119, 43)
        Me.lblR3.Name = "lblR3"
        Me.lblR3.Size = New System.Drawing.Size(15, 13)
        Me.lblR3.TabIndex = 11
        Me.lblR3.Text = ">"
        '
        'lblL3
        '
        Me.lblL3.AutoSize = True
        Me.lblL3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL3.Location = New System.Drawing.Point(99, 43)
        Me.lblL3.Name = "lblL3"
        Me.lblL3.Size = New System.Drawing.Size(15, 13)
        Me.lblL3.TabIndex = 10
        Me.lblL3.Text = "<"
        '
        'lblDivUp3
        '
        Me.lblDivUp3.AutoSize = True
        Me.lblDivUp3.Location = New System.Drawing.Point(159, 23)
        Me.lblDivUp3.Name = "lblDivUp3"
        Me.lblDivUp3.Size = New System.Drawing.Size(15, 15)
        Me.lblDivUp3.TabIndex = 8
        Me.lblDivUp3.Text = "^"
        '
        'lblDivDn3
        '
        Me.lblDivDn3.AutoSize = True
        Me.lblDivDn3.Location = New System.Drawing.Point(139, 23)
        Me.lblDivDn3.Name = "lblDivDn3"
        Me.lblDivDn3.Size = New System.Drawing.Size(13, 15)
        Me.lblDivDn3.TabIndex = 7
        Me.lblDivDn3.Text = "v"
        '
        'lblMeas3
        '
        Me.lblMeas3.AutoSize = True
        Me.lblMeas3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblMeas3.Location = New System.Drawing.Point(35, 70)
        Me.lblMeas3.Name = "lblMeas3"
        Me.lblMeas3.Size = New System.Drawing.Size(28, 52)
        Me.lblMeas3.TabIndex = 4
        Me.lblMeas3.Text = "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00"
        '
        'lblItemMeas3
        '
        Me.lblItemMeas3.AutoSize = True
        Me.lblItemMeas3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemMeas3.Location = New System.Drawing.Point(5, 70)
        Me.lblItemMeas3.Name = "lblItemMeas3"
        Me.lblItemMeas3.Size = New System.Drawing.Size(34, 52)
        Me.lblItemMeas3.TabIndex = 3
        Me.lblItemMeas3.Text = "Max :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Avg :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p-p :"
        '
        'lblAreaUp3
        '
        Me.lblAreaUp3.AutoSize = True
        Me.lblAreaUp3.Location = New System.Drawing.Point(5, 38)
        Me.lblAreaUp3.Name = "lblAreaUp3"
        Me.lblAreaUp3.Size = New System.Drawing.Size(13, 15)
        Me.lblAreaUp3.TabIndex = 2
        Me.lblAreaUp3.Text = "v"
        '
        'lblAreaDn3
        '
        Me.lblAreaDn3.AutoSize = True
        Me.lblAreaDn3.Location = New System.Drawing.Point(5, 20)
        Me.lblAreaDn3.Name = "lblAreaDn3"
        Me.lblAreaDn3.Size = New System.Drawing.Size(15, 15)
        Me.lblAreaDn3.TabIndex = 1
        Me.lblAreaDn3.Text = "^"
        '
        'lblDiv3
        '
        Me.lblDiv3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiv3.Location = New System.Drawing.Point(55, 20)
        Me.lblDiv3.Name = "lblDiv3"
        Me.lblDiv3.Size = New System.Drawing.Size(126, 21)
        Me.lblDiv3.TabIndex = 6
        Me.lblDiv3.Text = "/div"
        '
        'lblItemOffset3
        '
        Me.lblItemOffset3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemOffset3.Location = New System.Drawing.Point(55, 40)
        Me.lblItemOffset3.Name = "lblItemOffset3"
        Me.lblItemOffset3.Size = New System.Drawing.Size(126, 21)
        Me.lblItemOffset3.TabIndex = 9
        Me.lblItemOffset3.Text = "offset"
        Me.lblItemOffset3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCh2
        '
        Me.pnlCh2.Controls.Add(Me.pnlCurSpct2)
        Me.pnlCh2.Controls.Add(Me.pnlCurWave2)
        Me.pnlCh2.Controls.Add(Me.lblU2)
        Me.pnlCh2.Controls.Add(Me.lblD2)
        Me.pnlCh2.Controls.Add(Me.lblR2)
        Me.pnlCh2.Controls.Add(Me.lblL2)
        Me.pnlCh2.Controls.Add(Me.lblDivUp2)
        Me.pnlCh2.Controls.Add(Me.lblDivDn2)
        Me.pnlCh2.Controls.Add(Me.cboSig2)
        Me.pnlCh2.Controls.Add(Me.lblMeas2)
        Me.pnlCh2.Controls.Add(Me.lblItemMeas2)
        Me.pnlCh2.Controls.Add(Me.lblAreaUp2)
        Me.pnlCh2.Controls.Add(Me.lblAreaDn2)
        Me.pnlCh2.Controls.Add(Me.chkSig2)
        Me.pnlCh2.Controls.Add(Me.lblDiv2)
        Me.pnlCh2.Controls.Add(Me.lblItemOffset2)
        Me.pnlCh2.Location = New System.Drawing.Point(-1, 329)
        Me.pnlCh2.Name = "pnlCh2"
        Me.pnlCh2.Size = New System.Drawing.Size(181, 141)
        Me.pnlCh2.TabIndex = 4
        '
        'pnlCurSpct2
        '
        Me.pnlCurSpct2.Controls.Add(Me.lblCurSpct2)
        Me.pnlCurSpct2.Controls.Add(Me.lblCurSpctR2)
        Me.pnlCurSpct2.Controls.Add(Me.lblCurSpctL2)
        Me.pnlCurSpct2.Controls.Add(Me.chkCurSpct2)
        Me.pnlCurSpct2.Location = New System.Drawing.Point(70, 100)
        Me.pnlCurSpct2.Name = "pnlCurSpct2"
        Me.pnlCurSpct2.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurSpct2.TabIndex = 15
        '
        'lblCurSpct2
        '
        Me.lblCurSpct2.AutoSize = True
        Me.lblCurSpct2.Location = New System.Drawing.Point(0, 20)
        Me.lblCurSpct2.Name = "lblCurSpct2"
        Me.lblCurSpct2.Size = New System.Drawing.Size(77, 15)
        Me.lblCurSpct2.TabIndex = 3
        Me.lblCurSpct2.Text = "Cursor Spct 2"
        '
        'lblCurSpctR2
        '
        Me.lblCurSpctR2.AutoSize = True
        Me.lblCurSpctR2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctR2.Location = New System.Drawing.Point(81, 3)
        Me.lblCurSpctR2.Name = "lblCurSpctR2"
        Me.lblCurSpctR2.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctR2.TabIndex = 2
        Me.lblCurSpctR2.Text = ">"
        '
        'lblCurSpctL2
        '
        Me.lblCurSpctL2.AutoSize = True
        Me.lblCurSpctL2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctL2.Location = New System.Drawing.Point(60, 3)
        Me.lblCurSpctL2.Name = "lblCurSpctL2"
        Me.lblCurSpctL2.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctL2.TabIndex = 1
        Me.lblCurSpctL2.Text = "<"
        '
        'chkCurSpct2
        '
        Me.chkCurSpct2.AutoSize = True
        Me.chkCurSpct2.Location = New System.Drawing.Point(3, 2)
        Me.chkCurSpct2.Name = "chkCurSpct2"
        Me.chkCurSpct2.Size = New System.Drawing.Size(49, 19)
        Me.chkCurSpct2.TabIndex = 0
        Me.chkCurSpct2.Text = "Spct"
        Me.chkCurSpct2.UseVisualStyleBackColor = True
        '
        'pnlCurWave2
        '
        Me.pnlCurWave2.Controls.Add(Me.lblCurWave2)
        Me.pnlCurWave2.Controls.Add(Me.lblCurWaveR2)
        Me.pnlCurWave2.Controls.Add(Me.lblCurWaveL2)
        Me.pnlCurWave2.Controls.Add(Me.chkCurWave2)
        Me.pnlCurWave2.Location = New System.Drawing.Point(70, 60)
        Me.pnlCurWave2.Name = "pnlCurWave2"
        Me.pnlCurWave2.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurWave2.TabIndex = 14
        '
        'lblCurWave2
        '
        Me.lblCurWave2.AutoSize = True
        Me.lblCurWave2.Location = New System.Drawing.Point(0, 20)
        Me.lblCurWave2.Name = "lblCurWave2"
        Me.lblCurWave2.Size = New System.Drawing.Size(83, 15)
        Me.lblCurWave2.TabIndex = 3
        Me.lblCurWave2.Text = "Cursor Wave 2"
        '
        'lblCurWaveR2
        '
        Me.lblCurWaveR2.AutoSize = True
        Me.lblCurWaveR2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveR2.Location = New System.Drawing.Point(80, 3)
        Me.lblCurWaveR2.Name = "lblCurWaveR2"
        Me.lblCurWaveR2.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveR2.TabIndex = 2
        Me.lblCurWaveR2.Text = ">"
        '
        'lblCurWaveL2
        '
        Me.lblCurWaveL2.AutoSize = True
        Me.lblCurWaveL2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveL2.Location = New System.Drawing.Point(60, 3)
        Me.lblCurWaveL2.Name = "lblCurWaveL2"
        Me.lblCurWaveL2.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveL2.TabIndex = 1
        Me.lblCurWaveL2.Text = "<"
        '
        'chkCurWave2
        '
        Me.chkCurWave2.AutoSize = True
        Me.chkCurWave2.Location = New System.Drawing.Point(3, 2)
        Me.chkCurWave2.Name = "chkCurWave2"
        Me.chkCurWave2.Size = New System.Drawing.Size(61, 19)
        Me.chkCurWave2.TabIndex = 0
        Me.chkCurWave2.Text = "Cursor"
        Me.chkCurWave2.UseVisualStyleBackColor = True
        '
        'lblU2
        '
        Me.lblU2.AutoSize = True
        Me.lblU2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblU2.Location = New System.Drawing.Point(159, 43)
        Me.lblU2.Name = "lblU2"
        Me.lblU2.Size = New System.Drawing.Size(15, 13)
        Me.lblU2.TabIndex = 13
        Me.lblU2.Text = "^"
        '
        'lblD2
        '
        Me.lblD2.AutoSize = True
        Me.lblD2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD2.Location = New System.Drawing.Point(139, 43)
        Me.lblD2.Name = "lblD2"
        Me.lblD2.Size = New System.Drawing.Size(12, 13)
        Me.lblD2.TabIndex = 12
        Me.lblD2.Text = "v"
        '
        'lblR2
        '
        Me.lblR2.AutoSize = True
        Me.lblR2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR2.Location = New System.Drawing.Point(119, 43)
        Me.lblR2.Name = "lblR2"
        Me.lblR2.Size = New System.Drawing.Size(15, 13)
        Me.lblR2.TabIndex = 11
        Me.lblR2.Text = ">"
        '
        'lblL2
        '
        Me.lblL2.AutoSize = True
        Me.lblL2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL2.Location = New System.Drawing.Point(99, 43)
        Me.lblL2.Name = "lblL2"
        Me.lblL2.Size = New System.Drawing.Size(15, 13)
        Me.lblL2.TabIndex = 10
        Me.lblL2.Text = "<"
        '
        'lblDivUp2
        '
        Me.lblDivUp2.AutoSize = True
        Me.lblDivUp2.Location = New System.Drawing.Point(159, 23)
        Me.lblDivUp2.Name = "lblDivUp2"
        Me.lblDivUp2.Size = New System.Drawing.Size(15, 15)
        Me.lblDivUp2.TabIndex = 8
        Me.lblDivUp2.Text = "^"
        '
        'lblDivDn2
        '
        Me.lblDivDn2.AutoSize = True
        Me.lblDivDn2.Location = New System.Drawing.Point(139, 23)
        Me.lblDivDn2.Name = "lblDivDn2"
        Me.lblDivDn2.Size = New System.Drawing.Size(13, 15)
        Me.lblDivDn2.TabIndex = 7
        Me.lblDivDn2.Text = "v"
        '
        'lblMeas2
        '
        Me.lblMeas2.AutoSize = True
        Me.lblMeas2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblMeas2.Location = New System.Drawing.Point(35, 70)
        Me.lblMeas2.Name = "lblMeas2"
        Me.lblMeas2.Size = New System.Drawing.Size(28, 52)
        Me.lblMeas2.TabIndex = 4
        Me.lblMeas2.Text = "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00"
        '
        'lblItemMeas2
        '
        Me.lblItemMeas2.AutoSize = True
        Me.lblItemMeas2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemMeas2.Location = New System.Drawing.Point(5, 70)
        Me.lblItemMeas2.Name = "lblItemMeas2"
        Me.lblItemMeas2.Size = New System.Drawing.Size(34, 52)
        Me.lblItemMeas2.TabIndex = 3
        Me.lblItemMeas2.Text = "Max :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Avg :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p-p :"
        '
        'lblAreaUp2
        '
        Me.lblAreaUp2.AutoSize = True
        Me.lblAreaUp2.Location = New System.Drawing.Point(5, 38)
        Me.lblAreaUp2.Name = "lblAreaUp2"
        Me.lblAreaUp2.Size = New System.Drawing.Size(13, 15)
        Me.lblAreaUp2.TabIndex = 2
        Me.lblAreaUp2.Text = "v"
        '
        'lblAreaDn2
        '
        Me.lblAreaDn2.AutoSize = True
        Me.lblAreaDn2.Location = New System.Drawing.Point(5, 20)
        Me.lblAreaDn2.Name = "lblAreaDn2"
        Me.lblAreaDn2.Size = New System.Drawing.Size(15, 15)
        Me.lblAreaDn2.TabIndex = 1
        Me.lblAreaDn2.Text = "^"
        '
        'lblDiv2
        '
        Me.lblDiv2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiv2.Location = New System.Drawing.Point(55, 20)
        Me.lblDiv2.Name = "lblDiv2"
        Me.lblDiv2.Size = New System.Drawing.Size(126, 21)
        Me.lblDiv2.TabIndex = 6
        Me.lblDiv2.Text = "/div"
        '
        'lblItemOffset2
        '
        Me.lblItemOffset2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemOffset2.Location = New System.Drawing.Point(55, 40)
        Me.lblItemOffset2.Name = "lblItemOffset2"
        Me.lblItemOffset2.Size = New System.Drawing.Size(126, 21)
        Me.lblItemOffset2.TabIndex = 9
        Me.lblItemOffset2.Text = "offset"
        Me.lblItemOffset2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCh1
        '
        Me.pnlCh1.Controls.Add(Me.pnlCurSpct1)
        Me.pnlCh1.Controls.Add(Me.pnlCurWave1)
        Me.pnlCh1.Controls.Add(Me.lblU1)
        Me.pnlCh1.Controls.Add(Me.lblD1)
        Me.pnlCh1.Controls.Add(Me.lblR1)
        Me.pnlCh1.Controls.Add(Me.lblL1)
        Me.pnlCh1.Controls.Add(Me.lblDivUp1)
        Me.pnlCh1.Controls.Add(Me.lblDivDn1)
        Me.pnlCh1.Controls.Add(Me.cboSig1)
        Me.pnlCh1.Controls.Add(Me.lblMeas1)
        Me.pnlCh1.Controls.Add(Me.lblItemMeas1)
        Me.pnlCh1.Controls.Add(Me.lblAreaUp1)
        Me.pnlCh1.Controls.Add(Me.lblAreaDn1)
        Me.pnlCh1.Controls.Add(Me.chkSig1)
        Me.pnlCh1.Controls.Add(Me.lblItemOffset1)
        Me.pnlCh1.Controls.Add(Me.lblDiv1)
        Me.pnlCh1.Location = New System.Drawing.Point(-1, 189)
        Me.pnlCh1.Name = "pnlCh1"
        Me.pnlCh1.Size = New System.Drawing.Size(181, 141)
        Me.pnlCh1.TabIndex = 3
        '
        'pnlCurSpct1
        '
        Me.pnlCurSpct1.Controls.Add(Me.lblCurSpct1)
        Me.pnlCurSpct1.Controls.Add(Me.lblCurSpctR1)
        Me.pnlCurSpct1.Controls.Add(Me.lblCurSpctL1)
        Me.pnlCurSpct1.Controls.Add(Me.chkCurSpct1)
        Me.pnlCurSpct1.Location = New System.Drawing.Point(70, 100)
        Me.pnlCurSpct1.Name = "pnlCurSpct1"
        Me.pnlCurSpct1.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurSpct1.TabIndex = 15
        '
        'lblCurSpct1
        '
        Me.lblCurSpct1.AutoSize = True
        Me.lblCurSpct1.Location = New System.Drawing.Point(0, 20)
        Me.lblCurSpct1.Name = "lblCurSpct1"
        Me.lblCurSpct1.Size = New System.Drawing.Size(77, 15)
        Me.lblCurSpct1.TabIndex = 3
        Me.lblCurSpct1.Text = "Cursor Spct 1"
        '
        'lblCurSpctR1
        '
        Me.lblCurSpctR1.AutoSize = True
        Me.lblCurSpctR1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctR1.Location = New System.Drawing.Point(81, 3)
        Me.lblCurSpctR1.Name = "lblCurSpctR1"
        Me.lblCurSpctR1.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctR1.TabIndex = 2
        Me.lblCurSpctR1.Text = ">"
        '
        'lblCurSpctL1
        '
        Me.lblCurSpctL1.AutoSize = True
        Me.lblCurSpctL1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurSpctL1.Location = New System.Drawing.Point(58, 2)
        Me.lblCurSpctL1.Name = "lblCurSpctL1"
        Me.lblCurSpctL1.Size = New System.Drawing.Size(15, 13)
        Me.lblCurSpctL1.TabIndex = 1
        Me.lblCurSpctL1.Text = "<"
        '
        'chkCurSpct1
        '
        Me.chkCurSpct1.AutoSize = True
        Me.chkCurSpct1.Location = New System.Drawing.Point(3, 2)
        Me.chkCurSpct1.Name = "chkCurSpct1"
        Me.chkCurSpct1.Size = New System.Drawing.Size(49, 19)
        Me.chkCurSpct1.TabIndex = 0
        Me.chkCurSpct1.Text = "Spct"
        Me.chkCurSpct1.UseVisualStyleBackColor = True
        '
        'pnlCurWave1
        '
        Me.pnlCurWave1.Controls.Add(Me.lblCurWave1)
        Me.pnlCurWave1.Controls.Add(Me.lblCurWaveR1)
        Me.pnlCurWave1.Controls.Add(Me.lblCurWaveL1)
        Me.pnlCurWave1.Controls.Add(Me.chkCurWave1)
        Me.pnlCurWave1.Location = New System.Drawing.Point(70, 60)
        Me.pnlCurWave1.Name = "pnlCurWave1"
        Me.pnlCurWave1.Size = New System.Drawing.Size(111, 41)
        Me.pnlCurWave1.TabIndex = 14
        '
        'lblCurWave1
        '
        Me.lblCurWave1.AutoSize = True
        Me.lblCurWave1.Location = New System.Drawing.Point(0, 20)
        Me.lblCurWave1.Name = "lblCurWave1"
        Me.lblCurWave1.Size = New System.Drawing.Size(83, 15)
        Me.lblCurWave1.TabIndex = 3
        Me.lblCurWave1.Text = "Cursor Wave 1"
        '
        'lblCurWaveR1
        '
        Me.lblCurWaveR1.AutoSize = True
        Me.lblCurWaveR1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveR1.Location = New System.Drawing.Point(80, 3)
        Me.lblCurWaveR1.Name = "lblCurWaveR1"
        Me.lblCurWaveR1.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveR1.TabIndex = 2
        Me.lblCurWaveR1.Text = ">"
        '
        'lblCurWaveL1
        '
        Me.lblCurWaveL1.AutoSize = True
        Me.lblCurWaveL1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWaveL1.Location = New System.Drawing.Point(60, 3)
        Me.lblCurWaveL1.Name = "lblCurWaveL1"
        Me.lblCurWaveL1.Size = New System.Drawing.Size(15, 13)
        Me.lblCurWaveL1.TabIndex = 1
        Me.lblCurWaveL1.Text = "<"
        '
        'chkCurWave1
        '
        Me.chkCurWave1.AutoSize = True
        Me.chkCurWave1.Location = New System.Drawing.Point(3, 2)
        Me.chkCurWave1.Name = "chkCurWave1"
        Me.chkCurWave1.Size = New System.Drawing.Size(61, 19)
        Me.chkCurWave1.TabIndex = 0
        Me.chkCurWave1.Text = "Cursor"
        Me.chkCurWave1.UseVisualStyleBackColor = True
        '
        'lblU1
        '
        Me.lblU1.AutoSize = True
        Me.lblU1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblU1.Location = New System.Drawing.Point(159, 43)
        Me.lblU1.Name = "lblU1"
        Me.lblU1.Size = New System.Drawing.Size(15, 13)
        Me.lblU1.TabIndex = 13
        Me.lblU1.Text = "^"
        '
        'lblD1
        '
        Me.lblD1.AutoSize = True
        Me.lblD1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD1.Location = New System.Drawing.Point(139, 43)
        Me.lblD1.Name = "lblD1"
        Me.lblD1.Size = New System.Drawing.Size(12, 13)
        Me.lblD1.TabIndex = 12
        Me.lblD1.Text = "v"
        '
        'lblR1
        '
        Me.lblR1.AutoSize = True
        Me.lblR1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR1.Location = New System.Drawing.Point(119, 43)
        Me.lblR1.Name = "lblR1"
        Me.lblR1.Size = New System.Drawing.Size(15, 13)
        Me.lblR1.TabIndex = 11
        Me.lblR1.Text = ">"
        '
        'lblL1
        '
        Me.lblL1.AutoSize = True
        Me.lblL1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblL1.Location = New System.Drawing.Point(99, 43)
        Me.lblL1.Name = "lblL1"
        Me.lblL1.Size = New System.Drawing.Size(15, 13)
        Me.lblL1.TabIndex = 10
        Me.lblL1.Text = "<"
        '
        'lblDivUp1
        '
        Me.lblDivUp1.AutoSize = True
        Me.lblDivUp1.Location = New System.Drawing.Point(159, 23)
        Me.lblDivUp1.Name = "lblDivUp1"
        Me.lblDivUp1.Size = New System.Drawing.Size(15, 15)
        Me.lblDivUp1.TabIndex = 8
        Me.lblDivUp1.Text = "^"
        '
        'lblDivDn1
        '
        Me.lblDivDn1.AutoSize = True
        Me.lblDivDn1.Location = New System.Drawing.Point(139, 23)
        Me.lblDivDn1.Name = "lblDivDn1"
        Me.lblDivDn1.Size = New System.Drawing.Size(13, 15)
        Me.lblDivDn1.TabIndex = 7
        Me.lblDivDn1.Text = "v"
        '
        'lblMeas1
        '
        Me.lblMeas1.AutoSize = True
        Me.lblMeas1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblMeas1.Location = New System.Drawing.Point(35, 70)
        Me.lblMeas1.Name = "lblMeas1"
        Me.lblMeas1.Size = New System.Drawing.Size(28, 52)
        Me.lblMeas1.TabIndex = 4
        Me.lblMeas1.Text = "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00"
        '
        'lblItemMeas1
        '
        Me.lblItemMeas1.AutoSize = True
        Me.lblItemMeas1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemMeas1.Location = New System.Drawing.Point(5, 70)
        Me.lblItemMeas1.Name = "lblItemMeas1"
        Me.lblItemMeas1.Size = New System.Drawing.Size(34, 52)
        Me.lblItemMeas1.TabIndex = 3
        Me.lblItemMeas1.Text = "Max :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Avg :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p-p :"
        '
        'lblAreaUp1
        '
        Me.lblAreaUp1.AutoSize = True
        Me.lblAreaUp1.Location = New System.Drawing.Point(5, 38)
        Me.lblAreaUp1.Name = "lblAreaUp1"
        Me.lblAreaUp1.Size = New System.Drawing.Size(13, 15)
        Me.lblAreaUp1.TabIndex = 2
        Me.lblAreaUp1.Text = "v"
        '
        'lblAreaDn1
        '
        Me.lblAreaDn1.AutoSize = True
        Me.lblAreaDn1.Location = New System.Drawing.Point(5, 20)
        Me.lblAreaDn1.Name = "lblAreaDn1"
        Me.lblAreaDn1.Size = New System.Drawing.Size(15, 15)
        Me.lblAreaDn1.TabIndex = 1
        Me.lblAreaDn1.Text = "^"
        '
        'lblItemOffset1
        '
        Me.lblItemOffset1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemOffset1.Location = New System.Drawing.Point(55, 40)
        Me.lblItemOffset1.Name = "lblItemOffset1"
        Me.lblItemOffset1.Size = New System.Drawing.Size(126, 21)
        Me.lblItemOffset1.TabIndex = 9
        Me.lblItemOffset1.Text = "offset"
        Me.lblItemOffset1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDiv1
        '
        Me.lblDiv1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDiv1.Location = New System.Drawing.Point(55, 20)
        Me.lblDiv1.Name = "lblDiv1"
        Me.lblDiv1.Size = New System.Drawing.Size(126, 21)
        Me.lblDiv1.TabIndex = 6
        Me.lblDiv1.Text = "/div"
        '
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 620)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(1204, 22)
        Me.stsInfo.TabIndex = 3
        Me.stsInfo.Text = "StatusStrip1"
        '
        'pnlConsole
        '
        Me.pnlConsole.Controls.Add(Me.pnlSmpl)
        Me.pnlConsole.Controls.Add(Me.pnlTrg)
        Me.pnlConsole.Controls.Add(Me.pnlCh5)
        Me.pnlConsole.Controls.Add(Me.pnlCh4)
        Me.pnlConsole.Controls.Add(Me.pnlCh3)
        Me.pnlConsole.Controls.Add(Me.pnlCh2)
        Me.pnlConsole.Controls.Add(Me.pnlCh1)
        Me.pnlConsole.Controls.Add(Me.pnlCh0)
        Me.pnlConsole.Controls.Add(Me.btnAbort)
        Me.pnlConsole.Controls.Add(Me.btnRun)
        Me.pnlConsole.Controls.Add(Me.chkRepeat)
        Me.pnlConsole.Controls.Add(Me.chkSpct)
        Me.pnlConsole.Controls.Add(Me.pnlDb)
        Me.pnlConsole.Controls.Add(Me.pnlTime)
        Me.pnlConsole.Location = New System.Drawing.Point(840, 0)
        Me.pnlConsole.Name = "pnlConsole"
        Me.pnlConsole.Size = New System.Drawing.Size(366, 625)
        Me.pnlConsole.TabIndex = 2
        '
        'pnlTrg
        '
        Me.pnlTrg.Controls.Add(Me.rbtTrgPolM)
        Me.pnlTrg.Controls.Add(Me.rbtTrgPolP)
        Me.pnlTrg.Controls.Add(Me.nudTrgHyst)
        Me.pnlTrg.Controls.Add(Me.nudTrgLv)
        Me.pnlTrg.Controls.Add(Me.cboTrgSrc)
        Me.pnlTrg.Controls.Add(Me.lblItemTrgPol)
        Me.pnlTrg.Controls.Add(Me.lblItemTrgHyst)
        Me.pnlTrg.Controls.Add(Me.lblItemTrgLv)
        Me.pnlTrg.Controls.Add(Me.lblItemTrgSrc)
        Me.pnlTrg.Controls.Add(Me.lblItemTrg)
        Me.pnlTrg.Location = New System.Drawing.Point(-1, 469)
        Me.pnlTrg.Name = "pnlTrg"
        Me.pnlTrg.Size = New System.Drawing.Size(181, 116)
        Me.pnlTrg.TabIndex = 8
        '
        'lblItemTrg
        '
        Me.lblItemTrg.AutoSize = True
        Me.lblItemTrg.Location = New System.Drawing.Point(0, 0)
        Me.lblItemTrg.Name = "lblItemTrg"
        Me.lblItemTrg.Size = New System.Drawing.Size(45, 15)
        Me.lblItemTrg.TabIndex = 0
        Me.lblItemTrg.Text = "Trigger"
        '
        'pnlDb
        '
        Me.pnlDb.Controls.Add(Me.lblDbUp)
        Me.pnlDb.Controls.Add(Me.lblDbDn)
        Me.pnlDb.Controls.Add(Me.lblItemOffsetSpct)
        Me.pnlDb.Controls.Add(Me.lblDivDbUp)
        Me.pnlDb.Controls.Add(Me.lblDivDbDn)
        Me.pnlDb.Controls.Add(Me.lblDivDb)
        Me.pnlDb.Controls.Add(Me.lblItemDb)
        Me.pnlDb.Location = New System.Drawing.Point(179, -1)
        Me.pnlDb.Name = "pnlDb"
        Me.pnlDb.Size = New System.Drawing.Size(181, 51)
        Me.pnlDb.TabIndex = 1
        '
        'lblItemDb
        '
        Me.lblItemDb.AutoSize = True
        Me.lblItemDb.Location = New System.Drawing.Point(0, 5)
        Me.lblItemDb.Name = "lblItemDb"
        Me.lblItemDb.Size = New System.Drawing.Size(46, 15)
        Me.lblItemDb.TabIndex = 0
        Me.lblItemDb.Text = "Decibel"
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(1210, 0)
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
        'frm89AmbScopeOsc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1204, 642)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.pnlConsole)
        Me.Controls.Add(Me.pnlPlot)
        Me.Controls.Add(Me.gbxQuit)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89AmbScopeOsc"
        Me.Text = "frm89AmbOsc"
        Me.pnlTime.ResumeLayout(False)
        Me.pnlTime.PerformLayout()
        Me.pnlFrq.ResumeLayout(False)
        Me.pnlFrq.PerformLayout()
        CType(Me.nudTrgHyst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTrgLv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSmpl.ResumeLayout(False)
        Me.pnlSmpl.PerformLayout()
        CType(Me.nudSmplAvg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSmplMulti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPlot0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPlot1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPlot2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPlot3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCh0.ResumeLayout(False)
        Me.pnlCh0.PerformLayout()
        Me.pnlCurSpct0.ResumeLayout(False)
        Me.pnlCurSpct0.PerformLayout()
        Me.pnlCurWave0.ResumeLayout(False)
        Me.pnlCurWave0.PerformLayout()
        Me.pnlPlot.ResumeLayout(False)
        Me.pnlCh5.ResumeLayout(False)
        Me.pnlCh5.PerformLayout()
        Me.pnlCurSpct5.ResumeLayout(False)
        Me.pnlCurSpct5.PerformLayout()
        Me.pnlCurWave5.ResumeLayout(False)
        Me.pnlCurWave5.PerformLayout()
        Me.pnlCh4.ResumeLayout(False)
        Me.pnlCh4.PerformLayout()
        Me.pnlCurSpct4.ResumeLayout(False)
        Me.pnlCurSpct4.PerformLayout()
        Me.pnlCurWave4.ResumeLayout(False)
        Me.pnlCurWave4.PerformLayout()
        Me.pnlCh3.ResumeLayout(False)
        Me.pnlCh3.PerformLayout()
        Me.pnlCurSpct3.ResumeLayout(False)
        Me.pnlCurSpct3.PerformLayout()
        Me.pnlCurWave3.ResumeLayout(False)
        Me.pnlCurWave3.PerformLayout()
        Me.pnlCh2.ResumeLayout(False)
        Me.pnlCh2.PerformLayout()
        Me.pnlCurSpct2.ResumeLayout(False)
        Me.pnlCurSpct2.PerformLayout()
        Me.pnlCurWave2.ResumeLayout(False)
        Me.pnlCurWave2.PerformLayout()
        Me.pnlCh1.ResumeLayout(False)
        Me.pnlCh1.PerformLayout()
        Me.pnlCurSpct1.ResumeLayout(False)
        Me.pnlCurSpct1.PerformLayout()
        Me.pnlCurWave1.ResumeLayout(False)
        Me.pnlCurWave1.PerformLayout()
        Me.pnlConsole.ResumeLayout(False)
        Me.pnlConsole.PerformLayout()
        Me.pnlTrg.ResumeLayout(False)
        Me.pnlTrg.PerformLayout()
        Me.pnlDb.ResumeLayout(False)
        Me.pnlDb.PerformLayout()
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

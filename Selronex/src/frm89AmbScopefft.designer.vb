Partial Class frm89AmbScopefft
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxConf = New System.Windows.Forms.GroupBox()
        Me.lvwTestboxList = New System.Windows.Forms.ListView()
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.picPlot0 = New System.Windows.Forms.PictureBox()
        Me.pnlConsChA = New System.Windows.Forms.Panel()
        Me.lblOfsYpA = New System.Windows.Forms.Label()
        Me.lblOfsYmA = New System.Windows.Forms.Label()
        Me.lblOfsXpA = New System.Windows.Forms.Label()
        Me.lblOfsXmA = New System.Windows.Forms.Label()
        Me.lblDivYmA = New System.Windows.Forms.Label()
        Me.lblDivYpA = New System.Windows.Forms.Label()
        Me.lblMeasA = New System.Windows.Forms.Label()
        Me.lblItemMeasA = New System.Windows.Forms.Label()
        Me.lblDivYA = New System.Windows.Forms.Label()
        Me.lblItemChA = New System.Windows.Forms.Label()
        Me.pnlPlot = New System.Windows.Forms.Panel()
        Me.lblTitleMain = New System.Windows.Forms.Label()
        Me.lblTitleSub1 = New System.Windows.Forms.Label()
        Me.lblTitleSub0 = New System.Windows.Forms.Label()
        Me.picPlot1 = New System.Windows.Forms.PictureBox()
        Me.hsbCurB = New System.Windows.Forms.HScrollBar()
        Me.lblCurB = New System.Windows.Forms.Label()
        Me.pnlConsChB = New System.Windows.Forms.Panel()
        Me.lblOfsYpB = New System.Windows.Forms.Label()
        Me.lblOfsYmB = New System.Windows.Forms.Label()
        Me.lblOfsXpB = New System.Windows.Forms.Label()
        Me.lblOfsXmB = New System.Windows.Forms.Label()
        Me.lblDivYmB = New System.Windows.Forms.Label()
        Me.lblDivYpB = New System.Windows.Forms.Label()
        Me.lblMeasB = New System.Windows.Forms.Label()
        Me.lblItemMeasB = New System.Windows.Forms.Label()
        Me.lblDivYB = New System.Windows.Forms.Label()
        Me.lblItemChB = New System.Windows.Forms.Label()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.pnlConsX = New System.Windows.Forms.Panel()
        Me.chkLogX = New System.Windows.Forms.CheckBox()
        Me.lblDivX = New System.Windows.Forms.Label()
        Me.lblDivXm = New System.Windows.Forms.Label()
        Me.lblDivXp = New System.Windows.Forms.Label()
        Me.pnlCons = New System.Windows.Forms.Panel()
        Me.pnlConsCurB = New System.Windows.Forms.Panel()
        Me.lblItemCurChB = New System.Windows.Forms.Label()
        Me.pnlConsCurA = New System.Windows.Forms.Panel()
        Me.lblCurA = New System.Windows.Forms.Label()
        Me.hsbCurA = New System.Windows.Forms.HScrollBar()
        Me.lblItemCurChA = New System.Windows.Forms.Label()
        Me.pnlConsCur = New System.Windows.Forms.Panel()
        Me.chkCurEn = New System.Windows.Forms.CheckBox()
        Me.chkCurSync = New System.Windows.Forms.CheckBox()
        Me.pnlConsPlot = New System.Windows.Forms.Panel()
        Me.rbtPlotWave = New System.Windows.Forms.RadioButton()
        Me.rbtPlotOpen = New System.Windows.Forms.RadioButton()
        Me.rbtPlotSpectA = New System.Windows.Forms.RadioButton()
        Me.rbtPlotTrans = New System.Windows.Forms.RadioButton()
        Me.rbtPlotSpectB = New System.Windows.Forms.RadioButton()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.gbxFftAmp = New System.Windows.Forms.GroupBox()
        Me.nudAmpGain = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblItemTestCtntValue = New System.Windows.Forms.Label()
        Me.lblItemTestCtntAxis = New System.Windows.Forms.Label()
        Me.cboAmpAxis = New System.Windows.Forms.ComboBox()
        Me.nudTestCrnt = New System.Windows.Forms.NumericUpDown()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.gbxFftFrqRes = New System.Windows.Forms.GroupBox()
        Me.nudFrGain = New System.Windows.Forms.NumericUpDown()
        Me.lblItemFrGain = New System.Windows.Forms.Label()
        Me.lblItemFrPeriod = New System.Windows.Forms.Label()
        Me.lblItemFrPkt = New System.Windows.Forms.Label()
        Me.lblItemFrAxis = New System.Windows.Forms.Label()
        Me.lblItemFrFrqRes = New System.Windows.Forms.Label()
        Me.lblFrFrqRes = New System.Windows.Forms.Label()
        Me.lblFrFqrRange = New System.Windows.Forms.Label()
        Me.lblItemFrFrqMax = New System.Windows.Forms.Label()
        Me.nudFrPeriod = New System.Windows.Forms.NumericUpDown()
        Me.cboFrPkt = New System.Windows.Forms.ComboBox()
        Me.cboFrAxis = New System.Windows.Forms.ComboBox()
        Me.rbtFftFrqRes = New System.Windows.Forms.RadioButton()
        Me.gbxFftMr = New System.Windows.Forms.GroupBox()
        Me.nudMrCycle = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudMrGain = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboMrAxis = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbtFftMr = New System.Windows.Forms.RadioButton()
        Me.gbxFftCtrl = New System.Windows.Forms.GroupBox()
        Me.nudClFrq = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudClGain = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboClAxis = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rbtFftCtrl = New System.Windows.Forms.RadioButton()
        Me.rbtFftAmp = New System.Windows.Forms.RadioButton()
        Me.gbxConf.SuspendLayout()
        CType(Me.picPlot0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConsChA.SuspendLayout()
        Me.pnlPlot.SuspendLayout()
        CType(Me.picPlot1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConsChB.SuspendLayout()
        Me.pnlConsX.SuspendLayout()
        Me.pnlCons.SuspendLayout()
        Me.pnlConsCurB.SuspendLayout()
        Me.pnlConsCurA.SuspendLayout()
        Me.pnlConsCur.SuspendLayout()
        Me.pnlConsPlot.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        Me.gbxFftAmp.SuspendLayout()
        CType(Me.nudAmpGain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTestCrnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFftFrqRes.SuspendLayout()
        CType(Me.nudFrGain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFrPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFftMr.SuspendLayout()
        CType(Me.nudMrCycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMrGain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFftCtrl.SuspendLayout()
        CType(Me.nudClFrq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudClGain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxConf
        '
        Me.gbxConf.Controls.Add(Me.lvwTestboxList)
        Me.gbxConf.Location = New System.Drawing.Point(992, 5)
        Me.gbxConf.Name = "gbxConf"
        Me.gbxConf.Size = New System.Drawing.Size(401, 324)
        Me.gbxConf.TabIndex = 3
        Me.gbxConf.TabStop = False
        Me.gbxConf.Text = "Configuration"
        '
        'lvwTestboxList
        '
        Me.lvwTestboxList.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwTestboxList.Location = New System.Drawing.Point(10, 20)
        Me.lvwTestboxList.Name = "lvwTestboxList"
        Me.lvwTestboxList.Size = New System.Drawing.Size(376, 241)
        Me.lvwTestboxList.TabIndex = 0
        Me.lvwTestboxList.UseCompatibleStateImageBehavior = False
        '
        'btnAbort
        '
        Me.btnAbort.Location = New System.Drawing.Point(910, 582)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(68, 31)
        Me.btnAbort.TabIndex = 0
        Me.btnAbort.Text = "Abort"
        Me.btnAbort.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(836, 582)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(68, 31)
        Me.btnRun.TabIndex = 13
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'picPlot0
        '
        Me.picPlot0.Location = New System.Drawing.Point(5, 50)
        Me.picPlot0.Name = "picPlot0"
        Me.picPlot0.Size = New System.Drawing.Size(606, 251)
        Me.picPlot0.TabIndex = 3
        Me.picPlot0.TabStop = False
        '
        'pnlConsChA
        '
        Me.pnlConsChA.Controls.Add(Me.lblOfsYpA)
        Me.pnlConsChA.Controls.Add(Me.lblOfsYmA)
        Me.pnlConsChA.Controls.Add(Me.lblOfsXpA)
        Me.pnlConsChA.Controls.Add(Me.lblOfsXmA)
        Me.pnlConsChA.Controls.Add(Me.lblDivYmA)
        Me.pnlConsChA.Controls.Add(Me.lblDivYpA)
        Me.pnlConsChA.Controls.Add(Me.lblMeasA)
        Me.pnlConsChA.Controls.Add(Me.lblItemMeasA)
        Me.pnlConsChA.Controls.Add(Me.lblDivYA)
        Me.pnlConsChA.Controls.Add(Me.lblItemChA)
        Me.pnlConsChA.Location = New System.Drawing.Point(0, 165)
        Me.pnlConsChA.Name = "pnlConsChA"
        Me.pnlConsChA.Size = New System.Drawing.Size(136, 106)
        Me.pnlConsChA.TabIndex = 2
        '
        'lblOfsYpA
        '
        Me.lblOfsYpA.AutoSize = True
        Me.lblOfsYpA.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfsYpA.Location = New System.Drawing.Point(115, 3)
        Me.lblOfsYpA.Name = "lblOfsYpA"
        Me.lblOfsYpA.Size = New System.Drawing.Size(15, 13)
        Me.lblOfsYpA.TabIndex = 9
        Me.lblOfsYpA.Text = "^"
        '
        'lblOfsYmA
        '
        Me.lblOfsYmA.AutoSize = True
        Me.lblOfsYmA.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfsYmA.Location = New System.Drawing.Point(95, 3)
        Me.lblOfsYmA.Name = "lblOfsYmA"
        Me.lblOfsYmA.Size = New System.Drawing.Size(12, 13)
        Me.lblOfsYmA.TabIndex = 8
        Me.lblOfsYmA.Text = "v"
        '
        'lblOfsXpA
        '
        Me.lblOfsXpA.AutoSize = True
        Me.lblOfsXpA.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfsXpA.Location = New System.Drawing.Point(75, 3)
        Me.lblOfsXpA.Name = "lblOfsXpA"
        Me.lblOfsXpA.Size = New System.Drawing.Size(15, 13)
        Me.lblOfsXpA.TabIndex = 7
        Me.lblOfsXpA.Text = ">"
        '
        'lblOfsXmA
        '
        Me.lblOfsXmA.AutoSize = True
        Me.lblOfsXmA.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfsXmA.Location = New System.Drawing.Point(55, 3)
        Me.lblOfsXmA.Name = "lblOfsXmA"
        Me.lblOfsXmA.Size = New System.Drawing.Size(15, 13)
        Me.lblOfsXmA.TabIndex = 6
        Me.lblOfsXmA.Text = "<"
        '
        'lblDivYmA
        '
        Me.lblDivYmA.AutoSize = True
        Me.lblDivYmA.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDivYmA.Location = New System.Drawing.Point(95, 25)
        Me.lblDivYmA.Name = "lblDivYmA"
        Me.lblDivYmA.Size = New System.Drawing.Size(12, 13)
        Me.lblDivYmA.TabIndex = 2
        Me.lblDivYmA.Text = "v"
        '
        'lblDivYpA
        '
        Me.lblDivYpA.AutoSize = True
        Me.lblDivYpA.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDivYpA.Location = New System.Drawing.Point(115, 25)
        Me.lblDivYpA.Name = "lblDivYpA"
        Me.lblDivYpA.Size = New System.Drawing.Size(15, 13)
        Me.lblDivYpA.TabIndex = 3
        Me.lblDivYpA.Text = "^"
        '
        'lblMeasA
        '
        Me.lblMeasA.AutoSize = True
        Me.lblMeasA.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeasA.Location = New System.Drawing.Point(75, 45)
        Me.lblMeasA.Name = "lblMeasA"
        Me.lblMeasA.Size = New System.Drawing.Size(28, 52)
        Me.lblMeasA.TabIndex = 5
        Me.lblMeasA.Text = "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00"
        '
        'lblItemMeasA
        '
        Me.lblItemMeasA.AutoSize = True
        Me.lblItemMeasA.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemMeasA.Location = New System.Drawing.Point(35, 45)
        Me.lblItemMeasA.Name = "lblItemMeasA"
        Me.lblItemMeasA.Size = New System.Drawing.Size(34, 52)
        Me.lblItemMeasA.TabIndex = 4
        Me.lblItemMeasA.Text = "Max :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Avg :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p-p :"
        '
        'lblDivYA
        '
        Me.lblDivYA.AutoSize = True
        Me.lblDivYA.Location = New System.Drawing.Point(15, 25)
        Me.lblDivYA.Name = "lblDivYA"
        Me.lblDivYA.Size = New System.Drawing.Size(34, 15)
        Me.lblDivYA.TabIndex = 1
        Me.lblDivYA.Text = "y/div"
        '
        'lblItemChA
        '
        Me.lblItemChA.AutoSize = True
        Me.lblItemChA.Location = New System.Drawing.Point(2, 2)
        Me.lblItemChA.Name = "lblItemChA"
        Me.lblItemChA.Size = New System.Drawing.Size(35, 15)
        Me.lblItemChA.TabIndex = 0
        Me.lblItemChA.Text = "CH A"
        '
        'pnlPlot
        '
        Me.pnlPlot.Controls.Add(Me.lblTitleMain)
        Me.pnlPlot.Controls.Add(Me.lblTitleSub1)
        Me.pnlPlot.Controls.Add(Me.lblTitleSub0)
        Me.pnlPlot.Controls.Add(Me.picPlot1)
        Me.pnlPlot.Controls.Add(Me.picPlot0)
        Me.pnlPlot.Location = New System.Drawing.Point(0, 0)
        Me.pnlPlot.Name = "pnlPlot"
        Me.pnlPlot.Size = New System.Drawing.Size(636, 625)
        Me.pnlPlot.TabIndex = 1
        '
        'lblTitleMain
        '
        Me.lblTitleMain.AutoSize = True
        Me.lblTitleMain.Location = New System.Drawing.Point(5, 5)
        Me.lblTitleMain.Name = "lblTitleMain"
        Me.lblTitleMain.Size = New System.Drawing.Size(60, 15)
        Me.lblTitleMain.TabIndex = 0
        Me.lblTitleMain.Text = "Title Main"
        '
        'lblTitleSub1
        '
        Me.lblTitleSub1.AutoSize = True
        Me.lblTitleSub1.Location = New System.Drawing.Point(30, 333)
        Me.lblTitleSub1.Name = "lblTitleSub1"
        Me.lblTitleSub1.Size = New System.Drawing.Size(59, 15)
        Me.lblTitleSub1.TabIndex = 2
        Me.lblTitleSub1.Text = "Title Sub1"
        '
        'lblTitleSub0
        '
        Me.lblTitleSub0.AutoSize = True
        Me.lblTitleSub0.Location = New System.Drawing.Point(30, 33)
        Me.lblTitleSub0.Name = "lblTitleSub0"
        Me.lblTitleSub0.Size = New System.Drawing.Size(59, 15)
        Me.lblTitleSub0.TabIndex = 1
        Me.lblTitleSub0.Text = "Title Sub0"
        '
        'picPlot1
        '
        Me.picPlot1.Location = New System.Drawing.Point(5, 350)
        Me.picPlot1.Name = "picPlot1"
        Me.picPlot1.Size = New System.Drawing.Size(606, 251)
        Me.picPlot1.TabIndex = 9
        Me.picPlot1.TabStop = False
        '
        'hsbCurB
        '
        Me.hsbCurB.Location = New System.Drawing.Point(100, 5)
        Me.hsbCurB.Name = "hsbCurB"
        Me.hsbCurB.Size = New System.Drawing.Size(30, 15)
        Me.hsbCurB.TabIndex = 2
        '
        'lblCurB
        '
        Me.lblCurB.AutoSize = True
        Me.lblCurB.Location = New System.Drawing.Point(10, 25)
        Me.lblCurB.Name = "lblCurB"
        Me.lblCurB.Size = New System.Drawing.Size(48, 15)
        Me.lblCurB.TabIndex = 1
        Me.lblCurB.Text = "Cursor1"
        '
        'pnlConsChB
        '
        Me.pnlConsChB.Controls.Add(Me.lblOfsYpB)
        Me.pnlConsChB.Controls.Add(Me.lblOfsYmB)
        Me.pnlConsChB.Controls.Add(Me.lblOfsXpB)
        Me.pnlConsChB.Controls.Add(Me.lblOfsXmB)
        Me.pnlConsChB.Controls.Add(Me.lblDivYmB)
        Me.pnlConsChB.Controls.Add(Me.lblDivYpB)
        Me.pnlConsChB.Controls.Add(Me.lblMeasB)
        Me.pnlConsChB.Controls.Add(Me.lblItemMeasB)
        Me.pnlConsChB.Controls.Add(Me.lblDivYB)
        Me.pnlConsChB.Controls.Add(Me.lblItemChB)
        Me.pnlConsChB.Location = New System.Drawing.Point(0, 270)
        Me.pnlConsChB.Name = "pnlConsChB"
        Me.pnlConsChB.Size = New System.Drawing.Size(136, 106)
        Me.pnlConsChB.TabIndex = 3
        '
        'lblOfsYpB
        '
        Me.lblOfsYpB.AutoSize = True
        Me.lblOfsYpB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfsYpB.Location = New System.Drawing.Point(115, 5)
        Me.lblOfsYpB.Name = "lblOfsYpB"
        Me.lblOfsYpB.Size = New System.Drawing.Size(15, 13)
        Me.lblOfsYpB.TabIndex = 9
        Me.lblOfsYpB.Text = "^"
        '
        'lblOfsYmB
        '
        Me.lblOfsYmB.AutoSize = True
        Me.lblOfsYmB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfsYmB.Location = New System.Drawing.Point(95, 5)
        Me.lblOfsYmB.Name = "lblOfsYmB"
        Me.lblOfsYmB.Size = New System.Drawing.Size(12, 13)
        Me.lblOfsYmB.TabIndex = 8
        Me.lblOfsYmB.Text = "v"
        '
        'lblOfsXpB
        '
        Me.lblOfsXpB.AutoSize = True
        Me.lblOfsXpB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfsXpB.Location = New System.Drawing.Point(75, 5)
        Me.lblOfsXpB.Name = "lblOfsXpB"
        Me.lblOfsXpB.Size = New System.Drawing.Size(15, 13)
        Me.lblOfsXpB.TabIndex = 7
        Me.lblOfsXpB.Text = ">"
        '
        'lblOfsXmB
        '
        Me.lblOfsXmB.AutoSize = True
        Me.lblOfsXmB.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOfsXmB.Location = New System.Drawing.Point(55, 5)
        Me.lblOfsXmB.Name = "lblOfsXmB"
        Me.lblOfsXmB.Size = New System.Drawing.Size(15, 13)
        Me.lblOfsXmB.TabIndex = 6
        Me.lblOfsXmB.Text = "<"
        '
        'lblDivYmB
        '
        Me.lblDivYmB.AutoSize = True
        Me.lblDivYmB.Location = New System.Drawing.Point(95, 25)
        Me.lblDivYmB.Name = "lblDivYmB"
        Me.lblDivYmB.Size = New System.Drawing.Size(13, 15)
        Me.lblDivYmB.TabIndex = 2
        Me.lblDivYmB.Text = "v"
        '
        'lblDivYpB
        '
        Me.lblDivYpB.AutoSize = True
        Me.lblDivYpB.Location = New System.Drawing.Point(115, 25)
        Me.lblDivYpB.Name = "lblDivYpB"
        Me.lblDivYpB.Size = New System.Drawing.Size(15, 15)
        Me.lblDivYpB.TabIndex = 3
        Me.lblDivYpB.Text = "^"
        '
        'lblMeasB
        '
        Me.lblMeasB.AutoSize = True
        Me.lblMeasB.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblMeasB.Location = New System.Drawing.Point(75, 45)
        Me.lblMeasB.Name = "lblMeasB"
        Me.lblMeasB.Size = New System.Drawing.Size(28, 52)
        Me.lblMeasB.TabIndex = 5
        Me.lblMeasB.Text = "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0.00"
        '
        'lblItemMeasB
        '
        Me.lblItemMeasB.AutoSize = True
        Me.lblItemMeasB.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblItemMeasB.Location = New System.Drawing.Point(35, 45)
        Me.lblItemMeasB.Name = "lblItemMeasB"
        Me.lblItemMeasB.Size = New System.Drawing.Size(34, 52)
        Me.lblItemMeasB.TabIndex = 4
        Me.lblItemMeasB.Text = "Max :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Min :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Avg :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "p-p :"
        '
        'lblDivYB
        '
        Me.lblDivYB.AutoSize = True
        Me.lblDivYB.Location = New System.Drawing.Point(15, 25)
        Me.lblDivYB.Name = "lblDivYB"
        Me.lblDivYB.Size = New System.Drawing.Size(34, 15)
        Me.lblDivYB.TabIndex = 1
        Me.lblDivYB.Text = "y/div"
        '
        'lblItemChB
        '
        Me.lblItemChB.AutoSize = True
        Me.lblItemChB.Location = New System.Drawing.Point(2, 2)
        Me.lblItemChB.Name = "lblItemChB"
        Me.lblItemChB.Size = New System.Drawing.Size(34, 15)
        Me.lblItemChB.TabIndex = 0
        Me.lblItemChB.Text = "CH B"
        '
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 620)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(994, 22)
        Me.stsInfo.TabIndex = 14
        Me.stsInfo.Text = "StatusStrip1"
        '
        'pnlConsX
        '
        Me.pnlConsX.Controls.Add(Me.chkLogX)
        Me.pnlConsX.Controls.Add(Me.lblDivX)
        Me.pnlConsX.Controls.Add(Me.lblDivXm)
        Me.pnlConsX.Controls.Add(Me.lblDivXp)
        Me.pnlConsX.Location = New System.Drawing.Point(0, 120)
        Me.pnlConsX.Name = "pnlConsX"
        Me.pnlConsX.Size = New System.Drawing.Size(136, 46)
        Me.pnlConsX.TabIndex = 1
        '
        'chkLogX
        '
        Me.chkLogX.AutoSize = True
        Me.chkLogX.Location = New System.Drawing.Point(55, 25)
        Me.chkLogX.Name = "chkLogX"
        Me.chkLogX.Size = New System.Drawing.Size(76, 19)
        Me.chkLogX.TabIndex = 4
        Me.chkLogX.Text = "Log Scale"
        Me.chkLogX.UseVisualStyleBackColor = True
        '
        'lblDivX
        '
        Me.lblDivX.AutoSize = True
        Me.lblDivX.Location = New System.Drawing.Point(15, 5)
        Me.lblDivX.Name = "lblDivX"
        Me.lblDivX.Size = New System.Drawing.Size(33, 15)
        Me.lblDivX.TabIndex = 0
        Me.lblDivX.Text = "x/div"
        '
        'lblDivXm
        '
        Me.lblDivXm.AutoSize = True
        Me.lblDivXm.Location = New System.Drawing.Point(97, 5)
        Me.lblDivXm.Name = "lblDivXm"
        Me.lblDivXm.Size = New System.Drawing.Size(13, 15)
        Me.lblDivXm.TabIndex = 1
        Me.lblDivXm.Text = "v"
        '
        'lblDivXp
        '
        Me.lblDivXp.AutoSize = True
        Me.lblDivXp.Location = New System.Drawing.Point(115, 5)
        Me.lblDivXp.Name = "lblDivXp"
        Me.lblDivXp.Size = New System.Drawing.Size(15, 15)
        Me.lblDivXp.TabIndex = 2
        Me.lblDivXp.Text = "^"
        '
        'pnlCons
        '
        Me.pnlCons.Controls.Add(Me.pnlConsCurB)
        Me.pnlCons.Controls.Add(Me.pnlConsCurA)
        Me.pnlCons.Controls.Add(Me.pnlConsCur)
        Me.pnlCons.Controls.Add(Me.pnlConsChB)
        Me.pnlCons.Controls.Add(Me.pnlConsChA)
        Me.pnlCons.Controls.Add(Me.pnlConsX)
        Me.pnlCons.Controls.Add(Me.pnlConsPlot)
        Me.pnlCons.Location = New System.Drawing.Point(635, 0)
        Me.pnlCons.Name = "pnlCons"
        Me.pnlCons.Size = New System.Drawing.Size(140, 625)
        Me.pnlCons.TabIndex = 2
        '
        'pnlConsCurB
        '
        Me.pnlConsCurB.Controls.Add(Me.lblCurB)
        Me.pnlConsCurB.Controls.Add(Me.hsbCurB)
        Me.pnlConsCurB.Controls.Add(Me.lblItemCurChB)
        Me.pnlConsCurB.Location = New System.Drawing.Point(0, 505)
        Me.pnlConsCurB.Name = "pnlConsCurB"
        Me.pnlConsCurB.Size = New System.Drawing.Size(136, 101)
        Me.pnlConsCurB.TabIndex = 7
        '
        'lblItemCurChB
        '
        Me.lblItemCurChB.AutoSize = True
        Me.lblItemCurChB.Location = New System.Drawing.Point(2, 2)
        Me.lblItemCurChB.Name = "lblItemCurChB"
        Me.lblItemCurChB.Size = New System.Drawing.Size(34, 15)
        Me.lblItemCurChB.TabIndex = 0
        Me.lblItemCurChB.Text = "CH B"
        '
        'pnlConsCurA
        '
        Me.pnlConsCurA.Controls.Add(Me.lblCurA)
        Me.pnlConsCurA.Controls.Add(Me.hsbCurA)
        Me.pnlConsCurA.Controls.Add(Me.lblItemCurChA)
        Me.pnlConsCurA.Location = New System.Drawing.Point(0, 405)
        Me.pnlConsCurA.Name = "pnlConsCurA"
        Me.pnlConsCurA.Size = New System.Drawing.Size(136, 101)
        Me.pnlConsCurA.TabIndex = 6
        '
        'lblCurA
        '
        Me.lblCurA.AutoSize = True
        Me.lblCurA.Location = New System.Drawing.Point(10, 25)
        Me.lblCurA.Name = "lblCurA"
        Me.lblCurA.Size = New System.Drawing.Size(48, 15)
        Me.lblCurA.TabIndex = 1
        Me.lblCurA.Text = "Cursor0"
        '
        'hsbCurA
        '
        Me.hsbCurA.Location = New System.Drawing.Point(100, 5)
        Me.hsbCurA.Name = "hsbCurA"
        Me.hsbCurA.Size = New System.Drawing.Size(30, 15)
        Me.hsbCurA.TabIndex = 2
        '
        'lblItemCurChA
        '
        Me.lblItemCurChA.AutoSize = True
        Me.lblItemCurChA.Location = New System.Drawing.Point(2, 2)
        Me.lblItemCurChA.Name = "lblItemCurChA"
        Me.lblItemCurChA.Size = New System.Drawing.Size(35, 15)
        Me.lblItemCurChA.TabIndex = 0
        Me.lblItemCurChA.Text = "CH A"
        '
        'pnlConsCur
        '
        Me.pnlConsCur.Controls.Add(Me.chkCurEn)
        Me.pnlConsCur.Controls.Add(Me.chkCurSync)
        Me.pnlConsCur.Location = New System.Drawing.Point(0, 375)
        Me.pnlConsCur.Name = "pnlConsCur"
        Me.pnlConsCur.Size = New System.Drawing.Size(136, 31)
        Me.pnlConsCur.TabIndex = 5
        '
        'chkCurEn
        '
        Me.chkCurEn.AutoSize = True
        Me.chkCurEn.Location = New System.Drawing.Point(5, 5)
        Me.chkCurEn.Name = "chkCurEn"
        Me.chkCurEn.Size = New System.Drawing.Size(61, 19)
        Me.chkCurEn.TabIndex = 0
        Me.chkCurEn.Text = "Cursor"
        Me.chkCurEn.UseVisualStyleBackColor = True
        '
        'chkCurSync
        '
        Me.chkCurSync.AutoSize = True
        Me.chkCurSync.Location = New System.Drawing.Point(80, 5)
        Me.chkCurSync.Name = "chkCurSync"
        Me.chkCurSync.Size = New System.Drawing.Size(51, 19)
        Me.chkCurSync.TabIndex = 1
        Me.chkCurSync.Text = "Sync"
        Me.chkCurSync.UseVisualStyleBackColor = True
        '
        'pnlConsPlot
        '
        Me.pnlConsPlot.Controls.Add(Me.rbtPlotWave)
        Me.pnlConsPlot.Controls.Add(Me.rbtPlotOpen)
        Me.pnlConsPlot.Controls.Add(Me.rbtPlotSpectA)
        Me.pnlConsPlot.Controls.Add(Me.rbtPlotTrans)
        Me.pnlConsPlot.Controls.Add(Me.rbtPlotSpectB)
        Me.pnlConsPlot.Location = New System.Drawing.Point(0, 0)
        Me.pnlConsPlot.Name = "pnlConsPlot"
        Me.pnlConsPlot.Size = New System.Drawing.Size(136, 121)
        Me.pnlConsPlot.TabIndex = 0
        '
        'rbtPlotWave
        '
        Me.rbtPlotWave.AutoSize = True
        Me.rbtPlotWave.Location = New System.Drawing.Point(10, 5)
        Me.rbtPlotWave.Name = "rbtPlotWave"
        Me.rbtPlotWave.Size = New System.Drawing.Size(80, 19)
        Me.rbtPlotWave.TabIndex = 0
        Me.rbtPlotWave.TabStop = True
        Me.rbtPlotWave.Text = "Waveform"
        Me.rbtPlotWave.UseVisualStyleBackColor = True
        '
        'rbtPlotOpen
        '
        Me.rbtPlotOpen.AutoSize = True
        Me.rbtPlotOpen.Location = New System.Drawing.Point(10, 85)
        Me.rbtPlotOpen.Name = "rbtPlotOpen"
        Me.rbtPlotOpen.Size = New System.Drawing.Size(84, 19)
        Me.rbtPlotOpen.TabIndex = 4
        Me.rbtPlotOpen.TabStop = True
        Me.rbtPlotOpen.Text = "Open Loop"
        Me.rbtPlotOpen.UseVisualStyleBackColor = True
        '
        'rbtPlotSpectA
        '
        Me.rbtPlotSpectA.AutoSize = True
        Me.rbtPlotSpectA.Location = New System.Drawing.Point(10, 25)
        Me.rbtPlotSpectA.Name = "rbtPlotSpectA"
        Me.rbtPlotSpectA.Size = New System.Drawing.Size(107, 19)
        Me.rbtPlotSpectA.TabIndex = 1
        Me.rbtPlotSpectA.TabStop = True
        Me.rbtPlotSpectA.Text = "Spectrum CH A"
        Me.rbtPlotSpectA.UseVisualStyleBackColor = True
        '
        'rbtPlotTrans
        '
        Me.rbtPlotTrans.AutoSize = True
        Me.rbtPlotTrans.Location = New System.Drawing.Point(10, 65)
        Me.rbtPlotTrans.Name = "rbtPlotTrans"
        Me.rbtPlotTrans.Size = New System.Drawing.Size(91, 19)
        Me.rbtPlotTrans.TabIndex = 3
        Me.rbtPlotTrans.TabStop = True
        Me.rbtPlotTrans.Text = "Closed Loop"
        Me.rbtPlotTrans.UseVisualStyleBackColor = True
        '
        'rbtPlotSpectB
        '
        Me.rbtPlotSpectB.AutoSize = True
        Me.rbtPlotSpectB.Location = New System.Drawing.Point(10, 45)
        Me.rbtPlotSpectB.Name = "rbtPlotSpectB"
        Me.rbtPlotSpectB.Size = New System.Drawing.Size(106, 19)
        Me.rbtPlotSpectB.TabIndex = 2
        Me.rbtPlotSpectB.TabStop = True
        Me.rbtPlotSpectB.Text = "Spectrum CH B"
        Me.rbtPlotSpectB.UseVisualStyleBackColor = True
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(1249, 570)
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
        'gbxFftAmp
        '
        Me.gbxFftAmp.Controls.Add(Me.nudAmpGain)
        Me.gbxFftAmp.Controls.Add(Me.Label7)
        Me.gbxFftAmp.Controls.Add(Me.lblItemTestCtntValue)
        Me.gbxFftAmp.Controls.Add(Me.lblItemTestCtntAxis)
        Me.gbxFftAmp.Controls.Add(Me.cboAmpAxis)
        Me.gbxFftAmp.Controls.Add(Me.nudTestCrnt)
        Me.gbxFftAmp.Location = New System.Drawing.Point(790, 317)
        Me.gbxFftAmp.Name = "gbxFftAmp"
        Me.gbxFftAmp.Size = New System.Drawing.Size(188, 108)
        Me.gbxFftAmp.TabIndex = 15
        Me.gbxFftAmp.TabStop = False
        '
        'nudAmpGain
        '
        Me.nudAmpGain.Location = New System.Drawing.Point(110, 70)
        Me.nudAmpGain.Name = "nudAmpGain"
        Me.nudAmpGain.Size = New System.Drawing.Size(60, 23)
        Me.nudAmpGain.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 15)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Gain [%]"
        '
        'lblItemTestCtntValue
        '
        Me.lblItemTestCtntValue.AutoSize = True
        Me.lblItemTestCtntValue.Location = New System.Drawing.Point(10, 45)
        Me.lblItemTestCtntValue.Name = "lblItemTestCtntValue"
        Me.lblItemTestCtntValue.Size = New System.Drawing.Size(66, 15)
        Me.lblItemTestCtntValue.TabIndex = 3
        Me.lblItemTestCtntValue.Text = "Current [A]"
        '
        'lblItemTestCtntAxis
        '
        Me.lblItemTestCtntAxis.AutoSize = True
        Me.lblItemTestCtntAxis.Location = New System.Drawing.Point(10, 20)
        Me.lblItemTestCtntAxis.Name = "lblItemTestCtntAxis"
        Me.lblItemTestCtntAxis.Size = New System.Drawing.Size(28, 15)
        Me.lblItemTestCtntAxis.TabIndex = 2
        Me.lblItemTestCtntAxis.Text = "Axis"
        '
        'cboAmpAxis
        '
        Me.cboAmpAxis.FormattingEnabled = True
        Me.cboAmpAxis.Location = New System.Drawing.Point(110, 20)
        Me.cboAmpAxis.Name = "cboAmpAxis"
        Me.cboAmpAxis.Size = New System.Drawing.Size(60, 23)
        Me.cboAmpAxis.TabIndex = 1
        '
        'nudTestCrnt
        '
        Me.nudTestCrnt.Location = New System.Drawing.Point(110, 45)
        Me.nudTestCrnt.Name = "nudTestCrnt"
        Me.nudTestCrnt.Size = New System.Drawing.Size(60, 23)
        Me.nudTestCrnt.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(910, 550)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(67, 26)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Visible = False
        '
        'gbxFftFrqRes
        '
        Me.gbxFftFrqRes.Controls.Add(Me.nudFrGain)
        Me.gbxFftFrqRes.Controls.Add(Me.lblItemFrGain)
        Me.gbxFftFrqRes.Controls.Add(Me.lblItemFrPeriod)
        Me.gbxFftFrqRes.Controls.Add(Me.lblItemFrPkt)
        Me.gbxFftFrqRes.Controls.Add(Me.lblItemFrAxis)
        Me.gbxFftFrqRes.Controls.Add(Me.lblItemFrFrqRes)
        Me.gbxFftFrqRes.Controls.Add(Me.lblFrFrqRes)
        Me.gbxFftFrqRes.Controls.Add(Me.lblFrFqrRange)
        Me.gbxFftFrqRes.Controls.Add(Me.lblItemFrFrqMax)
        Me.gbxFftFrqRes.Controls.Add(Me.nudFrPeriod)
        Me.gbxFftFrqRes.Controls.Add(Me.cboFrPkt)
        Me.gbxFftFrqRes.Controls.Add(Me.cboFrAxis)
        Me.gbxFftFrqRes.Location = New System.Drawing.Point(790, 5)
        Me.gbxFftFrqRes.Name = "gbxFftFrqRes"
        Me.gbxFftFrqRes.Size = New System.Drawing.Size(185, 186)
        Me.gbxFftFrqRes.TabIndex = 17
        Me.gbxFftFrqRes.TabStop = False
        '
        'nudFrGain
        '
        Me.nudFrGain.Location = New System.Drawing.Point(110, 100)
        Me.nudFrGain.Name = "nudFrGain"
        Me.nudFrGain.Size = New System.Drawing.Size(60, 23)
        Me.nudFrGain.TabIndex = 11
        '
        'lblItemFrGain
        '
        Me.lblItemFrGain.AutoSize = True
        Me.lblItemFrGain.Location = New System.Drawing.Point(10, 100)
        Me.lblItemFrGain.Name = "lblItemFrGain"
        Me.lblItemFrGain.Size = New System.Drawing.Size(52, 15)
        Me.lblItemFrGain.TabIndex = 10
        Me.lblItemFrGain.Text = "Gain [%]"
        '
        'lblItemFrPeriod
        '
        Me.lblItemFrPeriod.AutoSize = True
        Me.lblItemFrPeriod.Location = New System.Drawing.Point(10, 75)
        Me.lblItemFrPeriod.Name = "lblItemFrPeriod"
        Me.lblItemFrPeriod.Size = New System.Drawing.Size(41, 15)
        Me.lblItemFrPeriod.TabIndex = 9
        Me.lblItemFrPeriod.Text = "Period"
        '
        'lblItemFrPkt
        '
        Me.lblItemFrPkt.AutoSize = True
        Me.lblItemFrPkt.Location = New System.Drawing.Point(10, 50)
        Me.lblItemFrPkt.Name = "lblItemFrPkt"
        Me.lblItemFrPkt.Size = New System.Drawing.Size(42, 15)
        Me.lblItemFrPkt.TabIndex = 8
        Me.lblItemFrPkt.Text = "Packet"
        '
        'lblItemFrAxis
        '
        Me.lblItemFrAxis.AutoSize = True
        Me.lblItemFrAxis.Location = New System.Drawing.Point(10, 25)
        Me.lblItemFrAxis.Name = "lblItemFrAxis"
        Me.lblItemFrAxis.Size = New System.Drawing.Size(28, 15)
        Me.lblItemFrAxis.TabIndex = 7
        Me.lblItemFrAxis.Text = "Axis"
        '
        'lblItemFrFrqRes
        '
        Me.lblItemFrFrqRes.AutoSize = True
        Me.lblItemFrFrqRes.Location = New System.Drawing.Point(10, 150)
        Me.lblItemFrFrqRes.Name = "lblItemFrFrqRes"
        Me.lblItemFrFrqRes.Size = New System.Drawing.Size(88, 15)
        Me.lblItemFrFrqRes.TabIndex = 6
        Me.lblItemFrFrqRes.Text = "Resolution [Hz]"
        '
        'lblFrFrqRes
        '
        Me.lblFrFrqRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFrFrqRes.Location = New System.Drawing.Point(110, 150)
        Me.lblFrFrqRes.Name = "lblFrFrqRes"
        Me.lblFrFrqRes.Size = New System.Drawing.Size(60, 23)
        Me.lblFrFrqRes.TabIndex = 5
        '
        'lblFrFqrRange
        '
        Me.lblFrFqrRange.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFrFqrRange.Location = New System.Drawing.Point(110, 125)
        Me.lblFrFqrRange.Name = "lblFrFqrRange"
        Me.lblFrFqrRange.Size = New System.Drawing.Size(60, 23)
        Me.lblFrFqrRange.TabIndex = 4
        '
        'lblItemFrFrqMax
        '
        Me.lblItemFrFrqMax.AutoSize = True
        Me.lblItemFrFrqMax.Location = New System.Drawing.Point(10, 125)
        Me.lblItemFrFrqMax.Name = "lblItemFrFrqMax"
        Me.lblItemFrFrqMax.Size = New System.Drawing.Size(86, 15)
        Me.lblItemFrFrqMax.TabIndex = 3
        Me.lblItemFrFrqMax.Text = "Maximum [Hz]"
        '
        'nudFrPeriod
        '
        Me.nudFrPeriod.Location = New System.Drawing.Point(110, 75)
        Me.nudFrPeriod.Name = "nudFrPeriod"
        Me.nudFrPeriod.Size = New System.Drawing.Size(60, 23)
        Me.nudFrPeriod.TabIndex = 2
        '
        'cboFrPkt
        '
        Me.cboFrPkt.FormattingEnabled = True
        Me.cboFrPkt.Location = New System.Drawing.Point(110, 50)
        Me.cboFrPkt.Name = "cboFrPkt"
        Me.cboFrPkt.Size = New System.Drawing.Size(60, 23)
        Me.cboFrPkt.TabIndex = 1
        '
        'cboFrAxis
        '
        Me.cboFrAxis.FormattingEnabled = True
        Me.cboFrAxis.Location = New System.Drawing.Point(110, 25)
        Me.cboFrAxis.Name = "cboFrAxis"
        Me.cboFrAxis.Size = New System.Drawing.Size(60, 23)
        Me.cboFrAxis.TabIndex = 0
        '
        'rbtFftFrqRes
        '
        Me.rbtFftFrqRes.AutoSize = True
        Me.rbtFftFrqRes.Location = New System.Drawing.Point(800, 5)
        Me.rbtFftFrqRes.Name = "rbtFftFrqRes"
        Me.rbtFftFrqRes.Size = New System.Drawing.Size(133, 19)
        Me.rbtFftFrqRes.TabIndex = 18
        Me.rbtFftFrqRes.TabStop = True
        Me.rbtFftFrqRes.Text = "Frequency Response"
        Me.rbtFftFrqRes.UseVisualStyleBackColor = True
        '
        'gbxFftMr
        '
        Me.gbxFftMr.Controls.Add(Me.nudMrCycle)
        Me.gbxFftMr.Controls.Add(Me.Label3)
        Me.gbxFftMr.Controls.Add(Me.nudMrGain)
        Me.gbxFftMr.Controls.Add(Me.Label2)
        Me.gbxFftMr.Controls.Add(Me.cboMrAxis)
        Me.gbxFftMr.Controls.Add(Me.Label1)
        Me.gbxFftMr.Location = New System.Drawing.Point(790, 435)
        Me.gbxFftMr.Name = "gbxFftMr"
        Me.gbxFftMr.Size = New System.Drawing.Size(185, 110)
        Me.gbxFftMr.TabIndex = 19
        Me.gbxFftMr.TabStop = False
        '
        'nudMrCycle
        '
        Me.nudMrCycle.Location = New System.Drawing.Point(110, 75)
        Me.nudMrCycle.Name = "nudMrCycle"
        Me.nudMrCycle.Size = New System.Drawing.Size(60, 23)
        Me.nudMrCycle.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 15)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Cycle [s]"
        '
        'nudMrGain
        '
        Me.nudMrGain.Location = New System.Drawing.Point(110, 50)
        Me.nudMrGain.Name = "nudMrGain"
        Me.nudMrGain.Size = New System.Drawing.Size(60, 23)
        Me.nudMrGain.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Gain [%]"
        '
        'cboMrAxis
        '
        Me.cboMrAxis.FormattingEnabled = True
        Me.cboMrAxis.Location = New System.Drawing.Point(110, 25)
        Me.cboMrAxis.Name = "cboMrAxis"
        Me.cboMrAxis.Size = New System.Drawing.Size(60, 23)
        Me.cboMrAxis.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Axis"
        '
        'rbtFftMr
        '
        Me.rbtFftMr.AutoSize = True
        Me.rbtFftMr.Location = New System.Drawing.Point(800, 435)
        Me.rbtFftMr.Name = "rbtFftMr"
        Me.rbtFftMr.Size = New System.Drawing.Size(107, 19)
        Me.rbtFftMr.TabIndex = 20
        Me.rbtFftMr.TabStop = True
        Me.rbtFftMr.Text = "Movable Range"
        Me.rbtFftMr.UseVisualStyleBackColor = True
        '
        'gbxFftCtrl
        '
        Me.gbxFftCtrl.Controls.Add(Me.nudClFrq)
        Me.gbxFftCtrl.Controls.Add(Me.Label4)
        Me.gbxFftCtrl.Controls.Add(Me.nudClGain)
        Me.gbxFftCtrl.Controls.Add(Me.Label5)
        Me.gbxFftCtrl.Controls.Add(Me.cboClAxis)
        Me.gbxFftCtrl.Controls.Add(Me.Label6)
        Me.gbxFftCtrl.Location = New System.Drawing.Point(790, 197)
        Me.gbxFftCtrl.Name = "gbxFftCtrl"
        Me.gbxFftCtrl.Size = New System.Drawing.Size(185, 110)
        Me.gbxFftCtrl.TabIndex = 21
        Me.gbxFftCtrl.TabStop = False
        '
        'nudClFrq
        '
        Me.nudClFrq.Location = New System.Drawing.Point(110, 75)
        Me.nudClFrq.Name = "nudClFrq"
        Me.nudClFrq.Size = New System.Drawing.Size(60, 23)
        Me.nudClFrq.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Frequency [Hz]"
        '
        'nudClGain
        '
        Me.nudClGain.Location = New System.Drawing.Point(110, 50)
        Me.nudClGain.Name = "nudClGain"
        Me.nudClGain.Size = New System.Drawing.Size(60, 23)
        Me.nudClGain.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Gain [%]"
        '
        'cboClAxis
        '
        Me.cboClAxis.FormattingEnabled = True
        Me.cboClAxis.Location = New System.Drawing.Point(110, 25)
        Me.cboClAxis.Name = "cboClAxis"
        Me.cboClAxis.Size = New System.Drawing.Size(60, 23)
        Me.cboClAxis.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 15)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Axis"
        '
        'rbtFftCtrl
        '
        Me.rbtFftCtrl.AutoSize = True
        Me.rbtFftCtrl.Location = New System.Drawing.Point(800, 197)
        Me.rbtFftCtrl.Name = "rbtFftCtrl"
        Me.rbtFftCtrl.Size = New System.Drawing.Size(95, 19)
        Me.rbtFftCtrl.TabIndex = 22
        Me.rbtFftCtrl.TabStop = True
        Me.rbtFftCtrl.Text = "Control Loop"
        Me.rbtFftCtrl.UseVisualStyleBackColor = True
        '
        'rbtFftAmp
        '
        Me.rbtFftAmp.AutoSize = True
        Me.rbtFftAmp.Location = New System.Drawing.Point(800, 317)
        Me.rbtFftAmp.Name = "rbtFftAmp"
        Me.rbtFftAmp.Size = New System.Drawing.Size(51, 19)
        Me.rbtFftAmp.TabIndex = 23
        Me.rbtFftAmp.TabStop = True
        Me.rbtFftAmp.Text = "AMP"
        Me.rbtFftAmp.UseVisualStyleBackColor = True
        '
        'frm89AmbScopefft
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 642)
        Me.Controls.Add(Me.rbtFftAmp)
        Me.Controls.Add(Me.rbtFftCtrl)
        Me.Controls.Add(Me.gbxFftCtrl)
        Me.Controls.Add(Me.rbtFftMr)
        Me.Controls.Add(Me.gbxFftMr)
        Me.Controls.Add(Me.rbtFftFrqRes)
        Me.Controls.Add(Me.gbxFftFrqRes)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.gbxFftAmp)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.pnlCons)
        Me.Controls.Add(Me.pnlPlot)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.gbxConf)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89AmbScopefft"
        Me.Text = "frm89AmbScopeFFT"
        Me.gbxConf.ResumeLayout(False)
        CType(Me.picPlot0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConsChA.ResumeLayout(False)
        Me.pnlConsChA.PerformLayout()
        Me.pnlPlot.ResumeLayout(False)
        Me.pnlPlot.PerformLayout()
        CType(Me.picPlot1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConsChB.ResumeLayout(False)
        Me.pnlConsChB.PerformLayout()
        Me.pnlConsX.ResumeLayout(False)
        Me.pnlConsX.PerformLayout()
        Me.pnlCons.ResumeLayout(False)
        Me.pnlConsCurB.ResumeLayout(False)
        Me.pnlConsCurB.PerformLayout()
        Me.pnlConsCurA.ResumeLayout(False)
        Me.pnlConsCurA.PerformLayout()
        Me.pnlConsCur.ResumeLayout(False)
        Me.pnlConsCur.PerformLayout()
        Me.pnlConsPlot.ResumeLayout(False)
        Me.pnlConsPlot.PerformLayout()
        Me.gbxQuit.ResumeLayout(False)
        Me.gbxFftAmp.ResumeLayout(False)
        Me.gbxFftAmp.PerformLayout()
        CType(Me.nudAmpGain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTestCrnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxFftFrqRes.ResumeLayout(False)
        Me.gbxFftFrqRes.PerformLayout()
        CType(Me.nudFrGain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFrPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxFftMr.ResumeLayout(False)
        Me.gbxFftMr.PerformLayout()
        CType(Me.nudMrCycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMrGain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxFftCtrl.ResumeLayout(False)
        Me.gbxFftCtrl.PerformLayout()
        CType(Me.nudClFrq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudClGain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

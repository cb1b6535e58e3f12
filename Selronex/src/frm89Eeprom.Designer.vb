Partial Class frm89Eeprom
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.dgvMap0 = New System.Windows.Forms.DataGridView()
        Me.dgvMap1 = New System.Windows.Forms.DataGridView()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnReadAll = New System.Windows.Forms.Button()
        Me.btnWrite0 = New System.Windows.Forms.Button()
        Me.btnRead0 = New System.Windows.Forms.Button()
        Me.lblItemDec0 = New System.Windows.Forms.Label()
        Me.lblItemHex0 = New System.Windows.Forms.Label()
        Me.lblItemAddr0 = New System.Windows.Forms.Label()
        Me.tbcMap = New System.Windows.Forms.TabControl()
        Me.gbxEdit0 = New System.Windows.Forms.GroupBox()
        Me.chkAddrLock0 = New System.Windows.Forms.CheckBox()
        Me.nudDec0 = New System.Windows.Forms.NumericUpDown()
        Me.rbtEdit0 = New System.Windows.Forms.RadioButton()
        Me.gbxEdit1 = New System.Windows.Forms.GroupBox()
        Me.chkAddrLock1 = New System.Windows.Forms.CheckBox()
        Me.nudDec1 = New System.Windows.Forms.NumericUpDown()
        Me.btnWrite1 = New System.Windows.Forms.Button()
        Me.btnRead1 = New System.Windows.Forms.Button()
        Me.lblItemDec1 = New System.Windows.Forms.Label()
        Me.lblItemAddr1 = New System.Windows.Forms.Label()
        Me.lblItemHex1 = New System.Windows.Forms.Label()
        Me.rbtEdit1 = New System.Windows.Forms.RadioButton()
        Me.gbxEdit2 = New System.Windows.Forms.GroupBox()
        Me.chkAddrLock2 = New System.Windows.Forms.CheckBox()
        Me.nudDec2 = New System.Windows.Forms.NumericUpDown()
        Me.btnWrite2 = New System.Windows.Forms.Button()
        Me.btnRead2 = New System.Windows.Forms.Button()
        Me.lblItemDec2 = New System.Windows.Forms.Label()
        Me.lblItemAddr2 = New System.Windows.Forms.Label()
        Me.lblItemHex2 = New System.Windows.Forms.Label()
        Me.rbtEdit2 = New System.Windows.Forms.RadioButton()
        Me.gbxSum = New System.Windows.Forms.GroupBox()
        Me.lblSumCalc1 = New System.Windows.Forms.Label()
        Me.lblSumEep1 = New System.Windows.Forms.Label()
        Me.lblItemSumAddr1 = New System.Windows.Forms.Label()
        Me.lblSumCalc0 = New System.Windows.Forms.Label()
        Me.lblSumEep0 = New System.Windows.Forms.Label()
        Me.lblItemSumAddr0 = New System.Windows.Forms.Label()
        Me.lblItemSumCalc = New System.Windows.Forms.Label()
        Me.lblItemSumEep = New System.Windows.Forms.Label()
        Me.btnCalcSum = New System.Windows.Forms.Button()
        Me.lblSumManu1 = New System.Windows.Forms.Label()
        Me.lblSumManu0 = New System.Windows.Forms.Label()
        Me.btnWriteSum1 = New System.Windows.Forms.Button()
        Me.btnReadSum1 = New System.Windows.Forms.Button()
        Me.btnWriteSum0 = New System.Windows.Forms.Button()
        Me.btnReadSum0 = New System.Windows.Forms.Button()
        Me.btnTabFirst = New System.Windows.Forms.Button()
        Me.btnTabLast = New System.Windows.Forms.Button()
        CType(Me.dgvMap0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvMap1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.gbxEdit0.SuspendLayout()
        CType(Me.nudDec0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxEdit1.SuspendLayout()
        CType(Me.nudDec1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxEdit2.SuspendLayout()
        CType(Me.nudDec2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxSum.SuspendLayout()
        Me.SuspendLayout()
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Location = New System.Drawing.Point(0, 630)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Padding = New System.Windows.Forms.Padding(1, 0, 12, 0)
        Me.stsInfo.Size = New System.Drawing.Size(1134, 22)
        Me.stsInfo.TabIndex = 12
        Me.stsInfo.Text = "StatusStrip1"
        '
        'dgvMap0
        '
        Me.dgvMap0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMap0.Location = New System.Drawing.Point(5, 25)
        Me.dgvMap0.Name = "dgvMap0"
        Me.dgvMap0.RowTemplate.Height = 21
        Me.dgvMap0.Size = New System.Drawing.Size(458, 600)
        Me.dgvMap0.TabIndex = 2
        '
        'dgvMap1
        '
        Me.dgvMap1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMap1.Location = New System.Drawing.Point(460, 25)
        Me.dgvMap1.Name = "dgvMap1"
        Me.dgvMap1.RowTemplate.Height = 21
        Me.dgvMap1.Size = New System.Drawing.Size(458, 600)
        Me.dgvMap1.TabIndex = 3
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(969, 0)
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
        'btnReadAll
        '
        Me.btnReadAll.Location = New System.Drawing.Point(1045, 10)
        Me.btnReadAll.Name = "btnReadAll"
        Me.btnReadAll.Size = New System.Drawing.Size(75, 30)
        Me.btnReadAll.TabIndex = 4
        Me.btnReadAll.Text = "&Update"
        Me.btnReadAll.UseVisualStyleBackColor = True
        '
        'btnWrite0
        '
        Me.btnWrite0.Location = New System.Drawing.Point(115, 67)
        Me.btnWrite0.Name = "btnWrite0"
        Me.btnWrite0.Size = New System.Drawing.Size(75, 30)
        Me.btnWrite0.TabIndex = 8
        Me.btnWrite0.Text = "&Write"
        Me.btnWrite0.UseVisualStyleBackColor = True
        '
        'btnRead0
        '
        Me.btnRead0.Location = New System.Drawing.Point(115, 25)
        Me.btnRead0.Name = "btnRead0"
        Me.btnRead0.Size = New System.Drawing.Size(75, 30)
        Me.btnRead0.TabIndex = 7
        Me.btnRead0.Text = "&Read"
        Me.btnRead0.UseVisualStyleBackColor = True
        '
        'lblItemDec0
        '
        Me.lblItemDec0.AutoSize = True
        Me.lblItemDec0.Location = New System.Drawing.Point(5, 78)
        Me.lblItemDec0.Name = "lblItemDec0"
        Me.lblItemDec0.Size = New System.Drawing.Size(26, 13)
        Me.lblItemDec0.TabIndex = 5
        Me.lblItemDec0.Text = "Dec"
        '
        'lblItemHex0
        '
        Me.lblItemHex0.AutoSize = True
        Me.lblItemHex0.Location = New System.Drawing.Point(5, 53)
        Me.lblItemHex0.Name = "lblItemHex0"
        Me.lblItemHex0.Size = New System.Drawing.Size(26, 13)
        Me.lblItemHex0.TabIndex = 3
        Me.lblItemHex0.Text = "Hex"
        '
        'lblItemAddr0
        '
        Me.lblItemAddr0.AutoSize = True
        Me.lblItemAddr0.Location = New System.Drawing.Point(5, 28)
        Me.lblItemAddr0.Name = "lblItemAddr0"
        Me.lblItemAddr0.Size = New System.Drawing.Size(32, 13)
        Me.lblItemAddr0.TabIndex = 1
        Me.lblItemAddr0.Text = "Addr"
        '
        'tbcMap
        '
        Me.tbcMap.Location = New System.Drawing.Point(0, 0)
        Me.tbcMap.Name = "tbcMap"
        Me.tbcMap.SelectedIndex = 0
        Me.tbcMap.Size = New System.Drawing.Size(925, 630)
        Me.tbcMap.TabIndex = 1
        '
        'gbxEdit0
        '
        Me.gbxEdit0.Controls.Add(Me.chkAddrLock0)
        Me.gbxEdit0.Controls.Add(Me.nudDec0)
        Me.gbxEdit0.Controls.Add(Me.btnWrite0)
        Me.gbxEdit0.Controls.Add(Me.btnRead0)
        Me.gbxEdit0.Controls.Add(Me.lblItemDec0)
        Me.gbxEdit0.Controls.Add(Me.lblItemAddr0)
        Me.gbxEdit0.Controls.Add(Me.lblItemHex0)
        Me.gbxEdit0.Location = New System.Drawing.Point(930, 50)
        Me.gbxEdit0.Name = "gbxEdit0"
        Me.gbxEdit0.Size = New System.Drawing.Size(200, 110)
        Me.gbxEdit0.TabIndex = 6
        Me.gbxEdit0.TabStop = False
        '
        'chkAddrLock0
        '
        Me.chkAddrLock0.AutoSize = True
        Me.chkAddrLock0.Location = New System.Drawing.Point(100, 0)
        Me.chkAddrLock0.Name = "chkAddrLock0"
        Me.chkAddrLock0.Size = New System.Drawing.Size(93, 17)
        Me.chkAddrLock0.TabIndex = 0
        Me.chkAddrLock0.Text = "Address &Lock"
        Me.chkAddrLock0.UseVisualStyleBackColor = True
        '
        'nudDec0
        '
        Me.nudDec0.Location = New System.Drawing.Point(40, 75)
        Me.nudDec0.Name = "nudDec0"
        Me.nudDec0.Size = New System.Drawing.Size(75, 22)
        Me.nudDec0.TabIndex = 6
        '
        'rbtEdit0
        '
        Me.rbtEdit0.AutoSize = True
        Me.rbtEdit0.Location = New System.Drawing.Point(940, 50)
        Me.rbtEdit0.Name = "rbtEdit0"
        Me.rbtEdit0.Size = New System.Drawing.Size(54, 17)
        Me.rbtEdit0.TabIndex = 5
        Me.rbtEdit0.TabStop = True
        Me.rbtEdit0.Text = "Edit &1"
        Me.rbtEdit0.UseVisualStyleBackColor = True
        '
        'gbxEdit1
        '
        Me.gbxEdit1.Controls.Add(Me.chkAddrLock1)
        Me.gbxEdit1.Controls.Add(Me.nudDec1)
        Me.gbxEdit1.Controls.Add(Me.btnWrite1)
        Me.gbxEdit1.Controls.Add(Me.btnRead1)
        Me.gbxEdit1.Controls.Add(Me.lblItemDec1)
        Me.gbxEdit1.Controls.Add(Me.lblItemAddr1)
        Me.gbxEdit1.Controls.Add(Me.lblItemHex1)
        Me.gbxEdit1.Location = New System.Drawing.Point(930, 170)
        Me.gbxEdit1.Name = "gbxEdit1"
        Me.gbxEdit1.Size = New System.Drawing.Size(200, 110)
        Me.gbxEdit1.TabIndex = 8
        Me.gbxEdit1.TabStop = False
        '
        'chkAddrLock1
        '
        Me.chkAddrLock1.AutoSize = True
        Me.chkAddrLock1.Location = New System.Drawing.Point(100, 0)
        Me.chkAddrLock1.Name = "chkAddrLock1"
        Me.chkAddrLock1.Size = New System.Drawing.Size(93, 17)
        Me.chkAddrLock1.TabIndex = 0
        Me.chkAddrLock1.Text = "Address &Lock"
        Me.chkAddrLock1.UseVisualStyleBackColor = True
        '
        'nudDec1
        '
        Me.nudDec1.Location = New System.Drawing.Point(40, 75)
        Me.nudDec1.Name = "nudDec1"
        Me.nudDec1.Size = New System.Drawing.Size(75, 22)
        Me.nudDec1.TabIndex = 6
        '
        'btnWrite1
        '
        Me.btnWrite1.Location = New System.Drawing.Point(115, 67)
        Me.btnWrite1.Name = "btnWrite1"
        Me.btnWrite1.Size = New System.Drawing.Size(75, 30)
        Me.btnWrite1.TabIndex = 8
        Me.btnWrite1.Text = "&Write"
        Me.btnWrite1.UseVisualStyleBackColor = True
        '
        'btnRead1
        '
        Me.btnRead1.Location = New System.Drawing.Point(115, 25)
        Me.btnRead1.Name = "btnRead1"
        Me.btnRead1.Size = New System.Drawing.Size(75, 30)
        Me.btnRead1.TabIndex = 7
        Me.btnRead1.Text = "&Read"
        Me.btnRead1.UseVisualStyleBackColor = True
        '
        'lblItemDec1
        '
        Me.lblItemDec1.AutoSize = True
        Me.lblItemDec1.Location = New System.Drawing.Point(5, 78)
        Me.lblItemDec1.Name = "lblItemDec1"
        Me.lblItemDec1.Size = New System.Drawing.Size(26, 13)
        Me.lblItemDec1.TabIndex = 5
        Me.lblItemDec1.Text = "Dec"
        '
        'lblItemAddr1
        '
        Me.lblItemAddr1.AutoSize = True
        Me.lblItemAddr1.Location = New System.Drawing.Point(5, 28)
        Me.lblItemAddr1.Name = "lblItemAddr1"
        Me.lblItemAddr1.Size = New System.Drawing.Size(32, 13)
        Me.lblItemAddr1.TabIndex = 1
        Me.lblItemAddr1.Text = "Addr"
        '
        'lblItemHex1
        '
        Me.lblItemHex1.AutoSize = True
        Me.lblItemHex1.Location = New System.Drawing.Point(5, 53)
        Me.lblItemHex1.Name = "lblItemHex1"
        Me.lblItemHex1.Size = New System.Drawing.Size(26, 13)
        Me.lblItemHex1.TabIndex = 3
        Me.lblItemHex1.Text = "Hex"
        '
        'rbtEdit1
        '
        Me.rbtEdit1.AutoSize = True
        Me.rbtEdit1.Location = New System.Drawing.Point(940, 170)
        Me.rbtEdit1.Name = "rbtEdit1"
        Me.rbtEdit1.Size = New System.Drawing.Size(54, 17)
        Me.rbtEdit1.TabIndex = 7
        Me.rbtEdit1.TabStop = True
        Me.rbtEdit1.Text = "Edit &2"
        Me.rbtEdit1.UseVisualStyleBackColor = True
        '
        'gbxEdit2
        '
        Me.gbxEdit2.Controls.Add(Me.chkAddrLock2)
        Me.gbxEdit2.Controls.Add(Me.nudDec2)
        Me.gbxEdit2.Controls.Add(Me.btnWrite2)
        Me.gbxEdit2.Controls.Add(Me.btnRead2)
        Me.gbxEdit2.Controls.Add(Me.lblItemDec2)
        Me.gbxEdit2.Controls.Add(Me.lblItemAddr2)
        Me.gbxEdit2.Controls.Add(Me.lblItemHex2)
        Me.gbxEdit2.Location = New System.Drawing.Point(930, 290)
        Me.gbxEdit2.Name = "gbxEdit2"
        Me.gbxEdit2.Size = New System.Drawing.Size(200, 110)
        Me.gbxEdit2.TabIndex = 10
        Me.gbxEdit2.TabStop = False
        '
        'chkAddrLock2
        '
        Me.chkAddrLock2.AutoSize = True
        Me.chkAddrLock2.Location = New System.Drawing.Point(100, 0)
        Me.chkAddrLock2.Name = "chkAddrLock2"
        Me.chkAddrLock2.Size = New System.Drawing.Size(93, 17)
        Me.chkAddrLock2.TabIndex = 0
        Me.chkAddrLock2.Text = "Address &Lock"
        Me.chkAddrLock2.UseVisualStyleBackColor = True
        '
        'nudDec2
        '
        Me.nudDec2.Location = New System.Drawing.Point(40, 75)
        Me.nudDec2.Name = "nudDec2"
        Me.nudDec2.Size = New System.Drawing.Size(75, 22)
        Me.nudDec2.TabIndex = 6
        '
        'btnWrite2
        '
        Me.btnWrite2.Location = New System.Drawing.Point(115, 67)
        Me.btnWrite2.Name = "btnWrite2"
        Me.btnWrite2.Size = New System.Drawing.Size(75, 30)
        Me.btnWrite2.TabIndex = 8
        Me.btnWrite2.Text = "&Write"
        Me.btnWrite2.UseVisualStyleBackColor = True
        '
        'btnRead2
        '
        Me.btnRead2.Location = New System.Drawing.Point(115, 25)
        Me.btnRead2.Name = "btnRead2"
        Me.btnRead2.Size = New System.Drawing.Size(75, 30)
        Me.btnRead2.TabIndex = 7
        Me.btnRead2.Text = "&Read"
        Me.btnRead2.UseVisualStyleBackColor = True
        '
        'lblItemDec2
        '
        Me.lblItemDec2.AutoSize = True
        Me.lblItemDec2.Location = New System.Drawing.Point(5, 78)
        Me.lblItemDec2.Name = "lblItemDec2"
        Me.lblItemDec2.Size = New System.Drawing.Size(26, 13)
        Me.lblItemDec2.TabIndex = 5
        Me.lblItemDec2.Text = "Dec"
        '
        'lblItemAddr2
        '
        Me.lblItemAddr2.AutoSize = True
        Me.lblItemAddr2.Location = New System.Drawing.Point(5, 28)
        Me.lblItemAddr2.Name = "lblItemAddr2"
        Me.lblItemAddr2.Size = New System.Drawing.Size(32, 13)
        Me.lblItemAddr2.TabIndex = 1
        Me.lblItemAddr2.Text = "Addr"
        '
        'lblItemHex2
        '
        Me.lblItemHex2.AutoSize = True
        Me.lblItemHex2.Location = New System.Drawing.Point(5, 53)
        Me.lblItemHex2.Name = "lblItemHex2"
        Me.lblItemHex2.Size = New System.Drawing.Size(26, 13)
        Me.lblItemHex2.TabIndex = 3
        Me.lblItemHex2.Text = "Hex"
        '
        'rbtEdit2
        '
        Me.rbtEdit2.AutoSize = True
        Me.rbtEdit2.Location = New System.Drawing.Point(940, 290)
        Me.rbtEdit2.Name = "rbtEdit2"
        Me.rbtEdit2.Size = New System.Drawing.Size(54, 17)
        Me.rbtEdit2.TabIndex = 9
        Me.rbtEdit2.TabStop = True
        Me.rbtEdit2.Text = "Edit &3"
        Me.rbtEdit2.UseVisualStyleBackColor = True
        '
        'gbxSum
        '
        Me.gbxSum.Controls.Add(Me.lblSumCalc1)
        Me.gbxSum.Controls.Add(Me.lblSumEep1)
        Me.gbxSum.Controls.Add(Me.lblItemSumAddr1)
        Me.gbxSum.Controls.Add(Me.lblSumCalc0)
        Me.gbxSum.Controls.Add(Me.lblSumEep0)
        Me.gbxSum.Controls.Add(Me.lblItemSumAddr0)
        Me.gbxSum.Controls.Add(Me.lblItemSumCalc)
        Me.gbxSum.Controls.Add(Me.lblItemSumEep)
        Me.gbxSum.Controls.Add(Me.btnCalcSum)
        Me.gbxSum.Controls.Add(Me.lblSumManu1)
        Me.gbxSum.Controls.Add(Me.lblSumManu0)
        Me.gbxSum.Controls.Add(Me.btnWriteSum1)
        Me.gbxSum.Controls.Add(Me.btnReadSum1)
        Me.gbxSum.Controls.Add(Me.btnWriteSum0)
        Me.gbxSum.Controls.Add(Me.btnReadSum0)
        Me.gbxSum.Location = New System.Drawing.Point(930, 450)
        Me.gbxSum.Name = "gbxSum"
        Me.gbxSum.Size = New System.Drawing.Size(200, 175)
        Me.gbxSum.TabIndex = 11
        Me.gbxSum.TabStop = False
        Me.gbxSum.Text = "Check&sum"
        '
        'lblSumCalc1
        '
        Me.lblSumCalc1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumCalc1.Location = New System.Drawing.Point(115, 55)
        Me.lblSumCalc1.Name = "lblSumCalc1"
        Me.lblSumCalc1.Size = New System.Drawing.Size(70, 20)
        Me.lblSumCalc1.TabIndex = 12
        '
        'lblSumEep1
        '
        Me.lblSumEep1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumEep1.Location = New System.Drawing.Point(115, 35)
        Me.lblSumEep1.Name = "lblSumEep1"
        Me.lblSumEep1.Size = New System.Drawing.Size(70, 20)
        Me.lblSumEep1.TabIndex = 6
        '
        'lblItemSumAddr1
        '
        Me.lblItemSumAddr1.AutoSize = True
        Me.lblItemSumAddr1.Location = New System.Drawing.Point(115, 20)
        Me.lblItemSumAddr1.Name = "lblItemSumAddr1"
        Me.lblItemSumAddr1.Size = New System.Drawing.Size(70, 13)
        Me.lblItemSumAddr1.TabIndex = 1
        Me.lblItemSumAddr1.Text = "0x0200-03FF"
        '
        'lblSumCalc0
        '
        Me.lblSumCalc0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumCalc0.Location = New System.Drawing.Point(40, 55)
        Me.lblSumCalc0.Name = "lblSumCalc0"
        Me.lblSumCalc0.Size = New System.Drawing.Size(70, 20)
        Me.lblSumCalc0.TabIndex = 11
        '
        'lblSumEep0
        '
        Me.lblSumEep0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumEep0.Location = New System.Drawing.Point(40, 35)
        Me.lblSumEep0.Name = "lblSumEep0"
        Me.lblSumEep0.Size = New System.Drawing.Size(70, 20)
        Me.lblSumEep0.TabIndex = 1
        '
        'lblItemSumAddr0
        '
        Me.lblItemSumAddr0.AutoSize = True
        Me.lblItemSumAddr0.Location = New System.Drawing.Point(40, 20)
        Me.lblItemSumAddr0.Name = "lblItemSumAddr0"
        Me.lblItemSumAddr0.Size = New System.Drawing.Size(70, 13)
        Me.lblItemSumAddr0.TabIndex = 0
        Me.lblItemSumAddr0.Text = "0x0000-01FF"
        '
        'lblItemSumCalc
        '
        Me.lblItemSumCalc.AutoSize = True
        Me.lblItemSumCalc.Location = New System.Drawing.Point(5, 58)
        Me.lblItemSumCalc.Name = "lblItemSumCalc"
        Me.lblItemSumCalc.Size = New System.Drawing.Size(28, 13)
        Me.lblItemSumCalc.TabIndex = 14
        Me.lblItemSumCalc.Text = "Calc"
        '
        'lblItemSumEep
        '
        Me.lblItemSumEep.AutoSize = True
        Me.lblItemSumEep.Location = New System.Drawing.Point(5, 38)
        Me.lblItemSumEep.Name = "lblItemSumEep"
        Me.lblItemSumEep.Size = New System.Drawing.Size(25, 13)
        Me.lblItemSumEep.TabIndex = 13
        Me.lblItemSumEep.Text = "EEP"
        '
        'btnCalcSum
        '
        Me.btnCalcSum.Location = New System.Drawing.Point(115, 140)
        Me.btnCalcSum.Name = "btnCalcSum"
        Me.btnCalcSum.Size = New System.Drawing.Size(70, 25)
        Me.btnCalcSum.TabIndex = 10
        Me.btnCalcSum.Text = "Calculate"
        Me.btnCalcSum.UseVisualStyleBackColor = True
        '
        'lblSumManu1
        '
        Me.lblSumManu1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumManu1.Location = New System.Drawing.Point(115, 115)
        Me.lblSumManu1.Name = "lblSumManu1"
        Me.lblSumManu1.Size = New System.Drawing.Size(70, 21)
        Me.lblSumManu1.TabIndex = 9
        '
        'lblSumManu0
        '
        Me.lblSumManu0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumManu0.Location = New System.Drawing.Point(40, 115)
        Me.lblSumManu0.Name = "lblSumManu0"
        Me.lblSumManu0.Size = New System.Drawing.Size(70, 21)
        Me.lblSumManu0.TabIndex = 4
        '
        'btnWriteSum1
        '
        Me.btnWriteSum1.Location = New System.Drawing.Point(150, 80)
        Me.btnWriteSum1.Name = "btnWriteSum1"
        Me.btnWriteSum1.Size = New System.Drawing.Size(35, 25)
        Me.btnWriteSum1.TabIndex = 8
        Me.btnWriteSum1.Text = "Wr"
        Me.btnWriteSum1.UseVisualStyleBackColor = True
        '
        'btnReadSum1
        '
        Me.btnReadSum1.Location = New System.Drawing.Point(115, 80)
        Me.btnReadSum1.Name = "btnReadSum1"
        Me.btnReadSum1.Size = New System.Drawing.Size(35, 25)
        Me.btnReadSum1.TabIndex = 7
        Me.btnReadSum1.Text = "Rd"
        Me.btnReadSum1.UseVisualStyleBackColor = True
        '
        'btnWriteSum0
        '
        Me.btnWriteSum0.Location = New System.Drawing.Point(75, 80)
        Me.btnWriteSum0.Name = "btnWriteSum0"
        Me.btnWriteSum0.Size = New System.Drawing.Size(35, 25)
        Me.btnWriteSum0.TabIndex = 3
        Me.btnWriteSum0.Text = "Wr"
        Me.btnWriteSum0.UseVisualStyleBackColor = True
        '
        'btnReadSum0
        '
        Me.btnReadSum0.Location = New System.Drawing.Point(40, 80)
        Me.btnReadSum0.Name = "btnReadSum0"
        Me.btnReadSum0.Size = New System.Drawing.Size(35, 25)
        Me.btnReadSum0.TabIndex = 2
        Me.btnReadSum0.Text = "Rd"
        Me.btnReadSum0.UseVisualStyleBackColor = True
        '
        'btnTabFirst
        '
        Me.btnTabFirst.Location = New System.Drawing.Point(925, 1)
        Me.btnTabFirst.Name = "btnTabFirst"
        Me.btnTabFirst.Size = New System.Drawing.Size(18, 18)
        Me.btnTabFirst.TabIndex = 13
        Me.btnTabFirst.Text = "L"
        Me.btnTabFirst.UseVisualStyleBackColor = True
        '
        'btnTabLast
        '
        Me.btnTabLast.Location = New System.Drawing.Point(942, 1)
        Me.btnTabLast.Name = "btnTabLast"
        Me.btnTabLast.Size = New System.Drawing.Size(18, 18)
        Me.btnTabLast.TabIndex = 14
        Me.btnTabLast.Text = "R"
        Me.btnTabLast.UseVisualStyleBackColor = True
        '
        'frm89Eeprom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1134, 652)
        Me.Controls.Add(Me.btnTabLast)
        Me.Controls.Add(Me.btnTabFirst)
        Me.Controls.Add(Me.gbxSum)
        Me.Controls.Add(Me.rbtEdit2)
        Me.Controls.Add(Me.gbxEdit2)
        Me.Controls.Add(Me.rbtEdit1)
        Me.Controls.Add(Me.gbxEdit1)
        Me.Controls.Add(Me.rbtEdit0)
        Me.Controls.Add(Me.dgvMap1)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.btnReadAll)
        Me.Controls.Add(Me.dgvMap0)
        Me.Controls.Add(Me.tbcMap)
        Me.Controls.Add(Me.gbxEdit0)
        Me.Controls.Add(Me.gbxQuit)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm89Eeprom"
        CType(Me.dgvMap0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvMap1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.gbxEdit0.ResumeLayout(False)
        Me.gbxEdit0.PerformLayout()
        CType(Me.nudDec0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxEdit1.ResumeLayout(False)
        Me.gbxEdit1.PerformLayout()
        CType(Me.nudDec1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxEdit2.ResumeLayout(False)
        Me.gbxEdit2.PerformLayout()
        CType(Me.nudDec2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxSum.ResumeLayout(False)
        Me.gbxSum.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents tbcMap As System.Windows.Forms.TabControl
    Friend WithEvents dgvMap0 As System.Windows.Forms.DataGridView
    Friend WithEvents dgvMap1 As System.Windows.Forms.DataGridView

End Class

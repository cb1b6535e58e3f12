' Sets up the AMB control form: it wires handlers for the communication and data-object events on
' _Stp, gathers the per-axis controls into five-item lists, sets up the form, its controls and the
' status strip, and loads a testbox list from a file. The five-item lists are built in
' InitializeGenericList, and InitializeObject reads from them (_lblTunPosMin(0), _nudGain(4)), so
' InitializeGenericList must run first or those lookups fail on a list that is still Nothing.
' InitializeStatusStrip seeds its opacity slider from Me.Opacity, which InitializeObject sets from
' _Config, so it must run after InitializeObject. InitializeEventHandler(True) and
' InitializeEventHandler(False) must be called in pairs, because each AddHandler adds another
' subscription.
Imports Selronex.Stp

Partial Public Class frm89AmbControl
    Inherits System.Windows.Forms.Form

#Region "Initialize Function"

    ''' <summary>
    ''' Attaches the handlers when IsAdded is True and detaches the same set otherwise; the two
    ''' branches list the same events, so a change to one branch must be repeated in the other or a
    ''' handler stays attached after the form closes. Calling it twice with True makes every handler
    ''' run twice per event. Only element 0 of _Stp.Data.EepromImage is hooked.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)

        If IsAdded Then
            ' Communication
            AddHandler _Stp.CommActivated, AddressOf Comm_Activated
            AddHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            ' AMB
            AddHandler _Stp.Data.AmbHandle.Scale.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScale
            AddHandler _Stp.Data.AmbHandle.TuningSetting.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTuningSetting
            AddHandler _Stp.Data.AmbHandle.TuningSetting.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTuningSetting
            AddHandler _Stp.Data.AmbHandle.TestBox.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTestBox
            AddHandler _Stp.Data.AmbHandle.TestBox.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestBox
            AddHandler _Stp.Data.AmbHandle.TestCurrent.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTestCurrent
            AddHandler _Stp.Data.AmbHandle.TestCurrent.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestCurrent
            AddHandler _Stp.Data.AmbHandle.TuningPosition.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTuningPosition
            AddHandler _Stp.Data.AmbHandle.Position.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandlePosition
            AddHandler _Stp.Data.AmbLevitate.WriteProcCompleted, AddressOf WriteProcCompleted_AmbLevitate
            AddHandler _Stp.Data.AmbDeLevitate.WriteProcCompleted, AddressOf WriteProcCompleted_AmbDeLevitate

            ' Eeprom Editor
            AddHandler _Stp.Data.EepromImage(0).ReadProcCompleted, AddressOf ReadProcCompleted_EepromImage
            AddHandler _Stp.Data.EepromImage(0).WriteProcCompleted, AddressOf WriteProcCompleted_EepromImage

        Else
            ' Communication
            RemoveHandler _Stp.CommActivated, AddressOf Comm_Activated
            RemoveHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            ' AMB
            RemoveHandler _Stp.Data.AmbHandle.Scale.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScale
            RemoveHandler _Stp.Data.AmbHandle.TuningSetting.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTuningSetting
            RemoveHandler _Stp.Data.AmbHandle.TuningSetting.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTuningSetting
            RemoveHandler _Stp.Data.AmbHandle.TestBox.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTestBox
            RemoveHandler _Stp.Data.AmbHandle.TestBox.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestBox
            RemoveHandler _Stp.Data.AmbHandle.TestCurrent.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTestCurrent
            RemoveHandler _Stp.Data.AmbHandle.TestCurrent.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestCurrent
            RemoveHandler _Stp.Data.AmbHandle.TuningPosition.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTuningPosition
            RemoveHandler _Stp.Data.AmbHandle.Position.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandlePosition
            RemoveHandler _Stp.Data.AmbLevitate.WriteProcCompleted, AddressOf WriteProcCompleted_AmbLevitate
            RemoveHandler _Stp.Data.AmbDeLevitate.WriteProcCompleted, AddressOf WriteProcCompleted_AmbDeLevitate

            ' Eeprom Editor
            RemoveHandler _Stp.Data.EepromImage(0).ReadProcCompleted, AddressOf ReadProcCompleted_EepromImage
            RemoveHandler _Stp.Data.EepromImage(0).WriteProcCompleted, AddressOf WriteProcCompleted_EepromImage

        End If

    End Sub

    ''' <summary>
    ''' Groups the designer controls into lists in a fixed order (Xh, Yh, Xb, Yb, Z), so one index
    ''' means the same position in every five-item list, and index 4 is the Z control. It also gives
    ''' each control its range and formatting.
    ''' </summary>
    Private Sub InitializeGenericList()

        ' Synchronous
        _chkSync = New List(Of CheckBox)
        ' The check boxes are collected here with no handler or setup, so their behaviour comes
        ' only from the designer and from other parts of the class.
        _chkSync.AddRange(New System.Windows.Forms.CheckBox() _
                          {chkSyncXh, chkSyncYh, chkSyncXb, _
                           chkSyncYb, chkSyncZ})

        ' Gain
        _nudGain = New List(Of NumericUpDown)
        _nudGain.AddRange(New System.Windows.Forms.NumericUpDown() _
                          {nudGainXh, nudGainYh, nudGainXb, _
                           nudGainYb, nudGainZ})
        ' Gain controls take 0 to 200 with one decimal place.
        Dim objItem As NumericUpDown
        For Each objItem In _nudGain
            With objItem
                .DecimalPlaces = 1
                .ImeMode = System.Windows.Forms.ImeMode.Disable
                .Increment = Def.DefaultIncrement
                .Maximum = 200
                .Minimum = 0
                ' Value is set to 0 before ValueChanged is hooked, so this initial assignment
                ' never reaches nudGain_ValueChanged.
                .Text = String.Empty
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                .Value = 0
                AddHandler .ValueChanged, AddressOf Me.nudGain_ValueChanged
            End With
        Next

        ' Adj
        _nudAdj = New List(Of NumericUpDown)
        _nudAdj.AddRange(New System.Windows.Forms.NumericUpDown() _
                          {nudAdjXh, nudAdjYh, nudAdjXb, _
                           nudAdjYb, nudAdjZ})
        ' Adjustment controls differ from gain only in range, which is -100 to 100 and allows
        ' negative values.
        Dim objItem2 As NumericUpDown
        For Each objItem2 In _nudAdj
            With objItem2
                .DecimalPlaces = 1
                .ImeMode = System.Windows.Forms.ImeMode.Disable
                .Increment = Def.DefaultIncrement
                .Maximum = 100
                .Minimum = -100
                .Text = String.Empty
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                .Value = 0
                ' As with gain, the handler is added after Value = 0, so setup does not fire it.
                AddHandler .ValueChanged, AddressOf Me.nudAdj_ValueChanged
            End With
        Next

        ' Mr.
        _lblMr = New List(Of Label)
        _lblMr.AddRange(New System.Windows.Forms.Label() _
                          {lblMrXh, lblMrYh, lblMrXb, _
                           lblMrYb, lblMrZ})
        Dim objItem3 As Label
        For Each objItem3 In _lblMr
            With objItem3
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            End With
        Next

        ' Tuning Position - Min
        _lblTunPosMin = New List(Of Label)
        _lblTunPosMin.AddRange(New System.Windows.Forms.Label() _
                          {lblTunPosMinXh, lblTunPosMinYh, lblTunPosMinXb, _
                           lblTunPosMinYb, lblTunPosMinZ})
        Dim objItem4 As Label
        For Each objItem4 In _lblTunPosMin
            With objItem4
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            End With
        Next

        ' Tuning Position - Max
        _lblTunPosMax = New List(Of Label)
        _lblTunPosMax.AddRange(New System.Windows.Forms.Label() _
                          {lblTunPosMaxXh, lblTunPosMaxYh, lblTunPosMaxXb, _
                           lblTunPosMaxYb, lblTunPosMaxZ})
        Dim objItem5 As Label
        For Each objItem5 In _lblTunPosMax
            With objItem5
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            End With
        Next

        ' Tuning Position - Mr.
        _lblTunPosMr = New List(Of Label)
        _lblTunPosMr.AddRange(New System.Windows.Forms.Label() _
                          {lblTunPosMrXh, lblTunPosMrYh, lblTunPosMrXb, _
                           lblTunPosMrYb, lblTunPosMrZ})
        Dim objItem6 As Label
        For Each objItem6 In _lblTunPosMr
            With objItem6
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            End With
        Next

        ' Command - 0
        _chkCmd(0) = New List(Of CheckBox)
        _chkCmd(0).AddRange(New System.Windows.Forms.CheckBox() _
                          {chkCmd0Bit00, chkCmd0Bit01, chkCmd0Bit02, chkCmd0Bit03, _
                           chkCmd0Bit04, chkCmd0Bit05, chkCmd0Bit06, chkCmd0Bit07, _
                           chkCmd0Bit08, chkCmd0Bit09, chkCmd0Bit10, chkCmd0Bit11, _
                           chkCmd0Bit12, chkCmd0Bit13, chkCmd0Bit14, chkCmd0Bit15})
        For i As Integer = 0 To 15
            AddHandler _chkCmd(0)(i).CheckedChanged, AddressOf chkCmd0_CheckedChanged
        Next
        ' Fills in each bit's caption and color from Defined.AmbItem.CommandBitName.
        InitializeCommandName(0, _chkCmd(0))

        ' Command - 1
        _chkCmd(1) = New List(Of CheckBox)
        _chkCmd(1).AddRange(New System.Windows.Forms.CheckBox() _
                          {chkCmd1Bit00, chkCmd1Bit01, chkCmd1Bit02, chkCmd1Bit03, _
                           chkCmd1Bit04, chkCmd1Bit05, chkCmd1Bit06, chkCmd1Bit07, _
                           chkCmd1Bit08, chkCmd1Bit09, chkCmd1Bit10, chkCmd1Bit11, _
                           chkCmd1Bit12, chkCmd1Bit13, chkCmd1Bit14, chkCmd1Bit15})
        For i As Integer = 0 To 15
            AddHandler _chkCmd(1)(i).CheckedChanged, AddressOf chkCmd1_CheckedChanged
        Next
        InitializeCommandName(1, _chkCmd(1))

        ' Test Current - Offset
        _nudCrntOffset = New List(Of NumericUpDown)
        _nudCrntOffset.AddRange(New System.Windows.Forms.NumericUpDown() _
                          {nudCrntOffsetXh, nudCrntOffsetYh, nudCrntOffsetXb, _
                           nudCrntOffsetYb, nudCrntOffsetZ})
        Dim objItem7 As NumericUpDown
        For Each objItem7 In _nudCrntOffset
            With objItem7
                .DecimalPlaces = 2
                .ImeMode = System.Windows.Forms.ImeMode.Disable
                ' The Decimal is built from its bits array with a scale of 2 in the fourth
                ' element, so the step is 25 / 100 = 0.25.
                .Increment = New Decimal(New Integer() {25, 0, 0, 131072})
                .Maximum = 3
                .Minimum = -3
                .Text = String.Empty
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                .Value = 0
            End With
        Next

        ' Test Current - Command
        _nudCrntCmd = New List(Of NumericUpDown)
        _nudCrntCmd.AddRange(New System.Windows.Forms.NumericUpDown() _
                          {nudCrntCmdXh, nudCrntCmdYh, nudCrntCmdXb, _
                           nudCrntCmdYb, nudCrntCmdZ})
        Dim objItem8 As NumericUpDown
        For Each objItem8 In _nudCrntCmd
            With objItem8
                .DecimalPlaces = 2
                .ImeMode = System.Windows.Forms.ImeMode.Disable
                .Increment = New Decimal(New Integer() {25, 0, 0, 131072})
                .Maximum = 3
                .Minimum = -3
                .Text = String.Empty
                .TextAlign = System.Windows.Forms.HorizontalAlignment.Center
                .Value = 0
            End With
        Next


    End Sub

    ''' <summary>
    ''' Applies form-level settings from _Config and sets the starting state of groups, labels,
    ''' buttons and the timer. It reads _lblTun* and _nudGain, which InitializeGenericList fills.
    ''' </summary>
    Private Sub InitializeObject()

        ' Form
        With Me
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            .StartPosition = Windows.Forms.FormStartPosition.Manual
            .Size = New Size(900, 680)
            .CancelButton = btnQuit
            .Font = UI.Defined.Font(9.0!)
            .Icon = frm89Main.Icon
            .MaximizeBox = False
            ' Maximized bounds are tied to the fixed 900 x 680 size, so the form cannot grow past
            ' its normal size.
            .MaximizedBounds = New Rectangle(0, 0, _
                                             .Size.Width, _
                                             .Size.Height)
            .MinimizeBox = True
            .Text = Defined.FormItem.Title(Defined.FormIndex.AmbControl)
            .Location = _Config.Forms.Form(Defined.FormIndex.AmbControl).Location
            ' When the saved location fails the on-screen check, the location is replaced with the
            ' one returned by GetFormLocationCenterOfPrimaryScreen.
            If UI.Obj.CheckFormLocationOnScreen(Me) = False Then .Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
            .Opacity = _Config.Forms.Form(Defined.FormIndex.AmbControl).Opacity
        End With

        ' Tuning Setting
        gbxTunAdj.Enabled = False
        gbxTunCtrl.Enabled = False

        ' Test Current and Tuning Position
        gbxTestCrnt.Visible = False
        ' The test current group starts hidden, and the tuning position group takes its place so
        ' the two share one slot.
        gbxTunPos.Location = gbxTestCrnt.Location

        ' Command
        pnlCommand.Visible = False

        ' Label - Tuning Position: Item
        With lblItemTunPosMin
            .AutoSize = False
            .TextAlign = ContentAlignment.MiddleCenter
            ' Each heading label is given the width of the first value label in its column, so the
            ' headings line up with the value labels.
            .Width = _lblTunPosMin(0).Width
        End With
        With lblItemTunPosMax
            .AutoSize = False
            .TextAlign = ContentAlignment.MiddleCenter
            .Width = _lblTunPosMax(0).Width
        End With
        With lblItemTunPosMr
            .AutoSize = False
            .TextAlign = ContentAlignment.MiddleCenter
            .Width = _lblTunPosMr(0).Width
        End With

        ' Label - Command 0
        With lblCmd0
            .AutoSize = False
            .TextAlign = ContentAlignment.MiddleCenter
            .Size = New Size(70, 20)
            ' Zero formatted as hex and padded to four digits gives "0x0000", which is the initial
            ' value shown for each command word.
            .Text = String.Format("0x{0}", 0.ToString("X").PadLeft(4, "0"c))
        End With
        ' Label - Command 1
        With lblCmd1
            .AutoSize = False
            .TextAlign = ContentAlignment.MiddleCenter
            .Size = New Size(70, 20)
            .Text = String.Format("0x{0}", 0.ToString("X").PadLeft(4, "0"c))
        End With

        ' Combobox - Tuning Control Object
        With cboTunCtrl
            .DropDownStyle = ComboBoxStyle.DropDownList
            .DisplayMember = Defined.Text.DisplayMember
            .ValueMember = Defined.Text.ValueMember
            ' The selection is cleared after DataSource is bound, because binding a source
            ' normally selects the first item.
            .DataSource = Def.GainList
            .SelectedIndex = -1
        End With

        ' NumericUpDown - Tuning Control Axis
        Dim nudGainBase As NumericUpDown = _nudGain(4)
        With nudTunCtrl
            .DecimalPlaces = nudGainBase.DecimalPlaces
            .ImeMode = Windows.Forms.ImeMode.Disable
            .Increment = nudGainBase.Increment
            .Maximum = nudGainBase.Maximum
            .Minimum = nudGainBase.Minimum
            .Text = String.Empty
            .TextAlign = HorizontalAlignment.Center
            .Value = 100
        End With

        ' Button - Select Testbox File
        With btnSelectTestboxFile
            .Image = My.Resources.icon_folder
            .Text = String.Empty
        End With

        ' Button - Read Testbox
        btnReadTestbox.Visible = False

        ' Button - Testbox Details
        btnTestBoxDetails.Visible = False

        ' Timer
        tmrMsg.Interval = UI.Defined.CycleMessageUpdated

        ' BackgroundWorker
        With bgwStw
            ' ReportProgress and CancelAsync on bgwStw depend on these flags; without them those
            ' calls throw InvalidOperationException.
            .WorkerReportsProgress = True
            .WorkerSupportsCancellation = True
        End With

        ' GroupBox - Quit
        With gbxQuit
            .Parent = Me
            ' Moving the group box to minus its own width and height puts it outside the client
            ' area. btnQuit stays functional there and, as CancelButton, still responds to Esc.
            .Location = New Point(0 - .Width, 0 - .Height)
            .Text = String.Empty
        End With

        ' Button - Quit
        With btnQuit
            .Parent = gbxQuit
            ' With validation off, a control that fails validation cannot stop Quit from running.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With

    End Sub

    ''' <summary>
    ''' Sets the caption and color of each check box from CommandBitName(Index, bit). An empty or
    ''' Nothing name leaves a blank caption in the disabled color. A name with a leading "*" is also
    ''' shown disabled, with the star removed, so "*XYZ" displays as "XYZ". Any other name uses the
    ''' default fore color.
    ''' </summary>
    Private Sub InitializeCommandName(ByVal Index As Integer, ByVal chkObj As List(Of CheckBox))

        Dim strCmd As String
        Dim colFore As Color
        For i As Integer = 0 To chkObj.Count - 1
            strCmd = Defined.AmbItem.CommandBitName(Index, i)
            ' Select Case True takes the first case that is true, so the null or empty test must
            ' come before StartsWith, which would fail on Nothing.
            Select Case True
                Case String.IsNullOrEmpty(strCmd)
                    colFore = UI.Defined.ColorDisable
                Case strCmd.StartsWith("*")
                    colFore = UI.Defined.ColorDisable
                    strCmd = strCmd.Substring(1)
                Case Else
                    colFore = Control.DefaultForeColor
            End Select
            With chkObj(i)
                .ForeColor = colFore
                .Text = strCmd
            End With
        Next

    End Sub

    ''' <summary>
    ''' Builds the status strip: progress bar, message, stopwatch text and button, option menu and
    ''' opacity slider, placed in a fixed order.
    ''' </summary>
    Private Sub InitializeStatusStrip()

        ' ToolStripProgress - Progress Bar
        With tspbProg
            .AutoToolTip = False
            ' The bar runs from 0 to the length of _Crnt.Initialized, so each step stands for one
            ' entry of that array.
            .Maximum = _Crnt.Initialized.Length
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With

        ' ToolStripStatusLabel - Message
        With tsslMsg
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = String.Empty
        End With

        ' ToolStripStatusLabel - Swich
        With tsslStw
            .AutoToolTip = False
            .AutoSize = False
            .BorderSides = ToolStripStatusLabelBorderSides.All
            .BorderStyle = Border3DStyle.SunkenInner
            .Text = Def.TextSwFormat(0, 0, 0)
            .Width = 120
        End With

        ' ToolStripButton - Start / Stop
        With tsbStw
            .AutoToolTip = False
            .AutoSize = False
            .Text = Def.TextStwStart
            .Width = 50
        End With

        ' ToolStripDropDownButton - Option
        With tsddbOpt
            ' Tuning Setting
            Dim tsmiXi As New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, .Text = "x 10"}
            AddHandler tsmiXi.Click, AddressOf tsmiOptTunSetX10_Click
            ' "x 1" starts checked as the default increment. These items do not uncheck each other
            ' here, so that is left to their click handlers.
            Dim tsmiXc As New ToolStripMenuItem With {.AutoToolTip = False, .Checked = True, .Text = "x 1"}
            AddHandler tsmiXc.Click, AddressOf tsmiOptTunSetX1_Click
            Dim tsmiXd As New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, .Text = "x 0.1"}
            AddHandler tsmiXd.Click, AddressOf tsmiOptTunSetX0p1_Click
            Dim tsmiTunSetInc As New ToolStripMenuItem With {.AutoToolTip = False, .Text = "Tuning Setting Increment"}
            With tsmiTunSetInc.DropDownItems
                ' The item collections are cleared before being filled, so any designer-added
                ' items are replaced rather than duplicated.
                .Clear()
                .AddRange(New ToolStripItem() _
                          {tsmiXi, tsmiXc, tsmiXd})
            End With
            ' Command Item Visible
            Dim tsmiCmd As New ToolStripMenuItem With {.AutoToolTip = False, .BackColor = Color.Transparent, .Checked = False, .Text = "Command Item Visible"}
            AddHandler tsmiCmd.Click, AddressOf tsmiOptCmd_Click
            ' Test Current Item Visible
            Dim tsmiCrnt As New ToolStripMenuItem With {.AutoToolTip = False, .BackColor = Color.Transparent, .Checked = False, .Text = "Test Current Item Visible"}
            AddHandler tsmiCrnt.Click, AddressOf tsmiOptTestCrnt_Click
            ' Tuning Position Item Visible
            Dim tsmiTunPos As New ToolStripMenuItem With {.AutoToolTip = False, .BackColor = Color.Transparent, .Checked = False, .Text = "Tuning Position Item Visible"}
            AddHandler tsmiTunPos.Click, AddressOf tsmiOptTunPos_Click
            ' DropDownButton
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = "&Option"
            With .DropDownItems
                .Clear()
                .AddRange(New ToolStripItem() _
                          {tsmiTunSetInc, _
                           New ToolStripSeparator, _
                           tsmiCmd, _
                           tsmiCrnt, _
                           tsmiTunPos})
            End With
        End With

        ' StatusStrip
        With stsInfo
            ' ToolStripStatusLabel
            Dim tsslEmpty1 As New ToolStripStatusLabel With {.AutoToolTip = False, .BackColor = Color.Transparent, .Spring = True, .Text = String.Empty}
            Dim tsslEmpty2 As New ToolStripStatusLabel With {.AutoSize = False, .AutoToolTip = False, .BackColor = Color.Transparent, .Text = String.Empty, .Width = 10}
            ' Opacity
            Dim trbOpacity As New TrackBar With {.Maximum = 100, _
                                                 .Minimum = 25, _
                                                 .Orientation = Orientation.Horizontal, _
                                                 .TickStyle = TickStyle.None, _
                                                 .Value = Convert.ToInt32(Me.Opacity * 100), _
                                                 .Width = 50}
            AddHandler trbOpacity.Scroll, AddressOf trbOpacity_Scroll
            ' A TrackBar is not a ToolStripItem, so it is wrapped in a ToolStripControlHost before
            ' it can be added to the strip.
            Dim tscbOpacity As New ToolStripControlHost(trbOpacity) With {.ToolTipText = Defined.FormItem.ToolTipTextSlider}
            ' StatusStrip
            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8.0!)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty
            With .Items
                .Clear()
                ' The order here sets the layout. tsslEmpty1 springs to fill the free space, which
                ' pushes the stopwatch, option and opacity items to the right, and tsslEmpty2
                ' leaves a fixed 10-pixel gap.
                .AddRange(New ToolStripItem() _
                          {tspbProg, tsslMsg, tsslEmpty1, tsbStw, tsslStw, tsslEmpty2, tsddbOpt, tscbOpacity})
            End With
        End With

    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Loads testbox entries into dgvTestbox from a text file. The first line holds an entry count,
    ''' and each later line holds quoted fields separated by "," with quotes on both sides. If the
    ''' file is missing, or the first line is absent or not an integer, the method returns before
    ''' the combo box and grid are cleared, so the existing contents stay.
    ''' </summary>
    Private Sub InitializeTestboxList(ByVal Path As String)

        If System.IO.File.Exists(Path) Then

            ' --- Read File ---
            ' File Info
            Dim encUtf8Bom As New System.Text.UTF8Encoding(False)
            ' ReadAllLines still detects and skips a leading UTF-8 byte order mark, whatever the
            ' encoding passed in.
            Dim strAllLine() As String = System.IO.File.ReadAllLines(Path, encUtf8Bom)

            ' Set Total Count
            Dim intCountTotal As Integer
            If strAllLine.Length = 0 OrElse Not Integer.TryParse(strAllLine(0), intCountTotal) Then Exit Sub
            ' The count is capped by the number of data lines: a header of 10 in a 6-line file
            ' gives 5 rows. A negative count skips the loop, but the grid is still cleared and
            ' padded.
            intCountTotal = Math.Min(intCountTotal, strAllLine.Length - 1)

            ' --- Initialize Component ---
            ' ComboBox
            With cboTestboxHistory
                .Items.Clear()
                .Text = String.Empty
            End With

            ' DataGridView
            With dgvTestbox
                .Rows.Clear()
                .ClearSelection()
            End With

            ' --- Initialize Table ---
            Dim strSplit() As String
            Dim strNext() As String

            ' Initialize - Text
            For i As Integer = 0 To intCountTotal - 1
                ' The separator is quote-comma-quote, none of which are special in a regex, so
                ' commas inside a field are kept. The first field keeps its opening quote and the
                ' last keeps its closing quote until the Trim calls below.
                strSplit = System.Text.RegularExpressions.Regex.Split(strAllLine(i + 1), Chr(34) & "," & Chr(34))
                ' Lines with fewer than three fields are skipped, and fields after the third are
                ' ignored.
                If strSplit.Length < 3 Then Continue For
                strSplit(0) = strSplit(0).Trim(Defined.CharCode.DoubleQuotes)
                strSplit(1) = strSplit(1).Trim(Defined.CharCode.DoubleQuotes)
                strSplit(2) = strSplit(2).Trim(Defined.CharCode.DoubleQuotes)
                ' The row number comes from the line position, so i = 0 shows "01". A skipped line
                ' leaves a gap in the numbering rather than shifting the later rows.
                strNext = New String() {(i + 1).ToString.PadLeft(2, "0"c), strSplit(0), strSplit(1), strSplit(2)}
                dgvTestbox.Rows.Add(strNext)
            Next

            ' Initialize - Blank
            If dgvTestbox.RowCount < Def.DgvRowCountTestbox Then
                ' Pads the grid with empty rows up to Def.DgvRowCountTestbox: with 4 rows and a
                ' target of 10, six blank rows are added. A grid that already reaches the target
                ' is left as it is.
                For i As Integer = 0 To (Def.DgvRowCountTestbox - dgvTestbox.RowCount) - 1
                    dgvTestbox.Rows.Add()
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Checks bits 0, 1 and 2 of command word 0. Each box that changes from unchecked raises
    ''' chkCmd0_CheckedChanged, which InitializeGenericList attached, so this call must come after
    ''' that method.
    ''' </summary>
    Private Sub InitializeAmbCommandItem()

        _chkCmd(0)(0).Checked = True
        _chkCmd(0)(1).Checked = True
        _chkCmd(0)(2).Checked = True

    End Sub

#End Region

End Class

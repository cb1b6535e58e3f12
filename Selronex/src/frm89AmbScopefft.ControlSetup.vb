' Sets up the FFT scope form's initial state. InitializeObject lays out the plot and control
' panels, binds the axis and packet combo boxes, and loads each spin box from
' GlobalVariable._Config.AmbScopeFft, using a fixed fallback when the stored value is rejected.
' InitializeTestboxList fills the list view from a comma-separated file whose first line gives the
' row count, then reselects the stored row. InitializeStatusStrip builds the status lamps, the
' option menu and an opacity slider seeded from Me.Opacity, which InitializeObject sets from the
' config. BeginDialogProc shows the no-communication state when the shared Stp state reports an
' abort, and otherwise starts communication linking.
Imports Selronex.Stp

Partial Class frm89AmbScopefft
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in this order: form settings, panel nesting and sizes, list and combo setup, spin boxes
    ''' restored from config, labels, timers and worker, then hiding the cursor controls and moving
    ''' the X and Y divisions to zero.
    ''' </summary>
    Private Sub InitializeObject()

        With Me
            '------------------------------------------------------------
            ' Form
            '------------------------------------------------------------
            .FormBorderStyle = FormBorderStyle.FixedSingle
            ' Manual start position is needed so that the Location assigned below from the config
            ' is used instead of the system's default placement.
            .StartPosition = FormStartPosition.Manual
            .Size = New Size(1000, 670)
            .Font = UI.Defined.Font(9)
            ' btnQuit is both the accept and the cancel button, so Enter and Esc both trigger it.
            .AcceptButton = btnQuit
            .CancelButton = btnQuit
            .Icon = frm89Main.Icon
            .MaximizeBox = False
            ' Maximized bounds are pinned to the form's own 1000x670 size at the screen origin,
            ' which fits the fixed border and disabled maximize box.
            .MaximizedBounds = New Rectangle(0, 0, .Size.Width, .Size.Height)
            .MinimizeBox = True
            .Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.AmbScopeFft)
            '------------------------------------------------------------
            ' Set Form Location
            '------------------------------------------------------------
            .Location = GlobalVariable._Config.Forms.Form(Stp.Defined.FormIndex.AmbScopeFft).Location
            ' A saved location that is no longer on any screen is replaced by the centre of the
            ' primary screen, so the form never opens out of reach.
            If Not (UI.Obj.CheckFormLocationOnScreen(Me)) Then
                .Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
            End If
            '------------------------------------------------------------
            ' Set Opacity
            '------------------------------------------------------------
            .Opacity = GlobalVariable._Config.Forms.Form(Stp.Defined.FormIndex.AmbScopeFft).Opacity
        End With
        With pnlPlot
            .Parent = Me
            .BackColor = Def.ColorBack
            ' pnlPlot spans x 0 to 635 and pnlCons starts at x 635, so the two panels overlap by
            ' one pixel.
            .Location = New Point(0, 0)
            .Size = New Size(636, 625)
        End With
        With pnlCons
            .Parent = Me
            .BackColor = Def.ColorBack
            .Location = New Point(635, 0)
            .Size = New Size(135, 625)
        End With
        With pnlConsPlot
            .Parent = pnlCons
            .BackColor = Color.Transparent
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, 0)
            ' Each bordered sub-panel starts one pixel above the previous one's bottom edge (121
            ' high at y 0, next at y 120), so neighbouring single borders draw as one shared line.
            .Size = New Size(136, 121)
        End With
        With pnlConsX
            .Parent = pnlCons
            .BackColor = Color.Transparent
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, 120)
            .Size = New Size(136, 46)
        End With
        With pnlConsCur
            .Parent = pnlCons
            .BackColor = Color.Transparent
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, 375)
            .Size = New Size(136, 31)
        End With
        With pnlConsCurA
            .Parent = pnlCons
            .BackColor = Color.Transparent
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, 405)
            .Size = New Size(136, 101)
        End With
        With pnlConsCurB
            .Parent = pnlCons
            .BackColor = Color.Transparent
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, 505)
            .Size = New Size(136, 101)
        End With
        With lvwTestboxList
            .FullRowSelect = True
            .GridLines = True
            .HideSelection = False
            .MultiSelect = False
            .View = View.Details
            ' The list has six columns, but rows added by InitializeTestboxList carry only five
            ' values, so their Scope column stays empty.
            With .Columns : .Clear()
                .Add("Type", 50, HorizontalAlignment.Center)
                .Add("No", 50, HorizontalAlignment.Center)
                .Add("Pattern Name", 200, HorizontalAlignment.Left)
                .Add("Test Current", 100, HorizontalAlignment.Left)
                .Add("Test Box", 100, HorizontalAlignment.Left)
                .Add("Scope", 100, HorizontalAlignment.Left)
            End With
        End With
        With cboFrAxis
            .Parent = gbxFftFrqRes
            ' Display and value member names are set before DataSource so the binding uses them
            ' from the moment the table is attached; this order repeats for every combo box here.
            .DisplayMember = Stp.Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = Stp.Defined.Text.ValueMember
            .DataSource = Def.FrAxisDataTable
        End With
        With cboMrAxis
            .Parent = gbxFftMr
            .DisplayMember = Stp.Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = Stp.Defined.Text.ValueMember
            .DataSource = Def.MrAxisDataTable
            .SelectedIndex = 0 ' Default
        End With
        With cboClAxis
            .Parent = gbxFftCtrl
            .DisplayMember = Stp.Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = Stp.Defined.Text.ValueMember
            .DataSource = Def.ClAxisDataTable
            .SelectedIndex = 0 ' Default
        End With
        With cboAmpAxis
            .Parent = gbxFftAmp
            .DisplayMember = Stp.Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = Stp.Defined.Text.ValueMember
            .DataSource = Def.AmpAxisDataTable
            .SelectedIndex = 0 ' Default
        End With
        With cboFrPkt
            .Parent = gbxFftFrqRes
            .DisplayMember = Stp.Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = Stp.Defined.Text.ValueMember
            ' In DropDownList style, assigning Text selects an item only when one has exactly that
            ' text and otherwise leaves the selection as it was. The comparison on the next line
            ' detects a stored packet count missing from the table and falls back to index 6.
            .DataSource = Stp.Protocol.AmbHandle.PacketQty.DataTable(-1)
            Try
                .Text = GlobalVariable._Config.AmbScopeFft.PacketNum.ToString
                If .Text <> GlobalVariable._Config.AmbScopeFft.PacketNum.ToString Then .SelectedIndex = 6 ' Default
            Catch ex As Exception
                .SelectedIndex = 6 ' Default
            End Try
        End With
        '------------------------------------------------------------
        With nudFrPeriod
            ' The range is 1 to 256. Assigning a Value outside Minimum..Maximum throws, so the
            ' Catch turns a bad stored value into a default; for example, a stored 300 becomes 12.
            .Maximum = &H100
            .Minimum = &H1
            Try
                .Value = GlobalVariable._Config.AmbScopeFft.Multiple
            Catch ex As Exception
                .Value = 12
            End Try
        End With
        With nudFrGain
            ' One decimal place with 0.1 steps between -100 and 100; a stored 150 would throw and
            ' fall back to 10.
            .DecimalPlaces = 1
            .Increment = 0.1
            .Maximum = &H64
            .Minimum = -&H64
            Try
                .Value = GlobalVariable._Config.AmbScopeFft.GainFrq
            Catch ex As Exception
                .Value = 10
            End Try
        End With
        With nudMrGain
            ' Same -100 to 100 rule as the frequency gain, but in whole steps, with 25 as the
            ' fallback.
            .Maximum = &H64
            .Minimum = -&H64
            Try
                .Value = GlobalVariable._Config.AmbScopeFft.GainMr
            Catch ex As Exception
                .Value = 25
            End Try
        End With
        With nudMrCycle
            ' Cycle count from 1 to 10; a stored 0 would be out of range and fall back to 1.
            .Maximum = &HA
            .Minimum = &H1
            Try
                .Value = GlobalVariable._Config.AmbScopeFft.MovableRangeCycle
            Catch ex As Exception
                .Value = 1
            End Try
        End With
        With nudClGain
            ' The control-loop and amplitude gains below follow the same -100 to 100 rule, with
            ' fallbacks of 3 and 5.
            .Maximum = &H64
            .Minimum = -&H64
            Try
                .Value = GlobalVariable._Config.AmbScopeFft.GainCtrl
            Catch ex As Exception
                .Value = 3
            End Try
        End With
        With nudAmpGain
            .Maximum = &H64
            .Minimum = -&H64
            Try
                .Value = GlobalVariable._Config.AmbScopeFft.GainAmp
            Catch ex As Exception
                .Value = 5
            End Try
        End With
        With nudTestCrnt
            ' Test current runs from 0 to 3 in 0.01 steps with two decimals shown; a stored 3.5
            ' would be out of range and fall back to 0.5.
            .Maximum = 3
            .Minimum = 0
            .Increment = 0.01
            .DecimalPlaces = 2
            Try
                .Value = GlobalVariable._Config.AmbScopeFft.TestCurrent
            Catch ex As Exception
                .Value = 0.5
            End Try
        End With
        '------------------------------------------------------------
        With chkLogX
            .Parent = pnlConsX
            .BackColor = Color.Transparent
            ' The box starts checked and is made invisible, so the user cannot change it from this
            ' form.
            .Checked = True
            .ForeColor = Def.ColorStrings
            .Location = New Point(55, 25)
            .Visible = False
        End With
        With chkCurEn
            .Parent = pnlConsCur
            .BackColor = Color.Transparent
            .Checked = False
            .ForeColor = Def.ColorStrings
        End With
        With chkCurSync
            .Parent = pnlConsCur
            .BackColor = Color.Transparent
            .Checked = True
            .ForeColor = Def.ColorStrings
        End With
        With lblTitleMain
            .BackColor = Color.Transparent
            .BorderStyle = BorderStyle.FixedSingle
            .Font = UI.Defined.Font(FontStyle.Bold, 9)
            .ForeColor = Def.ColorStrings
            .Text = String.Empty
        End With
        With New List(Of Label)
            ' The label lists are indexed by channel, so channel 0 takes the A label and channel 1
            ' the B label, each with its own colour from Def.ColorCh.
            .AddRange(New Label() {lblTitleSub0, lblTitleSub1})
            For Index As Integer = 0 To Def.NumCh - 1
                With .Item(Index)
                    .BackColor = Color.Transparent
                    .ForeColor = Def.ColorStrings
                    .Text = String.Empty
                End With
            Next
        End With
        With lblFrFqrRange
            .BackColor = Color.Transparent
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With lblFrFrqRes
            .BackColor = Color.Transparent
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With New List(Of Label)
            ' These two labels are configured again in the block that puts them into pnlConsCurA
            ' and pnlConsCurB; where settings overlap, that later block's values win.
            .AddRange(New Label() {lblItemCurChA, lblItemCurChB})
            For Item As Integer = 0 To Def.NumCh - 1
                With .Item(Item)
                    .BackColor = Color.Transparent
                    .BorderStyle = BorderStyle.FixedSingle
                    .ForeColor = Def.ColorCh(Item)
                    .Text = Def.TextCh(Item)
                End With
            Next
        End With
        With New List(Of Label)
            .AddRange(New Label() {lblCurA, lblCurB})
            For Index As Integer = 0 To Def.NumCh - 1
                With .Item(Index)
                    .BackColor = Color.Transparent
                    .ForeColor = Def.ColorCh(Index)
                    .Text = String.Empty
                End With
            Next
        End With
        With lblDivX
            .Parent = pnlConsX
            .BackColor = Color.Transparent
            .ForeColor = Def.ColorStrings
            .Location = New Point(15, 5)
            .Text = String.Empty
        End With
        With New List(Of Label)
            .AddRange(New Label() {lblItemChA, lblItemChB})
            ' Each channel name label is placed at (2,2) inside its own channel panel, with a bold
            ' font and the channel colour.
            .Item(0).Parent = pnlConsChA
            .Item(1).Parent = pnlConsChB
            For Item As Integer = 0 To Def.NumCh - 1
                With .Item(Item)
                    .BackColor = Color.Transparent
                    .BorderStyle = BorderStyle.FixedSingle
                    .Font = UI.Defined.Font(FontStyle.Bold, 9)
                    .ForeColor = Def.ColorCh(Item)
                    .Location = New Point(2, 2)
                    .Text = Def.TextCh(Item)
                End With
            Next
        End With
        With New List(Of Label)
            .AddRange(New Label() {lblItemCurChA, lblItemCurChB})
            .Item(0).Parent = pnlConsCurA
            .Item(1).Parent = pnlConsCurB
            For Item As Integer = 0 To Def.NumCh - 1
                With .Item(Item)
                    .BackColor = Color.Transparent
                    .BorderStyle = BorderStyle.FixedSingle
                    .Font = UI.Defined.Font(FontStyle.Bold, 9)
                    .ForeColor = Def.ColorCh(Item)
                    .Location = New Point(2, 2)
                    .Text = Def.TextCh(Item)
                End With
            Next
        End With
        With New List(Of Label)
            .AddRange(New Label() {lblItemMeasA, lblItemMeasB})
            ' The first three lines use AppendLine and the last uses Append, giving four rows with
            ' no trailing empty line. Both measurement labels share this text and differ only in
            ' colour.
            Dim Measure As New Text.StringBuilder
            With Measure
                .AppendLine("Max :")
                .AppendLine("Min :")
                .AppendLine("Avg :")
                .Append("p-p :")
            End With
            For Item As Integer = 0 To Def.NumCh - 1
                With .Item(Item)
                    .BackColor = Color.Transparent
                    .Font = UI.Defined.Font(8)
                    .ForeColor = Def.ColorCh(Item)
                    .Text = Measure.ToString
                End With
            Next
        End With
        With New List(Of Label)
            .AddRange(New Label() {lblDivXm, lblDivXp})
            For Index As Integer = 0 To 1
                With .Item(Index)
                    ' AutoSize is turned off first so the 16x16 size holds; with AutoSize on, the
                    ' empty text would decide the size.
                    .AutoSize = False
                    .BackColor = Color.Transparent
                    .BorderStyle = BorderStyle.FixedSingle
                    .Size = New Size(16, 16)
                    .Text = String.Empty
                    AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                    AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
                End With
            Next
            ' The triangle icons are recoloured from black to Def.ColorStrings to match the text
            ' colour; index 0 (lblDivXm) gets the down arrow and index 1 (lblDivXp) the up arrow.
            .Item(0).Image = UI.Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorStrings, 0, 0)
            .Item(1).Image = UI.Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorStrings, 0, 0)
        End With
        '------------------------------------------------------------
        ' Timer
        '------------------------------------------------------------
        tmrWait.Interval = 50
        tmrMsg.Interval = UI.Defined.CycleMessageUpdated
        '------------------------------------------------------------
        ' Backound Worker
        '------------------------------------------------------------
        With bgwStw
            ' Both flags must be on, otherwise the worker's ReportProgress and CancelAsync calls
            ' throw InvalidOperationException.
            .WorkerReportsProgress = True ' bgwStw.WorkerReportsProgress = Trueに設定
            .WorkerSupportsCancellation = True 'bgwStw.WorkerSupportsCancellation = Trueに設定
        End With
        '------------------------------------------------------------
        ' Dialog
        '------------------------------------------------------------
        gbxQuit.Left = 0 - gbxQuit.Width
        ' With CausesValidation off, quitting still works while another control holds input that
        ' fails validation; TabStop off keeps the button out of the tab order.
        With btnQuit
            ' Button
            .CausesValidation = False
            .TabStop = False
        End With
        SetObjectEnabledCursor(False)
        ' - Go to (0,0)
        AdjustDivX(0)
        ' Each channel group's Y division is reset to 0, matching the X reset above.
        For Group As Integer = 0 To Def.NumCh - 1
            AdjustDivY(Group, 0)
        Next
    End Sub

    Private Sub InitializeTestboxList(ByVal Path As String)
        If System.IO.File.Exists(Path) Then
            Dim Item() As String = Nothing
            If Stp.Storage.File.ReadEachLine(Path, Item, Nothing) Then
                Dim Max As Integer = 0
                If Integer.TryParse(Item(0), Max) Then
                    Dim Length As Integer = 0
                    With lvwTestboxList
                        With .Items : .Clear()
                            ' Only the lines the file holds are read, up to Max of them.
                            ' A count of 0 or less adds nothing.
                            For Index As Integer = 0 To Math.Min(Max, Item.Length - 5) - 1
                                ' A line is used only when CountChar succeeds and sets Length to
                                ' 4. It is then split on commas and fields 0 to 4 fill the first
                                ' five columns; for example, "A,1,Name,0.5,Box" yields five
                                ' fields.
                                If Stp.Defined.Method.CountChar(Item(Index + 5), ","c, Length) AndAlso (Length = 4) Then
                                    Dim Element() As String = Item(Index + 5).Split(","c)
                                    Dim ColumnHead() As String = New String() {Element(0), Element(1), Element(2), Element(3), Element(4)}
                                    .Add(New ListViewItem(ColumnHead))
                                End If
                            Next
                        End With
                        ' ListIndex counts the rows that were added, not the file lines. An
                        ' index outside the added rows selects nothing.
                        If GlobalVariable._Config.AmbScopeFft.ListIndex >= 0 AndAlso GlobalVariable._Config.AmbScopeFft.ListIndex < .Items.Count Then
                            .Items(GlobalVariable._Config.AmbScopeFft.ListIndex).Selected = True
                        End If
                    End With
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the status strip from left to right and attaches the option menu handlers. It reads
    ''' Me.Opacity, so the slider shows the configured opacity only if InitializeObject has already
    ''' run.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        With tspbProg
            .AutoToolTip = False
            .Minimum = 0
            .Value = 0
            ' The progress bar starts hidden at 0.
            .Visible = False
        End With
        ' The three status lamps have a fixed width of 12. With AutoSize off the width holds, and
        ' ImageScaling None keeps the off icon at its native size.
        With tsslSt(0)
            .AutoSize = False
            .AutoToolTip = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = "AMB Process Started"
            .Width = 12
        End With
        With tsslSt(1)
            .AutoSize = False
            .AutoToolTip = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = "AMB Process Completed"
            .Width = 12
        End With
        With tsslSt(2)
            .AutoSize = False
            .AutoToolTip = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = "Scope Data Ready"
            .Width = 12
        End With
        With tsslMsg
            .AutoToolTip = False
            .Text = String.Empty
        End With
        ' A fixed width of 75 with AutoSize off keeps the stopwatch text from shifting the items
        ' beside it when its text changes.
        With tsslStw
            .AutoSize = False
            .AutoToolTip = False
            .Text = Def.TextStwReset
            .Width = 75
        End With
        ' Handle Used
        Dim OptHandle As New ToolStripMenuItem With {.Checked = GlobalVariable._Config.AmbScopeFft.IsHandleUsed, _
                                                     .CheckOnClick = True, _
                                                     .Text = "AMB Handle Used"}
        ' With CheckOnClick set, the menu item flips its own Checked state before Click is raised,
        ' so tsmiOptHandle_Click sees the new state.
        AddHandler OptHandle.Click, AddressOf tsmiOptHandle_Click
        ' Config
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Dim OptConfig As New ToolStripMenuItem With {.Text = "Scope Config File..."}
        AddHandler OptConfig.Click, AddressOf tsmiOptConfig_Click
        ' FFT Windows
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Dim OptWindow As New ToolStripMenuItem
        ' The rectangular entry starts checked and the other three unchecked. None of them has
        ' CheckOnClick, so clicking one does not move the check mark by itself.
        Dim WinRect As New ToolStripMenuItem With {.AutoToolTip = False, .Checked = True, .Text = Stp.Defined.FftWindow.Strings(0)}
        AddHandler WinRect.Click, AddressOf tsmiOptWinRect_Click
        Dim WinHam As New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, .Text = Stp.Defined.FftWindow.Strings(1)}
        AddHandler WinHam.Click, AddressOf tsmiOptWinHam_Click
        Dim WinHan As New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, .Text = Stp.Defined.FftWindow.Strings(2)}
        AddHandler WinHan.Click, AddressOf tsmiOptWinHan_Click
        Dim WinFlat As New ToolStripMenuItem With {.AutoToolTip = False, .Checked = False, .Text = Stp.Defined.FftWindow.Strings(3)}
        AddHandler WinFlat.Click, AddressOf tsmiOptWinFlat_Click
        With OptWindow
            .AutoToolTip = False
            .Image = My.Resources.icon_fft
            .Text = "Window Function"
            ' The drop-down lists are cleared before AddRange so that running this setup again
            ' does not duplicate entries.
            With .DropDownItems : .Clear()
                .AddRange(New ToolStripItem() {WinRect, WinHam, WinHan, WinFlat})
            End With
        End With
        ' File Open,Load,Save
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Dim OptFolder As New ToolStripMenuItem With {.AutoToolTip = False, .Image = My.Resources.icon_folder, .Text = "Folder Open"}
        AddHandler OptFolder.Click, AddressOf tsmiOptFolder_Click
        Dim OptLoad As New ToolStripMenuItem With {.AutoToolTip = False, .Image = My.Resources.icon_file_load, .Text = "File Load"}
        AddHandler OptLoad.Click, AddressOf tsmiOptLoad_Click
        Dim OptSave As New ToolStripMenuItem With {.AutoToolTip = False, .Image = My.Resources.icon_file_save, .Text = "File Save"}
        AddHandler OptSave.Click, AddressOf tsmiOptSave_Click
        With tsddbOpt : .AutoToolTip = False
            .Text = "&Option"
            With .DropDownItems : .Clear()
                .AddRange(New ToolStripItem() {OptHandle, OptConfig, New ToolStripSeparator(), OptWindow, New ToolStripSeparator(), OptFolder, OptLoad, OptSave})
            End With
        End With
        '-----------------------------------------------------------------------------------
        Dim Blank As New ToolStripStatusLabel With {.AutoToolTip = False, .Spring = True, .Text = String.Empty}
        ' The slider shows opacity as a percentage from 25 to 100; for example, an Opacity of 0.8
        ' gives 80. The minimum of 25 stops the slider from making the form nearly invisible.
        Dim Slider As New TrackBar With {.BackColor = UI.Defined.ColorStatusStrip, .Maximum = 100, .Minimum = 25, .Orientation = Orientation.Horizontal, .TickStyle = TickStyle.None, .Value = Convert.ToInt32(Me.Opacity * 100), .Width = 50}
        AddHandler Slider.Scroll, AddressOf trbOpacity_Scroll
        ' The TrackBar is wrapped in a ToolStripControlHost because a status strip can hold only
        ' ToolStripItems.
        Dim SliderHost As New ToolStripControlHost(Slider) With {.AutoToolTip = False, .ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider}
        With stsInfo
            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty
            .Items.Clear()
            ' The order in AddRange is the left-to-right display order; the strip is cleared first
            ' so only these items remain.
            .Items.AddRange(New ToolStripItem() {tsslSt(0), tsslSt(1), tsslSt(2), tspbProg, tsslMsg, Blank, tsslStw, tsddbOpt, SliderHost})
        End With
    End Sub

    Private Sub ShowSample()

    End Sub

    ''' <summary>
    ''' Chooses between two paths according to GlobalVariable._Stp.IsAborted: the aborted state
    ''' leaves the form disabled with a message, and otherwise BeginCommLinking starts
    ''' communication.
    ''' </summary>
    Private Sub BeginDialogProc()
        With GlobalVariable._Stp
            ' On abort, the dialog is still marked activated, the controls are disabled and the
            ' no-communication message is shown, and the method returns before BeginCommLinking is
            ' reached.
            If .IsAborted Then ' Yes
                _Dialog.Activated = True
                Call SetObjectEnabled(False)
                Call UpdateMessage(Stp.Defined.ShortMessage.NoCommunication, True)
                Exit Sub
            End If
        End With
        ' Now Communicating
        Call BeginCommLinking()
    End Sub

End Class

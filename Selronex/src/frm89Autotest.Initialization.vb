' Builds and configures the autotest form's controls, and starts and routes its communication
' requests. The Initialize* methods fill the label lists, grid, status strip and option menu that
' the rest of the form reads by index. BeginDialogProc picks between the aborted-link state and
' BeginCommProc, which resets the display and calls PrepareComm with the Init step. Menu and
' button handlers reach PrepareComm through the BeginCommProc overload that takes an index.
' PrepareComm sets parameters on the shared GlobalVariable._Stp data objects and queues protocol
' processes, recording the chosen step in _Dialog.ProcIndex.
Imports Selronex.Stp
Imports Selronex.Stp.Setting

Partial Public Class frm89Autotest
    Inherits Form

    Private Sub InitializeGenericList()

        ' List position is the group number, so _gbxSt(n) is the group box holding the bit labels
        ' kept in _lblSt(n) for n from 0 to 3.
        _gbxSt = New List(Of GroupBox)(New GroupBox() {gbxSt0, gbxSt1, gbxSt2, gbxSt3})

        ' Each list holds 16 labels ordered by bit number, so _lblSt(group)(bit) is the indicator
        ' for one status bit.
        _lblSt(0) = New List(Of Label)(New Label() {lblSt0Bit00, lblSt0Bit01, lblSt0Bit02, lblSt0Bit03, lblSt0Bit04, lblSt0Bit05, lblSt0Bit06, lblSt0Bit07, lblSt0Bit08, lblSt0Bit09, lblSt0Bit10, lblSt0Bit11, lblSt0Bit12, lblSt0Bit13, lblSt0Bit14, lblSt0Bit15})
        _lblSt(1) = New List(Of Label)(New Label() {lblSt1Bit00, lblSt1Bit01, lblSt1Bit02, lblSt1Bit03, lblSt1Bit04, lblSt1Bit05, lblSt1Bit06, lblSt1Bit07, lblSt1Bit08, lblSt1Bit09, lblSt1Bit10, lblSt1Bit11, lblSt1Bit12, lblSt1Bit13, lblSt1Bit14, lblSt1Bit15})
        _lblSt(2) = New List(Of Label)(New Label() {lblSt2Bit00, lblSt2Bit01, lblSt2Bit02, lblSt2Bit03, lblSt2Bit04, lblSt2Bit05, lblSt2Bit06, lblSt2Bit07, lblSt2Bit08, lblSt2Bit09, lblSt2Bit10, lblSt2Bit11, lblSt2Bit12, lblSt2Bit13, lblSt2Bit14, lblSt2Bit15})
        _lblSt(3) = New List(Of Label)(New Label() {lblSt3Bit00, lblSt3Bit01, lblSt3Bit02, lblSt3Bit03, lblSt3Bit04, lblSt3Bit05, lblSt3Bit06, lblSt3Bit07, lblSt3Bit08, lblSt3Bit09, lblSt3Bit10, lblSt3Bit11, lblSt3Bit12, lblSt3Bit13, lblSt3Bit14, lblSt3Bit15})

        ' Step bit indicators get their own list because the step group (gbxStep) is shown and
        ' hidden apart from the four status groups.
        _lblStep = New List(Of Label)(New Label() {lblStepBit00, lblStepBit01, lblStepBit02, lblStepBit03, lblStepBit04, lblStepBit05, lblStepBit06, lblStepBit07, lblStepBit08, lblStepBit09, lblStepBit10, lblStepBit11, lblStepBit12, lblStepBit13, lblStepBit14, lblStepBit15})

        ' The item label lists only receive fixed names and tooltips, so one local variable is
        ' reused for each group and no field keeps it.
        Dim lblItem As New List(Of Label)(New Label() {lblItemSt0Bit00, lblItemSt0Bit01, lblItemSt0Bit02, lblItemSt0Bit03, lblItemSt0Bit04, lblItemSt0Bit05, lblItemSt0Bit06, lblItemSt0Bit07, lblItemSt0Bit08, lblItemSt0Bit09, lblItemSt0Bit10, lblItemSt0Bit11, lblItemSt0Bit12, lblItemSt0Bit13, lblItemSt0Bit14, lblItemSt0Bit15})
        ' The second argument is the group number passed to Defined.Autotest.StatusBitName and
        ' StatusBitDescription to pick that group's bit names.
        InitializeStatusBitItem(lblItem, 0)

        lblItem = New List(Of Label)(New Label() {lblItemSt1Bit00, lblItemSt1Bit01, lblItemSt1Bit02, lblItemSt1Bit03, lblItemSt1Bit04, lblItemSt1Bit05, lblItemSt1Bit06, lblItemSt1Bit07, lblItemSt1Bit08, lblItemSt1Bit09, lblItemSt1Bit10, lblItemSt1Bit11, lblItemSt1Bit12, lblItemSt1Bit13, lblItemSt1Bit14, lblItemSt1Bit15})
        InitializeStatusBitItem(lblItem, 1)

        lblItem = New List(Of Label)(New Label() {lblItemSt2Bit00, lblItemSt2Bit01, lblItemSt2Bit02, lblItemSt2Bit03, lblItemSt2Bit04, lblItemSt2Bit05, lblItemSt2Bit06, lblItemSt2Bit07, lblItemSt2Bit08, lblItemSt2Bit09, lblItemSt2Bit10, lblItemSt2Bit11, lblItemSt2Bit12, lblItemSt2Bit13, lblItemSt2Bit14, lblItemSt2Bit15})
        InitializeStatusBitItem(lblItem, 2)

        lblItem = New List(Of Label)(New Label() {lblItemSt3Bit00, lblItemSt3Bit01, lblItemSt3Bit02, lblItemSt3Bit03, lblItemSt3Bit04, lblItemSt3Bit05, lblItemSt3Bit06, lblItemSt3Bit07, lblItemSt3Bit08, lblItemSt3Bit09, lblItemSt3Bit10, lblItemSt3Bit11, lblItemSt3Bit12, lblItemSt3Bit13, lblItemSt3Bit14, lblItemSt3Bit15})
        InitializeStatusBitItem(lblItem, 3)

        lblItem = New List(Of Label)(New Label() {lblItemStepBit00, lblItemStepBit01, lblItemStepBit02, lblItemStepBit03, lblItemStepBit04, lblItemStepBit05, lblItemStepBit06, lblItemStepBit07, lblItemStepBit08, lblItemStepBit09, lblItemStepBit10, lblItemStepBit11, lblItemStepBit12, lblItemStepBit13, lblItemStepBit14, lblItemStepBit15})
        ' The step labels use the overload without a group number, which reads names from
        ' Protocol.Char.Autotest89Item instead of Defined.Autotest.
        InitializeStatusBitItem(lblItem)

    End Sub

    ''' <summary>
    ''' Labels the 16 step bits by position. The list must hold at least 16 labels, because every
    ''' index from 0 to 15 is written.
    ''' </summary>
    Private Sub InitializeStatusBitItem(ByVal lblObj As List(Of Label))

        For Index As Integer = 0 To 15

            Dim Text As String = Protocol.Char.Autotest89Item.StatusBitName(Index)
            Dim Color As Drawing.Color

            ' Select Case True runs the first case that holds. An empty name greys the label, and
            ' a name with a leading "*" is greyed with the marker removed, so "*Spare" is shown as
            ' "Spare" in the disabled colour.
            Select Case True
                Case String.IsNullOrEmpty(Text)
                    Color = UI.Defined.ColorDisable
                Case Text.StartsWith("*")
                    Color = UI.Defined.ColorDisable
                    Text = Text.Substring(1)
                Case Else
                    ' Only names that are present and unmarked keep the form's default text
                    ' colour.
                    Color = DefaultForeColor
            End Select

            With lblObj(Index)
                .ForeColor = Color
                .Text = Text
            End With

            ' The description goes into the tooltip whether or not the bit is marked disabled, so
            ' greyed labels can still show a tooltip.
            Text = Protocol.Char.Autotest89Item.StatusBitDescription(Index)
            tipItem.SetToolTip(lblObj(Index), Text)

        Next Index

    End Sub

    ''' <summary>
    ''' Works the same way as the step overload, but names come from Defined.Autotest looked up by
    ''' group number and bit number.
    ''' </summary>
    Private Sub InitializeStatusBitItem(ByVal lblObj As List(Of Label), ByVal Index As Integer)

        For Num As Integer = 0 To 15

            Dim Text As String = Defined.Autotest.StatusBitName(Index, Num)
            Dim Color As Drawing.Color

            Select Case True
                Case String.IsNullOrEmpty(Text)
                    Color = UI.Defined.ColorDisable
                Case Text.StartsWith("*")
                    Color = UI.Defined.ColorDisable
                    Text = Text.Substring(1)
                Case Else
                    Color = DefaultForeColor
            End Select

            With lblObj(Num)
                .ForeColor = Color
                .Text = Text
            End With

            Text = Defined.Autotest.StatusBitDescription(Index, Num)
            tipItem.SetToolTip(lblObj(Num), Text)

        Next Num

    End Sub

    Private Sub InitializeObject()

        ' A fixed border and a manual start position let the saved location below take effect. The
        ' form cannot be resized.
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        StartPosition = Windows.Forms.FormStartPosition.Manual
        Size = New Size(720, 620)
        CancelButton = btnQuit
        Icon = frm89Main.Icon

        ' ------------------------------

        Font = UI.Defined.Font(9.0F)

        MaximizeBox = False
        ' MaximizedBounds is set to the current window size, so even a forced maximize would not
        ' enlarge the window.
        MaximizedBounds = New Rectangle(0, 0, Me.Width, Me.Height)
        MinimizeBox = True
        Text = Defined.FormItem.Title(Defined.FormIndex.Autotest)

        ' Form(11) is the same configuration entry that EndDialogProc saves into, so the position
        ' and opacity carry over between openings.
        Location = GlobalVariable._Config.Forms.Form(11).Location
        ' A saved position that is no longer on any screen is replaced by the centre of the
        ' primary screen.
        If Not UI.Obj.CheckFormLocationOnScreen(Me) Then
            Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If

        With GlobalVariable._Config.Forms.Form(11)
            ' Opacity has to be set before InitializeStatusStrip runs, because the opacity slider
            ' takes its starting value from it.
            Opacity = .Opacity
        End With

        With gbxStep
            .Text = "Step (AP89A100)"
            ' The step group stays hidden until other code shows it. BeginCommProc hides it again
            ' at the start of each initial load.
            .Visible = False
        End With

        ' ------------------------------

        With lblIdMeas
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With lblIdRecog
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With lblIdEep
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With lblIdAmb
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With lblInitNote
            .AutoSize = False
            .BackColor = Color.LemonChiffon
            .BorderStyle = BorderStyle.FixedSingle
            .Size = New Size(155, 20)
            .Text = "Available Only Autotest"
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With cboInit
            .ImeMode = ImeMode.Disable
            ' The text starts empty. PrepareComm reads this box for WriteInitEep, and empty or
            ' non-numeric text takes the "myself" pump ID branch.
            .Text = String.Empty
        End With

        ' ------------------------------

        tmrMsg.Interval = UI.Defined.CycleMessageUpdated

        ' ------------------------------

        With gbxQuit
            .Parent = Me
            ' The group box is moved above and to the left of the client area so it cannot be
            ' seen. btnQuit stays a real child control, so the Esc key still closes the form
            ' through CancelButton.
            .Location = New Point(0 - .Width, 0 - .Height)
            .Text = String.Empty
        End With

        With btnQuit
            .Parent = gbxQuit
            ' CausesValidation is off so Quit can be used even when another control fails
            ' validation.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With

        ' ------------------------------

    End Sub

    Private Sub InitializeDataGridView()

        With dgvTable

            ' Layout is suspended while the columns and sizes change, so the grid redraws once at
            ' ResumeLayout.
            .SuspendLayout()

            .RowTemplate.Height = Def.HeightRaw
            ' The grid gets one column per HeaderIndex member, and each column is then looked up
            ' by CInt(HeaderIndex.X). This depends on the enum values running without gaps from
            ' zero.
            .ColumnCount = [Enum].GetValues(GetType(HeaderIndex)).Length

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            With .Columns(CInt(HeaderIndex.No))
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "No"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthNo
            End With

            With .Columns(CInt(HeaderIndex.Center))
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Center"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            With .Columns(CInt(HeaderIndex.Lower))
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Lower"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            With .Columns(CInt(HeaderIndex.Upper))
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Upper"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            With .Columns(CInt(HeaderIndex.Dscrp))
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                ' Only the description column is left-aligned, since it holds free text. The
                ' numeric columns are centred.
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Name = "Description"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthDscrp
            End With

            ' ------------------------------

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .Font = UI.Defined.Font(8.0F)
            .ImeMode = ImeMode.Disable
            .Location = New Point(10, 20)
            .MultiSelect = False
            ' The grid is read-only, and its row count is fixed at Def.NumRaw. Code that fills
            ' rows must stay within that count.
            .ReadOnly = True
            .RowCount = Def.NumRaw
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Size = New Size(Def.WidthBase, Def.HeightBase)

            .ResumeLayout()

        End With

    End Sub

    Private Sub InitializeStatusStrip()

        With tspbProg
            .AutoToolTip = False
            ' The progress bar runs from 0 to Def.NumInit, so progress updates are counted in the
            ' same units.
            .Maximum = Def.NumInit
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With

        With tsslMsg
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = String.Empty
            .Visible = False
        End With

        With tsddbOpt
            ' The menu items are local variables, so they can be reached only through
            ' tsddbOpt.DropDownItems and their Click handlers.
            Dim tsmiReboot As New ToolStripMenuItem
            Dim tsmiDestSum0 As New ToolStripMenuItem
            Dim tsmiDestSum1 As New ToolStripMenuItem
            Dim tsmiUpdateSum0 As New ToolStripMenuItem
            Dim tsmiUpdateSum1 As New ToolStripMenuItem
            Dim tsmiSetTun As New ToolStripMenuItem
            Dim tsmiResetTun As New ToolStripMenuItem

            With tsmiReboot
                .BackColor = Color.Transparent
                .Text = "Forced Reboot"
                AddHandler .Click, AddressOf tsmiOptReboot_Click
            End With

            With tsmiDestSum0
                .BackColor = Color.Transparent
                .Text = "Destroy Checksum 0"
                AddHandler .Click, AddressOf tsmiOptDestSum0_Click
            End With

            With tsmiDestSum1
                .BackColor = Color.Transparent
                .Text = "Destroy Checksum 1"
                AddHandler .Click, AddressOf tsmiOptDestSum1_Click
            End With

            With tsmiUpdateSum0
                .BackColor = Color.Transparent
                .Text = "Update Checksum 0"
                AddHandler .Click, AddressOf tsmiOptUpdateSum0_Click
            End With

            With tsmiUpdateSum1
                .BackColor = Color.Transparent
                .Text = "Update Checksum 1"
                AddHandler .Click, AddressOf tsmiOptUpdateSum1_Click
            End With

            With tsmiSetTun
                .BackColor = Color.Transparent
                .Text = "Set Tuning Completed"
                AddHandler .Click, AddressOf tsmiOptSetTun_Click
            End With

            With tsmiResetTun
                .BackColor = Color.Transparent
                .Text = "Reset Tuning Completed"
                AddHandler .Click, AddressOf tsmiOptResetTun_Click
            End With

            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = "&Option"

            With .DropDownItems
                ' Clear empties the dropdown first, so it holds exactly ten entries: seven
                ' commands and three separators that group reboot, checksum destroy, checksum
                ' update and tuning flag.
                .Clear()
                .AddRange(New ToolStripItem() _
                          {tsmiReboot, New ToolStripSeparator,
                           tsmiDestSum0, tsmiDestSum1, New ToolStripSeparator,
                           tsmiUpdateSum0, tsmiUpdateSum1, New ToolStripSeparator,
                           tsmiSetTun, tsmiResetTun})
            End With

        End With

        With tsbInit
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Image = My.Resources.icon_update
            .ToolTipText = Defined.FormItem.ToolTipTextInit
        End With

        With stsInfo
            Dim tsslTemp As New ToolStripStatusLabel
            Dim trbOpacity As New TrackBar
            ' A TrackBar is not a ToolStripItem, so it is wrapped in a ToolStripControlHost to sit
            ' on the status strip.
            Dim tschOpacity As New ToolStripControlHost(trbOpacity)

            With tsslTemp
                .AutoToolTip = False
                .BackColor = Color.Transparent
                ' Spring lets this empty label take up the spare width, which pushes the items
                ' added after it to the right edge of the strip.
                .Spring = True
                .Text = String.Empty
            End With

            With trbOpacity
                .BackColor = UI.Defined.ColorStatusStrip
                .Maximum = 100
                .Minimum = 25
                .Orientation = Orientation.Horizontal
                .TickStyle = TickStyle.None
                ' Opacity is scaled to a percentage, so 0.8 becomes 80. The slider only accepts
                ' values from 25 to 100, so the saved opacity must lie between 0.25 and 1.0.
                .Value = CInt(Me.Opacity * 100.0R)
                .Width = 50
                AddHandler .Scroll, AddressOf trbOpacity_Scroll
            End With

            With tschOpacity
                .AutoToolTip = False
                .ToolTipText = Defined.FormItem.ToolTipTextSlider
            End With

            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8.0F)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty

            With .Items
                ' The strip is cleared and refilled, and the array order sets the left-to-right
                ' order of its items.
                .Clear()
                .AddRange(New ToolStripItem() {tspbProg, tsslMsg, tsslTemp, tsddbOpt, tsbInit, tschOpacity})
            End With
        End With

    End Sub

    ''' <summary>
    ''' Fills the form from fixed sample responses instead of a live link. Every control is enabled,
    ''' each response string is handed to its parser, and each indication is refreshed.
    ''' </summary>
    Private Sub ShowSample()

        UpdateMessage(Nothing, False)

        cboInit.Enabled = True
        btnWriteInit.Enabled = True

        ' The loop also enables the separators, since they are ToolStripItems as well. That has no
        ' visible effect.
        For Each tsmi As ToolStripItem In tsddbOpt.DropDownItems
            tsmi.Enabled = True
        Next tsmi

        tsbInit.Enabled = True

        ' ------------------------------

        With _Crnt

            .AutoMem.SetReadReceived(" >02200049080008", False)
            .AutoSt.SetReadReceived(" 101100000000000000000", False)
            .Table.SetReadReceived(" 10106000C0014000E001AP089    002D0021003C        005D00420075        00AA008000D4        011F00DD015B        01B6016801FE        0266021802AB        02FF02C30335        0364033A0388        03AA038F03BF        03D303C403DF        03EA03E403F0        ", False)
            .Id.SetReadReceived(" 1000B0014001400140015", False)

            ' The indications are refreshed only after all four sample responses are parsed, so
            ' each update works on data that is already set.
            UpdateIndication(.AutoMem)
            UpdateIndication(.AutoSt)
            UpdateIndication(.Table)
            UpdateIndication(.Id)

        End With

    End Sub

    Private Sub BeginDialogProc()

        ' If communication was aborted, the dialog is still marked activated but all controls stay
        ' disabled and a no-communication message is shown. Otherwise the initial load starts.
        If GlobalVariable._Stp.IsAborted Then
            _Dialog.Activated = True
            SetObjectEnabled(False)
            UpdateMessage(Defined.ShortMessage.NoCommunication, True)
        Else
            BeginCommProc()
        End If

    End Sub

    Private Sub EndDialogProc()

        ' The message timer is stopped first so it cannot fire while the form is being saved,
        ' unhooked and disposed.
        tmrMsg.Stop()
        ' Saves the form's properties into the same Form(11) entry that InitializeObject reads
        ' from.
        GlobalVariable._Config.Forms.Form(11).SaveFormProperty(Me)
        InitializeEventHandler(False)
        Dispose()

    End Sub

    Private Sub BeginCommProc()

        ' Resets the display before the initial load: busy cursor, hidden step group, disabled
        ' controls, cleared message, cleared Init indication and zero progress.
        Cursor = Cursors.AppStarting
        btnQuit.Focus()
        gbxStep.Visible = False
        SetObjectEnabled(False)
        UpdateMessage(Nothing, False)
        ClearIndication(ProcIndex.Init)
        UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)

        ' If the link is not active yet, only a linking message is shown and nothing is queued.
        ' Controls stay disabled and _Crnt is not reinitialised.
        If Not GlobalVariable._Stp.IsActivated Then
            UpdateMessage(Defined.ShortMessage.NowLinking, False)
            _Dialog.Activated = True
            Return
        End If

        UpdateMessage(Defined.ShortMessage.NowLoading, False)
        ' _Crnt is reset before the Init requests are queued, so their results are not mixed with
        ' data from an earlier load.
        _Crnt.Initialize()
        _Dialog.Activated = True
        PrepareComm(ProcIndex.Init)

        ' ------------------------------

    End Sub

    ''' <summary>
    ''' Runs one user-chosen operation. It does nothing while the link is aborted or not yet active.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As frm89Autotest.ProcIndex)

        If GlobalVariable._Stp.IsAborted Then Return
        If Not GlobalVariable._Stp.IsActivated Then Return

        ' ------------------------------

        Cursor = Cursors.AppStarting
        btnQuit.Focus()
        SetObjectEnabled(False)
        UpdateMessage(Nothing, False)
        ' Resets the retry count so each new operation starts its own retry sequence.
        _Crnt.Retry = 0

        ' A False result means no request was queued, so the controls and cursor are restored
        ' right away. On success they stay disabled and busy while the queued request is handled.
        If Not PrepareComm(Index) Then
            SetObjectEnabled(True)
            Cursor = Cursors.Default
        End If

        ' ------------------------------

    End Sub

    Private Function PrepareComm(ByVal Index As frm89Autotest.ProcIndex) As Boolean

        ' Records which operation is in progress so later handling can tell which step a result
        ' belongs to.
        _Dialog.ProcIndex = CInt(Index)

        Select Case Index

            Case ProcIndex.Init

                With GlobalVariable._Stp.Data

                    ' Each read is queued only if its IsReadProcessing flag is clear, and the flag
                    ' is set before queueing. This keeps an identical read from being queued twice
                    ' while one is still pending.
                    If Not .AutotestStatus89.IsReadProcessing Then
                        .AutotestStatus89.IsReadProcessing = True
                        GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadAutotestStatus89, True)
                    End If

                    If Not .PumpIdTable.IsReadProcessing Then
                        .PumpIdTable.IsReadProcessing = True
                        GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadPumpIdTable, True)
                    End If

                    If Not .PumpIdentification.IsReadProcessing Then
                        .PumpIdentification.IsReadProcessing = True
                        GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadIdentification, True)
                    End If

                End With

            Case ProcIndex.WriteInitEep

                Dim iPumpId As Integer = 0

                ' A whole-number entry such as "12" writes pump ID 12. Empty text or text such as
                ' "abc" fails TryParse and uses SetWriteParamPumpIdMyself instead.
                If Integer.TryParse(cboInit.Text, iPumpId) Then
                    GlobalVariable._Stp.Data.PumpIdentification.SetWriteParamPumpId(iPumpId)
                Else
                    GlobalVariable._Stp.Data.PumpIdentification.SetWriteParamPumpIdMyself()
                End If

                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteIdentification, True)

            Case ProcIndex.ReadAutoMem
                ' The old indication is cleared and the table is marked not initialised before the
                ' read is queued, so stale values are not shown as current.
                ClearIndication(Index)
                _Crnt.Initialized(CInt(TableIndex.AutoMem)) = False
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadMemAutotest, False)

            Case ProcIndex.ReadAutoSt
                ClearIndication(Index)
                _Crnt.Initialized(CInt(TableIndex.AutoSt)) = False
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadAutotestStatus89, False)

            Case ProcIndex.ReadTable
                ClearIndication(Index)
                _Crnt.Initialized(CInt(TableIndex.Table)) = False
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadPumpIdTable, False)

            Case ProcIndex.ReadId
                ClearIndication(Index)
                _Crnt.Initialized(CInt(TableIndex.Id)) = False
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadIdentification, False)

            Case ProcIndex.Reboot
                ' The mode parameter has to be set before WriteDebugMode is queued, because the
                ' queued process uses the parameters stored on DebugModeSwitch.
                GlobalVariable._Stp.Data.DebugModeSwitch.SetWriteParamModeEnable()
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteDebugMode, True)

            Case ProcIndex.DestSum0

                With GlobalVariable._Stp.Data.EepromDirect
                    ' The address and data are set on the shared EepromDirect object before
                    ' queueing, so the queued write uses these values.
                    .SetWriteParamAddress("01FC")
                    .SetWriteParamData("00000000")
                End With

                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteEepromDirect, True)

            Case ProcIndex.DestSum1

                With GlobalVariable._Stp.Data.EepromDirect
                    ' Same as DestSum0, but the zero data is written to the "03FC" address string.
                    .SetWriteParamAddress("03FC")
                    .SetWriteParamData("00000000")
                End With

                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteEepromDirect, True)

            Case ProcIndex.UpdateSum0
                ' No parameters are set here. Only the process index is queued.
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteChecksum0, True)

            Case ProcIndex.UpdateSum1
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteChecksum1, True)

            Case ProcIndex.SetTun

                ' SetTun and ResetTun write to the same address through EepromImage(0). The only
                ' difference is the data string, "00FF" or "0000".
                With GlobalVariable._Stp.Data.EepromImage(0)
                    .SetWriteParamAddress("01DC")
                    .SetWriteParamData("00FF")
                End With

                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteEepromImage0, True)

            Case ProcIndex.ResetTun

                With GlobalVariable._Stp.Data.EepromImage(0)
                    .SetWriteParamAddress("01DC")
                    .SetWriteParamData("0000")
                End With

                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteEepromImage0, True)

            Case Else
                ' Any other ProcIndex queues nothing. The False result tells the BeginCommProc
                ' overload to re-enable the controls.
                Return False

        End Select

        ' ------------------------------

        Return True

    End Function

End Class

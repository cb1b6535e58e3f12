' Runs the form's exchange with the AMB handle over the shared `_Stp` link. A `ProcIndex` chosen
' in the UI is turned into queued `_Stp` read or write processes. Read replies come back through
' the `CheckCommRead` overloads, which set per-item `Initialized` and `Unavailable` flags in
' `_Crnt` and retry failed initial reads. Once `_Crnt` reports all items done, `EndCommProc`
' refreshes the indications and re-enables the controls. `_Dialog` carries the state these steps
' share (`Activated`, `Paused`, current `ProcIndex`, `Message`). A `BackgroundWorker` stopwatch
' runs alongside and must be cancelled before the form saves its settings and disposes itself.
Imports Selronex.Stp.Conv
Imports Selronex.Stp.Custom
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.AmbHandle
Imports Selronex.Stp.Protocol.N9
Imports Selronex.Stp.Status
Imports Selronex.Stp.Status.Regs89Amb
Imports Selronex.Stp.Storage
Imports Selronex.Stp.UI
Imports Selronex.Stp.UI.Defined

Partial Public Class frm89AmbControl
    Inherits System.Windows.Forms.Form

#Region "Region_Objects"

#End Region

#Region "Method_FormEvents"

    Private Sub InitializeDataGridViewTestbox()

        ' `Alignments` and `ColTitles` are indexed by column position, while the column count
        ' comes from the `HeaderIndex` enum, so both arrays need at least as many entries as the
        ' enum has values or the loop throws `IndexOutOfRangeException`.
        Dim Alignments() As DataGridViewContentAlignment =
               {DataGridViewContentAlignment.MiddleCenter _
            , DataGridViewContentAlignment.MiddleLeft _
            , DataGridViewContentAlignment.MiddleLeft _
            , DataGridViewContentAlignment.MiddleLeft}
        Dim ColTitles() As String = {"No", "Pattern Name", "Comment", "Data"}

        With Me.dgvTestbox
            ' Layout is suspended so the column, size and row changes below are applied in one
            ' pass at `ResumeLayout`.
            .SuspendLayout()

            .RowTemplate.Height = Def.DgvHeightRaw
            .ColumnCount = System.Enum.GetValues(GetType(HeaderIndex)).Length
            For x As Integer = 0 To .Columns.Count - 1
                With .Columns.Item(x)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = Alignments(x)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .HeaderText = ColTitles(x)
                    .Width = Def.DgvWidthItemTestbox(x)
                End With
            Next x

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Font = New System.Drawing.Font("Consolas", 8.25!)
            .ImeMode = Windows.Forms.ImeMode.Disable
            .MultiSelect = False
            .ReadOnly = True
            ' With user row adding disabled there is no extra new-row line, so the grid holds
            ' exactly `Def.DgvRowCountTestbox` rows for the pattern list.
            .RowCount = Def.DgvRowCountTestbox
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Size = New System.Drawing.Size(Def.DgvWidthObjTestbox, Def.DgvHeightObjTestbox)

            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Owner-draws a list view column header: only the `HeaderIndex.No` column is centred
    ''' horizontally, others keep near alignment, and every header is vertically centred on a
    ''' background filled with `DefaultBackColor` over the default one.
    ''' </summary>
    Private Sub DrawHeader(ByVal e As DrawListViewColumnHeaderEventArgs)

        Using StrFmt As New StringFormat

            With e
                Select Case .ColumnIndex
                    Case HeaderIndex.No : StrFmt.Alignment = StringAlignment.Center
                End Select
                StrFmt.LineAlignment = StringAlignment.Center

                .DrawBackground()
                Using BackBrush As New Drawing.SolidBrush(DefaultBackColor)
                    .Graphics.FillRectangle(BackBrush, .Bounds)
                End Using

                .Graphics.DrawString(.Header.Text, Defined.Font(8), Brushes.Black, .Bounds, StrFmt)
            End With
        End Using
    End Sub

    Private Sub ShowSample()

        With _Crnt

        End With
    End Sub

    Private Sub BeginDialogProc()

        ' When the link is already aborted, the dialog is still marked active so the error text is
        ' shown, but no communication is started.
        If _Stp.IsAborted Then
            _Dialog.Activated = True
            UpdateMessage(ShortMessage.NoCommunication, True)
            Return
        End If
        BeginCommProc()
    End Sub

    Private Sub EndDialogProc()

        ' Shutdown order matters: the message timer and stopwatch worker are stopped before
        ' settings are saved and handlers detached.
        tmrMsg.Stop()
        If bgwStw.IsBusy Then
            bgwStw.CancelAsync()
            ' `IsBusy` only clears after the worker's completion is processed on the UI thread, so
            ' `DoEvents` keeps messages flowing while waiting; `Sleep(1)` stops the loop from
            ' spinning at full speed.
            Do While bgwStw.IsBusy
                System.Threading.Thread.Sleep(1)
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If

        ' Saving here persists values changed while the form was open, such as
        ' `TestBoxConfigFilePath` set in `SelectTestboxFile`.
        _Config.Forms.Form(FormIndex.AmbControl).SaveFormProperty(Me)
        _Config.AmbControl.SaveXml(_Config.AmbControl, Nothing)

        InitializeEventHandler(False)
        MyBase.Dispose()
    End Sub

#End Region

#Region "Method_CommEvents"

    ''' <summary>
    ''' Start of the initial load: controls are disabled, indications and progress reset, and only
    ''' if the port is already active are the initial reads queued through
    ''' `PrepareComm(ProcIndex.Init)`.
    ''' </summary>
    Private Sub BeginCommProc()

        Me.Cursor = Cursors.AppStarting
        Me.btnQuit.Focus()
        SetObjectEnabled(False)
        UpdateMessage(CStr(Nothing), False)
        ClearIndication(ProcIndex.Init)
        Obj.UpdateProgressValue(tspbProg, 0, -1, True)
        If Not _Stp.IsActivated Then 'Port must be linking
            UpdateMessage(ShortMessage.NowLinking, False)
            _Dialog.Activated = True
            Return
        End If
        UpdateMessage(ShortMessage.NowLoading, False)

        PrepareComm(ProcIndex.Init)
        _Dialog.Activated = True
    End Sub

    Private Sub BeginCommProc(ByVal Index As ProcIndex)

        ' Returns without touching the controls when the port is down, so the form stays usable
        ' and nothing is queued.
        If _Stp.IsAborted OrElse Not _Stp.IsActivated Then Return 'Port disconnected
        Me.Cursor = Cursors.AppStarting
        Me.btnQuit.Focus()
        SetObjectEnabled(False)
        UpdateMessage(CStr(Nothing), False)
        ' Resets the shared retry counter that the `CheckCommRead` overloads increment before each
        ' re-read.
        _Crnt.Retry = 0

        PrepareComm(Index)
    End Sub

    Private Sub PrepareComm(ByVal Index As ProcIndex)

        ' Stored first because `CheckCommRead` and `EndCommProc` use it to ignore unrelated
        ' replies and to pick which indication to refresh.
        _Dialog.ProcIndex = Index
        ClearIndication(Index)

        Select Case Index
            Case ProcIndex.Init
                _Crnt.Initialize()

                ' Waits in 10 ms steps for any earlier EEPROM image read, since the read address
                ' and size set next are held on that shared object; if `_Dialog.Wait` returns
                ' False, nothing is queued.
                Do While _Stp.Data.EepromImage(0).IsReadProcessing
                    If Not _Dialog.Wait(10) Then Return
                Loop
                With _Stp.Data.EepromImage(0)
                    .SetReadParamAddress(Def.TunSetAddr)
                    .SetReadParamSize(Def.TunSetSize)
                    If Not _Stp.Data.EepromImage(0).IsReadProcessing Then
                        ' Each `IsReadProcessing` flag is set before enqueueing so the same read
                        ' is not queued twice while one is outstanding.
                        _Stp.Data.EepromImage(0).IsReadProcessing = True
                        _Stp.Enqueue(ProcessIndex.ReadEepromImage0, False)
                    End If
                    If Not _Stp.Data.AmbHandle.Scale.IsReadProcessing Then
                        _Stp.Data.AmbHandle.Scale.IsReadProcessing = True
                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleScale, True)
                    End If
                    If Not _Stp.Data.AmbHandle.TuningSetting.IsReadProcessing Then
                        _Stp.Data.AmbHandle.TuningSetting.IsReadProcessing = True
                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleTuningSetting, True)
                    End If
                    If Not _Stp.Data.AmbHandle.TestBox.IsReadProcessing Then
                        _Stp.Data.AmbHandle.TestBox.IsReadProcessing = True
                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleTestBox, True)
                    End If
                    If Not _Stp.Data.AmbHandle.TestCurrent.IsReadProcessing Then
                        _Stp.Data.AmbHandle.TestCurrent.IsReadProcessing = True
                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleTestCurrent, True)
                    End If
                    If Not _Stp.Data.AmbHandle.TuningPosition.IsReadProcessing Then
                        _Stp.Data.AmbHandle.TuningPosition.IsReadProcessing = True
                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleTuningPosition, True)
                    End If
                End With

            Case ProcIndex.ReadScale
                _Stp.Enqueue(ProcessIndex.ReadAmbHandleScale, False)
            Case ProcIndex.ReadTunSetAmb
                ClearIndication(Index)
                _Stp.Enqueue(ProcessIndex.ReadAmbHandleTuningSetting, False)
            Case ProcIndex.ReadTunSetEep
                ClearIndication(Index)
                With _Stp.Data.EepromImage(0)
                    .SetReadParamAddress(Def.TunSetAddr)
                    .SetReadParamSize(Def.TunSetSize)
                End With
                _Stp.Enqueue(ProcessIndex.ReadEepromImage0, False)
            Case ProcIndex.ReadTestBox
                ClearIndication(Index)
                _Stp.Enqueue(ProcessIndex.ReadAmbHandleTestBox, False)
            Case ProcIndex.ReadTestCrnt
                _Stp.Enqueue(ProcessIndex.ReadAmbHandleTestCurrent, False)
            Case ProcIndex.ReadTunPos
                _Stp.Enqueue(ProcessIndex.ReadAmbHandleTuningPosition, False)
            Case ProcIndex.WriteTunSetAmb
                ' The same tuning payload from `MakeCommStringsTuning` is used both for the AMB
                ' write here and for the EEPROM write at `Def.TunSetAddr` below.
                _Stp.Data.AmbHandle.TuningSetting.SetWriteParamHandle(Me.MakeCommStringsTuning)
                _Stp.Enqueue(ProcessIndex.WriteAmbHandleTuningSetting, False)
            Case ProcIndex.WriteTunSetEep
                With _Stp.Data.EepromImage(0)
                    .SetWriteParamAddress(Def.TunSetAddr)
                    .SetWriteParamData(Me.MakeCommStringsTuning)
                End With
                _Stp.Enqueue(ProcessIndex.WriteEepromImage0, False)
            Case ProcIndex.WriteTestBox
                ' Takes 64 characters starting at offset 8 of the selected row's Data column; a
                ' row must be selected and its data must be at least 72 characters long, or this
                ' line throws.
                Dim TestBoxData As String = Me.dgvTestbox.SelectedRows(0).Cells(3).Value.ToString.Substring(8, 64)
                _Stp.Data.AmbHandle.TestBox.SetWriteParamHandle(TestBoxData)
                _Stp.Enqueue(ProcessIndex.WriteAmbHandleTestBox, False)
            Case ProcIndex.WriteTestCrnt
                ' The payload is scaled by the full-scale current held from the last test-current
                ' read, so that read must have succeeded first.
                _Stp.Data.AmbHandle.TestCurrent.SetWriteParamHandle(Me.MakeCommStringTestCurrent(_Stp.Data.AmbHandle.TestCurrent.FullScaleValueCurrent))
                _Stp.Enqueue(ProcessIndex.WriteAmbHandleTestCurrent, False)
            Case ProcIndex.WriteTestBoxOn, ProcIndex.WriteTestBoxOff
                ' The comparison yields a Boolean, so one expression selects the on or the off
                ' command code.
                _Stp.Data.AmbHandle.TestBox.SetWriteParamHandle(Def.CodeTextBoxCmd(Index = ProcIndex.WriteTestBoxOn))
                _Stp.Enqueue(ProcessIndex.WriteAmbHandleTestBox, False)
            Case ProcIndex.WriteCmd
                With _Stp.Data.AmbHandle.Position
                    ' Both command words are built from their check box groups before
                    ' `ApplyWriteParam`, and the command items are reset once the write is queued.
                    .SetWriteParamCommand(0, Obj.GetCheckedHex(_chkCmd(0), _chkCmd(0).Count, False))
                    .SetWriteParamCommand(1, Obj.GetCheckedHex(_chkCmd(1), _chkCmd(1).Count, False))
                    .ApplyWriteParam()
                End With
                _Stp.Enqueue(ProcessIndex.WriteAmbHandlePosition, False)
                Me.InitializeAmbCommandItem()
            Case ProcIndex.WriteLev
                _Stp.Enqueue(ProcessIndex.WriteAmbLevitateCommand, False)
            Case ProcIndex.WriteDelev
                _Stp.Enqueue(ProcessIndex.WriteAmbDelevitateCommand, False)
        End Select
    End Sub

    ''' <summary>
    ''' Builds the tuning payload as consecutive four-digit uppercase hex words, first one per gain
    ''' control and then one per adjustment control. The two groups are converted with different
    ''' second arguments (14 and 15). The string length is therefore 4 × (gain count + adjustment
    ''' count).
    ''' </summary>
    Private Function MakeCommStringsTuning() As String

        Dim sb As New System.Text.StringBuilder

        For x As Integer = 0 To _nudGain.Count - 1
            sb.Append(Calc.PercentToQnFromat16(_nudGain(x).Value, 14, 16).ToString("X4"))
        Next
        For x As Integer = 0 To _nudAdj.Count - 1
            sb.Append(Calc.PercentToQnFromat16(_nudAdj(x).Value, 15, 16).ToString("X4"))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Builds ten four-digit hex words, first five offsets and then five commands, each scaled so
    ''' that `FsvCurrent` maps to `Short.MaxValue`. Example with `FsvCurrent` = 3000: 1.5 becomes
    ''' 1500, and 32767 × 1500 \ 3000 = 16383, giving "3FFF". The value −1.5 gives −16383, written
    ''' in two's complement as "C001".
    ''' </summary>
    Private Function MakeCommStringTestCurrent(ByVal FsvCurrent As Short) As String

        Dim sb As New System.Text.StringBuilder
        Dim Pressure As Short = 0

        For x As Integer = 0 To 4
            ' The `Decimal` times 1000 is converted to `Short`, so it is rounded and must stay
            ' within the `Short` range.
            Pressure = _nudCrntOffset(x).Value * 1000

            ' The product is done in `Integer` so 32767 × |value| cannot overflow; integer
            ' division truncates, and the sign is reapplied afterwards so positive and negative
            ' magnitudes match.
            Dim Temp As Integer = CInt(Short.MaxValue) * CInt(Math.Abs(Pressure)) \ CInt(FsvCurrent)
            If Pressure < 0 Then Temp = -Temp
            ' `Convert.ToInt16` throws if |value| exceeds `FsvCurrent`; `PadLeft` keeps small
            ' values at four digits, for example 255 as "00FF".
            sb.Append(Convert.ToInt16(Temp).ToString("X").PadLeft(4, "0"c))
        Next
        For x As Integer = 0 To 4
            Pressure = _nudCrntCmd(x).Value * 1000

            Dim Temp As Integer = CInt(Short.MaxValue) * CInt(Math.Abs(Pressure)) \ CInt(FsvCurrent)
            If Pressure < 0 Then Temp = -Temp
            sb.Append(Convert.ToInt16(Temp).ToString("X").PadLeft(4, "0"c))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Acts only while the dialog is active. On success it refreshes the indication for the
    ''' finished `ProcIndex`. On failure it shows `_Dialog.Message` as an error. In both cases it
    ''' clears `ProcIndex` and re-enables the controls.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)

        If _Dialog.Activated Then
            If IsCompleted Then
                Select Case _Dialog.ProcIndex
                    Case ProcIndex.Init
                        UpdateMessage(ShortMessage.Done, False)
                        ' If the wait is cut short, the method exits before re-enabling controls
                        ' or restoring the cursor.
                        If Not _Dialog.Wait(Defined.WaitCommCompleted) Then Exit Sub
                        Me.tspbProg.Visible = False
                        UpdateMessage(CStr(Nothing), False)
                        ' Only items whose read completed are drawn; the scale (item 0) is applied
                        ' directly in `CheckCommRead` during initialization.
                        If _Crnt.Initialized(1) Then
                            Me.UpdateIndication(_Crnt.TunSetAmb)
                        End If
                        If _Crnt.Initialized(3) Then
                            Me.UpdateIndication(_Crnt.TestBox)
                        End If
                        If _Crnt.Initialized(4) Then
                            Me.UpdateIndication(_Crnt.TestCrnt)
                        End If
                        If _Crnt.Initialized(5) Then
                            Me.UpdateIndication(_Crnt.TunPos)
                        End If
                    Case ProcIndex.ReadScale
                        If _Crnt.Initialized(0) Then
                            Me.ApplyFullScaleValue()
                        End If
                    Case ProcIndex.ReadTunSetAmb
                        Me.UpdateIndication(_Crnt.TunSetAmb)
                    Case ProcIndex.ReadTunSetEep
                        Me.UpdateIndication(_Crnt.TunSetEep)
                    Case ProcIndex.ReadTestBox
                        Me.UpdateIndication(_Crnt.TestBox)
                    Case ProcIndex.ReadTestCrnt
                        Me.UpdateIndication(_Crnt.TestCrnt)
                    Case ProcIndex.ReadTunPos
                        Me.UpdateIndication(_Crnt.TunPos)
                End Select
            Else
                Me.tspbProg.Visible = False
                UpdateMessage(_Dialog.Message, True)
            End If
            _Dialog.ProcIndex = 0
            SetObjectEnabled(True)
            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region

#Region "Method_StopwatchEvents"

    ''' <summary>
    ''' Stopping only requests cancellation and disables the button so it cannot be pressed again
    ''' meanwhile; `StopStopwatch` restores it.
    ''' </summary>
    Private Sub RunStopwatch(ByVal IsStarted As Boolean)

        If IsStarted Then
            Me.tsbStw.Text = Def.TextStwStop
            Me.tsslStw.Text = Def.TextSwFormat(0, 0, 0)
            Me.bgwStw.RunWorkerAsync()
        Else
            Me.tsbStw.Enabled = False
            Me.bgwStw.CancelAsync()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread: every 100 ms it writes the formatted elapsed time to `_SwInfo`
    ''' for `UpdateStopwatch` to read, and reports hundredths of the current second as progress.
    ''' </summary>
    Private Sub ProcessStopwatch()

        Dim sw As Stopwatch = Stopwatch.StartNew
        Dim Elapse As TimeSpan

        Do While Not Me.bgwStw.CancellationPending
            Threading.Thread.Sleep(100)

            Elapse = sw.Elapsed
            ' `TimeSpan.Hours` wraps at 24, so after 25 hours the display shows 1 hour.
            _SwInfo = Def.TextSwFormat(Elapse.Hours, Elapse.Minutes, Elapse.Seconds)
            Me.bgwStw.ReportProgress(Elapse.Milliseconds / 10)
        Loop
    End Sub

    Private Sub UpdateStopwatch(ByVal IsTurnedOn As Boolean)

        ' Updates are dropped when the dialog is inactive; `IsTurnedOn` only switches the
        ' highlight colour, and the text is the same either way.
        If _Dialog.Activated Then
            If IsTurnedOn Then
                With Me.tsslStw
                    .BackColor = Defined.ColorNormal(False)
                    .Text = _SwInfo
                End With
            Else
                With Me.tsslStw
                    .BackColor = DefaultBackColor
                    .Text = _SwInfo
                End With
            End If
        End If
    End Sub

    Private Sub StopStopwatch()

        Me.tsslStw.BackColor = DefaultBackColor
        With Me.tsbStw
            .Text = Def.TextStwStop
            .Enabled = True
        End With
    End Sub

#End Region

#Region "Method_BarEvents"

    Private Sub SelectTestboxListItem()

        Dim Index As String

        ' Each history item's `Data` holds the grid row index as text, written by
        ' `AddTestboxHistory`; a history item must be selected.
        Index = CType(Me.cboTestboxHistory.Items(Me.cboTestboxHistory.SelectedIndex), ComboBoxItem).Data
        Me.dgvTestbox.Rows(Convert.ToInt32(Index)).Selected = True
    End Sub

    Private Sub AddTestboxHistory()

        If Me.dgvTestbox.SelectedRows.Count = 0 Then Return  'Not select
        Dim Pattern As String = Me.dgvTestbox.SelectedRows(0).Cells(1).Value.ToString
        If String.IsNullOrEmpty(Pattern) Then Return

        Dim Index As Integer = Me.dgvTestbox.SelectedRows(0).Index
        ' The pattern name is the trimmed text before the first "|"; a name without "|" makes
        ' `IndexOf` return −1 and `Substring` throw.
        Dim PatternName As String = Pattern.Substring(0, Pattern.IndexOf("|")).Trim
        With Me.cboTestboxHistory
            ' The newest entry goes on top and is selected, then the first older entry for the
            ' same row is removed, so each row appears once. Example: [row 5, row 2] plus row 2
            ' gives [row 2, row 5, row 2], then [row 2, row 5].
            .Items.Insert(0, New ComboBoxItem(PatternName, Index.ToString))
            .SelectedIndex = 0
            If .Items.Count > 1 Then
                For x As Integer = 1 To .Items.Count - 1
                    If Convert.ToInt32(DirectCast(.Items(x), ComboBoxItem).Data) = Index Then
                        .Items.RemoveAt(x)
                        Exit For
                    End If
                Next x
            End If
        End With
    End Sub

    Private Sub SelectTestboxFile()

        Dim FilePath As String = String.Empty
        Dim Filter As String = DialogFilter.MltAll

        ' Nothing changes unless a file is chosen; the path is then shown with the caret at its
        ' end, stored in the config saved by `EndDialogProc`, and used to reload the grid.
        If Stp.Storage.Dialog.SelectOpenFile(FilePath, Filter) Then
            With Me.txtTestboxFile
                .Text = FilePath
                .SelectionStart = .Text.Length
            End With
            _Config.AmbControl.TestBoxConfigFilePath = FilePath
            Me.InitializeTestboxList(FilePath)
        End If
    End Sub

    Private Sub SynchronizeGainValue(ByVal sender As Object)

        ' Setting `Value` on the other gain controls can re-enter this method through their change
        ' events, so nested calls return at once while `_IsSync` is set.
        If _IsSync Then Return
        Dim Index As Integer = _nudGain.IndexOf(DirectCast(sender, NumericUpDown))
        ' The sender must be one of `_nudGain`, otherwise `IndexOf` returns −1 and the indexing
        ' throws.
        If Not _chkSync(Index).Checked Then Return

        _IsSync = True 'Suspend sync check box procedure

        Dim Val As Decimal = DirectCast(sender, NumericUpDown).Value

        ' The fixed 0–4 range assumes five gain controls and five sync boxes; checked gains take
        ' the value and turn bold, unchecked ones return to regular.
        For i As Integer = 0 To 4
            If _chkSync(i).Checked Then
                With _nudGain(i)
                    .Font = New Font(.Font, FontStyle.Bold)
                    .Value = Val
                End With
            Else
                With _nudGain(i)
                    .Font = New Font(.Font, FontStyle.Regular)
                End With
            End If
        Next i

        _IsSync = False
    End Sub

#End Region

#Region "Method_CheckCommRead"

    ''' <summary>
    ''' Handles a scale read reply. It acts on an explicit `ReadScale`, or during `Init` until the
    ''' scale is first stored. A NAK before the first store is taken as "unavailable" rather than as
    ''' an error. Other failures before that point retry through the shared `_Crnt.Retry` count,
    ''' then end initialization with an error. After the first store, failures only show a message.
    ''' All initial reads share that one counter.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Scale)

        If Not _Dialog.Activated OrElse _Dialog.Paused Then Return
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _Dialog.ProcIndex <> ProcIndex.ReadScale Then Return

        If _Dialog.ProcIndex = ProcIndex.ReadScale OrElse Not _Crnt.Initialized(0) Then
            If Not Comm.IsReadSucceeded Then
                If Comm.IsNakResponse Then
                    If _Crnt.Initialized(0) Then
                        _Dialog.ShownOnce = True
                        UpdateMessage(ShortMessage.InvalidOperation, True)
                        SetObjectEnabled(True)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    If _Crnt.Initialized(0) Then
                        UpdateMessage(ShortMessage.CommunicationFailure, True)
                        SetObjectEnabled(True)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        _Crnt.Retry += 1
                        If Not _Crnt.IsRetryFailed Then
                            _Stp.Enqueue(ProcessIndex.ReadAmbHandleScale, False)
                            Exit Sub
                        Else
                            UpdateMessage(ShortMessage.InitializationFailure, True)
                            EndCommProc(False)
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' The first reply advances the progress bar, marks the item initialized, and ends the
            ' whole load only once `_Crnt.Completed` reports every item done.
            If Not _Crnt.Initialized(0) Then
                Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                _Crnt.Initialized(0) = True
                If Comm.IsNakResponse Then
                    _Crnt.Unavailable(0) = True
                Else
                    _Crnt.Scale.SetReadReceived(Comm.ReadReceived, False)
                    ApplyFullScaleValue()
                End If
                If _Crnt.Completed Then
                    EndCommProc(True)
                End If
            Else
                ' On a later re-read, the data is stored and the operation finished only when
                ' `_Crnt.Completed` is True.
                If _Crnt.Completed Then
                    _Crnt.Scale.SetReadReceived(Comm.ReadReceived, False)
                    EndCommProc(True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same retry and failure rules as the scale overload, for item 1. There is no initialized
    ''' check around them, so during `Init` a failed reply arriving after item 1 is set shows an
    ''' error instead of retrying.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As TuningSetting)

        If Not _Dialog.Activated OrElse _Dialog.Paused Then Return
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _Dialog.ProcIndex <> ProcIndex.ReadTunSetAmb Then Return

        If Not Comm.IsReadSucceeded Then
            If Comm.IsNakResponse Then
                If _Crnt.Initialized(1) Then
                    _Dialog.ShownOnce = True
                    UpdateMessage(ShortMessage.InvalidOperation, True)
                    SetObjectEnabled(True)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                If _Crnt.Initialized(1) Then
                    UpdateMessage(ShortMessage.CommunicationFailure, True)
                    SetObjectEnabled(True)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then
                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleTuningSetting, False)
                        Exit Sub
                    Else
                        UpdateMessage(ShortMessage.InitializationFailure, True)
                        EndCommProc(False)
                        Exit Sub
                    End If
                End If
            End If
        End If
        If Not _Crnt.Initialized(1) Then
            Obj.UpdateProgressValue(tspbProg, -1, -1, True)
            _Crnt.Initialized(1) = True
            If Comm.IsNakResponse Then
                _Crnt.Unavailable(1) = True
            Else
                ' Only a non-NAK reply stores the AMB tuning data; a NAK leaves the item flagged
                ' unavailable, so no indication is drawn for it.
                _Crnt.TunSetAmb.SetReadReceived(Comm.ReadReceived, False)
            End If
            If _Crnt.Completed Then
                EndCommProc(True)
            End If
        Else
            If _Crnt.Completed Then
                _Crnt.TunSetAmb.SetReadReceived(Comm.ReadReceived, False)
                EndCommProc(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same handling for the test box reads, for item 3, filtered to `Init` or `ReadTestBox`.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As TestBox)

        If Not _Dialog.Activated OrElse _Dialog.Paused Then Return
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _Dialog.ProcIndex <> ProcIndex.ReadTestBox Then Return

        If Not Comm.IsReadSucceeded Then
            If Comm.IsNakResponse Then
                If _Crnt.Initialized(3) Then
                    _Dialog.ShownOnce = True
                    UpdateMessage(ShortMessage.InvalidOperation, True)
                    SetObjectEnabled(True)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                If _Crnt.Initialized(3) Then
                    UpdateMessage(ShortMessage.CommunicationFailure, True)
                    SetObjectEnabled(True)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then
                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleTestBox, False)
                        Exit Sub
                    Else
                        UpdateMessage(ShortMessage.InitializationFailure, True)
                        EndCommProc(False)
                        Exit Sub
                    End If
                End If
            End If
        End If
        If Not _Crnt.Initialized(3) Then
            Obj.UpdateProgressValue(tspbProg, -1, -1, True)
            _Crnt.Initialized(3) = True
            If Comm.IsNakResponse Then
                _Crnt.Unavailable(3) = True
            Else
                ' Stores the received test box data that `EndCommProc` later draws through
                ' `UpdateIndication(_Crnt.TestBox)`.
                _Crnt.TestBox.SetReadReceived(Comm.ReadReceived, False)
            End If
            If _Crnt.Completed Then
                EndCommProc(True)
            End If
        Else
            If _Crnt.Completed Then
                _Crnt.TestBox.SetReadReceived(Comm.ReadReceived, False)
                EndCommProc(True)
            End If
        End If
    End Sub

#End Region

End Class

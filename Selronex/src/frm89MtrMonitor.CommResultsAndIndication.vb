' Turns motor-driver communication results into the monitor form's display, status strip and
' logging controls. The two CheckCommRead overloads take read results for the RunInfo89 block
' (slot 0 of _Crnt's per-source arrays) and the MtrDrvPolling block (slot 1). During
' initialization (ProcIndex 1) each overload marks its slot initialized and calls
' EndCommProc(True) once _Crnt.Completed; later reads refresh labels and tooltips through
' UpdateIndication and restart the cycle timer. Failures set _Dialog.Message and call
' EndCommProc(False). Shared state in _Dialog (Activated, Paused, ProcIndex, ShownOnce) and
' _Log.Mtr.IsBusy decides which callbacks act, which menus are enabled and which cursor is shown.
Imports System.Text
Imports Selronex.Stp
Imports Selronex.Stp.Log
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.UI

Partial Public Class frm89MtrMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends the running procedure; it does nothing while the dialog is inactive. On success only
    ''' ProcIndex 1 has extra work. On failure the message goes to the status strip in the failure
    ''' color. Both paths clear ProcIndex and re-enable the controls.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)

        If Not _Dialog.Activated Then Exit Sub

        If IsCompleted Then

            ' Write procedures 2 and 3 also arrive here with IsCompleted True, from
            ' CheckCommWrite, and drop straight through to the shared reset below.
            Select Case _Dialog.ProcIndex

                Case 1  ' Initialization

                    UpdateMessage(Stp.Defined.ShortMessage.Done)

                    ' If the wait returns False the method leaves here, so ProcIndex stays 1 and
                    ' the controls keep their current enabled state.
                    If Not _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) Then Exit Sub

                    tspbProg.Visible = False
                    UpdateMessage(Nothing)

                    ' The values are shown only when the RunInfo89 slot was initialized;
                    ' UpdateIndication also skips the update if that slot was marked unavailable.
                    If _Crnt.Initialized(0) Then

                        UpdateIndication(_Crnt.RunInfo)
                    End If

                    ' The checked entry of the first Opt submenu is applied again so its
                    ' read-pause flags take effect after initialization. The submenu position i is
                    ' passed as a MenuOptCommIndex, so the submenu order must match that enum.
                    Dim Parent As ToolStripMenuItem = tsddbOpt.DropDownItems(0)

                    For i As Integer = 0 To Parent.DropDownItems.Count - 1
                        If CType(Parent.DropDownItems(i), ToolStripMenuItem).Checked Then SelectCommCommand(i)
                    Next

                    SetLoggingStartEnabled()
            End Select
        Else
            tspbProg.Visible = False
            UpdateMessage(_Dialog.Message, True)
        End If

        _Dialog.ProcIndex = 0
        SetObjectEnabled(True)

        ' While the logger runs, the AppStarting cursor set by RunLogging is kept.
        If Not _Log.Mtr.IsBusy Then Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts or stops motor logging and swaps which Log menu items are enabled. Item 1 is enabled
    ''' only while logging, and items 0 and 3 only while it is stopped.
    ''' </summary>
    Private Sub RunLogging(ByVal IsStarted As Boolean)
        If IsStarted Then
            Cursor = Cursors.AppStarting
            tsddbLog.DropDownItems(0).Enabled = False
            tsddbLog.DropDownItems(3).Enabled = False
            ' The comm-mode menu is locked before Start so the command mode copied into the logger
            ' below cannot change while it logs.
            SetObjectEnabledCommSelectionMenu(False)

            ' The logger takes the current data objects and the alternative-command flag at start
            ' time.
            With _Log.Mtr
                .RunInfo = _Crnt.RunInfo
                .MtrDrvPolling = _Crnt.MtrDrvPolling
                .IsAlternativeCommandUsed = _Crnt.IsUsedAltCmd
                .Start()
            End With

            tsddbLog.DropDownItems(1).Enabled = True
        Else
            tsddbLog.DropDownItems(1).Enabled = False

            UpdateMessage(Nothing)

            ' Stop must come before re-enabling the menu, because
            ' SetObjectEnabledCommSelectionMenu keeps the items disabled while _Log.Mtr.IsBusy.
            _Log.Mtr.Stop()

            SetObjectEnabledCommSelectionMenu(True)
            tsddbLog.DropDownItems(3).Enabled = True
            tsddbLog.DropDownItems(0).Enabled = True

            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub SetLoggingStartEnabled()

        ' Logging can start only if communication has not been aborted, the dialog is active, and
        ' the logger reports that start is allowed.
        Dim IsEnabled As Boolean = Not _Stp.IsAborted AndAlso _Dialog.Activated AndAlso _Log.Mtr.IsStartEnabled
        tsddbLog.DropDownItems(0).Enabled = IsEnabled
    End Sub

    Private Sub ShowLoggingConfigDialog()

        ' Using disposes the modal dialog once it closes.
        Using Diag As New frm89Logging(Log.TypeIndex.MotorDriver)
            Diag.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Pauses or resumes display updating. It acts only when Operation.AltKeyDown(False) is true,
    ''' communication has not been aborted, and no logging is running. While Paused is set, both
    ''' CheckCommRead overloads and CheckCommWrite return at once.
    ''' </summary>
    Private Sub SwitchUpdating(ByVal IsPaused As Boolean)

        If _Stp.IsAborted OrElse Not Operation.AltKeyDown(False) Then Exit Sub
        If _Log.Mtr.IsBusy Then Exit Sub
        _Dialog.Paused = IsPaused

        If IsPaused Then
            SetObjectEnabledCommSelectionMenu(False)
            UpdateMessage(Stp.Defined.ShortMessage.Paused)
        Else
            ' The tick count is reset on resume, before the Paused message is cleared.
            _Dialog.InitializeTickCount(True)
            UpdateMessage(Nothing)
            SetObjectEnabledCommSelectionMenu(True)
        End If
    End Sub

    ''' <summary>
    ''' Checks only the submenu item whose position equals Index, then sets the read flags for that
    ''' mode. For example, Add leaves both ModFonctWithWarning and RunInfo89 reading, and on the
    ''' first switch it also enqueues the repeated MtrDrvPolling read.
    ''' </summary>
    Private Sub SelectCommCommand(ByVal Index As MenuOptCommIndex)

        Dim Parent As ToolStripMenuItem = tsddbOpt.DropDownItems(0)

        For i As Integer = 0 To Parent.DropDownItems.Count - 1
            ' The second "=" is a comparison, so each item's Checked becomes True only when i
            ' equals Index.
            CType(Parent.DropDownItems(i), ToolStripMenuItem).Checked = i = Index
        Next

        Select Case Index

            Case MenuOptCommIndex.Only, MenuOptCommIndex.Replace, MenuOptCommIndex.Add

                Dim IsSelectedOnly As Boolean = Index = MenuOptCommIndex.Only
                Dim IsAdd As Boolean = Index = MenuOptCommIndex.Add

                ' Only pauses the ModFonctWithWarning reads. Only and Replace also pause
                ' RunInfo89, while Add keeps it running.
                _Stp.Data.ModFonctWithWarning.IsReadPaused = IsSelectedOnly
                _Stp.Data.RunInfo89.IsReadPaused = Not IsAdd

                ' The alternative read is enqueued only when switching from a normal command.
                ' Moving between Only, Replace and Add does not enqueue it again.
                If Not _Crnt.IsUsedAltCmd Then

                    ' The flag is set before the read is enqueued. From this point the RunInfo89
                    ' CheckCommRead ignores results, and the MtrDrvPolling overload accepts them
                    ' outside initialization.
                    _Crnt.IsUsedAltCmd = True

                    With _Stp
                        .Data.MemMtrDrvPolling.PrepareRead()
                        .Data.MemMtrDrvPolling.IsReadRepeated = True
                        .Enqueue(CType(97, ProcessIndex), False)
                    End With
                End If

            ' Any other index goes back to the normal command: all pauses are lifted, the repeat
            ' is turned off and the alternative flag is cleared, so a later switch to Only,
            ' Replace or Add enqueues the read again.
            Case Else : _Stp.Data.ModFonctWithWarning.IsReadPaused = False
                        _Stp.Data.RunInfo89.IsReadPaused = False
                        _Stp.Data.MemMtrDrvPolling.IsReadRepeated = False
                        _Crnt.IsUsedAltCmd = False
        End Select
    End Sub

    Private Sub ShowFormConfigDialog()

        ' The property dialog is disposed explicitly once ShowDialog returns.
        Dim Diag As New frm89Property(Stp.Defined.FormIndex.MtrDrvMonitor)
        Diag.ShowDialog()
        Diag.Dispose()
    End Sub

    ''' <summary>
    ''' Handles a RunInfo89 read for slot 0. It is ignored while the dialog is inactive or paused,
    ''' and while the alternative command is in use, because the MtrDrvPolling overload handles
    ''' results then.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.RunInfo89)

        If Not _Dialog.Activated OrElse _Dialog.Paused OrElse _Crnt.IsUsedAltCmd Then Exit Sub

        With Comm

            If Not .IsReadSucceeded Then

                ' After an abort a failed read is dropped silently, with no message and no state
                ' change.
                If _Stp.IsAborted Then Exit Sub

                ' Only a failed read sets this flag; a successful read never clears it here.
                _Crnt.Unavailable(0) = .IsNakResponse

                ' Before initialization a NAK does not end the procedure. It falls through to the
                ' ProcIndex 1 branch, so the slot counts as initialized with no data stored, and
                ' UpdateIndication later skips it because Unavailable(0) is True.
                If .IsNakResponse Then

                    If _Crnt.Initialized(0) Then

                        ' ShownOnce stops UpdateCommCycle from replacing the failure text with the
                        ' interval. The parameterless UpdateMessage clears it again.
                        _Dialog.ShownOnce = True
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Exit Sub
                    End If
                Else
                    If _Crnt.Initialized(0) Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        ' In manual mode the logger is triggered after a failed read as well as
                        ' after each successful update.
                        If _Log.Mtr.UserConfig.IsManually Then _Log.Mtr.AquireManually()
                        Exit Sub
                    Else
                        ' Before the first good read, failures are only counted. For example, each
                        ' failed read raises Retry by 1, and nothing is shown until IsRetryFailed
                        ' becomes True, when initialization ends with InitializationFailure.
                        _Crnt.Retry += 1

                        If _Crnt.IsRetryFailed Then

                            _Dialog.Message = Stp.Defined.ShortMessage.InitializationFailure
                            EndCommProc(False)
                        End If
                        Exit Sub
                    End If
                End If

            End If

            ' Reached on success, or on a NAK during initialization.
            If _Dialog.ProcIndex = 1 Then  ' Initialization
                ' The slot is set only once, so later initialization reads are ignored.
                If Not _Crnt.Initialized(0) Then

                    Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                    _Crnt.Initialized(0) = True

                    If Not .IsNakResponse Then _Crnt.RunInfo.SetReadReceived(.ReadReceived, False)
                    ' Each overload makes this check after setting its own slot, so whichever
                    ' source satisfies _Crnt.Completed ends the initialization.
                    If _Crnt.Completed Then EndCommProc(True)
                End If
            Else
                ' In a normal cycle the data is stored, the display is refreshed, the cycle timer
                ' is restarted, and the logger counts one update.
                _Crnt.RunInfo.SetReadReceived(.ReadReceived, False)

                UpdateIndication(_Crnt.RunInfo)
                ' Restarts tmrCycle and shows the interval unless a one-time failure message is
                ' being shown.
                UpdateCommCycle(True)

                If _Log.Mtr.IsBusy Then

                    _Log.Mtr.IncreaseUpdatedCount(False)
                    If _Log.Mtr.UserConfig.IsManually Then _Log.Mtr.AquireManually()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Handles a MtrDrvPolling read for slot 1, following the RunInfo89 overload step for step.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.[Char].MemoryMtrDrvPolling)

        If Not _Dialog.Activated OrElse _Dialog.Paused Then Exit Sub

        ' For example, with ProcIndex 0 and IsUsedAltCmd False the result is ignored, because in
        ' that mode the RunInfo89 overload drives the display.
        If _Dialog.ProcIndex <> 1 AndAlso Not _Crnt.IsUsedAltCmd Then Exit Sub

        With Comm

            If Not .IsReadSucceeded Then

                If _Stp.IsAborted Then Exit Sub

                _Crnt.Unavailable(1) = .IsNakResponse

                If .IsNakResponse Then

                    If _Crnt.Initialized(1) Then

                        _Dialog.ShownOnce = True
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Exit Sub
                    End If
                Else
                    If _Crnt.Initialized(1) Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        If _Log.Mtr.UserConfig.IsManually Then _Log.Mtr.AquireManually()
                        Exit Sub
                    Else
                        _Crnt.Retry += 1

                        If _Crnt.IsRetryFailed Then

                            _Dialog.Message = Stp.Defined.ShortMessage.InitializationFailure
                            EndCommProc(False)
                        End If
                        Exit Sub
                    End If
                End If
            End If

            If _Dialog.ProcIndex = 1 Then  ' Initialization
                If Not _Crnt.Initialized(1) Then

                    Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                    _Crnt.Initialized(1) = True

                    If Not .IsNakResponse Then _Crnt.MtrDrvPolling.SetReadReceived(.ReadReceived, False)
                    If _Crnt.Completed Then EndCommProc(True)
                End If
            Else
                _Crnt.MtrDrvPolling.SetReadReceived(.ReadReceived, False)

                UpdateIndication(_Crnt.MtrDrvPolling)
                UpdateCommCycle(True)

                If _Log.Mtr.IsBusy Then

                    _Log.Mtr.IncreaseUpdatedCount(False)
                    If _Log.Mtr.UserConfig.IsManually Then _Log.Mtr.AquireManually()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Handles write results for procedures 2 and 3 only. A successful write ends the procedure
    ''' through EndCommProc(True), which only resets the state for these indexes.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.[Char].MemoryMtrDrvPolling)

        If Not _Dialog.Activated OrElse _Dialog.Paused Then Exit Sub
        If _Dialog.ProcIndex <> 2 AndAlso _Dialog.ProcIndex <> 3 Then Exit Sub

        With Comm

            If Not .IsWriteSucceeded Then

                ' After an abort a failed write returns without calling EndCommProc, so ProcIndex
                ' and the disabled controls stay as they were.
                If Not _Stp.IsAborted Then

                    If .IsNakResponse Then

                        _Dialog.ShownOnce = True
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Exit Sub
                    Else
                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)
                        Exit Sub
                    End If
                End If
            Else
                EndCommProc(True)
            End If
        End With
    End Sub

    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)

        If _Stp.IsAborted Then
        End If
        btnWriteCmd0.Enabled = Enabled
        btnWriteCmd1.Enabled = Enabled
        ' The comm-mode items also stay disabled while the logger is busy, whatever Enabled is.
        SetObjectEnabledCommSelectionMenu(Enabled)
    End Sub

    Private Sub SetObjectEnabledCommSelectionMenu(ByVal Enabled As Boolean)

        Dim Parent As ToolStripMenuItem = tsddbOpt.DropDownItems(0)

        For Each tsmi As ToolStripMenuItem In Parent.DropDownItems
            ' Busy logging overrides the request, so passing True still leaves every item disabled
            ' until _Log.Mtr stops.
            tsmi.Enabled = Enabled AndAlso Not _Log.Mtr.IsBusy
        Next
    End Sub

    ''' <summary>
    ''' Shows whether cyclic communication is active with the status icon and tmrCycle; False stops
    ''' the timer and shows the off icon.
    ''' </summary>
    Private Sub UpdateCommCycle(ByVal IsActivated As Boolean)

        If IsActivated Then

            tsslCycle.Image = My.Resources.icon_st_normal
            ' The interval from GetInterval(True) is shown as text unless ShownOnce is holding a
            ' failure message.
            Dim Interval As Integer = _Dialog.GetInterval(True)

            If Not _Dialog.ShownOnce Then UpdateMessage(Interval.ToString())
            tmrCycle.Start()
        Else
            tmrCycle.Stop()
            tsslCycle.Image = My.Resources.icon_st_off_black
        End If
    End Sub

    ''' <summary>
    ''' Sets the status-strip message. A normal message stops tmrMsg and uses the strip color. A
    ''' failure uses the failure color and starts tmrMsg, which stays running until a later normal
    ''' message stops it.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)

        If Not IsFailed Then
            tmrMsg.Stop()

            With tsslMsg
                .BackColor = Stp.UI.Defined.ColorStatusStrip
                .Text = Value
                .Visible = True
            End With
        Else
            With tsslMsg
                .BackColor = Stp.UI.Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With

            tmrMsg.Start()
        End If
    End Sub

    ''' <summary>
    ''' Each call flips the visibility of the message label. When ShownOnce is set, for example
    ''' after InvalidOperation, the first flip clears ShownOnce and stops tmrMsg, leaving the label
    ''' in its flipped state.
    ''' </summary>
    Private Sub UpdateMessage()

        If Not _Dialog.Activated Then Exit Sub

        tsslMsg.Visible = Not tsslMsg.Visible

        If _Dialog.ShownOnce Then

            _Dialog.ShownOnce = False
            tmrMsg.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Only ProcIndex.Init is handled. It resets every status label to the off color, restores the
    ''' default mode text, blanks all value labels and stops the cycle display.
    ''' </summary>
    Private Sub ClearIndication(ByVal Index As ProcIndex)

        Select Case Index

            Case ProcIndex.Init

                For i As Integer = 0 To _gbxSt.Count - 1

                    For Each lb As Label In _lblSt(i)
                        lb.BackColor = Stp.UI.Defined.ColorStateOff
                    Next
                Next

                lblMdSt.Text = Def.TextMdSt

                For Each lb As Label In _lblValue
                    With lb
                        .BackColor = Stp.UI.Defined.ColorDefaultBack
                        .Text = String.Empty
                    End With
                Next

                UpdateCommCycle(False)
                ' RemoveAll also drops the status group tooltips, so only lblMdSt gets a tooltip
                ' back here.
                tipComm.RemoveAll()
                tipComm.SetToolTip(lblMdSt, Def.TextMdSt)
        End Select
    End Sub

    ''' <summary>
    ''' Shows a RunInfo89 result by a fixed index layout shared by _Crnt.Indication and _lblValue: 0
    ''' speed, 1 link current, 2 link voltage, 3 link power, 4 and up phase currents, 7 to 9
    ''' temperatures, 10 pump ID resistor, 11 to 23 reserved. The layout fits NumPhase = 3 (indexes
    ''' 4, 5, 6), and both arrays need at least 24 entries.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As Protocol.N1.RunInfo89)

        If Not _Dialog.Activated OrElse _Crnt.Unavailable(0) Then Exit Sub

        With Value

            Dim Index As Integer
            Dim Text As New StringBuilder

            For i As Integer = 0 To _gbxSt.Count - 1
                UpdateIndicationStatusBit(i, .MtrStatus(i))
            Next

            lblMdSt.Text = Stp.SharedMemory.Item.MdStValueName(.MtrStatus(0).Int32)

            Index = 0

            With .MtrSpeed
                _Crnt.Indication(Index) = .Hz
                ' The format gives Hz with one decimal and rpm with none, in the form "50.0/3000".
                _lblValue(Index).Text = .HzRpm("{0:F1}/{1:F0}")

                tipComm.SetToolTip(_lblValue(Index), .Info)
            End With

            Index = 1

            With .MtrLinkCurrent
                _Crnt.Indication(Index) = .UnsignedDivided
                _lblValue(Index).Text = .UnsignedDivided.ToString("F1")
                tipComm.SetToolTip(_lblValue(Index), .InfoUnsigned(True, True))
            End With

            Index = 2

            With .MtrLinkVoltage
                _Crnt.Indication(Index) = .UnsignedDivided
                _lblValue(Index).Text = .UnsignedDivided.ToString("F1")
                tipComm.SetToolTip(_lblValue(Index), .InfoUnsigned(True, True))
            End With

            Index = 3

            With .MtrLinkPower
                _Crnt.Indication(Index) = .SignedDivided
                ' The label shows the raw Signed value, while Indication stores the scaled
                ' SignedDivided value; the temperatures and reserved fields below follow the same
                ' split.
                _lblValue(Index).Text = .Signed.ToString()
                tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
            End With

            For i As Integer = 0 To Stp.Item.Motor.Defined.NumPhase - 1
                Index = 4 + i

                With .MtrPhaseCurrent(i)
                    _Crnt.Indication(Index) = .SignedDivided
                    _lblValue(Index).Text = .SignedDivided.ToString("F1")
                    tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True, , True))
                End With
            Next

            Index = 7

            With .MtrMotorTemp
                _Crnt.Indication(Index) = .SignedDivided
                _lblValue(Index).Text = .Signed.ToString()
                tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
            End With

            Index = 8

            With .MtrCtrlTemp
                _Crnt.Indication(Index) = .SignedDivided
                _lblValue(Index).Text = .Signed.ToString()
                tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
            End With

            Index = 9

            With .MtrBaseTemp
                _Crnt.Indication(Index) = .SignedDivided
                _lblValue(Index).Text = .Signed.ToString()
                tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
            End With

            Index = 10

            With .MtrPumpIdResistor
                _Crnt.Indication(Index) = .UnsignedDivided
                ' The raw unsigned value is shown, while the scaled value is stored; the tooltip
                ' adds three lines decoded from the same Hex value.
                _lblValue(Index).Text = .Unsigned.ToString()

                Text.Clear()
                Text.AppendLine(.InfoUnsigned(True, True))
                Text.AppendLine($"Recognized: {Stp.Defined.PumpIdResistor.DecodeRecognized(.Hex)}")
                Text.AppendLine($"Pump Type: {Stp.Defined.PumpIdResistor.DecodeDrawing(.Hex)}")
                Text.AppendLine($"Resistor: {Stp.Defined.PumpIdResistor.Decode(.Hex, True)}")
                tipComm.SetToolTip(_lblValue(Index), Text.ToString())
            End With

            ' The loop covers 13 reserved fields, written to indexes 11 to 23.
            For i As Integer = 0 To 12
                Index = 11 + i

                With .MtrReserved(i)
                    _Crnt.Indication(Index) = .SignedDivided
                    _lblValue(Index).Text = .Signed.ToString()
                    tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Same layout and same raw-versus-scaled split as the RunInfo89 overload, reading the
    ''' MtrDrvPolling fields and checking slot 1 for availability.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As Protocol.[Char].MemoryMtrDrvPolling)

        If Not _Dialog.Activated OrElse _Crnt.Unavailable(1) Then Exit Sub

        With Value

            Dim Index As Integer
            Dim Text As New StringBuilder

            For i As Integer = 0 To _gbxSt.Count - 1
                UpdateIndicationStatusBit(i, .Status(i))
            Next

            lblMdSt.Text = Stp.SharedMemory.Item.MdStValueName(.Status(0).Int32)

            Index = 0

            With .Speed
                _Crnt.Indication(Index) = .Hz
                _lblValue(Index).Text = .HzRpm("{0:F1}/{1:F0}")

                tipComm.SetToolTip(_lblValue(Index), .Info)
            End With

            Index = 1

            With .LinkCurrent
                _Crnt.Indication(Index) = .UnsignedDivided
                _lblValue(Index).Text = .UnsignedDivided.ToString("F1")
                tipComm.SetToolTip(_lblValue(Index), .InfoUnsigned(True, True))
            End With

            Index = 2

            With .LinkVoltage
                _Crnt.Indication(Index) = .UnsignedDivided
                _lblValue(Index).Text = .UnsignedDivided.ToString("F1")
                tipComm.SetToolTip(_lblValue(Index), .InfoUnsigned(True, True))
            End With

            Index = 3

            With .LinkPower
                _Crnt.Indication(Index) = .SignedDivided
                _lblValue(Index).Text = .Signed.ToString()
                tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
            End With

            For i As Integer = 0 To Stp.Item.Motor.Defined.NumPhase - 1
                Index = 4 + i

                With .PhaseCurrent(i)
                    _Crnt.Indication(Index) = .SignedDivided
                    _lblValue(Index).Text = .SignedDivided.ToString("F1")
                    tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True, , True))
                End With
            Next

            Index = 7

            With .MotorTemp
                _Crnt.Indication(Index) = .SignedDivided
                _lblValue(Index).Text = .Signed.ToString()
                tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
            End With

            Index = 8

            With .CtrlTemp
                _Crnt.Indication(Index) = .SignedDivided
                _lblValue(Index).Text = .Signed.ToString()
                tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
            End With

            Index = 9

            With .BaseTemp
                _Crnt.Indication(Index) = .SignedDivided
                _lblValue(Index).Text = .Signed.ToString()
                tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
            End With

            Index = 10

            With .PumpIdResistor
                _Crnt.Indication(Index) = .UnsignedDivided
                _lblValue(Index).Text = .Unsigned.ToString()

                Text.Clear()
                Text.AppendLine(.InfoUnsigned(True, True))
                Text.AppendLine($"Recognized: {Stp.Defined.PumpIdResistor.DecodeRecognized(.Hex)}")
                Text.AppendLine($"Pump Type: {Stp.Defined.PumpIdResistor.DecodeDrawing(.Hex)}")
                Text.AppendLine($"Resistor: {Stp.Defined.PumpIdResistor.Decode(.Hex, True)}")
                tipComm.SetToolTip(_lblValue(Index), Text.ToString())
            End With

            For i As Integer = 0 To 12
                Index = 11 + i

                With .Reserved(i)
                    _Crnt.Indication(Index) = .SignedDivided
                    _lblValue(Index).Text = .Signed.ToString()
                    tipComm.SetToolTip(_lblValue(Index), .InfoSigned(True, True))
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Fills one status group's bit labels from a 16-bit item, using that group's own color from
    ''' Def.ColorSt together with ColorStateOff. The group box tooltip shows the whole word.
    ''' </summary>
    Private Sub UpdateIndicationStatusBit(ByVal Index As Integer, ByVal Value As Stp.Item.Int16Item)

        Dim CurrentBC As Color = Def.ColorSt(Index)
        Dim CurrentFC As Color = Stp.UI.Defined.ColorStateOff

        With Value
            Obj.UpdateBitList(_lblSt(Index), _lblSt(Index).Count, .Int32, CurrentBC, CurrentFC)
            tipComm.SetToolTip(_gbxSt(Index), .InfoUnsigned(True, True, True))
        End With
    End Sub
End Class

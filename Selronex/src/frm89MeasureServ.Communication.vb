Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.UI

Partial Public Class frm89MeasureServ
    Inherits System.Windows.Forms.Form

#Region "Method(s)"
    ''' <summary>
    ''' Entry point for the measurement dialog. On a live link, control passes to BeginCommProc,
    ''' which resets the indications and starts the initial read.
    ''' </summary>
    Private Sub BeginDialogProc()
        ' With the link already aborted, the dialog is still marked active so failure messages
        ' keep blinking, but no read is queued and the controls stay disabled.
        If _Stp.IsAborted Then
            _Dialog.Activated = True
            SetObjectEnabled(False)
            UpdateMessage(ShortMessage.NoCommunication, True)
            Return
        End If
        Me.BeginCommProc()
    End Sub

#Region "Saving process(es)"
    ''' <summary>
    ''' Returns False only when logging runs and the user declines to close. Otherwise logging is
    ''' stopped and this waits until the logger is idle.
    ''' </summary>
    Private Function CheckDialogClosable() As Boolean
        ' The logger is checked only when it is busy. An idle logger lets the dialog close at
        ' once.
        If _Log.Serv.IsBusy Then
            If Stp.UI.MessageBox.DialogCloseDuringLogging() = DialogResult.No Then
                Return False
            End If
            _Log.Serv.Stop()
            ' Stp.Defined.Method.Wait(10) runs between checks. The loop ends only when IsBusy
            ' turns False.
            While _Log.Serv.IsBusy
                Stp.Defined.Method.Wait(10)
            End While
        End If
        ' Clearing Activated here makes EndCommProc, every CheckCommRead overload and the drawing
        ' routines return early. Replies that arrive while the form closes therefore change
        ' nothing.
        _Dialog.Activated = False
        Return True
    End Function

    ''' <summary>
    ''' Both timers are stopped first, so neither the cycle tick nor the message blink can run
    ''' during teardown. The form properties are saved before the base Dispose, while the controls
    ''' still exist.
    ''' </summary>
    Private Sub EndDialogProc()
        Me.tmrCycle.Stop()
        Me.tmrMsg.Stop()
        _Config.Forms.Form(Stp.Defined.FormIndex.MeasServ).SaveFormProperty(Me)
        Me.InitializeEventHandler(False)
        MyBase.Dispose()
    End Sub
#End Region

#Region "Communication process(es)"
    ''' <summary>
    ''' Starts or restarts the full initialization. It shows the busy cursor, moves focus to Quit,
    ''' disables the command menus, clears the status text and resets the indications and the
    ''' progress bar.
    ''' </summary>
    Private Sub BeginCommProc()
        Me.Cursor = Cursors.AppStarting
        Me.btnQuit.Focus()

        Me.SetObjectEnabled(False)
        Me.UpdateMessage(Nothing, False)

        Me.ClearIndication(ProcIndex.Init)
        ' Progress starts at 0 here. Each first accepted reply of a value then calls
        ' UpdateProgressValue with -1 in the CheckCommRead overloads.
        Obj.UpdateProgressValue(Me.tspbProg, 0, -1, True)

        ' With the link not yet active, the dialog is marked active and shows NowLinking, but
        ' PrepareComm is not called. No threshold read is queued from this path.
        If Not _Stp.IsActivated Then
            Me.UpdateMessage(ShortMessage.NowLinking, False)
            _Dialog.Activated = True
            Return
        End If

        ' Activated is set before the read is queued, so its reply passes the Activated checks in
        ' CheckCommRead.
        _Dialog.Activated = True
        Me.UpdateMessage(ShortMessage.NowLoading, False)

        Me.PrepareComm(ProcIndex.Init)
    End Sub

    ''' <summary>
    ''' Pump commands by function key (F2 start, F3 stop, F4 reset, F5 to F7 operation port, F9 and
    ''' F10 second speed), as the Option menu items name them. Other keys do nothing.
    ''' </summary>
    Private Sub BeginCommProc(ByVal KeyCode As Keys)
        ' Only one process may run at a time. A key pressed while the link is down, the dialog is
        ' paused, or Init or a write is still pending (ProcIndex not None) is dropped.
        If _Stp.IsAborted OrElse (Not _Stp.IsActivated) Then Return
        If (Not _Dialog.Activated) OrElse _Dialog.Paused Then Return
        If _Dialog.ProcIndex <> ProcIndex.None Then Return

        Dim Index As ProcIndex = ProcIndex.None
        Select Case KeyCode
            Case Keys.F2
                _Stp.Data.PumpOperation.SetWriteParamCommandStart()
                Index = ProcIndex.WritePumpCmd
            Case Keys.F3
                _Stp.Data.PumpOperation.SetWriteParamCommandStop()
                Index = ProcIndex.WritePumpCmd
            Case Keys.F4
                _Stp.Data.PumpOperation.SetWriteParamCommandReset()
                Index = ProcIndex.WritePumpCmd
            ' The key offset picks from the inline array. For example, Keys.F7 - Keys.F5 = 2, and
            ' entry 2 of {0, 1, 5} is 5.
            Case Keys.F5, Keys.F6, Keys.F7
                ' X2 REMOTE, X3 COM and X5 STP-LINK: OpPort.Values entries 0, 1 and 5.
                _Stp.Data.OperationPort.SetWriteParamPort(Stp.Defined.OpPort.Values({0, 1, 5}(KeyCode - Keys.F5)))
                Index = ProcIndex.WriteOpPort
            Case Keys.F9, Keys.F10
                ' The SpdSel menu is enabled by SetObjectEnabled only when the last run data
                ' allows the second speed. A disabled menu therefore also blocks F9 and F10.
                If Not Me.tsddbOpt.DropDownItems(MenuOptIndex.SpdSel).Enabled Then Return
                If KeyCode = Keys.F9 Then
                    _Stp.Data.SpeedSelection.SetWriteParamIndex(SpeedSelectionIndex.Second)
                Else
                    _Stp.Data.SpeedSelection.SetWriteParamIndex(SpeedSelectionIndex.Original)
                End If
                Index = ProcIndex.WriteSpdSel
            ' Unlisted keys return before the cursor or the menus change.
            Case Else
                Return
        End Select

        Me.Cursor = Cursors.AppStarting
        Me.SetObjectEnabled(False)
        Me.UpdateMessage(ShortMessage.InProgress, False)
        ' The write reply reaches the CheckCommWrite overload for its type, which ends the
        ' process. If PrepareComm has no case for Index, EndCommProc(False) re-enables the menus
        ' at once and shows _Dialog.Message as a failure.
        If Not Me.PrepareComm(Index) Then Me.EndCommProc(False)
    End Sub

    ''' <summary>
    ''' ProcIndex is stored before the Select, so even an unhandled index is recorded. The
    ''' CheckCommRead and CheckCommWrite overloads compare against it to decide which replies belong
    ''' to the running process.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex) As Boolean
        _Dialog.ProcIndex = Index
        Select Case Index
            Case ProcIndex.Init
                ' The logger's busy state is passed as the keep flag. While logging runs, the
                ' PumpSt and RunInfo objects that RunLogging assigned to _Log.Serv stay in _Crnt,
                ' and only Indication is zeroed.
                _Crnt.Initialize(_Log.Serv.IsBusy)
                ' A new RunInfo starts in the -180..180 form; the Option menu check is kept.
                _Crnt.RunInfo.IsAmbAngle360 = CType(Me.tsddbOpt.DropDownItems(MenuOptIndex.Angle), ToolStripMenuItem).Checked
                _Dialog.InitializeTickCount(True)
                ' The flag stops a second threshold read from being queued while one is already
                ' marked in progress.
                If Not _Stp.Data.Threshold89.IsReadProcessing Then
                    _Stp.Data.Threshold89.IsReadProcessing = True
                    _Stp.Enqueue(Protocol.ProcessIndex.ReadThreshold89, True)
                End If
            Case ProcIndex.WritePumpCmd
                _Stp.Enqueue(Protocol.ProcessIndex.WritePumpOperationCommand, True)
            Case ProcIndex.WriteOpPort
                _Stp.Enqueue(Protocol.ProcessIndex.WriteOperationPort, True)
            Case ProcIndex.WriteSpdSel
                _Stp.Enqueue(Protocol.ProcessIndex.WriteSpeedSelection, True)
            ' An unknown index returns False with ProcIndex already set. The EndCommProc(False)
            ' call in BeginCommProc(KeyCode) resets it to None.
            Case Else : Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Every process ends here. Success shows a result chosen by ProcIndex, and failure blinks the
    ''' _Dialog.Message set by the caller. Both paths reset ProcIndex to None and re-enable the
    ''' menus, which lets BeginCommProc(KeyCode) accept the next key.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)
        ' Once CheckDialogClosable has cleared Activated, a late completion leaves even ProcIndex
        ' untouched.
        If Not _Dialog.Activated Then Return
        If IsCompleted Then
            Select Case _Dialog.ProcIndex
                Case ProcIndex.Init
                    Me.UpdateMessage(ShortMessage.Done, False)
                    ' When _Dialog.Wait returns False, the method returns here. The progress bar,
                    ' the indications, ProcIndex and the disabled menus then stay as they are.
                    If Not _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) Then Return
                    Me.tspbProg.Visible = False
                    Me.UpdateMessage(Nothing, False)
                    ' Each value is applied only if its Initialized flag is set. A NAK also sets
                    ' that flag without copying data, so the indication then shows whatever the
                    ' object already held.
                    If _Crnt.Initialized(ValueIndex.Threshold) Then
                        Me.InitializeThreshold(_Crnt.Threshold, _Crnt.RunInfo)
                        Me.InitializeScale()
                    End If
                    If _Crnt.Initialized(ValueIndex.PumpSt) Then Me.UpdateIndication(_Crnt.PumpSt)
                    If _Crnt.Initialized(ValueIndex.RunInfo) Then Me.UpdateIndication(_Crnt.RunInfo)
                    ' The logging Start menu is enabled only after a completed initialization.
                    Me.SetLoggingStartEnabled()
                ' A successful write only reports Done. The new pump state appears through the
                ' next PumpSt or RunInfo reply.
                Case ProcIndex.WritePumpCmd, ProcIndex.WriteOpPort, ProcIndex.WriteSpdSel
                    Me.UpdateMessage(ShortMessage.Done, False)
            End Select
        Else
            ' Every caller sets _Dialog.Message before passing False.
            Me.tspbProg.Visible = False
            Me.UpdateMessage(_Dialog.Message, True)
        End If
        ' Resetting to None reopens the function-key commands.
        _Dialog.ProcIndex = ProcIndex.None
        Me.SetObjectEnabled(True)
        ' While logging runs, the busy cursor is kept, matching the cursor RunLogging sets.
        If Not _Log.Serv.IsBusy Then Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Logging process(es)"
    ''' <summary>
    ''' Start and Conf are disabled before the logger starts, so the configuration cannot change
    ''' mid-run. Stop is enabled only after Start returns. Stopping reverses this order, and
    ''' _Crnt.PumpSt and RunInfo are assigned to the logger before each start.
    ''' </summary>
    Private Sub RunLogging(ByVal IsStarted As Boolean)
        If IsStarted Then
            Me.Cursor = Cursors.AppStarting
            Me.tsddbLog.DropDownItems(MenuLogIndex.Start).Enabled = False
            Me.tsddbLog.DropDownItems(MenuLogIndex.Conf).Enabled = False
            With _Log.Serv
                .PumpSt = _Crnt.PumpSt
                .RunInfo = _Crnt.RunInfo
                .Start()
            End With
            Me.tsddbLog.DropDownItems(MenuLogIndex.Stop).Enabled = True
        Else
            Me.tsddbLog.DropDownItems(MenuLogIndex.Stop).Enabled = False
            ' Clears any interval text or failure message left in the status strip before the
            ' logger stops.
            Me.UpdateMessage(Nothing, False)
            _Log.Serv.Stop()
            Me.tsddbLog.DropDownItems(MenuLogIndex.Conf).Enabled = True
            Me.tsddbLog.DropDownItems(MenuLogIndex.Start).Enabled = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' All three conditions must hold. An aborted link, an inactive dialog or a logger that refuses
    ''' to start each leaves Start disabled.
    ''' </summary>
    Private Sub SetLoggingStartEnabled()
        Me.tsddbLog.DropDownItems(MenuLogIndex.Start).Enabled = _
            (Not _Stp.IsAborted) AndAlso (_Dialog.Activated) AndAlso (_Log.Serv.IsStartEnabled)
    End Sub

    ''' <summary>
    ''' The configuration dialog is modal, and Using disposes it when it closes.
    ''' </summary>
    Private Sub ShowLoggingConfigDialog()
        Using dlg As New frm89Logging(Log.TypeIndex.MeasurementServ)
            dlg.ShowDialog()
        End Using
    End Sub
#End Region

    ''' <summary>
    ''' While Paused is set, the CheckCommRead and CheckCommWrite overloads return early, so replies
    ''' are dropped. Resuming resets the tick count before the menus come back.
    ''' </summary>
    Private Sub SwitchUpdating(ByVal IsPaused As Boolean)
        ' Pausing needs the Alt key held, a live link and no logging in progress.
        If _Stp.IsAborted OrElse (Not Operation.AltKeyDown(False)) Then Return
        If _Log.Serv.IsBusy Then Return
        _Dialog.Paused = IsPaused
        If IsPaused Then
            Me.SetObjectEnabled(False)
            Me.UpdateMessage(ShortMessage.Paused, False)
        Else
            _Dialog.InitializeTickCount(True)
            Me.UpdateMessage(Nothing, False)
            Me.SetObjectEnabled(True)
        End If
    End Sub

    ''' <summary>
    ''' Switches the angle display between -180..180 and 0..360. The next run data reply is decoded
    ''' in the chosen form.
    ''' </summary>
    Private Sub SwitchAngleIndication(ByVal Is360 As Boolean)
        ' Only the H and B dials are redrawn, each from the value already held in Indication.
        _Crnt.RunInfo.IsAmbAngle360 = Is360
        CType(Me.tsddbOpt.DropDownItems(MenuOptIndex.Angle), ToolStripMenuItem).Checked = Is360
        Me.DrawGraphAmbAngle(ItemIndex.AmbAngleH, Is360)
        Me.DrawGraphAmbAngle(ItemIndex.AmbAngleB, Is360)
    End Sub

    ''' <summary>
    ''' A failed read that is not a NAK is counted and queued again until IsRetryFailed, then ends
    ''' as InitializationFailure. A NAK marks the threshold Unavailable and falls through, counting
    ''' as initialized without data.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.Threshold89)
        ' Threshold replies are handled only during initialization.
        If (Not _Dialog.Activated) OrElse (_Dialog.Paused) Then Return
        If _Dialog.ProcIndex <> ProcIndex.Init Then Return
        ' Once the threshold has been accepted, any later reply is ignored.
        If _Crnt.Initialized(ValueIndex.Threshold) Then Return
        If Not Comm.IsReadSucceeded Then
            ' On an aborted link, a failed reply is dropped with no retry and no message.
            If _Stp.IsAborted Then Return
            _Crnt.Unavailable(ValueIndex.Threshold) = Comm.IsNakResponse
            If Not Comm.IsNakResponse Then
                ' Retry is the single counter that all three CheckCommRead overloads increment
                ' during Init. Failures of any value therefore count towards the same limit.
                _Crnt.Retry += 1
                If Not _Crnt.IsRetryFailed Then
                    _Stp.Enqueue(Protocol.ProcessIndex.ReadThreshold89, False)
                    Return
                End If
                _Dialog.Message = ShortMessage.InitializationFailure
                Me.EndCommProc(False)
                Return
            End If
        End If
        Obj.UpdateProgressValue(Me.tspbProg, -1, -1, True)
        _Crnt.Initialized(ValueIndex.Threshold) = True
        If Not Comm.IsNakResponse Then _Crnt.Threshold.SetReadReceived(Comm.ReadReceived, False)
        ' Initialization ends only when _Crnt.Completed reports that every value needed is in.
        If _Crnt.Completed Then Me.EndCommProc(True)
    End Sub

    ''' <summary>
    ''' Failures are handled differently before and after the first accepted PumpSt. Before it, a
    ''' NAK falls through as initialized and other failures are only counted, with nothing queued
    ''' again here. After it, a NAK gives InvalidOperation and other failures give
    ''' CommunicationFailure.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.Char.ModFonctWithWarning)
        If (Not _Dialog.Activated) OrElse (_Dialog.Paused) Then Return
        If Not Comm.IsReadSucceeded Then
            If _Stp.IsAborted Then Return
            _Crnt.Unavailable(ValueIndex.PumpSt) = Comm.IsNakResponse
            If Comm.IsNakResponse Then
                If _Crnt.Initialized(ValueIndex.PumpSt) Then
                    ' ShownOnce also keeps UpdateCommCycle from overwriting this message with the
                    ' interval text. On its first tick, UpdateMessage() hides the text and stops
                    ' the blink timer.
                    _Dialog.ShownOnce = True
                    _Dialog.Message = ShortMessage.InvalidOperation
                    Me.EndCommProc(False)
                    Return
                End If
            Else
                If _Crnt.Initialized(ValueIndex.PumpSt) Then
                    _Dialog.Message = ShortMessage.CommunicationFailure
                    Me.EndCommProc(False)
                    ' In manual mode, AquireManually is called even after a read failure. The
                    ' condition checked is IsManually alone, not IsBusy.
                    If _Log.Serv.UserConfig.IsManually Then _Log.Serv.AquireManually()
                    Return
                Else
                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then Return
                    _Dialog.Message = ShortMessage.InitializationFailure
                    Me.EndCommProc(False)
                    Return
                End If
            End If
        End If
        ' During Init, only the first accepted reply counts. Outside Init, every reply that gets
        ' here is copied and shown.
        If _Dialog.ProcIndex = ProcIndex.Init Then
            If Not _Crnt.Initialized(ValueIndex.PumpSt) Then
                Obj.UpdateProgressValue(Me.tspbProg, -1, -1, True)
                _Crnt.Initialized(ValueIndex.PumpSt) = True
                If Not Comm.IsNakResponse Then _Crnt.PumpSt.SetReadReceived(Comm.ReadReceived, False)
                If _Crnt.Completed Then Me.EndCommProc(True)
            End If
        Else
            _Crnt.PumpSt.SetReadReceived(Comm.ReadReceived, False)
            Me.UpdateIndication(_Crnt.PumpSt)
        End If
    End Sub

    ''' <summary>
    ''' Handles run data replies the same way as the pump status overload. Outside Init it also
    ''' restarts the cycle indicator and feeds the logger.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.RunInfo89)
        If (Not _Dialog.Activated) OrElse (_Dialog.Paused) Then Return
        If Not Comm.IsReadSucceeded Then
            If _Stp.IsAborted Then Return
            _Crnt.Unavailable(ValueIndex.RunInfo) = Comm.IsNakResponse
            If Comm.IsNakResponse Then
                If _Crnt.Initialized(ValueIndex.RunInfo) Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = ShortMessage.InvalidOperation
                    Me.EndCommProc(False)
                    Return
                End If
            Else
                If _Crnt.Initialized(ValueIndex.RunInfo) Then
                    _Dialog.Message = ShortMessage.CommunicationFailure
                    Me.EndCommProc(False)
                    If _Log.Serv.UserConfig.IsManually Then _Log.Serv.AquireManually()
                    Return
                Else
                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then Return
                    _Dialog.Message = ShortMessage.InitializationFailure
                    Me.EndCommProc(False)
                    Return
                End If
            End If
        End If
        If _Dialog.ProcIndex = ProcIndex.Init Then
            If Not _Crnt.Initialized(ValueIndex.RunInfo) Then
                Obj.UpdateProgressValue(Me.tspbProg, -1, -1, True)
                _Crnt.Initialized(ValueIndex.RunInfo) = True
                If Not Comm.IsNakResponse Then _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
                If _Crnt.Completed Then Me.EndCommProc(True)
            End If
        Else
            _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
            Me.UpdateIndication(_Crnt.RunInfo)
            ' Each run data reply restarts tmrCycle and sets the normal cycle icon.
            Me.UpdateCommCycle(True)
            ' While logging, each reply raises the logger's update count, and manual mode also
            ' triggers an acquisition.
            If _Log.Serv.IsBusy Then
                _Log.Serv.IncreaseUpdatedCount(False)
                If _Log.Serv.UserConfig.IsManually Then _Log.Serv.AquireManually()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A NAK shows the invalid-operation message once; any other failure the communication
    ''' failure.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.Base.Frame, ByVal Index As ProcIndex)
        ' On an aborted link, only the cursor is reset. ProcIndex and the menus are left
        ' unchanged.
        If _Stp.IsAborted Then
            Me.Cursor = Cursors.Default
            Return
        End If
        If (Not _Dialog.Activated) OrElse (_Dialog.Paused) Then Return
        ' The reply must match the running write. For example, a PumpOperation reply that arrives
        ' while ProcIndex is WriteOpPort is ignored.
        If _Dialog.ProcIndex <> Index Then Return
        If Not Comm.IsWriteSucceeded Then
            If Comm.IsNakResponse Then
                _Dialog.ShownOnce = True
                _Dialog.Message = ShortMessage.InvalidOperation
            Else
                _Dialog.Message = ShortMessage.CommunicationFailure
            End If
            Me.EndCommProc(False)
            Return
        End If
        Me.EndCommProc(True)
    End Sub

    ''' <summary>
    ''' These overloads only map each reply type to its ProcIndex for the shared check.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.Char.PumpOperation)
        Me.CheckCommWrite(Comm, ProcIndex.WritePumpCmd)
    End Sub

    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.OperationPortSwitch)
        Me.CheckCommWrite(Comm, ProcIndex.WriteOpPort)
    End Sub

    Private Sub CheckCommWrite(ByVal Comm As Protocol.N0.SpeedSelection)
        Me.CheckCommWrite(Comm, ProcIndex.WriteSpdSel)
    End Sub
#End Region

#Region "Parts - Update"
    ''' <summary>
    ''' The pump command menus follow Enabled; the second speed menu also needs the speed option
    ''' enabled in the last run data.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        ' An aborted link overrides Enabled, so passing True never enables the menus then.
        Dim IsEnabled As Boolean = Enabled AndAlso (Not _Stp.IsAborted)
        With Me.tsddbOpt.DropDownItems
            .Item(MenuOptIndex.Init).Enabled = IsEnabled
            .Item(MenuOptIndex.PumpCmd).Enabled = IsEnabled
            .Item(MenuOptIndex.OpPort).Enabled = IsEnabled
            .Item(MenuOptIndex.SpdSel).Enabled = IsEnabled AndAlso _Crnt.RunInfo.IsSecondSpeedEnabled
        End With
    End Sub

    ''' <summary>
    ''' Example: WarningNum 0 with WarningBitNum 2 still shows the panel. With an aborted link or an
    ''' inactive dialog, visibility is left unchanged.
    ''' </summary>
    Private Sub SetObjectVisibleWarningList(ByVal Visible As Boolean, ByVal Value As Protocol.Char.ModFonctWithWarning)
        If _Stp.IsAborted OrElse (Not _Dialog.Activated) Then Return
        Me.pnlWarnList.Visible = Visible AndAlso (Value.WarningNum > 0 OrElse Value.WarningBitNum > 0)
    End Sub

    Private Sub SetObjectVisibleFailureList(ByVal Visible As Boolean, ByVal Value As Protocol.Char.ModFonctWithWarning)
        If _Stp.IsAborted OrElse (Not _Dialog.Activated) Then Return
        Me.pnlFailList.Visible = Visible AndAlso (Value.FailureNum > 0)
    End Sub

    ''' <summary>
    ''' GetInterval(True) supplies the text shown. False stops the cycle timer and switches to the
    ''' off icon.
    ''' </summary>
    Private Sub UpdateCommCycle(ByVal IsActivated As Boolean)
        If IsActivated Then
            Me.tsslCycle.Image = My.Resources.icon_st_normal
            Dim crntInterval As Integer = _Dialog.GetInterval(True)
            ' The interval text goes through UpdateMessage with IsFailed False, which stops
            ' tmrMsg. A blinking failure message is therefore replaced on the next cycle unless
            ' ShownOnce is set.
            If Not _Dialog.ShownOnce Then Me.UpdateMessage(crntInterval.ToString(), False)
            Me.tmrCycle.Start()
        Else
            Me.tmrCycle.Stop()
            Me.tsslCycle.Image = My.Resources.icon_st_off_black
        End If
    End Sub

    ''' <summary>
    ''' Failure messages get the failure colour and blink through tmrMsg. Any other message stops
    ''' the blinking. Nothing clears the text.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)
        If Not IsFailed Then
            Me.tmrMsg.Stop()
            With Me.tsslMsg : .BackColor = Color.Transparent : .Text = Value : .Visible = True : End With
        Else
            With Me.tsslMsg : .BackColor = Stp.UI.Defined.ColorFailureMessage : .Text = Value : .Visible = True : End With
            Me.tmrMsg.Start()
        End If
    End Sub

    ''' <summary>
    ''' Each call toggles the status text. With ShownOnce set, the first call hides the text, stops
    ''' tmrMsg and clears the flag, so the interval text can return on the next cycle.
    ''' </summary>
    Private Sub UpdateMessage()
        If Not _Dialog.Activated Then Return
        Me.tsslMsg.Visible = Not Me.tsslMsg.Visible
        If _Dialog.ShownOnce Then
            _Dialog.ShownOnce = False
            Me.tmrMsg.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Draws the scales from the current _DrwConf, so it must run after InitializeThreshold. The
    ''' numbers go on the lowest scale of each group only.
    ''' </summary>
    Private Sub InitializeScale()
        ' The speed meter is the only vertical scale. In each horizontal group, only the last
        ' scale is drawn with numbers.
        DrawScaleSpeed(_picScale(ItemIndex.SpdMtr), _DrwConf(ItemIndex.SpdMtr), True)

        DrawScaleHorizontal(_picScale(ItemIndex.LinkVoltMtr), _DrwConf(ItemIndex.LinkVoltMtr), False)
        DrawScaleHorizontal(_picScale(ItemIndex.LinkVoltAmb), _DrwConf(ItemIndex.LinkVoltAmb), True)
        DrawScaleHorizontal(_picScale(ItemIndex.LinkCrnt), _DrwConf(ItemIndex.LinkCrnt), True)
        DrawScaleHorizontal(_picScale(ItemIndex.LinkPwr), _DrwConf(ItemIndex.LinkPwr), True)

        DrawScaleHorizontal(_picScale(ItemIndex.PhCrntU), _DrwConf(ItemIndex.PhCrntU), False)
        DrawScaleHorizontal(_picScale(ItemIndex.PhCrntV), _DrwConf(ItemIndex.PhCrntV), False)
        DrawScaleHorizontal(_picScale(ItemIndex.PhCrntW), _DrwConf(ItemIndex.PhCrntW), True)

        DrawScaleHorizontal(_picScale(ItemIndex.TempMtr), _DrwConf(ItemIndex.TempMtr), False)
        DrawScaleHorizontal(_picScale(ItemIndex.TempCtrl), _DrwConf(ItemIndex.TempCtrl), False)
        DrawScaleHorizontal(_picScale(ItemIndex.TempBase), _DrwConf(ItemIndex.TempBase), True)

        DrawScaleHorizontal(_picScale(ItemIndex.AmbVibH), _DrwConf(ItemIndex.AmbVibH), False)
        DrawScaleHorizontal(_picScale(ItemIndex.AmbVibB), _DrwConf(ItemIndex.AmbVibB), False)
        DrawScaleHorizontal(_picScale(ItemIndex.AmbVibZ), _DrwConf(ItemIndex.AmbVibZ), True)

        DrawScaleHorizontal(_picScale(ItemIndex.AmbCrntXhP), _DrwConf(ItemIndex.AmbCrntXhP), True)
    End Sub
#End Region
End Class

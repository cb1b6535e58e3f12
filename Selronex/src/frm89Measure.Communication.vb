' Runs the measurement dialog's device communication. On open, an aborted link only shows a
' failure, an inactive link shows a linking message, and otherwise an init step queues a threshold
' read. Three read handlers then record threshold, pump status and run info (item indexes 0, 1, 2
' in _Crnt) and finish the init step once _Crnt reports completion. Later pump status and run info
' responses refresh the display and feed user logging. State is shared through _Dialog
' (activation, pause, step index, message), _Crnt (per-item flags and one retry counter) and
' _Log.User.
Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.UI

Partial Public Class frm89Measure
    Inherits System.Windows.Forms.Form

#Region "Declaration(s)"
#End Region

#Region "Method(s)"
    ''' <summary>
    ''' If the link is already aborted, the dialog is still marked active but its controls stay
    ''' disabled and a blinking failure message replaces the communication start.
    ''' </summary>
    Private Sub BeginDialogProc()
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
    ''' Returns False only when user logging is running and the user declines to close. Otherwise it
    ''' stops logging and clears Activated, so read handlers and EndCommProc ignore any response
    ''' that arrives afterwards.
    ''' </summary>
    Private Function CheckDialogClosable() As Boolean
        If _Log.User.IsBusy Then
            If Stp.UI.MessageBox.DialogCloseDuringLogging() = DialogResult.No Then
                Return False
            End If
            _Log.User.Stop()
            ' Polls every 10 ms until the logger reports idle. The form is blocked until then, and
            ' this never returns if the logger stays busy.
            While _Log.User.IsBusy
                Stp.Defined.Method.Wait(10)
            End While
        End If
        _Dialog.Activated = False
        Return True
    End Function

    ''' <summary>
    ''' Timers are stopped before disposal so no tick runs against a disposed form. Form properties
    ''' are saved to config slot 9 and event handlers are detached first.
    ''' </summary>
    Private Sub EndDialogProc()
        Me.tmrCycle.Stop()
        Me.tmrMsg.Stop()
        _Config.Forms.Form(9).SaveFormProperty(Me)
        Me.InitializeEventHandler(False)
        MyBase.Dispose()
    End Sub
#End Region
#Region "Communication process(es)"
    ''' <summary>
    ''' Resets the status bar, indications and progress for a fresh init. When the link is not yet
    ''' activated, only the linking message is shown and no read is queued.
    ''' </summary>
    Private Sub BeginCommProc()
        Me.Cursor = Cursors.AppStarting
        Me.btnQuit.Focus()

        Me.SetObjectEnabled(False)
        Me.UpdateMessage(Nothing, False)

        Me.ClearIndication(ProcIndex.Init)
        Obj.UpdateProgressValue(Me.tspbProg, 0, -1, True)

        If Not _Stp.IsActivated Then
            Me.UpdateMessage(ShortMessage.NowLinking, False)
            _Dialog.Activated = True
            Return
        End If

        _Dialog.Activated = True
        Me.UpdateMessage(ShortMessage.NowLoading, False)

        Me.PrepareComm(ProcIndex.Init)
    End Sub

    ''' <summary>
    ''' The step index is stored before the Select, so even an unsupported index (which returns
    ''' False) replaces the current step. For Init, the IsReadProcessing flag stops a repeated init
    ''' from queueing a second threshold read while one is pending.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex) As Boolean
        _Dialog.ProcIndex = Index
        Select Case Index
            Case ProcIndex.Init
                _Crnt.Initialize(_Log.User.IsBusy)
                _Dialog.InitializeTickCount(True)
                If Not _Stp.Data.Threshold89.IsReadProcessing Then
                    _Stp.Data.Threshold89.IsReadProcessing = True
                    _Stp.Enqueue(Protocol.ProcessIndex.ReadThreshold89, True)
                End If
            Case Else : Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Does nothing once the dialog is deactivated. On success, each item is applied only if its
    ''' Initialized flag is set, so a NAK-only item leaves its indication cleared. On failure,
    ''' _Dialog.Message is shown as a blinking failure.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)
        If Not _Dialog.Activated Then Return
        If IsCompleted Then
            Select Case _Dialog.ProcIndex
                Case ProcIndex.Init
                    Me.UpdateMessage(ShortMessage.Done, False)
                    ' If the wait returns False, the method leaves early without clearing the step
                    ' index or re-enabling controls.
                    If Not _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) Then Return
                    Me.tspbProg.Visible = False
                    Me.UpdateMessage(Nothing, False)
                    If _Crnt.Initialized(0) Then
                        Me.InitializeThreshold(_Crnt.Threshold, _Crnt.RunInfo)
                        Me.InitializeScale()
                    End If
                    If _Crnt.Initialized(1) Then Me.UpdateIndication(_Crnt.PumpSt)
                    If _Crnt.Initialized(2) Then Me.UpdateIndication(_Crnt.RunInfo)
                    Me.SetLoggingStartEnabled()
            End Select
        Else
            Me.tspbProg.Visible = False
            Me.UpdateMessage(_Dialog.Message, True)
        End If
        _Dialog.ProcIndex = Nothing
        ' Controls are re-enabled whatever the outcome. The cursor is reset only when no logging
        ' run owns the busy cursor.
        Me.SetObjectEnabled(True)
        If Not _Log.User.IsBusy Then Me.Cursor = Cursors.Default
    End Sub
#End Region
#Region "Logging process(es)"
    ''' <summary>
    ''' Starting copies the current pump status and run info into the logger before Start and
    ''' disables menu items 0 and 3. Item 1 is enabled only while logging runs. Stopping restores
    ''' the items in reverse order.
    ''' </summary>
    Private Sub RunLogging(ByVal IsStarted As Boolean)
        If IsStarted Then
            Me.Cursor = Cursors.AppStarting
            Me.tsddbLog.DropDownItems(0).Enabled = False
            Me.tsddbLog.DropDownItems(3).Enabled = False
            With _Log.User
                .PumpSt = _Crnt.PumpSt
                .RunInfo = _Crnt.RunInfo
                .Start()
            End With
            If Not _IsServiceMode Then Me.UpdateMessage(ShortMessage.NowLogging, False)
            Me.tsddbLog.DropDownItems(1).Enabled = True
        Else
            Me.tsddbLog.DropDownItems(1).Enabled = False
            Me.UpdateMessage(Nothing, False)
            _Log.User.Stop()
            Me.tsddbLog.DropDownItems(3).Enabled = True
            Me.tsddbLog.DropDownItems(0).Enabled = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The start item requires all three: no abort, an active dialog, and the logger allowing a
    ''' start.
    ''' </summary>
    Private Sub SetLoggingStartEnabled()
        Me.tsddbLog.DropDownItems(0).Enabled = _
            (Not _Stp.IsAborted) AndAlso (_Dialog.Activated) AndAlso (_Log.User.IsStartEnabled)
    End Sub

    ''' <summary>
    ''' Using disposes the modal logging configuration dialog once it closes.
    ''' </summary>
    Private Sub ShowLoggingConfigDialog()
        Using dlg As New frm89Logging(Log.TypeIndex.MeasurementUser)
            dlg.ShowDialog()
        End Using
    End Sub
#End Region

    ''' <summary>
    ''' Pausing or resuming needs the Alt key held, no abort and no logging run. While Paused, all
    ''' three read handlers drop responses. Resuming resets the tick count in the same way
    ''' PrepareComm does.
    ''' </summary>
    Private Sub SwitchUpdating(ByVal IsPaused As Boolean)
        If _Stp.IsAborted OrElse (Not Operation.AltKeyDown(False)) Then Return
        If _Log.User.IsBusy Then Return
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
    ''' Threshold responses matter only during the init step and only until item 0 is initialized.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.Threshold89)
        If (Not _Dialog.Activated) OrElse (_Dialog.Paused) Then Return
        If _Dialog.ProcIndex <> ProcIndex.Init Then Return
        If Not _Crnt.Initialized(0) Then
            If Not Comm.IsReadSucceeded Then
                If _Stp.IsAborted Then Return
                ' Unavailable records whether the failed read was a NAK. A NAK on an item not yet
                ' initialized falls through below, so the item is counted as initialized but no
                ' data is stored.
                _Crnt.Unavailable(0) = Comm.IsNakResponse
                If Comm.IsNakResponse Then
                    If _Crnt.Initialized(0) Then
                        _Dialog.ShownOnce = True
                        _Dialog.Message = ShortMessage.InvalidOperation
                        Me.EndCommProc(False)
                        Return
                    End If
                Else
                    If _Crnt.Initialized(0) Then
                        _Dialog.Message = ShortMessage.CommunicationFailure
                        Me.EndCommProc(False)
                        Return
                    Else
                        ' Retry is a single counter on _Crnt, so failures from all three items add
                        ' up toward IsRetryFailed. Here the threshold read is re-queued until that
                        ' limit is hit.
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
            End If
            If _Dialog.ProcIndex = ProcIndex.Init Then
                If Not _Crnt.Initialized(0) Then
                    Obj.UpdateProgressValue(Me.tspbProg, -1, -1, True)
                    _Crnt.Initialized(0) = True
                    ' Data is stored only from a real reply. After a NAK, Threshold keeps whatever
                    ' _Crnt.Initialize left in it.
                    If Not Comm.IsNakResponse Then _Crnt.Threshold.SetReadReceived(Comm.ReadReceived, False)
                    If _Crnt.Completed Then
                        Me.EndCommProc(True)
                        Return
                    End If
                End If
            Else
                _Crnt.Initialized(0) = True
                _Crnt.Threshold.SetReadReceived(Comm.ReadReceived, False)
                Me.EndCommProc(True)
                Return
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pump status responses are handled both during init and afterwards. Once the item is
    ''' initialized, a transport failure ends the step as a communication failure and still triggers
    ''' a manual log acquisition when the logger is set to manual.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.Char.ModFonctWithWarning)
        If (Not _Dialog.Activated) OrElse (_Dialog.Paused) Then Return
        If Not Comm.IsReadSucceeded Then
            If _Stp.IsAborted Then Return
            _Crnt.Unavailable(1) = Comm.IsNakResponse
            If Comm.IsNakResponse Then
                If _Crnt.Initialized(1) Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = ShortMessage.InvalidOperation
                    Me.EndCommProc(False)
                    Return
                End If
            Else
                If _Crnt.Initialized(1) Then
                    _Dialog.Message = ShortMessage.CommunicationFailure
                    Me.EndCommProc(False)
                    If _Log.User.UserConfig.IsManually Then _Log.User.AquireManually()
                    Return
                Else
                    _Crnt.Retry += 1
                    ' Before initialization, a non-NAK failure only counts toward the shared retry
                    ' limit and returns. No read is re-queued from this handler.
                    If Not _Crnt.IsRetryFailed Then Return
                    _Dialog.Message = ShortMessage.InitializationFailure
                    Me.EndCommProc(False)
                    Return
                End If
            End If
        End If
        ' Outside the init step, every successful response overwrites PumpSt and refreshes its
        ' indication.
        If _Dialog.ProcIndex = ProcIndex.Init Then
            If Not _Crnt.Initialized(1) Then
                Obj.UpdateProgressValue(Me.tspbProg, -1, -1, True)
                _Crnt.Initialized(1) = True
                If Not Comm.IsNakResponse Then _Crnt.PumpSt.SetReadReceived(Comm.ReadReceived, False)
                If _Crnt.Completed Then
                    Me.EndCommProc(True)
                    Return
                End If
            End If
        Else
            _Crnt.PumpSt.SetReadReceived(Comm.ReadReceived, False)
            Me.UpdateIndication(_Crnt.PumpSt)
        End If
    End Sub

    ''' <summary>
    ''' Run info follows the same failure and init pattern as pump status. Outside init, it also
    ''' drives the service-mode cycle indicator and the logger.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.RunInfo89)
        If (Not _Dialog.Activated) OrElse (_Dialog.Paused) Then Return
        If Not Comm.IsReadSucceeded Then
            If _Stp.IsAborted Then Return
            _Crnt.Unavailable(2) = Comm.IsNakResponse
            If Comm.IsNakResponse Then
                If _Crnt.Initialized(2) Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = ShortMessage.InvalidOperation
                    Me.EndCommProc(False)
                    Return
                End If
            Else
                If _Crnt.Initialized(2) Then
                    _Dialog.Message = ShortMessage.CommunicationFailure
                    Me.EndCommProc(False)
                    If _Log.User.UserConfig.IsManually Then _Log.User.AquireManually()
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
            If Not _Crnt.Initialized(2) Then
                Obj.UpdateProgressValue(Me.tspbProg, -1, -1, True)
                _Crnt.Initialized(2) = True
                If Not Comm.IsNakResponse Then _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
                If _Crnt.Completed Then
                    Me.EndCommProc(True)
                    Return
                End If
            End If
        Else
            _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
            Me.UpdateIndication(_Crnt.RunInfo)
            If _IsServiceMode Then
                Me.UpdateCommCycle(True)
            Else
                ' Outside service mode, a good read clears any leftover text, such as a failure
                ' message. UpdateMessage(Nothing) also stops the blink timer.
                If Not String.IsNullOrEmpty(Me.tsslMsg.Text) Then Me.UpdateMessage(Nothing, False)
            End If
            ' While logging, each run info update increments the logger's update count. In manual
            ' mode it also takes one sample.
            If _Log.User.IsBusy Then
                _Log.User.IncreaseUpdatedCount(False)
                If _Log.User.UserConfig.IsManually Then _Log.User.AquireManually()
            End If
        End If
    End Sub
#End Region

#Region "Parts - Update"
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        ' After an abort the init button stays disabled even when Enabled is True.
        Me.tsbInit.Enabled = Enabled And (Not _Stp.IsAborted)
    End Sub

    Private Sub SetObjectVisibleWarningList(ByVal Visible As Boolean, ByVal Value As Protocol.Char.ModFonctWithWarning)
        If _Stp.IsAborted OrElse (Not _Dialog.Activated) Then Return
        ' The panel appears only when requested and at least one warning count or warning bit
        ' count is above zero. When aborted or inactive, the panel keeps its previous state.
        Me.pnlWarnList.Visible = Visible AndAlso (Value.WarningNum > 0 OrElse Value.WarningBitNum > 0)
    End Sub

    Private Sub SetObjectVisibleFailureList(ByVal Visible As Boolean, ByVal Value As Protocol.Char.ModFonctWithWarning)
        If _Stp.IsAborted OrElse (Not _Dialog.Activated) Then Return
        Me.pnlFailList.Visible = Visible AndAlso (Value.FailureNum > 0)
    End Sub

    ''' <summary>
    ''' When activated, the interval from _Dialog is shown as the status text, unless a show-once
    ''' failure message is still pending, and the cycle timer starts. When deactivated, the timer
    ''' stops and the off icon is set.
    ''' </summary>
    Private Sub UpdateCommCycle(ByVal IsActivated As Boolean)
        If IsActivated Then
            Me.tsslCycle.Image = My.Resources.icon_st_normal
            Dim crntInterval As Integer = _Dialog.GetInterval(True)
            If Not _Dialog.ShownOnce Then Me.UpdateMessage(crntInterval.ToString(), False)
            Me.tmrCycle.Start()
        Else
            Me.tmrCycle.Stop()
            Me.tsslCycle.Image = My.Resources.icon_st_off_black
        End If
    End Sub

    ''' <summary>
    ''' A normal message stops the blink timer and uses a transparent background. A failure uses the
    ''' failure colour and starts tmrMsg, which blinks it through the parameterless overload.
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
    ''' Each call flips the message's visibility while the dialog is active. When ShownOnce is set,
    ''' the call also clears it and stops tmrMsg: starting from visible, one toggle hides an
    ''' InvalidOperation message and blinking ends.
    ''' </summary>
    Private Sub UpdateMessage()
        If Not _Dialog.Activated Then Return
        Me.tsslMsg.Visible = Not Me.tsslMsg.Visible
        If _Dialog.ShownOnce Then
            _Dialog.ShownOnce = False
            Me.tmrMsg.Stop()
        End If
    End Sub
#End Region

#Region "Parts - Update - Communication related"
    ''' <summary>
    ''' Only Init clears anything; other indexes do nothing. Entries of _lblValue that are Nothing
    ''' are skipped. The cycle indicator is turned off and all tooltips are removed.
    ''' </summary>
    Private Sub ClearIndication(ByVal Index As frm89Measure.ProcIndex)
        Select Case Index
            Case ProcIndex.Init
                Me.pnlWarnList.Visible = False
                Me.pnlFailList.Visible = False
                Me.lblOpMode.Text = String.Empty
                With Me.lblWarn : .BackColor = Stp.UI.Defined.ColorDefaultBack : .Text = String.Empty : End With
                With Me.lblFail : .BackColor = Stp.UI.Defined.ColorDefaultBack : .Text = String.Empty : End With
                Me.lblWarnList.Text = String.Empty
                Me.lblFailList.Text = String.Empty
                For Each crntLbl As Label In _lblValue
                    If crntLbl Is Nothing Then Continue For
                    crntLbl.BackColor = Stp.UI.Defined.ColorDefaultBack
                    crntLbl.Text = String.Empty
                Next crntLbl
                Me.lbl2ndSpdActive.Visible = False
                Me.UpdateCommCycle(False)
                Me.tipComm.RemoveAll()
        End Select
    End Sub

    Private Sub UpdateIndication(ByVal Value As Protocol.Char.ModFonctWithWarning)
        ' Skipped while pump status is marked unavailable, meaning its last failed read was a NAK.
        If Not _Dialog.Activated OrElse (_Crnt.Unavailable(1)) Then Return
        Dim crntRef As Int16Item = Value.PumpOperationMode
        Me.lblOpMode.Text = crntRef.ConvertedText
        ' In service mode, the tooltip shows the raw operation mode as hex and as an unsigned
        ' number, one per line.
        If _IsServiceMode Then
            With New System.Text.StringBuilder()
                .AppendLine(crntRef.HexWith0x)
                .AppendLine(crntRef.Unsigned.ToString())
                Me.tipComm.SetToolTip(Me.lblOpMode, .ToString())
            End With
        End If
        crntRef = Nothing

        Me.UpdateIndicationWarningMessage(Value)
        Me.UpdateIndicationFailureMessage(Value)
    End Sub
#End Region
End Class

' Runs the device communication session behind the main form, turning user actions and replies
' into protocol requests and display updates. ProcComm loops on the UI thread with DoEvents,
' watching the _Stp abort, link and failure flags. Normally it scans and switches baud rate,
' starts the component and turns on repeated status reads; in broadcast mode it only opens and
' waits. BeginCommProc and PrepareComm store a user procedure in _Dialog.ProcIndex and enqueue its
' request. The CheckCommRead and CheckCommWrite overloads match replies against that ProcIndex and
' close it through EndCommProc; ProcAbortComm resets session and display.
Imports System.IO
Imports System.Threading
Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.[Char]
Imports Selronex.Stp.Protocol.N0
Imports Selronex.Stp.Protocol.N1
Imports Selronex.Stp.Protocol.N3
Imports Selronex.Stp.Protocol.N9
Imports Selronex.Stp.Protocol.N501
Imports Selronex.Stp.Protocol.N510
Imports Selronex.Stp.Protocol.N511
Imports Selronex.Stp.Protocol.N900
Imports Selronex.Stp.UI

Partial Public Class frm89Main
    Inherits System.Windows.Forms.Form

#Region "Temp"

    ''' <summary>
    ''' Runs a whole connection session and returns only when it ends: on abort, on a scan failure
    ''' reported to the user, after a loader link, when Start fails, or when the Do loop stops
    ''' without a successful switch. Each pass of the outer loop links, starts the component, waits
    ''' for the first app link or failure, then idles. After a communication failure the outer loop
    ''' starts again with a fresh link attempt unless aborted. The waits pump messages with
    ''' DoEvents, so other handlers of this form can run while this method is still on the stack.
    ''' </summary>
    Private Sub ProcComm()

        ' In broadcast mode no scan, switch or Start happens and IsAborted is not cleared first.
        ' The component is opened with True and the method only keeps the UI responsive, so switch
        ' presses are sent through SendOnce in OperateSwitchFunction rather than through the
        ' queue.
        If (_Stp.TransSettings.BroadCastEnabled) Then

            '---------------------------------------------------------------------------------
            ' Open STP component
            '---------------------------------------------------------------------------------
            If (_Stp.Open(True) = False) Then
                ' A failed open ends the session here without showing a message box.
                Return
            End If

            '---------------------------------------------------------------------------------
            ' Wait until operation is aborted
            '---------------------------------------------------------------------------------
            While (Not _Stp.IsAborted)

                ' The 1 ms sleep keeps the wait from spinning at full load. DoEvents lets the form
                ' process user input and timers while this loop waits for IsAborted to become
                ' True.
                Thread.Sleep(1)
                Windows.Forms.Application.DoEvents()

            End While

            Return

        End If

        '-------------------------------------------------------------------------------------
        ' Reset the abort flag
        '-------------------------------------------------------------------------------------
        _Stp.IsAborted = False

        '-------------------------------------------------------------------------------------
        ' Run the loop until user change operation to disconnect
        '-------------------------------------------------------------------------------------
        While (Not _Stp.IsAborted)

            ' When the transport already reports a socket link, scanning and switching are skipped
            ' and the link is only marked through SetAppLinked. Otherwise the serial rate must be
            ' found first.
            If (Not _Stp.TransSettings.IsSocketLinked) Then

                ' Becomes True only when SwitchBaudRate succeeds. If the Do loop ends because of
                ' an abort, it stays False and the method returns below.
                Dim IsBaudRateSwitched As Boolean = False

                ' Each pass repeats the full scan before trying the switch. A failed switch
                ' therefore restarts from the first scan candidate instead of retrying the switch
                ' alone.
                Do

                    '---------------------------------------------------------------------------
                    ' Set base scan baudrate screen design
                    '---------------------------------------------------------------------------
                    _Dialog.ProcCount = 0

                    '---------------------------------------------------------------------------
                    ' Set baudrate list order for baudrate scan
                    '---------------------------------------------------------------------------
                    Dim BaudRateList() As Integer = { _
                               BaudRate.Values(7),
                               BaudRate.Values(3),
                               BaudRate.Values(10),
                               BaudRate.Values(8),
                               _Config.Link.BaudRateSwitch,
                               _Config.Link.BaudRateBase}
                    '---------------------------------------------------------------------------
                    ' Set forward switch
                    '---------------------------------------------------------------------------
                    Dim SwitchList() As Boolean = {True, False, False, False, False, False}

                    '---------------------------------------------------------------------------
                    ' Prepare found baudrate index
                    '---------------------------------------------------------------------------
                    Dim BaudRateIndexFound As Integer = 0

                    '---------------------------------------------------------------------------
                    ' Scan available baudrate
                    '---------------------------------------------------------------------------
                    _Stp.MaximumCommFailCount = 1 ' Set maximum communication fail count
                    ' Tries six candidate rates in list order: four fixed entries taken from
                    ' BaudRate.Values by index, then the configured switch rate and base rate.
                    ' Each candidate is paired by position with SwitchList, whose only True entry
                    ' belongs to the first candidate. BaudRateIndexFound is handed to the call and
                    ' then passed to SwitchBaudRate as the starting rate. MaximumCommFailCount is
                    ' 1 only around this call and is set to 0 after a successful scan; the two
                    ' exit paths below return before that reset.
                    If (_Stp.ScanBaudRate(BaudRateList, SwitchList, Nothing, 0, BaudRateIndexFound) = False) Then

                        '-----------------------------------------------------------------------
                        ' Exit when operation is aborted
                        '-----------------------------------------------------------------------
                        If (_Stp.IsAborted) Then
                            ' An abort during the scan counts as a user stop, so it leaves the
                            ' outer loop without an error dialog.
                            Exit While
                        End If

                        '-----------------------------------------------------------------------
                        ' Display error log to user
                        '-----------------------------------------------------------------------
                        System.Windows.Forms.MessageBox.Show(_Stp.FailureMessage,
                                Windows.Forms.Application.ProductName,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)

                        ' Any other scan failure shows the component's FailureMessage and ends the
                        ' session; the outer loop is not retried.
                        Return

                    End If
                    ' From here on the session runs with a fail count of 0 instead of the 1 used
                    ' while scanning.
                    _Stp.MaximumCommFailCount = 0

                    '---------------------------------------------------------------------------
                    ' Update loader indication after loader link
                    '---------------------------------------------------------------------------
                    If (_Stp.IsLoaderLinked) Then
                        ' When the device answers as a loader, the session shows the loader state
                        ' and then only waits for abort. No rate switch, Start, repeated reads or
                        ' activation follow on this path.
                        UpdateIndication(UpdateIndex.LoaderExec)

                        While (Not _Stp.IsAborted)

                            Thread.Sleep(1)
                            Windows.Forms.Application.DoEvents()

                        End While

                        Return

                    End If

                    '---------------------------------------------------------------------------
                    ' Prepare baudrate index
                    '---------------------------------------------------------------------------
                    Dim SwitchBaudRateIndex As BaudRateIndex
                    ' The target is whichever configured rate is in use, turned into its position
                    ' within BaudRate.Values. Array.IndexOf yields -1 when the configured value is
                    ' not in that table, and that value is passed on unchanged as the enum.
                    If (_Config.Link.IsSwitchBaudRateUsed) Then
                        SwitchBaudRateIndex = Array.IndexOf(BaudRate.Values, _Config.Link.BaudRateSwitch)
                    Else
                        SwitchBaudRateIndex = Array.IndexOf(BaudRate.Values, _Config.Link.BaudRateBase)
                    End If

                    '---------------------------------------------------------------------------
                    ' Start baudrate switching
                    '---------------------------------------------------------------------------
                    If (_Stp.SwitchBaudRate(BaudRateIndexFound, SwitchBaudRateIndex, 2500) = True) Then
                        ' Only a successful switch leaves the Do loop. A False result repeats scan
                        ' and switch until aborted.
                        IsBaudRateSwitched = True
                        Exit Do
                    End If

                Loop While Not _Stp.IsAborted

                ' False here means the Do loop ended through an abort, so the session returns
                ' without starting the component.
                If (Not IsBaudRateSwitched) Then
                    Return
                End If

            Else
                ' The socket path needs no rate negotiation; it only records the link through
                ' SetAppLinked before the common start sequence below.
                _Stp.SetAppLinked()
            End If

            '-----------------------------------------------------------------------------
            ' Adjust STP components tx/rx transmission timing
            '-----------------------------------------------------------------------------
            With _Stp.TransSettings
                ' Adjust tx/rx frame timeout
                .TimeoutComm = Stp.Defined.Timeout.Adjustment(.UserCommTimeout, _Config.Link.BaudRate)
            End With

            ' Start runs only after TimeoutComm has been derived from the user timeout and the
            ' configured link rate. ProcAbortComm later restores the plain user value. A False
            ' start leaves the outer loop and ends the session.
            Dim ListenProc As Boolean = _Stp.Start()

            If (Not ListenProc) Then
                Exit While
            End If

            ' Clearing _Crnt and ProcCount on every pass keeps values and temporary messages from
            ' an earlier link out of the first reads of this one.
            _Crnt.Initialize()
            _Dialog.ProcCount = 0

            '-------------------------------------------------------------------------------------
            ' Run read pump status (ModFonctWithWarning) and run info (RunInfo89) after BaudRate linked
            '-------------------------------------------------------------------------------------
            _Dialog.ProcIndex = 1
            ' Turns on repeated pump status and run info reads and queues one of each. The
            ' ModFonctWithWarning and RunInfo89 overloads of CheckCommRead handle results of these
            ' two types.
            SetBaseCommFlag(True)

            ' This wait has no sleep, unlike the other loops. It ends on the first app link or on
            ' a communication failure, and both outcomes show the AppLinked indication before
            ' moving on.
            While (Not _Stp.IsAborted)

                Windows.Forms.Application.DoEvents()
                If (_Stp.IsCommFailed OrElse _Stp.IsAppLinked) Then
                    UpdateIndication(UpdateIndex.AppLinked)
                    Exit While
                End If

            End While

            ' Reached after either outcome of the wait; the idle loop below checks IsCommFailed
            ' again. BeginCommProc refuses user commands while IsActivated is False, so switch
            ' presses are only accepted from here on.
            _Stp.SetActivated()

            '-------------------------------------------------------------------------------------
            ' Update dialog indication
            '-------------------------------------------------------------------------------------
            UpdateIndication(UpdateIndex.DialogLoaded)
            ' The operation menu is enabled only after the dialog indication has been loaded.
            SetObjectEnabledOperationMenu(True)

            ' Idle loop of a running session. An abort leaves it, and the outer condition then
            ' ends the method. A communication failure turns off the repeated reads, shows
            ' CommFail and drops back to the outer loop, which relinks from the scan onward.
            While (True)

                Thread.Sleep(1)
                Windows.Forms.Application.DoEvents()

                If (_Stp.IsAborted) Then
                    Exit While
                End If

                ' While the link is healthy the loop only sleeps and pumps messages. Replies are
                ' handled elsewhere, not in this loop.
                If (Not _Stp.IsCommFailed) Then
                    Continue While
                End If

                '---------------------------------------------------------------------------------
                ' Update dialog indication
                '---------------------------------------------------------------------------------
                SetBaseCommFlag(False)
                UpdateIndication(UpdateIndex.CommFail)

                Exit While

            End While

        End While

    End Sub

    ''' <summary>
    ''' Returns the form to its disconnected state. Repeated reads are switched off before the
    ''' component is stopped. The frame timeout goes back to the user value, undoing the baud-rate
    ''' adjustment made in ProcComm. Procedure index, message counter and current values are
    ''' cleared, so the next connect starts fresh. Then the LCD, badges, owner dialog, address box,
    ''' menus, link button, default buttons and cursor are reset.
    ''' </summary>
    Private Sub ProcAbortComm()

        '-------------------------------------------------------------------------------------
        ' Set base comm flag
        '-------------------------------------------------------------------------------------
        SetBaseCommFlag(False)
        ' Called after SetBaseCommFlag(False), so the repeat flags on both data items are already
        ' off when the component stops.
        _Stp.Stop()

        '-------------------------------------------------------------------------------------
        ' Adjust STP components tx/rx transmission timing
        '-------------------------------------------------------------------------------------
        With _Stp.TransSettings
            ' Restore user communication timeout
            .TimeoutComm = .UserCommTimeout
        End With

        '-------------------------------------------------------------------------------------
        ' Update dialog and communication state
        '-------------------------------------------------------------------------------------
        _Dialog.ProcIndex = 0
        ' With ProcIndex and ProcCount at 0 and _Crnt initialized again, the next session's first
        ' status reply is handled exactly as on a fresh connect.
        _Dialog.ProcCount = 0
        _Crnt.Initialize()

        '-------------------------------------------------------------------------------------
        ' Reset link indication
        '-------------------------------------------------------------------------------------
        UpdateIndicationLed(True)
        ' tmrMsg keeps running while _Dialog.Processing is True. It is stopped here only when no
        ' dialog processing is under way.
        If (_Dialog.Processing = False) Then
            tmrMsg.Stop()
        End If
        ' Both LCD lines are blanked, the warning, service, second-speed and broadcast labels are
        ' hidden, and the off image is shown, so no pump values from the ended session remain
        ' visible.
        lblLcdUp.Text = String.Empty
        lblLcdLo.Text = String.Empty
        lblLcdWarn.Visible = False
        pnlLcd.BackgroundImage = Def.ImgLcdOff
        lblServ.Visible = False
        lbl2ndSpd.Visible = False
        lblBroadCast.Visible = False

        '-------------------------------------------------------------------------------------
        ' Remove monitoring log indication
        '-------------------------------------------------------------------------------------
        CloseOwnerDialog()

        '-------------------------------------------------------------------------------------
        ' Enable interface address 
        '-------------------------------------------------------------------------------------
        cboAddr.Enabled = True

        '-------------------------------------------------------------------------------------
        ' Update menu
        '-------------------------------------------------------------------------------------
        tsmiFile.DropDownItems(2).Enabled = True

        '-------------------------------------------------------------------------------------
        ' Updat file menu
        '-------------------------------------------------------------------------------------
        tsmiFile.DropDownItems(0).Text = Def.TextLinkTo
        ' The link button and the first File menu item go back to the connect caption. Enter and
        ' Escape are rebound to the link and quit buttons.
        btnLink.Text = Def.TextLinkTo
        Me.AcceptButton = btnLink
        Me.CancelButton = btnQuit

        '-------------------------------------------------------------------------------------
        ' Disable main form toolstrip buttons and menu
        '-------------------------------------------------------------------------------------
        SetObjectEnabledMenu(True)
        ' The link entry points are enabled explicitly, so a new connection can be started right
        ' after the abort.
        tsmiFile.DropDownItems(0).Enabled = True
        btnLink.Enabled = True

        ' Set default cursor icon
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' True turns on repeated reads of pump status and run info and queues the first read of each
    ''' once. False only turns off the repeats and leaves the queue untouched here.
    ''' </summary>
    Private Sub SetBaseCommFlag(ByVal Cmd As Boolean)

        ' Both items always receive the same value, so pump status and run info are polled as a
        ' pair or not at all.
        _Stp.Data.ModFonctWithWarning.IsReadRepeated = Cmd
        _Stp.Data.RunInfo89.IsReadRepeated = Cmd

        If (Cmd) Then
            ' These reads are queued with False as the second Enqueue argument, while the user
            ' commands in PrepareComm pass True.
            _Stp.Enqueue(ProcessIndex.ReadModFonctWithWarning, False)
            _Stp.Enqueue(ProcessIndex.ReadRunInfo89, False)
        End If

    End Sub

    ''' <summary>
    ''' Decides whether a disconnect may go ahead. If any of the four logs is busy, the user is
    ''' asked first; on agreement each busy log is stopped and awaited in turn. Next, bit value 2 of
    ''' SpvActivatedFunction is tested. For example, 1 And 2 = 0 allows the disconnect at once,
    ''' while 3 And 2 = 2 opens frm89Message with SpvSerialCommTimeout. In that case the disconnect
    ''' is allowed only if the user answers Yes.
    ''' </summary>
    Private Function CheckDisconnectionAllowed() As Boolean

        '-------------------------------------------------------------------------------------
        ' Check user continue to disconnect when logging
        '-------------------------------------------------------------------------------------
        If (_Log.Amb.IsBusy OrElse _Log.Mtr.IsBusy OrElse
            _Log.Serv.IsBusy OrElse _Log.User.IsBusy) Then

            ' Answering No returns False before any log is stopped, so all logs keep running and
            ' the disconnect is cancelled.
            If (MessageBox.CommunicationDisconnectDuringLogging() = Windows.Forms.DialogResult.No) Then
                Return False
            End If

            ' Each loop has no upper bound: it polls with Method.Wait(10) until IsBusy turns
            ' False. The logs are stopped one after another, never in parallel.
            If (_Log.Amb.IsBusy) Then
                _Log.Amb.Stop()

                While (_Log.Amb.IsBusy)
                    Method.Wait(10)
                End While

            End If

            If (_Log.Mtr.IsBusy) Then
                _Log.Mtr.Stop()

                While (_Log.Mtr.IsBusy)
                    Method.Wait(10)
                End While

            End If

            If (_Log.Serv.IsBusy) Then
                _Log.Serv.Stop()

                While (_Log.Serv.IsBusy)
                    Method.Wait(10)
                End While

            End If

            If (_Log.User.IsBusy) Then
                _Log.User.Stop()

                While (_Log.User.IsBusy)
                    Method.Wait(10)
                End While

            End If

        End If

        '-------------------------------------------------------------------------------------
        ' Check keep running function is not activated
        '-------------------------------------------------------------------------------------
        If ((_Stp.Data.RunInfo89.SpvActivatedFunction.Unsigned And 2) <> 2) Then
            ' Returns here when bit value 2 is clear; a value such as 4 gives 4 And 2 = 0 and
            ' allows the disconnect with no dialog.
            Return True
        End If

        '-------------------------------------------------------------------------------------
        ' Display serial timeout after run disconnect command
        '-------------------------------------------------------------------------------------
        Dim FormMessage As New frm89Message(_Stp.Data.RunInfo89.SpvSerialCommTimeout.Unsigned)
        ' Only a Yes result allows the disconnect; every other dialog result returns False.
        If (FormMessage.ShowDialog() = Windows.Forms.DialogResult.Yes) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Entry point for the front-panel switches, whether from buttons or keys. A press is ignored
    ''' while aborted or while the cursor shows WaitCursor, which acts as a busy marker. Broadcast
    ''' sends, original-speed and tuning preparations set it, and EndCommProc restores the default.
    ''' Cmd matters only for Ent.
    ''' </summary>
    Public Sub OperateSwitchFunction(ByVal Index As SwitchIndex, Optional ByVal Cmd As Boolean = False)

        '-------------------------------------------------------------------------------------
        ' Check if operation is allow 
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted OrElse Me.Cursor = Cursors.WaitCursor) Then
            ' Only WaitCursor blocks here. The AppStarting cursor set by BeginCommProc for start,
            ' stop and reset does not, so another press can begin a new procedure and overwrite
            ' _Dialog.ProcIndex while one is pending.
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Process switch operation in broadcast mode
        '-------------------------------------------------------------------------------------
        If (_Stp.TransSettings.BroadCastEnabled) Then

            ' Change cursor icon
            Me.Cursor = Cursors.WaitCursor

            ' In broadcast mode only Start and Stop do anything. The command is stored in
            ' PumpOperation and sent at once through SendOnce with 10 as its second argument. The
            ' cursor is reset as soon as that call returns, and every other switch falls through
            ' silently.
            Select Case Index

                Case SwitchIndex.Start
                    _Stp.Data.PumpOperation.SetWriteParamCommandStart()
                    _Stp.SendOnce(ProcessIndex.WritePumpOperationCommand, 10)

                Case SwitchIndex.Stop
                    _Stp.Data.PumpOperation.SetWriteParamCommandStop()
                    _Stp.SendOnce(ProcessIndex.WritePumpOperationCommand, 10)

            End Select

            ' Restore default cursor icon
            Me.Cursor = Cursors.Default

            Exit Sub

        End If

        ' In normal mode, start, stop and reset become queued procedures through BeginCommProc,
        ' which also applies the activation check. Up and Dn page through the pump messages, and
        ' Ent toggles the warning list.
        Select Case Index

            Case SwitchIndex.Start
                BeginCommProc(ProcIndex.WritePumpStart)

            Case SwitchIndex.Stop
                BeginCommProc(ProcIndex.WritePumpStop)

            Case SwitchIndex.Rst
                BeginCommProc(ProcIndex.WritePumpReset)

            Case SwitchIndex.Up
                ' MsgIndex is not bounded here. UpdateIndication passes it to Method.AdjustMinMax
                ' with bounds 0 and MessageNum-1, but only while ProcCount is 0. For example, with
                ' MessageNum 3 the bounds are 0 and 2, and with MessageNum 0 the index is simply
                ' set to 0.
                _Crnt.MsgIndex += 1
                UpdateIndication(_Crnt.PumpSt, _Crnt.RunInfo)

            Case SwitchIndex.Dn
                _Crnt.MsgIndex -= 1
                UpdateIndication(_Crnt.PumpSt, _Crnt.RunInfo)

            ' The list becomes visible only when Cmd is True and the LCD warning label is visible;
            ' any call with Cmd False hides it. The W key passes True.
            Case SwitchIndex.Ent
                '-------------------------------------------------------------------------
                ' Show warning list after user pressed ENTER key
                '-------------------------------------------------------------------------
                lblWarnList.Visible = (Cmd AndAlso lblLcdWarn.Visible)

        End Select

    End Sub

    ''' <summary>
    ''' Maps keys onto the same switch handler: F2 start, F3 stop, F4 reset, PageUp or Up and
    ''' PageDown or Down for paging, and W for the warning list. Every key path therefore gets the
    ''' same abort and busy checks, and other keys are ignored.
    ''' </summary>
    Private Sub OperateSwitchFunctionByKey(ByVal KeyCode As Keys)

        Select Case KeyCode

            Case Keys.F2
                OperateSwitchFunction(SwitchIndex.Start)

            Case Keys.F3
                OperateSwitchFunction(SwitchIndex.Stop)

            Case Keys.F4
                OperateSwitchFunction(SwitchIndex.Rst)

            Case Keys.PageUp, Keys.Up
                OperateSwitchFunction(SwitchIndex.Up)

            Case Keys.PageDown, Keys.Down
                OperateSwitchFunction(SwitchIndex.Dn)

            Case Keys.W
                OperateSwitchFunction(SwitchIndex.Ent, True)

        End Select

    End Sub

    ''' <summary>
    ''' At most one help process is tracked, in _Crnt.ProcHelp. While it is set, the existing window
    ''' is activated by process Id instead of a second one being launched.
    ''' </summary>
    Private Sub ShowHelp()

        ' Activate existing help application if started
        If (_Crnt.ProcHelp IsNot Nothing) Then
            AppActivate(_Crnt.ProcHelp.Id)
            Exit Sub
        End If

        Dim HelpFile As String = Path.Combine(Windows.Forms.Application.StartupPath, Def.FileHelpUser)
        Dim HelpServFile As String = Path.Combine(Windows.Forms.Application.StartupPath, Def.FileHelpServ)

        ' In service mode the service help file is used when it exists; otherwise the user help
        ' file is used. If the chosen file is missing, nothing starts and ProcHelp stays Nothing.
        Dim Act As String = HelpFile
        If (_IsServiceMode AndAlso File.Exists(HelpServFile)) Then
            Act = HelpServFile
        End If

        If (File.Exists(Act) = False) Then
            Exit Sub
        End If

        _Crnt.ProcHelp = New Process

        With _Crnt.ProcHelp

            AddHandler .Exited, AddressOf ProcHelp_Exited
            .EnableRaisingEvents = True

            .StartInfo.FileName = Act
            ' EnableRaisingEvents must be True for Exited to be raised at all. SynchronizingObject
            ' set to the form marshals that event onto the UI thread, so ProcHelp_Exited can touch
            ' form state directly.
            .SynchronizingObject = Me
            .Start()

        End With

    End Sub

    ''' <summary>
    ''' Starts a queued user command. It refuses while aborted or before the component is activated,
    ''' then sets the AppStarting cursor, moves focus to the quit button, resets the retry counter
    ''' and records the procedure index. PrepareComm then sets up the data and enqueues the request.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)

        '-------------------------------------------------------------------------------------
        ' Exit the comm proc if porting is terminating
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted OrElse _Stp.IsActivated = False) Then
            Exit Sub
        End If

        ' Change cursor icon
        Me.Cursor = Cursors.AppStarting

        'Display cursor
        btnQuit.Focus()

        ' Retry is reset only here; the pump status and run info read handlers are what increment
        ' it.
        _Crnt.Retry = 0
        _Dialog.ProcIndex = Index

        '-------------------------------------------------------------------------------------
        ' Prepare communication procedure
        '-------------------------------------------------------------------------------------
        If (Not PrepareComm(Index)) Then
            ' Any index without a case in PrepareComm returns False. EndCommProc then clears
            ' ProcIndex and the cursor, but only while _Dialog.Activated is True.
            EndCommProc(False)
        End If

    End Sub

    ''' <summary>
    ''' Turns a procedure index into a data setup plus a queued request, and sets ProcIndex again
    ''' itself. That lets CheckCommRead for ServiceKey call it directly to chain a read into a
    ''' write. The CheckCommWrite overloads later match replies against this same ProcIndex. Every
    ''' index without a case, including Init and None, returns False.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex) As Boolean
        '-------------------------------------------------------------------------------------
        ' Prepare communication process to activated
        '-------------------------------------------------------------------------------------
        _Dialog.ProcIndex = Index

        Select Case Index

            ' Write pump operation start command
            Case ProcIndex.WritePumpStart
                'Enqueue N7 WriteParam Pump Start Command
                _Stp.Data.PumpOperation.SetWriteParamCommandStart()
                ' Start, stop and reset share one request, WritePumpOperationCommand. They differ
                ' only in the command stored in PumpOperation just before, so the setter must run
                ' before Enqueue.
                _Stp.Enqueue(ProcessIndex.WritePumpOperationCommand, True)

            ' Write pump operation stop command
            Case ProcIndex.WritePumpStop
                'Enqueue N7 WriteParam Pump Stop Command
                _Stp.Data.PumpOperation.SetWriteParamCommandStop()
                _Stp.Enqueue(ProcessIndex.WritePumpOperationCommand, True)

            ' Write pump operation reset command
            Case ProcIndex.WritePumpReset
                'Enqueue N7 WritePram Pump Reset Command
                _Stp.Data.PumpOperation.SetWriteParamCommandReset()
                _Stp.Enqueue(ProcessIndex.WritePumpOperationCommand, True)

            ' Write 2nd speed active command
            Case ProcIndex.WriteSpd2nd

                ' The second-speed path keeps the AppStarting cursor from BeginCommProc, so switch
                ' presses are still accepted while it is pending.
                Dim SpeedIndex As SpeedSelectionIndex = SpeedSelectionIndex.Second

                'Enqueue N0 WriteParam Command 2nd Speed
                _Stp.Data.SpeedSelection.SetWriteParamIndex(SpeedIndex)
                _Stp.Enqueue(ProcessIndex.WriteSpeedSelection, True)

            ' Write original speed active command
            Case ProcIndex.WriteSpdOrg

                ' WaitCursor here makes OperateSwitchFunction ignore presses until EndCommProc
                ' restores the default cursor.
                Me.Cursor = Cursors.WaitCursor

                Dim SpeedIndex As SpeedSelectionIndex = SpeedSelectionIndex.Original

                'Enqueue N0 WriteParam Command 1st Speed
                _Stp.Data.SpeedSelection.SetWriteParamIndex(SpeedIndex)
                _Stp.Enqueue(ProcessIndex.WriteSpeedSelection, True)

            ' Tuning also blocks switch presses through WaitCursor. Its request is queued with no
            ' data setter call before it.
            Case ProcIndex.WriteTun
                Me.Cursor = Cursors.WaitCursor

                'Enqueue N3 WriteParam Command Tuning
                _Stp.Enqueue(ProcessIndex.WriteAmbTuningCommand, True)

            ' Reading the service key is the first of two steps. After a successful read,
            ' CheckCommRead for ServiceKey prepares WriteServKey.
            Case ProcIndex.ReadServKey
                'Enqueue N9 ReadParam Service key
                _Stp.Enqueue(ProcessIndex.ReadServiceKey, True)

            Case ProcIndex.WriteServKey
                'Enqueue N9 WriteParam Service key
                _Stp.Data.ServiceKey.SetWriteParamCodeMyself()
                ' WriteServKey and WriteServKeyExit send the same request, WriteServiceKey, and
                ' differ only in the code stored beforehand.
                _Stp.Enqueue(ProcessIndex.WriteServiceKey, True)

            Case ProcIndex.WriteServKeyExit
                'Enqueue N9 WriteParam Service key exit
                _Stp.Data.ServiceKey.SetWriteParamCodeExit()
                _Stp.Enqueue(ProcessIndex.WriteServiceKey, True)

            Case Else
                Return False

        End Select

        Return True

    End Function

    ''' <summary>
    ''' Closes the current procedure. It does nothing at all while the dialog is not activated,
    ''' leaving ProcIndex and the cursor untouched. Otherwise ProcIndex returns to None and the
    ''' cursor to Default for both outcomes.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)

        '-------------------------------------------------------------------------------------
        ' Exit Procedure
        '-------------------------------------------------------------------------------------
        If (_Dialog.Activated = False) Then
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Update indication to initialize normal pump status indication after communication
        '-------------------------------------------------------------------------------------
        If (IsCompleted) Then
            ' Only a completed Init triggers a display refresh here; no other procedure index
            ' does.
            Select Case _Dialog.ProcIndex

                ' Initial read pump operation status
                Case ProcIndex.Init
                    UpdateIndication(UpdateIndex.Normal)

            End Select
        End If

        '-----------------------------------------------------------------------------
        ' Reset communication process
        '-----------------------------------------------------------------------------
        _Dialog.ProcIndex = ProcIndex.None
        ' Restore deafult cursor icon
        Me.Cursor = Cursors.Default

    End Sub

#Region "Comm Read"

    ''' <summary>
    ''' Handles each pump status read result. Replies are dropped while aborted, with the cursor
    ''' reset, or while the dialog is inactive or paused. Failed reads split by NAK and by whether
    ''' PumpSt has been initialized. During Init, the first accepted reply marks PumpSt initialized
    ''' and may complete Init. In other phases each reply updates _Crnt and redraws the status.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As ModFonctWithWarning)

        '-------------------------------------------------------------------------------------
        ' Exit if porting process is requested to abort
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Make sure the dialog is being activated
        '-------------------------------------------------------------------------------------
        If (_Dialog.Activated = False OrElse _Dialog.Paused) Then
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Initial link failure handling
        '-------------------------------------------------------------------------------------
        If (Comm.IsReadSucceeded = False) Then

            ' Ignore the warning process when operation is aborted 
            If (_Stp.IsAborted) Then
                Exit Sub
            End If

            ' Set Relevant Dialog Unavailable
            _Crnt.Unavailable(ValueIndex.PumpSt) = Comm.IsNakResponse

            '---------------------------------------------------------------------------------
            ' Handle NAK error
            '---------------------------------------------------------------------------------
            If (Comm.IsNakResponse) Then

                '-----------------------------------------------------------------------------
                If (_Crnt.Initialized(ValueIndex.PumpSt)) Then
                    ' Set display message to Invalid Operation Message
                    _Dialog.ShownOnce = True
                    ' After initialization a NAK sets InvalidOperation with ShownOnce set. A NAK
                    ' before initialization does not exit but falls through, so the Init branch
                    ' below can mark the item initialized without storing data.
                    _Dialog.Message = ShortMessage.InvalidOperation
                    Exit Sub
                End If

            Else

                '-----------------------------------------------------------------------------
                ' Number of retries reached
                '-----------------------------------------------------------------------------
                If (_Crnt.Initialized(ValueIndex.PumpSt)) Then
                    ' Set display message to Communication Failure Message
                    _Dialog.Message = ShortMessage.CommunicationFailure
                    ' After initialization, a failure without NAK shows CommunicationFailure and
                    ' leaves the stored status as it was.
                    Exit Sub
                End If

                ' Retry is shared with the run info handler and reset by BeginCommProc, so
                ' failures of either item add to one count. For example, two failed status reads
                ' and one failed run info read leave it at 3.
                _Crnt.Retry += 1

                '-----------------------------------------------------------------------------
                If (_Crnt.IsRetryFailed) Then
                    ' Set display message to Initialization Failure Message
                    _Dialog.Message = ShortMessage.InitializationFailure
                End If

                ' Before initialization, a failed read without NAK never marks the item
                ' initialized, so the next reply is still treated as the first one.
                Exit Sub

            End If

        End If

        '-------------------------------------------------------------------------------------
        ' Evaluate message received
        '-------------------------------------------------------------------------------------
        If (_Dialog.ProcIndex = ProcIndex.Init) Then

            '---------------------------------------------------------------------------------
            ' Communication procedure for Initialization
            '---------------------------------------------------------------------------------
            If (_Crnt.Initialized(ValueIndex.PumpSt) = False) Then

                ' The flag is set before the data copy, so only the first accepted reply during
                ' Init is evaluated. Later replies in that phase skip this block.
                _Crnt.Initialized(ValueIndex.PumpSt) = True

                If (Comm.IsNakResponse = False) Then
                    ' A NAK counts as initialized but stores no data, so the pump status keeps its
                    ' initialized defaults.
                    _Crnt.PumpSt.SetReadReceived(Comm.ReadReceived, False)
                End If

                '-----------------------------------------------------------------------------
                ' Indicate end of the initial communication procedure
                '-----------------------------------------------------------------------------
                If (_Crnt.Completed) Then
                    ' Completed is checked after each item arrives; whichever handler finds it
                    ' True ends Init with success, which shows the normal indication.
                    EndCommProc(True)
                End If

            End If

        Else

            '---------------------------------------------------------------------------------
            ' Communication procedure for writing or reading
            '---------------------------------------------------------------------------------
            _Crnt.PumpSt.SetReadReceived(Comm.ReadReceived, False)
            ' Outside Init, every successful reply, and a NAK reply for a still-uninitialized
            ' item, is copied into _Crnt and both LCD lines are redrawn from the current status
            ' and run info.
            UpdateIndication(_Crnt.PumpSt, _Crnt.RunInfo)

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the pump status overload, but it works on the RunInfo slots of Unavailable and
    ''' Initialized. Both handlers share Retry, Message and ShownOnce, and Init ends when either of
    ''' them finds _Crnt.Completed True.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As RunInfo89)

        '-------------------------------------------------------------------------------------
        ' Exit if porting process is requested to abort
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Make sure the dialog is being activated
        '-------------------------------------------------------------------------------------
        If (_Dialog.Activated = False OrElse _Dialog.Paused) Then
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Initial link failure handling
        '-------------------------------------------------------------------------------------
        If (Comm.IsReadSucceeded = False) Then

            ' Ignore the warning process when operation is aborted 
            If (_Stp.IsAborted) Then
                Exit Sub
            End If

            ' Set Relevant Dialog Unavailable
            _Crnt.Unavailable(ValueIndex.RunInfo) = Comm.IsNakResponse

            '---------------------------------------------------------------------------------
            ' Handle NAK error
            '---------------------------------------------------------------------------------
            If (Comm.IsNakResponse) Then

                '-----------------------------------------------------------------------------
                If (_Crnt.Initialized(ValueIndex.RunInfo)) Then
                    ' Set display message to Invalid Operation Message
                    _Dialog.ShownOnce = True
                    _Dialog.Message = ShortMessage.InvalidOperation
                    Exit Sub
                End If

            Else

                '-----------------------------------------------------------------------------
                ' Number of retries reached
                '-----------------------------------------------------------------------------
                If (_Crnt.Initialized(ValueIndex.RunInfo)) Then
                    ' Set display message to Communication Failure Message
                    _Dialog.Message = ShortMessage.CommunicationFailure
                    Exit Sub
                End If

                ' This increment adds to the same counter as the pump status handler, so
                ' IsRetryFailed reflects failures of both items together.
                _Crnt.Retry += 1

                '-----------------------------------------------------------------------------
                If (_Crnt.IsRetryFailed) Then
                    ' Set display message to Initialization Failure Message
                    _Dialog.Message = ShortMessage.InitializationFailure
                End If

                Exit Sub

            End If

        End If

        '-------------------------------------------------------------------------------------
        ' Evaluate message received
        '-------------------------------------------------------------------------------------
        If (_Dialog.ProcIndex = ProcIndex.Init) Then

            '---------------------------------------------------------------------------------
            ' Communication procedure for Initialization
            '---------------------------------------------------------------------------------
            If (_Crnt.Initialized(ValueIndex.RunInfo) = False) Then

                ' Marks run info initialized on its first accepted reply during Init; a NAK reply
                ' keeps the earlier values in _Crnt.RunInfo.
                _Crnt.Initialized(ValueIndex.RunInfo) = True

                If (Comm.IsNakResponse = False) Then
                    _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
                End If

                '-----------------------------------------------------------------------------
                ' Indicate end of the initial communication procedure
                '-----------------------------------------------------------------------------
                If (_Crnt.Completed) Then
                    ' The other item may already be initialized, so this call can be the one that
                    ' closes Init.
                    EndCommProc(True)
                End If

            End If

        Else

            '---------------------------------------------------------------------------------
            ' Communication procedure for writing or reading
            '---------------------------------------------------------------------------------
            _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
            ' The redraw also refreshes the second-speed and service badges and the second-speed
            ' menu state, which depend on run info.
            UpdateIndication(_Crnt.PumpSt, _Crnt.RunInfo)

        End If

    End Sub

    ''' <summary>
    ''' Handles the read step of the service key procedure and acts only while ProcIndex is
    ''' ReadServKey. A failed read ends the procedure as failed. A successful read goes straight
    ''' into the write step; the value read is not used here.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As ServiceKey)

        '-------------------------------------------------------------------------------------
        ' Exit if porting process is requested to abort
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Make sure the dialog is being activated
        '-------------------------------------------------------------------------------------
        If (_Dialog.Activated = False OrElse _Dialog.Paused OrElse _Dialog.ProcIndex <> ProcIndex.ReadServKey) Then
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Link failure handling
        '-------------------------------------------------------------------------------------
        If (Comm.IsReadSucceeded = False) Then
            ' Ends the procedure as failed with no message on the display.
            EndCommProc(False)
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Set default service key to write
        '-------------------------------------------------------------------------------------
        If (PrepareComm(ProcIndex.WriteServKey) = False) Then
            ' PrepareComm changes ProcIndex to WriteServKey, so further read results are ignored
            ' by the check above and the write reply is handled by CheckCommWrite.
            EndCommProc(False)
            Exit Sub
        End If

    End Sub

#End Region

#Region "Comm Write"

    ''' <summary>
    ''' Finishes both service key writes. The outcome is read from _Stp.Data.ServiceKey instead of
    ''' the Comm argument. For any other ProcIndex the reply is ignored and the procedure stays
    ''' open.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As ServiceKey)

        '-------------------------------------------------------------------------------------
        ' Exit if porting process is requested to abort
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Make sure the dialog is being activated
        '-------------------------------------------------------------------------------------
        If (_Dialog.Activated = False OrElse _Dialog.Paused) Then
            Exit Sub
        End If

        Select Case _Dialog.ProcIndex

            Case ProcIndex.WriteServKey, ProcIndex.WriteServKeyExit 'ServiceKey Write

                If (_Stp.Data.ServiceKey.IsWriteSucceeded = False) Then
                    EndCommProc(False)
                    Exit Sub
                Else
                    '-------------------------------------------------------------------------
                    ' Indicate end of the communication procedure
                    '-------------------------------------------------------------------------
                    EndCommProc(True)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Finishes start, stop and reset writes. A NAK puts a command-specific text on the lower LCD
    ''' line, sets ProcCount to Def.CntInvalidOpr and starts tmrMsg. A failure without NAK only ends
    ''' the procedure. Results arriving under any other ProcIndex are ignored.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As PumpOperation)

        '-------------------------------------------------------------------------------------
        ' Exit if porting process is requested to abort
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Make sure the dialog is being activated
        '-------------------------------------------------------------------------------------
        If (_Dialog.Activated = False OrElse _Dialog.Paused) Then
            Exit Sub
        End If

        Select Case _Dialog.ProcIndex

            ' PumpOperation Write Start, Stop and Reset
            Case ProcIndex.WritePumpStart, ProcIndex.WritePumpStop, ProcIndex.WritePumpReset
                '---------------------------------------------------------------------------------
                ' Process communication response
                '---------------------------------------------------------------------------------
                If (Comm.IsWriteSucceeded = False) Then

                    If (Comm.IsNakResponse) Then

                        Select Case _Dialog.ProcIndex

                            Case ProcIndex.WritePumpStart
                                ' Set display message to Invalid Startup Message
                                lblLcdLo.Text = ShortMessage.InvalidStart

                            Case ProcIndex.WritePumpStop
                                ' Set display message to Invalid Stop Message
                                lblLcdLo.Text = ShortMessage.InvalidStop

                            Case ProcIndex.WritePumpReset
                                ' Set display message to Invalid Reset Message
                                lblLcdLo.Text = ShortMessage.InvalidReset

                            Case Else
                                Exit Sub

                        End Select

                        ' A non-zero ProcCount stops UpdateIndication from redrawing the lower
                        ' line, so the invalid-command text stays until ProcCount is back to 0.
                        _Dialog.ProcCount = Def.CntInvalidOpr
                        tmrMsg.Start()

                    End If

                    '-----------------------------------------------------------------------------
                    ' Check and process communication response fail
                    '-----------------------------------------------------------------------------
                    EndCommProc(False)
                    Exit Sub

                End If

                '-------------------------------------------------------------------------
                ' Indicate end of the communication procedure
                '-------------------------------------------------------------------------
                EndCommProc(True)

        End Select

    End Sub

    ''' <summary>
    ''' Finishes both speed-selection writes. A NAK shows one shared invalid-operation text and uses
    ''' the same ProcCount hold as the pump operation handler.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N0.SpeedSelection)

        '-------------------------------------------------------------------------------------
        ' Exit if porting process is requested to abort
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Make sure the dialog is being activated
        '-------------------------------------------------------------------------------------
        If (_Dialog.Activated = False OrElse _Dialog.Paused) Then
            Exit Sub
        End If

        Select Case _Dialog.ProcIndex

            ' speedselection WriteParam Command 2nd speed and 1st speed
            Case ProcIndex.WriteSpd2nd, ProcIndex.WriteSpdOrg

                '-------------------------------------------------------------------------
                ' Process communication response
                '-------------------------------------------------------------------------
                If (Comm.IsWriteSucceeded = False) Then

                    ' Only a NAK produces a message. Other failures end the procedure silently.
                    If (Comm.IsNakResponse) Then

                        ' Set display message to Invalid Operation Message
                        lblLcdLo.Text = ShortMessage.InvalidOperation
                        _Dialog.ProcCount = Def.CntInvalidOpr
                        tmrMsg.Start()

                    End If

                    '---------------------------------------------------------------------
                    ' Process communication response failure
                    '---------------------------------------------------------------------
                    EndCommProc(False)
                    Exit Sub

                End If

                '-------------------------------------------------------------------------
                ' Indicate end of the communication procedure
                '-------------------------------------------------------------------------
                EndCommProc(True)

        End Select

    End Sub

    ''' <summary>
    ''' Finishes the tuning command. It is ignored unless ProcIndex is WriteTun, checked with an If
    ''' before the result is evaluated.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As AmbTuningCommand)

        '-------------------------------------------------------------------------------------
        ' Exit if porting process is requested to abort
        '-------------------------------------------------------------------------------------
        If (_Stp.IsAborted) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Make sure the dialog is being activated
        '-------------------------------------------------------------------------------------
        If (_Dialog.Activated = False OrElse _Dialog.Paused) Then
            Exit Sub
        End If

        If (_Dialog.ProcIndex <> ProcIndex.WriteTun) Then
            Exit Sub
        End If

        '-------------------------------------------------------------------------------------
        ' Check and process communication response fail
        '-------------------------------------------------------------------------------------
        If (Comm.IsWriteSucceeded = False) Then

            ' A NAK shows the tuning-specific text and holds it through ProcCount and tmrMsg.
            ' Either failure kind ends the procedure as failed, which also restores the cursor
            ' that PrepareComm set to WaitCursor.
            If (Comm.IsNakResponse) Then
                ' Set display message to Invalid Tuning Message
                lblLcdLo.Text = ShortMessage.InvalidTuning
                _Dialog.ProcCount = Def.CntInvalidOpr
                tmrMsg.Start()
            End If

            '---------------------------------------------------------------------
            ' Check and process communication response failure
            '---------------------------------------------------------------------
            EndCommProc(False)
            Exit Sub

        End If

        '---------------------------------------------------------------------
        ' Indicate end of the communication procedure
        '---------------------------------------------------------------------
        EndCommProc(True)

    End Sub

#End Region
#End Region

#Region "UI"

    ''' <summary>
    ''' Updates the display for one link or session event; every case is skipped while the dialog is
    ''' not activated. During the baud scan, MsgIndex is a progress counter rather than a message
    ''' position. BaudRateSwitchStarted resets it, and later status redraws bring it back into
    ''' message range.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Index As UpdateIndex)

        If (_Dialog.Activated = False) Then
            Exit Sub
        End If

        Select Case Index

            Case UpdateIndex.BaudRateScanStarted
                ' The indicator starts as one dot per link step; with a step count of 6 it reads
                ' "......".
                _Crnt.MsgIndex = 0
                ' Initialize indicator
                lblLcdLo.Text = New String("."c, Def.MaxLinkStep)


            Case UpdateIndex.BaudRateScanChanged
                ' Each change adds one '>' and pads with dots. With MsgIndex 2 and a step count of
                ' 6 the text is ">>....". PadRight never shortens, so past the step count the text
                ' just grows.
                _Crnt.MsgIndex += 1
                ' Update indicator
                lblLcdLo.Text = New String(">"c, _Crnt.MsgIndex).PadRight(Def.MaxLinkStep, "."c)

            Case UpdateIndex.BaudRateScanFailed
                ' Fill indicator
                lblLcdLo.Text = New String(">"c, Def.MaxLinkStep)

            Case UpdateIndex.BaudRateSwitchStarted
                ' Activate indicator
                tmrMsg.Stop() ' Disable communication fail blank time
                ' tmrMsg is stopped before the indicator is filled, so a running message countdown
                ' does not overwrite the switch progress.
                _Crnt.MsgIndex = 0
                lblLcdUp.Visible = True
                lblLcdLo.Text = New String(">"c, Def.MaxLinkStep)

            Case UpdateIndex.AppLinked
                ' Restore default cursor icon
                Me.Cursor = Cursors.Default
                ' Reset upper indicator
                lblLcdUp.Visible = True

            Case UpdateIndex.LoaderExec
                ' Restore default cursor icon
                Me.Cursor = Cursors.Default
                ' Reset upper indicator
                With lblLcdUp
                    ' The loader state replaces the upper text, clears the lower one and sets two
                    ' of the device LED images before starting tmrMsg.
                    .Text = "Loader Exec."
                    .Visible = True
                End With
                ' Reset lower indicator
                lblLcdLo.Text = String.Empty
                ' Update LED status
                _lblLedDev(2).Image = Def.ImgLedSqOnGreen
                _lblLedDev(4).Image = Def.ImgLedSqOnRed
                ' Start blank time timer
                tmrMsg.Start()

            ' LoadOwnerDialog pairs with CloseOwnerDialog in ProcAbortComm; focus goes to pnlMain
            ' first.
            Case UpdateIndex.DialogLoaded
                ' Acivate active control
                Me.ActiveControl = pnlMain
                ' Load dialog indication
                LoadOwnerDialog()

            Case UpdateIndex.CommFail

                ' A failure clears the lower line and starts tmrMsg, while the upper line shows
                ' the failure text.
                lblLcdUp.Text = ShortMessage.CommFail 'display commfailed
                lblLcdLo.Text = String.Empty
                ' Start communication fail displaying
                tmrMsg.Start()

            Case UpdateIndex.Normal
                ' Redraws from the values currently held in _Crnt.
                UpdateIndication(_Crnt.PumpSt, _Crnt.RunInfo)

        End Select

    End Sub

    ''' <summary>
    ''' Redraws the full pump status. The upper line always follows the operating mode and speed.
    ''' The lower message line is drawn only while ProcCount is 0. Warnings, LEDs, firmware menu,
    ''' badges and the second-speed submenu are refreshed every time. The badges and submenu read
    ''' _Crnt.RunInfo rather than the RunInfo argument; every caller here passes _Crnt.RunInfo.
    ''' </summary>
    Private Sub UpdateIndication(ByVal PumpSt As ModFonctWithWarning, ByVal RunInfo As RunInfo89)
        ' Process the requested command
        If (_Dialog.Activated = False) Then
            Exit Sub
        End If

        ' Update lcd upper indication
        UpdateIndicationLcdUpper(PumpSt.PumpOperationMode.Int32, RunInfo.SpvCurrentSpeed.Hz)

        ' Update lcd lower indication
        Dim MsgIndexMax As Integer
        Dim MsgCode As Integer
        ' A non-zero ProcCount means a temporary lower-line text is still showing, so the message
        ' list is not drawn over it and MsgIndex is left unadjusted.
        If (_Dialog.ProcCount = 0) Then

            ' Handle message index maximum value
            MsgIndexMax = PumpSt.MessageNum.Int32
            If (MsgIndexMax > 0) Then
                ' MessageNum sets the bounds. For example, 3 messages give bounds 0 and 2 for
                ' AdjustMinMax, and 0 messages skip the call and reset the index to 0 before
                ' MessageCode is read.
                _Crnt.MsgIndex = Method.AdjustMinMax(_Crnt.MsgIndex, 0, MsgIndexMax - 1, True)
            Else
                _Crnt.MsgIndex = 0
            End If

            ' Handle message code
            MsgCode = PumpSt.MessageCode(_Crnt.MsgIndex).Int32

            ' Update lower message indication
            UpdateIndicationLcdLower(_Crnt.MsgIndex, MsgIndexMax, MsgCode, False, 0)

        End If

        ' Update lcd warning only indication
        With PumpSt
            ' The warning list is refreshed even while a temporary lower-line text is held.
            UpdateLcdWarningMessageList(.WarningBitNum, .WarningBitCodes, .WarningOther, .WarningExtra)
        End With

        '-------------------------------------------------------------------------------------
        ' Update other led status
        '-------------------------------------------------------------------------------------
        UpdateIndicationLed(False)

        '-------------------------------------------------------------------------------------
        ' Update operation menu status
        '-------------------------------------------------------------------------------------
        SetObjectEnabledFirmwareMenu()

        ' Update 2nd Spd indication
        lbl2ndSpd.Visible = _Crnt.RunInfo.IsSecondSpeedSelected

        ' Update Serv indication
        lblServ.Visible = _Crnt.RunInfo.IsServiceModeWorking

        ' Update Menu items
        Dim Menu = DirectCast(tsddbOpr.DropDownItems(1), ToolStripMenuItem)
        ' Every item under the second entry of the operation dropdown follows
        ' IsSecondSpeedEnabled, so the whole submenu switches together.
        For Each Menub As ToolStripMenuItem In Menu.DropDownItems

            Menub.Enabled = _Crnt.RunInfo.IsSecondSpeedEnabled

        Next

        '-------------------------------------------------------------------------------------
        ' Process sub command operation
        '-------------------------------------------------------------------------------------
        ProcessStopwatchAuto()

    End Sub

    ''' <summary>
    ''' Builds the upper LCD line from the operating mode. For the modes at positions 2, 3 and 4 of
    ''' PumpOpMode.Values, the decoded text is a format string that receives the speed from
    ''' Conv.Speed.HzToRpm500. Every other mode shows its decoded text unchanged.
    ''' </summary>
    Private Sub UpdateIndicationLcdUpper(ByVal OpMode As Integer, ByVal Hz As Double)

        If (_Dialog.Activated = False) Then
            Exit Sub
        End If

        Dim LcdTextUp As String = String.Empty

        Select Case OpMode
            Case PumpOpMode.Values(2), PumpOpMode.Values(3), PumpOpMode.Values(4)
                ' PadLeft(5) right-aligns the number inside the format, so a value printed as
                ' "1500" becomes " 1500". Longer values are not cut.
                Dim Rpm As String = Conv.Speed.HzToRpm500(Hz).ToString.PadLeft(5)
                LcdTextUp = String.Format(PumpOpMode.DecodeLcd(OpMode), Rpm)

            Case Else
                LcdTextUp = PumpOpMode.DecodeLcd(OpMode)

        End Select

        ' Update indicator
        lblLcdUp.Text = LcdTextUp

    End Sub

#End Region

End Class

' Handles the replies of the pump communication process for the autotest dialog and shows their
' results on the form. Each CheckCommRead overload takes the reply for one of the four values the
' Init procedure reads, or the matching single read. It records the reply in _Crnt, then either
' queues a retry, ends with a failure message, or ends the procedure through EndCommProc. The
' CheckCommWrite overloads do the same for write procedures. EndCommProc then redraws the values
' through UpdateIndication, resets _Dialog.ProcIndex to Null and re-enables the controls, while
' the Def class and the enums give the layout, colours and indexes these methods share.
Imports System.Text
Imports Selronex.Stp
Imports Selronex.Stp.UI
Imports Selronex.Stp.UI.Defined

Partial Public Class frm89Autotest
    Inherits Form

    ''' <summary>
    ''' Closes the running procedure, but only while the dialog is active. On success it redraws
    ''' whatever values the procedure read. On failure it shows _Dialog.Message as a blinking
    ''' failure message. In both cases it finishes by returning ProcIndex to Null and re-enabling
    ''' the controls.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)

        If _Dialog.Activated Then

            If IsCompleted Then
                Select Case _Dialog.ProcIndex
                    Case ProcIndex.Init
                        UpdateMessage(Stp.Defined.ShortMessage.Done)

                        ' If the wait for the communication to finish returns False, the method
                        ' returns here. ProcIndex, the enabled state of the controls and the
                        ' cursor are then left as the procedure set them.
                        If Not _Dialog.Wait(WaitCommCompleted) Then
                            Exit Sub
                        End If

                        tspbProg.Visible = False
                        UpdateMessage(Nothing)

                        ' Init redraws only the values whose reply was taken, NAK replies
                        ' included. AutoMem is drawn before AutoSt, but its display already
                        ' depends on the Unavailable flag of AutoSt, which the reply handlers have
                        ' set by this point.
                        If _Crnt.Initialized(ValueIndex.AutoMem) Then
                            UpdateIndication(_Crnt.AutoMem)
                        End If

                        If _Crnt.Initialized(ValueIndex.AutoSt) Then
                            UpdateIndication(_Crnt.AutoSt)
                        End If

                        If _Crnt.Initialized(ValueIndex.Table) Then
                            UpdateIndication(_Crnt.Table)
                        End If

                        If _Crnt.Initialized(ValueIndex.Id) Then
                            UpdateIndication(_Crnt.Id)
                        End If

                    ' A single read redraws just its own value. Any other successful procedure,
                    ' such as a write, matches no case and only falls through to the reset below.
                    Case ProcIndex.ReadAutoMem
                        UpdateIndication(_Crnt.AutoMem)
                    Case ProcIndex.ReadAutoSt
                        UpdateIndication(_Crnt.AutoSt)
                    Case ProcIndex.ReadTable
                        UpdateIndication(_Crnt.Table)
                    Case ProcIndex.ReadId
                        UpdateIndication(_Crnt.Id)
                End Select
            Else
                ' The progress bar is hidden only on failure and after Init. Passing True to
                ' UpdateMessage gives the failure colour and starts the blink timer.
                tspbProg.Visible = False
                UpdateMessage(_Dialog.Message, True)
            End If

            ' Returning to Null is what makes the CheckCommRead and CheckCommWrite handlers ignore
            ' any later replies until a new procedure is set.
            _Dialog.ProcIndex = ProcIndex.Null

            ' SetObjectEnabled still keeps the controls disabled if the communication was aborted.
            SetObjectEnabled(True)
            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Takes the memory autotest read reply, both during Init and for the ReadAutoMem procedure. A
    ''' good reply, or a NAK, marks AutoMem as initialized. Any other failure is retried through the
    ''' queue until the shared retry limit is reached.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.Char.MemoryAutotest)

        If _Dialog.Activated Then

            ' Replies that arrive while a different procedure runs are dropped, so a late reply
            ' can't touch another procedure's state.
            If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _Dialog.ProcIndex <> ProcIndex.ReadAutoMem Then
                Exit Sub
            End If

            ' A value that is already initialized is never taken twice, so a duplicate reply does
            ' nothing.
            If _Crnt.Initialized(ValueIndex.AutoMem) Then
                Exit Sub
            End If

            If Not Comm.IsReadSucceeded Then
                ' After an abort the reply is dropped without ending the procedure, leaving
                ' ProcIndex and the disabled controls unchanged here.
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                ' A NAK means the device doesn't offer this value. The flag is stored so that
                ' UpdateIndication can disable its group box instead of showing data.
                _Crnt.Unavailable(ValueIndex.AutoMem) = Comm.IsNakResponse

                If Comm.IsNakResponse Then
                    If _Crnt.Initialized(ValueIndex.AutoMem) Then
                        _Dialog.ShownOnce = True
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Exit Sub
                    Else
                        ' go on to later process
                    End If
                Else
                    If _Crnt.Initialized(ValueIndex.AutoMem) Then
                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)
                        Exit Sub
                    Else
                        ' Retry is one counter on _Crnt shared by all four reads. For example, two
                        ' failed AutoSt reads and one failed Table read together count as three.
                        _Crnt.Retry += 1

                        If _Crnt.IsRetryFailed Then
                            _Dialog.Message = Stp.Defined.ShortMessage.InitializationFailure
                            EndCommProc(False)
                            Exit Sub
                        Else
                            ' Re-queues the same read. The procedure stays open and this handler
                            ' runs again when the new reply arrives.
                            _Stp.Enqueue(Protocol.ProcessIndex.ReadMemAutotest, False)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' During Init each value advances the progress bar once. The procedure ends only when
            ' _Crnt.Completed reports that every value has been taken.
            If _Dialog.ProcIndex = ProcIndex.Init Then
                If Not _Crnt.Initialized(ValueIndex.AutoMem) Then
                    ' Passing -1, -1 and True to Obj.UpdateProgressValue is how each answered
                    ' value moves the Init progress bar.
                    Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                    _Crnt.Initialized(ValueIndex.AutoMem) = True

                    ' After a NAK nothing is stored, so AutoMem keeps the fresh object from
                    ' Values.Initialize.
                    If Not Comm.IsNakResponse Then
                        _Crnt.AutoMem.SetReadReceived(Comm.ReadReceived, False)
                    End If

                    If _Crnt.Completed Then
                        EndCommProc(True)
                    End If
                End If
            Else
                ' In a single read, a NAK also reaches this point. ReadReceived is stored either
                ' way, and EndCommProc(True) then shows the group box disabled because Unavailable
                ' is set.
                _Crnt.Initialized(ValueIndex.AutoMem) = True
                _Crnt.AutoMem.SetReadReceived(Comm.ReadReceived, False)
                EndCommProc(True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Works like the memory autotest handler, with two differences for AutoSt. During Init a NAK
    ''' marks AutoSt as taken and queues the memory autotest read. A good Init reply marks AutoMem
    ''' as initialized too.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.AutotestStatus89)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _Dialog.ProcIndex <> ProcIndex.ReadAutoSt Then
                Exit Sub
            End If

            If _Crnt.Initialized(ValueIndex.AutoSt) Then
                Exit Sub
            End If

            If Not Comm.IsReadSucceeded Then
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                _Crnt.Unavailable(ValueIndex.AutoSt) = Comm.IsNakResponse

                If Comm.IsNakResponse Then
                    If _Crnt.Initialized(ValueIndex.AutoSt) Then
                        _Dialog.ShownOnce = True
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Exit Sub
                    ElseIf _Dialog.ProcIndex = ProcIndex.Init Then
                        _Crnt.Initialized(ValueIndex.AutoSt) = True
                        _Stp.Enqueue(Protocol.ProcessIndex.ReadMemAutotest, True)
                        Exit Sub
                    End If
                Else
                    If _Crnt.Initialized(ValueIndex.AutoSt) Then
                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)
                        Exit Sub
                    Else
                        _Crnt.Retry += 1

                        If _Crnt.IsRetryFailed Then
                            _Dialog.Message = Stp.Defined.ShortMessage.InitializationFailure
                            EndCommProc(False)
                            Exit Sub
                        Else
                            _Stp.Enqueue(Protocol.ProcessIndex.ReadAutotestStatus89, False)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            If _Dialog.ProcIndex = ProcIndex.Init Then
                If Not _Crnt.Initialized(ValueIndex.AutoSt) Then
                    Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                    _Crnt.Initialized(ValueIndex.AutoSt) = True
                    ' Once the status reply succeeds, AutoMem counts as taken as well. A later
                    ' memory autotest reply is then dropped by the guard near the top of its
                    ' handler.
                    _Crnt.Initialized(ValueIndex.AutoMem) = True

                    If Not Comm.IsNakResponse Then
                        _Crnt.AutoSt.SetReadReceived(Comm.ReadReceived, False)
                    End If

                    If _Crnt.Completed Then
                        EndCommProc(True)
                    End If
                End If
            Else
                _Crnt.Initialized(ValueIndex.AutoSt) = True
                _Crnt.AutoSt.SetReadReceived(Comm.ReadReceived, False)
                EndCommProc(True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the memory autotest handler, for the pump ID table during Init or ReadTable.
    ''' After a NAK the table and the initial-value combo box are left empty and disabled.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.PumpIdTable)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _Dialog.ProcIndex <> ProcIndex.ReadTable Then
                Exit Sub
            End If

            If _Crnt.Initialized(ValueIndex.Table) Then
                Exit Sub
            End If

            If Not Comm.IsReadSucceeded Then
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                _Crnt.Unavailable(ValueIndex.Table) = Comm.IsNakResponse

                If Comm.IsNakResponse Then
                    If _Crnt.Initialized(ValueIndex.Table) Then
                        _Dialog.ShownOnce = True
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Exit Sub
                    Else
                        ' go on to later process
                    End If
                Else
                    If _Crnt.Initialized(ValueIndex.Table) Then
                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)
                        Exit Sub
                    Else
                        _Crnt.Retry += 1

                        If _Crnt.IsRetryFailed Then
                            _Dialog.Message = Stp.Defined.ShortMessage.InitializationFailure
                            EndCommProc(False)
                            Exit Sub
                        Else
                            _Stp.Enqueue(Protocol.ProcessIndex.ReadPumpIdTable, False)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            If _Dialog.ProcIndex = ProcIndex.Init Then
                If Not _Crnt.Initialized(ValueIndex.Table) Then
                    Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                    _Crnt.Initialized(ValueIndex.Table) = True

                    If Not Comm.IsNakResponse Then
                        _Crnt.Table.SetReadReceived(Comm.ReadReceived, False)
                    End If

                    If _Crnt.Completed Then
                        EndCommProc(True)
                    End If
                End If
            Else
                _Crnt.Initialized(ValueIndex.Table) = True
                _Crnt.Table.SetReadReceived(Comm.ReadReceived, False)
                EndCommProc(True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the memory autotest handler, for the pump identification values during Init or
    ''' ReadId. After a NAK the identification and initial-value groups are shown disabled.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.PumpIdentification)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _Dialog.ProcIndex <> ProcIndex.ReadId Then
                Exit Sub
            End If

            If _Crnt.Initialized(ValueIndex.Id) Then
                Exit Sub
            End If

            If Not Comm.IsReadSucceeded Then
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                _Crnt.Unavailable(ValueIndex.Id) = Comm.IsNakResponse

                If Comm.IsNakResponse Then
                    If _Crnt.Initialized(ValueIndex.Id) Then
                        _Dialog.ShownOnce = True
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Exit Sub
                    Else
                        ' go on to later process
                    End If
                Else
                    If _Crnt.Initialized(ValueIndex.Id) Then
                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)
                        Exit Sub
                    Else
                        _Crnt.Retry += 1

                        If _Crnt.IsRetryFailed Then
                            _Dialog.Message = Stp.Defined.ShortMessage.InitializationFailure
                            EndCommProc(False)
                            Exit Sub
                        Else
                            _Stp.Enqueue(Protocol.ProcessIndex.ReadIdentification, False)
                            Exit Sub
                        End If
                    End If
                End If
            End If

            If _Dialog.ProcIndex = ProcIndex.Init Then
                If Not _Crnt.Initialized(ValueIndex.Id) Then
                    Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                    _Crnt.Initialized(ValueIndex.Id) = True

                    If Not Comm.IsNakResponse Then
                        _Crnt.Id.SetReadReceived(Comm.ReadReceived, False)
                    End If

                    If _Crnt.Completed Then
                        EndCommProc(True)
                    End If
                End If
            Else
                _Crnt.Initialized(ValueIndex.Id) = True
                _Crnt.Id.SetReadReceived(Comm.ReadReceived, False)
                EndCommProc(True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Ends the WriteInitEep procedure. Success ends it at once, and a NAK or other failure ends it
    ''' with a message.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N1.PumpIdentification)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex <> ProcIndex.WriteInitEep Then
                Exit Sub
            End If

            If Comm.IsWriteSucceeded Then
                EndCommProc(True)
            Else
                ' An aborted write returns without ending WriteInitEep, so the procedure and
                ' controls stay as they are.
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                If Comm.IsNakResponse Then
                    ' ShownOnce makes the parameterless UpdateMessage stop the blink timer after
                    ' its first toggle.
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

        End If

    End Sub

    ''' <summary>
    ''' A successful switch does not end the procedure. It queues the WriteForcedReboot step, and
    ''' the Reboot procedure stays open.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.DebugModeSwitch)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex <> ProcIndex.Reboot Then
                Exit Sub
            End If

            If Comm.IsWriteSucceeded Then
                _Stp.Enqueue(Protocol.ProcessIndex.WriteForcedReboot, True)
            Else
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                If Comm.IsNakResponse Then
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

        End If

    End Sub

    ''' <summary>
    ''' Second step of the Reboot procedure, after the debug mode switch. A successful write doesn't
    ''' call EndCommProc here, so only a NAK or a communication failure ends the procedure in this
    ''' handler.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.ForcedReboot)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex <> ProcIndex.Reboot Then
                Exit Sub
            End If

            If Not Comm.IsWriteSucceeded Then
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                If Comm.IsNakResponse Then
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

        End If

    End Sub

    ''' <summary>
    ''' One EEPROM direct reply serves both the DestSum0 and DestSum1 procedures. Replies during any
    ''' other procedure are ignored without a message.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.EepromDirect)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex = ProcIndex.DestSum0 OrElse _Dialog.ProcIndex = ProcIndex.DestSum1 Then
                If Comm.IsWriteSucceeded Then
                    EndCommProc(True)
                Else
                    If _Stp.IsAborted Then
                        Exit Sub
                    End If

                    If Comm.IsNakResponse Then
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
            End If

        End If

    End Sub

    ''' <summary>
    ''' Ends UpdateSum0. A good write is a success, a NAK gives the invalid-operation message, and
    ''' any other failure gives the communication-failure message.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N1.Checksum0)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex <> ProcIndex.UpdateSum0 Then
                Exit Sub
            End If

            If Comm.IsWriteSucceeded Then
                EndCommProc(True)
            Else
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                If Comm.IsNakResponse Then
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

        End If

    End Sub

    ''' <summary>
    ''' Same handling as Checksum0, but for the UpdateSum1 procedure.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N1.Checksum1)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex <> ProcIndex.UpdateSum1 Then
                Exit Sub
            End If

            If Comm.IsWriteSucceeded Then
                EndCommProc(True)
            Else
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                If Comm.IsNakResponse Then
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

        End If

    End Sub

    ''' <summary>
    ''' The SetTun and ResetTun procedures are both answered with the EEPROM image reply.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.EepromImage)

        If _Dialog.Activated Then

            If _Dialog.ProcIndex = ProcIndex.SetTun OrElse _Dialog.ProcIndex = ProcIndex.ResetTun Then
                If Comm.IsWriteSucceeded Then
                    EndCommProc(True)
                Else
                    If _Stp.IsAborted Then
                        Exit Sub
                    End If

                    If Comm.IsNakResponse Then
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
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enables or disables the controls that start procedures: the initial-value combo box and its
    ''' write button, every item of the options drop-down, and the Init button. Once the
    ''' communication is aborted they stay disabled even when Enabled is True.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)

        Dim StateEnabled As Boolean = (Enabled And Not _Stp.IsAborted)

        cboInit.Enabled = StateEnabled
        btnWriteInit.Enabled = StateEnabled

        For Each Obj As ToolStripItem In tsddbOpt.DropDownItems
            Obj.Enabled = StateEnabled
        Next

        tsbInit.Enabled = StateEnabled

    End Sub

    ''' <summary>
    ''' Maps each value to the group box that shows it. AutoSt covers every box in _gbxSt, and Id
    ''' also covers the initial-value group, so an unavailable identification disables the initial
    ''' write as well.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Index As ValueIndex, ByVal Enabled As Boolean)
        With Me
            Select Case Index
                Case ValueIndex.AutoMem
                    .gbxStep.Enabled = Enabled

                Case ValueIndex.AutoSt
                    For i As Integer = 0 To _gbxSt.Count - 1
                        _gbxSt(i).Enabled = Enabled
                    Next

                Case ValueIndex.Table
                    .gbxTable.Enabled = Enabled

                Case ValueIndex.Id
                    .gbxId.Enabled = Enabled
                    .gbxInit.Enabled = Enabled
            End Select
        End With
    End Sub

    ''' <summary>
    ''' A normal message stops any blinking and uses a transparent background. A failure uses
    ''' ColorFailureMessage and starts tmrMsg, whose ticks drive the parameterless overload.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, ByVal Optional IsFailed As Boolean = False)

        If Not IsFailed Then
            tmrMsg.Stop()
            With tsslMsg
                .BackColor = Color.Transparent
                .Text = Value
                .Visible = True
            End With
        Else
            With tsslMsg
                .BackColor = ColorFailureMessage
                .Text = Value
                .Visible = True
            End With
            tmrMsg.Start()
        End If

    End Sub

    ''' <summary>
    ''' Each call flips the message label's visibility, so repeated calls make a failure message
    ''' blink. When ShownOnce is set, the first call clears it and stops tmrMsg, so the label flips
    ''' only once.
    ''' </summary>
    Private Sub UpdateMessage()

        If _Dialog.Activated Then
            tsslMsg.Visible = Not tsslMsg.Visible

            If _Dialog.ShownOnce Then
                _Dialog.ShownOnce = False
                tmrMsg.Stop()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets the display of the values that a procedure is about to read, and re-enables their
    ''' group boxes. Init clears all four and also drops every tooltip set by the status bit
    ''' methods.
    ''' </summary>
    Private Sub ClearIndication(ByVal Index As ProcIndex)
        With Me
            Select Case Index
                Case ProcIndex.Init
                    SetObjectEnabled(ValueIndex.AutoMem, True)
                    SetObjectEnabled(ValueIndex.AutoSt, True)
                    SetObjectEnabled(ValueIndex.Table, True)
                    SetObjectEnabled(ValueIndex.Id, True)

                    For Each Obj As Label In ._lblStep
                        Obj.BackColor = Def.ColorState(-1)
                    Next

                    For i As Integer = 0 To ._lblSt.Length - 1
                        For Each Obj As Label In ._lblSt(i)
                            Obj.BackColor = Def.ColorState(-1)
                        Next
                    Next

                    ' The blank grid gets NumRaw empty rows at the base width, so it fills its
                    ' height (21 × 10 + 25 = 235) before any data is read.
                    With .dgvTable
                        .Width = Def.WidthBase

                        With .Rows
                            .Clear()
                            For i As Integer = 0 To Def.NumRaw - 1
                                .Add()
                            Next
                        End With

                        .ClearSelection()
                    End With

                    .cboInit.Items.Clear()
                    .lblIdMeas.Text = String.Empty
                    .lblIdRecog.Text = String.Empty
                    .lblIdEep.Text = String.Empty
                    .lblIdAmb.Text = String.Empty

                    ' Clears the tooltips that UpdateIndicationStatusBit and UpdateIndication set
                    ' on the group boxes and table cells.
                    .tipComm.RemoveAll()

                Case ProcIndex.ReadAutoMem
                    SetObjectEnabled(ValueIndex.AutoMem, True)

                    For Each Obj As Label In ._lblStep
                        Obj.BackColor = Def.ColorState(-1)
                    Next

                    ' The step group is made visible here. UpdateIndication for the memory
                    ' autotest also sets it visible before drawing or disabling it.
                    .gbxStep.Visible = True

                Case ProcIndex.ReadAutoSt
                    SetObjectEnabled(ValueIndex.AutoSt, True)

                    For i As Integer = 0 To ._lblSt.Length - 1
                        For Each Obj As Label In ._lblSt(i)
                            Obj.BackColor = Def.ColorState(-1)
                        Next
                    Next

                Case ProcIndex.ReadTable
                    SetObjectEnabled(ValueIndex.Table, True)

                    With .dgvTable
                        .Width = Def.WidthBase

                        With .Rows
                            .Clear()
                            For i As Integer = 0 To Def.NumRaw - 1
                                .Add()
                            Next
                        End With

                        .ClearSelection()
                    End With

                    ' The combo box items come from the table's center values, so they are cleared
                    ' together with the table.
                    .cboInit.Items.Clear()

                Case ProcIndex.ReadId
                    SetObjectEnabled(ValueIndex.Id, True)

                    .lblIdMeas.Text = String.Empty
                    .lblIdRecog.Text = String.Empty
                    .lblIdEep.Text = String.Empty
                    .lblIdAmb.Text = String.Empty
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Draws the step bits only when the AutoSt value is flagged unavailable. When AutoSt is
    ''' available the method returns at once and the step group is left as it is. When AutoMem is
    ''' unavailable too, the group is shown but disabled.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As Protocol.Char.MemoryAutotest)

        With _Crnt
            If Not .Unavailable(ValueIndex.AutoSt) Then Exit Sub

            If .Unavailable(ValueIndex.AutoMem) Then
                gbxStep.Visible = True
                SetObjectEnabled(ValueIndex.AutoMem, False)
                Exit Sub
            End If
        End With

        gbxStep.Visible = True
        SetObjectEnabled(ValueIndex.AutoMem, True)

        UpdateIndicationStatusBit(Value.Step)

    End Sub

    ''' <summary>
    ''' Draws every status word in order. Word i colours the labels in _lblSt(i) and sets the
    ''' tooltip of _gbxSt(i), so Value.Status must have no more entries than those lists.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As Protocol.N1.AutotestStatus89)

        If _Crnt.Unavailable(ValueIndex.AutoSt) Then
            SetObjectEnabled(ValueIndex.AutoSt, False)
        Else
            For i As Integer = 0 To Value.Status.Length - 1
                UpdateIndicationStatusBit(i, Value.Status(i))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the pump ID table and the initial-value combo box from the reply. Row i and combo
    ''' item i both come from Value.Info(i), so the combo index matches the table row.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As Protocol.N1.PumpIdTable)

        If _Crnt.Unavailable(ValueIndex.Table) Then
            SetObjectEnabled(ValueIndex.Table, False)
            Exit Sub
        End If

        ' Value.Num gives the row count. Value.Info must hold at least that many entries, and a
        ' count of zero leaves the table and combo box empty.
        Dim Num As Integer = System.Convert.ToInt32(Value.Num.Int32)

        With dgvTable
            Dim RowHeight As Integer

            .Rows.Clear()

            For i As Integer = 0 To Num - 1
                .Rows.Add()

                ' Column 0 numbers the rows from 1. Both tooltips are decoded from the signed
                ' center value, while the cells show the unsigned values.
                .Item(0, i).Value = (i + 1).ToString()
                .Item(1, i).Value = Value.Info(i).Center.Unsigned.ToString()
                .Item(1, i).ToolTipText = Stp.Defined.PumpIdResistor.Decode(Value.Info(i).Center.Int32, True)
                .Item(2, i).Value = Value.Info(i).LowerLimit.Unsigned.ToString()
                .Item(3, i).Value = Value.Info(i).UpperLimit.Unsigned.ToString()
                .Item(4, i).Value = Value.Info(i).Description
                .Item(4, i).ToolTipText = Stp.Defined.PumpIdResistor.DecodeModel(Value.Info(i).Center.Int32)
            Next

            ' For 4 rows, 21 × 4 + 25 = 109, which is within HeightBase (235), so the grid shrinks
            ' to 109 at width 304. For 12 rows, 277 exceeds 235, so the height is left alone and
            ' the width grows by the scroll bar width.
            RowHeight = Def.HeightRaw * Num + Def.HeightOffset
            If RowHeight > Def.HeightBase Then
                .Width = Def.WidthBase + Def.WidthSlider
            Else
                .Height = RowHeight
                .Width = Def.WidthBase
            End If
            .ClearSelection()
        End With

        With cboInit.Items
            .Clear()

            For i As Integer = 0 To Num - 1
                .Add(Value.Info(i).Center.Unsigned.ToString())
            Next
        End With

    End Sub

    ''' <summary>
    ''' Shows the measured, recognized, EEPROM and ambient values as unsigned numbers, or disables
    ''' the identification and initial-value groups when the device gave a NAK.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As Protocol.N1.PumpIdentification)

        If _Crnt.Unavailable(ValueIndex.Id) Then
            SetObjectEnabled(ValueIndex.Id, False)
            Exit Sub
        End If

        With Value
            lblIdMeas.Text = .Measured.Unsigned.ToString()
            lblIdRecog.Text = .Recognized.Unsigned.ToString()
            lblIdEep.Text = .Eeprom.Unsigned.ToString()
            lblIdAmb.Text = .Amb.Unsigned.ToString()
        End With

    End Sub

    ''' <summary>
    ''' Colours one step label for each bit of the word, from bit 0 upward, and then puts the word
    ''' on the step group's tooltip in hex, unsigned and binary form.
    ''' </summary>
    Private Sub UpdateIndicationStatusBit(ByVal Value As Item.Int16Item)

        For i As Integer = 0 To _lblStep.Count - 1
            ' For example, with the word 0x1001 and at least 13 labels, label 0 gets the normal
            ' colour, label 12 the warning colour, and every other label the off colour.
            If ((Value.Int32 >> i) And &H1) = 1 Then
                _lblStep(i).BackColor = Def.ColorStep(i)
            Else
                _lblStep(i).BackColor = Def.ColorStep(-1)
            End If
        Next

        With Value
            Dim sbTip As New StringBuilder

            ' The tooltip starts with the group's caption in brackets, so each tooltip names the
            ' group it belongs to.
            sbTip.AppendLine(String.Format("[{0}]", _gbxStep.Text))
            sbTip.AppendLine(.HexWith0x)
            sbTip.AppendLine(.Unsigned.ToString())
            sbTip.AppendLine(.BinWithSpace(-1))

            tipComm.SetToolTip(_gbxStep, sbTip.ToString())
        End With

    End Sub

    ''' <summary>
    ''' Colours the labels of status group Index from the bits of one status word, then sets that
    ''' group's tooltip. The on colour depends on the group: group 1 uses warning and every other
    ''' group uses failure.
    ''' </summary>
    Private Sub UpdateIndicationStatusBit(ByVal Index As Integer, ByVal Value As Item.Int16Item)

        With Value
            Dim ColorOn As Color = Def.ColorState(Index)
            Dim ColorOff As Color = Def.ColorState(-1)

            ' The label list, its count, the word and the two colours are passed to
            ' Obj.UpdateBitList.
            Obj.UpdateBitList(_lblSt(Index), _lblSt(Index).Count, Value.Int32, ColorOn, ColorOff)

            Dim sbTip As New StringBuilder

            sbTip.AppendLine(String.Format("[{0}]", _gbxSt(Index).Text))
            sbTip.AppendLine(.HexWith0x)
            sbTip.AppendLine(.Unsigned.ToString())
            sbTip.AppendLine(.BinWithSpace(-1))

            tipComm.SetToolTip(_gbxSt(Index), sbTip.ToString())
        End With

    End Sub

End Class

Partial Class frm89Autotest

    Partial Private Class Def

        Friend Shared ReadOnly Property NumInit() As Integer
            Get
                Return 3
            End Get
        End Property

        ''' <summary>
        ''' Colour for a status group. Index -1 gives the off colour and 1 the warning colour, and
        ''' every other index, 0 included, gives the failure colour.
        ''' </summary>
        Friend Shared ReadOnly Property ColorState(ByVal Index As Integer) As Color
            Get
                Select Case Index
                    Case -1
                        Return Stp.UI.Defined.ColorStateOff
                    Case 1
                        Return Stp.UI.Defined.ColorStateWarning(False)
                    Case Else
                        Return Stp.UI.Defined.ColorStateFailure(False)
                End Select
            End Get
        End Property

        ''' <summary>
        ''' An index of -1 gives the off colour. Bit 15 (Autotest Discontinue) gives the failure
        ''' colour, bit 12 (EEPROM Retry) the warning colour and every other step the normal colour.
        ''' </summary>
        Friend Shared ReadOnly Property ColorStep(ByVal Index As Integer) As Color
            Get
                Select Case Index
                    Case -1
                        Return Stp.UI.Defined.ColorStateOff
                    Case 15
                        Return Stp.UI.Defined.ColorStateFailure(False)
                    Case 12
                        Return Stp.UI.Defined.ColorStateWarning(False)
                    Case Else
                        Return Stp.UI.Defined.ColorStateNormal(False)
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Row height of the pump ID table, the same as the designer's row template.
        ''' </summary>
        Friend Shared ReadOnly Property HeightRaw() As Integer
            Get
                Return 21
            End Get
        End Property

        ''' <summary>
        ''' Rows shown without a scroll bar; the blank grid holds this many rows.
        ''' </summary>
        Friend Shared ReadOnly Property NumRaw() As Integer
            Get
                Return 10
            End Get
        End Property

        ''' <summary>
        ''' Height of the column header and the borders above and below the rows.
        ''' </summary>
        Friend Shared ReadOnly Property HeightOffset() As Integer
            Get
                Return 25
            End Get
        End Property

        ''' <summary>
        ''' 21 × 10 + 25 = 235. Tables taller than this get the scroll bar width added instead of a
        ''' new height.
        ''' </summary>
        Friend Shared ReadOnly Property HeightBase() As Integer
            Get
                Return HeightRaw * NumRaw + HeightOffset
            End Get
        End Property

        Friend Shared ReadOnly Property WidthNo() As Integer
            Get
                Return 36
            End Get
        End Property

        Friend Shared ReadOnly Property WidthValue() As Integer
            Get
                Return 60
            End Get
        End Property

        Friend Shared ReadOnly Property WidthDscrp() As Integer
            Get
                Return 85
            End Get
        End Property

        ''' <summary>
        ''' The sum of the column widths and the borders.
        ''' </summary>
        Friend Shared ReadOnly Property WidthBase() As Integer
            Get
                ' 36 + 60 × 3 + 85 + 3 = 304.
                Return WidthNo + WidthValue * 3 + WidthDscrp + 3
            End Get
        End Property

        ''' <summary>
        ''' Extra width for the vertical scroll bar once the rows pass HeightBase.
        ''' </summary>
        Friend Shared ReadOnly Property WidthSlider() As Integer
            Get
                Return SystemInformation.VerticalScrollBarWidth
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The procedures of this dialog; _Dialog.ProcIndex holds one of them, Null when none runs.
    ''' </summary>
    Private Enum ProcIndex As Integer
        Null = 0
        Init
        WriteInitEep
        ReadAutoMem
        ReadAutoSt
        ReadTable
        ReadId
        Reboot
        DestSum0
        DestSum1
        UpdateSum0
        UpdateSum1
        SetTun
        ResetTun
    End Enum

    ''' <summary>
    ''' The values read by Init; each indexes the Initialized and Unavailable flags of Values.
    ''' </summary>
    Private Enum ValueIndex As Integer
        AutoMem = 0
        AutoSt = 1
        Table = 2
        Id = 3
    End Enum

    ''' <summary>
    ''' The same slots as ValueIndex, named after the tables they fill.
    ''' </summary>
    Private Enum TableIndex As Integer
        AutoMem = ValueIndex.AutoMem
        AutoSt = ValueIndex.AutoSt
        Table = ValueIndex.Table
        Id = ValueIndex.Id
    End Enum

    ''' <summary>
    ''' Columns of the pump ID table, 0 to n-1 without gaps.
    ''' </summary>
    Private Enum HeaderIndex As Integer
        No = 0
        Center = 1
        Lower = 2
        Upper = 3
        Dscrp = 4
    End Enum

    ''' <summary>
    ''' Holds the latest reply for each of the four values read by Init, together with the flags
    ''' kept by the UI.Initialization base.
    ''' </summary>
    Private Class Values
        Inherits UI.Initialization

        Friend AutoMem As Protocol.Char.MemoryAutotest
        Friend AutoSt As Protocol.N1.AutotestStatus89
        Friend Table As Protocol.N1.PumpIdTable
        Friend Id As Protocol.N1.PumpIdentification

        Friend Sub New()
            ' The base is sized from the number of ValueIndex members (four), so every ValueIndex
            ' has a flag slot.
            MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)
            Me.Initialize()
        End Sub

        ''' <summary>
        ''' Resets the base flags and replaces all four replies with new empty objects. This is why
        ''' an unread or NAK value still has an object that can be drawn.
        ''' </summary>
        Friend Overloads Sub Initialize()
            MyBase.Initialize()

            Me.AutoMem = New Protocol.Char.MemoryAutotest
            Me.AutoSt = New Protocol.N1.AutotestStatus89
            Me.Table = New Protocol.N1.PumpIdTable
            Me.Id = New Protocol.N1.PumpIdentification
        End Sub
    End Class

End Class

' Takes the replies to reads and writes sent to the AMB handle and reflects them in the form's
' controls, messages and progress bar. Each read handler runs only while the dialog is active,
' unpaused and in Init or its own read step; on failure it shows a message or queues one retry
' through _Stp, and on success it marks its Initialized slot and stores the data in _Crnt. Once
' _Crnt.Completed is true, it calls EndCommProc. Each write handler checks for its own write step
' and resets _Dialog.ProcIndex to None. It then either shows a failure, re-enables the controls,
' or starts a read-back with PrepareComm. The UpdateIndication overloads copy _Crnt data into the
' spinner and label arrays, each with a tooltip showing the raw hex and signed values.
Imports Selronex.Stp

Partial Public Class frm89AmbControl
    Inherits System.Windows.Forms.Form

#Region "Method - Check Comm Read"

#Region "Method - Check Comm Read Specific Command"

    ''' <summary>
    ''' Handles a test-current read reply, which uses slot 4 of _Crnt.Initialized and
    ''' _Crnt.Unavailable. Before that slot is set, the reply belongs to the initial read of all
    ''' items. After it is set, the reply belongs to a user-requested re-read under
    ''' ProcIndex.ReadTestCrnt.
    ''' </summary>
    Private Sub CheckCommRead(Comm As Protocol.AmbHandle.TestCurrent)
        With Me
            ' A reply that arrives while the dialog is inactive or paused is dropped without any
            ' change to state or display.
            If ._Dialog.Activated AndAlso Not ._Dialog.Paused Then
                If ._Dialog.ProcIndex = ProcIndex.Init OrElse ._Dialog.ProcIndex = ProcIndex.ReadTestCrnt Then
                    'Return NAK
                    If Not Comm.IsReadSucceeded Then
                        ' A NAK only counts as a failure after the initial read. During the
                        ' initial read it skips this block and falls through, so the item is
                        ' marked Unavailable instead.
                        If Comm.IsNakResponse Then
                            If ._Crnt.Initialized(4) Then
                                ' ShownOnce makes the next parameterless UpdateMessage call stop
                                ' tmrMsg after a single toggle of the message label.
                                ._Dialog.ShownOnce = True

                                .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                                .SetObjectEnabled(True)

                                .Cursor = Cursors.Default
                                Return
                            End If
                        Else
                            ' A failed re-read is reported as a communication failure, and
                            ' controls are re-enabled with no retry. Retries are only spent during
                            ' the initial read.
                            If ._Crnt.Initialized(4) Then
                                .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                                .SetObjectEnabled(True)

                                .Cursor = Cursors.Default
                                Return
                            End If
                            ' _Crnt.Retry is a single counter on _Crnt, and IsRetryFailed decides
                            ' when the limit is reached.
                            ._Crnt.Retry += 1                 'Each initialize have one retry

                            If Not ._Crnt.IsRetryFailed Then
                                ' Queues the same read again and returns with Initialized(4) still
                                ' False, so the retried reply takes the initial-read path again.
                                _Stp.Enqueue(Protocol.ProcessIndex.ReadAmbHandleTestCurrent, False)
                                Return
                            Else
                                ' Once the retries are used up, the whole initialization ends as
                                ' failed through EndCommProc(False), not just this item.
                                .UpdateMessage(Defined.ShortMessage.InitializationFailure, True)
                                .EndCommProc(False)
                                Return
                            End If
                        End If
                    End If
                    ' Reached on a successful read, or on a NAK during the initial read.
                    If Not ._Crnt.Initialized(4) Then      'Default Initial Read
                        ' Updates the tspbProg progress once for each item whose initial read
                        ' finishes, whether it succeeded or was NAKed.
                        UI.Obj.UpdateProgressValue(.tspbProg, -1, -1, True)
                        ._Crnt.Initialized(4) = True

                        If Comm.IsNakResponse Then
                            ' A NAK here marks test current as Unavailable, so initialization
                            ' carries on without its data instead of failing.
                            ._Crnt.Unavailable(4) = True
                        Else
                            ._Crnt.TestCrnt.SetReadReceived(Comm.ReadReceived, False)
                        End If

                        'Default initial read only once
                        If ._Crnt.Completed Then
                            .EndCommProc(True)
                        End If
                    Else
                        ' A re-read stores the data and ends the procedure only when
                        ' _Crnt.Completed is true; otherwise the reply changes nothing.
                        If ._Crnt.Completed Then           'Default Update Read Received
                            ._Crnt.TestCrnt.SetReadReceived(Comm.ReadReceived, False)

                            .EndCommProc(True)
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow as the test-current handler, but it uses slot 5 for tuning position and stores
    ''' into _Crnt.TunPos. A retry queues ReadAmbHandleTuningPosition.
    ''' </summary>
    Private Sub CheckCommRead(Comm As Protocol.AmbHandle.TuningPosition)
        With Me
            If ._Dialog.Activated AndAlso Not ._Dialog.Paused Then
                If ._Dialog.ProcIndex = ProcIndex.Init OrElse ._Dialog.ProcIndex = ProcIndex.ReadTunPos Then
                    'Return NAK
                    If Not Comm.IsReadSucceeded Then
                        If Comm.IsNakResponse Then
                            If ._Crnt.Initialized(5) Then
                                ._Dialog.ShownOnce = True

                                .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                                .SetObjectEnabled(True)

                                .Cursor = Cursors.Default
                                Return
                            End If
                        Else
                            If ._Crnt.Initialized(5) Then
                                .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                                .SetObjectEnabled(True)

                                .Cursor = Cursors.Default
                                Return
                            End If
                            ._Crnt.Retry += 1                 'Each initialize have one retry

                            If Not ._Crnt.IsRetryFailed Then
                                _Stp.Enqueue(Protocol.ProcessIndex.ReadAmbHandleTuningPosition, False)
                                Return
                            Else
                                .UpdateMessage(Defined.ShortMessage.InitializationFailure, True)
                                .EndCommProc(False)
                                Return
                            End If
                        End If
                    End If
                    If Not ._Crnt.Initialized(5) Then      'Default Initial Read
                        UI.Obj.UpdateProgressValue(.tspbProg, -1, -1, True)
                        ._Crnt.Initialized(5) = True

                        If Comm.IsNakResponse Then
                            ._Crnt.Unavailable(5) = True
                        Else
                            ._Crnt.TunPos.SetReadReceived(Comm.ReadReceived, False)
                        End If

                        'Default initial read only once
                        If ._Crnt.Completed Then
                            .EndCommProc(True)
                        End If
                    Else
                        If ._Crnt.Completed Then           'Default Update Read Received
                            ._Crnt.TunPos.SetReadReceived(Comm.ReadReceived, False)

                            .EndCommProc(True)
                        End If
                    End If
                End If
            End If
        End With
    End Sub

#End Region

#Region "Method - Check Comm Read Specific Parameter"

    ''' <summary>
    ''' Same flow as the test-current handler, but it uses slot 2 for the tuning settings held in
    ''' EEPROM and stores into _Crnt.TunSetEep. A retry queues ReadEepromImage0.
    ''' </summary>
    Private Sub CheckCommRead(Comm As Protocol.N9.EepromImage)
        With Me
            If ._Dialog.Activated AndAlso Not ._Dialog.Paused Then
                If ._Dialog.ProcIndex = ProcIndex.Init OrElse ._Dialog.ProcIndex = ProcIndex.ReadTunSetEep Then
                    'Return NAK
                    If Not Comm.IsReadSucceeded Then
                        If Comm.IsNakResponse Then
                            If ._Crnt.Initialized(2) Then
                                ._Dialog.ShownOnce = True

                                .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                                .SetObjectEnabled(True)

                                .Cursor = Cursors.Default
                                Return
                            End If
                        Else
                            If ._Crnt.Initialized(2) Then
                                .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                                .SetObjectEnabled(True)

                                .Cursor = Cursors.Default
                                Return
                            End If
                            ._Crnt.Retry += 1                 'Each initialize have one retry

                            If Not ._Crnt.IsRetryFailed Then
                                _Stp.Enqueue(Protocol.ProcessIndex.ReadEepromImage0, False)
                                Return
                            Else
                                .UpdateMessage(Defined.ShortMessage.InitializationFailure, True)
                                .EndCommProc(False)
                                Return
                            End If
                        End If
                    End If
                    If Not ._Crnt.Initialized(2) Then      'Default Initial Read
                        UI.Obj.UpdateProgressValue(.tspbProg, -1, -1, True)
                        ._Crnt.Initialized(2) = True

                        If Comm.IsNakResponse Then
                            ._Crnt.Unavailable(2) = True
                        Else
                            ' Takes the 60 characters starting at index 10 of the raw reply, for
                            ' example characters 10 through 69 of a 70-character reply. Substring
                            ' throws if the reply is shorter than 70 characters.
                            ' Def.AmbTunSetStrings converts that slice before it is stored without
                            ' a checksum check.
                            ._Crnt.TunSetEep.SetReadReceivedWithoutChecksum(Def.AmbTunSetStrings(Comm.ReadReceived.Substring(10, 60)), False)
                        End If

                        'Default initial read only once
                        If ._Crnt.Completed Then
                            .EndCommProc(True)
                        End If
                    Else
                        If ._Crnt.Completed Then           'Default Update Read Received
                            ' Uses the same slice and conversion as the initial read, so both
                            ' paths store identical layouts.
                            ._Crnt.TunSetEep.SetReadReceivedWithoutChecksum(Def.AmbTunSetStrings(Comm.ReadReceived.Substring(10, 60)), False)

                            .EndCommProc(True)
                        End If
                    End If
                End If
            End If
        End With
    End Sub

#End Region

#End Region

#Region "Method - Check Comm Write"

#Region "Method - Check Comm Write Specific Command"

    ''' <summary>
    ''' Handles the reply to a write made under ProcIndex.WriteCmd, and finishes the operation in
    ''' both the success and failure cases.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As Protocol.AmbHandle.Position)
        With Me
            If ._Dialog.Activated AndAlso ._Dialog.ProcIndex = ProcIndex.WriteCmd Then
                ' Clearing ProcIndex before looking at the result means a second reply for this
                ' write fails the guard above and is ignored.
                ._Dialog.ProcIndex = ProcIndex.None             'Reset

                'Return NAK
                If Not Comm.IsWriteSucceeded Then
                    If Comm.IsNakResponse Then
                        ._Dialog.ShownOnce = True
                        .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                    Else
                        .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                    End If
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                Else
                    ' Passing Nothing with IsFailed left False stops tmrMsg and clears the message
                    ' text, removing any earlier failure message.
                    .UpdateMessage(Nothing)
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' A successful tuning-setting write does not re-enable controls. It chains to the next step,
    ''' and controls come back when that chain ends.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As Protocol.AmbHandle.TuningSetting)
        With Me
            If ._Dialog.Activated AndAlso ._Dialog.ProcIndex = ProcIndex.WriteTunSetAmb Then
                ._Dialog.ProcIndex = ProcIndex.None             'Reset

                'Return NAK
                If Not Comm.IsWriteSucceeded Then
                    If Comm.IsNakResponse Then
                        ._Dialog.ShownOnce = True
                        .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                    Else
                        .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                    End If
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                Else
                    ' With chkTunEep checked, the settings are also written to EEPROM. That
                    ' write's handler then reads back TunSetAmb, so both paths end with a
                    ' read-back of the AMB tuning settings.
                    If .chkTunEep.Checked Then
                        .PrepareComm(ProcIndex.WriteTunSetEep)
                    Else
                        .PrepareComm(ProcIndex.ReadTunSetAmb)
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Accepts a reply under any of the three test-box write steps: WriteTestBox, WriteTestBoxOn
    ''' and WriteTestBoxOff. All three are finished the same way.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As Protocol.AmbHandle.TestBox)
        With Me
            If ._Dialog.Activated Then
                If ._Dialog.ProcIndex = ProcIndex.WriteTestBox OrElse ._Dialog.ProcIndex = ProcIndex.WriteTestBoxOn OrElse ._Dialog.ProcIndex = ProcIndex.WriteTestBoxOff Then
                    ._Dialog.ProcIndex = ProcIndex.None         'Reset

                    'Return NAK
                    If Not Comm.IsWriteSucceeded Then
                        If Comm.IsNakResponse Then
                            ._Dialog.ShownOnce = True
                            .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                        Else
                            .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                        End If
                        .SetObjectEnabled(True)

                        .Cursor = Cursors.Default
                    Else
                        .UpdateMessage(Nothing)
                        .SetObjectEnabled(True)

                        .Cursor = Cursors.Default
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' On success, re-reads the test current with PrepareComm(ReadTestCrnt). That reply then goes
    ''' through the post-initialization branch of the test-current read handler.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As Protocol.AmbHandle.TestCurrent)
        With Me
            If ._Dialog.Activated AndAlso ._Dialog.ProcIndex = ProcIndex.WriteTestCrnt Then
                ._Dialog.ProcIndex = ProcIndex.None             'Reset

                'Return NAK
                If Not Comm.IsWriteSucceeded Then
                    If Comm.IsNakResponse Then
                        ._Dialog.ShownOnce = True
                        .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                    Else
                        .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                    End If
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                Else
                    .PrepareComm(ProcIndex.ReadTestCrnt)
                End If
            End If
        End With
    End Sub

#End Region

#Region "Method - Check Comm Write Specific Parameter"

    ''' <summary>
    ''' Handles the EEPROM write that is chained from a tuning-setting write when chkTunEep is
    ''' checked.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As Protocol.N9.EepromImage)
        With Me
            If ._Dialog.Activated AndAlso ._Dialog.ProcIndex = ProcIndex.WriteTunSetEep Then
                ._Dialog.ProcIndex = ProcIndex.None             'Reset

                'Return NAK
                If Not Comm.IsWriteSucceeded Then
                    If Comm.IsNakResponse Then
                        ._Dialog.ShownOnce = True
                        .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                    Else
                        .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                    End If
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                Else
                    ' Reads back the AMB tuning settings, not the EEPROM image.
                    .PrepareComm(ProcIndex.ReadTunSetAmb)
                End If
            End If
        End With
    End Sub

#End Region

#Region "Method - Check Comm Write Control"

    ''' <summary>
    ''' Levitate and delevitate replies both finish the operation directly, with no read-back.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As Protocol.N3.AmbLevitateCommand)
        With Me
            If ._Dialog.Activated AndAlso ._Dialog.ProcIndex = ProcIndex.WriteLev Then
                ._Dialog.ProcIndex = ProcIndex.None             'Reset

                'Return NAK
                If Not Comm.IsWriteSucceeded Then
                    If Comm.IsNakResponse Then
                        ._Dialog.ShownOnce = True
                        .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                    Else
                        .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                    End If
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                Else
                    .UpdateMessage(Nothing)   'Error correction
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Mirrors the levitate handler, but for ProcIndex.WriteDelev.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As Protocol.N3.AmbDelevitateCommand)
        With Me
            If ._Dialog.Activated AndAlso ._Dialog.ProcIndex = ProcIndex.WriteDelev Then
                ._Dialog.ProcIndex = ProcIndex.None             'Reset

                'Return NAK
                If Not Comm.IsWriteSucceeded Then
                    If Comm.IsNakResponse Then
                        ._Dialog.ShownOnce = True
                        .UpdateMessage(Defined.ShortMessage.InvalidOperation, True)
                    Else
                        .UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
                    End If
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                Else
                    .UpdateMessage(Nothing)   'Error correction
                    .SetObjectEnabled(True)

                    .Cursor = Cursors.Default
                End If
            End If
        End With
    End Sub

#End Region

#End Region

#Region "Method - Set Object Enabled/Visible"

    'Set Object Enabled
    Private Sub SetObjectEnabled(Enabled As Boolean)
        ' Enables or disables all six control groups together.
        With Me
            ' The = comparison binds before And, so this is (Enabled = True) And Not IsAborted.
            ' Once _Stp is aborted, passing True still disables every group.
            Dim enb As Boolean = Enabled = True And Not _Stp.IsAborted

            .gbxTun.Enabled = enb
            .gbxTestbox.Enabled = enb
            .pnlCommand.Enabled = enb
            .gbxTestCrnt.Enabled = enb
            .gbxAmbControl.Enabled = enb
            .gbxTunPos.Enabled = enb
        End With
    End Sub

    'Set Object Visible
    Private Sub SetObjectVisible(Index As MenuOptIndex, Visible As Boolean)
        With Me
            ' Index is used as a position in tsddbOpt's drop-down, so MenuOptIndex values must
            ' match the menu item order. DirectCast throws if the item at that position is not a
            ' ToolStripMenuItem.
            Dim tsi As ToolStripMenuItem = DirectCast(.tsddbOpt.DropDownItems(Index), ToolStripMenuItem)

            If Visible Then
                Select Case Index
                    Case MenuOptIndex.Cmd
                        tsi.Checked = True

                        .pnlCommand.Visible = True
                        ' Showing the command panel widens the form to 900. Hiding it restores
                        ' 735.
                        .Width = 900
                    Case MenuOptIndex.TestCrnt
                        tsi.Checked = True

                        .gbxTestCrnt.Visible = True
                    Case MenuOptIndex.TunPos
                        tsi.Checked = True

                        .gbxTunPos.Visible = True
                End Select
            Else
                ' Any MenuOptIndex other than Cmd, TestCrnt or TunPos falls through both Select
                ' blocks and changes nothing.
                Select Case Index
                    Case MenuOptIndex.Cmd
                        .Width = 735

                        .pnlCommand.Visible = False
                        tsi.Checked = False
                    Case MenuOptIndex.TestCrnt
                        .gbxTestCrnt.Visible = False
                        tsi.Checked = False
                    Case MenuOptIndex.TunPos
                        .gbxTunPos.Visible = False
                        tsi.Checked = False
                End Select
            End If
        End With
    End Sub

#End Region

#Region "Method - Update Message"

    'Update Message False
    Private Sub UpdateMessage()
        ' Each call while the dialog is active flips the message label's visibility, which makes
        ' it blink while tmrMsg is running.
        With Me
            If ._Dialog.Activated Then
                .tsslMsg.Visible = Not .tsslMsg.Visible

                ' With ShownOnce set, the flag is cleared and tmrMsg stops right after the toggle.
                ' A label that was visible is left hidden.
                If ._Dialog.ShownOnce Then
                    ._Dialog.ShownOnce = False
                    .tmrMsg.Stop()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows Value in the status label. Normal messages stop tmrMsg first, so a pending blink
    ''' cannot hide them. Failure messages get the failure colour and start tmrMsg.
    ''' </summary>
    Private Sub UpdateMessage(Value As String, Optional IsFailed As Boolean = False)
        With Me
            If Not IsFailed Then
                .tmrMsg.Stop()

                With .tsslMsg
                    .BackColor = Color.Transparent
                    .Text = Value
                    .Visible = True
                End With
            Else
                With .tsslMsg
                    .BackColor = UI.Defined.ColorFailureMessage
                    .Text = Value
                    .Visible = True
                End With

                .tmrMsg.Start()
            End If
        End With
    End Sub

#End Region

#Region "Method - Clear Indication"

    ''' <summary>
    ''' Blanks the controls that a read step will refill before that step's data arrives.
    ''' </summary>
    Private Sub ClearIndication(Index As ProcIndex)
        With Me
            Select Case Index
                Case ProcIndex.Init
                    ' Init removes every tooltip from tipComm, since each UpdateIndication
                    ' overload sets them again.
                    .tipComm.RemoveAll()
                Case ProcIndex.ReadTunSetAmb, ProcIndex.ReadTunSetEep
                    For Each nud In ._nudGain
                        nud.Text = String.Empty
                    Next

                    For Each nud In ._nudAdj
                        nud.Text = String.Empty
                    Next

                    For Each lbl In ._lblMr
                        lbl.Text = String.Empty
                    Next
                Case ProcIndex.ReadTestCrnt
                    For Each nud In ._nudCrntOffset
                        nud.Text = String.Empty
                    Next

                    For Each nud In ._nudCrntCmd
                        nud.Text = String.Empty
                    Next
                Case ProcIndex.ReadTunPos
                    For Each lbl In ._lblTunPosMin
                        lbl.Text = String.Empty
                    Next

                    For Each lbl In ._lblTunPosMax
                        lbl.Text = String.Empty
                    Next
                ' ReadScale and ReadTestBox have no displays to clear.
                Case ProcIndex.ReadScale
                Case ProcIndex.ReadTestBox
            End Select
        End With
    End Sub

#End Region

#Region "Method - Apply Full Scale Value"

    'Apply Full Scale Value (So less effort on UpdateIndication and Repetitive popo )
    Private Sub ApplyFullScaleValue()
        ' Hands the signed full-scale values held in _Crnt.Scale to each tuning, position and
        ' test-current object. It also bounds the current spinners, so it needs the Scale data in
        ' place first.
        With Me

            With ._Crnt
                'Tun Settting for Amb
                .TunSetAmb.SetFsvPositionRadial(.Scale.FsvPositionRadial.Signed)
                .TunSetAmb.SetFsvPositionAxial(.Scale.FsvPositionAxial.Signed)

                'Tun Setting for Eep
                .TunSetEep.SetFsvPositionRadial(.Scale.FsvPositionRadial.Signed)
                .TunSetEep.SetFsvPositionAxial(.Scale.FsvPositionAxial.Signed)

                'Tuning Position
                .TunPos.SetFsvPositionRadial(.Scale.FsvPositionRadial.Signed)
                .TunPos.SetFsvPositionAxial(.Scale.FsvPositionAxial.Signed)

                'Test Current
                .TestCrnt.SetFsvCurrent(.Scale.FsvCurrent.Signed)

                'Offset nud for Test Current
                Dim fsv As Decimal = Convert.ToDecimal(.Scale.FsvCurrent.Int32 / 1000)

                ' Offset and command spinners share the same symmetric bounds on every axis.
                For axs = 0 To Item.Amb.Defined.NumAxis - 1
                    With _nudCrntOffset(axs)
                        .Maximum = fsv
                        .Minimum = -fsv
                    End With

                    With _nudCrntCmd(axs)
                        .Maximum = fsv
                        .Minimum = -fsv
                    End With
                Next
            End With
        End With
    End Sub

#End Region

#Region "Method - Update Indication"

    Private Sub UpdateIndication(Value As Protocol.AmbHandle.TuningSetting)
        ' _IsAutoCancel stays True while the spinners are filled from device data, and is cleared
        ' at the end.
        _IsAutoCancel = True

        '-----------------------------------------
        With Me
            Dim value_string As String = String.Empty
            Dim sb As New Text.StringBuilder

            '
            '   Tun Gain (Axial and Radial) & tuning adjust
            '
            With Value
                For axs As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                    ' The percent is rounded to one decimal first, for example 12.345 becomes
                    ' "12.3", and the spinner takes that rounded value. A value outside the
                    ' spinner's Minimum/Maximum makes the Value setter throw; the catch then
                    ' leaves the text blank.
                    value_string = .Gain(axs).Percent.ToString("F1")

                    Try
                        _nudGain(axs).Value = Convert.ToDecimal(value_string)
                        _nudGain(axs).Text = value_string
                    Catch ex As Exception
                        _nudGain(axs).Text = String.Empty
                    End Try

                    ' Each tooltip has three lines: the raw value in hex, the raw signed value,
                    ' and the string shown in the control.
                    sb.Clear()
                    sb.AppendLine(.Gain(axs).HexWith0x)
                    sb.AppendLine(.Gain(axs).Signed.ToString)
                    sb.AppendLine(value_string)
                    tipComm.SetToolTip(_nudGain(axs), sb.ToString)
                Next

                For axs As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                    ' Adjust follows the same rounding, range fallback and tooltip format as Gain.
                    value_string = .Adjust(axs).Percent.ToString("F1")

                    Try
                        _nudAdj(axs).Value = Convert.ToDecimal(value_string)
                        _nudAdj(axs).Text = _nudAdj(axs).Value.ToString
                    Catch ex As Exception
                        _nudAdj(axs).Text = String.Empty
                    End Try

                    sb.Clear()
                    sb.AppendLine(.Adjust(axs).HexWith0x)
                    sb.AppendLine(.Adjust(axs).Signed.ToString)
                    sb.AppendLine(value_string)
                    tipComm.SetToolTip(_nudAdj(axs), sb.ToString)
                Next

                '
                '   Amb Movable Range
                '
                For axs As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                    ' Labels have no range limit, so no Try is needed. PadLeft(7) right-aligns the
                    ' text, for example "12.5" becomes "   12.5".
                    value_string = .MovableRange(axs).SignedFsvConverted.ToString("F1").PadLeft(7)
                    _lblMr(axs).Text = value_string

                    sb.Clear()
                    sb.AppendLine(.MovableRange(axs).HexWith0x)
                    sb.AppendLine(.MovableRange(axs).Signed.ToString)
                    sb.AppendLine(value_string)
                    tipComm.SetToolTip(_lblMr(axs), sb.ToString)
                Next
            End With
        End With

        '-----------------------------------------
        _IsAutoCancel = False
    End Sub

    ''' <summary>
    ''' Loops over the length of each array in Value rather than NumAxis. _nudCrntOffset and
    ''' _nudCrntCmd must therefore have at least that many elements.
    ''' </summary>
    Private Sub UpdateIndication(Value As Protocol.AmbHandle.TestCurrent)
        With Me
            Dim value_string As String = String.Empty
            Dim sb As New Text.StringBuilder

            '
            '   Amb Test Current Offset 
            '
            With Value
                For axs As Integer = 0 To .Offset.Length - 1
                    ' Divides by 1000 to match the spinner bounds from ApplyFullScaleValue, then
                    ' rounds to two decimals. For example, 1234.5 becomes 1.2345, shown as "1.23".
                    value_string = (.Offset(axs).SignedFsvConverted / 1000).ToString("F2")

                    Try
                        _nudCrntOffset(axs).Value = Convert.ToDecimal(value_string)
                        _nudCrntOffset(axs).Text = _nudCrntOffset(axs).Value.ToString
                    Catch ex As Exception
                        _nudCrntOffset(axs).Text = String.Empty
                    End Try

                    sb.Clear()
                    sb.AppendLine(.Offset(axs).HexWith0x)
                    sb.AppendLine(.Offset(axs).Signed.ToString)
                    sb.AppendLine(value_string)
                    tipComm.SetToolTip(_nudCrntOffset(axs), sb.ToString)
                Next

                '
                '   Amb Test Current Command 
                '
                For axs As Integer = 0 To .Command.Length - 1
                    ' Command uses the same scaling, range fallback and tooltip format as Offset.
                    value_string = (.Command(axs).SignedFsvConverted / 1000).ToString("F2")

                    Try
                        _nudCrntCmd(axs).Value = Convert.ToDecimal(value_string)
                        _nudCrntCmd(axs).Text = _nudCrntCmd(axs).Value.ToString
                    Catch ex As Exception
                        _nudCrntCmd(axs).Text = String.Empty
                    End Try

                    sb.Clear()
                    sb.AppendLine(.Command(axs).HexWith0x)
                    sb.AppendLine(.Command(axs).Signed.ToString)
                    sb.AppendLine(value_string)
                    tipComm.SetToolTip(_nudCrntCmd(axs), sb.ToString)
                Next
            End With
        End With
    End Sub

    ''' <summary>
    ''' Test-box data has no display, so this overload leaves everything unchanged.
    ''' </summary>
    Private Sub UpdateIndication(Value As Protocol.AmbHandle.TestBox)
    End Sub

    ''' <summary>
    ''' Always loops over five axes, 0 to 4. The min, max and movable-range label arrays each need
    ''' at least five elements.
    ''' </summary>
    Private Sub UpdateIndication(Value As Protocol.AmbHandle.TuningPosition)
        With Me
            Dim value_string As String = String.Empty
            Dim sb As New Text.StringBuilder

            '
            '   Tuning Position 
            '
            With Value
                For axs As Integer = 0 To 4
                    ' These tooltips carry only hex and signed lines, not the displayed string.
                    value_string = .Minimum(axs).SignedFsvConverted.ToString("F1")
                    _lblTunPosMin(axs).Text = value_string

                    sb.Clear()
                    sb.AppendLine(.Minimum(axs).HexWith0x)
                    sb.AppendLine(.Minimum(axs).Signed.ToString)
                    tipComm.SetToolTip(_lblTunPosMin(axs), sb.ToString)

                    value_string = .Maximum(axs).SignedFsvConverted.ToString("F1")
                    _lblTunPosMax(axs).Text = value_string

                    sb.Clear()
                    sb.AppendLine(.Maximum(axs).HexWith0x)
                    sb.AppendLine(.Maximum(axs).Signed.ToString)
                    tipComm.SetToolTip(_lblTunPosMax(axs), sb.ToString)

                    value_string = .MovableRange(axs).SignedFsvConverted.ToString("F1")
                    _lblTunPosMr(axs).Text = value_string

                    sb.Clear()
                    sb.AppendLine(.MovableRange(axs).HexWith0x)
                    sb.AppendLine(.MovableRange(axs).Signed.ToString)
                    tipComm.SetToolTip(_lblTunPosMr(axs), sb.ToString)
                Next
            End With
        End With
    End Sub

#End Region

#Region "Method - Update Gain"

    ''' <summary>
    ''' Spreads one tuning choice over all gain spinners. The first NumAxis-1 axes take the value
    ''' selected in cboTunCtrl, and index 4 takes that value scaled by nudTunCtrl as a percentage.
    ''' </summary>
    Private Sub UpdateGain()
        With Me
            ' Without a selection there is no gain value, so nothing changes.
            If .cboTunCtrl.SelectedIndex = -1 Then Return

            Dim val As Double = 0
            Dim val_dbl As Double

            ' The value goes through a string round trip. ToString and TryParse both use the
            ' current culture, so the parse succeeds for a normal spinner value.
            If Double.TryParse(.nudTunCtrl.Value.ToString, val) Then
                'Update Axis Gain 1,2,3,4
                val_dbl = Convert.ToDouble(.cboTunCtrl.SelectedValue)

                ._IsAutoCancel = True
                ' Covers indices 0 to NumAxis-2. Only these assignments run with _IsAutoCancel
                ' set; index 4 is set after the flag is cleared.
                For i = 0 To Item.Amb.Defined.NumAxis - 2
                    ._nudGain(i).Value = Convert.ToDecimal(val_dbl)
                    ._nudGain(i).Text = val_dbl.ToString("F1")
                Next
                ._IsAutoCancel = False

                'Update Axis Gain 5 (Total Net)
                val_dbl = (val * val_dbl) / 100
                ._nudGain(4).Value = Convert.ToDecimal(val_dbl)
                ._nudGain(4).Text = val_dbl.ToString("F1")
            End If
        End With
    End Sub

#End Region

#Region "Method - Apply Increment"

    ''' <summary>
    ''' Sets the step size of every gain, adjust and tuning-control spinner, and checks the matching
    ''' item in the TunSet submenu.
    ''' </summary>
    Private Sub ApplyTuningSettingIncrement(Index As MenuOptTunIndex)
        With Me
            '
            '   Update Opt Tun 
            '
            Dim tsddbOptTun As ToolStripMenuItem = DirectCast(.tsddbOpt.DropDownItems(MenuOptIndex.TunSet), ToolStripMenuItem)
            Dim itm_cnt As Integer = tsddbOptTun.DropDownItems.Count

            For itm_idx = 0 To itm_cnt - 1
                ' Checks only the submenu item whose position equals Index and unchecks the rest.
                ' MenuOptTunIndex order must therefore match the submenu order.
                DirectCast(tsddbOptTun.DropDownItems(itm_idx), ToolStripMenuItem).Checked = (itm_idx = Index)
            Next

            '
            '   Update increment
            '
            Dim inc As Decimal = 0

            ' x10 gives a step of 10 and x0p1 gives 0.1. Any other index gives 1.
            Select Case Index
                Case MenuOptTunIndex.x10
                    inc = 10
                Case MenuOptTunIndex.x0p1
                    inc = 0.1D
                Case Else
                    inc = 1
            End Select

            For axs = 0 To Item.Amb.Defined.NumAxis - 1
                ._nudGain(axs).Increment = inc
                ._nudAdj(axs).Increment = inc
            Next

            .nudTunCtrl.Increment = inc
        End With
    End Sub

#End Region

End Class

' Handles device replies for the inspection form and drives each communication procedure forward
' from them. Every CheckCommRead and CheckCommWrite overload acts only while _Dialog is active and
' the current ProcIndex matches, or, for run info, _Crnt.TestIndex matches. It then stores the
' data in _Crnt, retries through PrepareComm, chains the next request, or closes the procedure
' with EndCommProc. The reads share the _Crnt.Initialized, _Crnt.Unavailable and _Crnt.Retry
' state: slot 0 holds the service version, slot 9 tuning and slot 10 run info, while EEPROM reads
' use _Crnt.EepImgIndex. Multi-step EEPROM transfers count their steps in _Dialog.ProcCount.
' ClearIndication and UpdateIndication move the results into the grids and labels, and
' UpdateMessage shows status text.
Imports Selronex.Stp

Partial Public Class frm89Inspection
    Inherits System.Windows.Forms.Form

#Region "Communication"
    ''' <summary>
    ''' Updates the message in the status strip
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)
        ' Success messages stop tmrMsg and only failure messages start it, so the timer runs only
        ' while a failure message is on screen.
        If (Not IsFailed) Then
            tmrMsg.Stop()
            With tsslMsg
                .BackColor = Color.Transparent
                .Text = Value
                .Visible = True
            End With
        Else
            With tsslMsg
                ' A failure message uses the failure color, and a success message resets the color
                ' to transparent, so the color always matches the latest message.
                .BackColor = UI.Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With
            tmrMsg.Start()
        End If
    End Sub

    ''' <summary>
    ''' Checks if the communication is completed
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.Char.VersionService)
        ' The version reply is used only during VerTest and only until slot 0 is marked
        ' initialized. Replies that arrive after that are ignored.
        If _Dialog.Activated Then
            If _Dialog.ProcIndex = ProcIndex.VerTest AndAlso Not _Crnt.Initialized(0) Then
                If Not Comm.IsReadSucceeded Then
                    ' On an abort the method returns before the reply counts as a failure, so slot
                    ' 0 stays uninitialized, Retry is unchanged and the procedure is left open.
                    If _Stp.IsAborted Then
                        Return
                    End If
                    ' Unavailable(0) records whether the device refused the request. A NAK on this
                    ' first read is not retried: it continues into the completion steps below.
                    _Crnt.Unavailable(0) = Comm.IsNakResponse
                    If Comm.IsNakResponse Then
                        If _Crnt.Initialized(0) Then
                            _Dialog.ShownOnce = True
                            _Dialog.Message = Defined.ShortMessage.InvalidOperation
                            EndCommProc(False)
                            Return
                        End If
                    Else
                        If _Crnt.Initialized(0) Then
                            _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                            EndCommProc(False)
                        Else
                            ' A non-NAK failure, such as no answer, re-sends ReadVerServ until
                            ' _Crnt.IsRetryFailed reports the limit. Retry is the one counter on
                            ' _Crnt that every read overload in this file increments.
                            _Crnt.Retry += 1
                            If Not _Crnt.IsRetryFailed Then
                                ' If PrepareComm cannot set up the repeat request, the procedure
                                ' ends at once with InvalidProtocol instead of waiting for a
                                ' reply.
                                If Not PrepareComm(ProcIndex.ReadVerServ, False) Then
                                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                                    EndCommProc(False)
                                End If
                            Else
                                _Dialog.Message = Defined.ShortMessage.InitializationFailure
                                EndCommProc(False)
                            End If
                        End If
                        ' This Return keeps a failed, non-NAK reply out of the completion steps
                        ' below.
                        Return
                    End If
                End If

                ' On the Init path each reply advances the progress bar one step, and a NAK keeps
                ' the earlier VerServ contents.
                If _Dialog.ProcIndex = ProcIndex.Init Then
                    If Not _Crnt.Initialized(0) Then
                        ' Update progress value
                        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                        'Communication is completed
                        _Crnt.Initialized(0) = True
                        If Not Comm.IsNakResponse Then
                            _Crnt.VerServ.SetReadReceived(Comm.ReadReceived, False)
                        End If
                        ' _Crnt.Completed decides when every read of the procedure is in.
                        ' EndCommProc(True) runs only then, so the last reply to arrive closes the
                        ' procedure.
                        If _Crnt.Completed Then
                            EndCommProc(True)
                        End If
                    End If
                Else
                    'Communication is completed
                    _Crnt.Initialized(0) = True
                    ' Outside Init the received data is stored without a NAK check, including a
                    ' NAK reply that fell through from the failure branch above.
                    _Crnt.VerServ.SetReadReceived(Comm.ReadReceived, False)
                    If _Crnt.Completed Then
                        EndCommProc(True)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' One handler serves several EEPROM reads. _Crnt.EepImgIndex tells which image a reply belongs
    ''' to, and it is also the index into Initialized and Unavailable.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N9.EepromImage)
        If _Dialog.Activated Then
            If _Dialog.ProcIndex = ProcIndex.VerTest OrElse _
                _Dialog.ProcIndex = ProcIndex.ReadEepId OrElse _
                _Dialog.ProcIndex = ProcIndex.InitEep Then

                If Not _Crnt.Initialized(_Crnt.EepImgIndex) Then
                    If Not Comm.IsReadSucceeded Then
                        ' As with the other reads, an abort returns before the failure is recorded
                        ' or retried.
                        If _Stp.IsAborted Then
                            Return
                        End If
                        _Crnt.Unavailable(_Crnt.EepImgIndex) = Comm.IsNakResponse
                        If Comm.IsNakResponse Then
                            If _Crnt.Initialized(_Crnt.EepImgIndex) Then
                                _Dialog.ShownOnce = True
                                _Dialog.Message = Defined.ShortMessage.InvalidOperation
                                EndCommProc(False)
                                Return
                            End If
                        Else
                            If _Crnt.Initialized(_Crnt.EepImgIndex) Then
                                _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                                EndCommProc(False)
                            Else
                                _Crnt.Retry += 1
                                If Not _Crnt.IsRetryFailed Then
                                    ' A retry re-requests the same image: EepVer goes back through
                                    ' ReadVerEep and EepImgId through ReadEepId.
                                    Select Case _Crnt.EepImgIndex
                                        Case ValueIndex.EepVer
                                            If Not PrepareComm(ProcIndex.ReadVerEep, False) Then
                                                _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                                                EndCommProc(False)
                                            End If
                                        Case ValueIndex.EepImgId
                                            If Not PrepareComm(ProcIndex.ReadEepId, False) Then
                                                _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                                                EndCommProc(False)
                                            End If
                                    End Select
                                Else
                                    _Dialog.Message = Defined.ShortMessage.InitializationFailure
                                    EndCommProc(False)
                                End If
                            End If
                            Return
                        End If
                    End If

                    ' On the Init path a NAK still marks the image initialized and advances the
                    ' progress bar, but stores no data.
                    If _Dialog.ProcIndex = ProcIndex.Init Then

                        If Not _Crnt.Initialized(_Crnt.EepImgIndex) Then
                            ' Update progress value
                            UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                            'Communication is completed
                            _Crnt.Initialized(_Crnt.EepImgIndex) = True
                            If Not Comm.IsNakResponse Then
                                Select Case _Crnt.EepImgIndex
                                    Case ValueIndex.EepVer
                                        _Crnt.EepVer.SetReadReceived(Comm.ReadReceived, False)
                                    Case ValueIndex.EepImgId
                                        _Crnt.EepId.SetReadReceived(Comm.ReadReceived, False)
                                    Case Else
                                        ' An image index outside EepVer and EepImgId returns
                                        ' before the Completed check, so this reply does not close
                                        ' the procedure.
                                        Return
                                End Select
                            End If
                            If _Crnt.Completed Then
                                EndCommProc(True)
                            End If
                        End If
                    Else
                        'Communication is completed
                        _Crnt.Initialized(_Crnt.EepImgIndex) = True

                        ' Outside Init the data is stored according to the image index, without a
                        ' NAK check.
                        Select Case _Crnt.EepImgIndex
                            Case ValueIndex.EepVer
                                _Crnt.EepVer.SetReadReceived(Comm.ReadReceived, False)

                            Case ValueIndex.EepImgId
                                _Crnt.EepId.SetReadReceived(Comm.ReadReceived, False)

                                'Eep0 - Eep5
                            Case ValueIndex.Eep0, ValueIndex.Eep1, ValueIndex.Eep2, ValueIndex.Eep3, ValueIndex.Eep4, ValueIndex.Eep5
                                ' Update progress value
                                UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                                ' The chunk is stored at EepRead(ProcCount), and then ProcCount is
                                ' advanced. For example, with ProcCount = 2 this reply fills
                                ' EepRead(2), and the next chunk's reply goes to EepRead(3).
                                _Crnt.EepRead(_Dialog.ProcCount) = Comm.ReadData

                                ' Start to read content of eeprom
                                _Dialog.ProcCount += 1
                                ' Eep5 is the last of the six chunks, so after it the procedure
                                ' moves on to InitEep. Every earlier chunk requests ReadEepAll
                                ' again for the next one.
                                If _Crnt.EepImgIndex = ValueIndex.Eep5 Then
                                    If Not PrepareComm(ProcIndex.InitEep, False) Then
                                        EndCommProc(False)
                                        Return
                                    End If
                                Else
                                    If Not PrepareComm(ProcIndex.ReadEepAll, False) Then
                                        EndCommProc(False)
                                        Return
                                    End If
                                End If
                                ' Chunk replies return here without checking _Crnt.Completed. In
                                ' this method, only the EepVer and EepImgId cases can reach
                                ' EndCommProc(True).
                                Return

                            Case Else
                                Return

                        End Select

                        If _Crnt.Completed Then
                            EndCommProc(True)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the version read, but for the tuning parameters in slot 9, which are stored
    ''' in _Crnt.Tun.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N3.AmbTuningParameter)
        If _Dialog.Activated Then
            ' Replies count only during ReadTunPrm and only until slot 9 is marked initialized.
            If _Dialog.ProcIndex = ProcIndex.ReadTunPrm AndAlso Not _Crnt.Initialized(9) Then
                If Not Comm.IsReadSucceeded Then
                    If _Stp.IsAborted Then
                        Return
                    End If
                    _Crnt.Unavailable(9) = Comm.IsNakResponse
                    If Comm.IsNakResponse Then
                        If _Crnt.Initialized(9) Then
                            _Dialog.ShownOnce = True
                            _Dialog.Message = Defined.ShortMessage.InvalidOperation
                            EndCommProc(False)
                            Return
                        End If
                    Else
                        If _Crnt.Initialized(9) Then
                            _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                            EndCommProc(False)
                        Else
                            ' A non-NAK failure re-sends ReadTunPrm until the shared retry limit
                            ' is reached. After that the procedure ends with
                            ' InitializationFailure.
                            _Crnt.Retry += 1
                            If Not _Crnt.IsRetryFailed Then
                                If Not PrepareComm(ProcIndex.ReadTunPrm, False) Then
                                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                                    EndCommProc(False)
                                End If
                            Else
                                _Dialog.Message = Defined.ShortMessage.InitializationFailure
                                EndCommProc(False)
                            End If
                        End If
                        Return
                    End If
                End If

                ' On the Init path a NAK marks slot 9 initialized but leaves _Crnt.Tun unchanged.
                ' Otherwise the data is stored without a NAK check.
                If _Dialog.ProcIndex = ProcIndex.Init Then
                    If Not _Crnt.Initialized(9) Then
                        ' Update progress value
                        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                        'Communication is completed
                        _Crnt.Initialized(9) = True
                        If Not Comm.IsNakResponse Then
                            _Crnt.Tun.SetReadReceived(Comm.ReadReceived, False)
                        End If
                        If _Crnt.Completed Then
                            EndCommProc(True)
                        End If
                    End If
                Else
                    'Communication is completed
                    _Crnt.Initialized(9) = True
                    _Crnt.Tun.SetReadReceived(Comm.ReadReceived, False)
                    If _Crnt.Completed Then
                        EndCommProc(True)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A successful service-key read immediately starts WriteServKey, so the read and the write
    ''' form one procedure. EndCommProc(True) then comes from the ServiceKey write handler.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N9.ServiceKey)
        If _Dialog.Activated AndAlso _Dialog.ProcIndex = ProcIndex.ReadServKey Then
            If Not Comm.IsReadSucceeded Then
                If _Stp.IsAborted Then
                    Return
                End If
                ' Unlike the initialization reads, a NAK here ends the procedure at once with
                ' InvalidOperation.
                If Comm.IsNakResponse Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                Else
                    ' Other failures retry ReadServKey. Once IsRetryFailed reports the limit, the
                    ' procedure ends with CommunicationFailure rather than InitializationFailure.
                    _Crnt.Retry += 1
                    If _Crnt.IsRetryFailed Then
                        _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                    Else
                        If Not PrepareComm(ProcIndex.ReadServKey, False) Then
                            _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                        Else
                            ' A repeat request that was set up returns to wait for its reply.
                            ' Every other failure path falls through to EndCommProc(False).
                            Return
                        End If
                    End If
                End If
                EndCommProc(False)
            Else
                ' If the write request cannot be prepared, the procedure ends unsuccessfully
                ' without a new message being set here.
                If Not PrepareComm(ProcIndex.WriteServKey, True) Then
                    EndCommProc(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Run-info replies are gated by _Crnt.TestIndex being 3 or 4, not by ProcIndex, and they use
    ''' slot 10.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.RunInfo89)
        If _Dialog.Activated AndAlso (_Crnt.TestIndex = 3 OrElse _Crnt.TestIndex = 4) Then
            If Not Comm.IsReadSucceeded Then ' Read is failed
                If _Stp.IsAborted Then
                    Return
                End If
                ' Unavailable(10) is overwritten on every failed reply, so it reflects the most
                ' recent failure.
                _Crnt.Unavailable(10) = Comm.IsNakResponse
                If Comm.IsNakResponse Then
                    If _Crnt.Initialized(10) Then
                        _Dialog.ShownOnce = True
                        _Dialog.Message = Defined.ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Return
                    End If
                Else
                    If _Crnt.Initialized(10) Then
                        _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)
                    Else
                        ' A non-NAK failure only counts toward the retry limit, and no new request
                        ' is prepared here. The procedure ends only once IsRetryFailed reports the
                        ' limit, and a failure after slot 10 is initialized ends it at once.
                        _Crnt.Retry += 1
                        If _Crnt.IsRetryFailed Then
                            _Dialog.Message = Defined.ShortMessage.InitializationFailure
                            EndCommProc(False)
                        End If
                    End If
                    Return
                End If
            End If

            ' The first successful reply only marks slot 10 initialized and stores the data unless
            ' it was a NAK; nothing on screen changes. Each later reply stores the data, refreshes
            ' the display through UpdateIndication and calls UpdateCommCycle(True).
            If Not _Crnt.Initialized(10) Then
                ' Communication is completed
                _Crnt.Initialized(10) = True
                If Not Comm.IsNakResponse Then
                    ' Read received
                    _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
                End If
            Else
                ' Communication is completed
                _Crnt.Initialized(10) = True
                _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
                UpdateIndication(_Crnt.RunInfo)
                UpdateCommCycle(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler covers the single writes WriteEepId and WriteEepClr and the chunked write
    ''' WriteEepAll.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.EepromImage)
        If _Dialog.Activated AndAlso (_Dialog.ProcIndex = ProcIndex.WriteEepId OrElse _
            _Dialog.ProcIndex = ProcIndex.WriteEepClr OrElse _
            _Dialog.ProcIndex = ProcIndex.WriteEepAll) Then

            ' Write failures are never retried: a NAK ends the procedure with InvalidOperation,
            ' and any other failure with CommunicationFailure.
            If Not Comm.IsWriteSucceeded Then
                If _Stp.IsAborted Then
                    Return
                End If
                If Comm.IsNakResponse Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                Else
                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                End If

                EndCommProc(False)

            Else

                Select Case _Dialog.ProcIndex
                    Case ProcIndex.WriteEepAll
                        ' Update progress value
                        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                        ' Start to write to eeprom
                        _Dialog.ProcCount += 1
                        ' ProcCount counts the chunk writes acknowledged so far. While it is below
                        ' 6, the next WriteEepAll is sent after waiting WaitTime256BytesWrite, and
                        ' the acknowledgment that brings it to 6 falls through to
                        ' EndCommProc(True). Starting from 0, that makes six chunk writes in all.
                        If _Dialog.ProcCount < 6 Then
                            Dim Wait = _Dialog.Wait(Eeprom.Defined.WaitTime256BytesWrite)
                            ' If _Dialog.Wait returns False, the method returns without sending
                            ' the next chunk and without ending the procedure.
                            If Wait Then
                            Else
                                Return
                            End If
                            ' If the next chunk cannot be prepared, the procedure ends
                            ' unsuccessfully, with whatever message _Dialog already holds.
                            If Not PrepareComm(ProcIndex.WriteEepAll, False) Then
                                EndCommProc(False)
                            End If
                            Return
                        End If
                    ' WriteEepId and WriteEepClr complete on their first acknowledgment.
                    Case ProcIndex.WriteEepId
                    Case ProcIndex.WriteEepClr
                End Select
                EndCommProc(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A single write: the first acknowledgment ends WriteTunCmd successfully, and a failure ends
    ''' it without any retry.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N3.AmbTuningCommand)
        If _Dialog.Activated AndAlso _Dialog.ProcIndex = ProcIndex.WriteTunCmd Then
            If Not Comm.IsWriteSucceeded Then
                If _Stp.IsAborted Then
                    Return
                End If
                If Comm.IsNakResponse Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                Else
                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                End If

                EndCommProc(False)

            Else 'Write succeed
                EndCommProc(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This write is the second half of the service-key procedure started by the ServiceKey read
    ''' handler. Its acknowledgment closes the procedure.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.ServiceKey)
        If _Dialog.Activated AndAlso _Dialog.ProcIndex = ProcIndex.WriteServKey Then
            If Not Comm.IsWriteSucceeded Then
                If _Stp.IsAborted Then
                    Return
                End If
                If Comm.IsNakResponse Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                Else
                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                End If

                EndCommProc(False)

            Else 'Write succeed
                EndCommProc(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A single write for the remote output test, handled with the same no-retry rule as the other
    ''' writes.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.RemoteOutputTest)
        If _Dialog.Activated AndAlso _Dialog.ProcIndex = ProcIndex.WriteRemOut Then
            If Not Comm.IsWriteSucceeded Then
                If _Stp.IsAborted Then
                    Return
                End If
                If Comm.IsNakResponse Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                Else
                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                End If

                EndCommProc(False)

            Else 'Write succeed
                EndCommProc(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A single write for the LED output test, handled with the same no-retry rule as the other
    ''' writes.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.LedOutputTest)
        If _Dialog.Activated AndAlso _Dialog.ProcIndex = ProcIndex.WriteLedOut Then
            If Not Comm.IsWriteSucceeded Then
                If _Stp.IsAborted Then
                    Return
                End If
                If Comm.IsNakResponse Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                Else
                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                End If

                EndCommProc(False)

            Else 'Write succeed
                EndCommProc(True)
            End If
        End If
    End Sub
#End Region

#Region "Indication"
    ''' <summary>
    ''' Clears the indication
    ''' </summary>
    Private Sub ClearIndication(ByVal Index As ProcIndex)
        Select Case Index
            ' Init clears every area by calling this method again for the five per-test cases.
            Case ProcIndex.Init
                ClearIndication(ProcIndex.VerTest)
                ClearIndication(ProcIndex.ReadEepId)
                ClearIndication(ProcIndex.ReadTunPrm)
                ClearIndication(ProcIndex.InputTest)
                ClearIndication(ProcIndex.OutputTest)

            Case ProcIndex.VerTest
                With dgvVer
                    ' Only the value column, column 1, is emptied; column 0 is left as it is.
                    For i = 0 To .RowCount - 1
                        .Item(1, i).Value = Nothing
                    Next
                End With

                dgvVer.ClearSelection()

            Case ProcIndex.ReadEepId
                ' The three labels are emptied with String.Empty instead of being hidden.
                lblInitCrntModel.Text = String.Empty
                lblInitCrntPump.Text = String.Empty
                lblInitCrntCtrl.Text = String.Empty

            Case ProcIndex.ReadTunPrm
                With dgvTun
                    ' Columns 1 to 3 hold gain, adjust and movable range, matching the columns
                    ' that the tuning UpdateIndication fills.
                    For i = 0 To .RowCount - 1
                        .Item(1, i).Value = Nothing
                        .Item(2, i).Value = Nothing
                        .Item(3, i).Value = Nothing
                    Next
                End With

                dgvTun.ClearSelection()

            Case ProcIndex.InputTest
                With dgvRemIn
                    For i = 0 To .RowCount - 1
                        ' Input rows are reset by painting columns 2 and 3 in the off color,
                        ' because these cells show state by color rather than by value.
                        .Item(2, i).Style.BackColor = UI.Defined.ColorStateOff
                        .Item(3, i).Style.BackColor = UI.Defined.ColorStateOff
                    Next
                End With

                dgvRemIn.ClearSelection()
                ' Each input grid's tooltip on its item label is cleared together with the grid.
                tipComm.SetToolTip(lblItemRemIn, String.Empty)

                With dgvOptIn
                    For i = 0 To .RowCount - 1
                        .Item(2, i).Style.BackColor = UI.Defined.ColorStateOff
                        .Item(3, i).Style.BackColor = UI.Defined.ColorStateOff
                    Next
                End With

                dgvOptIn.ClearSelection()
                tipComm.SetToolTip(lblItemOptIn, String.Empty)

            Case ProcIndex.OutputTest
                With dgvRemOut
                    For i = 0 To .RowCount - 1
                        .Item(2, i).Style.BackColor = UI.Defined.ColorStateOff
                        .Item(3, i).Style.BackColor = UI.Defined.ColorStateOff
                    Next
                End With

                dgvRemOut.ClearSelection()
                tipComm.SetToolTip(lblItemRemOut, String.Empty)

                ' The LED grid has only column 2 reset, while the remote output grid resets
                ' columns 2 and 3.
                With dgvLedOut
                    For i = 0 To .RowCount - 1
                        .Item(2, i).Style.BackColor = UI.Defined.ColorStateOff
                    Next
                End With

                dgvLedOut.ClearSelection()
                tipComm.SetToolTip(lblItemLedOut, String.Empty)

            ' These procedures have no display area of their own, so nothing is cleared.
            Case ProcIndex.InitEep

            Case ProcIndex.ReadVerServ, ProcIndex.ReadVerEep
        End Select
    End Sub

    ''' <summary>
    ''' Updates id verion servo pump
    ''' </summary>
    ''' <param name="ValueServ">Version servo drive</param>
    ''' <param name="ValueEep">Eeprom image</param>
    Private Sub UpdateIndication(ByVal ValueServ As Protocol.Char.VersionService, ByVal ValueEep As Protocol.N9.EepromImage)
        ' Both slot 0 and slot 1 must be available. If either is marked unavailable, the grid
        ' keeps whatever was shown before.
        If _Dialog.Activated AndAlso Not _Crnt.Unavailable(0) AndAlso Not _Crnt.Unavailable(1) Then
            ' The EEPROM image data is converted to text and shown in the EepId entry wrapped by
            ' the format below; for example, an id of 123 is shown as (AF123).
            Dim id = Conv.Strings.CharCodeToString(ValueEep.ReadData, True)
            ' The array has seven entries, indices 0 to 6, and VersionIndex picks the entry for
            ' each value. The loop below copies entry i into row i, so dgvVer must have no more
            ' than seven rows.
            Dim VersionText(6) As String 'loader, supervisor, eep_fmt, eep_id, motor_drv, amb_ctrl, amb_prm
            With ValueServ
                VersionText(VersionIndex.Loader) = .Loader.VersionWithPrefix
                VersionText(VersionIndex.Cpu) = .Supervisor.VersionWithPrefix
                VersionText(VersionIndex.EepFormat) = .EepromFormat.VersionWithPrefix
            End With

            VersionText(VersionIndex.EepId) = String.Format("(AF{0})", id)

            With ValueServ
                VersionText(VersionIndex.ServoDrive) = .MotorDriver.VersionWithPrefix
                VersionText(VersionIndex.AmbCtrl) = .AmbControl.VersionWithPrefix
                VersionText(VersionIndex.AmbPrm) = .AmbParameter.VersionWithPrefix
            End With

            With dgvVer
                For i = 0 To .RowCount - 1
                    .Item(1, i).Value = VersionText(i)
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Updates eeprom image
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As Protocol.N9.EepromImage)
        ' Slot 2 must be available. The actual display work is done by UpdateIndicationId.
        If _Dialog.Activated AndAlso Not _Crnt.Unavailable(2) Then
            UpdateIndicationId(Value.ReadData)
        End If
    End Sub

    ''' <summary>
    ''' Rows are filled by index, so Gain, Adjust and MovableRange must each have at least as many
    ''' entries as dgvTun has rows.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As Protocol.N3.AmbTuningParameter)
        If _Dialog.Activated AndAlso Not _Crnt.Unavailable(9) Then
            With dgvTun
                For i = 0 To .RowCount - 1
                    With .Item(1, i)
                        ' F1 formats with one decimal place, so 12.34 is shown as 12.3 and 7 as
                        ' 7.0. The Info text goes into the cell's tooltip.
                        .Value = Value.Gain(i).Percent.ToString("F1")
                        .ToolTipText = Value.Gain(i).Info
                    End With
                    With .Item(2, i)
                        .Value = Value.Adjust(i).Percent.ToString("F1")
                        .ToolTipText = Value.Adjust(i).Info
                    End With
                    With .Item(3, i)
                        ' The movable range is shown as its signed converted value rather than as
                        ' a percent, with Info(False) as its tooltip.
                        .Value = Value.MovableRange(i).SignedFsvConverted.ToString("F1")
                        .ToolTipText = Value.MovableRange(i).Info(False)
                    End With
                Next
            End With
        End If
    End Sub
#End Region

End Class

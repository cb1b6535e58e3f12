' Runs the read and write requests for a group of device settings: second speed option, speed
' selection, peak hold, communication counts, operation port, service key and debug mode. All
' requests go through the shared GlobalVariable._Stp object. Each Proc method shows the wait
' cursor, disables that setting's controls, raises one _IsProc slot, stores any write parameters
' on GlobalVariable._Stp.Data and enqueues a ProcessIndex request. The matching ProcAfter handler
' does nothing unless its slot is raised; it then clears the slot, copies the sent and received
' frames into the shared read or write text boxes, marks a NAK with "!" and restores the controls
' and cursor. The slots are 5 for the Profibus address write, 6 and 7 for second speed, 8 and 9
' for speed selection, 10 and 11 for peak hold, 12 and 13 for operation port, 14 for comm counts,
' 15 and 16 for service key, and 17 and 18 for debug mode.
Imports Selronex.Stp
Imports Selronex.Stp.Protocol

Partial Public Class frm89Protocol
    Inherits Form

#Region "AfterProcess"

    ''' <summary>
    ''' Past the guard, every path ends by calling ProcProfAddr with CommonIndex.Read, whether or
    ''' not the write succeeded. A failure without a NAK leaves the controls disabled here, so
    ''' restoring them is left to whatever that call leads to.
    ''' </summary>
    Private Sub ProcAfterWriteProfAddr()
        ' The slot is cleared before any work is done, so a second completion notice for the same
        ' request returns here and has no effect.
        If _IsProc(5) = False Then
            Return
        End If
        _IsProc(5) = False

        With GlobalVariable._Stp.Data.ProfibusAddress
            txtWriteSend.Text = .WriteSent
            txtWriteRecv.Text = .WriteReceived
        End With

        If GlobalVariable._Stp.Data.ProfibusAddress.IsWriteSucceeded = False Then
            If GlobalVariable._Stp.Data.ProfibusAddress.IsNakResponse = True Then
                lblProfAddr.Text = "!"
                SetObjectEnabledProfAddr(True)
                Me.Cursor = Cursors.Default
            End If
        End If

        ProcProfAddr(CommonIndex.Read)
    End Sub

    ''' <summary>
    ''' Read raises slot 6 and Write or List raise slot 7. None of the queuing paths re-enable the
    ''' controls; that is left to ProcAfterReadSecondSpeedOption or ProcAfterWriteSecondSpeedOption
    ''' once the request completes.
    ''' </summary>
    Private Sub ProcSecondSpeedOption(ByVal Index As CommonIndex)
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledSecondSpeedOption(False)

        Select Case Index
            Case CommonIndex.Read
                _IsProc(6) = True

                ' The three labels are blanked first, so a failed read without a NAK leaves them
                ' empty instead of showing the previous values.
                lbl2ndSpdSet.Text = String.Empty
                lbl2ndSpdOpt.Text = String.Empty
                lbl2ndSpdCrnt.Text = String.Empty
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadSecondSpeedOption, False)
            Case CommonIndex.Write
                _IsProc(7) = True

                ' Text in either box that is not a whole number in the Int32 range queues nothing,
                ' so the flag, the controls and the cursor are restored at once.
                Dim Setting As Integer, [Option] As Integer
                If Not Integer.TryParse(txt2ndSpdSet.Text, Setting) OrElse Not Integer.TryParse(txt2ndSpdOpt.Text, [Option]) Then
                    _IsProc(7) = False
                    SetObjectEnabledSecondSpeedOption(True)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                GlobalVariable._Stp.Data.SecondSpeedOption.SetWriteParamSetting(Setting)
                GlobalVariable._Stp.Data.SecondSpeedOption.SetWriteParamOption([Option])
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteSecondSpeedOption, False)
            Case CommonIndex.List
                _IsProc(7) = True

                ' Convert.ToInt32 on a Decimal rounds half to even, so if the box allows
                ' fractions, 2.5 is sent as 2 and 3.5 as 4.
                GlobalVariable._Stp.Data.SecondSpeedOption.SetWriteParamSetting(Convert.ToInt32(nud2ndSpdSet.Value))
                ' If no item is selected, SelectedValue is Nothing and CType yields the enum's
                ' zero value. That zero value is then written.
                GlobalVariable._Stp.Data.SecondSpeedOption.SetWriteParamOption(CType(cbo2ndSpdOpt.SelectedValue, Defined.DisableEnableIndex))
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteSecondSpeedOption, False)
            ' An unsupported index raises no slot and queues nothing, so the controls must be
            ' restored here or they would stay disabled.
            Case Else
                SetObjectEnabledSecondSpeedOption(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    Private Sub SetObjectEnabledSecondSpeedOption(ByVal Cmd As Boolean)
        btn2ndSpdR.Enabled = Cmd
        btn2ndSpdW.Enabled = Cmd
        btn2ndSpdL.Enabled = Cmd
        lbl2ndSpdSet.Enabled = Cmd
        lbl2ndSpdOpt.Enabled = Cmd
        lbl2ndSpdCrnt.Enabled = Cmd
        txt2ndSpdSet.Enabled = Cmd
        txt2ndSpdOpt.Enabled = Cmd
        nud2ndSpdSet.Enabled = Cmd
        cbo2ndSpdOpt.Enabled = Cmd
    End Sub


    ''' <summary>
    ''' On failure, the handler restores the controls and returns. Only a NAK puts "!" in the
    ''' setting label; any other failure leaves the labels blank from the read request.
    ''' </summary>
    Private Sub ProcAfterReadSecondSpeedOption()
        If _IsProc(6) = False Then
            Return
        End If
        _IsProc(6) = False

        With GlobalVariable._Stp.Data.SecondSpeedOption
            txtReadSend.Text = .ReadSent
            txtReadRecv.Text = .ReadReceived
        End With

        If GlobalVariable._Stp.Data.SecondSpeedOption.IsReadSucceeded = False Then
            If GlobalVariable._Stp.Data.SecondSpeedOption.IsNakResponse = True Then
                lbl2ndSpdSet.Text = "!"
            End If
            SetObjectEnabledSecondSpeedOption(True)
            Me.Cursor = Cursors.Default
            Return
        End If

        ' "F0" prints no decimal places and rounds, so a setting of 59.6 Hz shows as "60".
        lbl2ndSpdSet.Text = GlobalVariable._Stp.Data.SecondSpeedOption.Setting.Hz.ToString("F0")
        lbl2ndSpdOpt.Text = GlobalVariable._Stp.Data.SecondSpeedOption.Option.ConvertedText
        lbl2ndSpdCrnt.Text = GlobalVariable._Stp.Data.SecondSpeedOption.Current.Hz.ToString("F0")

        SetObjectEnabledSecondSpeedOption(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every path past the guard calls ProcSecondSpeedOption with Read. That call disables the
    ''' controls again and blanks lbl2ndSpdSet, so the "!" and re-enable on a NAK last only until
    ''' the read is queued, and the read handler settles the final display.
    ''' </summary>
    Private Sub ProcAfterWriteSecondSpeedOption()
        If _IsProc(7) = False Then
            Return
        End If
        _IsProc(7) = False

        With GlobalVariable._Stp.Data.SecondSpeedOption
            txtWriteSend.Text = .WriteSent
            txtWriteRecv.Text = .WriteReceived
        End With

        If GlobalVariable._Stp.Data.SecondSpeedOption.IsWriteSucceeded = False Then
            If GlobalVariable._Stp.Data.SecondSpeedOption.IsNakResponse = True Then
                lbl2ndSpdSet.Text = "!"
                SetObjectEnabledSecondSpeedOption(True)
                Me.Cursor = Cursors.Default
            End If
        End If

        ProcSecondSpeedOption(CommonIndex.Read)
    End Sub

    ''' <summary>
    ''' Read raises slot 8 and Write or List raise slot 9. Controls are re-enabled here only for
    ''' rejected text or an unsupported index.
    ''' </summary>
    Private Sub ProcSpeedSelection(ByVal Index As CommonIndex)
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledSpeedSelection(False)

        Select Case Index
            Case CommonIndex.Read
                _IsProc(8) = True

                lblSpdSel.Text = String.Empty
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadSpeedSelection, False)
            Case CommonIndex.Write
                _IsProc(9) = True

                ' Like the second speed write, text that is not a whole number queues nothing and
                ' restores the flag, the controls and the cursor at once.
                Dim Selection As Integer
                If Not Integer.TryParse(txtSpdSel.Text, Selection) Then
                    _IsProc(9) = False
                    SetObjectEnabledSpeedSelection(True)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                GlobalVariable._Stp.Data.SpeedSelection.SetWriteParamIndex(Selection)
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteSpeedSelection, False)
            Case CommonIndex.List
                _IsProc(9) = True

                ' A missing selection makes CType yield the zero value of SpeedSelectionIndex,
                ' which is then written.
                GlobalVariable._Stp.Data.SpeedSelection.SetWriteParamIndex(CType(cboSpdSel.SelectedValue, Defined.SpeedSelectionIndex))
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteSpeedSelection, False)
            Case Else
                SetObjectEnabledSpeedSelection(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    Private Sub SetObjectEnabledSpeedSelection(ByVal Cmd As Boolean)
        btnSpdSelR.Enabled = Cmd
        btnSpdSelW.Enabled = Cmd
        btnSpdSelL.Enabled = Cmd
        lblSpdSel.Enabled = Cmd
        txtSpdSel.Enabled = Cmd
        cboSpdSel.Enabled = Cmd
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the second speed read: a failure restores the controls and
    ''' returns, and success shows the index's ConvertedText.
    ''' </summary>
    Private Sub ProcAfterReadSpeedSelection()
        If _IsProc(8) = False Then
            Return
        End If
        _IsProc(8) = False

        With GlobalVariable._Stp.Data.SpeedSelection
            txtReadSend.Text = .ReadSent
            txtReadRecv.Text = .ReadReceived
        End With

        If GlobalVariable._Stp.Data.SpeedSelection.IsReadSucceeded = False Then
            If GlobalVariable._Stp.Data.SpeedSelection.IsNakResponse = True Then
                lblSpdSel.Text = "!"
            End If
            SetObjectEnabledSpeedSelection(True)
            Me.Cursor = Cursors.Default
            Return
        End If

        lblSpdSel.Text = GlobalVariable._Stp.Data.SpeedSelection.Index.ConvertedText

        SetObjectEnabledSpeedSelection(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Whatever the outcome, the handler ends with a fresh read. That read blanks lblSpdSel, so a
    ''' NAK's "!" is replaced by the read result.
    ''' </summary>
    Private Sub ProcAfterWriteSpeedSelection()
        If _IsProc(9) = False Then
            Return
        End If
        _IsProc(9) = False

        With GlobalVariable._Stp.Data.SpeedSelection
            txtWriteSend.Text = .WriteSent
            txtWriteRecv.Text = .WriteReceived
        End With

        If GlobalVariable._Stp.Data.SpeedSelection.IsWriteSucceeded = False Then
            If GlobalVariable._Stp.Data.SpeedSelection.IsNakResponse = True Then
                lblSpdSel.Text = "!"
                SetObjectEnabledSpeedSelection(True)
                Me.Cursor = Cursors.Default
            End If
        End If

        ProcSpeedSelection(CommonIndex.Read)
    End Sub

    ''' <summary>
    ''' Read raises slot 10 and clears both label rows. Write raises slot 11 and queues
    ''' WriteAmbPeakHold without setting any parameter first.
    ''' </summary>
    Private Sub ProcPeakHold(ByVal Index As CommonIndex)
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledPeakHold(False)

        Select Case Index
            Case CommonIndex.Read
                _IsProc(10) = True

                ' Row 0 of _lblPeakHold holds the minimums and row 1 the maximums, matching how
                ' ProcAfterReadPeakHold fills them.
                For num As Integer = 0 To 1
                    For Each lbl As Label In _lblPeakHold(num)
                        lbl.Text = String.Empty
                    Next
                Next
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbPeakHold, False)
            Case CommonIndex.Write
                _IsProc(11) = True

                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbPeakHold, False)
            Case Else
                SetObjectEnabledServiceKey(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    Private Sub SetObjectEnabledPeakHold(ByVal Cmd As Boolean)
        btnPeakHoldR.Enabled = Cmd
        btnPeakHoldW.Enabled = Cmd
    End Sub

    ''' <summary>
    ''' Takes no follow-up action beyond the display: a failure restores the controls and returns,
    ''' and success fills both rows.
    ''' </summary>
    Private Sub ProcAfterReadPeakHold()
        If _IsProc(10) = False Then
            Return
        End If

        _IsProc(10) = False

        With GlobalVariable._Stp.Data.AmbPeakHold
            txtReadSend.Text = .ReadSent
            txtReadRecv.Text = .ReadReceived
        End With

        If GlobalVariable._Stp.Data.AmbPeakHold.IsReadSucceeded = False Then
            If GlobalVariable._Stp.Data.AmbPeakHold.IsNakResponse = True Then
                ' A NAK on the peak hold read is marked on lblServKey, the service key label,
                ' since the peak hold rows have no status label here.
                lblServKey.Text = "!"
            End If
            SetObjectEnabledPeakHold(True)
            Me.Cursor = Cursors.Default
            Return
        End If

        ' Needs at least NumAxis labels in each of the two rows. Each label gets the signed
        ' minimum or maximum for that axis.
        For i As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1

            _lblPeakHold(0)(i).Text = GlobalVariable._Stp.Data.AmbPeakHold.Minimum(i).Signed.ToString()
            _lblPeakHold(1)(i).Text = GlobalVariable._Stp.Data.AmbPeakHold.Maximum(i).Signed.ToString()
        Next
        SetObjectEnabledPeakHold(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unlike the speed writes, no read follows. The controls and cursor are restored on every path
    ''' past the guard.
    ''' </summary>
    Private Sub ProcAfterWritePeakHold()
        If _IsProc(11) = False Then
            Return
        End If

        _IsProc(11) = False

        With GlobalVariable._Stp.Data.AmbPeakHold
            txtWriteSend.Text = .WriteSent
            txtWriteRecv.Text = .WriteReceived
        End With

        If GlobalVariable._Stp.Data.AmbPeakHold.IsWriteSucceeded = False Then
            If GlobalVariable._Stp.Data.AmbPeakHold.IsNakResponse = True Then
                lblServKey.Text = "!"
            End If
        End If
        SetObjectEnabledPeakHold(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only CommonIndex.Read is handled, under slot 14; any other index just restores the controls.
    ''' _lblCommCnt is indexed as (0 last, 1 current), then (0 received, 1 sent), then the display
    ''' column.
    ''' </summary>
    Private Sub ProcCommCnt(ByVal Index As CommonIndex)
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledCommCnt(False)

        Select Case Index
            Case CommonIndex.Read
                _IsProc(14) = True

                ' The comm count read also blanks lblOpPort, which ProcAfterReadCommCnt uses to
                ' show "!" on a NAK.
                lblOpPort.Text = String.Empty
                ' Select Case True picks the first checked radio button. If none is checked, no
                ' column is cleared and no read parameter is set before the request is queued.
                Select Case True
                    Case rbtCommCnt00.Checked
                        Dim opt As Integer = 0
                        _lblCommCnt(0)(0)(opt).Text = String.Empty
                        _lblCommCnt(0)(1)(opt).Text = String.Empty
                        _lblCommCnt(1)(0)(opt).Text = String.Empty
                        _lblCommCnt(1)(1)(opt).Text = String.Empty
                        GlobalVariable._Stp.Data.CommCount.SetReadParamChAsk(opt)
                    Case rbtCommCnt01.Checked
                        Dim opt As Integer = 1
                        _lblCommCnt(0)(0)(opt).Text = String.Empty
                        _lblCommCnt(0)(1)(opt).Text = String.Empty
                        _lblCommCnt(1)(0)(opt).Text = String.Empty
                        _lblCommCnt(1)(1)(opt).Text = String.Empty
                        GlobalVariable._Stp.Data.CommCount.SetReadParamChAsk(opt)
                    Case rbtCommCnt02.Checked
                        Dim opt As Integer = 2
                        _lblCommCnt(0)(0)(opt).Text = String.Empty
                        _lblCommCnt(0)(1)(opt).Text = String.Empty
                        _lblCommCnt(1)(0)(opt).Text = String.Empty
                        _lblCommCnt(1)(1)(opt).Text = String.Empty
                        GlobalVariable._Stp.Data.CommCount.SetReadParamChAsk(opt)
                    Case rbtCommCnt03.Checked
                        ' The channel comes from nudCommCnt but always shows in column 3. For
                        ' example, a value of 5 asks for channel 5 and clears column 3 for its
                        ' answer.
                        Dim opt As Integer = Convert.ToInt32(nudCommCnt.Value)
                        _lblCommCnt(0)(0)(3).Text = String.Empty
                        _lblCommCnt(0)(1)(3).Text = String.Empty
                        _lblCommCnt(1)(0)(3).Text = String.Empty
                        _lblCommCnt(1)(1)(3).Text = String.Empty
                        GlobalVariable._Stp.Data.CommCount.SetReadParamChAsk(opt)
                    Case rbtCommCnt04.Checked
                        ' Asking for all channels clears columns 0 to 2 only; column 3 keeps its
                        ' last value.
                        For i As Integer = 0 To 2
                            _lblCommCnt(0)(0)(i).Text = String.Empty
                            _lblCommCnt(0)(1)(i).Text = String.Empty
                            _lblCommCnt(1)(0)(i).Text = String.Empty
                            _lblCommCnt(1)(1)(i).Text = String.Empty
                        Next
                        GlobalVariable._Stp.Data.CommCount.SetReadParamChAskAll()
                End Select

                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadCommCount, False)
            Case Else
                SetObjectEnabledCommCnt(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    Private Sub SetObjectEnabledCommCnt(ByVal Cmd As Boolean)
        btnCommCntR.Enabled = Cmd
        rbtCommCnt00.Enabled = Cmd
        rbtCommCnt01.Enabled = Cmd
        rbtCommCnt02.Enabled = Cmd
        rbtCommCnt03.Enabled = Cmd
        rbtCommCnt04.Enabled = Cmd
        nudCommCnt.Enabled = Cmd
    End Sub

    ''' <summary>
    ''' After the shared failure handling, the display block picks between the all-channel and
    ''' single-channel replies using IsAllChannel.
    ''' </summary>
    Private Sub ProcAfterReadCommCnt()
        If _IsProc(14) = False Then
            Return
        End If
        _IsProc(14) = False

        With GlobalVariable._Stp.Data.CommCount
            txtReadSend.Text = .ReadSent
            txtReadRecv.Text = .ReadReceived
        End With
        If GlobalVariable._Stp.Data.CommCount.IsReadSucceeded = False Then
            If GlobalVariable._Stp.Data.CommCount.IsNakResponse = True Then
                lblOpPort.Text = "!"
            End If
            SetObjectEnabledCommCnt(True)
            Me.Cursor = Cursors.Default
            Return
        End If

        ' The empty Catch drops any exception from the display block, such as a channel index with
        ' no label. As a result, the controls and cursor below are still restored.
        Try

            If GlobalVariable._Stp.Data.CommCount.IsAllChannel = True Then

                ' The channel count comes from the reply itself. For example, a ChannelNum of 3
                ' fills columns 0, 1 and 2 from Info(0) to Info(2).
                For Channel As Integer = 0 To GlobalVariable._Stp.Data.CommCount.ChannelNum.Int32 - 1

                    Dim basItem As Stp.Protocol.N9.CommCountItem = GlobalVariable._Stp.Data.CommCount.Info(Channel)

                    _lblCommCnt(0)(0)(Channel).Text = basItem.LastReceivedCount.Int32.ToString()
                    _lblCommCnt(0)(1)(Channel).Text = basItem.LastSentCount.Int32.ToString()
                    _lblCommCnt(1)(0)(Channel).Text = basItem.CurrentReceivedCount.Int32.ToString()
                    _lblCommCnt(1)(1)(Channel).Text = basItem.CurrentSentCount.Int32.ToString()
                Next
            Else
                ' A single-channel reply is placed in the column matching the channel number it
                ' carries. When the free-channel radio is checked, it goes in column 3 instead, to
                ' match the column ProcCommCnt cleared. For example, a reply for channel 7 lands
                ' in column 3.
                Dim Channel As Integer = GlobalVariable._Stp.Data.CommCount.Info(0).ChannelNumber.Int32
                If rbtCommCnt03.Checked = True Then
                    Channel = 3
                End If
                Dim basItem As Stp.Protocol.N9.CommCountItem = GlobalVariable._Stp.Data.CommCount.Info(0)
                _lblCommCnt(0)(0)(Channel).Text = basItem.LastReceivedCount.Int32.ToString()
                _lblCommCnt(0)(1)(Channel).Text = basItem.LastSentCount.Int32.ToString()
                _lblCommCnt(1)(0)(Channel).Text = basItem.CurrentReceivedCount.Int32.ToString()
                _lblCommCnt(1)(1)(Channel).Text = basItem.CurrentSentCount.Int32.ToString()
            End If

        Catch ex As Exception
        End Try

        SetObjectEnabledCommCnt(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Read raises slot 12 and the two write variants raise slot 13. Write passes the raw text box
    ''' contents to SetWriteParamPort, while List passes the combo value and False.
    ''' </summary>
    Private Sub ProcOpPort(ByVal Index As CommonIndex)
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledOpPort(False)

        Select Case Index
            Case CommonIndex.Read
                _IsProc(12) = True

                lblOpPort.Text = String.Empty
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadOperationPort, False)
            Case CommonIndex.Write
                _IsProc(13) = True

                GlobalVariable._Stp.Data.OperationPort.SetWriteParamPort(txtOpPort.Text)
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteOperationPort, False)
            Case CommonIndex.List
                _IsProc(13) = True

                ' Convert.ToInt32 turns a Nothing SelectedValue into 0, so with no selection, port
                ' value 0 is written.
                GlobalVariable._Stp.Data.OperationPort.SetWriteParamPort(Convert.ToInt32(cboOpPort.SelectedValue), False)
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteOperationPort, False)
            Case Else
                SetObjectEnabledOpPort(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    Private Sub SetObjectEnabledOpPort(ByVal Cmd As Boolean)
        btnOpPortR.Enabled = Cmd
        btnOpPortW.Enabled = Cmd
        btnOpPortList.Enabled = Cmd
        lblOpPort.Enabled = Cmd
        txtOpPort.Enabled = Cmd
    End Sub

    Private Sub ProcAfterReadOpPort()
        If _IsProc(12) = False Then
            Return
        End If
        _IsProc(12) = False

        With GlobalVariable._Stp.Data.OperationPort
            txtReadSend.Text = .ReadSent
            txtReadRecv.Text = .ReadReceived
        End With

        If GlobalVariable._Stp.Data.OperationPort.IsReadSucceeded = False Then
            If GlobalVariable._Stp.Data.OperationPort.IsNakResponse = True Then
                lblOpPort.Text = "!"
            End If
            SetObjectEnabledOpPort(True)
            Me.Cursor = Cursors.Default
            Return
        End If

        ' On success, the label shows the port's ConvertedText.
        lblOpPort.Text = GlobalVariable._Stp.Data.OperationPort.Port.ConvertedText

        SetObjectEnabledOpPort(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Here a failed write restores the controls and returns. Only a successful write goes on to a
    ''' fresh read through ProcOpPort.
    ''' </summary>
    Private Sub ProcAfterWriteOpPort()
        If _IsProc(13) = False Then
            Return
        End If
        _IsProc(13) = False

        With GlobalVariable._Stp.Data.OperationPort
            txtWriteSend.Text = .WriteSent
            txtWriteRecv.Text = .WriteReceived
        End With

        If GlobalVariable._Stp.Data.OperationPort.IsWriteSucceeded = False Then
            If GlobalVariable._Stp.Data.OperationPort.IsNakResponse = True Then
                lblOpPort.Text = "!"
            End If
            SetObjectEnabledOpPort(True)
            Me.Cursor = Cursors.Default
            Return
        End If

        ProcOpPort(CommonIndex.Read)
    End Sub

    ''' <summary>
    ''' All four write variants share slot 16 and the same WriteServiceKey request; they differ only
    ''' in which SetWriteParamCode method fills the code first.
    ''' </summary>
    Private Sub ProcServiceKey(ByVal Index As ServiceKeyIndex)
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledServiceKey(False)

        Select Case Index
            Case ServiceKeyIndex.Read
                _IsProc(15) = True

                lblServKey.Text = String.Empty
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadServiceKey, False)
            Case ServiceKeyIndex.Write
                _IsProc(16) = True

                GlobalVariable._Stp.Data.ServiceKey.SetWriteParamCode(txtServKey.Text)
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteServiceKey, False)
            Case ServiceKeyIndex.My
                _IsProc(16) = True

                GlobalVariable._Stp.Data.ServiceKey.SetWriteParamCodeMyself()
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteServiceKey, False)
            Case ServiceKeyIndex.Hardware
                _IsProc(16) = True

                GlobalVariable._Stp.Data.ServiceKey.SetWriteParamCodeHardware()
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteServiceKey, False)
            Case ServiceKeyIndex.Exit
                _IsProc(16) = True

                GlobalVariable._Stp.Data.ServiceKey.SetWriteParamCodeExit()
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteServiceKey, False)
            Case Else
                SetObjectEnabledServiceKey(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    Private Sub SetObjectEnabledServiceKey(ByVal Cmd As Boolean)
        btnServKeyR.Enabled = Cmd
        btnServKeyW.Enabled = Cmd
        btnServKeyHw.Enabled = Cmd
        btnServKeyMy.Enabled = Cmd
        btnServKeyExit.Enabled = Cmd
        lblServKey.Enabled = Cmd
        txtServKey.Enabled = Cmd
    End Sub

    Private Sub ProcAfterReadServiceKey()
        If _IsProc(15) = False Then
            Return
        End If
        _IsProc(15) = False

        With GlobalVariable._Stp.Data.ServiceKey
            txtReadSend.Text = .ReadSent
            txtReadRecv.Text = .ReadReceived
        End With

        If GlobalVariable._Stp.Data.ServiceKey.IsReadSucceeded = False Then
            If GlobalVariable._Stp.Data.ServiceKey.IsNakResponse = True Then
                lblServKey.Text = "!"
            End If
            SetObjectEnabledServiceKey(True)
            Me.Cursor = Cursors.Default
            Return
        End If

        ' On a successful read, the service key code is shown in its Hex form.
        lblServKey.Text = GlobalVariable._Stp.Data.ServiceKey.Code.Hex

        SetObjectEnabledServiceKey(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' No read follows a service key write. The controls are restored whether the write succeeded,
    ''' failed or was NAKed.
    ''' </summary>
    Private Sub ProcAfterWriteServiceKey()
        If _IsProc(16) = False Then
            Return
        End If
        _IsProc(16) = False

        With GlobalVariable._Stp.Data.ServiceKey
            txtWriteSend.Text = .WriteSent
            txtWriteRecv.Text = .WriteReceived
        End With

        If GlobalVariable._Stp.Data.ServiceKey.IsWriteSucceeded = False Then
            If GlobalVariable._Stp.Data.ServiceKey.IsNakResponse = True Then
                lblServKey.Text = "!"
            End If
        End If
        SetObjectEnabledServiceKey(True)
        Me.Cursor = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Read raises slot 17, and the three write variants raise slot 18 and queue WriteDebugMode.
    ''' Write uses the text box, while Disable and Enable call the fixed setters.
    ''' </summary>
    Private Sub ProcDebugMode(ByVal Index As DebugModeIndex)
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledDebugMode(False)

        Select Case Index
            Case DebugModeIndex.Read
                _IsProc(17) = True

                lblDebugMode.Text = String.Empty
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadDebugMode, False)
            Case DebugModeIndex.Write
                _IsProc(18) = True

                GlobalVariable._Stp.Data.DebugModeSwitch.SetWriteParamMode(txtDebugMode.Text)
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteDebugMode, False)
            Case DebugModeIndex.Disable
                _IsProc(18) = True

                GlobalVariable._Stp.Data.DebugModeSwitch.SetWriteParamModeDisable()
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteDebugMode, False)
            Case DebugModeIndex.Enable
                _IsProc(18) = True

                GlobalVariable._Stp.Data.DebugModeSwitch.SetWriteParamModeEnable()
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteDebugMode, False)
            Case Else
                SetObjectEnabledDebugMode(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Toggles every debug mode control together, so a pending request cannot be started twice from
    ''' this group.
    ''' </summary>
    Private Sub SetObjectEnabledDebugMode(ByVal Cmd As Boolean)
        btnDebugModeR.Enabled = Cmd
        btnDebugModeW.Enabled = Cmd
        btnDebugModeWDis.Enabled = Cmd
        btnDebugModeWEn.Enabled = Cmd
        lblDebugMode.Enabled = Cmd
        txtDebugMode.Enabled = Cmd
    End Sub

End Class

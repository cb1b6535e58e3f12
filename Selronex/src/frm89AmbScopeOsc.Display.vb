' Loads and saves captured scope data as four-line text files, steps through the device read and
' write sequence one reply at a time, and turns the received hex samples into waveforms, FFT
' spectra and on-screen readouts. Each CheckCommRead or CheckCommWrite overload accepts only the
' reply type expected at the current _Dialog.ProcIndex, then either calls PrepareComm for the next
' step or EndCommProc to finish. All steps share _Crnt, which holds the raw scale, setting and
' scope strings, the per-channel Wave and Spct lists, the packet counter and the channel
' configuration. SetScopeData must fill Wave before CalcFft runs, and DrawGraph and the indication
' updates only read what those two produced.
Imports Selronex.Stp
Imports Selronex.Stp.UI

Partial Public Class frm89AmbScopeOsc
    Inherits Form

#Region "Procedure"

    ''' <summary>
    ''' Restores a saved capture by pushing the file's strings into _Crnt.Scope, copying the decoded
    ''' settings back onto the controls, and then rebuilding waveforms and spectra.
    ''' </summary>
    Private Sub LoadDataFile()
        Dim Path As String = _Crnt.Conf.DataFolderPath
        ' Path goes in as the start folder and comes back as the chosen file; a cancelled dialog
        ' leaves the remembered folder unchanged.
        If Not Storage.Dialog.SelectOpenFile(Path, Storage.DialogFilter.OscAll) Then Return
        _Crnt.Conf.DataFolderPath = IO.Path.GetDirectoryName(Path)

        Dim Data() As String = Nothing
        Dim Message As String = String.Empty
        If Not Storage.File.ReadEachLine(Path, Data, Message) Then
            UpdateMessage(Message, True)
            Return
        End If

        ' The file must have at least four lines, with the identifier on the first; SaveDataFile
        ' writes them in the same order.
        If Data.Length < 4 OrElse Data(0) <> Def.FileId Then
            UpdateMessage(Stp.Defined.ShortMessage.InvalidDataFormat, True)
            Return
        End If
        ' Any empty line rejects the whole file, so no part of it reaches _Crnt.
        For Index As Integer = 0 To Data.Length - 1
            If String.IsNullOrEmpty(Data(Index)) Then
                UpdateMessage(Stp.Defined.ShortMessage.InvalidDataFormat, True)
                Return
            End If
        Next Index

        With _Crnt
            .DataScale = Data(1)
            .DataSetting = Data(2)
            .DataScope = Data(3)

            .Scope.SetScale(.DataScale)
            .Scope.SetScopeSetting(.DataSetting)
            ' Fsv is refreshed from the loaded scale, because CalcFft and the measurement readout
            ' use it to convert raw samples.
            _Crnt.Conf.SetFsv(.Scope.Scale)
        End With

        Dim Setting As Protocol.AmbHandle.ScopeSetting = _Crnt.Scope.Setting
        ' Each control assignment has its own Try, so a value outside a control's range skips only
        ' that control and the rest still load.
        For Index As Integer = 5 To 0 Step -1
            Try
                _cboSig(Index).SelectedIndex = Setting.ChannelSettingAddress(Index)
            Catch ex As Exception
            End Try
        Next Index
        Try
            cboTrgSrc.SelectedValue = Setting.ScopeSetting0TriggerSource
        Catch ex As Exception
        End Try
        Try
            ' The raw level is shown as a percentage of 32767; for example, 16384 shows as about
            ' 50.0.
            nudTrgLv.Value = CDec(CType(Setting.TriggerLevel, Item.IntItem).Int32 / 32767 * 100)
        Catch ex As Exception
        End Try
        Try
            nudTrgHyst.Value = CDec(CType(Setting.TriggerHysteresis, Item.IntItem).Int32 / 32767 * 100)
        Catch ex As Exception
        End Try
        Try
            ' Plus polarity is the default, and only a stored value of 1 selects minus.
            rbtTrgPolP.Checked = True
            If Setting.ScopeSetting0TriggerPolality = 1 Then
                rbtTrgPolM.Checked = True
            End If
        Catch ex As Exception
        End Try
        Try
            cboSmplPkt.SelectedIndex = Setting.ScopeSetting0PacketQuantity
        Catch ex As Exception
        End Try
        Try
            nudSmplMulti.Value = CDec(CType(Setting.SampleMultiple, Item.IntItem).Int32)
        Catch ex As Exception
        End Try
        Try
            ' The stored average count is shown plus one, so a stored 0 appears as 1.
            nudSmplAvg.Value = CDec(Setting.ScopeSetting0AverageNum + 1)
        Catch ex As Exception
        End Try

        ApplyCurrentSetting()
        ' SetScopeData rebuilds DataScale and DataSetting from the scope objects and parses the
        ' sample string into Wave and Spct.
        SetScopeData(_Crnt.DataScope)
        UpdateIndicationSpectrumItem()
    End Sub

    ''' <summary>
    ''' Writes the current capture in the four-line layout LoadDataFile expects, but only when scope
    ''' data exists.
    ''' </summary>
    Private Sub SaveDataFile()
        If String.IsNullOrEmpty(_Crnt.DataScope) Then
            UpdateMessage(Stp.Defined.ShortMessage.NoData, True)
            Return
        End If

        Dim Path As String = _Crnt.Conf.DataFolderPath
        If Not Storage.Dialog.SelectSaveFile(Path, Storage.DialogFilter.OscAll, False) Then Return
        _Crnt.Conf.DataFolderPath = IO.Path.GetDirectoryName(Path)

        Dim Csv As New Text.StringBuilder
        Csv.AppendLine(Def.FileId)
        Csv.AppendLine(_Crnt.DataScale)
        Csv.AppendLine(_Crnt.DataSetting)
        Csv.AppendLine(_Crnt.DataScope)

        Dim ErrorMessage As String = String.Empty
        If Not Storage.File.WriteNew(Path, Csv.ToString, ErrorMessage) Then
            UpdateMessage(ErrorMessage, True)
        End If
    End Sub

#End Region

#Region "Check Communication"

    ''' <summary>
    ''' Handles run-info replies. During Init it marks the first answer as initialized; otherwise it
    ''' polls until the capture is complete and then starts the data read.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N1.RunInfo89)
        If Not _Dialog.Activated Then Return
        If Not Comm.IsReadSucceeded Then
            ' After an abort, a failed reply is dropped with no message and no state change.
            If GlobalVariable._Stp.IsAborted Then GoTo End_Proc

            ' A NAK reply counts as a failure. Before initialization it still falls through to the
            ' Init branch, so initialization ends without storing read data.
            _Crnt.Unavailable(0) = Comm.IsNakResponse
            If Comm.IsNakResponse Then
                If _Crnt.Initialized(0) Then
                    _Dialog.ShownOnce = True
                    _Dialog.Message = Stp.Defined.ShortMessage.InvalidOperation
                    EndCommProc(False)
                    Return
                End If
            Else
                If _Crnt.Initialized(0) Then
                    _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                    EndCommProc(False)
                    Return
                Else
                    ' Before initialization, each non-NAK failure adds one retry, and the sequence
                    ' ends only once IsRetryFailed reports true.
                    _Crnt.Retry += 1
                    If _Crnt.IsRetryFailed Then
                        _Dialog.Message = Stp.Defined.ShortMessage.InitializationFailure
                        EndCommProc(False)
                        Return
                    Else
                        GoTo End_Proc
                    End If
                End If
            End If
        End If

        ' Init is handled only once; later Init replies change nothing because Initialized(0) is
        ' already set.
        If _Dialog.ProcIndex = ProcIndex.Init Then
            If Not _Crnt.Initialized(0) Then
                UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                _Crnt.Initialized(0) = True

                If Not Comm.IsNakResponse Then
                    _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
                End If

                If _Crnt.Completed Then
                    EndCommProc(True)
                    Return
                End If
            End If
        Else
            _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
            UpdateIndication(_Crnt.RunInfo)

            ' The completion check passes only in the Wait step, which follows a successful
            ' WriteScopeSet.
            If CheckScopeReadCompleted(_Crnt.RunInfo) Then
                ' The packet counter and buffer are reset before either read chain starts, because
                ' both chains append to them.
                _Crnt.PktIndex = 0
                _Crnt.PktData = New Text.StringBuilder
                UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)

                ' When the handle is used, the chain is ReadScale, then ReadScopeSet, then
                ' ReadScopeData. Otherwise it reads packets directly through AmbScope89 replies.
                If _Crnt.Conf.IsHandleUsed Then
                    PrepareComm(ProcIndex.ReadScale, True)
                Else
                    PrepareComm(ProcIndex.ReadScopeData, False)
                End If
            End If
        End If
End_Proc:
    End Sub

    ''' <summary>
    ''' Handles one packet of the direct read path. It stores the packet in _Crnt.Scope and requests
    ''' the next one until GetMaximumPacketNum packets have arrived.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N3.AmbScope89)
        If Not _Dialog.Activated OrElse _Dialog.ProcIndex <> ProcIndex.ReadScopeData Then Return
        If Not Comm.IsReadSucceeded Then
            EndCommProc(False)
            Return
        End If

        _Crnt.Scope.SetReadReceived(Comm.ReadReceived, False)
        _Crnt.PktIndex += 1
        UI.Obj.UpdateProgressValue(tspbProg, _Crnt.PktIndex, GetMaximumPacketNum, True)
        UpdateMessage(String.Format("{0}/{1}", _Crnt.PktIndex.ToString, GetMaximumPacketNum.ToString))
        If _Crnt.PktIndex < GetMaximumPacketNum() Then
            PrepareComm(ProcIndex.ReadScopeData, False)
        Else
            EndCommProc(True)
        End If
    End Sub

    ''' <summary>
    ''' Stores the scale reply and then moves to reading the scope setting, which must come before
    ''' the data packets so GetMaximumPacketNum uses the new PacketQuantity.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.AmbHandle.Scale)
        If Not _Dialog.Activated OrElse _Dialog.ProcIndex <> ProcIndex.ReadScale Then Return
        If Not Comm.IsReadSucceeded Then
            EndCommProc(False)
            Return
        End If

        _Crnt.Scope.Scale.SetReadReceived(Comm.ReadReceived, False)
        PrepareComm(ProcIndex.ReadScopeSet, True)
    End Sub

    Private Sub CheckCommRead(ByVal Comm As Protocol.AmbHandle.ScopeSetting)
        If Not _Dialog.Activated OrElse _Dialog.ProcIndex <> ProcIndex.ReadScopeSet Then Return
        If Not Comm.IsReadSucceeded Then
            EndCommProc(False)
            Return
        End If

        _Crnt.Scope.Setting.SetReadReceived(Comm.ReadReceived, False)

        ' The counter restarts at zero here because PacketQuantity, and so the packet total, has
        ' just been updated from the setting.
        _Crnt.PktIndex = 0
        UI.Obj.UpdateProgressValue(tspbProg, 0, GetMaximumPacketNum, True)
        UpdateMessage(String.Format("{0}/{1}", _Crnt.PktIndex.ToString, GetMaximumPacketNum.ToString))

        PrepareComm(ProcIndex.ReadScopeData, True)
    End Sub

    Private Sub CheckCommRead(ByVal Comm As Protocol.AmbHandle.ScopeData)
        If Not _Dialog.Activated OrElse _Dialog.ProcIndex <> ProcIndex.ReadScopeData Then Return
        If Not Comm.IsReadSucceeded Then
            EndCommProc(False)
            Return
        End If

        ' Each reply adds a fixed 48-character slice, taken from offset 11, to PktData.
        _Crnt.PktData.Append(Comm.ReadReceived.Substring(11, 48))

        ' For example, with PacketQuantity 5 on the handle path, packets 1 to 4 each request
        ' another and the fifth ends the sequence.
        _Crnt.PktIndex += 1
        UpdateMessage(String.Format("{0}/{1}", _Crnt.PktIndex.ToString, GetMaximumPacketNum.ToString))
        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
        If _Crnt.PktIndex < GetMaximumPacketNum() Then
            PrepareComm(ProcIndex.ReadScopeData, True)
        Else
            EndCommProc(True)
        End If
    End Sub

    Private Sub CheckCommWrite(ByVal Comm As Protocol.N3.AmbScope89)
        ' AndAlso binds tighter than OrElse, so the reply is ignored when the dialog is inactive
        ' or when the step is neither WriteScopeSet nor WriteScopeStop.
        If Not _Dialog.Activated OrElse _Dialog.ProcIndex <> ProcIndex.WriteScopeSet AndAlso _Dialog.ProcIndex <> ProcIndex.WriteScopeStop Then Return
        If Not Comm.IsWriteSucceeded Then
            EndCommProc(False)
            Return
        End If

        ' A successful setting write starts the Wait polling, and a successful stop write ends the
        ' sequence.
        If _Dialog.ProcIndex = ProcIndex.WriteScopeSet Then
            PrepareComm(ProcIndex.Wait, False)
        Else
            EndCommProc(True)
        End If
    End Sub

    Private Sub CheckCommWrite(ByVal Comm As Protocol.AmbHandle.ScopeSetting)
        If Not _Dialog.Activated OrElse _Dialog.ProcIndex <> ProcIndex.WriteScopeSet AndAlso _Dialog.ProcIndex <> ProcIndex.WriteScopeStop Then Return
        If Not Comm.IsWriteSucceeded Then
            EndCommProc(False)
            Return
        End If

        If _Dialog.ProcIndex = ProcIndex.WriteScopeSet Then
            PrepareComm(ProcIndex.Wait, False)
        Else
            EndCommProc(True)
        End If
    End Sub

    ''' <summary>
    ''' The bit tested depends on whether the handle is used. It returns False outside the Wait step
    ''' even when the bit is set.
    ''' </summary>
    Private Function CheckScopeReadCompleted(ByVal Value As Protocol.N1.RunInfo89) As Boolean
        If _Dialog.ProcIndex <> ProcIndex.Wait Then Return False

        If _Crnt.Conf.IsHandleUsed Then
            ' This reads bit 6 of AmbStatus(0); for example, 64 gives (64 >> 6) And 1 = 1. It is
            ' the same bit that UpdateIndication shows as tsslSt(1).
            Return (CType(Value.AmbStatus(0), Item.IntItem).Int32 >> 6 And 1) = 1
        Else
            Return (CType(Value.SpvActivatedFunction, Item.IntItem).Int32 >> 3 And 1) = 1
        End If
    End Function

#End Region

#Region "Handling Control"

    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        ' Once aborted, both buttons stay disabled whatever Enabled is.
        Dim Available As Boolean = Enabled And Not GlobalVariable._Stp.IsAborted
        btnRun.Enabled = Available
        btnAbort.Enabled = Available
    End Sub

    ''' <summary>
    ''' Keeps the signal selectors chained, so a selector can hold a signal only if the selectors
    ''' before it do.
    ''' </summary>
    Private Sub SetObjectEnabledSignal(ByVal Index As Integer)
        Select Case Index
            ' Clearing selector 0, 1 or 2 disables every later selector and resets each to 0; for
            ' example, clearing 1 also clears 2 through the last one.
            Case 0 To 2
                If _cboSig(Index).SelectedIndex = 0 Then
                    For I As Integer = Index + 1 To _cboSig.Count - 1
                        With _cboSig(I)
                            .Enabled = False
                            .SelectedIndex = 0
                        End With
                    Next I
                End If
        End Select
        Select Case Index
            Case 0, 1
                If _cboSig(Index).SelectedIndex <> 0 Then _cboSig(Index + 1).Enabled = True
            ' Choosing a signal on selector 2 unlocks all remaining selectors at once, while
            ' selectors 0 and 1 unlock only the next one.
            Case 2
                If _cboSig(Index).SelectedIndex <> 0 Then
                    For I As Integer = Index + 1 To _cboSig.Count - 1
                        _cboSig(I).Enabled = True
                    Next I
                End If
        End Select

        ' Run is allowed only while the first selector holds a signal.
        Dim Available As Boolean = _cboSig(0).SelectedIndex <> 0
        btnRun.Enabled = Available AndAlso Not GlobalVariable._Stp.IsAborted
    End Sub

    Private Sub SetObjectEnabledChannel(ByVal Index As Integer)
        Dim Enabled As Boolean = True
        With _Crnt.Conf.Ch(Index)
            ' A channel's labels and cursor panels are enabled only when it is visible and has a
            ' signal other than index 0 assigned.
            Enabled = .Visible AndAlso CInt(.ChannelIndex) <> 0
        End With

        _lblAreaUp(Index).Enabled = Enabled
        _lblAreaDn(Index).Enabled = Enabled
        _lblDiv(Index).Enabled = Enabled
        _lblDivDn(Index).Enabled = Enabled
        _lblDivUp(Index).Enabled = Enabled
        _lblItemOffset(Index).Enabled = Enabled
        _lblL(Index).Enabled = Enabled
        _lblR(Index).Enabled = Enabled
        _lblD(Index).Enabled = Enabled
        _lblU(Index).Enabled = Enabled
        _pnlCurWave(Index).Enabled = Enabled
        _pnlCurSpct(Index).Enabled = Enabled
    End Sub

#End Region

#Region "Update Setting"

    ''' <summary>
    ''' A normal message shows steadily and stops tmrMsg. A failure message is coloured and starts
    ''' tmrMsg.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)
        If Not IsFailed Then
            tmrMsg.Stop()
            With tsslMsg
                .BackColor = Color.Transparent
                .Text = Value
                .Visible = True
            End With
        Else
            With tsslMsg
                .BackColor = Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With
            tmrMsg.Start()
        End If
    End Sub

    ''' <summary>
    ''' Each call flips the message's visibility, so repeated calls make it blink. When ShownOnce is
    ''' set, the timer stops after that one flip and the flag is cleared.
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

    Private Sub ApplyWindowType(ByVal Index As Stp.Defined.FftWindowIndex)
        _Crnt.WinTypeIndex = Index

        Dim Menu As ToolStripMenuItem = CType(tsddbOpt.DropDownItems(5), ToolStripMenuItem)
        For I As Integer = 0 To Menu.DropDownItems.Count - 1
            CType(Menu.DropDownItems(I), ToolStripMenuItem).Checked = (I = Index)
        Next I

        ' Every channel's spectrum is recomputed, because the window applies to all of them.
        For I As Integer = 0 To _cboSig.Count - 1
            CalcFft(I, _Crnt.WinTypeIndex)
        Next I

        DrawGraph()
    End Sub

    Private Sub SetScopeData(ByVal Comm As String)
        With _Crnt
            ' The stored scale and setting strings are the 64 characters from offset 8 of each
            ' object's ReadCommData, so a reload or save reflects what the scope objects hold.
            .DataScale = .Scope.Scale.ReadCommData.Substring(8, 64)
            .DataSetting = .Scope.Setting.ReadCommData.Substring(8, 64)
            .DataScope = Comm
        End With

        Dim Data As String = String.Empty
        Dim Value As Int16 = 0
        Dim ChannelNum As Integer = _Crnt.Scope.Setting.ChannelNum

        ' All channels are cleared first, so channels beyond ChannelNum end up empty and CalcFft
        ' skips them.
        For I As Integer = 0 To _Crnt.Wave.Length - 1
            _Crnt.Wave(I).Clear()
        Next I

        For I As Integer = 0 To _Crnt.Spct.Length - 1
            _Crnt.Spct(I).Clear()
        Next I

        For Xn As Integer = 0 To _Crnt.Scope.Setting.WaveformDataNum - 1
            For Ch As Integer = 0 To ChannelNum - 1
                ' Samples are interleaved by channel. For example, with ChannelNum 3, sample Xn=2
                ' of channel 1 sits at slot 2*3+1 = 7, which is 7 times Int16Item.Length
                ' characters in.
                Data = Comm.Substring((Xn * ChannelNum + Ch) * Item.Int16Item.Length, Item.Int16Item.Length)
                Value = 0
                ' HexNumber parsing into Short reads the value as two's complement, so FFFF gives
                ' -1. Text that cannot be parsed leaves Value at 0.
                Short.TryParse(Data, Globalization.NumberStyles.HexNumber, Nothing, Value)

                _Crnt.Wave(Ch).Add(Value)
            Next Ch
        Next Xn

        For I As Integer = 0 To Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1
            CalcFft(I, _Crnt.WinTypeIndex)
        Next I
    End Sub

    ''' <summary>
    ''' The handle path reads exactly PacketQuantity packets. The direct path uses (PacketQuantity -
    ''' 1) \ 96 + 2; for example, 200 gives 199 \ 96 + 2 = 4.
    ''' </summary>
    Private Function GetMaximumPacketNum() As Integer
        Dim MaxPacketNum As Integer = 0
        If _Crnt.Conf.IsHandleUsed Then
            MaxPacketNum = _Crnt.Scope.Setting.PacketQuantity
        Else
            MaxPacketNum = (_Crnt.Scope.Setting.PacketQuantity - 1) \ 96 + 2
        End If
        Return MaxPacketNum
    End Function


    Private Sub DrawGraph()
        If chkSpct.Checked Then
            ' In spectrum mode the plots work in pairs: even plots show waveforms and odd plots
            ' show spectra, so 6 plots give 3 pairs.
            For I As Integer = 0 To (_picPlot.Count >> 1) - 1
                DrawWaveform(I * 2 + 0)
                DrawSpectrum(I * 2 + 1)
            Next I
        Else
            For I As Integer = 0 To _picPlot.Count - 1
                DrawWaveform(I)
            Next I
        End If

        For I As Integer = 0 To Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1
            UpdateIndicationMeasurementValue(I)
            UpdateIndicationCursorWaveformData(I)
            UpdateIndicationCursorSpectrumData(I)
        Next I
    End Sub

    ''' <summary>
    ''' Converts a channel's raw samples to Fsv-scaled values, runs the FFT with the chosen window,
    ''' and stores the lower half of the bins in decibels.
    ''' </summary>
    Private Sub CalcFft(ByVal Index As Integer, ByVal Window As Stp.Defined.FftWindowIndex)
        ' An empty channel keeps its cleared spectrum and is not transformed.
        If _Crnt.Wave(Index).Count = 0 Then Return

        Dim FftNum As Integer = Stp.Defined.FftDataSize.GetFftDataNum(_Crnt.Wave(Index).Count)

        Dim ParamX() As Double = Nothing
        Dim ParamY() As Double = Nothing
        Dim Result() As Numerics.Complex = Nothing
        Dim Decibel As Double = 0
        Array.Resize(ParamX, FftNum)
        Array.Resize(ParamY, FftNum)
        _Crnt.Spct(Index).Clear()

        For I As Integer = 0 To FftNum - 1
            ' Reading Item(I) requires FftNum not to exceed the sample count. With Fsv 10, a raw
            ' value of 32767 becomes 10.0 and -16384 becomes about -5.0.
            ParamX(I) = _Crnt.Wave(Index).Item(I) * _Crnt.Conf.Ch(Index).Fsv / 32767
            ParamY(I) = 0
        Next I

        Result = Conv.Calc.Fft(ParamX, ParamY, FftNum, Window)

        ' Only the first FftNum/2 bins are kept. Each magnitude is doubled, divided by FftNum and
        ' converted with 20 log10, so a zero bin gives negative infinity.
        For I As Integer = 0 To (FftNum >> 1) - 1
            Decibel = (Result(I).Magnitude * 2 / (FftNum))
            Decibel = 20 * Math.Log10(Decibel)
            _Crnt.Spct(Index).Add(Decibel)
        Next I
    End Sub

    Private Sub UpdateIndication(ByVal Value As Protocol.N1.RunInfo89)
        If Not _Dialog.Activated Then Return
        ' For example, AmbStatus 80 sets bit 4 ((80 >> 4) And 1 = 1) and bit 6 ((80 >> 6) And 1 =
        ' 1), so both indicators show normal.
        If (CType(Value.AmbStatus(0), Item.IntItem).Int32 >> 4 And 1) = 1 Then
            tsslSt(0).Image = My.Resources.icon_st_normal
        Else
            tsslSt(0).Image = My.Resources.icon_st_off_black
        End If

        If (CType(Value.AmbStatus(0), Item.IntItem).Int32 >> 6 And 1) = 1 Then
            tsslSt(1).Image = My.Resources.icon_st_normal
        Else
            tsslSt(1).Image = My.Resources.icon_st_off_black
        End If

        If (CType(Value.SpvActivatedFunction, Item.IntItem).Int32 >> 3 And 1) = 1 Then
            tsslSt(2).Image = My.Resources.icon_st_normal
        Else
            tsslSt(2).Image = My.Resources.icon_st_off_black
        End If
    End Sub

    ''' <summary>
    ''' Shows max, min, average and peak-to-peak for a visible channel, each scaled by Fsv/32767 to
    ''' two decimals. For example, raw extremes of ±32767 with Fsv 5 give 5.00, -5.00 and 10.00.
    ''' </summary>
    Private Sub UpdateIndicationMeasurementValue(ByVal Index As Integer)
        If Not _Dialog.Activated Then Return
        If Not _Crnt.Conf.Ch(Index).Visible Then
            _lblItemMeas(Index).Enabled = False
            _lblMeas(Index).Visible = False
            Return
        End If

        Dim Measure As Double = 0
        Dim Max As Double = 0
        Dim Min As Double = 0
        Dim Average As Double = 0
        Stp.Conv.Calc.MaxMinAvg(_Crnt.Wave(Index).ToArray, Max, Min, Average)

        Dim rpp As Double = CType(_Crnt.Conf.Ch(Index).Fsv, Double) / 32767

        Dim Csv As New Text.StringBuilder
        Csv.AppendLine((Max * rpp).ToString("F2"))
        Csv.AppendLine((Min * rpp).ToString("F2"))
        Csv.AppendLine((Average * rpp).ToString("F2"))
        Csv.Append((Math.Abs(Max - Min) * rpp).ToString("F2"))

        _lblItemMeas(Index).Enabled = True
        With _lblMeas(Index)
            .Text = Csv.ToString
            .Visible = True
        End With
    End Sub

    Private Sub UpdateIndicationVisibleChannel(ByVal Index As Integer)
        _Crnt.Conf.Ch(Index).Visible = _chkSig(Index).Checked

        SetObjectEnabledChannel(Index)
        DrawGraph()
    End Sub

    Private Sub UpdateIndicationVisibleCursorWaveform(ByVal Index As Integer)
        _Crnt.Conf.Ch(Index).VisibleCursorWave = _chkCurWave(Index).Checked

        DrawGraph()
    End Sub

    Private Sub UpdateIndicationVisibleCursorSpectrum(ByVal Index As Integer)
        _Crnt.Conf.Ch(Index).VisibleCursorSpectrum = _chkCurSpct(Index).Checked

        DrawGraph()
    End Sub

    Private Sub UpdateIndicationAmbHandle()
        CType(tsddbOpt.DropDownItems(0), ToolStripMenuItem).Checked = _Crnt.IsHandleUsed
        ' The third indicator shows SpvActivatedFunction bit 3, which is the completion test only
        ' when the handle is not used, so it is hidden while the handle is used.
        tsslSt(2).Visible = Not _Crnt.IsHandleUsed
    End Sub

    Private Sub UpdateIndicationDrawingArea(ByVal Index As Integer, ByVal Value As Integer)
        With _Crnt.Conf.Ch(Index)
            .DrawingAreaIndex = Value
            ' AdjustDrawingArea gets 2 in spectrum mode and 1 otherwise, matching how DrawGraph
            ' lays out the plots.
            .AdjustDrawingArea(If(chkSpct.Checked, 2, 1))
        End With

        DrawGraph()
    End Sub

    Private Sub UpdateIndicationChannel(ByVal Index As Integer)
        With _Crnt
            ' Changing a channel's signal discards its old samples and spectrum, so no data from
            ' the previous signal is drawn under the new one.
            .Wave(Index).Clear()
            .Spct(Index).Clear()

            With .Conf
                .Settings.ChannelConfigIndex = AdjustChannelConfig()

                With .Ch(Index)
                    .ChannelIndex = CType(_cboSig(Index).SelectedIndex, Protocol.AmbHandle.ChannelAddressIndex)
                    _lblDiv(Index).Text = .DivUnitStrings(True)
                End With
            End With
        End With

        ' The selector chain is updated before the channel's enabled state and measurement,
        ' because clearing an earlier selector resets later ones to 0.
        SetObjectEnabledSignal(Index)
        SetObjectEnabledChannel(Index)
        UpdateIndicationMeasurementValue(Index)
        UpdateIndicationDetailedConfig()
        DrawGraph()
    End Sub

    Private Sub UpdateIndicationMagnitudeDiv(ByVal Index As Integer, ByVal Value As Integer)
        _Crnt.Conf.Ch(Index).MagnitudeIndex = Value
        _lblDiv(Index).Text = _Crnt.Conf.Ch(Index).DivUnitStrings(True)

        DrawGraph()
    End Sub

    Private Sub UpdateIndicationDecibelDiv(ByVal Index As Integer, ByVal Value As Integer)
        ' The decibel scale is shared, so the chosen index is written to every channel.
        For I As Integer = 0 To _Crnt.Conf.Ch.Length - 1
            _Crnt.Conf.Ch(I).DecibelIndex = Value
        Next I

        lblDivDb.Text = Stp.Defined.DecibelDiv.StringsWithDiv(_Crnt.Conf.Ch(Index).DecibelIndex)
        DrawGraph()
    End Sub

    Private Sub UpdateIndicationOffsetX(ByVal Index As Integer, ByVal Value As Integer)
        _Crnt.Conf.Ch(Index).OffsetIndexX = Value
        DrawGraph()
    End Sub

    Private Sub UpdateIndicationOffsetY(ByVal Index As Integer, ByVal Value As Integer)
        _Crnt.Conf.Ch(Index).OffsetIndexY = Value
        DrawGraph()
    End Sub

    Private Sub UpdateIndicationOffsetDb(ByVal Index As Integer, ByVal Value As Integer)
        ' Like the decibel division, the decibel offset is applied to every channel together.
        For I As Integer = 0 To _Crnt.Conf.Ch.Length - 1
            _Crnt.Conf.Ch(I).OffsetIndexDb = Value
        Next I

        DrawGraph()
    End Sub

    Private Sub UpdateIndicationTimeDiv(ByVal Value As Integer)
        _Crnt.Conf.Settings.TimeDivIndex = Value
        lblTimeDiv.Text = Stp.Defined.TimeDiv.StringsWithDiv(_Crnt.Conf.Settings.TimeDivIndex)

        DrawGraph()
    End Sub

    Private Sub UpdateIndicationMaxFrq(ByVal Value As Integer)
        _Crnt.Conf.Settings.MaxFrqIndex = Value
        lblMaxFrq.Text = Stp.Defined.MaximumFrequency.StringsWithHz(_Crnt.Conf.Settings.MaxFrqIndex)

        DrawGraph()
    End Sub

    Private Sub UpdateIndicationSpectrumItem()
        Dim IsSpct As Boolean = _Crnt.Conf.IsSpctrum

        pnlFrq.Visible = IsSpct
        pnlDb.Visible = IsSpct
        For I As Integer = 0 To _pnlCurSpct.Count - 1
            _pnlCurSpct(I).Visible = IsSpct
        Next I

        ' In spectrum mode, odd drawing areas are spectrum plots, so any channel on an odd area
        ' moves down to the even waveform area before it; for example, 3 becomes 2.
        If IsSpct Then
            For I As Integer = 0 To Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1
                If (_Crnt.Conf.Ch(I).DrawingAreaIndex Mod 2) = 1 Then
                    _Crnt.Conf.Ch(I).DrawingAreaIndex -= 1
                End If
            Next I
        End If

        UpdateIndicationDetailedConfig()
        DrawGraph()
    End Sub

    Private Sub UpdateIndicationDetailedConfig()
        If Not _Dialog.Activated Then Return
        Dim Text As New Text.StringBuilder
        With _Crnt.Conf.Settings
            Text.Append("Number Of Data: ")
            Text.Append(.EachChannelDataNumWaveform.ToString)
            If _Crnt.Conf.IsSpctrum Then
                Text.Append(" / ")
                Text.Append(.EachChannelDataNumSpectrum.ToString)
            End If
            Text.Append("     ")
            Text.Append("Resolution: ")
            ' Times under one millisecond are shown in whole microseconds, so 0.0005 s reads
            ' "500μs". Longer times use milliseconds with two decimals, so 0.002 s reads "2.00ms".
            If .ResolutionTime < 1 / 1000.0 Then
                Text.Append((.ResolutionTime * 1000 * 1000).ToString("F0"))
                Text.Append("μs")
            Else
                Text.Append((.ResolutionTime * 1000).ToString("F2"))
                Text.Append("ms")
            End If
            If _Crnt.Conf.IsSpctrum Then
                Text.Append(" / ")
                Text.Append(.ResolutionFrq.ToString("F2"))
                Text.Append("Hz")
            End If
            Text.Append("     ")
            Text.Append("Range: ")
            If .RangeTime < 1 / 1000.0 Then
                Text.Append((.RangeTime * 1000 * 1000).ToString("F0"))
                Text.Append("μs")
            Else
                Text.Append((.RangeTime * 1000).ToString("F2"))
                Text.Append("ms")
            End If
            If _Crnt.Conf.IsSpctrum Then
                Text.Append(" / ")
                Text.Append(.RangeFrq.ToString("F2"))
                Text.Append("Hz")
            End If
            Text.Append("     ")
        End With

        tsslInfo.Text = Text.ToString
    End Sub
#End Region

End Class

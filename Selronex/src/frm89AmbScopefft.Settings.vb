' Manages a test dialog that loads, edits and saves FFT measurement data, and builds parameter
' strings for four FFT types. Loading a data file parses hex fields from stored strings into the
' shared GlobalVariable._Config.AmbScopeFft settings. Those settings then go into the
' frequency-response controls, and from there back into 64-character hex templates. Plot settings
' are kept in the same config and updated by the Adjust* methods, each of which ends with Redraw.
' The _Dialog.Activated flag is set only once the link is up, and the SetParam* methods do nothing
' while it is false.
Imports Selronex.Stp

Partial Public Class frm89AmbScopefft
    Inherits System.Windows.Forms.Form

#Region "Property"

#End Region ' "Property"

#Region "Function/Method"

    ''' <summary>
    ''' Tears the dialog down in a fixed order. It clears Activated first so that SetParam* handlers
    ''' fired during teardown return early. It stops both timers, then saves the form layout and
    ''' AmbScopeFft settings while the form still exists. Finally it unhooks the handlers and
    ''' disposes the form.
    ''' </summary>
    Private Sub EndDialogProc()
        Dim i As Integer = 0

        _Dialog.Activated = False

        tmrWait.Stop()
        tmrMsg.Stop()

        GlobalVariable._Config.Forms.Form(Stp.Defined.FormIndex.AmbScopeFft).SaveFormProperty(Me)
        GlobalVariable._Config.AmbScopeFft.SaveXml(GlobalVariable._Config.AmbScopeFft, Nothing)

        InitializeEventHandler(False)

        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Puts the form into a waiting state: busy cursor, Run and Abort disabled, and the linking
    ''' message shown. Activated stays false until BeginCommLoading sees the link active.
    ''' </summary>
    Private Sub BeginCommLinking()


        Me.Cursor = Cursors.AppStarting
        btnQuit.Focus()

        SetObjectEnabled(False)
        ' Clearing with Nothing first stops tmrMsg and resets any failure colour before the
        ' linking text is shown.
        UpdateMessage(Nothing)
        UpdateMessage(Defined.ShortMessage.NowLinking)

        _Dialog.Activated = False

        tmrWait.Start()
    End Sub

    ''' <summary>
    ''' Does nothing until GlobalVariable._Stp.IsActivated is true, so it can be called repeatedly.
    ''' On success it undoes every change BeginCommLinking made and sets Activated.
    ''' </summary>
    Private Sub BeginCommLoading()
        If (GlobalVariable._Stp.IsActivated) Then
            tmrWait.Stop()
            UpdateMessage(Nothing)
            SetObjectEnabled(True)
            Me.Cursor = Cursors.Default

            _Dialog.Activated = True
        End If
    End Sub

    ''' <summary>
    ''' An aborted link keeps Run and Abort disabled even when Enabled is True, because both buttons
    ''' take Enabled And Not IsAborted.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        Dim BlnTmp As Boolean = Enabled And Not GlobalVariable._Stp.IsAborted

        Me.SuspendLayout()

        btnRun.Enabled = BlnTmp
        btnAbort.Enabled = BlnTmp

        Me.ResumeLayout()
    End Sub

    Private Sub SetObjectEnabledCursor(ByVal Enabled As Boolean)
        chkCurSync.Enabled = Enabled
        pnlConsCurA.Enabled = Enabled
        pnlConsCurB.Enabled = Enabled
    End Sub

    ''' <summary>
    ''' When the open dialog is confirmed, the test-box list is rebuilt from the path held in the
    ''' config's TestBoxFilePath.
    ''' </summary>
    Private Sub LoadConfigFile()

        If (Storage.Dialog.SelectOpenFile(GlobalVariable._Config.AmbScopeFft.TestBoxFilePath, Storage.DialogFilter.MltAll)) Then
            Call InitializeTestboxList(GlobalVariable._Config.AmbScopeFft.TestBoxFilePath)
        End If

    End Sub

    ''' <summary>
    ''' Reads the six-line layout that SaveDataFile writes: the file ID, the FFT type, then the
    ''' test-current, test-box, scope-config and scope-data strings. Every check exits with a
    ''' failure message and leaves the current data untouched. State is replaced only after all six
    ''' lines pass.
    ''' </summary>
    Private Sub LoadDataFile()
        Dim FilePath As String = GlobalVariable._Config.AmbScopeFft.DataFolderPath
        Dim DataArray As String() = Nothing
        Dim Message As String = String.Empty
        Dim FftTypeIndex As Integer = 0
        Dim PacketQtyIndex As Integer = 0

        ' FilePath starts as the data folder, and after the dialog the same variable is used as
        ' the chosen file's path.
        If Not Storage.Dialog.SelectOpenFile(FilePath, Storage.DialogFilter.FftAll) Then
            Exit Sub
        End If

        If Not Storage.File.ReadEachLine(FilePath, DataArray, Message) Then
            Call UpdateMessage(Message, True)
            Exit Sub
        End If

        ' Lines after the sixth are ignored; fewer than six is rejected before any index is read.
        If DataArray.Length < 6 Then
            Call UpdateMessage(Defined.ShortMessage.InvalidDataFormat, True)
            Exit Sub
        End If

        If DataArray(0) <> Def.FftFileId Then
            Call UpdateMessage(Defined.ShortMessage.InvalidDataFormat, True)
            Exit Sub
        End If

        If String.IsNullOrEmpty(DataArray(1)) Then
            Call UpdateMessage(Defined.ShortMessage.InvalidDataFormat, True)
            Exit Sub
        End If
        ' The type line is parsed as hex, so "A" reads as 10.
        If Not Integer.TryParse(DataArray(1), Globalization.NumberStyles.HexNumber, Nothing, FftTypeIndex) Then
            Call UpdateMessage(Defined.ShortMessage.InvalidDataFormat, True)
            Exit Sub
        End If
        If String.IsNullOrEmpty(DataArray(2)) Then
            Call UpdateMessage(Defined.ShortMessage.InvalidDataFormat, True)
            Exit Sub
        End If
        If String.IsNullOrEmpty(DataArray(3)) Then
            Call UpdateMessage(Defined.ShortMessage.InvalidDataFormat, True)
            Exit Sub
        End If
        If String.IsNullOrEmpty(DataArray(4)) Then
            Call UpdateMessage(Defined.ShortMessage.InvalidDataFormat, True)
            Exit Sub
        End If
        If String.IsNullOrEmpty(DataArray(5)) Then
            Call UpdateMessage(Defined.ShortMessage.InvalidDataFormat, True)
            Exit Sub
        End If

        '● Initialize data
        _FftTypeIndex = CType(FftTypeIndex, FftTypeIndex)
        _TestCrntConf = DataArray(2)
        _TestBoxConf = DataArray(3)
        _ScopeConf = DataArray(4)
        _ScopeData = DataArray(5)

        ' The four setters write parsed values into the config. UpdateUserConfig then copies the
        ' config into the controls, so the setters must run first.
        Call SetAxis(_FftTypeIndex)
        Call SetPacketNum()
        Call SetMultiple()
        Call SetGain(_FftTypeIndex)

        Call UpdateUserConfig(_FftTypeIndex)
        ' Runs after the controls hold the loaded values; only a frequency-response file writes
        ' them, and its channels, back to the config.
        Call SetParamFrqRes(_FftTypeIndex = frm89AmbScopefft.FftTypeIndex.Lev)
        Call UpdateFftData()
    End Sub

    ''' <summary>
    ''' Reads the 16-bit hex field at characters 17–20 of _ScopeConf and keeps bits 7–9 as a
    ''' packet-quantity index. For example, "3F28" is 16168; 16168 &gt;&gt; 7 is 126, and 126 And 7
    ''' gives index 6.
    ''' </summary>
    Private Sub SetPacketNum()
        Dim BaseVal As Integer = 0
        Dim Value As Integer = 0

        ' Expects _ScopeConf to be at least 20 characters, since Substring throws on shorter text.
        ' A non-hex field parses to 0, because TryParse zeroes its result on failure.
        Call Integer.TryParse(_ScopeConf.Substring(16, 4), Globalization.NumberStyles.HexNumber, Nothing, BaseVal)
        Value = (BaseVal >> 7) And 7

        GlobalVariable._Config.AmbScopeFft.PacketNum = Protocol.AmbHandle.PacketQty.Values(Value)
    End Sub

    ''' <summary>
    ''' Characters 5–8 of _ScopeConf hold the Multiple. This is the same field that SetParamFrqRes
    ''' writes with Mid at position 5.
    ''' </summary>
    Private Sub SetMultiple()
        Dim Value As Integer = 1

        Call Integer.TryParse(_ScopeConf.Substring(4, 4), Globalization.NumberStyles.HexNumber, Nothing, Value)

        GlobalVariable._Config.AmbScopeFft.Multiple = Value
    End Sub
    ''' <summary>
    ''' Turns the raw gain field (characters 13–16 of _TestBoxConf) into a percentage of &amp;H7FF,
    ''' rounded to one decimal. For example, "0400" is 1024, and 1024 * 100 / 2047 gives 50.0.
    ''' SetParamFrqRes applies the inverse.
    ''' </summary>
    Private Sub SetGain(ByVal Index As FftTypeIndex)
        Dim Value As Integer = 1

        Call Integer.TryParse(_TestBoxConf.Substring(12, 4), Globalization.NumberStyles.HexNumber, Nothing, Value)
        GlobalVariable._Config.AmbScopeFft.Gain(Index) = Math.Round(Value * 100 / &H7FF, 1)
    End Sub
    ''' <summary>
    ''' Characters 11–12 of _TestBoxConf hold the axis value as two hex digits. SetParamFrqRes
    ''' writes this same field.
    ''' </summary>
    Private Sub SetAxis(ByVal Index As FftTypeIndex)
        Dim Value As Integer = 1

        Call Integer.TryParse(_TestBoxConf.Substring(10, 2), Globalization.NumberStyles.HexNumber, Nothing, Value)
        GlobalVariable._Config.AmbScopeFft.Axis(Index) = Value
    End Sub

    ''' <summary>
    ''' Selects the radio button for the loaded type. Only the frequency-response type has controls
    ''' to fill.
    ''' </summary>
    Private Sub UpdateUserConfig(ByVal Index As frm89AmbScopefft.FftTypeIndex)

        _rbtFft(_FftTypeIndex).Checked = True

        Select Case Index
            Case FftTypeIndex.Lev
                ' Each assignment is wrapped separately so that one bad stored value falls back
                ' alone. A NumericUpDown value outside Minimum..Maximum throws, and the catch sets
                ' a fixed fallback.
                Try
                    cboFrAxis.SelectedValue = GlobalVariable._Config.AmbScopeFft.Axis(Index)
                Catch ex As Exception
                    cboFrAxis.SelectedValue = Protocol.AmbHandle.ExcPoint.Values(9)
                End Try
                Try
                    cboFrPkt.SelectedValue = GlobalVariable._Config.AmbScopeFft.PacketNum
                Catch ex As Exception
                    cboFrPkt.SelectedValue = Protocol.AmbHandle.PacketQty.Values(6)
                End Try
                Try
                    nudFrPeriod.Value = Convert.ToDecimal(GlobalVariable._Config.AmbScopeFft.Multiple)
                Catch ex As Exception
                    nudFrPeriod.Value = Convert.ToDecimal(Config.AmbScopeFft.DefaultPeriodFrq)
                End Try
                Try
                    nudFrGain.Value = Convert.ToDecimal(GlobalVariable._Config.AmbScopeFft.Gain(Index))
                Catch ex As Exception
                    nudFrGain.Value = 10
                End Try
            Case FftTypeIndex.Mr
                ' No Setting
            Case FftTypeIndex.Ctrl
                ' No Setting
            Case FftTypeIndex.Amp
                ' No Setting
        End Select

    End Sub


    ''' <summary>
    ''' A left-button press records the position in both sPos and ePos. The cursor moves only while
    ''' chkCurEn is checked, to the plot index under e.X for the current plot type and log setting.
    ''' </summary>
    Private Sub UpdateIndicationCursor(ByVal Index As Integer, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Pos As Integer = 0

        If e.Button = Windows.Forms.MouseButtons.Left Then
            sPos = e
            ePos = e
        End If

        If Not chkCurEn.Checked Then
            Exit Sub
        End If

        _CursorIndex(Index) = GetPlotIndexX(Index, chkLogX.Checked, e.X)
        _hsbCur(Index).Value = _CursorIndex(Index)
    End Sub

    ''' <summary>
    ''' Refuses to save when no scope data is loaded. The chosen folder is stored back into the
    ''' config so the next dialog opens there.
    ''' </summary>
    Private Sub SaveDataFile()
        Dim FftTypeIndex As String = vbNullString

        If String.IsNullOrEmpty(_ScopeData) Then
            Call UpdateMessage(Defined.ShortMessage.NoData, True)
            Exit Sub
        End If

        Dim FilePath As String = GlobalVariable._Config.AmbScopeFft.DataFolderPath

        If Not Storage.Dialog.SelectSaveFile(FilePath, Storage.DialogFilter.FftAll, False) Then
            Exit Sub
        End If

        GlobalVariable._Config.AmbScopeFft.DataFolderPath = IO.Path.GetDirectoryName(FilePath)

        Dim StrBuilder As New System.Text.StringBuilder

        StrBuilder.AppendLine(Def.FftFileId)
        ' The type is written as a decimal number, while LoadDataFile parses it as hex.
        StrBuilder.AppendLine(Convert.ToInt32(_FftTypeIndex).ToString())
        StrBuilder.AppendLine(_TestCrntConf)
        StrBuilder.AppendLine(_TestBoxConf)
        StrBuilder.AppendLine(_ScopeConf)
        StrBuilder.AppendLine(_ScopeData)

        Dim Message As String = String.Empty

        If Not Storage.File.WriteNew(FilePath, StrBuilder.ToString, Message) Then
            Call UpdateMessage(Message, True)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Order matters. The scope data is parsed first, then the FFT is computed with the current
    ''' window, then per-channel measurements are taken from the results, and finally the plot is
    ''' drawn.
    ''' </summary>
    Private Sub UpdateFftData()

        Call SetScopeData(_ScopeData)

        Call CalcFft(_WinTypeIndex)

        Call UpdateWaveformMeasurementValue(ChIndex.A)
        Call UpdateWaveformMeasurementValue(ChIndex.B)

        Call Redraw()
    End Sub

    ''' <summary>
    ''' Exports the plotted pair as text, using the tab separator only for a .tsv extension. Each
    ''' pair is the series at PlotTop and its partner at PlotTop + 1, so DataIndex must keep each
    ''' pair adjacent.
    ''' </summary>
    Private Sub SaveData()
        Dim FilePath As String = String.Empty
        Dim DataText As String = String.Empty
        Dim StrBuilder As New System.Text.StringBuilder

        If Not Storage.Dialog.SelectSaveFile(FilePath, Storage.DialogFilter.CsvTsvAll, False) Then
            Exit Sub
        End If

        ' The columns follow the plot on screen, picked as Redraw picks it: the waveforms over
        ' time, or the gain and phase of the chosen spectrum over frequency.
        Dim Separator As Char = Defined.CharCode.Comma
        If IO.Path.GetExtension(FilePath).ToLower() = Storage.FileExtension.Tsv(True) Then Separator = Defined.CharCode.Tab
        Dim PlotTop As Integer = DataIndex.WaveA
        Select Case True
            Case rbtPlotSpectA.Checked : PlotTop = DataIndex.SpGainA
            Case rbtPlotSpectB.Checked : PlotTop = DataIndex.SpGainB
            Case rbtPlotTrans.Checked : PlotTop = DataIndex.TransGain
            Case rbtPlotOpen.Checked : PlotTop = DataIndex.LoopGain
        End Select
        Dim IsWave As Boolean = (PlotTop = DataIndex.WaveA)
        Dim Resolution As Double = If(IsWave, GlobalVariable._Config.AmbScopeFft.ResolutionTime, GlobalVariable._Config.AmbScopeFft.ResolutionFrequency)
        StrBuilder.AppendLine(lblTitleMain.Text)
        StrBuilder.AppendLine(String.Join(Separator, If(IsWave, New String() {"No", "Time", "CH A", "CH B"}, New String() {"No", "Frequency", "Gain", "Phase"})))
        ' Rows stop at the shorter of the two series, so a length mismatch never indexes past
        ' either list.
        For i As Integer = 0 To Math.Min(_Plot(PlotTop).Count, _Plot(PlotTop + 1).Count) - 1
            StrBuilder.Append(i.ToString()).Append(Separator)
            ' The X column is the row number times the resolution. For example, with a resolution
            ' of 0.5, row 4 gets 2.
            StrBuilder.Append((i * Resolution).ToString()).Append(Separator)
            StrBuilder.Append(_Plot(PlotTop)(i).ToString()).Append(Separator)
            StrBuilder.AppendLine(_Plot(PlotTop + 1)(i).ToString())
        Next

        ' Writing an empty file first truncates any earlier content before the text is appended.
        Storage.File.WriteNew(FilePath, "", Nothing)

        Storage.File.WriteAppend(FilePath, StrBuilder.ToString, Nothing)


    End Sub

    ''' <summary>
    ''' Applies the selected list row. Sub-item 0 holds the FFT type as decimal text, and sub-item 4
    ''' holds a scope-config hex string laid out like _ScopeConf. Nothing changes when no row is
    ''' selected.
    ''' </summary>
    Private Sub ApplyItemDisplay()
        Dim ItemIndex As Integer = -1
        Dim ItemText As String = String.Empty

        If lvwTestboxList.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        GlobalVariable._Config.AmbScopeFft.ListIndex = lvwTestboxList.SelectedItems(0).Index

        '● FFT Parameter
        ItemText = lvwTestboxList.SelectedItems(0).SubItems(0).Text
        ItemIndex = -1
        ' Text that does not parse leaves the index at 0 rather than -1, since TryParse overwrites
        ' it.
        Call Integer.TryParse(ItemText, ItemIndex)

        Call SetObjectEnabledFftType(ItemIndex)

        '● Multiple
        Dim BaseVal As Integer = 1
        ' Characters 5–8 hold the Multiple and characters 17–20 the packet bits, as in SetMultiple
        ' and SetPacketNum.
        ItemText = lvwTestboxList.SelectedItems(0).SubItems(4).Text.Substring(4, &H4)
        Call Integer.TryParse(ItemText, Globalization.NumberStyles.HexNumber, Nothing, BaseVal)
        GlobalVariable._Config.AmbScopeFft.Multiple = BaseVal

        ItemText = lvwTestboxList.SelectedItems(0).SubItems(4).Text.Substring(16, &H4)
        ItemIndex = 0
        Call Integer.TryParse(ItemText, Globalization.NumberStyles.HexNumber, Nothing, ItemIndex)
        ItemIndex = (ItemIndex >> 7) And 7
        ' Here the packet count comes from PacketQty.Strings converted to an integer, whereas
        ' SetPacketNum uses PacketQty.Values.
        ItemIndex = Convert.ToInt32(Protocol.AmbHandle.PacketQty.Strings(ItemIndex))
        GlobalVariable._Config.AmbScopeFft.PacketNum = ItemIndex

        '● Channel
        For Index As Integer = 0 To &H2 - 1

            ' Channels A and B sit in consecutive four-digit fields starting at character 25:
            ' characters 25–28 for channel A and 29–32 for channel B.
            ItemText = lvwTestboxList.SelectedItems(0).SubItems(4).Text.Substring(24 + Index * 4, 4)
            ItemIndex = 0
            Call Integer.TryParse(ItemText, Globalization.NumberStyles.HexNumber, Nothing, ItemIndex)
            GlobalVariable._Config.AmbScopeFft.Ch(Index).ChannelIndex = ItemIndex

            _pnlCh(Index).Visible = True

            '● Physical Value Division
            _lblDivY(0)(Index).Text = GlobalVariable._Config.AmbScopeFft.Ch(Index)(False)

        Next Index

        Call Redraw()

    End Sub

    ''' <summary>
    ''' Disables all four FFT group boxes, then enables at most one. An index matching no case
    ''' leaves them all disabled.
    ''' </summary>
    Private Sub SetObjectEnabledFftType(ByVal Index As FftTypeIndex)
        Dim ItemText As String = String.Empty

        gbxFftFrqRes.Enabled = False
        gbxFftMr.Enabled = False
        gbxFftCtrl.Enabled = False
        gbxFftAmp.Enabled = False

        Select Case Index
            Case FftTypeIndex.Lev
                gbxFftFrqRes.Enabled = True
            Case FftTypeIndex.Mr
                gbxFftMr.Enabled = True
            Case FftTypeIndex.Ctrl
                gbxFftCtrl.Enabled = True
            Case FftTypeIndex.Amp
                gbxFftAmp.Enabled = True
        End Select

    End Sub

    ''' <summary>
    ''' Stores the window choice, then recomputes and redraws with it.
    ''' </summary>
    Private Sub ApplyWindowType(ByVal Index As Defined.FftWindowIndex)

        _WinTypeIndex = Index

        ' The fourth drop-down item holds the window submenu. Item i is checked only when i equals
        ' the enum value, which relies on the submenu being in the enum's order.
        With CType(tsddbOpt.DropDownItems(3), ToolStripMenuItem)
            For i As Integer = 0 To [Enum].GetValues(GetType(Defined.FftWindowIndex)).Length - 1
                CType(.DropDownItems(i), ToolStripMenuItem).Checked = (i = CType(Index, Integer))
            Next i
        End With

        Call CalcFft(_WinTypeIndex)
        Call Redraw()
    End Sub

    ''' <summary>
    ''' Sends waveform plots to the time lookup and every other plot type to the spectrum lookup,
    ''' which also takes the log-X setting.
    ''' </summary>
    Private Function GetPlotIndexX(ByVal Index As Integer, ByVal IsLogScale As Boolean, ByVal PosX As Integer) As Integer
        Dim PlotIndexX As Integer = 0

        If _PlotIndex = PlotIndex.Wave Then
            PlotIndexX = GetCursorIndexWaveform(Index, PosX)
        Else
            PlotIndexX = GetCursorIndexSpectrum(Index, PosX, IsLogScale)
        End If

        Return PlotIndexX
    End Function

    ''' <summary>
    ''' Ordinary messages stop tmrMsg and show on a transparent background. Failure messages get the
    ''' failure colour and start tmrMsg. Passing Nothing clears the text.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Message As String, Optional ByVal IsFailed As Boolean = False)
        With tsslMsg
            If Not IsFailed Then
                tmrMsg.Stop()
                .BackColor = Color.Transparent
                .Text = Message
                .Visible = True
            Else
                .BackColor = UI.Defined.ColorFailureMessage
                .Text = Message
                .Visible = True
                tmrMsg.Start()
            End If
        End With
    End Sub

    ''' <summary>
    ''' A waveform plot steps the time/div index, and a spectrum plot steps the maximum-frequency
    ''' index. A Diff of 0 only refreshes the label.
    ''' </summary>
    Private Sub AdjustDivX(ByVal Diff As Integer)
        If _PlotIndex = PlotIndex.Wave Then
            GlobalVariable._Config.AmbScopeFft.TimeDivIndex += Diff
            lblDivX.Text = String.Format("{0}/div", GlobalVariable._Config.AmbScopeFft.TimeDivText)
        Else
            GlobalVariable._Config.AmbScopeFft.MaxFrequencyIndex += Diff
            lblDivX.Text = String.Format("{0}Hz max.", GlobalVariable._Config.AmbScopeFft.MaxFrequencyText)
        End If

        Call Redraw()
    End Sub

    ''' <summary>
    ''' A waveform plot adjusts the per-channel division through the config's default indexer. A
    ''' spectrum plot adjusts the dB/div entry for _PlotIndex - 1, so plot index 1 maps to entry 0.
    ''' </summary>
    Private Sub AdjustDivY(ByVal Index As Integer, ByVal Diff As Integer)
        If _PlotIndex = PlotIndex.Wave Then
            GlobalVariable._Config.AmbScopeFft(Index) += Diff
            _lblDivY(0)(Index).Text = GlobalVariable._Config.AmbScopeFft.Ch(Index)(False)
        Else
            GlobalVariable._Config.AmbScopeFft.DbDivIndex(_PlotIndex - 1) += Diff
            _lblDivY(0)(Index).Text = String.Format("{0}dB/div", GlobalVariable._Config.AmbScopeFft.DbDivValue(_PlotIndex - 1).ToString())
        End If

        Call Redraw()
    End Sub

    ''' <summary>
    ''' The X offset is kept per channel and applies regardless of plot type.
    ''' </summary>
    Private Sub AdjustOffsetX(ByVal Index As Integer, ByVal Diff As Integer)
        GlobalVariable._Config.AmbScopeFft.Ch(Index).OffsetIndexX += Diff
        Call Redraw()
    End Sub

    ''' <summary>
    ''' A waveform plot offsets each channel separately. Every spectrum plot shares one dB offset
    ''' per plot type.
    ''' </summary>
    Private Sub AdjustOffsetY(ByVal Index As Integer, ByVal Diff As Integer)
        If Me._PlotIndex = PlotIndex.Wave Then
            GlobalVariable._Config.AmbScopeFft.Ch(Index).OffsetIndexY += Diff
        Else
            GlobalVariable._Config.AmbScopeFft.DbOffsetIndex(_PlotIndex - 1) += Diff
        End If

        Call Redraw()
    End Sub

    ''' <summary>
    ''' The Adjust calls with a zero step refresh the division labels for the new type. They must
    ''' run before the spectrum branch, because that branch replaces channel B's label with the
    ''' phase-division text, which AdjustDivY(1, 0) would otherwise overwrite.
    ''' </summary>
    Private Sub SetPlotType(ByVal Index As PlotIndex)
        _PlotIndex = Index

        Call AdjustDivY(0, 0)
        Call AdjustDivY(1, 0)
        Call AdjustDivX(0)

        If _PlotIndex = PlotIndex.Wave Then

            lblItemChA.Text = Def.TextCh(ChIndex.A)
            lblItemChB.Text = Def.TextCh(ChIndex.B)

            lblItemMeasA.Visible = True
            lblItemMeasB.Visible = True

            chkLogX.Visible = False

            For ChNo As Integer = 0 To Def.NumCh - 1
                _lblOfs(0)(ChNo).Visible = True
                _lblOfs(1)(ChNo).Visible = True
                _lblOfs(2)(ChNo).Visible = True
                _lblOfs(3)(ChNo).Visible = True
                _lblDivY(1)(ChNo).Visible = True
                _lblDivY(2)(ChNo).Visible = True
                _lblMeas(ChNo).Visible = True
            Next ChNo

        Else
            lblItemChA.Text = Def.TextGain
            lblItemChB.Text = Def.TextPhase

            lblItemMeasA.Visible = False
            lblItemMeasB.Visible = False

            chkLogX.Visible = True

            For ChNo As Integer = 0 To Def.NumCh - 1
                _lblOfs(0)(ChNo).Visible = False
                _lblOfs(1)(ChNo).Visible = False
                _lblMeas(ChNo).Visible = False
            Next ChNo

            ' In spectrum mode, row B shows phase, so its offset and extra division labels are
            ' hidden.
            _lblOfs(2)(1).Visible = False
            _lblOfs(3)(1).Visible = False
            _lblDivY(1)(1).Visible = False
            _lblDivY(2)(1).Visible = False
            _lblDivY(0)(1).Text = Def.TextPhaseDiv

        End If
    End Sub

    ''' <summary>
    ''' Builds the frequency-response hex strings from the current controls. It writes them back to
    ''' the config only when IsSetUserConfig is true.
    ''' </summary>
    Private Sub SetParamFrqRes(ByVal IsSetUserConfig As Boolean)

        If Not _Dialog.Activated Then
            Exit Sub
        End If

        Dim Multiple As Double = nudFrPeriod.Value
        Dim PacketNum As Double = Convert.ToDouble(cboFrPkt.Text)
        Dim DataSize As Double = Convert.ToDouble(Defined.FftDataSize.GetFftDataNum(Convert.ToInt32(12 * PacketNum / 2)))

        ' For example, a Multiple of 10 gives 1 / 0.0008 = 1250, which is shown with two decimals
        ' in lblFrFqrRange.
        Dim FrequencyResolution As Double = 1 / (0.00008 * Multiple)
        ' This inverts SetGain: 50 % gives 50 * 2047 / 100 = 1023.5, which is rounded up to 1024,
        ' or "0400".
        Dim Gain As Double = Convert.ToDouble(nudFrGain.Value) * &H7FF / 100
        Dim TimeMaxTime As Double = (Multiple * DataSize) - 1
        Dim TimeDivIndex As Double = 0.00004 * TimeMaxTime
        Dim MaxFreqIndex As Double = FrequencyResolution / TimeDivIndex

        Dim ValToText As Integer = 0
        Dim AmbScopeFftTmp As New Config.AmbScopeFft
        AmbScopeFftTmp.Multiple = Convert.ToInt32(Multiple)
        AmbScopeFftTmp.PacketNum = Convert.ToInt32(PacketNum)

        lblFrFqrRange.Text = FrequencyResolution.ToString("F2")
        lblFrFrqRes.Text = AmbScopeFftTmp.ResolutionFrequency.ToString("F2")

        ' Each run of placeholder characters in the 64-character template is overwritten with Mid
        ' at 1-based positions. These positions match SetAxis, SetGain and the other readers,
        ' which use 0-based Substring.
        _TestBoxConfFr = "0105000400**####00000000C000C000C000C000000000000000%%%%$$$$0000"
        Mid(_TestBoxConfFr, 11, 2) = Convert.ToInt32(cboFrAxis.SelectedValue).ToString("X2")
        ValToText = Convert.ToInt32(Math.Ceiling(Gain))
        Mid(_TestBoxConfFr, 13, 4) = ValToText.ToString("X4")
        ValToText = Convert.ToInt32(Math.Ceiling(MaxFreqIndex))
        Mid(_TestBoxConfFr, 53, 4) = ValToText.ToString("X4")
        ValToText = Convert.ToInt32(Math.Ceiling(TimeMaxTime))
        Mid(_TestBoxConfFr, 57, 4) = ValToText.ToString("X4")


        _ScopeConfFr = "0001****00000000####0000001300140000000000000000C000C00000000000"
        ValToText = Convert.ToInt32(Multiple)
        Mid(_ScopeConfFr, 5, 4) = ValToText.ToString("X4")
        ' Bits 3 and 5 are set, the packet-combo index goes in bits 7–9, and &H3C00 is added. For
        ' example, index 6 gives 8 + 32 + 768 + 15360 = 16168, or "3F28", which SetPacketNum reads
        ' back as 6.
        ValToText = &H1 << 3
        ValToText = ValToText + (&H1 << 5)
        ValToText = ValToText + (Convert.ToInt32(cboFrPkt.SelectedIndex) << 7)
        ValToText = ValToText + &H3C00
        Mid(_ScopeConfFr, 17, 4) = ValToText.ToString("X4")

        If IsSetUserConfig Then
            With GlobalVariable._Config.AmbScopeFft
                .AxisFrq = Convert.ToInt32(cboFrAxis.SelectedValue)
                .Multiple = Convert.ToInt32(Multiple)
                .PacketNum = Convert.ToInt32(PacketNum)
                .GainFrq = Convert.ToDouble(nudFrGain.Value)
                .Ch(ChIndex.A).ChannelIndex = Stp.Protocol.AmbHandle.ChannelAddressIndex.ExcRes
                .Ch(ChIndex.B).ChannelIndex = Stp.Protocol.AmbHandle.ChannelAddressIndex.FbkRes
            End With
        End If
    End Sub

    ''' <summary>
    ''' Builds the hex strings for the FFT type using fixed Multiple and PacketNum values. It exits
    ''' when inactive, while processing, when the cycle is 0 or when no axis is chosen. It writes
    ''' those fixed values and channels A and B into the config.
    ''' </summary>
    Private Sub SetParamMr()

        If Not _Dialog.Activated Then
            Exit Sub
        End If
        If _Dialog.Processing Then
            Exit Sub
        End If
        If nudMrCycle.Value = 0 Then
            Exit Sub
        End If
        If String.IsNullOrEmpty(cboMrAxis.Text) Then
            Exit Sub
        End If

        Dim Multiple As Double = 326
        Dim PacketNum As Double = 64
        Dim DataSize As Double = Convert.ToDouble(Defined.FftDataSize.GetFftDataNum(Convert.ToInt32(12 * PacketNum / 2)))

        Dim FrequencyResolution As Double = 1 / (0.00008 * Multiple)
        Dim Gain As Double = Convert.ToDouble(nudMrGain.Value) * &H7FF / 100
        ' For example, a cycle of 1 gives 1 / 0.00004 = 25000 = "0061A8". The value is capped at
        ' &HFFFFFF so it fits six hex digits.
        Dim FreqDivIndex As Double = Convert.ToDouble(nudMrCycle.Value) / (0.00004)

        Dim ValToText As Integer = 0
        Dim FreqText As String = String.Empty
        Dim BlockCount As Integer = 0

        GlobalVariable._Config.AmbScopeFft.Multiple = Convert.ToInt32(Multiple)
        GlobalVariable._Config.AmbScopeFft.PacketNum = Convert.ToInt32(PacketNum)
        GlobalVariable._Config.AmbScopeFft.Ch(ChIndex.A).ChannelIndex = Stp.Protocol.AmbHandle.ChannelAddressIndex.ExcRes
        GlobalVariable._Config.AmbScopeFft.Ch(ChIndex.B).ChannelIndex = Stp.Protocol.AmbHandle.ChannelAddressIndex.FbkRes

        _TestBoxConfMr = "01050002****####00000000C000C000C000C0000000000000010000$$$$$$00"

        ' The axis combo's value carries several hex fields. Its first 4 characters go here and
        ' the next 8 go into the scope string, so it needs at least 12 characters.
        Mid(_TestBoxConfMr, 9, 4) = Convert.ToString(cboMrAxis.SelectedValue).Substring(0, 4)

        ValToText = Convert.ToInt32(Math.Ceiling(Gain))
        Mid(_TestBoxConfMr, 13, 4) = ValToText.ToString("X4")

        ValToText = Convert.ToInt32(Math.Ceiling(FreqDivIndex))
        If (ValToText > &HFFFFFF) Then : ValToText = &HFFFFFF : End If
        FreqText = ValToText.ToString("X6")
        ' The six-digit value is split: the low four digits go to characters 57–60 and the top two
        ' to 61–62. For example, "0061A8" becomes "61A8" then "00".
        Mid(_TestBoxConfMr, 57, 4) = FreqText.Substring(2, 4)
        Mid(_TestBoxConfMr, 61, 2) = FreqText.Substring(0, 2)

        _ScopeConfMr = "0001****00000000####0000%%%%$$$$0000000000000000C000C00000000000"
        ValToText = Convert.ToInt32(Multiple)
        Mid(_ScopeConfMr, 5, 4) = ValToText.ToString("X4")

        ValToText = 0
        ValToText = ValToText + (&H1 << 5)
        ' Bits 7–9 hold the position of "64" in PacketQty.Strings, the same field SetPacketNum
        ' decodes.
        ValToText = ValToText + (Array.IndexOf(Protocol.AmbHandle.PacketQty.Strings, PacketNum.ToString("F0")) << 7)
        Mid(_ScopeConfMr, 17, 4) = ValToText.ToString("X4")
        Mid(_ScopeConfMr, 25, 8) = Convert.ToString(cboMrAxis.SelectedValue).Substring(4, 8)

    End Sub

    ''' <summary>
    ''' 制御電流FFT.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetParamCl()

        ' Guards as SetParamMr, without the cycle check. It also stores the gain percentage as
        ' GainCtrl and fixes channels 30 and 32 in the config.
        If Not _Dialog.Activated Then
            Exit Sub
        End If
        If _Dialog.Processing Then
            Exit Sub
        End If
        If String.IsNullOrEmpty(cboClAxis.Text) Then
            Exit Sub
        End If

        Dim Multiple As Double = 2
        Dim PacketNum As Double = 192
        Dim DataSize As Double = Convert.ToDouble(Defined.FftDataSize.GetFftDataNum(Convert.ToInt32(12 * PacketNum / 2)))

        Dim FrequencyResolution As Double = 1 / (0.00008 * Multiple)
        Dim Gain As Double = Convert.ToDouble(nudClGain.Value) * &H7FF / 100
        Dim Offset As Double = 0.08184
        Dim Offset2 As Double = 61095

        Dim ValToText As Integer = 0
        Dim FreqText As String = String.Empty
        Dim BlockCount As Integer = 0

        With GlobalVariable._Config.AmbScopeFft
            .Multiple = Convert.ToInt32(Multiple)
            .PacketNum = Convert.ToInt32(PacketNum)
            .GainCtrl = Convert.ToDouble(nudClGain.Value)
            .Ch(ChIndex.A).ChannelIndex = 30
            .Ch(ChIndex.B).ChannelIndex = 32
        End With

        '●送信情報(12バイト目～)
        _TestBoxConfCl = "0106000200**####00000000C000C000C000C000000000000000%%%%$$$$$$%%"

        ' The first two characters of the axis value give the axis field, and characters 3–14 fill
        ' characters 49–60 of the scope string, so the value needs at least 14 characters.
        Mid(_TestBoxConfCl, 11, 2) = Convert.ToString(cboClAxis.SelectedValue).Substring(0, 2)

        ValToText = Convert.ToInt32(Math.Ceiling(Gain))
        Mid(_TestBoxConfCl, 13, 4) = ValToText.ToString("X4")

        ' Uses the same low-four/high-two split as SetParamMr. This value fills characters 53–56
        ' and 63–64, and the next one fills 57–62.
        ValToText = Convert.ToInt32(Math.Ceiling(Offset2))
        If (ValToText > &HFFFFFF) Then : ValToText = &HFFFFFF : End If
        FreqText = ValToText.ToString("X6")
        Mid(_TestBoxConfCl, 53, 4) = FreqText.Substring(2, 4)
        Mid(_TestBoxConfCl, 63, 2) = FreqText.Substring(0, 2)

        ValToText = Convert.ToInt32(Math.Ceiling(Offset / 0.00004))
        If (ValToText > &HFFFFFF) Then : ValToText = &HFFFFFF : End If
        FreqText = ValToText.ToString("X6")
        Mid(_TestBoxConfCl, 57, 4) = FreqText.Substring(2, 4)
        Mid(_TestBoxConfCl, 61, 2) = FreqText.Substring(0, 2)

        _ScopeConfCl = "0001****00000000####0000001E001F0000000000000000%%%%%%%%%%%%0000"
        ValToText = Convert.ToInt32(Multiple)
        Mid(_ScopeConfCl, 5, 4) = ValToText.ToString("X4")
        ' Builds the packet word as SetParamFrqRes does, except that the packet index comes from
        ' looking up the fixed PacketNum instead of the combo's position.
        ValToText = &H1 << 3
        ValToText = ValToText + (&H1 << 5)
        ValToText = ValToText + (Array.IndexOf(Protocol.AmbHandle.PacketQty.Strings, PacketNum.ToString("F0")) << 7)
        ValToText = ValToText + &H3C00
        Mid(_ScopeConfCl, 17, 4) = ValToText.ToString("X4")
        Mid(_ScopeConfCl, 49, 12) = Convert.ToString(cboClAxis.SelectedValue).Substring(2, 12)

    End Sub

#End Region ' "Function/Method"


End Class

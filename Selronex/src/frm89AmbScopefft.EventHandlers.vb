' Routes the form's UI, timer, background-worker and communication events to the form's own
' processing methods. The lifecycle runs Load → Initialize, then Shown → BeginDialogProc, and
' FormClosed → EndDialogProc, while FormClosing refuses to close as long as _Dialog.Processing is
' set. Repeated controls are held in lists (_rbtPlot, _rbtFft, _lblDivY, _lblOfs, _picPlot,
' _hsbCur) and share one handler each; the handler finds its entry with IndexOf on the sender.
' Those shared handlers have no Handles clause, so they run only for controls attached with
' AddHandler. Each communication completion handler passes the matching _Stp.Data block to a
' CheckComm method.
Imports Selronex.Stp

Partial Class frm89AmbScopefft
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    ' Display control operator
    '--------------------------------------------------------------------------------
    'Form
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Initialize form
        Initialize()

    End Sub

    ''' <summary>
    ''' Shown fires after Load, so dialog processing starts only after Initialize has run and the
    ''' window is first on screen.
    ''' </summary>
    Private Sub frmObj_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Start form processing
        BeginDialogProc()

    End Sub

    ''' <summary>
    ''' Setting e.Cancel to True keeps the form open, so this also blocks btnQuit's Close() and the
    ''' window's close box until processing ends.
    ''' </summary>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Disable to quit during busy status
        e.Cancel = _Dialog.Processing

    End Sub

    ''' <summary>
    ''' Reached only when FormClosing did not cancel, so EndDialogProc runs once, when processing is
    ''' idle.
    ''' </summary>
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' End form processing
        EndDialogProc()

    End Sub

    'ListView
    Private Sub lvwTestboxList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTestboxList.SelectedIndexChanged

        ' ListView raises this both when an item is deselected and when a new one is selected, so
        ' ApplyItemDisplay can run with no item selected.
        ApplyItemDisplay()

    End Sub


    'Group
    Private Sub rbtPlot_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' CheckedChanged fires for the button being unchecked as well as the one being checked, so
        ' only the newly checked button proceeds and SetPlotType runs once per change, with the
        ' button's position in _rbtPlot.
        If CType(sender, RadioButton).Checked Then
            SetPlotType(_rbtPlot.IndexOf(CType(sender, RadioButton)))
        End If

    End Sub

    Private Sub rbtFft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Same rule as the plot buttons, using the position in _rbtFft as the FFT type.
        If CType(sender, RadioButton).Checked Then
            SetObjectEnabledFftType(_rbtFft.IndexOf(CType(sender, RadioButton)))
        End If

    End Sub

    Private Sub chkLogX_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogX.CheckedChanged

        ' Only the axis scaling changes, so a redraw is enough and no data is reloaded.
        Redraw()

    End Sub

    Private Sub chkCurEn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCurEn.CheckedChanged

        ' Control states are set before the redraw so that the plot reflects the new cursor
        ' setting.
        SetObjectEnabledCursor(CType(sender, CheckBox).Checked)
        Redraw()

    End Sub

    'Button
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click

        Close()

    End Sub

    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click

        ' Run and Abort share ProcessFft, and the flag chooses start (True) or stop (False).
        ProcessFft(True)

    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbort.Click

        ProcessFft(False)

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        SaveData()

    End Sub

    'Label
    Private Sub lblDivXm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDivXm.MouseDown

        ' MouseDown reacts on press, and each press moves the X division one step down (-1) or up
        ' (+1).
        AdjustDivX(-1)

    End Sub

    Private Sub lblDivXp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDivXp.MouseDown

        AdjustDivX(1)

    End Sub

    Private Sub lblObj_Mouse_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The hand cursor shown on entering a clickable label is reset here when the mouse leaves
        ' it.
        Cursor = Cursors.Default

    End Sub

    Private Sub lblObj_Mouse_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

        Cursor = Cursors.Hand

    End Sub

    Private Sub lblDivYm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' _lblDivY(1) holds the minus labels and _lblDivY(2) the plus labels, and the label's
        ' position in its list selects which entry AdjustDivY changes.
        AdjustDivY(_lblDivY(1).IndexOf(CType(sender, Label)), -1)

    End Sub

    Private Sub lblDivYp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        AdjustDivY(_lblDivY(2).IndexOf(CType(sender, Label)), 1)

    End Sub

    Private Sub lblOfsXm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' _lblOfs is used as four lists: 0 is X minus, 1 is X plus, 2 is Y minus and 3 is Y plus.
        AdjustOffsetX(_lblOfs(0).IndexOf(CType(sender, Label)), -1)

    End Sub

    Private Sub lblOfsXp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        AdjustOffsetX(_lblOfs(1).IndexOf(CType(sender, Label)), 1)

    End Sub

    Private Sub lblOfsYm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        AdjustOffsetY(_lblOfs(2).IndexOf(CType(sender, Label)), -1)

    End Sub

    Private Sub lblOfsYp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        AdjustOffsetY(_lblOfs(3).IndexOf(CType(sender, Label)), 1)

    End Sub

    'PictureBox
    Private Sub picPlot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' A press places the indication cursor at the mouse position on the plot whose index in
        ' _picPlot matches the sender.
        UpdateIndicationCursor(_picPlot.IndexOf(CType(sender, PictureBox)), e)

    End Sub

    Private Sub picPlot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Control.MouseButtons is None (0) when no button is held, so the cursor follows the mouse
        ' only while it is dragged.
        If Control.MouseButtons Then
            UpdateIndicationCursor(_picPlot.IndexOf(CType(sender, PictureBox)), e)
        End If

    End Sub

    'HScrollBar
    Private Sub hsbCur_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Scroll changes are ignored while the cursor is disabled.
        If chkCurEn.Checked Then

            '---------------------------------------------------
            Dim index As Integer = _hsbCur.IndexOf(CType(sender, HScrollBar))
            ' The cursor index is stored before UpdateData and Redraw, which use it.
            _CursorIndex(index) = _hsbCur.Item(index).Value

            'Reload
            UpdateData(_CursorIndex(index))

            'Update display
            Redraw()

            '---------------------------------------------------
            If chkCurSync.Checked Then
                ' Setting Value on another bar raises its ValueChanged and re-enters this handler,
                ' but setting a bar to its current value raises no event, so the recursion stops.
                ' Example: bar 0 moves to 5, so bar 1 is set to 5 and its handler stores
                ' _CursorIndex(1)=5, reloads and redraws, then its own loop finds every bar
                ' already at 5.
                For Each hscr As HScrollBar In _hsbCur
                    hscr.Value = _hsbCur.Item(index).Value
                Next
            End If

        End If

    End Sub

    'NumericUpDown
    Private Sub cboFrAxis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrAxis.SelectedIndexChanged

        ' The axis, packet, period and gain inputs of the frequency response all call
        ' SetParamFrqRes(False).
        SetParamFrqRes(False)

    End Sub

    Private Sub cboFrPkt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrPkt.SelectedIndexChanged

        SetParamFrqRes(False)

    End Sub

    Private Sub nudFrPeriod_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFrPeriod.ValueChanged

        SetParamFrqRes(False)

    End Sub

    Private Sub nudFrGain_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFrGain.ValueChanged

        SetParamFrqRes(False)

    End Sub

    Private Sub cboMrAxis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMrAxis.SelectedIndexChanged

        ' The axis, gain and cycle inputs of the Mr group each reapply the whole group through
        ' SetParamMr.
        SetParamMr()

    End Sub

    Private Sub nugMrGain_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMrGain.ValueChanged

        SetParamMr()

    End Sub

    Private Sub nudMrCycle_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMrCycle.ValueChanged

        SetParamMr()

    End Sub

    Private Sub cboClAxis_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClAxis.SelectedIndexChanged

        ' The axis and gain inputs of the Cl group both call SetParamCl.
        SetParamCl()

    End Sub

    Private Sub nudClGain_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudClGain.ValueChanged

        SetParamCl()

    End Sub

    Private Sub cboTestCrnt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAmpAxis.SelectedIndexChanged

        ' This handler listens to cboAmpAxis even though its name refers to the test current, and
        ' it reapplies the Amp group like the two handlers below.
        SetParamAmp()

    End Sub

    Private Sub nudTestCrnt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTestCrnt.ValueChanged

        SetParamAmp()

    End Sub

    Private Sub nudAmpGain_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAmpGain.ValueChanged

        SetParamAmp()

    End Sub

    'Timer
    Private Sub tmrWait_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrWait.Tick

        ' Each tick of tmrWait starts communication loading.
        BeginCommLoading()

    End Sub

    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick

        'Toggle
        tsslMsg.Visible = Not tsslMsg.Visible

    End Sub

    'BackgroundWorker
    Private Sub bgwStw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwStw.DoWork

        ' DoWork runs on a worker thread, so ProcStopwatch must not touch form controls directly.
        ProcStopwatch()

    End Sub

    Private Sub bgwStw_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwStw.ProgressChanged

        ' ProgressChanged runs on the UI thread, which makes it the place where the _StwInfo text
        ' written by the worker reaches the status strip.
        tsslStw.Text = _StwInfo

    End Sub

    Private Sub bgwStw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwStw.RunWorkerCompleted

    End Sub

    'Option
    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Track bar values are percent, so 80 gives an opacity of 0.8.
        Opacity = System.Convert.ToDouble(CType(sender, TrackBar).Value) / 100

    End Sub

    Private Sub tsmiOptConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        LoadConfigFile()

    End Sub

    Private Sub tsmiOptFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Opens the data folder path held in the AmbScopeFft configuration.
        Storage.Folder.Open(_Config.AmbScopeFft.DataFolderPath)

    End Sub

    Private Sub tsmiOptLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        LoadDataFile()

    End Sub

    Private Sub tsmiOptSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        SaveDataFile()

    End Sub

    Private Sub tsmiOptWinRect_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The four window menu items differ only in the Defined.FftWindowIndex value they pass.
        ApplyWindowType(Defined.FftWindowIndex.Rectangular)

    End Sub

    Private Sub tsmiOptWinHam_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ApplyWindowType(Defined.FftWindowIndex.Hamming)

    End Sub

    Private Sub tsmiOptWinHan_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ApplyWindowType(Defined.FftWindowIndex.Hanning)

    End Sub

    Private Sub tsmiOptWinFlat_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ApplyWindowType(Defined.FftWindowIndex.FlatTop)

    End Sub

    Private Sub tsmiOptHandle_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The flag is toggled in the configuration first, so that UpdateIndicationAmbHandle shows
        ' the new state.
        _Config.AmbScopeFft.IsHandleUsed = Not _Config.AmbScopeFft.IsHandleUsed
        UpdateIndicationAmbHandle()

    End Sub

    '--------------------------------------------------------------------------------
    ' Communication event
    '--------------------------------------------------------------------------------
    'ソフトウェアエラー蓄積による接続失敗
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The failure message is suppressed when _Stp.IsAborted is set, so a deliberate abort is
        ' not reported as a communication failure.
        If Not _Stp.IsAborted Then
            UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
        End If

    End Sub

    'ソフトウェアエラー蓄積による接続失敗からの復帰(正常動作回数の蓄積)
    Private Sub Comm_FailRecovered(ByVal sender As Object, ByVal e As System.EventArgs)

        ' After recovery the link is started again rather than just clearing the message.
        BeginCommLinking()

    End Sub

    '--------------------------------------------------------------------------------
    ' Communication write/read processing completed
    '--------------------------------------------------------------------------------
    Private Sub WriteProcCompleted_AmbHandleTestCurrent(sender As Object, e As EventArgs)

        ' The test current and test box writes each have their own checker, fed from the AmbHandle
        ' data block.
        CheckCommWriteTestCurrent(_Stp.Data.AmbHandle.TestCurrent)

    End Sub
    Private Sub WriteProcCompleted_AmbHandleTestBox(sender As Object, e As EventArgs)

        CheckCommWriteTestBox(_Stp.Data.AmbHandle.TestBox)

    End Sub

    Private Sub WriteProcCompleted_AmbHandleScopeSetting(ByVal sender As Object, ByVal e As System.EventArgs)

        ' CheckCommWriteScope serves both the AmbHandle scope setting and AmbScope89, and the
        ' block passed in decides which one is checked.
        CheckCommWriteScope(_Stp.Data.AmbHandle.ScopeSetting)

    End Sub
    Private Sub ReadProcCompleted_AmbHandleScopeData(ByVal sender As Object, ByVal e As System.EventArgs)

        ' CheckCommReadScope likewise takes either the AmbHandle scope data or AmbScope89.
        CheckCommReadScope(_Stp.Data.AmbHandle.ScopeData)

    End Sub

    Private Sub WriteProcCompleted_AmbScope89(ByVal sender As Object, ByVal e As System.EventArgs)

        CheckCommWriteScope(_Stp.Data.AmbScope89)

    End Sub
    Private Sub ReadProcCompleted_AmbScope89(ByVal sender As Object, ByVal e As System.EventArgs)

        CheckCommReadScope(_Stp.Data.AmbScope89)

    End Sub


    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The completed RunInfo89 read is passed to its own checker.
        CheckCommReadRunInfo89(_Stp.Data.RunInfo89)

    End Sub

End Class

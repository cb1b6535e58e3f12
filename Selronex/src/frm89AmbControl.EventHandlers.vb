' Wires the user interface of this amb control form to the communication layer in `_Stp`. `Load`
' builds everything through `Initialize`, `Shown` starts the dialog processing, and closing clears
' `_Dialog.Activated` before `EndDialogProc` runs. Button and menu handlers pick a `ProcIndex` and
' hand it to `BeginCommProc`. The read and write completion callbacks pass the matching
' `_Stp.Data` object to `CheckCommRead` or `CheckCommWrite`. The flags `_IsAutoCancel`, `_IsSync`
' and `chkTunAuto` decide whether a gain or adjust change sends a tuning write by itself.
Imports System.Threading

Partial Public Class frm89AmbControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These components are created in `Initialize`, not declared by the designer; because they are
    ''' `WithEvents`, their `Handles` clauses take effect once the fields are assigned.
    ''' </summary>
    Private WithEvents tipComm As ToolTip
    Private WithEvents tmrMsg As System.Windows.Forms.Timer
    Private WithEvents bgwStw As System.ComponentModel.BackgroundWorker
    Private WithEvents tspbProg As ToolStripProgressBar
    Private WithEvents tsslMsg As ToolStripStatusLabel
    Private WithEvents tsslStw As ToolStripStatusLabel
    Private WithEvents tsbStw As ToolStripButton
    Private WithEvents tsddbOpt As ToolStripDropDownButton

#Region " Event "
#Region " Form "
    ''' <summary>
    ''' `Initialize` runs before the form is first shown, so every control, event hookup and saved
    ''' setting exists before `BeginDialogProc`.
    ''' </summary>
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Initialize()
    End Sub
    ''' <summary>
    ''' Communication starts only after the form is on screen.
    ''' </summary>
    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call Me.BeginDialogProc()
    End Sub

    ''' <summary>
    ''' `FormClosing` comes before `FormClosed`, so `Comm_Activated` stops starting new procs before
    ''' `EndDialogProc` runs.
    ''' </summary>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _Dialog.Activated = False
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call Me.EndDialogProc()
    End Sub
#End Region
#End Region

#Region " Control "
    Private Sub cboTunCtrl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTunCtrl.SelectedIndexChanged
        Call UpdateGain()
    End Sub

    ''' <summary>
    ''' Choosing a history entry selects that entry in the testbox list and makes Enter press
    ''' `btnWriteTestbox`.
    ''' </summary>
    Private Sub cboTestboxHistory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTestboxHistory.SelectedIndexChanged
        Call Me.SelectTestboxListItem()
        Me.AcceptButton = btnWriteTestbox
    End Sub

    ''' <summary>
    ''' This handler has no `Handles` clause, so it only runs once it has been attached at run time.
    ''' The gain value is synchronized before the auto-write check.
    ''' </summary>
    Private Sub nudGain_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SynchronizeGainValue(sender)

        ' An auto write needs all three: auto-cancel off, no sync in progress, and auto tuning
        ' checked. `Initialize` sets `_IsAutoCancel` to True, so nothing is written until that
        ' flag is cleared.
        If (Not _IsAutoCancel AndAlso Not _IsSync AndAlso chkTunAuto.Checked) Then
            BeginCommProc(ProcIndex.WriteTunSetAmb)
        End If
    End Sub

    Private Sub nudAdj_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Unlike the gain handler, there is no `_IsSync` test here; only auto-cancel and the auto
        ' checkbox gate the write.
        If (Not _IsAutoCancel AndAlso chkTunAuto.Checked) Then
            BeginCommProc(ProcIndex.WriteTunSetAmb)
        End If
    End Sub

    Private Sub chkTunAdj_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTunAdj.CheckedChanged
        gbxTunAdj.Enabled = chkTunAdj.Checked
    End Sub

    Private Sub chkTunCtrl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTunCtrl.CheckedChanged
        gbxTunCtrl.Enabled = chkTunCtrl.Checked
    End Sub

    ''' <summary>
    ''' Auto tuning disables manual read, manual write and the EEPROM option.
    ''' </summary>
    Private Sub chkTuningAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTunAuto.CheckedChanged
        Dim b As Boolean = Not chkTunAuto.Checked
        btnReadTun.Enabled = b
        btnWriteTun.Enabled = b
        chkTunEep.Enabled = b

        ' Turning auto on also unchecks `chkTunEep`, so a later manual read goes to
        ' `ReadTunSetAmb` rather than `ReadTunSetEep`.
        If Not b Then
            chkTunEep.Checked = b
        End If
    End Sub

    Private Sub chkCmd0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The label is rebuilt from the whole `_chkCmd(0)` checkbox group through `GetCheckedHex`
        ' on every change.
        lblCmd0.Text = Stp.UI.Obj.GetCheckedHex(_chkCmd(0), 16, True)
    End Sub

    Private Sub chkCmd1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        lblCmd1.Text = Stp.UI.Obj.GetCheckedHex(_chkCmd(1), 16, True)
    End Sub
#End Region

#Region " Command "
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub
#End Region

#Region " Testbox List "
    Private Sub btnSelectTestboxFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectTestboxFile.Click
        Call Me.SelectTestboxFile()
    End Sub
#End Region

#Region " Amb Tuning "
    Private Sub btnReadTun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadTun.Click
        ' The EEPROM checkbox picks which tuning set is read; the write button always sends
        ' `WriteTunSetAmb`.
        If (chkTunEep.Checked) Then
            BeginCommProc(ProcIndex.ReadTunSetEep)
        Else
            BeginCommProc(ProcIndex.ReadTunSetAmb)
        End If
    End Sub

    Private Sub btnWriteTun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteTun.Click
        BeginCommProc(ProcIndex.WriteTunSetAmb)
    End Sub

    Private Sub btnTunSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTunCtrlSet.Click
        ' Copies the gain control at index 4 of `_nudGain` into `nudTunCtrl`.
        nudTunCtrl.Value = _nudGain(4).Value
    End Sub
#End Region

#Region " Amb Testbox "
    Private Sub btnReadTestbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadTestbox.Click
        BeginCommProc(ProcIndex.ReadTestBox)
    End Sub

    Private Sub btnWriteTestbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteTestbox.Click
        ' With no selected row nothing happens; otherwise the history entry is added before the
        ' write begins.
        If (dgvTestbox.SelectedRows.Count > 0) Then
            Call Me.AddTestboxHistory()
            BeginCommProc(ProcIndex.WriteTestBox)
        End If
    End Sub

    Private Sub btnReadTestCrnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadTestCrnt.Click
        BeginCommProc(ProcIndex.ReadTestCrnt)
    End Sub

    Private Sub btnTestCrnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteTestCrnt.Click
        BeginCommProc(ProcIndex.WriteTestCrnt)
    End Sub

    Private Sub btnWriteTestBoxOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteTestBoxOn.Click
        BeginCommProc(ProcIndex.WriteTestBoxOn)
    End Sub

    Private Sub btnWriteTestBoxOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteTestBoxOff.Click
        BeginCommProc(ProcIndex.WriteTestBoxOff)
    End Sub

    Private Sub btnTunPosUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTunPosUpdate.Click
        BeginCommProc(ProcIndex.ReadTunPos)
    End Sub

    Private Sub btnWriteCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteCmd.Click
        BeginCommProc(ProcIndex.WriteCmd)
    End Sub

    Private Sub btnAmbLevitate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAmbLevitate.Click
        BeginCommProc(ProcIndex.WriteLev)
    End Sub

    Private Sub btnAmbDelevitate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAmbDelevitate.Click
        BeginCommProc(ProcIndex.WriteDelev)
    End Sub

    ''' <summary>
    ''' Sends delevitate, waits `nudTouchAndGo` milliseconds, then sends levitate. For example, a
    ''' value of 500 keeps the loop running until the stopwatch passes 500 ms. The wait runs on the
    ''' UI thread in 1 ms sleeps, so no other form events are handled during the interval.
    ''' </summary>
    Private Sub btnAmbTouchAndGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmbTouchAndGo.Click
        Dim sw As Stopwatch = New Stopwatch
        Dim nInterval As Integer = Convert.ToInt32(nudTouchAndGo.Value)
        BeginCommProc(ProcIndex.WriteDelev)
        sw.Start()
        While sw.ElapsedMilliseconds < nInterval
            Thread.Sleep(1)
        End While
        BeginCommProc(ProcIndex.WriteLev)
        sw.Stop()
    End Sub

    Private Sub btnTestBoxDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestBoxDetails.Click
        Stp.UI.Obj.ShowDialog(My.Forms.frm89AmbTestBox)
    End Sub
#End Region

#Region " Timer "
    ''' <summary>
    ''' Each tick of `tmrMsg` refreshes the status message.
    ''' </summary>
    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick
        Call UpdateMessage()
    End Sub
#End Region

#Region " BackgroundWorker "
    ''' <summary>
    ''' `DoWork` runs on the worker thread. `ProgressChanged` and `RunWorkerCompleted` are raised
    ''' back to the thread that started the worker.
    ''' </summary>
    Private Sub bgwStw_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwStw.DoWork
        Call ProcessStopwatch()
    End Sub

    Private Sub bgwStw_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwStw.ProgressChanged
        ' The progress percentage is reduced to a Boolean: 30 passes True and 70 passes False,
        ' with 50 as the threshold.
        Call UpdateStopwatch(e.ProgressPercentage < 50)
    End Sub

    Private Sub bgwStw_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwStw.RunWorkerCompleted
        Call StopStopwatch()
    End Sub
#End Region

#Region " ToolStrip "
    Private Sub tsbStw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbStw.Click
        ' An idle worker passes True (start); a busy one passes False.
        Call RunStopwatch(Not bgwStw.IsBusy)
    End Sub

    ''' <summary>
    ''' The three increment menu items differ only in the `MenuOptTunIndex` they pass to
    ''' `ApplyTuningSettingIncrement`.
    ''' </summary>
    Private Sub tsmiOptTunSetX10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplyTuningSettingIncrement(MenuOptTunIndex.x10)
    End Sub
    Private Sub tsmiOptTunSetX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplyTuningSettingIncrement(MenuOptTunIndex.x1)
    End Sub
    Private Sub tsmiOptTunSetX0p1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ApplyTuningSettingIncrement(MenuOptTunIndex.x0p1)
    End Sub

    Private Sub tsmiOptCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The flag lives in `_Config.AmbControl`, so the toggled visibility is kept in the
        ' configuration as well as applied to the form.
        With (_Config.AmbControl)
            .VisibleCommand = Not .VisibleCommand
            SetObjectVisible(MenuOptIndex.Cmd, .VisibleCommand)
        End With
    End Sub

    ''' <summary>
    ''' The test-current and tuning-position panels exclude each other. This item always hides
    ''' tuning position first and then toggles test current; `tsmiOptTunPos_Click` mirrors it.
    ''' </summary>
    Private Sub tsmiOptTestCrnt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        With (_Config.AmbControl)
            .VisibleTuningPosition = False
            SetObjectVisible(MenuOptIndex.TunPos, .VisibleTuningPosition)

            .VisibleTestCurrent = Not .VisibleTestCurrent
            SetObjectVisible(MenuOptIndex.TestCrnt, .VisibleTestCurrent)
        End With
    End Sub

    Private Sub tsmiOptTunPos_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        With (_Config.AmbControl)
            .VisibleTestCurrent = False
            SetObjectVisible(MenuOptIndex.TestCrnt, .VisibleTestCurrent)

            .VisibleTuningPosition = Not .VisibleTuningPosition
            SetObjectVisible(MenuOptIndex.TunPos, .VisibleTuningPosition)
        End With
    End Sub

    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Maps the track bar value to opacity at 0.01 per step, so a value of 80 gives 0.8.
        Me.Opacity = 0.01 * CType(sender, TrackBar).Value
    End Sub
#End Region

#Region " Stp "
    ''' <summary>
    ''' A communication activation starts the default proc only while the dialog is active; after
    ''' `FormClosing` it is ignored.
    ''' </summary>
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If (_Dialog.Activated) Then
            BeginCommProc()
        End If
    End Sub
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A failure while `_Stp` is aborted shows no message.
        If (Not _Stp.IsAborted) Then
            UpdateMessage(Stp.Defined.ShortMessage.CommunicationFailure, True)
        End If
    End Sub

    ''' <summary>
    ''' Each read completion checks the data object it belongs to. Both EEPROM handlers check only
    ''' `EepromImage(0)`.
    ''' </summary>
    Private Sub ReadProcCompleted_AmbHandleScale(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.Scale)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleTuningSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.TuningSetting)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleTestBox(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.TestBox)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleTestCurrent(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.TestCurrent)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleTuningPosition(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.TuningPosition)
    End Sub
    Private Sub ReadProcCompleted_EepromImage(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.EepromImage(0))
    End Sub

    ''' <summary>
    ''' Write completions follow the same pattern as reads, through `CheckCommWrite`.
    ''' </summary>
    Private Sub WriteProcCompleted_AmbHandlePosition(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.AmbHandle.Position)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleTuningSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.AmbHandle.TuningSetting)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleTestBox(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.AmbHandle.TestBox)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleTestCurrent(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.AmbHandle.TestCurrent)
    End Sub
    Private Sub WriteProcCompleted_AmbLevitate(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.AmbLevitate)
    End Sub
    Private Sub WriteProcCompleted_AmbDeLevitate(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.AmbDeLevitate)
    End Sub
    Private Sub WriteProcCompleted_EepromImage(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.EepromImage(0))
    End Sub
#End Region

#Region " Functions "
    Private Sub Initialize()
        ' The form stays hidden while controls and settings are built.
        Me.Hide()

        ' Gives `_chkCmd` the indices 0 and 1 used by `chkCmd0_CheckedChanged` and
        ' `chkCmd1_CheckedChanged`, keeping any existing contents.
        ReDim Preserve _chkCmd(1)

        _Dialog = New Stp.UI.Dialog
        _Crnt = New Values
        ' Auto writes start cancelled, so control setup below cannot trigger `WriteTunSetAmb`.
        _IsAutoCancel = True
        _IsSync = False
        _SwInfo = String.Empty

        Me.tipComm = New ToolTip

        ' The status strip parts must exist before `InitializeStatusStrip` runs.
        Me.tmrMsg = New System.Windows.Forms.Timer
        Me.bgwStw = New System.ComponentModel.BackgroundWorker
        Me.tspbProg = New ToolStripProgressBar
        Me.tsslMsg = New ToolStripStatusLabel
        Me.tsslStw = New ToolStripStatusLabel
        Me.tsbStw = New ToolStripButton
        Me.tsddbOpt = New ToolStripDropDownButton

        InitializeEventHandler(True)
        InitializeGenericList()
        Me.InitializeObject()
        Me.InitializeDataGridViewTestbox()
        Me.InitializeStatusStrip()
        InitializeAmbCommandItem()

        ' The configuration is initialized before its visibility flags and testbox file path are
        ' read below.
        Call _Config.AmbControl.Initialize(_Config.AmbControl, Nothing)

        SetObjectVisible(MenuOptIndex.Cmd, _Config.AmbControl.VisibleCommand)
        SetObjectVisible(MenuOptIndex.TestCrnt, _Config.AmbControl.VisibleTestCurrent)
        SetObjectVisible(MenuOptIndex.TunPos, _Config.AmbControl.VisibleTuningPosition)

        txtTestboxFile.Text = _Config.AmbControl.TestBoxConfigFilePath
        ' The path shown in `txtTestboxFile` and the list loaded here come from the same
        ' configuration value.
        Me.InitializeTestboxList(_Config.AmbControl.TestBoxConfigFilePath)

        cboTunCtrl.Text = "100%"
    End Sub
#End Region
End Class

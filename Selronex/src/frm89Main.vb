' Main window of a device tool. It passes form, label, button, menu and timer events to helpers
' such as OperateSwitchFunction, BeginCommProc, Link and the stopwatch routines, and turns the
' completion events raised by _Stp data objects into CheckCommRead, CheckCommWrite and
' UpdateIndication calls. On Load, Initialize creates the timer, worker and menu objects and
' attaches the _Stp handlers before the panel and menus are set up; Shown then calls
' BeginDialogProc. The control lists built in InitializeGenericList are indexed in parallel, so a
' control's position in its list picks the switch, manual slot or button it stands for. The window
' cannot close until _Stp.IsAborted is True, after which FormClosed runs EndDialogProc.
Partial Public Class frm89Main
    Inherits System.Windows.Forms.Form

#Region " Declaration "
#Region " Variable "
#Region " Object-Indexed "
#End Region
#End Region
#Region " Menu Strip "
    ''' <summary>
    ''' Both menu items get new instances in Initialize before InitializeMenuStrip runs; because
    ''' they are WithEvents, any Handles-bound handler moves to each new object on assignment.
    ''' </summary>
    Private WithEvents tsmiTool As ToolStripMenuItem
    Private WithEvents tsmiHelp As ToolStripMenuItem
#End Region
#Region " Constant "
#End Region
#End Region

#Region "Windows Form Designer generated"
#End Region

#Region " Message Processing "
    ''' <summary>
    ''' Refuses a system suspend request. A power broadcast whose wParam is 0 is the Win32
    ''' query-suspend event, and returning BROADCAST_QUERY_DENY denies it. Returning before
    ''' MyBase.WndProc keeps default processing from replacing that result. All other messages,
    ''' including other power events, go through the base handler unchanged.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If (m.Msg = WM_POWERBROADCAST) Then
            If (m.WParam.ToInt32() = 0) Then
                m.Result = New IntPtr(BROADCAST_QUERY_DENY)
                Return
            End If
        End If
        MyBase.WndProc(m)
    End Sub
#End Region
#Region " Form "
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub
    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BeginDialogProc()
    End Sub
    Private Sub frmObj_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        ' The argument is True only while the form is exactly Def.FormWidthMin wide. A
        ' double-click at the minimum width therefore passes True to ShowExtraItem, and a
        ' double-click at any other width passes False.
        ShowExtraItem(Me.Width = Def.FormWidthMin)
    End Sub
    ''' <summary>
    ''' F1 is tested first, so F1 with or without Alt always shows help. Other Alt combinations open
    ''' a dialog chosen by key. Plain keys reach the switch logic only while _Stp has not been
    ''' aborted.
    ''' </summary>
    Private Sub frmObj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ShowHelp()
        ElseIf e.Alt Then
            LoadDialogByKeyCode(e.KeyCode)
        Else
            If _Stp.IsAborted = False Then
                OperateSwitchFunctionByKey(e.KeyCode)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every key release calls OperateSwitchFunction for the Ent switch with False. This happens
    ''' whichever key was released, even when its press was ignored above.
    ''' </summary>
    Private Sub frmObj_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        OperateSwitchFunction(SwitchIndex.Ent, False)
    End Sub
    ''' <summary>
    ''' This parses as e.Cancel = (_Stp.IsAborted = False), so closing is cancelled until the stack
    ''' reports aborted. As a result, btnQuit and the Exit menu only request a close, and
    ''' EndDialogProc in FormClosed cannot run before the abort.
    ''' </summary>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = _Stp.IsAborted = False
    End Sub
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        EndDialogProc()
    End Sub
#End Region
#Region " Container "
    ''' <summary>
    ''' Makes the Enter key press the manual-send button at the same index as the focused combo box.
    ''' This relies on _cboManu and _btnManu being built in the same order, and sender must be one
    ''' of the listed combo boxes.
    ''' </summary>
    Private Sub cboManu_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        AcceptButton = _btnManu(_cboManu.IndexOf(sender))
    End Sub

    ''' <summary>
    ''' Checking one manual box disables the other two boxes and their buttons; unchecking it
    ''' re-enables them. Example: checking index 1 disables boxes and buttons 0 and 2, while box 1
    ''' and button 1 stay as they are. The checked box's own button is never changed here.
    ''' </summary>
    Private Sub chkManu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Idx As Integer = _chkManu.IndexOf(sender)
        For ii As Integer = 0 To _chkManu.Count - 1
            If ii <> Idx Then
                _chkManu(ii).Enabled = Not _chkManu(Idx).Checked
                _btnManu(ii).Enabled = Not _chkManu(Idx).Checked
            End If
        Next
    End Sub
#End Region
#Region " Stopwatch "
    Private Sub lblStwAuto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStwAuto.Click
        ' Inverts the configured auto-stopwatch setting by passing the opposite of the current
        ' _Config.Main.StwAuto.
        SetStopwatchAuto(Not _Config.Main.StwAuto)
    End Sub
#End Region
    Private Sub lblLcdWarn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblLcdWarn.MouseDown
        ' On a press, the warning list opens only when the warning label itself is visible. It
        ' closes as soon as the pointer leaves the label.
        lblWarnList.Visible = lblLcdWarn.Visible
    End Sub
    Private Sub lblLcdWarn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLcdWarn.MouseLeave
        lblWarnList.Visible = False
    End Sub
    Private Sub lblLcdUp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLcdUp.DoubleClick
        ' The autotest dialog opens only in service mode; outside it the double-click does
        ' nothing. The lower LCD label below works the same way for the message list.
        If _IsServiceMode Then
            Stp.UI.Obj.ShowDialog(frm89Autotest)
        End If
    End Sub
    Private Sub lblLcdLo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLcdLo.DoubleClick
        If _IsServiceMode Then
            Stp.UI.Obj.ShowDialog(frm89MessageList)
        End If
    End Sub
    ''' <summary>
    ''' The _lblSw and _lblLedName handlers have no Handles clause and are attached at run time. A
    ''' label's position in _lblSw is used directly as the switch index, so the list order must
    ''' match the indices OperateSwitchFunction expects.
    ''' </summary>
    Private Sub lblSw_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Idx As Integer = _lblSw.IndexOf(sender)
        OperateSwitchFunction(Idx, False)
    End Sub
    Private Sub lblSw_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub lblSw_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' MouseDown and MouseUp only update the pressed and released look of switch Idx; the switch
    ''' action itself runs on Click.
    ''' </summary>
    Private Sub lblSw_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Idx As Integer = _lblSw.IndexOf(sender)
        UpdateIndictionSwitchDown(Idx)
    End Sub
    Private Sub lblSw_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Idx As Integer = _lblSw.IndexOf(sender)
        UpdateIndictionSwitchUp(Idx)
    End Sub
    ''' <summary>
    ''' LED name labels share the switch indices: entry i of _lblLedName acts exactly like entry i
    ''' of _lblSw, for the first five of the seven switches.
    ''' </summary>
    Private Sub lblLedName_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Idx As Integer = _lblLedName.IndexOf(sender)
        OperateSwitchFunction(Idx, False)
    End Sub
    Private Sub lblLedName_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Idx As Integer = _lblLedName.IndexOf(sender)
        UpdateIndictionSwitchDown(Idx)
    End Sub
    Private Sub lblLedName_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Idx As Integer = _lblLedName.IndexOf(sender)
        UpdateIndictionSwitchUp(Idx)
    End Sub
#Region " Link "
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub
    Private Sub btnLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLink.Click
        ' The argument is True when the button caption equals Def.TextLinkTo, so the same button
        ' links or unlinks depending on its current text. The File menu link item uses the same
        ' test.
        Link(btnLink.Text = Def.TextLinkTo)
    End Sub
#End Region
    Private Sub btnStw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStw.Click
        ' Starts the stopwatch when the worker is idle and stops it when the worker is busy.
        RunStopwatch(Not bgwStw.IsBusy)
    End Sub
    Private Sub btnDebugValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDebugValue.Click
        Stp.UI.Obj.ShowDialog(frm89DebugValue)
    End Sub
    Private Sub btnDebugParam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDebugParam.Click
        Stp.UI.Obj.ShowDialog(frm89DebugParam)
    End Sub
    Private Sub btnDebugProtocol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDebugProtocol.Click
        Stp.UI.Obj.ShowDialog(frm89Protocol)
    End Sub
    Private Sub btnCamera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCamera.Click
        Stp.UI.Obj.ShowDialog(frm89Camera)
    End Sub
    Private Sub btnManu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button's index, 0 to 2, in _btnManu selects the manual slot passed to SendManual.
        Dim Idx As Integer = _btnManu.IndexOf(sender)
        SendManual(Idx)
    End Sub
    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick
        ' This timer has two jobs. While _Dialog.Processing is set, it waits until _Stp is idle
        ' and this is the only open form. It then stops itself and clears the flag before opening
        ' the firmware dialog modally, so no later tick can open that dialog a second time.
        If _Dialog.Processing Then
            If _Stp.IsBusy = False AndAlso Application.OpenForms.Count = 1 Then
                tmrMsg.Stop()
                _Dialog.Processing = False
                Stp.UI.Obj.ShowModalDialog(frm89Firmware)
            End If
        Else
            ' While the loader is linked, broadcast is enabled or communication has failed,
            ' ProcCount rises each tick and the upper LCD label toggles every Def.CntFlash ticks.
            ' For example, with CntFlash 5 it toggles on ticks 5, 10 and 15. Once none of these
            ' hold, ProcCount counts back down one per tick, and the timer stops when it reaches
            ' 0.
            If _Stp.IsLoaderLinked OrElse _Stp.TransSettings.BroadCastEnabled OrElse _Stp.IsCommFailed Then
                _Dialog.ProcCount += 1
                If _Dialog.ProcCount >= Def.CntFlash Then
                    _Dialog.ProcCount = 0
                    lblLcdUp.Visible = Not lblLcdUp.Visible
                End If
            Else
                If _Dialog.ProcCount > 0 Then
                    _Dialog.ProcCount -= 1
                Else
                    tmrMsg.Stop()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' DoWork runs on a worker thread. ProgressChanged and RunWorkerCompleted are raised on the
    ''' thread that started the worker, so UpdateStopwatch and StopStopwatch run on the UI thread
    ''' when the worker is started from there.
    ''' </summary>
    Private Sub bgwStw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwStw.DoWork
        ProcessStopwatch()
    End Sub
    Private Sub bgwStw_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwStw.ProgressChanged
        UpdateStopwatch()
    End Sub
    Private Sub bgwStw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwStw.RunWorkerCompleted
        StopStopwatch()
    End Sub
    Private Sub ProcHelp_Exited(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs when the help process ends, telling _Crnt to drop the help process it holds.
        _Crnt.ClearHelpProcess()
    End Sub
#Region " Menu Strip "
    Private Sub tsmiFileLink_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Link(btnLink.Text = Def.TextLinkTo)
    End Sub
    Private Sub tsmiFileConf_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' ShowDialog blocks until the settings dialog closes. Firmware menu state, admin and
        ' service items, and stopwatch visibility are then re-applied from the possibly changed
        ' configuration. The stopwatch is shown only in service mode with StwVisible set.
        frm89Config.ShowDialog()
        SetObjectEnabledFirmwareMenu()
        SetAdminItem()
        SetServiceItem()
        SetStopwatchVisible(_IsServiceMode AndAlso _Config.Main.StwVisible)
    End Sub
    Private Sub tsmiFileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub tsmiOptInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89Info)
    End Sub
    Private Sub tsmiOptUser_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89UserOption)
    End Sub
    Private Sub tsmiOptMeas_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' In service mode the service measurement dialog opens unless Ctrl is held, which forces
        ' the standard one. Outside service mode the standard dialog always opens.
        If _IsServiceMode AndAlso (Control.ModifierKeys And Keys.Control) <> Keys.Control Then
            Stp.UI.Obj.ShowDialog(frm89MeasureServ)
        Else
            Stp.UI.Obj.ShowDialog(frm89Measure)
        End If
    End Sub
    Private Sub tsmiToolAmbMoni_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89AmbMonitor)
    End Sub
    Private Sub tsmiToolAmbCtrl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89AmbControl)
    End Sub
    Private Sub tsmiToolAmbOsc_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89AmbScopeOsc)
    End Sub
    Private Sub tsmiToolAmbFft_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89AmbScopefft)
    End Sub
    Private Sub tsmiToolAmbMem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89AmbMemory)
    End Sub
    Private Sub tsmiToolAmbHandle_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89AmbHandle)
    End Sub
    Private Sub tsmiToolMtrMoni_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89MtrMonitor)
    End Sub
    Private Sub tsmiToolMtrMem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89MtrMemory)
    End Sub
    Private Sub tsmiToolMtrChart_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89MtrChart)
    End Sub
    Private Sub tsmiToolEep_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89Eeprom)
    End Sub
    Private Sub tsmiToolSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89Sequence)
    End Sub
    Private Sub tsmiToolDiag_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89Diagnostic)
    End Sub
    Private Sub tsmiToolIns_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Stp.UI.Obj.ShowDialog(frm89Inspection)
    End Sub
    Private Sub tsmiToolFw_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadFwDialog()
    End Sub
    Private Sub tsmiHelpHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowHelp()
    End Sub
    Private Sub tsmiHelpAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frm89About.ShowDialog()
    End Sub
#End Region

    Private Sub tsddbOpr_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tsddbOpr.MouseDown
        ' In service mode, a right-button press shows the tuning error list and any other button
        ' hides it. Leaving the drop-down hides the list in every mode.
        If _IsServiceMode Then
            lvwTunErr.Visible = e.Button = MouseButtons.Right
        End If
    End Sub
    Private Sub tsddbOpr_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsddbOpr.MouseLeave
        lvwTunErr.Visible = False
    End Sub
    Private Sub tsmiOprPumpStart_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each operation item only names a procedure by its ProcIndex and hands it to
        ' BeginCommProc. The pump, tuning and speed items differ solely in that index.
        BeginCommProc(ProcIndex.WritePumpStart)
    End Sub
    Private Sub tsmiOprPumpStop_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BeginCommProc(ProcIndex.WritePumpStop)
    End Sub
    Private Sub tsmiOprPumpReset_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BeginCommProc(ProcIndex.WritePumpReset)
    End Sub
    Private Sub tsmiOprPumpTun_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BeginCommProc(ProcIndex.WriteTun)
    End Sub
    Private Sub tsmiOprSpd2nd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BeginCommProc(ProcIndex.WriteSpd2nd)
    End Sub
    Private Sub tsmiOprSpdOrg_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BeginCommProc(ProcIndex.WriteSpdOrg)
    End Sub
    Private Sub tsmiOprCommPause_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PauseComm(True)
    End Sub
    Private Sub tsmiOprCommResume_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PauseComm(False)
    End Sub
    Private Sub tsmiOptServEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Entering service mode starts by reading the service key, and leaving writes the exit
        ' value. The ServiceKey read and write completions are checked by the handlers below.
        BeginCommProc(ProcIndex.ReadServKey)
    End Sub
    Private Sub tsmiOptServExit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BeginCommProc(ProcIndex.WriteServKeyExit)
    End Sub
    Private Sub tsmiOprStw_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Toggles the configured stopwatch visibility by passing the opposite of
        ' _Config.Main.StwVisible.
        SetStopwatchVisible(Not _Config.Main.StwVisible)
    End Sub
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub Stp_BaudRateScanStarted(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each baud-rate handler turns one _Stp event into the matching UpdateIndex value for
        ' UpdateIndication.
        UpdateIndication(UpdateIndex.BaudRateScanStarted)
    End Sub
    Private Sub Stp_BaudRateScanChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateIndication(UpdateIndex.BaudRateScanChanged)
    End Sub
    Private Sub Stp_BaudRateScanFailed(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateIndication(UpdateIndex.BaudRateScanFailed)
    End Sub
    Private Sub Stp_BaudRateSwitchStarted(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateIndication(UpdateIndex.BaudRateSwitchStarted)
    End Sub
    Private Sub ReadProcCompleted_ModFonctWithWarning(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Read completions of the status objects go to CheckCommRead together with the data object
        ' whose read finished.
        CheckCommRead(_Stp.Data.ModFonctWithWarning)
    End Sub
    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.RunInfo89)
    End Sub
    Private Sub ReadProcCompleted_Manual0(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each manual handler passes a fixed slot number together with the matching
        ' _Stp.Data.Manual element. That number must equal the slot the handler is attached to in
        ' InitializeEventHandler.
        UpdateIndication(0, _Stp.Data.Manual(0))
    End Sub
    Private Sub ReadProcCompleted_Manual1(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateIndication(1, _Stp.Data.Manual(1))
    End Sub
    Private Sub ReadProcCompleted_Manual2(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateIndication(2, _Stp.Data.Manual(2))
    End Sub
    Private Sub ReadProcCompleted_ServiceKey(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.ServiceKey)
    End Sub
    Private Sub WriteProcCompleted_ServiceKey(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Write completions go to CheckCommWrite together with the data object whose write
        ' finished.
        CheckCommWrite(_Stp.Data.ServiceKey)
    End Sub
    Private Sub WriteProcCompleted_PumpOpCommand(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.PumpOperation)
    End Sub
    Private Sub WriteProcCompleted_SpeedSelection(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.SpeedSelection)
    End Sub
    Private Sub WriteProcCompleted_AmbTuning(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.AmbTuningCmd)
    End Sub
#Region " Initialize "
    Private Sub Initialize()
        ' The form stays hidden during setup. Application mode and global state are set up first.
        ' InitializeEventHandler dereferences _Stp.Data, so _Stp must exist before that call.
        Me.Hide()
        InitializeApplicationMode()
        InitializeGlobalVariable()

        _Dialog = New Stp.UI.Dialog
        _Crnt = New Values
        tipComm = New ToolTip
        ' bgwStw and tmrMsg are WithEvents fields with Handles clauses in this class. Assigning
        ' new instances here binds their DoWork, ProgressChanged, RunWorkerCompleted and Tick
        ' handlers to these objects; tsddbOpr below works the same way with its mouse handlers.
        bgwStw = New System.ComponentModel.BackgroundWorker
        tmrMsg = New Timer

        tsslInfo = New ToolStripStatusLabel
        tsddbOpr = New ToolStripDropDownButton
        tsmiFile = New ToolStripMenuItem
        tsmiOpt = New ToolStripMenuItem
        tsmiTool = New ToolStripMenuItem
        tsmiHelp = New ToolStripMenuItem

        ' Event wiring and the control lists are set up before the panel, menus, status strip and
        ' tuning list. The enable and indication setters run last, so they act on the finished
        ' controls.
        InitializeEventHandler(True)
        InitializeGenericList()
        InitializeObject()
        InitializeObjectPanel()
        InitializeMenuStrip()
        InitializeStatusStrip()
        InitializeTuningErrorList()

        UpdateIndicationLed(True)
        SetObjectEnabledFirmwareMenu()
        ' The operation menu starts disabled.
        SetObjectEnabledOperationMenu(False)
        SetAdminItem()
        SetServiceItem()
        SetConfig()
    End Sub
    ''' <summary>
    ''' Adds the handlers when IsAdded is True and removes the same set when it is False. The two
    ''' branches must stay in step, because a handler left attached keeps the _Stp data object
    ''' referencing this form.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            AddHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, AddressOf ReadProcCompleted_ModFonctWithWarning
            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
            Dim nServKey As Stp.Protocol.N9.ServiceKey = _Stp.Data.ServiceKey
            AddHandler nServKey.ReadProcCompleted, AddressOf ReadProcCompleted_ServiceKey
            AddHandler nServKey.WriteProcCompleted, AddressOf WriteProcCompleted_ServiceKey
            AddHandler _Stp.Data.PumpOperation.WriteProcCompleted, AddressOf WriteProcCompleted_PumpOpCommand
            AddHandler _Stp.Data.AmbTuningCmd.WriteProcCompleted, AddressOf WriteProcCompleted_AmbTuning
            AddHandler _Stp.Data.SpeedSelection.WriteProcCompleted, AddressOf WriteProcCompleted_SpeedSelection
            AddHandler _Stp.Data.Manual(0).ReadProcCompleted, AddressOf ReadProcCompleted_Manual0
            AddHandler _Stp.Data.Manual(1).ReadProcCompleted, AddressOf ReadProcCompleted_Manual1
            AddHandler _Stp.Data.Manual(2).ReadProcCompleted, AddressOf ReadProcCompleted_Manual2
            AddHandler _Stp.BaudRateScanStarted, AddressOf Stp_BaudRateScanStarted
            AddHandler _Stp.BaudRateScanChanged, AddressOf Stp_BaudRateScanChanged
            AddHandler _Stp.BaudRateScanFailed, AddressOf Stp_BaudRateScanFailed
            AddHandler _Stp.BaudRateSwitchStarted, AddressOf Stp_BaudRateSwitchStarted
        Else
            RemoveHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, AddressOf ReadProcCompleted_ModFonctWithWarning
            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
            Dim nServKey As Stp.Protocol.N9.ServiceKey = _Stp.Data.ServiceKey
            RemoveHandler nServKey.ReadProcCompleted, AddressOf ReadProcCompleted_ServiceKey
            RemoveHandler nServKey.WriteProcCompleted, AddressOf WriteProcCompleted_ServiceKey
            RemoveHandler _Stp.Data.PumpOperation.WriteProcCompleted, AddressOf WriteProcCompleted_PumpOpCommand
            RemoveHandler _Stp.Data.AmbTuningCmd.WriteProcCompleted, AddressOf WriteProcCompleted_AmbTuning
            RemoveHandler _Stp.Data.SpeedSelection.WriteProcCompleted, AddressOf WriteProcCompleted_SpeedSelection
            RemoveHandler _Stp.Data.Manual(0).ReadProcCompleted, AddressOf ReadProcCompleted_Manual0
            RemoveHandler _Stp.Data.Manual(1).ReadProcCompleted, AddressOf ReadProcCompleted_Manual1
            RemoveHandler _Stp.Data.Manual(2).ReadProcCompleted, AddressOf ReadProcCompleted_Manual2
            RemoveHandler _Stp.BaudRateScanStarted, AddressOf Stp_BaudRateScanStarted
            RemoveHandler _Stp.BaudRateScanChanged, AddressOf Stp_BaudRateScanChanged
            RemoveHandler _Stp.BaudRateScanFailed, AddressOf Stp_BaudRateScanFailed
            RemoveHandler _Stp.BaudRateSwitchStarted, AddressOf Stp_BaudRateSwitchStarted
        End If
    End Sub
    Private Sub InitializeGenericList()
        ' List order fixes the index mapping used by every IndexOf lookup above: seven switch
        ' labels, five LED labels of each kind, and three manual slots numbered 0 to 2.
        _lblSw = New List(Of Label)(New Label() {lblSw00, lblSw01, lblSw02, lblSw03, lblSw04, lblSw05, lblSw06})
        _lblLedDev = New List(Of Label)(New Label() {lblLedDev00, lblLedDev01, lblLedDev02, lblLedDev03, lblLedDev04})
        _lblLedName = New List(Of Label)(New Label() {lblLedName00, lblLedName01, lblLedName02, lblLedName03, lblLedName04})
        _lblManu = New List(Of Label)(New Label() {lblManu00, lblManu01, lblManu02})
        For ii As Integer = 0 To _lblManu.Count - 1
            _lblManu(ii).Text = String.Empty
        Next
        _btnManu = New List(Of Button)(New Button() {btnManu00, btnManu01, btnManu02})
        For ii As Integer = 0 To _btnManu.Count - 1
            ' Handlers are attached with AddHandler, so running this method twice would make each
            ' handler fire twice per event.
            AddHandler _btnManu(ii).Click, AddressOf btnManu_Click
        Next
        _chkManu = New List(Of CheckBox)(New CheckBox() {chkManu00, chkManu01, chkManu02})
        For ii As Integer = 0 To _chkManu.Count - 1
            AddHandler _chkManu(ii).CheckedChanged, AddressOf chkManu_CheckedChanged
        Next
        _cboManu = New List(Of ComboBox)(New ComboBox() {cboManu00, cboManu01, cboManu02})
        For ii As Integer = 0 To _cboManu.Count - 1
            AddHandler _cboManu(ii).Enter, AddressOf cboManu_Enter
        Next
        ' The text boxes get no handlers here; they are only collected so they can be reached by
        ' slot index.
        _txtManu = New List(Of TextBox)(New TextBox() {txtManu00, txtManu01, txtManu02})
    End Sub
#End Region

End Class

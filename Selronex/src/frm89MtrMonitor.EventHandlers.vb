' Connects a motor-monitor form's lifecycle, controls, timers, status-strip items, logging and
' communication events to the form's processing routines. Load runs Initialize, which hides the
' form, sizes the status and command arrays, builds the dialog state and status-strip items, and
' subscribes to log and communication events before the rest of the setup. Shown starts dialog
' processing, FormClosing keeps the form open unless CheckDialogClosable allows the close, and
' FormClosed ends processing. Completion events route each data frame to CheckCommRead or
' CheckCommWrite, and changes to the value labels redraw the matching horizontal graph.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.UI
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frm89MtrMonitor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' These fields are declared WithEvents, so the Handles clauses below attach only when
    ''' Initialize assigns new instances; before that the fields are Nothing and no tick or click is
    ''' handled.
    ''' </summary>
    Private WithEvents tipComm As ToolTip
    Private WithEvents tmrCycle As Timer
    Private WithEvents tmrMsg As Timer
    Private WithEvents tspbProg As ToolStripProgressBar
    Private WithEvents tsslCycle As ToolStripStatusLabel
    Private WithEvents tsslMsg As ToolStripStatusLabel
    Private WithEvents tsslCnt As ToolStripStatusLabel
    Private WithEvents tsslFile As ToolStripStatusLabel
    Private WithEvents tsddbLog As ToolStripDropDownButton
    Private WithEvents tsddbOpt As ToolStripDropDownButton

#Region " Form Control Event "

    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Initialize()
    End Sub

    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BeginDialogProc()
    End Sub

    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close goes ahead only when CheckDialogClosable returns True; otherwise the form
        ' stays open.
        e.Cancel = Not CheckDialogClosable()
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        EndDialogProc()
    End Sub

#End Region

#Region " Object EventHandler "

    ''' <summary>
    ''' The sender's position in _lblValue is used as the index into _picValue, _Crnt.Indication and
    ''' the MtrDrvMonitor items, so these collections must stay in the same order as _lblValue. The
    ''' sender must be one of those labels, because IndexOf returns -1 for any other control.
    ''' </summary>
    Private Sub lblValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Idx As Integer = _lblValue.IndexOf(DirectCast(sender, Label))
        DrawGraphHorizontal(_picValue(Idx), _Crnt.Indication(Idx), _Config.MtrDrvMonitor.Item(Idx))
    End Sub

#End Region

#Region " Control EventHandler "

    ''' <summary>
    ''' Flips the check state of command group 0's checkboxes through Obj.SetCheckBoxesFlipChecked;
    ''' the -1 argument is passed unchanged.
    ''' </summary>
    Private Sub gbxCmd0_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbxCmd0.DoubleClick
        Obj.SetCheckBoxesFlipChecked(_chkCmd(0), -1)
    End Sub

    Private Sub gbxCmd1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbxCmd1.DoubleClick
        Obj.SetCheckBoxesFlipChecked(_chkCmd(1), -1)
    End Sub

    Private Sub chkCmd0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Rebuilds the group's hex text from every checkbox in _chkCmd(0) by passing the group's
        ' full count.
        lblCmd0.Text = Obj.GetCheckedHex(_chkCmd(0), _chkCmd(0).Count, True)
    End Sub

    Private Sub chkCmd1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblCmd1.Text = Obj.GetCheckedHex(_chkCmd(1), _chkCmd(1).Count, True)
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub btnWriteCmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteCmd0.Click
        ' Group 0's write uses ProcIndex.CmdPump, and group 1's write uses ProcIndex.CmdTest.
        BeginCommProc(ProcIndex.CmdPump)
    End Sub

    Private Sub btnWriteCmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteCmd1.Click
        BeginCommProc(ProcIndex.CmdTest)
    End Sub

#End Region

#Region " Timer EventHandler "

    Private Sub tmrCycle_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCycle.Tick
        ' Every cycle tick calls UpdateCommCycle with False.
        UpdateCommCycle(False)
    End Sub

    Private Sub tmrMsg_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick
        UpdateMessage()
    End Sub

#End Region

#Region " ToolStripItem EventHandler "

    Private Sub tsslCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsslCycle.Click
        ' Passes the opposite of the current Paused flag, so each click toggles between paused and
        ' updating.
        SwitchUpdating(Not _Dialog.Paused)
    End Sub

    Private Sub tsmiLogStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RunLogging(True)
    End Sub

    Private Sub tsmiLogStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RunLogging(False)
    End Sub

    Private Sub tsmiLogFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _Log.Mtr.OpenStorageFolder()
    End Sub

    Private Sub tsmiLogConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowLoggingConfigDialog()
        ' The enabled state of the start item is recomputed after the dialog closes, because the
        ' logging settings may have changed.
        SetLoggingStartEnabled()
    End Sub

    Private Sub tsmiOptCommNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectCommCommand(MenuOptCommIndex.None)
    End Sub

    Private Sub tsmiOptCommAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectCommCommand(MenuOptCommIndex.Add)
    End Sub

    Private Sub tsmiOptCommReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectCommCommand(MenuOptCommIndex.Replace)
    End Sub

    Private Sub tsmiOptCommOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectCommCommand(MenuOptCommIndex.Only)
    End Sub

    Private Sub tsmiOptCfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowFormConfigDialog()
    End Sub

    Private Sub trbOpacity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Maps the track bar value to an opacity fraction; for example, a value of 75 gives 0.75.
        Me.Opacity = System.Convert.ToDouble(DirectCast(sender, TrackBar).Value) / 100
    End Sub

#End Region

#Region " Log EventHandler "

    Private Sub Log_CountUpdated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tsslCnt.Text = _Log.Mtr.TotalFileCount
    End Sub

    Private Sub Log_FileChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tsslFile.Text = _Log.Mtr.FileName
    End Sub

#End Region

#Region " Comm EventHandler "

    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Communication processing starts only while the dialog is marked activated, so an
        ' activation that arrives at any other time is ignored.
        If (_Dialog.Activated) Then
            BeginCommProc()
        End If
    End Sub

    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
        ' No failure message is shown while _Stp reports an abort.
        If (Not _Stp.IsAborted) Then UpdateMessage(ShortMessage.CommunicationFailure, True)
    End Sub

#End Region

#Region " Frame EventHandler "

    ''' <summary>
    ''' Each completion handler passes its own data frame, so CheckCommRead and CheckCommWrite can
    ''' tell which frame finished.
    ''' </summary>
    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.RunInfo89)
    End Sub

    Private Sub ReadProcCompleted_MemMtrDrvPolling(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.MemMtrDrvPolling)
    End Sub

    Private Sub WriteProcCompleted_MemMtrDrvPolling(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.MemMtrDrvPolling)
    End Sub

#End Region

#Region " Private Function "

    Private Sub Initialize()

        Me.Hide()

        ' Both arrays are sized before InitializeGenericList and InitializeObject run. The code
        ' below reads _chkCmd(0) and _chkCmd(1), so Def.NumCmd must be at least 2.
        Array.Resize(_lblSt, Def.NumSt)
        Array.Resize(_chkCmd, Def.NumCmd)

        _Dialog = New Dialog()
        _Crnt = New Values()

        ' Assigning these WithEvents fields attaches their Handles clauses, so the timers and
        ' status labels respond only from this point on.
        tipComm = New ToolTip()
        tmrCycle = New Timer()
        tmrMsg = New Timer()
        tspbProg = New ToolStripProgressBar()
        tsslCycle = New ToolStripStatusLabel()
        tsslMsg = New ToolStripStatusLabel()
        tsslCnt = New ToolStripStatusLabel()
        tsslFile = New ToolStripStatusLabel()
        tsddbLog = New ToolStripDropDownButton()
        tsddbOpt = New ToolStripDropDownButton()

        ' Subscribes before the objects and status strip are set up, so log and communication
        ' events raised during that setup already reach this form.
        InitializeEventHandler(True)
        InitializeGenericList()
        InitializeObject()
        InitializeStatusStrip()

        ' Sets both hex labels once so they show the initial checkbox state before any
        ' CheckedChanged event fires.
        lblCmd0.Text = Obj.GetCheckedHex(_chkCmd(0), _chkCmd(0).Count, True)
        lblCmd1.Text = Obj.GetCheckedHex(_chkCmd(1), _chkCmd(1).Count, True)

        SetLoggingStartEnabled()

        _Config.MtrDrvMonitor.Initialize(_Config.MtrDrvMonitor, Nothing)

    End Sub

    ''' <summary>
    ''' True subscribes and False removes the same seven handlers. Both branches must list identical
    ''' event and handler pairs, or a detach will leave a subscription behind.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)

        If (IsAdded) Then

            AddHandler _Log.Mtr.CountUpdated, AddressOf Log_CountUpdated
            AddHandler _Log.Mtr.FileChanged, AddressOf Log_FileChanged

            AddHandler _Stp.CommActivated, AddressOf Comm_Activated
            AddHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89

            AddHandler _Stp.Data.MemMtrDrvPolling.ReadProcCompleted, AddressOf ReadProcCompleted_MemMtrDrvPolling
            AddHandler _Stp.Data.MemMtrDrvPolling.WriteProcCompleted, AddressOf WriteProcCompleted_MemMtrDrvPolling

        Else

            RemoveHandler _Log.Mtr.CountUpdated, AddressOf Log_CountUpdated
            RemoveHandler _Log.Mtr.FileChanged, AddressOf Log_FileChanged

            RemoveHandler _Stp.CommActivated, AddressOf Comm_Activated
            RemoveHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89

            RemoveHandler _Stp.Data.MemMtrDrvPolling.ReadProcCompleted, AddressOf ReadProcCompleted_MemMtrDrvPolling
            RemoveHandler _Stp.Data.MemMtrDrvPolling.WriteProcCompleted, AddressOf WriteProcCompleted_MemMtrDrvPolling

        End If

    End Sub

#End Region

End Class

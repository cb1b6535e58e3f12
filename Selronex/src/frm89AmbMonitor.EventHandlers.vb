Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.UI
Imports Selronex.Stp.Item

Partial Public Class frm89AmbMonitor
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ''' <summary>
    ''' Timer control for communication.
    ''' </summary>
    Private WithEvents tmrCycle As Timer

    ''' <summary>
    ''' Timer control for message.
    ''' </summary>
    Private WithEvents tmrMsg As Timer

    ''' <summary>
    ''' ToolStrip member for progress bar.
    ''' </summary>
    Private WithEvents tspbProg As ToolStripProgressBar

    ''' <summary>
    ''' ToolStrip member for Cycle label.
    ''' </summary>
    Private WithEvents tsslCycle As ToolStripStatusLabel

    ''' <summary>
    ''' ToolStrip member for message label.
    ''' </summary>
    Private WithEvents tsslMsg As ToolStripStatusLabel

    ''' <summary>
    ''' ToolStrip member for output count label.
    ''' </summary>
    Private WithEvents tsslCnt As ToolStripStatusLabel

    ''' <summary>
    ''' ToolStrip member for output file label.
    ''' </summary>
    Private WithEvents tsslFile As ToolStripStatusLabel

    ''' <summary>
    ''' ToolStrip member for logging menu.
    ''' </summary>
    Private WithEvents tsddbLog As ToolStripDropDownButton

    ''' <summary>
    ''' ToolStrip member for option menu.
    ''' </summary>
    Private WithEvents tsddbOpt As ToolStripDropDownButton
#End Region

#Region "Event procedures for Form"
    ''' <summary>
    ''' Called when form is being loaded.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' All components are created in Initialize, so no handler may use them before Load has
        ' run.
        Initialize()
    End Sub

    ''' <summary>
    ''' Called when form is shown.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Started from Shown rather than Load, so dialog processing begins only after the form has
        ' first been displayed and Initialize has finished.
        BeginDialogProc()
    End Sub

    ''' <summary>
    ''' Called when form is closing.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled whenever CheckDialogClosable returns False, so FormClosed and
        ' EndDialogProc run only after it has allowed the close.
        e.Cancel = Not CheckDialogClosable()
    End Sub

    ''' <summary>
    ''' Called when form is closed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs after a close that was not cancelled.
        EndDialogProc()
    End Sub

    ''' <summary>
    ''' Called when ambient scale is double-clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gbxAmbScale_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbxScale.DoubleClick
        ' Double-click requests a one-off read of the scale only.
        BeginCommProc(ProcIndex.ReadAmbScale)
    End Sub

    ''' <summary>
    ''' Called when ID of pump is double-clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gbxId_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbxId.DoubleClick
        ' Double-click requests a one-off read of the identification only.
        BeginCommProc(ProcIndex.ReadAmbId)
    End Sub

    ''' <summary>
    ''' Called when quit button is clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called when communication cycle is started.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrCycle_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrCycle.Tick
        ' The timer path always passes False.
        UpdateCommCycle(False)
    End Sub

    ''' <summary>
    ''' Called when message is timeout.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMsg.Tick
        UpdateMessage()
    End Sub

    ''' <summary>
    ''' Called when cycle label is clicked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsslCycle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsslCycle.Click
        ' Toggles between paused and updating using the current pause state.
        SwitchUpdating(Not _Dialog.Paused)
    End Sub

    ''' <summary>
    ''' Called when clicking start log menu item.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiLogStart_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RunLogging(True)
    End Sub

    ''' <summary>
    ''' Called when clicking exit log menu item.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiLogStop_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RunLogging(False)
    End Sub

    ''' <summary>
    ''' Called when clicking open folder log menu item.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiLogFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the folder where log files are stored.
        _Log.Amb.OpenStorageFolder()
    End Sub

    ''' <summary>
    ''' Called when clicking set log menu item.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiLogConf_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs after the dialog closes, since the new settings may change whether logging can
        ' start.
        ShowLoggingConfigDialog()
        ' Must follow the dialog so the start item reflects the settings just chosen.
        SetLoggingStartEnabled()
    End Sub

    ''' <summary>
    ''' Called when setting no communication command is selected.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiOptCommNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each option item passes its own MenuOptCommIndex value; the four handlers differ only in
        ' that value.
        SelectCommCommand(MenuOptCommIndex.None)
    End Sub

    ''' <summary>
    ''' Called when setting add command is selected.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiOptCommAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectCommCommand(MenuOptCommIndex.Add)
    End Sub

    ''' <summary>
    ''' Called when setting replace command is selected.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiOptCommReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectCommCommand(MenuOptCommIndex.Replace)
    End Sub

    ''' <summary>
    ''' Called when setting only command is selected.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiOptCommOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectCommCommand(MenuOptCommIndex.Only)
    End Sub

    ''' <summary>
    ''' Called when clicking set option menu item.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiOptConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowFormConfigDialog()
    End Sub

    ''' <summary>
    ''' Called when clicking change opacity of control trackbar.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trbOpacity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Trackbar value is scaled by one hundredth, e.g. 75 gives an opacity of 0.75.
        Me.Opacity = 0.01 * CType(sender, TrackBar).Value
    End Sub

    ''' <summary>
    ''' Called when output count updated.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Log_CountUpdated(ByVal sender As Object, ByVal e As EventArgs)
        ' TotalFileCount is assigned straight to Text; a non-string value relies on implicit
        ' conversion.
        tsslCnt.Text = _Log.Amb.TotalFileCount
    End Sub

    ''' <summary>
    ''' Called when output file changed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Log_FileChanged(ByVal sender As Object, ByVal e As EventArgs)
        tsslFile.Text = _Log.Amb.FileName
    End Sub

    ''' <summary>
    ''' Called when communication activated.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As EventArgs)
        ' Activation is ignored while the dialog is not activated, so no communication starts for
        ' an inactive screen.
        If _Dialog.Activated Then BeginCommProc()
    End Sub

    ''' <summary>
    ''' Called when communication fail occurred.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As EventArgs)
        ' No failure message is shown after an abort, so a stopped communication is not reported
        ' as a failure.
        If Not _Stp.IsAborted Then UpdateMessage(ShortMessage.CommunicationFailure, True)
    End Sub

    ''' <summary>
    ''' Called when 89 run information frame are completed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As EventArgs)
        ' Each completed frame is handed to CheckCommRead with the data object that raised it. The
        ' handlers below follow the same pattern.
        CheckCommRead(_Stp.Data.RunInfo89)
    End Sub

    ''' <summary>
    ''' Called when 89 scale for amb frame are completed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_AmbHandleScale(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.Scale)
    End Sub

    ''' <summary>
    ''' Called when 89 identification for amb frame are completed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_AmbHandleIdentification(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.Identification)
    End Sub

    ''' <summary>
    ''' Called when 89 position frame are completed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_AmbHandlePosition(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.Position)
    End Sub

    ''' <summary>
    ''' Called when 89 current frame are completed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_AmbHandleCurrent(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.Current)
    End Sub
#End Region

#Region "Initialize procedure for control"
    ''' <summary>
    ''' Initialize form and components.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        'Hides form temporarily.
        Me.Hide()

        'Declares instance.
        Array.Resize(Of List(Of Label))(_lblSt, Def.NumSt)
        ' Created before the event handlers are added, since Comm_Activated and tsslCycle_Click
        ' read _Dialog.
        _Dialog = New Dialog()
        _Crnt = New Values()

        'Declares instance.
        tipItem = New ToolTip()
        tipComm = New ToolTip()
        ' Assigning a WithEvents field attaches its Handles-clause handlers, so tmrCycle.Tick and
        ' tsslCycle.Click fire only after these objects are created here.
        tmrCycle = New Timer()
        tmrMsg = New Timer()
        ' Status strip items are created here and configured later in InitializeStatusStrip.
        tspbProg = New ToolStripProgressBar()
        tsslCycle = New ToolStripStatusLabel()
        tsslMsg = New ToolStripStatusLabel()
        tsslCnt = New ToolStripStatusLabel()
        tsslFile = New ToolStripStatusLabel()
        tsddbLog = New ToolStripDropDownButton()
        tsddbOpt = New ToolStripDropDownButton()

        'Initializes components.
        InitializeEventHandler(True)
        ' All Def.NumSt slots of _lblSt are Nothing after Array.Resize until lists are assigned to
        ' them.
        InitializeGenericList()
        InitializeObject()
        InitializeStatusStrip()
        ' Clears the display to its initial state before the first frames are read.
        ClearIndication(ProcIndex.Init)

        ' Sets the log start item from the current log settings before any user action.
        SetLoggingStartEnabled()
        ' Draws the empty position and vibration plots so the pictures are not blank before the
        ' first reading.
        DrawPosition()
        DrawVibrationComponent(Amb.Vib.H)
        DrawVibrationComponent(Amb.Vib.B)

        'Loads the setting for 89 AMBR.
        _Config.AmbMonitor.Initialize(_Config.AmbMonitor, Nothing)
    End Sub

    ''' <summary>
    ''' Subscrabes to all event handlers.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        'Subscrabes to all event handlers.
        If IsAdded Then
            'FileChanged,CountUpdated = OutputFile
            AddHandler _Log.Amb.CountUpdated, AddressOf Log_CountUpdated
            ' Same pairing rule as the _Stp events applies to the _Log.Amb events.
            AddHandler _Log.Amb.FileChanged, AddressOf Log_FileChanged

            'CommActivated,CommFailOccurred = StpInterface
            AddHandler _Stp.CommActivated, AddressOf Comm_Activated
            AddHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            ' Every AddHandler here needs a matching RemoveHandler in the False branch. Otherwise
            ' _Stp keeps a delegate to this form and keeps calling these handlers after it closes.
            ' Calling this with True twice subscribes twice, so each event would be handled twice.
            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
            AddHandler _Stp.Data.AmbHandle.Identification.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleIdentification
            AddHandler _Stp.Data.AmbHandle.Scale.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScale
            AddHandler _Stp.Data.AmbHandle.Position.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandlePosition
            AddHandler _Stp.Data.AmbHandle.Current.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleCurrent
        Else
            'FileChanged,CountUpdated = OutputFile
            RemoveHandler _Log.Amb.CountUpdated, AddressOf Log_CountUpdated
            ' RemoveHandler must use the same AddressOf target that was added. Removing a handler
            ' that was never added does nothing and raises no error.
            RemoveHandler _Log.Amb.FileChanged, AddressOf Log_FileChanged

            'CommActivated,CommFailOccurred = StpInterface
            RemoveHandler _Stp.CommActivated, AddressOf Comm_Activated
            RemoveHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
            RemoveHandler _Stp.Data.AmbHandle.Identification.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleIdentification
            RemoveHandler _Stp.Data.AmbHandle.Scale.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScale
            RemoveHandler _Stp.Data.AmbHandle.Position.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandlePosition
            RemoveHandler _Stp.Data.AmbHandle.Current.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleCurrent
        End If
    End Sub
#End Region

End Class

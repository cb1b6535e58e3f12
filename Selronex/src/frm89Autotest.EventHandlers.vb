' Drives an automatic-test form by routing form, control and communication events into the form's
' own procedures. Load runs Initialize, which hides the form, creates helper objects and
' subscribes to events raised by _Stp and by the items of _Stp.Data. Shown starts dialog
' processing, FormClosing clears _Dialog.Activated, and FormClosed ends dialog processing. The
' quit button closes the form, while the other buttons and option menu items each start a
' communication process identified by a ProcIndex value. Read and write completion events pass the
' item that finished to CheckCommRead or CheckCommWrite.
Imports Selronex.Stp

Partial Public Class frm89Autotest
    Inherits System.Windows.Forms.Form

#Region "Declaration "

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' These fields are declared WithEvents, so the Handles clauses on tmrMsg_Tick and
    ''' tsbInit_Click attach to whatever object is assigned to them, including the new instances
    ''' created in Initialize.
    ''' </summary>
    Private WithEvents tmrMsg As System.Windows.Forms.Timer
    Private WithEvents tspbProg As System.Windows.Forms.ToolStripProgressBar
    Private WithEvents tsslMsg As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsddbOpt As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tsbInit As System.Windows.Forms.ToolStripButton

#End Region

#End Region

#Region "Core Processing "

    Private Sub frmObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' All setup is done here, before Shown fires and calls BeginDialogProc.
        Me.Initialize()

    End Sub

    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'The code always starts from here
        'Following code works if "Shown event" or "Activated event" occurs when inherit. If it occurs when a new instance, it doesn't work. So this code is placed here.
        Me.BeginDialogProc()

    End Sub

    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Clearing this flag first means a CommActivated event raised while the form closes no
        ' longer starts a new process, because Comm_Activated checks the flag.
        _Dialog.Activated = False

    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Dialog processing ends only after the form is fully closed, so it runs after FormClosing
        ' has cleared the activation flag.
        Me.EndDialogProc()

    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click

        Me.Close()

    End Sub

    Private Sub btnWriteInit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteInit.Click

        ' Each button or menu handler only selects which process BeginCommProc runs, by passing a
        ' ProcIndex value.
        Me.BeginCommProc(ProcIndex.WriteInitEep)

    End Sub

    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMsg.Tick

        Me.UpdateMessage()

    End Sub

    ''' <summary>
    ''' This handler and the other option and opacity handlers below have no Handles clause, so they
    ''' run only if attached with AddHandler.
    ''' </summary>
    Private Sub tsmiOptReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.BeginCommProc(ProcIndex.Reboot)

    End Sub

    Private Sub tsmiOptDestSum0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.BeginCommProc(ProcIndex.DestSum0)

    End Sub

    Private Sub tsmiOptDestSum1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.BeginCommProc(ProcIndex.DestSum1)

    End Sub

    Private Sub tsmiOptUpdateSum0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.BeginCommProc(ProcIndex.UpdateSum0)

    End Sub

    Private Sub tsmiOptUpdateSum1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.BeginCommProc(ProcIndex.UpdateSum1)

    End Sub

    Private Sub tsmiOptSetTun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.BeginCommProc(ProcIndex.SetTun)

    End Sub

    Private Sub tsmiOptResetTun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.BeginCommProc(ProcIndex.ResetTun)

    End Sub

    Private Sub tsbInit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbInit.Click

        ' Calling BeginCommProc without an index starts the same default process that
        ' Comm_Activated starts.
        Me.BeginCommProc()

    End Sub

    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The track bar value is read as a percentage, so a value of 75 gives an Opacity of 0.75.
        Me.Opacity = CType(sender, TrackBar).Value / 100

    End Sub

    Private Sub Comm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Communication activation restarts the default process only while the dialog is marked
        ' active, so it does nothing after FormClosing has run.
        If _Dialog.Activated Then Me.BeginCommProc()

    End Sub

    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)

        ' A failure raised after an abort is ignored, so an aborted run shows no
        ' communication-failure message.
        If Not _Stp.IsAborted Then Me.UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)

    End Sub

    Private Sub ReadProcCompleted_MemAutotest(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Each read-completed handler passes CheckCommRead the same _Stp.Data item whose event it
        ' is subscribed to, so the check always looks at the item that finished.
        Me.CheckCommRead(_Stp.Data.MemAutotest)

    End Sub

    Private Sub ReadProcCompleted_AutotestStatus89(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.CheckCommRead(_Stp.Data.AutotestStatus89)

    End Sub

    Private Sub ReadProcCompleted_PumpIdTable(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.CheckCommRead(_Stp.Data.PumpIdTable)

    End Sub

    Private Sub ReadProcCompleted_PumpIdentification(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.CheckCommRead(_Stp.Data.PumpIdentification)

    End Sub

    Private Sub WriteProcCompleted_PumpIdentification(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Write completions are handled the same way, through CheckCommWrite with the item that
        ' raised the event.
        Me.CheckCommWrite(_Stp.Data.PumpIdentification)

    End Sub

    Private Sub WriteProcCompleted_DebugModeSwitch(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.CheckCommWrite(_Stp.Data.DebugModeSwitch)

    End Sub

    Private Sub WriteProcCompleted_ForcedReboot(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.CheckCommWrite(_Stp.Data.ForcedReboot)

    End Sub

    Private Sub WriteProcCompleted_EepromDirect(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.CheckCommWrite(_Stp.Data.EepromDirect)

    End Sub

    Private Sub WriteProcCompleted_Checksum0(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.CheckCommWrite(_Stp.Data.Checksum0)

    End Sub

    Private Sub WriteProcCompleted_Checksum1(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.CheckCommWrite(_Stp.Data.Checksum1)

    End Sub

    Private Sub WriteProcCompleted_EepromImage(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Only the first element of EepromImage is subscribed, so only its write completion
        ' reaches this check.
        Me.CheckCommWrite(_Stp.Data.EepromImage(0))

    End Sub

    Private Sub Initialize()

        ' The form stays hidden while its controls and handlers are built.
        Me.Hide()

        'To avoid the error for designer in Visual Studio
        Array.Resize(_lblSt, Defined.Autotest89Item.NumStatus)

        'Initialization for trivial object
        _Dialog = New Stp.UI.Dialog
        ' _Dialog and _Crnt are created before the handlers are attached, since Comm_Activated and
        ' FormClosing read _Dialog.
        _Crnt = New frm89Autotest.Values

        tipItem = New ToolTip
        tipComm = New ToolTip

        ' Assigning new objects to these WithEvents fields hooks up the Handles clauses, for
        ' example tmrMsg_Tick to the new timer's Tick event.
        tmrMsg = New Timer
        tspbProg = New ToolStripProgressBar
        tsslMsg = New ToolStripStatusLabel
        tsddbOpt = New ToolStripDropDownButton
        tsbInit = New ToolStripButton

        ' True attaches every handler. Calling this again with True would add a second
        ' subscription, so each event would then call its handler twice.
        Me.InitializeEventHandler(True)

        'Initialization for specific object
        Me.InitializeGenericList()
        Me.InitializeObject()
        Me.InitializeDataGridView()
        Me.InitializeStatusStrip()

        ' The display is cleared for the initial procedure only after the lists, objects, grid and
        ' status strip have been set up.
        Me.ClearIndication(ProcIndex.Init)

    End Sub

    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)

        ' Both branches name the same events and handlers in the same order, so any event added to
        ' one branch must also be added to the other.
        If IsAdded Then

            AddHandler _Stp.CommActivated, AddressOf Comm_Activated
            AddHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            AddHandler _Stp.Data.MemAutotest.ReadProcCompleted, AddressOf ReadProcCompleted_MemAutotest
            AddHandler _Stp.Data.AutotestStatus89.ReadProcCompleted, AddressOf ReadProcCompleted_AutotestStatus89
            AddHandler _Stp.Data.PumpIdTable.ReadProcCompleted, AddressOf ReadProcCompleted_PumpIdTable

            AddHandler _Stp.Data.PumpIdentification.ReadProcCompleted, AddressOf ReadProcCompleted_PumpIdentification
            AddHandler _Stp.Data.PumpIdentification.WriteProcCompleted, AddressOf WriteProcCompleted_PumpIdentification

            AddHandler _Stp.Data.DebugModeSwitch.WriteProcCompleted, AddressOf WriteProcCompleted_DebugModeSwitch

            AddHandler _Stp.Data.ForcedReboot.WriteProcCompleted, AddressOf WriteProcCompleted_ForcedReboot

            AddHandler _Stp.Data.EepromDirect.WriteProcCompleted, AddressOf WriteProcCompleted_EepromDirect

            AddHandler _Stp.Data.Checksum0.WriteProcCompleted, AddressOf WriteProcCompleted_Checksum0

            AddHandler _Stp.Data.Checksum1.WriteProcCompleted, AddressOf WriteProcCompleted_Checksum1

            ' Only EepromImage(0) is wired, matching the single write handler for that item.
            AddHandler _Stp.Data.EepromImage(0).WriteProcCompleted, AddressOf WriteProcCompleted_EepromImage

        Else

            ' RemoveHandler detaches a handler only when it is given the same event and method
            ' that AddHandler used, which is why this branch mirrors the True branch line for
            ' line.
            RemoveHandler _Stp.CommActivated, AddressOf Comm_Activated
            RemoveHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            RemoveHandler _Stp.Data.MemAutotest.ReadProcCompleted, AddressOf ReadProcCompleted_MemAutotest
            RemoveHandler _Stp.Data.AutotestStatus89.ReadProcCompleted, AddressOf ReadProcCompleted_AutotestStatus89
            RemoveHandler _Stp.Data.PumpIdTable.ReadProcCompleted, AddressOf ReadProcCompleted_PumpIdTable

            RemoveHandler _Stp.Data.PumpIdentification.ReadProcCompleted, AddressOf ReadProcCompleted_PumpIdentification
            RemoveHandler _Stp.Data.PumpIdentification.WriteProcCompleted, AddressOf WriteProcCompleted_PumpIdentification

            RemoveHandler _Stp.Data.DebugModeSwitch.WriteProcCompleted, AddressOf WriteProcCompleted_DebugModeSwitch

            RemoveHandler _Stp.Data.ForcedReboot.WriteProcCompleted, AddressOf WriteProcCompleted_ForcedReboot

            RemoveHandler _Stp.Data.EepromDirect.WriteProcCompleted, AddressOf WriteProcCompleted_EepromDirect

            RemoveHandler _Stp.Data.Checksum0.WriteProcCompleted, AddressOf WriteProcCompleted_Checksum0

            RemoveHandler _Stp.Data.Checksum1.WriteProcCompleted, AddressOf WriteProcCompleted_Checksum1

            RemoveHandler _Stp.Data.EepromImage(0).WriteProcCompleted, AddressOf WriteProcCompleted_EepromImage

        End If

    End Sub

#End Region

End Class

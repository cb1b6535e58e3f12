' Partial code for the inspection form: it routes form, control, timer and communication events to
' the form's processing methods, and builds the form's controls at load time. On Load, Initialize
' hides the form, creates its timers and status-strip items, and runs the setup routines in a
' fixed order. It then restores the service-file path from configuration. Shown starts the dialog
' procedure, and closing clears _Dialog.Activated before EndDialogProc runs. Buttons and grid
' clicks start a procedure through BeginCommProc with a ProcIndex, and _Stp's read and write
' completion events come back through CheckCommRead or CheckCommWrite.
Imports System.Windows.Forms
Imports Selronex.Stp
Imports Selronex.Stp.UI
Imports Selronex.Stp.Defined

Partial Public Class frm89Inspection
  Inherits System.Windows.Forms.Form
  '----------------------------------------------------------------------------------------------------
  ' Private & Friend Property
  '----------------------------------------------------------------------------------------------------
  ' For Event Handling
  Private WithEvents tipComm As System.Windows.Forms.ToolTip
  ''' <summary>
  ''' Created in Initialize rather than by the designer; Tick runs UpdateCommCycle(False) once per
  ''' UI.Defined.CycleCommUpdated interval.
  ''' </summary>
  Private WithEvents tmrCycle As System.Windows.Forms.Timer
  ''' <summary>
  ''' Drives UpdateMessage on the UI.Defined.CycleMessageUpdated interval so the status message is
  ''' refreshed periodically.
  ''' </summary>
  Private WithEvents tmrMsg As System.Windows.Forms.Timer
  Private WithEvents tspbProg As System.Windows.Forms.ToolStripProgressBar
  Private WithEvents tsslCycle As System.Windows.Forms.ToolStripStatusLabel
  Private WithEvents tsslMsg As System.Windows.Forms.ToolStripStatusLabel

  '----------------------------------------------------------------------------------------------------
  ' EventArgs
  '----------------------------------------------------------------------------------------------------
  ' For Dialog, Message
  Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Initialize()

  End Sub

  Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    BeginDialogProc()

  End Sub

  Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    ' Cleared before FormClosed so that a CommActivated event arriving while the form closes no
    ' longer starts BeginCommProc through Comm_Activated.
    _Dialog.Activated = False

  End Sub

  Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    EndDialogProc()

  End Sub

  Private Sub tbcInspc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcInspc.SelectedIndexChanged

    ' The selected tab index is passed straight through, so it relies on the tab order Version,
    ' Initialization, Tuning, Input, Output added in InitializeObject.
    SetTabItemVisible(CType(sender, System.Windows.Forms.TabControl).SelectedIndex)

  End Sub

  ' For Output
  Private Sub dgvRemOut_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRemOut.CellClick

    ' The remote output write is started only when MakeOutputImageRemote returns True for the
    ' clicked cell and the current run info.
    If MakeOutputImageRemote(_Crnt.RunInfo, e) = True Then BeginCommProc(ProcIndex.WriteRemOut)

  End Sub

  Private Sub dgvLedOut_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLedOut.CellClick

    If MakeOutputImageLed(_Crnt.RunInfo, e) = True Then BeginCommProc(ProcIndex.WriteLedOut)

  End Sub

  ' For Init
  Private Sub chkLedManu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLedManu.CheckedChanged

    gbxLedManu.Enabled = CType(sender, System.Windows.Forms.CheckBox).Checked

  End Sub

  Private Sub rbtInit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    SetObjectEnabledInit(_rbtInit.IndexOf(CType(sender, System.Windows.Forms.RadioButton)))

  End Sub

  Private Sub txtInitFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtInitFile.DragDrop

    ' Only the first dropped path is used; it is shown in the text box and then loaded as the
    ' service file.
    Me.txtInitFile.Text = Method.DragDropFile(e)(0)
    LoadSvcFile(txtInitFile.Text)

  End Sub

  Private Sub txtInitFile_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtInitFile.DragEnter

    ' DragEnterFile decides the drop effect, and DragDrop only fires when that effect allows a
    ' drop.
    e.Effect = Method.DragEnterFile(e)

  End Sub

  Private Sub btnReadVer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadVer.Click

    BeginCommProc(ProcIndex.VerTest)

  End Sub

  Private Sub btnInitLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitLoad.Click

    ' The file is loaded only when SetSvcFilePath returns True; otherwise the text box is left for
    ' the user to change.
    If SetSvcFilePath() = True Then LoadSvcFile(txtInitFile.Text)

  End Sub

  Private Sub btnInitFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitFile.Click

    LoadSvcFile(txtInitFile.Text)

  End Sub

  Private Sub btnInitCrnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitCrnt.Click

    BeginCommProc(ProcIndex.ReadEepId)

  End Sub

  Private Sub btnInitManu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitManu.Click

    BeginCommProc(ProcIndex.WriteEepId)

  End Sub

  Private Sub btnInitWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitWrite.Click

    BeginCommProc(ProcIndex.InitEep)

  End Sub

  Private Sub btnInitClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInitClear.Click

    BeginCommProc(ProcIndex.WriteEepClr)

  End Sub

  ' For Tuning
  Private Sub btnReadTun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadTun.Click

    BeginCommProc(ProcIndex.ReadTunPrm)

  End Sub

  Private Sub btnWriteTun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteTun.Click

    BeginCommProc(ProcIndex.WriteTunCmd)

  End Sub

  ' For Tabpage
  Private Sub btnStartInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStartInput.Click

    BeginCommProc(ProcIndex.InputTest)

  End Sub

  Private Sub btnStopInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStopInput.Click

    ' Argument 3 is the zero-based position of Input in the tab order and in the _pnlTest list
    ' (Version 0 through Output 4).
    EndTestProc(4 - 1)

  End Sub

  Private Sub btnStartOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStartOutput.Click

    BeginCommProc(ProcIndex.OutputTest)

  End Sub

  Private Sub btnStopOutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStopOutput.Click

    ' Argument 4 is the zero-based position of Output in the same tab and panel order.
    EndTestProc(5 - 1)

  End Sub

  Private Sub btnLed_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    ' The sender's index in _btnLed (0 power, 1 fail, 2 rotation) selects the LED, and the write
    ' starts only when the image is built.
    If MakeOutputImageLed(_Crnt.RunInfo, _btnLed.IndexOf(CType(sender, System.Windows.Forms.Button))) = True Then BeginCommProc(ProcIndex.WriteLedOut)

  End Sub

  Private Sub tmrCycle_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCycle.Tick

    UpdateCommCycle(False)

  End Sub

  Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick

    UpdateMessage()

  End Sub

  Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)

    ' TrackBar values map to opacity in hundredths, for example a value of 80 gives an Opacity of
    ' 0.8.
    Me.Opacity = 0.01 * CType(sender, System.Windows.Forms.TrackBar).Value

  End Sub

  '----------------------------------------------------------------------------------------------------
  ' CommProtocol EventHandler
  '----------------------------------------------------------------------------------------------------
  ' For Comm
  Private Sub Comm_Activated(ByVal sender As Object, ByVal e As EventArgs)

    ' A communication activation starts the next procedure only while the dialog is active, which
    ' stops once FormClosing clears the flag.
    If _Dialog.Activated Then BeginCommProc()

  End Sub

  Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As EventArgs)

    ' Failures are not reported while _Stp is aborted, so a deliberate abort does not show a
    ' communication-failure message.
    If _Stp.IsAborted = False Then UpdateMessage(ShortMessage.CommunicationFailure, True)

  End Sub

  Private Sub ReadProcCompleted_VersionService(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommRead(_Stp.Data.VersionService)

  End Sub

  Private Sub ReadProcCompleted_EepromImage(ByVal sender As Object, ByVal e As EventArgs)

    ' Only element 0 of EepromImage is subscribed in InitializeEventHandler, so completions of
    ' other elements never reach this handler.
    CheckCommRead(_Stp.Data.EepromImage(0))

  End Sub

  Private Sub ReadProcCompleted_AmbTuningParam(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommRead(_Stp.Data.AmbTuningParam)

  End Sub

  Private Sub ReadProcCompleted_ServiceKey(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommRead(_Stp.Data.ServiceKey)

  End Sub

  Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommRead(_Stp.Data.RunInfo89)

  End Sub

  Private Sub WriteProcCompleted_EepromImage(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommWrite(_Stp.Data.EepromImage(0))

  End Sub

  Private Sub WriteProcCompleted_AmbTuningCmd(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommWrite(_Stp.Data.AmbTuningCmd)

  End Sub

  Private Sub WriteProcCompleted_ServiceKey(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommWrite(_Stp.Data.ServiceKey)

  End Sub

  Private Sub WriteProcCompleted_RemoteOutputTest(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommWrite(_Stp.Data.RemoteOutputTest)

  End Sub

  Private Sub WriteProcCompleted_LedOutputTest(ByVal sender As Object, ByVal e As EventArgs)

    CheckCommWrite(_Stp.Data.LedOutputTest)

  End Sub

  '----------------------------------------------------------------------------------------------------
  ' Private & Friend Method
  '----------------------------------------------------------------------------------------------------
  Private Sub Initialize()

    '----------------------------------------
    ' Dim
    '----------------------------------------
    Dim PathSvc As String

    '----------------------------------------
    ' Initialize
    '----------------------------------------
    Me.Hide()

    ' For Dialog, EventArgs, Process, Cycle, Message
    _Dialog = New UI.Dialog
    ' _Dialog and _Crnt must exist before the setup calls below, which read _Crnt.RunInfo and
    ' _Crnt.Initialized.
    _Crnt = New Values

    tipComm = New System.Windows.Forms.ToolTip
    ' The timers and status-strip items are created before InitializeObject and
    ' InitializeStatusStrip use them; moving these lines later would dereference Nothing.
    tmrCycle = New System.Windows.Forms.Timer
    tmrMsg = New System.Windows.Forms.Timer
    tspbProg = New System.Windows.Forms.ToolStripProgressBar
    tsslCycle = New System.Windows.Forms.ToolStripStatusLabel
    tsslMsg = New System.Windows.Forms.ToolStripStatusLabel

    '----------------------------------------
    ' Initialization
    '----------------------------------------
    InitializeEventHandler(True)
    ' The lists must be built before InitializeObject, because checking rbtInitFile there raises
    ' CheckedChanged through a handler added here.
    InitializeGenericList()
    InitializeObject()
    InitializeDataGridViewVersion()
    InitializeDataGridViewTuning()
    InitializeDataGridViewRemIn()
    InitializeDataGridViewOptIn()
    InitializeDataGridViewRemOut()
    InitializeDataGridViewLedOut()
    InitializeStatusStrip()
    ' After the controls are built, the form's state is reset: indications are cleared for Init,
    ' the file radio button's layout is applied, output controls are disabled, and tab 0 (Version)
    ' is shown.
    ClearIndication(ProcIndex.Init)
    SetObjectEnabledInit(0)
    SetObjectEnabledOutput(False)
    SetTabItemVisible(0)

    ' Initialized
    For I = 0 To _Crnt.Initialized.Length - 1
      ' Every entry of _Crnt.Initialized is set True only after all setup calls above have run.
      _Crnt.Initialized(I) = True
    Next

    '----------------------------------------
    ' Read by Configuration
    '----------------------------------------
    _Config.Inspection.Initialize(_Config.Inspection, Nothing)
    ' The configured path is copied to the text box even when the file turns out to be missing, so
    ' the user can see and correct it.
    PathSvc = _Config.Inspection.PathSvc
    txtInitFile.Text = PathSvc

    ' Check PathSvc
    If String.IsNullOrEmpty(PathSvc) = False Then

      ' A missing file only sets lblInitFmt to InvalidFile and skips loading; an empty path leaves
      ' both the label and the file fields untouched.
      If System.IO.File.Exists(PathSvc) = False Then

        lblInitFmt.Text = ShortMessage.InvalidFile
        Return

      End If

      ' Load ServiceFile
      LoadSvcFile(PathSvc)

    End If

  End Sub

  ''' <summary>
  ''' One routine subscribes (True) or unsubscribes (False) the same set of _Stp events. The two
  ''' branches must list identical pairs, or a handler left attached keeps the event source calling
  ''' back into this form.
  ''' </summary>
  Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)

    If IsAdded Then

      ' Add Event
      AddHandler _Stp.CommActivated, AddressOf Comm_Activated
      ' Communication-level events cover activation and failure; the lines below subscribe
      ' per-data-item read and write completions.
      AddHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

      ' Add Event
      AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
      AddHandler _Stp.Data.VersionService.ReadProcCompleted, AddressOf ReadProcCompleted_VersionService

      ' EEPROM image, tuning and service key items report both reads and writes, while RunInfo89
      ' and VersionService report only reads.
      AddHandler _Stp.Data.EepromImage(0).ReadProcCompleted, AddressOf ReadProcCompleted_EepromImage
      AddHandler _Stp.Data.EepromImage(0).WriteProcCompleted, AddressOf WriteProcCompleted_EepromImage
      AddHandler _Stp.Data.AmbTuningParam.ReadProcCompleted, AddressOf ReadProcCompleted_AmbTuningParam
      AddHandler _Stp.Data.AmbTuningCmd.WriteProcCompleted, AddressOf WriteProcCompleted_AmbTuningCmd
      AddHandler _Stp.Data.ServiceKey.ReadProcCompleted, AddressOf ReadProcCompleted_ServiceKey
      AddHandler _Stp.Data.ServiceKey.WriteProcCompleted, AddressOf WriteProcCompleted_ServiceKey

      ' Output-test items are write-only; their completions confirm the remote and LED output
      ' images sent by the Output tab.
      AddHandler _Stp.Data.RemoteOutputTest.WriteProcCompleted, AddressOf WriteProcCompleted_RemoteOutputTest
      AddHandler _Stp.Data.LedOutputTest.WriteProcCompleted, AddressOf WriteProcCompleted_LedOutputTest

    Else

      ' Remove Event
      RemoveHandler _Stp.CommActivated, AddressOf Comm_Activated
      RemoveHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

      ' Remove Event
      RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
      RemoveHandler _Stp.Data.VersionService.ReadProcCompleted, AddressOf ReadProcCompleted_VersionService

      RemoveHandler _Stp.Data.EepromImage(0).ReadProcCompleted, AddressOf ReadProcCompleted_EepromImage
      RemoveHandler _Stp.Data.EepromImage(0).WriteProcCompleted, AddressOf WriteProcCompleted_EepromImage
      RemoveHandler _Stp.Data.AmbTuningParam.ReadProcCompleted, AddressOf ReadProcCompleted_AmbTuningParam
      RemoveHandler _Stp.Data.AmbTuningCmd.WriteProcCompleted, AddressOf WriteProcCompleted_AmbTuningCmd
      RemoveHandler _Stp.Data.ServiceKey.ReadProcCompleted, AddressOf ReadProcCompleted_ServiceKey
      RemoveHandler _Stp.Data.ServiceKey.WriteProcCompleted, AddressOf WriteProcCompleted_ServiceKey

      RemoveHandler _Stp.Data.RemoteOutputTest.WriteProcCompleted, AddressOf WriteProcCompleted_RemoteOutputTest
      RemoveHandler _Stp.Data.LedOutputTest.WriteProcCompleted, AddressOf WriteProcCompleted_LedOutputTest

    End If

  End Sub

  Private Sub InitializeGenericList()

    ' Panel order matches the tab pages added in InitializeObject, so a tab index and a panel
    ' index refer to the same page.
    _pnlTest = New Generic.List(Of Panel)(New Panel() {pnlVer, pnlInit, pnlTun, pnlInput, pnlOutput})

    For I = 0 To _pnlTest.Count - 1

      With _pnlTest(I)

        .BackColor = Color.Transparent
        ' Every panel is placed at the same spot below the tab headers and hidden, so only the
        ' page made visible later is shown.
        .Location = New Point(5, 30)
        .Visible = False

      End With

    Next

    '-------------------------------------
    ' Init
    '-------------------------------------
    _rbtInit = New Generic.List(Of RadioButton)(New RadioButton() {rbtInitFile, rbtInitCrnt, rbtInitManu})

    For I = 0 To _rbtInit.Count - 1
      ' Only radio buttons that exist are wired, and the list position (0 file, 1 current, 2
      ' manual) is the index rbtInit_CheckedChanged passes on.
      If _rbtInit(I) IsNot Nothing Then
        AddHandler _rbtInit(I).CheckedChanged, AddressOf rbtInit_CheckedChanged
      End If
    Next

    '-------------------------------------
    ' Tabpage
    '-------------------------------------
    ' For Output
    _cboLed = New Generic.List(Of ComboBox)(New ComboBox() {cboLedPwr, cboLedFail, cboLedRot})
    ' _btnLed uses the same order as _cboLed, so a button's index also points at its matching LED
    ' combo box.
    _btnLed = New Generic.List(Of Button)(New Button() {btnLedPwr, btnLedFail, btnLedRot})

    For Each btn In _btnLed
      ' The LED buttons are wired here rather than with Handles, so btnLed_Click serves all three
      ' and tells them apart by list index.
      AddHandler btn.Click, AddressOf btnLed_Click
    Next

  End Sub

  Private Sub InitializeObject()

    '-------------------------------------
    ' Control Form
    '-------------------------------------
    ' Form
    With Me
      .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
      .StartPosition = FormStartPosition.Manual
      ' The form keeps a fixed 530 by 530 size; MaximizedBounds is pinned to that size and the
      ' maximize box is off.
      .Size = New Drawing.Size(530, 530)
      .CancelButton = btnQuit
      .Icon = My.Forms.frm89Main.Icon
      .Font = UI.Defined.Font(9)
      .MaximizeBox = False
      .MaximizedBounds = New Rectangle(0, 0, .Size.Width, .Size.Height)
      .MinimizeBox = True
      .Text = FormItem.Title(FormIndex.Inspection)
      .Location = _Config.Forms.Form(27).Location
      ' The saved location from configuration entry 27 is kept only if it is on screen; otherwise
      ' the form is centred on the primary screen.
      If Obj.CheckFormLocationOnScreen(Me) = False Then .Location = Obj.GetFormLocationCenterOfPrimaryScreen(Me)
      .Opacity = _Config.Forms.Form(27).Opacity
    End With

    ' tbcInspc
    With tbcInspc

      .Location = New Point(0, 0)
      ' The tab control fills the form from the origin, so its headers sit above the panels placed
      ' at (5, 30).
      .Size = Me.Size

      With .TabPages

        ' Pages are cleared and re-added so that the tab order is exactly the five names below,
        ' matching the _pnlTest indices.
        .Clear()
        .Add("Version")
        .Add("Initialization")
        .Add("Tuning")
        .Add("Input")
        .Add("Output")

      End With

    End With

    '-------------------------------------
    ' Tabpage
    '-------------------------------------
    '-----------------
    ' Init
    '-----------------
    ' Led
    ' Led - In
    gbxLedManu.Enabled = False
    ' The LED manual group stays disabled until chkLedManu is checked, and each combo box is
    ' DropDownList so only listed states can be chosen.
    With cboLedPwr

      .DropDownStyle = ComboBoxStyle.DropDownList

      With .Items

        .Clear()
        .Add("OFF")
        .Add("Green 1")
        .Add("Green 2")
        .Add("Green 3")
        .Add("Green Flashing")
        .Add("Green ON")

      End With

      ' Index 0 is OFF; the position of each entry is the SelectedIndex a reader gets, so
      ' reordering entries changes those indices.
      .SelectedIndex = 0

    End With
    With cboLedFail

      .DropDownStyle = ComboBoxStyle.DropDownList

      With .Items

        .Clear()
        .Add("OFF")
        .Add("Orange 1")
        .Add("Orange 2")
        .Add("Orange 3")
        .Add("Orange Flashing")
        .Add("Orange ON")
        .Add("Red 1")
        .Add("Red 2")
        .Add("Red 3")
        .Add("Red Flashing")
        .Add("Red ON")
        .Add("Green 1")
        .Add("Green 2")
        .Add("Green 3")
        .Add("Green Flashing")
        .Add("Green ON")

      End With

      ' The fail LED list holds 16 entries, OFF plus five states each for orange, red and green.
      .SelectedIndex = 0

    End With
    With cboLedRot

      .DropDownStyle = ComboBoxStyle.DropDownList

      With .Items

        .Clear()
        .Add("OFF")
        .Add("Green 1")
        .Add("Red 1")
        .Add("Orange 1")
        .Add("Green 2")
        .Add("Red 2")
        .Add("Orange 2")
        .Add("Green 3")
        .Add("Red 3")
        .Add("Orange 3")
        .Add("Green Flashing")
        .Add("Red Flashing")
        .Add("Orange Flashing")
        .Add("Green ON")
        .Add("Red ON")
        .Add("Orange ON")

      End With

      ' The rotation LED list interleaves the colours by step, so, for example, index 4 is Green 2
      ' and index 13 is Green ON.
      .SelectedIndex = 0

    End With

    ' Init
    rbtInitFile.Checked = True
    ' Checking the file option first raises CheckedChanged, which runs SetObjectEnabledInit(0)
    ' through the handler added in InitializeGenericList.
    With lblInitFileModel
      .AutoSize = False
      .BorderStyle = BorderStyle.Fixed3D
      .Text = String.Empty
      .TextAlign = ContentAlignment.MiddleLeft
    End With
    With lblInitFilePump
      .AutoSize = False
      .BorderStyle = BorderStyle.Fixed3D
      .Text = String.Empty
      .TextAlign = ContentAlignment.MiddleLeft
    End With
    With lblInitFileCtrl
      .AutoSize = False
      .BorderStyle = BorderStyle.Fixed3D
      .Text = String.Empty
      .TextAlign = ContentAlignment.MiddleLeft
    End With
    ' The file and current label sets are display fields with fixed size and an empty starting
    ' text, to be filled by a loaded file or a device read.
    With lblInitCrntModel
      .AutoSize = False
      .BorderStyle = BorderStyle.Fixed3D
      .Text = String.Empty
      .TextAlign = ContentAlignment.MiddleLeft
    End With
    With lblInitCrntPump
      .AutoSize = False
      .BorderStyle = BorderStyle.Fixed3D
      .Text = String.Empty
      .TextAlign = ContentAlignment.MiddleLeft
    End With
    With lblInitCrntCtrl
      .AutoSize = False
      .BorderStyle = BorderStyle.Fixed3D
      .Text = String.Empty
      .TextAlign = ContentAlignment.MiddleLeft
    End With
    lblItemRemIn.BorderStyle = BorderStyle.FixedSingle
    lblItemOptIn.BorderStyle = BorderStyle.FixedSingle
    lblItemRemOut.BorderStyle = BorderStyle.FixedSingle
    lblItemLedOut.BorderStyle = BorderStyle.FixedSingle
    With lblItemInputTestRemark
      .BackColor = UI.Defined.ColorRemarks
      .BorderStyle = BorderStyle.FixedSingle
    End With
    With txtInitFile
      ' AllowDrop is required for the DragEnter and DragDrop handlers on this box to fire.
      .AllowDrop = True
      .Text = String.Empty
    End With
    With txtInitManuModel
      ' Manual entries have IME input disabled and are limited to 20 characters for the model and
      ' 10 each for the pump and controller fields.
      .ImeMode = ImeMode.Disable
      .MaxLength = 20
      .Text = String.Empty
      .TextAlign = HorizontalAlignment.Left
    End With
    With txtInitManuPump
      .ImeMode = ImeMode.Disable
      .MaxLength = 10
      .Text = String.Empty
      .TextAlign = HorizontalAlignment.Left
    End With
    With txtInitManuCtrl
      .ImeMode = ImeMode.Disable
      .MaxLength = 10
      .Text = String.Empty
      .TextAlign = HorizontalAlignment.Left
    End With
    With btnInitLoad
      ' These buttons show icons only, so their text is cleared.
      .Image = My.Resources.icon_folder
      .Text = String.Empty
    End With
    With btnInitFile
      .Image = My.Resources.icon_update
      .Text = String.Empty
    End With
    With btnInitCrnt
      .Image = My.Resources.icon_update
      .Text = String.Empty
    End With
    With btnInitManu
      .Image = My.Resources.icon_download
      .Text = String.Empty
    End With

    '-----------------
    ' Input/Output
    '-----------------
    btnStartInput.Enabled = True
    ' Only the start buttons are enabled at first; the stop buttons remain disabled until a test
    ' is running.
    btnStopInput.Enabled = False
    btnStartOutput.Enabled = True
    btnStopOutput.Enabled = False

    ' Comm
    ' Comm - Cycle
    tmrCycle.Interval = UI.Defined.CycleCommUpdated

    ' Comm - Message
    tmrMsg.Interval = UI.Defined.CycleMessageUpdated

    '-------------------------------------
    ' Control Button Apply/Quit
    '-------------------------------------
    ' GroupBox
    With gbxQuit
      .Parent = Me
      ' Placing the group box at minus its own size puts it fully outside the form, so the quit
      ' button is hidden but still exists.
      .Location = New Point(0 - .Width, 0 - .Height)
      .Text = String.Empty
    End With

    ' Button
    With btnQuit
      ' btnQuit stays the CancelButton, so Escape closes the form. It skips validation of the
      ' focused control and is left out of the tab order.
      .Parent = gbxQuit
      .CausesValidation = False
      .TabStop = False
      .Text = "&Quit"
    End With

  End Sub

End Class

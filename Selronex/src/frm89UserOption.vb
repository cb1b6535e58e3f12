' Implements a settings dialog that reads five groups of device settings over the shared
' GlobalVariable._Stp link, shows them on five tabs, and writes back what the user changed. Two
' Values snapshots are kept: _Crnt holds what the device last reported, and _Edit holds what the
' editors contain and what gets written. Requests are queued by PrepareComm, and their completion
' events arrive in the CheckCommRead and CheckCommWrite overloads, which record the result, retry
' or chain the next step, and finally call EndCommProc. _Dialog.ProcIndex names the procedure in
' progress and every handler checks it, so it must be set before requests are queued. Initialize
' must run before any communication, and EndDialogProc removes the global event handlers before
' the form is disposed.
Imports Selronex.Stp

Public Class frm89UserOption
    ''' <summary>
    ''' Tab positions. The order must match the pages added in InitializeObject (Config, Speed,
    ''' Warning (1/2), Warning (2/2), COM1), because the tab control's SelectedIndex is passed
    ''' straight to ShowItem as one of these values.
    ''' </summary>
    Private Enum SelectedTabIndex
        Stp = 0
        Spd
        Warn0
        Warn1
        Com
    End Enum

    ''' <summary>
    ''' Procedure codes stored in _Dialog.ProcIndex. EndCommProc selects on their raw numbers (1 =
    ''' Init, 2 = Apply, 3 to 7 = reads, 8 to 12 = writes), and PrepareComm assigns 1 for Init
    ''' directly, so reordering or inserting members changes that dispatch. Each write code sits
    ''' five above the read of the same group, e.g. WriteSpdOrg 9 pairs with ReadSpdOrg 4.
    ''' </summary>
    Private Enum ProcIndex
        None = 0
        Init
        Apply
        ReadOpPort
        ReadSpdOrg
        ReadSpd2nd
        ReadWarnSet
        ReadComSet
        WriteOpPort
        WriteSpdOrg
        WriteSpd2nd
        WriteWarnSet
        WriteComSet
    End Enum

    ''' <summary>
    ''' Row numbers inside the seven-row control lists for each tab. Values repeat across tabs
    ''' because every tab reuses the same rows. They must agree with the row indexes used by the
    ''' ShowItem routines and SaveEditValue, e.g. Warn1_PumpRunSet = 1 is the runtime set point held
    ''' in _nudEdit(1).
    ''' </summary>
    Private Enum ItemIndex
        Stp_OpPort = 0
        Stp_CommTimeout = 2  '始動待機時間
        Stp_ProfiAddr = 4

        Spd_OrgSpd = 0
        Spd_2ndOpt = 2
        Spd_2ndSpd = 3

        Warn0_2ndDmgOpt = 0
        Warn0_1stDmgOpt = 2
        Warn0_ImbOpt = 4

        Warn1_PumpRunOpt = 0
        Warn1_PumpRunSet = 1
        Warn1_LoadOpt = 3
        Warn1_CrntRate = 4
        Warn1_SpdRate = 5

        Com_BaudRate = 0
        Com_DataBits = 1
        Com_StopBits = 2
        Com_Pari = 3
        Com_DrvType = 4
        Com_Rs485Id = 5
        Com_Term = 6
    End Enum

    ''' <summary>
    ''' Slot numbers for the five setting groups in the Initialized and Unavailable arrays of a
    ''' Values object. The member count also sizes those arrays through the Values constructor.
    ''' </summary>
    Private Enum ValueIndex
        OpPort
        SpdOrg
        Spd2nd
        WarnSet
        ComSet
    End Enum

    ''' <summary>
    ''' One copy of the five setting groups, plus the per-group status flags and the retry counter
    ''' inherited from UI.Initialization. The form keeps two instances: one is filled from device
    ''' replies and the other from the editors.
    ''' </summary>
    Private Class Values
        Inherits UI.Initialization

        Friend OpPort As Protocol.N9.OperationPortSwitch
        Friend SpdOrg As Protocol.N0.SpeedWithLimit
        Friend Spd2nd As Protocol.N0.SecondSpeedOption
        Friend WarnSet As Protocol.N7.WarningSetting
        Friend ComSet As Protocol.N7.ComPortSettingFull

        Friend Sub New()
            ' The base is sized by the number of ValueIndex members, which is five. The
            ' Initialized array that the progress bar and the completion checks rely on therefore
            ' has one slot per group field declared above.
            MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)
            [Initialize]()
        End Sub

        ''' <summary>
        ''' Resets the inherited status and replaces every group object with a new instance, so any
        ''' data received earlier is dropped. PrepareComm calls this before each full read, and
        ''' before each Apply for _Crnt only.
        ''' </summary>
        Friend Overloads Sub [Initialize]()
            MyBase.Initialize()

            '機器変数格納インスタンス
            OpPort = New Protocol.N9.OperationPortSwitch
            SpdOrg = New Protocol.N0.SpeedWithLimit
            Spd2nd = New Protocol.N0.SecondSpeedOption
            WarnSet = New Protocol.N7.WarningSetting
            ComSet = New Protocol.N7.ComPortSettingFull
        End Sub
    End Class

    ''' <summary>
    ''' Fixed ranges, option codes and list masks used when building the editors and when converting
    ''' editor values back to device values.
    ''' </summary>
    Private Class Def
        ''' <summary>
        ''' Port slot of ComPortSettingFull that the Config and COM tabs show and that SaveEditValue
        ''' fills. While this returns 0, it is the same slot that PrepareComm writes from _Edit.
        ''' </summary>
        Friend Shared ReadOnly Property ComCfgIndex As Int32
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Equal to ComCfgIndex, so SetNetworkOptionUsed overwrites the same port slot that the COM
        ''' tab edits.
        ''' </summary>
        Friend Shared ReadOnly Property NtwCfgIndex As Int32
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Timeout range for the Config tab editor and trackbar. The remark placed under the editor
        ''' tells the user that 0 disables the timeout.
        ''' </summary>
        Friend Shared ReadOnly Property MaxTimeout As Int32
            Get
                Return 500
            End Get
        End Property

        Friend Shared ReadOnly Property MinTimeout As Int32
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Profibus address range, 0 to 125, used for the editor, the trackbar and the caption
        ''' text.
        ''' </summary>
        Friend Shared ReadOnly Property MaxProfiAddr As Int32
            Get
                Return 125
            End Get
        End Property

        Friend Shared ReadOnly Property MinProfiAddr As Int32
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Fallback speed range. It is used only while the link is aborted; otherwise ShowItemSpeed
        ''' takes the limits from the device's SpeedWithLimit reply.
        ''' </summary>
        Friend Shared ReadOnly Property MaxSpd As Int32
            Get
                Return 1000
            End Get
        End Property

        Friend Shared ReadOnly Property MinSpd As Int32
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Upper bound of the runtime set point in hours as shown in the editor. SaveEditValue
        ''' multiplies the editor value by 60 before storing it, so 100000 is stored as 6000000.
        ''' </summary>
        Friend Shared ReadOnly Property MaxRun As Int32
            Get
                Return 100000
            End Get
        End Property

        Friend Shared ReadOnly Property MinRun As Int32
            Get
                Return 0 * 60
            End Get
        End Property

        ''' <summary>
        ''' Percent range for both ratio editors. The matching trackbars use ten times these bounds,
        ''' 0 to 1000, so one trackbar step is 0.1 percent.
        ''' </summary>
        Friend Shared ReadOnly Property MaxRatio As Int32
            Get
                Return 100
            End Get
        End Property

        Friend Shared ReadOnly Property MinRatio As Int32
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' RS485 ID range, 1 to 127. The lower bound is 1, so 0 cannot be entered.
        ''' </summary>
        Friend Shared ReadOnly Property MaxRs485Id As Int32
            Get
                Return 127
            End Get
        End Property

        Friend Shared ReadOnly Property MinRs485Id As Int32
            Get
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' Codes for byte-sized switches such as the second speed option and the damage limit
        ''' failure option: 0 is off. They form the value column of the enable and disable lists.
        ''' </summary>
        Friend Shared ReadOnly Property GenDis As Int32
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' On-code paired with GenDis. The combos store it directly through Set, so the device
        ''' receives 255 for an enabled switch.
        ''' </summary>
        Friend Shared ReadOnly Property GenEn As Int32
            Get
                Return 255
            End Get
        End Property

        ''' <summary>
        ''' Codes for the Boolean warning flags. SaveEditValue sets a flag True only when the
        ''' selected value equals WarnEn, so any other value, including an empty selection read as
        ''' 0, clears it.
        ''' </summary>
        Friend Shared ReadOnly Property WarnDis As Int32
            Get
                Return 0
            End Get
        End Property

        Friend Shared ReadOnly Property WarnEn As Int32
            Get
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' Terminator codes come from the first two entries of Defined.Terminator.Values and form
        ''' the COM tab's terminator list.
        ''' </summary>
        Friend Shared ReadOnly Property TermDis As Int32
            Get
                Return Defined.Terminator.Values(0)
            End Get
        End Property

        Friend Shared ReadOnly Property TermEn As Int32
            Get
                Return Defined.Terminator.Values(1)
            End Get
        End Property

        ''' <summary>
        ''' Builds the tooltip line that names the bit index for the first damage option; the text
        ''' is "Bit#: 2". It is appended under the WarningFunction0 dump in ShowItemWarning0.
        ''' </summary>
        Friend Shared ReadOnly Property BitInfo1stDmg As String
            Get
                Dim Index1stDmg As Int32 = Convert.ToInt32(2)
                Return String.Format("Bit#: {0}", Index1stDmg)
            End Get
        End Property

        ''' <summary>
        ''' Same for the imbalance option, giving "Bit#: 3 or 4 or 5" under the WarningFunction0
        ''' dump.
        ''' </summary>
        Friend Shared ReadOnly Property BitInfoImb As String
            Get
                Dim IndexImb0 As Int32 = Convert.ToInt32(3)
                Dim IndexImb1 As Int32 = Convert.ToInt32(4)
                Dim IndexImb2 As Int32 = Convert.ToInt32(5)

                Return String.Format("Bit#: {0} or {1} or {2}",
                        IndexImb0, IndexImb1, IndexImb2)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip line for the runtime option on the Warning (2/2) tab, giving "Bit#: 6".
        ''' </summary>
        Friend Shared ReadOnly Property BitInfoRuntime As String
            Get
                Dim Runtime As Int32 = Convert.ToInt32(6)
                Return String.Format("Bit#: {0}", Runtime)
            End Get
        End Property

        ''' <summary>
        ''' Tooltip line for the overload option on the Warning (2/2) tab, giving "Bit#: 7".
        ''' </summary>
        Friend Shared ReadOnly Property BitInfoOverload As String
            Get
                Dim Datalogger As Int32 = Convert.ToInt32(7)
                Return String.Format("Bit#: {0}", Datalogger)
            End Get
        End Property

        ''' <summary>
        ''' Bit mask passed to Defined.BaudRate.DataTableIndex. The nine low bits always give 511.
        ''' Service mode adds 512 and 1024 (2047 in total), and admin mode adds 2048, 4096 and 8192.
        ''' With both modes on the mask is 16383; with only admin mode it is 14847.
        ''' </summary>
        Friend Shared ReadOnly Property BaudCfg As Int32
            Get
                Dim Cfg As Int32 = 0

                Cfg += 1
                Cfg += 2
                Cfg += 4
                Cfg += 8
                Cfg += 16
                Cfg += 32
                Cfg += 64
                Cfg += 128
                Cfg += 256
                If GlobalVariable._IsServiceMode Then
                    '＜メーカー専用＞
                    Cfg += 512
                    Cfg += 1024
                End If

                If GlobalVariable._IsAdminMode Then
                    '＜管理者専用＞
                    Cfg += 2048
                    Cfg += 4096
                    Cfg += 8192
                End If
                Return Cfg
            End Get
        End Property

        ''' <summary>
        ''' Default mask for Defined.DriverType.DataTable: 2 + 8 + 16 = 26. ShowItemCom replaces it
        ''' with the device's own DriverConfig once data has been read.
        ''' </summary>
        Friend Shared ReadOnly Property DrvCfg As Int32
            Get
                Dim Cfg As Int32 = 0

                Cfg += 2
                Cfg += 8
                Cfg += 16

                Return Cfg
            End Get
        End Property
    End Class

    ''' <summary>
    ''' State of the running procedure. Activated gates every event handler, ProcIndex selects the
    ''' handler branches, Message and ShownOnce carry the failure text to EndCommProc and the blink
    ''' timer, and Wait pauses between steps.
    ''' </summary>
    Private _Dialog As Stp.UI.Dialog
    Private _Crnt As Values '実機状態
    Private _Edit As Values '編集状態

    ''' <summary>
    ''' Tab whose controls are on screen. ShowItem updates it last, so that SaveEditValue can still
    ''' read the previous tab's editors first.
    ''' </summary>
    Private _SelectedIndex As SelectedTabIndex
    ''' <summary>
    ''' Seven parallel row lists filled in InitializeGenericList. The same index addresses the
    ''' caption, the value label and the editors of one row.
    ''' </summary>
    Private _lblItem As Generic.List(Of Label)
    Private _lblValue As Generic.List(Of Label)

    ''' <summary>
    ''' The ShowItem routines show one editor kind per row, or a numeric box together with its
    ''' trackbar. The numeric box and trackbar of a row are kept in step by nudEdit_ValueChanged and
    ''' trbEdit_Scroll.
    ''' </summary>
    Private _cboEdit As Generic.List(Of ComboBox)
    Private _nudEdit As Generic.List(Of NumericUpDown)
    Private _trbEdit As Generic.List(Of TrackBar)

    Private WithEvents tipComm As New ToolTip
    Private WithEvents tmrMsg As Timer
    Private WithEvents tspbProg As ToolStripProgressBar
    Private WithEvents tsslMsg As ToolStripStatusLabel
    Private WithEvents tsddbDbg As ToolStripDropDownButton

#Region "フォームイベント"
    ''' <summary>
    ''' Load builds all state while the form is hidden. Shown starts the first read, so
    ''' communication begins only after the window exists.
    ''' </summary>
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Initialize()
    End Sub

    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.BeginDialogProc()
    End Sub

    ''' <summary>
    ''' KeyPreview is set in InitializeObject, so this handler sees keys pressed in any child
    ''' control. The debug drop-down is toggled only in service mode, and only when
    ''' UI.Operation.CtrlShiftZKeyDown accepts the key.
    ''' </summary>
    Private Sub frmObj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If GlobalVariable._IsServiceMode AndAlso UI.Operation.CtrlShiftZKeyDown(e, True) Then
            tsddbDbg.Visible = Not tsddbDbg.Visible
        End If
    End Sub

    ''' <summary>
    ''' Deactivating here, before FormClosed runs, makes every communication handler and EndCommProc
    ''' return early. Replies that still arrive during shutdown therefore change no controls.
    ''' </summary>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        _Dialog.Activated = False
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing is the only place where the global handlers are removed and the form is
        ' disposed.
        Me.EndDialogProc()
    End Sub
#End Region

#Region "オブジェクトイベント"
    ''' <summary>
    ''' The new tab is shown with data, and the previous tab's editors are saved into _Edit, but
    ''' both happen only while the link is not aborted. Without communication the editors appear
    ''' blank and nothing is saved.
    ''' </summary>
    Private Sub tbcOpt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcOpt.SelectedIndexChanged
        Dim Index As Int32 = DirectCast(sender, TabControl).SelectedIndex
        Me.ShowItem(Index, _
                    Not GlobalVariable._Stp.IsAborted, _
                    Not GlobalVariable._Stp.IsAborted)
    End Sub

    ''' <summary>
    ''' Keeps a row's trackbar in step with its numeric box. The trackbar works in whole steps of
    ''' 10^-DecimalPlaces, e.g. 45.3 with one decimal place becomes trackbar position 453.
    ''' </summary>
    Private Sub nudEdit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Int32 = _nudEdit.IndexOf(DirectCast(sender, NumericUpDown))

        'Warning Setting #1 (Runtime)
        If Me._SelectedIndex = SelectedTabIndex.Warn1 AndAlso Index = ItemIndex.Warn1_PumpRunSet Then
            With _nudEdit(Index)
                Dim LastValue As Int32 = Convert.ToInt32(.Value)
                Dim LastIncrement As Int32 = Convert.ToInt32(.Increment)

                .Value = (LastValue \ LastIncrement) * LastIncrement
            End With
        End If

        ' The trackbar range was set by the ShowItem routine of the same tab, so a value inside
        ' the numeric box's range also fits the trackbar.
        _trbEdit(Index).Value = Convert.ToInt32(Convert.ToDouble(_nudEdit(Index).Value) * 10 ^ _nudEdit(Index).DecimalPlaces)
    End Sub

    ''' <summary>
    ''' Reverse of nudEdit_ValueChanged: trackbar position 453 with one decimal place gives 45.3.
    ''' Setting Value raises ValueChanged, which writes the same number back to the trackbar.
    ''' </summary>
    Private Sub trbEdit_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Int32 = _trbEdit.IndexOf(DirectCast(sender, TrackBar))

        _nudEdit(Index).Value = Convert.ToDecimal(_trbEdit(Index).Value / 10 ^ _nudEdit(Index).DecimalPlaces)
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Update re-reads all five groups. Unsaved edits are lost, because the Init path of
    ''' PrepareComm resets _Edit.
    ''' </summary>
    Private Sub btnInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInit.Click
        Me.BeginCommProc()
    End Sub

    ''' <summary>
    ''' Apply saves the visible tab, reads every group from the device, and writes each group whose
    ''' reply differs from _Edit.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Me.BeginCommProc(ProcIndex.Apply)
    End Sub

    ''' <summary>
    ''' Each tick toggles the message's visibility, which makes failure messages blink.
    ''' </summary>
    Private Sub tmrMsg_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick
        Me.UpdateMessage()
    End Sub
#End Region

#Region "DebugMenu"
    ''' <summary>
    ''' Each debug item starts a single read or write through BeginCommProc(Index), so it does
    ''' nothing while the link is aborted or not yet active.
    ''' </summary>
    Private Sub tsmiDbg0_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.ReadOpPort)
    End Sub

    Private Sub tsmiDbg1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.ReadSpdOrg)
    End Sub

    Private Sub tsmiDbg2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.ReadSpd2nd)
    End Sub

    Private Sub tsmiDbg3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.ReadWarnSet)
    End Sub

    Private Sub tsmiDbg4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.ReadComSet)
    End Sub

    Private Sub tsmiDbg5_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.WriteOpPort)
    End Sub

    Private Sub tsmiDbg6_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.WriteSpdOrg)
    End Sub

    Private Sub tsmiDbg7_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.WriteSpd2nd)
    End Sub

    Private Sub tsmiDbg8_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.WriteWarnSet)
    End Sub

    Private Sub tsmiDbg9_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginCommProc(ProcIndex.WriteComSet)
    End Sub
#End Region

    ''' <summary>
    ''' The slider range 25 to 100 maps to opacity 0.25 to 1.0, so the window never becomes fully
    ''' transparent.
    ''' </summary>
    Private Sub trbOpacity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Opacity = 0.01 * DirectCast(sender, TrackBar).Value
    End Sub

#Region "Communication event"
    ''' <summary>
    ''' Raised when the shared link comes up. _Dialog.Activated is set by BeginCommProc when it had
    ''' to wait for the link, so the deferred full read starts here.
    ''' </summary>
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If _Dialog.Activated Then
            Me.BeginCommProc()
        End If
    End Sub

    ''' <summary>
    ''' Link failures are shown as a blinking message unless the link was already aborted, in which
    ''' case the status stays as it is.
    ''' </summary>
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not GlobalVariable._Stp.IsAborted Then
            Me.UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
        End If
    End Sub

    ''' <summary>
    ''' Read completion events of the shared data objects. The matching CheckCommRead overload is
    ''' picked by the type of the object passed, so each group is handled by its own branch.
    ''' </summary>
    Private Sub ReadProcCompleted_OperationPort(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommRead(GlobalVariable._Stp.Data.OperationPort)
    End Sub

    Private Sub ReadProcCompleted_SpeedWithLimit(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommRead(GlobalVariable._Stp.Data.SpeedWithLimit)
    End Sub

    Private Sub ReadProcCompleted_SecondSpeedOption(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommRead(GlobalVariable._Stp.Data.SecondSpeedOption)
    End Sub

    Private Sub ReadProcCompleted_WarningSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommRead(GlobalVariable._Stp.Data.WarningSetting)
    End Sub

    Private Sub ReadProcCompleted_ComPortSettingFull(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommRead(GlobalVariable._Stp.Data.ComPortSettingFull)
    End Sub

    ''' <summary>
    ''' Write completion events, routed in the same way to the CheckCommWrite overloads.
    ''' </summary>
    Private Sub WriteProcCompleted_OperationPort(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommWrite(GlobalVariable._Stp.Data.OperationPort)
    End Sub

    Private Sub WriteProcCompleted_SpeedWithLimit(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommWrite(GlobalVariable._Stp.Data.SpeedWithLimit)
    End Sub

    Private Sub WriteProcCompleted_SecondSpeedOption(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommWrite(GlobalVariable._Stp.Data.SecondSpeedOption)
    End Sub

    Private Sub WriteProcCompleted_WarningSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommWrite(GlobalVariable._Stp.Data.WarningSetting)
    End Sub

    Private Sub WriteProcCompleted_ComPortSettingFull(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CheckCommWrite(GlobalVariable._Stp.Data.ComPortSettingFull)
    End Sub
#End Region

#Region "Initialize"
    ''' <summary>
    ''' Builds all form state in a fixed order. The Values snapshots must exist before
    ''' InitializeStatusStrip sizes the progress bar from _Crnt, and the control lists must exist
    ''' before ShowItem. The final ShowItem lays out the Config tab empty, without loading values
    ''' and without saving editors.
    ''' </summary>
    Private Sub Initialize()
        '非表示にしておき実行時の初期表示時チラツキを抑える
        Me.Hide()

        _Dialog = New Stp.UI.Dialog
        _Crnt = New Values
        _Edit = New Values

        _SelectedIndex = SelectedTabIndex.Stp

        ' New instances are created here, and InitializeStatusStrip then builds the status strip
        ' and debug menu from these fields.
        tipComm = New ToolTip
        tmrMsg = New Timer
        tspbProg = New ToolStripProgressBar
        tsslMsg = New ToolStripStatusLabel
        tsddbDbg = New ToolStripDropDownButton

        ' Global handlers are added once per form instance. EndDialogProc removes the same set
        ' through the False branch.
        Me.InitializeEventHandler(True)
        Me.InitializeGenericList()
        Me.InitializeObject()
        Me.InitializeStatusStrip()

        Me.ShowItem(_SelectedIndex, False, False)
    End Sub

    ''' <summary>
    ''' Adds or removes the same twelve handlers on the long-lived GlobalVariable._Stp object. Both
    ''' branches must list identical pairs; a pair missing from the remove branch would leave the
    ''' shared object calling into this form after Dispose.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            '通信状態の変化イベント
            AddHandler GlobalVariable._Stp.CommActivated, AddressOf Comm_Activated
            AddHandler GlobalVariable._Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            With GlobalVariable._Stp.Data
                AddHandler .OperationPort.ReadProcCompleted, AddressOf ReadProcCompleted_OperationPort
                AddHandler .OperationPort.WriteProcCompleted, AddressOf WriteProcCompleted_OperationPort
                AddHandler .SpeedWithLimit.ReadProcCompleted, AddressOf ReadProcCompleted_SpeedWithLimit
                AddHandler .SpeedWithLimit.WriteProcCompleted, AddressOf WriteProcCompleted_SpeedWithLimit
                AddHandler .SecondSpeedOption.ReadProcCompleted, AddressOf ReadProcCompleted_SecondSpeedOption
                AddHandler .SecondSpeedOption.WriteProcCompleted, AddressOf WriteProcCompleted_SecondSpeedOption
                AddHandler .WarningSetting.ReadProcCompleted, AddressOf ReadProcCompleted_WarningSetting
                AddHandler .WarningSetting.WriteProcCompleted, AddressOf WriteProcCompleted_WarningSetting
                AddHandler .ComPortSettingFull.ReadProcCompleted, AddressOf ReadProcCompleted_ComPortSettingFull
                AddHandler .ComPortSettingFull.WriteProcCompleted, AddressOf WriteProcCompleted_ComPortSettingFull
            End With
        Else
            '通信状態の変化イベント
            RemoveHandler GlobalVariable._Stp.CommActivated, AddressOf Comm_Activated
            RemoveHandler GlobalVariable._Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            With GlobalVariable._Stp.Data
                RemoveHandler .OperationPort.ReadProcCompleted, AddressOf ReadProcCompleted_OperationPort
                RemoveHandler .OperationPort.WriteProcCompleted, AddressOf WriteProcCompleted_OperationPort
                RemoveHandler .SpeedWithLimit.ReadProcCompleted, AddressOf ReadProcCompleted_SpeedWithLimit
                RemoveHandler .SpeedWithLimit.WriteProcCompleted, AddressOf WriteProcCompleted_SpeedWithLimit
                RemoveHandler .SecondSpeedOption.ReadProcCompleted, AddressOf ReadProcCompleted_SecondSpeedOption
                RemoveHandler .SecondSpeedOption.WriteProcCompleted, AddressOf WriteProcCompleted_SecondSpeedOption
                RemoveHandler .WarningSetting.ReadProcCompleted, AddressOf ReadProcCompleted_WarningSetting
                RemoveHandler .WarningSetting.WriteProcCompleted, AddressOf WriteProcCompleted_WarningSetting
                RemoveHandler .ComPortSettingFull.ReadProcCompleted, AddressOf ReadProcCompleted_ComPortSettingFull
                RemoveHandler .ComPortSettingFull.WriteProcCompleted, AddressOf WriteProcCompleted_ComPortSettingFull
            End With
        End If
    End Sub

    ''' <summary>
    ''' Collects the designer controls of the seven rows into lists and lays them out. Each row is
    ''' 55 pixels high, with the caption at y = 10 + 55i and the value at y = 30 + 55i, so row 3 has
    ''' its caption at 175 and its value at 195. Every editor is aligned with its row's value label.
    ''' </summary>
    Private Sub InitializeGenericList()
        _lblItem = New Generic.List(Of Label)(
                            New Label() {Me.lblItem00, Me.lblItem01, Me.lblItem02, Me.lblItem03,
                                         Me.lblItem04, Me.lblItem05, Me.lblItem06})
        For i As Int32 = 0 To _lblItem.Count - 1
            With _lblItem(i)
                .BackColor = Color.Transparent
                .Location = New Point(10, 10 + 55 * i)
            End With
        Next

        _lblValue = New Generic.List(Of Label)(
                            New Label() {Me.lblValue00, Me.lblValue01, Me.lblValue02, Me.lblValue03,
                                         Me.lblValue04, Me.lblValue05, Me.lblValue06})
        For i As Int32 = 0 To _lblValue.Count - 1
            With _lblValue(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Location = New Point(15, 30 + 55 * i)
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleLeft
            End With
        Next

        _cboEdit = New Generic.List(Of ComboBox)(
                            New ComboBox() {Me.cboEdit00, Me.cboEdit01, Me.cboEdit02, Me.cboEdit03,
                                            Me.cboEdit04, Me.cboEdit05, Me.cboEdit06})
        ' DropDownList restricts the combos to listed entries, so SelectedValue is either a value
        ' from the bound table or Nothing.
        For Each obj As ComboBox In _cboEdit
            With obj
                .Top = _lblValue(_cboEdit.IndexOf(obj)).Top
                .DropDownStyle = ComboBoxStyle.DropDownList
                .ValueMember = Defined.Text.ValueMember
                .DisplayMember = Defined.Text.DisplayMember
            End With
        Next

        _nudEdit = New Generic.List(Of NumericUpDown)(
                            New NumericUpDown() {Me.nudEdit00, Me.nudEdit01, Me.nudEdit02, Me.nudEdit03,
                                                 Me.nudEdit04, Me.nudEdit05, Me.nudEdit06})
        For Each obj As NumericUpDown In _nudEdit
            With obj
                .Top = _lblValue(_nudEdit.IndexOf(obj)).Top
                .TextAlign = HorizontalAlignment.Center
                ' Handlers are attached in code instead of with Handles, and every box shares one
                ' handler that finds its row through the list index.
                AddHandler .ValueChanged, AddressOf Me.nudEdit_ValueChanged
            End With
        Next

        _trbEdit = New Generic.List(Of TrackBar)(
                            New TrackBar() {Me.trbEdit00, Me.trbEdit01, Me.trbEdit02, Me.trbEdit03,
                                            Me.trbEdit04, Me.trbEdit05, Me.trbEdit06})
        For Each obj As TrackBar In _trbEdit
            With obj
                .Top = _lblValue(_trbEdit.IndexOf(obj)).Top
                ' The Scroll handler likewise finds the row by list index and updates the numeric
                ' box of that row.
                AddHandler .Scroll, AddressOf Me.trbEdit_Scroll
            End With
        Next
    End Sub

    ''' <summary>
    ''' Sets the fixed window properties, restores the saved position, and rebuilds the tab pages.
    ''' </summary>
    Private Overloads Sub InitializeObject()
        '標準コントロールプロパティ

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.StartPosition = FormStartPosition.Manual
        Me.Size = New Size(455, 535)
        Me.CancelButton = Me.btnQuit
        Me.Font = UI.Defined.Font(9.0F)
        Me.Icon = frm89Main.Icon
        Me.KeyPreview = True
        Me.MaximizeBox = False
        ' The window is fixed at 455 by 535 pixels, and MaximizedBounds is set to the same size.
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = True
        Me.Text = Defined.FormItem.Title(Defined.FormIndex.UserOption)

        ' The last saved position is restored, and the form is centred on the primary screen when
        ' that position is off screen.
        Me.Location = GlobalVariable._Config.Forms.Form(Defined.FormIndex.UserOption).Location
        If Not UI.Obj.CheckFormLocationOnScreen(Me) Then
            Me.Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If
        ' A stored opacity is applied only in service mode; in other modes the form keeps its
        ' default opacity.
        If GlobalVariable._IsServiceMode Then
            Me.Opacity = GlobalVariable._Config.Forms.Form(Defined.FormIndex.UserOption).Opacity
        End If

        ' Tab pages are rebuilt in code, and their order is the order that SelectedTabIndex
        ' assumes.
        With Me.tbcOpt.TabPages
            .Clear()
            .Add("Config")
            .Add("Speed")
            .Add("Warning (1/2)")
            .Add("Warning (2/2)")
            .Add("COM1")
        End With

        '非標準コントロールプロパティ

        Me.tmrMsg.Interval = UI.Defined.CycleMessageUpdated

        ' Close must stay usable during communication. It is left out of validation and out of
        ' SetObjectEnabled, and it is also the form's CancelButton, so Esc closes the form.
        With Me.btnQuit
            .CausesValidation = False
            .TabStop = False
            .Text = "&Close"
        End With
    End Sub

    ''' <summary>
    ''' Builds the status strip: progress bar, blinking message, hidden debug menu and a
    ''' service-mode opacity slider.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        Dim Index As Int32
        Dim Item As ToolStripItem

        Dim tslpProg As ToolStripStatusLabel
        Dim trbOpacity As TrackBar
        Dim tsctOpacity As ToolStripControlHost

        tspbProg = Me.tspbProg
        With tspbProg
            ' Two steps per setting group. During Init each group read advances the bar by 2, so
            ' five reads fill a bar whose maximum is twice the length of _Crnt.Initialized.
            .Maximum = Me._Crnt.Initialized.Length * 2  '実機状態の全構成項目数を設定
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With

        tsslMsg.Text = String.Empty

        ' Ten menu items, one per single read and write procedure. The button starts hidden and is
        ' shown through the key toggle in frmObj_KeyDown.
        With tsddbDbg
            Dim tsmiDbg0, tsmiDbg1, tsmiDbg2, tsmiDbg3, tsmiDbg4, tsmiDbg5,
                tsmiDbg6, tsmiDbg7, tsmiDbg8, tsmiDbg9 As ToolStripMenuItem

            tsmiDbg0 = New ToolStripMenuItem
            tsmiDbg0.Text = "Read Operation Port"
            AddHandler tsmiDbg0.Click, AddressOf Me.tsmiDbg0_Click
            tsmiDbg1 = New ToolStripMenuItem
            tsmiDbg1.Text = "Read Original Speed"
            AddHandler tsmiDbg1.Click, AddressOf Me.tsmiDbg1_Click
            tsmiDbg2 = New ToolStripMenuItem
            tsmiDbg2.Text = "Read Second Speed"
            AddHandler tsmiDbg2.Click, AddressOf Me.tsmiDbg2_Click
            tsmiDbg3 = New ToolStripMenuItem
            tsmiDbg3.Text = "Read Warning Setting"
            AddHandler tsmiDbg3.Click, AddressOf Me.tsmiDbg3_Click
            tsmiDbg4 = New ToolStripMenuItem
            tsmiDbg4.Text = "Read Full Comm Port Setting"
            AddHandler tsmiDbg4.Click, AddressOf Me.tsmiDbg4_Click
            tsmiDbg5 = New ToolStripMenuItem
            tsmiDbg5.Text = "Write Operation Port"
            AddHandler tsmiDbg5.Click, AddressOf Me.tsmiDbg5_Click
            tsmiDbg6 = New ToolStripMenuItem
            tsmiDbg6.Text = "Write Original Speed"
            AddHandler tsmiDbg6.Click, AddressOf Me.tsmiDbg6_Click
            tsmiDbg7 = New ToolStripMenuItem
            tsmiDbg7.Text = "Write Second Speed"
            AddHandler tsmiDbg7.Click, AddressOf Me.tsmiDbg7_Click
            tsmiDbg8 = New ToolStripMenuItem
            tsmiDbg8.Text = "Write Warning Setting"
            AddHandler tsmiDbg8.Click, AddressOf Me.tsmiDbg8_Click
            tsmiDbg9 = New ToolStripMenuItem
            tsmiDbg9.Text = "Write Full Comm Port Setting"
            AddHandler tsmiDbg9.Click, AddressOf Me.tsmiDbg9_Click

            .Text = "&Debug"
            .Visible = False
            With .DropDownItems
                .Clear()
                .AddRange(New ToolStripItem() {tsmiDbg0, tsmiDbg1, tsmiDbg2, tsmiDbg3, tsmiDbg4, tsmiDbg5, tsmiDbg6, tsmiDbg7, tsmiDbg8, tsmiDbg9})
            End With
            ' SetObjectEnabledDebugMenu casts every drop-down item to ToolStripMenuItem, so only
            ' menu items may be added to this list.
            For Index = 0 To tsddbDbg.DropDownItems.Count - 1
                Item = tsddbDbg.DropDownItems(Index)
                Item.AutoToolTip = False
                Item.BackColor = UI.Defined.ColorStatusStrip
            Next
            Item = Nothing
        End With

        ' The item order is progress bar, message, and a spring label that takes the spare width
        ' and pushes the debug button and opacity slider to the right end.
        With Me.stsInfo
            tslpProg = New ToolStripStatusLabel
            tslpProg.Spring = True
            tslpProg.Text = String.Empty

            trbOpacity = New TrackBar
            trbOpacity.Maximum = 100
            trbOpacity.Minimum = 25
            trbOpacity.Orientation = Windows.Forms.Orientation.Horizontal
            trbOpacity.TickStyle = Windows.Forms.TickStyle.None
            ' Starts the slider at the opacity already applied in InitializeObject, e.g. 0.8 gives
            ' position 80.
            trbOpacity.Value = Convert.ToInt32(Me.Opacity * 100)
            trbOpacity.Width = 50
            AddHandler trbOpacity.Scroll, AddressOf Me.trbOpacity_Scroll

            tsctOpacity = New ToolStripControlHost(trbOpacity)
            tsctOpacity.ToolTipText = Defined.FormItem.ToolTipTextSlider
            ' The slider exists in every mode but is shown only in service mode.
            tsctOpacity.Visible = GlobalVariable._IsServiceMode

            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8.0F)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty

            With .Items
                .Clear()
                .AddRange(New ToolStripItem() {Me.tspbProg, Me.tsslMsg, tslpProg, Me.tsddbDbg, tsctOpacity})
            End With

            For Index = 0 To .Items.Count - 1
                Item = .Items(Index)
                Item.AutoToolTip = False
                Item.BackColor = UI.Defined.ColorStatusStrip
            Next
            Item = Nothing
        End With
    End Sub
#End Region

#Region "ShowItem"
    ''' <summary>
    ''' Fills both snapshots from fixed reply strings instead of device replies, clears the aborted
    ''' flag and enables the controls. The tabs can then be browsed with data while no link exists.
    ''' </summary>
    Private Sub ShowSample()
        Dim StrTmp As String = String.Empty

        StrTmp = " 9000901"
        _Crnt.OpPort.SetReadReceived(StrTmp, False)
        _Edit.OpPort.SetReadReceived(StrTmp, False)

        StrTmp = " 00010026002600130"
        _Crnt.SpdOrg.SetReadReceived(StrTmp, False)
        _Edit.SpdOrg.SetReadReceived(StrTmp, False)

        StrTmp = " 00014013000000260"
        _Crnt.Spd2nd.SetReadReceived(StrTmp, False)
        _Edit.Spd2nd.SetReadReceived(StrTmp, False)

        StrTmp = " 70013403E00000000000003E8003C0000003CFF"
        _Crnt.WarnSet.SetReadReceived(StrTmp, False)
        _Edit.WarnSet.SetReadReceived(StrTmp, False)

        StrTmp = " 700151A070001030801000001000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        _Crnt.ComSet.SetReadReceived(StrTmp, False)
        _Edit.ComSet.SetReadReceived(StrTmp, False)

        ' The flag lives on the shared link object, so this changes it for all code that reads
        ' GlobalVariable._Stp.IsAborted.
        GlobalVariable._Stp.IsAborted = False

        UpdateMessage(Nothing, False)
        SetObjectEnabled(True)
        btnInit.Text = "Update"
        btnApply.Text = "Apply"
        btnQuit.Text = "Cancel"
        tsddbDbg.Text = "Debug"

        ' IsUpdated True loads the sample values into labels and editors; IsEditSaved False keeps
        ' the current editors from overwriting _Edit.
        Me.ShowItem(_SelectedIndex, True, False)
    End Sub

    ''' <summary>
    ''' Runs once when the form is first shown. With the link aborted, the dialog is activated
    ''' without requesting anything, the controls are enabled for browsing, and a blinking
    ''' no-communication message is shown. Otherwise the full read starts.
    ''' </summary>
    Private Sub BeginDialogProc()
        If GlobalVariable._Stp.IsAborted Then
            _Dialog.Activated = True
            Me.SetObjectEnabled(True)
            Me.UpdateMessage(Defined.ShortMessage.NoCommunication, True)
        Else
            Me.BeginCommProc()
        End If
    End Sub

    ''' <summary>
    ''' Runs from FormClosed, after FormClosing has deactivated the dialog. The handlers must be
    ''' removed before Dispose because the shared link object outlives this form.
    ''' </summary>
    Private Sub EndDialogProc()
        '点滅用メッセージタイマ停止
        tmrMsg.Stop()

        '本フォームの設定を更新
        GlobalVariable._Config.Forms.Form(Defined.FormIndex.UserOption).SaveFormProperty(Me)

        '使用したイベントを削除
        Me.InitializeEventHandler(False)

        '本フォームのインスタンスをクリア
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Starts the full read (Init). If the link is not up yet, it only activates the dialog and
    ''' shows a linking message; Comm_Activated later calls this method again, which then takes the
    ''' second branch. If queuing fails, EndCommProc(False) re-enables the controls and shows the
    ''' failure message.
    ''' </summary>
    Private Sub BeginCommProc()
        Me.Cursor = Cursors.AppStarting
        ' Focus moves to the Close button, which SetObjectEnabled never disables, before the other
        ' controls are disabled.
        btnQuit.Focus()

        Me.SetObjectEnabled(False)
        Me.UpdateMessage(Nothing, False)
        ' The progress bar is reset to 0 before the reads add their steps.
        UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)

        If Not GlobalVariable._Stp.IsActivated Then
            Me.UpdateMessage(Defined.ShortMessage.NowLinking, False)

            _Dialog.Activated = True

        Else
            _Dialog.Activated = True

            Me.UpdateMessage(Defined.ShortMessage.NowLoading, False)

            ' True is passed as IsInterrupted to every Enqueue of this full read, while single
            ' procedures pass False.
            If Not Me.PrepareComm(ProcIndex.Init, True) Then
                Me.EndCommProc(False)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Starts one procedure (Apply, or a single read or write). It is ignored while the link is
    ''' aborted or not active, so the debug items and Apply do nothing until the link works.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)
        If GlobalVariable._Stp.IsAborted Then
            Exit Sub
        End If

        If GlobalVariable._Stp.IsActivated Then
            Me.Cursor = Cursors.AppStarting
            btnQuit.Focus()
            Me.SetObjectEnabled(False)
            Me.UpdateMessage(Nothing, False)

            ' Resets the retry counter of _Crnt, so failures of an earlier procedure do not count
            ' against this one.
            _Crnt.Retry = 0
            ' Must be set before queuing, because the completion handlers compare against it and
            ' ignore replies for other procedures.
            _Dialog.ProcIndex = Index

            If Not PrepareComm(Index, False) Then
                Me.EndCommProc(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Queues the requests for one procedure and returns False when a request could not be
    ''' prepared; it does not wait for replies. Composite procedures call it again for each read and
    ''' stop at the first failure, which leaves later reads unqueued.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex, Optional ByVal IsInterrupted As Boolean = False) As Boolean
        PrepareComm = True
        Select Case Index
            Case ProcIndex.Init
                ' 1 equals ProcIndex.Init, the value the read handlers test to store replies into
                ' both snapshots.
                _Dialog.ProcIndex = 1

                ' Both snapshots are emptied, so unsaved edits are dropped and the editors will
                ' show device values again.
                _Crnt.Initialize()
                _Edit.Initialize()

                If Not Me.PrepareComm(ProcIndex.ReadOpPort, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

                If Not Me.PrepareComm(ProcIndex.ReadSpdOrg, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

                If Not Me.PrepareComm(ProcIndex.ReadSpd2nd, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

                If Not Me.PrepareComm(ProcIndex.ReadWarnSet, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

                If Not Me.PrepareComm(ProcIndex.ReadComSet, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

            ' Apply saves the visible tab first, since other tabs were saved when the user left
            ' them. When the network option box is ticked, SetNetworkOptionUsed then replaces the
            ' COM values of the same port. _Edit is kept and only _Crnt is reset, so each read
            ' reply can be compared with the pending edits.
            Case ProcIndex.Apply
                Me.SaveEditValue(_SelectedIndex)

                'ネットワーク設定を優先した際の処理を追加
                If chkNtwOpt.Checked Then Me.SetNetworkOptionUsed()

                Me.UpdateMessage(Defined.ShortMessage.InProgress, False)
                UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)

                _Crnt.Initialize()

                If Not Me.PrepareComm(ProcIndex.ReadOpPort, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

                If Not Me.PrepareComm(ProcIndex.ReadSpdOrg, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

                If Not Me.PrepareComm(ProcIndex.ReadSpd2nd, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

                If Not Me.PrepareComm(ProcIndex.ReadWarnSet, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

                If Not Me.PrepareComm(ProcIndex.ReadComSet, IsInterrupted) Then
                    PrepareComm = False
                    Exit Select
                End If

            ' Each read clears its group's flag first, so the reply handler accepts the next
            ' completion. If a read of the group is already in flight, nothing new is queued and
            ' the pending reply completes the step. The processing flag is set before Enqueue, so
            ' this method does not queue a second read of the same group meanwhile.
            Case ProcIndex.ReadOpPort
                _Crnt.Initialized(ValueIndex.OpPort) = False
                If GlobalVariable._Stp.Data.OperationPort.IsReadProcessing Then Exit Select

                GlobalVariable._Stp.Data.OperationPort.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadOperationPort, IsInterrupted)

            ' Besides the speed setting, this reply carries the lower and upper limits that
            ' ShowItemSpeed uses as editor ranges.
            Case ProcIndex.ReadSpdOrg
                _Crnt.Initialized(ValueIndex.SpdOrg) = False
                If GlobalVariable._Stp.Data.SpeedWithLimit.IsReadProcessing Then Exit Select

                GlobalVariable._Stp.Data.SpeedWithLimit.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadSpeedWithLimit, IsInterrupted)

            ' Reads the second speed option and its set point, shown together on the Speed tab.
            Case ProcIndex.ReadSpd2nd
                _Crnt.Initialized(ValueIndex.Spd2nd) = False
                If GlobalVariable._Stp.Data.SecondSpeedOption.IsReadProcessing Then Exit Select

                GlobalVariable._Stp.Data.SecondSpeedOption.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadSecondSpeedOption, IsInterrupted)

            ' One reply covers both warning tabs, so the Warning (1/2) and Warning (2/2) tabs
            ' share this group.
            Case ProcIndex.ReadWarnSet
                _Crnt.Initialized(ValueIndex.WarnSet) = False
                If GlobalVariable._Stp.Data.WarningSetting.IsReadProcessing Then Exit Select

                GlobalVariable._Stp.Data.WarningSetting.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadWarningSetting, IsInterrupted)

            ' One reply covers all four port slots, of which only slot ComCfgIndex is displayed.
            Case ProcIndex.ReadComSet
                _Crnt.Initialized(ValueIndex.ComSet) = False
                If GlobalVariable._Stp.Data.ComPortSettingFull.IsReadProcessing Then Exit Select

                GlobalVariable._Stp.Data.ComPortSettingFull.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadComPortSettingFull, IsInterrupted)


            ' Waits in 10 ms steps until an earlier write of the same group has finished. If
            ' _Dialog.Wait returns False, the wait is abandoned and PrepareComm returns False. The
            ' group's _Edit flag is then cleared so CheckCommWrite accepts the reply, and only the
            ' port value from _Edit is loaded as a write parameter.
            Case ProcIndex.WriteOpPort
                Do While GlobalVariable._Stp.Data.OperationPort.IsWriteProcessing
                    If Not _Dialog.Wait(10) Then
                        PrepareComm = False
                        Exit Select
                    End If
                Loop

                _Edit.Initialized(ValueIndex.OpPort) = False

                With GlobalVariable._Stp.Data.OperationPort
                    .IsWriteProcessing = True
                    .SetWriteParamPort(_Edit.OpPort.Port.Int32, False)
                End With
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteOperationPort, IsInterrupted)

            ' Only the speed setting is sent; the limits held in _Edit are not written.
            Case ProcIndex.WriteSpdOrg
                Do While GlobalVariable._Stp.Data.SpeedWithLimit.IsWriteProcessing
                    If Not _Dialog.Wait(10) Then
                        PrepareComm = False
                        Exit Select
                    End If
                Loop

                _Edit.Initialized(ValueIndex.SpdOrg) = False

                With GlobalVariable._Stp.Data.SpeedWithLimit
                    .IsWriteProcessing = True
                    .SetWriteParamSetting(_Edit.SpdOrg.Setting.Int32)
                End With
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteSpeedWithLimit, IsInterrupted)

            ' Both the option code and the second speed set point are sent from _Edit.
            Case ProcIndex.WriteSpd2nd
                Do While GlobalVariable._Stp.Data.SecondSpeedOption.IsWriteProcessing
                    If Not _Dialog.Wait(10) Then
                        PrepareComm = False
                        Exit Select
                    End If
                Loop

                _Edit.Initialized(ValueIndex.Spd2nd) = False

                With GlobalVariable._Stp.Data.SecondSpeedOption
                    .IsWriteProcessing = True
                    .SetWriteParamOption(_Edit.Spd2nd.Option.Int32)
                    .SetWriteParamSetting(_Edit.Spd2nd.Setting.Int32)
                End With
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteSecondSpeedOption, IsInterrupted)

            ' Fields that this dialog edits come from _Edit, and the rest come from _Crnt. The
            ' device's own values for WarningFunction1 and the two continuous times are therefore
            ' written back unchanged.
            Case ProcIndex.WriteWarnSet
                Do While GlobalVariable._Stp.Data.WarningSetting.IsWriteProcessing
                    If Not _Dialog.Wait(10) Then
                        PrepareComm = False
                        Exit Select
                    End If
                Loop

                _Edit.Initialized(ValueIndex.WarnSet) = False

                With GlobalVariable._Stp.Data.WarningSetting
                    .IsWriteProcessing = True
                    .SetWriteParamWarningFunction0(_Edit.WarnSet.WarningFunction0.Hex)

                    'TC設定で設定した値を全て設定する必要がある
                    .SetWriteParamWarningFunction1(_Crnt.WarnSet.WarningFunction1.Hex)

                    .SetWriteParamPumpRunTime(_Edit.WarnSet.PumpRuntimeSetting.Int32)
                    .SetWriteParamCurrentCeilingRate(_Edit.WarnSet.CurrentCeilingRate.Int32)
                    .SetWriteParamCurrentContinuousTime(_Crnt.WarnSet.CurrentContinuousTime.Int32)
                    .SetWriteParamSpeedFloorRate(_Edit.WarnSet.SpeedFloorRate.Int32)
                    .SetWriteParamSpeedContinuousTime(_Crnt.WarnSet.SpeedContinuousTime.Int32)
                    .SetWriteParamDamageLimitOption(_Edit.WarnSet.DamageLimitFailureOption.Hex)
                End With
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteWarningSetting, IsInterrupted)

            ' Only port slot 0 comes from _Edit; slots 1 to 3 repeat the device's current values,
            ' so a write changes only the edited port.
            Case ProcIndex.WriteComSet
                Do While GlobalVariable._Stp.Data.ComPortSettingFull.IsWriteProcessing
                    If Not _Dialog.Wait(10) Then
                        PrepareComm = False
                        Exit Select
                    End If
                Loop

                _Edit.Initialized(ValueIndex.ComSet) = False

                With GlobalVariable._Stp.Data.ComPortSettingFull
                    .IsWriteProcessing = True
                    .SetWriteParamPort(0, _Edit.ComSet.Ports(0).CombinedData)
                    .SetWriteParamPort(1, _Crnt.ComSet.Ports(1).CombinedData)
                    .SetWriteParamPort(2, _Crnt.ComSet.Ports(2).CombinedData)
                    .SetWriteParamPort(3, _Crnt.ComSet.Ports(3).CombinedData)
                End With
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteComPortSettingFull, IsInterrupted)

            ' Reached for ProcIndex.None or any code without a branch. The message is shown at
            ' once and the caller ends the procedure.
            Case Else
                Me.UpdateMessage(Defined.ShortMessage.InvalidProtocol, False)
                PrepareComm = False

        End Select
    End Function

    ''' <summary>
    ''' Finishes or chains a procedure. On success it picks the next step from _Dialog.ProcIndex; on
    ''' failure it shows _Dialog.Message blinking. Only branches that fall through to the end reset
    ''' ProcIndex to None and re-enable the controls, while chaining branches return early and leave
    ''' the controls disabled for the next step.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)
        ' Does nothing once the dialog has been deactivated, e.g. after FormClosing.
        If Not _Dialog.Activated Then
            Exit Sub
        End If

        If IsCompleted Then
            Select Case _Dialog.ProcIndex
                ' Init finished: Done is shown for UI.Defined.WaitCommCompleted, then the visible
                ' tab is filled from the fresh snapshots without saving the editors, which still
                ' hold values from before the read. If the wait returns False, the method stops
                ' before re-enabling the controls.
                Case 1
                    Me.UpdateMessage(Defined.ShortMessage.Done, False)
                    If Not _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                        Exit Sub
                    End If

                    tspbProg.Visible = False
                    Me.UpdateMessage(Nothing, False)

                    Me.ShowItem(_SelectedIndex, True, False)

                ' Apply finished: after the pause a full read (Init) reloads both snapshots. That
                ' read ends through case 1, which re-enables the form.
                Case 2
                    If _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                        Me.BeginCommProc()
                    End If
                    Exit Sub

                ' Single reads only refresh the visible tab from _Crnt, so _Edit is left as it
                ' was.
                Case 3, 4, 5, 6, 7
                    Me.ShowItem(_SelectedIndex, True, False)

                ' A single write is followed by a read of the same group. The early return keeps
                ' the controls disabled while that read runs.
                Case 8
                    If Not PrepareComm(ProcIndex.ReadOpPort, False) Then
                        Me.EndCommProc(False)
                    End If
                    Exit Sub

                Case 9
                    If Not PrepareComm(ProcIndex.ReadSpdOrg, False) Then
                        Me.EndCommProc(False)
                    End If
                    Exit Sub

                Case 10
                    If Not PrepareComm(ProcIndex.ReadSpd2nd, False) Then
                        Me.EndCommProc(False)
                    End If
                    Exit Sub

                Case 11
                    If Not PrepareComm(ProcIndex.ReadWarnSet, False) Then
                        Me.EndCommProc(False)
                    End If
                    Exit Sub

                Case 12
                    If Not PrepareComm(ProcIndex.ReadComSet, False) Then
                        Me.EndCommProc(False)
                    End If
                    Exit Sub
            End Select
        Else
            ' On failure the progress bar is hidden and the message chosen by the handler blinks
            ' through tmrMsg.
            tspbProg.Visible = False
            Me.UpdateMessage(_Dialog.Message, True)
        End If

        ' Clearing ProcIndex makes any late completion fail the guards in the CheckComm overloads.
        _Dialog.ProcIndex = ProcIndex.None
        Me.SetObjectEnabled(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Handles each read completion of the operation port. Replies are accepted only while the
    ''' dialog is active, the running procedure is Init, Apply or this group's read, and the group
    ''' is not yet recorded. The last check also drops duplicate completions.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N9.OperationPortSwitch)
        Dim Index As Int32 = ValueIndex.OpPort

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Init _
                AndAlso _Dialog.ProcIndex <> ProcIndex.Apply _
                AndAlso _Dialog.ProcIndex <> ProcIndex.ReadOpPort Then
            Exit Sub
        ElseIf _Crnt.Initialized(Index) Then
            Exit Sub
        End If

        ' Failed read. While the link is aborted the reply is ignored here. Otherwise a NAK marks
        ' the group unavailable and falls through to the normal handling below. Any other failure
        ' retries the read until IsRetryFailed, and then ends with InitializationFailure.
        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            _Crnt.Unavailable(Index) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(Index) Then

                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                    EndCommProc(False)
                    Exit Sub

                End If

            Else

                If _Crnt.Initialized(Index) Then

                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                    EndCommProc(False)
                    Exit Sub

                Else

                    ' The counter belongs to _Crnt and is shared by all five groups of this
                    ' procedure, so failures of different groups add up toward IsRetryFailed.
                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then
                        If Not PrepareComm(ProcIndex.ReadOpPort, False) Then
                            _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                            EndCommProc(False)
                        End If
                        Exit Sub
                    End If

                    _Dialog.Message = Defined.ShortMessage.InitializationFailure
                    EndCommProc(False)
                    Exit Sub

                End If
            End If
        End If

        ' During Init both snapshots take the reply. A NAK still counts as done but stores
        ' nothing, so the group keeps the default values of its new instance. The procedure ends
        ' once _Crnt reports Completed.
        If _Dialog.ProcIndex = ProcIndex.Init Then

            If Not _Crnt.Initialized(Index) Then

                ' Each group adds 2, so five groups fill the bar sized in InitializeStatusStrip.
                UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                _Crnt.Initialized(Index) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.OpPort.SetReadReceived(Comm.ReadReceived, False)
                    _Edit.OpPort.SetReadReceived(Comm.ReadReceived, False)
                End If

                If _Crnt.Completed Then EndCommProc(True)
                Exit Sub

            End If
        Else

            ' Outside Init the reply updates _Crnt only, so pending edits in _Edit survive, and
            ' the reply text is stored even after a NAK.
            _Crnt.Initialized(Index) = True

            _Crnt.OpPort.SetReadReceived(Comm.ReadReceived, False)
            If (_Dialog.ProcIndex = ProcIndex.Apply) Then
                ' Apply compares the combined data. If it is equal, the device already holds the
                ' edit and the group counts as done without a write; e.g. an unchanged port skips
                ' WriteOpPort.
                If _Edit.OpPort.CombinedReadData = _Crnt.OpPort.CombinedReadData Then

                    UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                    _Edit.Initialized(Index) = True
                    If _Edit.Completed Then EndCommProc(True)
                    Exit Sub

                End If

                ' The values differ, so a write is queued. _Edit.Retry is reset first, so the
                ' write gets its own retry budget.
                UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                _Edit.Retry = 0
                If Not PrepareComm(ProcIndex.WriteOpPort, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            ' A single read finishes at once, and case 3 of EndCommProc shows the new data.
            EndCommProc(True)
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Same flow as the operation port overload, applied to the speed setting with its limits; a
    ''' differing reply during Apply queues WriteSpdOrg.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N0.SpeedWithLimit)
        Dim Index As Int32 = ValueIndex.SpdOrg

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Init _
                AndAlso _Dialog.ProcIndex <> ProcIndex.Apply _
                AndAlso _Dialog.ProcIndex <> ProcIndex.ReadSpdOrg Then
            Exit Sub
        ElseIf _Crnt.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            _Crnt.Unavailable(Index) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(Index) Then

                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                    EndCommProc(False)
                    Exit Sub

                End If

            Else

                If _Crnt.Initialized(Index) Then

                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                    EndCommProc(False)
                    Exit Sub

                Else

                    ' As with the other groups, this increments the shared counter in _Crnt rather
                    ' than a per-group one.
                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then
                        If Not PrepareComm(ProcIndex.ReadSpdOrg, False) Then
                            _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                            EndCommProc(False)
                        End If
                        Exit Sub
                    End If

                    _Dialog.Message = Defined.ShortMessage.InitializationFailure
                    EndCommProc(False)
                    Exit Sub

                End If
            End If
        End If

        If _Dialog.ProcIndex = ProcIndex.Init Then

            If Not _Crnt.Initialized(Index) Then

                UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                _Crnt.Initialized(Index) = True
                If Not Comm.IsNakResponse Then
                    ' This reply also supplies the limits that ShowItemSpeed turns into editor
                    ' ranges.
                    _Crnt.SpdOrg.SetReadReceived(Comm.ReadReceived, False)
                    _Edit.SpdOrg.SetReadReceived(Comm.ReadReceived, False)
                End If

                If _Crnt.Completed Then EndCommProc(True)
                Exit Sub

            End If
        Else

            _Crnt.Initialized(Index) = True

            _Crnt.SpdOrg.SetReadReceived(Comm.ReadReceived, False)
            If (_Dialog.ProcIndex = ProcIndex.Apply) Then

                ' The comparison covers the whole combined data of _Edit, including limits the
                ' dialog never edits.
                If _Edit.SpdOrg.CombinedReadData = _Crnt.SpdOrg.CombinedReadData Then

                    UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                    _Edit.Initialized(Index) = True
                    If _Edit.Completed Then EndCommProc(True)
                    Exit Sub

                End If

                UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                _Edit.Retry = 0
                If Not PrepareComm(ProcIndex.WriteSpdOrg, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            EndCommProc(True)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the second speed option and its set point; a differing reply during Apply
    ''' queues WriteSpd2nd.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N0.SecondSpeedOption)
        Dim Index As Int32 = ValueIndex.Spd2nd

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Init _
                AndAlso _Dialog.ProcIndex <> ProcIndex.Apply _
                AndAlso _Dialog.ProcIndex <> ProcIndex.ReadSpd2nd Then
            Exit Sub
        ElseIf _Crnt.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            _Crnt.Unavailable(Index) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(Index) Then

                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                    EndCommProc(False)
                    Exit Sub

                End If

            Else

                If _Crnt.Initialized(Index) Then

                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                    EndCommProc(False)
                    Exit Sub

                Else

                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then
                        If Not PrepareComm(ProcIndex.ReadSpd2nd, False) Then
                            _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                            EndCommProc(False)
                        End If
                        Exit Sub
                    End If

                    _Dialog.Message = Defined.ShortMessage.InitializationFailure
                    EndCommProc(False)
                    Exit Sub

                End If
            End If
        End If

        If _Dialog.ProcIndex = ProcIndex.Init Then

            If Not _Crnt.Initialized(Index) Then

                UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                _Crnt.Initialized(Index) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.Spd2nd.SetReadReceived(Comm.ReadReceived, False)
                    _Edit.Spd2nd.SetReadReceived(Comm.ReadReceived, False)
                End If

                If _Crnt.Completed Then EndCommProc(True)
                Exit Sub

            End If
        Else

            _Crnt.Initialized(Index) = True

            _Crnt.Spd2nd.SetReadReceived(Comm.ReadReceived, False)
            If (_Dialog.ProcIndex = ProcIndex.Apply) Then

                ' Option and set point are compared together, so a change to either one triggers a
                ' write of both.
                If _Edit.Spd2nd.CombinedReadData = _Crnt.Spd2nd.CombinedReadData Then

                    UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                    _Edit.Initialized(Index) = True
                    If _Edit.Completed Then EndCommProc(True)
                    Exit Sub

                End If

                UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                _Edit.Retry = 0
                If Not PrepareComm(ProcIndex.WriteSpd2nd, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            EndCommProc(True)
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Same flow for the warning settings that feed both warning tabs; a differing reply during
    ''' Apply queues WriteWarnSet.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N7.WarningSetting)
        Dim Index As Int32 = ValueIndex.WarnSet

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Init _
                AndAlso _Dialog.ProcIndex <> ProcIndex.Apply _
                AndAlso _Dialog.ProcIndex <> ProcIndex.ReadWarnSet Then
            Exit Sub
        ElseIf _Crnt.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            _Crnt.Unavailable(Index) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(Index) Then

                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                    EndCommProc(False)
                    Exit Sub

                End If

            Else

                If _Crnt.Initialized(Index) Then

                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                    EndCommProc(False)
                    Exit Sub

                Else

                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then
                        If Not PrepareComm(ProcIndex.ReadWarnSet, False) Then
                            _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                            EndCommProc(False)
                        End If
                        Exit Sub
                    End If

                    _Dialog.Message = Defined.ShortMessage.InitializationFailure
                    EndCommProc(False)
                    Exit Sub

                End If
            End If
        End If

        If _Dialog.ProcIndex = ProcIndex.Init Then

            If Not _Crnt.Initialized(Index) Then

                UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                _Crnt.Initialized(Index) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.WarnSet.SetReadReceived(Comm.ReadReceived, False)
                    _Edit.WarnSet.SetReadReceived(Comm.ReadReceived, False)
                End If

                If _Crnt.Completed Then EndCommProc(True)
                Exit Sub

            End If
        Else

            _Crnt.Initialized(Index) = True

            _Crnt.WarnSet.SetReadReceived(Comm.ReadReceived, False)
            If (_Dialog.ProcIndex = ProcIndex.Apply) Then

                ' The comparison covers the full combined data of _Edit, including fields this
                ' dialog never edits, and a difference in any of them queues a write.
                If _Edit.WarnSet.CombinedReadData = _Crnt.WarnSet.CombinedReadData Then

                    UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                    _Edit.Initialized(Index) = True
                    If _Edit.Completed Then EndCommProc(True)
                    Exit Sub

                End If

                UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                _Edit.Retry = 0
                If Not PrepareComm(ProcIndex.WriteWarnSet, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            EndCommProc(True)
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Same flow for the full COM port settings; a differing reply during Apply queues WriteComSet.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N7.ComPortSettingFull)
        Dim Index As Int32 = ValueIndex.ComSet

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Init _
                AndAlso _Dialog.ProcIndex <> ProcIndex.Apply _
                AndAlso _Dialog.ProcIndex <> ProcIndex.ReadComSet Then
            Exit Sub
        ElseIf _Crnt.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            _Crnt.Unavailable(Index) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(Index) Then

                    _Dialog.ShownOnce = True
                    _Dialog.Message = Defined.ShortMessage.InvalidOperation
                    EndCommProc(False)
                    Exit Sub

                End If

            Else

                If _Crnt.Initialized(Index) Then

                    _Dialog.Message = Defined.ShortMessage.CommunicationFailure
                    EndCommProc(False)
                    Exit Sub

                Else

                    _Crnt.Retry += 1
                    If Not _Crnt.IsRetryFailed Then
                        If Not PrepareComm(ProcIndex.ReadComSet, False) Then
                            _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                            EndCommProc(False)
                        End If
                        Exit Sub
                    End If

                    _Dialog.Message = Defined.ShortMessage.InitializationFailure
                    EndCommProc(False)
                    Exit Sub

                End If
            End If
        End If

        If _Dialog.ProcIndex = ProcIndex.Init Then

            If Not _Crnt.Initialized(Index) Then

                UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                _Crnt.Initialized(Index) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.ComSet.SetReadReceived(Comm.ReadReceived, False)
                    _Edit.ComSet.SetReadReceived(Comm.ReadReceived, False)
                End If

                If _Crnt.Completed Then EndCommProc(True)
                Exit Sub

            End If
        Else

            _Crnt.Initialized(Index) = True

            _Crnt.ComSet.SetReadReceived(Comm.ReadReceived, False)
            If (_Dialog.ProcIndex = ProcIndex.Apply) Then

                ' The comparison covers all four port slots of _Edit, while the write takes only
                ' slot 0 from _Edit.
                If _Edit.ComSet.CombinedReadData = _Crnt.ComSet.CombinedReadData Then

                    UI.Obj.UpdateProgressValue(tspbProg, tspbProg.Value + 2, -1, True)

                    _Edit.Initialized(Index) = True
                    If _Edit.Completed Then EndCommProc(True)
                    Exit Sub

                End If

                UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                _Edit.Retry = 0
                If Not PrepareComm(ProcIndex.WriteComSet, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            EndCommProc(True)
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Handles write completions of the operation port, during Apply or the single write. A NAK
    ''' ends at once with InvalidOperation and ShownOnce set. Other failures rewrite until
    ''' _Edit.IsRetryFailed, then end with CommunicationFailure. On success the group is marked in
    ''' _Edit.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.OperationPortSwitch)
        Dim Index As Int32 = ValueIndex.OpPort

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Apply AndAlso _Dialog.ProcIndex <> ProcIndex.WriteOpPort Then
            Exit Sub
        ElseIf Me._Edit.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsWriteSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            If Comm.IsNakResponse Then

                _Dialog.ShownOnce = True
                _Dialog.Message = Defined.ShortMessage.InvalidOperation
                EndCommProc(False)
                Exit Sub

            End If

            ' Write retries count on _Edit.Retry, which CheckCommRead reset to 0 before the first
            ' write, separately from the read counter in _Crnt.
            _Edit.Retry += 1
            If Not _Edit.IsRetryFailed Then
                If Not PrepareComm(ProcIndex.WriteOpPort, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            _Dialog.Message = Defined.ShortMessage.CommunicationFailure
            EndCommProc(False)
            Exit Sub

        End If

        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

        _Edit.Initialized(Index) = True
        ' The procedure ends only once _Edit reports Completed. Both this success path and the
        ' equal-read path of CheckCommRead set the group flags that feed it.
        If Me._Edit.Completed Then EndCommProc(True)
    End Sub

    ''' <summary>
    ''' Same write handling for the speed setting; guards, NAK handling and retries mirror the
    ''' operation port overload.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N0.SpeedWithLimit)
        Dim Index As Int32 = ValueIndex.SpdOrg

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Apply AndAlso _Dialog.ProcIndex <> ProcIndex.WriteSpdOrg Then
            Exit Sub
        ElseIf Me._Edit.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsWriteSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            If Comm.IsNakResponse Then

                _Dialog.ShownOnce = True
                _Dialog.Message = Defined.ShortMessage.InvalidOperation
                EndCommProc(False)
                Exit Sub

            End If

            _Edit.Retry += 1
            If Not _Edit.IsRetryFailed Then
                If Not PrepareComm(ProcIndex.WriteSpdOrg, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            _Dialog.Message = Defined.ShortMessage.CommunicationFailure
            EndCommProc(False)
            Exit Sub

        End If

        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

        _Edit.Initialized(Index) = True
        If Me._Edit.Completed Then EndCommProc(True)
    End Sub

    ''' <summary>
    ''' Same write handling for the second speed option and set point.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N0.SecondSpeedOption)
        Dim Index As Int32 = ValueIndex.Spd2nd

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Apply AndAlso _Dialog.ProcIndex <> ProcIndex.WriteSpd2nd Then
            Exit Sub
        ElseIf Me._Edit.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsWriteSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            If Comm.IsNakResponse Then

                _Dialog.ShownOnce = True
                _Dialog.Message = Defined.ShortMessage.InvalidOperation
                EndCommProc(False)
                Exit Sub

            End If

            _Edit.Retry += 1
            If Not _Edit.IsRetryFailed Then
                If Not PrepareComm(ProcIndex.WriteSpd2nd, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            _Dialog.Message = Defined.ShortMessage.CommunicationFailure
            EndCommProc(False)
            Exit Sub

        End If

        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

        _Edit.Initialized(Index) = True
        If Me._Edit.Completed Then EndCommProc(True)
    End Sub

    ''' <summary>
    ''' Same write handling for the warning settings, which were sent partly from _Edit and partly
    ''' from _Crnt.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N7.WarningSetting)
        Dim Index As Int32 = ValueIndex.WarnSet

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Apply AndAlso _Dialog.ProcIndex <> ProcIndex.WriteWarnSet Then
            Exit Sub
        ElseIf Me._Edit.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsWriteSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            If Comm.IsNakResponse Then

                _Dialog.ShownOnce = True
                _Dialog.Message = Defined.ShortMessage.InvalidOperation
                EndCommProc(False)
                Exit Sub

            End If

            _Edit.Retry += 1
            If Not _Edit.IsRetryFailed Then
                If Not PrepareComm(ProcIndex.WriteWarnSet, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            _Dialog.Message = Defined.ShortMessage.CommunicationFailure
            EndCommProc(False)
            Exit Sub

        End If

        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

        _Edit.Initialized(Index) = True
        If Me._Edit.Completed Then EndCommProc(True)
    End Sub

    ''' <summary>
    ''' Same write handling for the COM port settings of all four slots.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Protocol.N7.ComPortSettingFull)
        Dim Index As Int32 = ValueIndex.ComSet

        If Not _Dialog.Activated Then
            Exit Sub
        ElseIf _Dialog.ProcIndex <> ProcIndex.Apply AndAlso _Dialog.ProcIndex <> ProcIndex.WriteComSet Then
            Exit Sub
        ElseIf Me._Edit.Initialized(Index) Then
            Exit Sub
        End If

        If Not Comm.IsWriteSucceeded Then

            If GlobalVariable._Stp.IsAborted Then
                Exit Sub
            End If

            If Comm.IsNakResponse Then

                _Dialog.ShownOnce = True
                _Dialog.Message = Defined.ShortMessage.InvalidOperation
                EndCommProc(False)
                Exit Sub

            End If

            _Edit.Retry += 1
            If Not _Edit.IsRetryFailed Then
                If Not PrepareComm(ProcIndex.WriteComSet, False) Then
                    _Dialog.Message = Defined.ShortMessage.InvalidProtocol
                    EndCommProc(False)
                End If
                Exit Sub

            End If

            _Dialog.Message = Defined.ShortMessage.CommunicationFailure
            EndCommProc(False)
            Exit Sub

        End If

        UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)

        _Edit.Initialized(Index) = True
        If Me._Edit.Completed Then EndCommProc(True)
    End Sub

    ''' <summary>
    ''' The tab control and panel follow Enabled, so tabs can still be browsed while the link is
    ''' aborted. Update, Apply and the debug items additionally require a working link.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        tbcOpt.Enabled = Enabled
        pnlOpt.Enabled = Enabled

        Enabled = Enabled AndAlso Not GlobalVariable._Stp.IsAborted
        btnInit.Enabled = Enabled
        btnApply.Enabled = Enabled
        Me.SetObjectEnabledDebugMenu(Enabled)
    End Sub

    ''' <summary>
    ''' Every drop-down item is cast to ToolStripMenuItem, which matches the ten items built in
    ''' InitializeStatusStrip.
    ''' </summary>
    Private Sub SetObjectEnabledDebugMenu(ByVal Enabled As Boolean)
        For Each Item As ToolStripMenuItem In tsddbDbg.DropDownItems
            Item.Enabled = Enabled
        Next
    End Sub

    ''' <summary>
    ''' Timer tick: toggles the message's visibility to make it blink. When ShownOnce is set, as for
    ''' NAK failures, the timer stops after this tick and the flag is cleared.
    ''' </summary>
    Private Sub UpdateMessage()
        If Not _Dialog.Activated Then
            Exit Sub
        End If

        tsslMsg.Visible = Not tsslMsg.Visible

        If _Dialog.ShownOnce Then
            _Dialog.ShownOnce = False
            tmrMsg.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Shows a status message. Normal messages stop the blinking and use a transparent background;
    ''' failures use the failure colour and start the blink timer. Passing Nothing clears the text.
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
                .BackColor = UI.Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With
            tmrMsg.Start()
        End If
    End Sub

    ''' <summary>
    ''' Switches the panel to one tab. IsEditSaved first copies the outgoing tab's editors into
    ''' _Edit, which relies on _SelectedIndex still naming that tab. IsUpdated decides whether
    ''' values are loaded or left blank. All panel controls are hidden first, and each tab routine
    ''' shows only its own rows.
    ''' </summary>
    Private Sub ShowItem(ByVal Index As SelectedTabIndex, ByVal IsUpdated As Boolean, ByVal IsEditSaved As Boolean)
        If IsEditSaved Then Me.SaveEditValue(_SelectedIndex)

        For Each Item As Control In Me.pnlOpt.Controls
            Item.Visible = False
        Next

        ' Layout is suspended while many controls change visibility and position, and is resumed
        ' after the tab routine finishes.
        Me.pnlOpt.SuspendLayout()
        Select Case Index
            Case SelectedTabIndex.Stp
                Me.ShowItemStp(IsUpdated)
            Case SelectedTabIndex.Spd
                Me.ShowItemSpeed(IsUpdated)
            Case SelectedTabIndex.Warn0
                Me.ShowItemWarning0(IsUpdated)
            Case SelectedTabIndex.Warn1
                Me.ShowItemWarning1(IsUpdated)
            Case SelectedTabIndex.Com
                Me.ShowItemCom(IsUpdated, 0)
        End Select
        Me.pnlOpt.ResumeLayout()
        _SelectedIndex = Index
    End Sub

    ''' <summary>
    ''' Config tab: operation port in row 0, timeout in row 2, Profibus address in row 4. The
    ''' Profibus row and the network option box appear only when port slot ComCfgIndex of _Crnt
    ''' reports the address as available.
    ''' </summary>
    Private Sub ShowItemStp(ByVal IsUpdated As Boolean)
        Dim IsAvailableProfibusAddress As Boolean =
                _Crnt.ComSet.Ports(Def.ComCfgIndex).IsAvailableProfibusAddress
        Dim ValueDecimal As Decimal = 0D

        With _lblItem(0)
            .Text = "Operation Input Port"
            .Visible = True
        End With
        With _lblItem(2)
            .Text = String.Format("Serial Communication Timeout [min] ({0} - {1})",
                                  Def.MinTimeout, Def.MaxTimeout)
            .Visible = True
        End With
        With _lblItem(4)
            .Text = String.Format("Profibus Option Address ({0} - {1})",
                                  Def.MinProfiAddr, Def.MaxProfiAddr)
            .Visible = IsAvailableProfibusAddress
        End With


        With _lblValue(0)
            If IsUpdated Then
                .Text = Defined.OpPort.Decode(_Crnt.OpPort.Port.Int32)
            End If
            .Visible = True
        End With
        With _lblValue(2)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Def.ComCfgIndex).Timeout.Int32.ToString
            End If
            .Visible = True
        End With
        With _lblValue(4)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Def.ComCfgIndex).ProfibusAddress.Int32.ToString
            End If
            .Visible = IsAvailableProfibusAddress
        End With

        ' Service mode adds tooltips with the raw value dumps behind each label.
        If IsUpdated AndAlso GlobalVariable._IsServiceMode Then
            Dim sbInfo As New Text.StringBuilder

            '項目
            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.OpPort.Port.InfoUnsigned(True, True))
            tipComm.SetToolTip(_lblValue(0), sbInfo.ToString)

            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.ComSet.Ports(Def.ComCfgIndex).Timeout.InfoUnsigned(True, True))
            tipComm.SetToolTip(_lblValue(2), sbInfo.ToString)

            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.ComSet.Ports(Def.ComCfgIndex).ProfibusAddress.InfoUnsigned(True, True))
            tipComm.SetToolTip(_lblValue(4), sbInfo.ToString)
        End If

        ' The list is rebound and the selection cleared before the edit value is set. A value
        ' missing from the list leaves SelectedValue Nothing, and the first operation port value
        ' is selected instead.
        With _cboEdit(0)
            .DataSource = Defined.OpPort.DataTable
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.OpPort.Port.Int32
                If .SelectedValue Is Nothing Then
                    .SelectedValue = Defined.OpPort.Values(0)
                End If
            End If
            .Visible = True
        End With

        ' The trackbar is given the same 0 to 500 range as the numeric box, so values synced
        ' between them always fit.
        With _trbEdit(2)
            .LargeChange = 50
            .Maximum = Def.MaxTimeout
            .Minimum = Def.MinTimeout
            .SmallChange = 1
            .TickFrequency = 50
            .Visible = True
        End With
        With _nudEdit(2)
            .DecimalPlaces = 0
            .Increment = 1
            .Maximum = Def.MaxTimeout
            .Minimum = Def.MinTimeout
            If IsUpdated Then
                ValueDecimal = _Edit.ComSet.Ports(Def.ComCfgIndex).Timeout.Int32
                ' The value passes through Defined.Method.AdjustMinMax with the box's own bounds,
                ' since a NumericUpDown throws on values outside Minimum and Maximum. If Value
                ' already equalled it after Text was blanked, the box would stay blank, so Text is
                ' then written directly.
                .Value = Defined.Method.AdjustMinMax(ValueDecimal, .Minimum, .Maximum)
                If .Text = String.Empty Then
                    .Text = .Value.ToString
                End If
            Else
                ' Without data the box is shown blank instead of keeping a number from earlier.
                .Text = String.Empty
            End If
            .Visible = True
            ' lblRemark is shared with the Warning (2/2) tab, so its text and position are set
            ' again each time it is shown.
            lblRemark.Text = "(0 means disable.)"
            '表示位置：右寄せで右下に配置
            lblRemark.Location = New Point(.Left + .Width - lblRemark.Width, _
                                           .Top + .Height)
            lblRemark.Visible = True
        End With
        With _trbEdit(4)
            .LargeChange = 10
            .Maximum = Def.MaxProfiAddr
            .Minimum = Def.MinProfiAddr
            .SmallChange = 1
            .TickFrequency = 10
            .Visible = IsAvailableProfibusAddress
        End With
        With _nudEdit(4)
            .DecimalPlaces = 0
            .Increment = 1
            .Maximum = Def.MaxProfiAddr
            .Minimum = Def.MinProfiAddr
            If IsUpdated Then
                ValueDecimal = _Edit.ComSet.Ports(Def.ComCfgIndex).ProfibusAddress.Int32
                .Value = Defined.Method.AdjustMinMax(ValueDecimal, .Minimum, .Maximum)
                If .Text = String.Empty Then
                    .Text = .Value.ToString
                End If
            Else
                .Text = String.Empty
            End If
            ' The network option box is placed right-aligned 10 pixels below the address box and
            ' is visible under the same condition as the address.
            .Visible = IsAvailableProfibusAddress
            '表示位置：右寄せで右下に配置
            chkNtwOpt.Location = New Point(.Left + .Width - chkNtwOpt.Width, _
                                           .Top + .Height + 10)
            chkNtwOpt.Visible = IsAvailableProfibusAddress
        End With
    End Sub

    ''' <summary>
    ''' Speed tab: set point in row 0, second speed option in row 2, second set point in row 3.
    ''' </summary>
    Private Sub ShowItemSpeed(ByVal IsUpdated As Boolean)
        Dim SpeedMax As Int32 = Def.MaxSpd
        Dim SpeedMin As Int32 = Def.MinSpd
        Dim ValueDecimal As Decimal = 0D

        ' While the link works, the device's lower and upper limits replace the 0 to 1000
        ' fallback; e.g. limits of 30.0 and 60.0 Hz give an editor range of 30 to 60.
        If Not GlobalVariable._Stp.IsAborted Then
            SpeedMax = Convert.ToInt32(_Crnt.SpdOrg.UpperLimit.Hz)
            SpeedMin = Convert.ToInt32(_Crnt.SpdOrg.LowerLimit.Hz)
        End If

        With _lblItem(0)
            ' The range appears in the caption only when data is loaded, because without data the
            ' fallback bounds would be shown.
            If IsUpdated Then
                .Text = String.Format("Speed Set Point [Hz]  ({0} - {1})", SpeedMin, SpeedMax)
            Else
                .Text = "Speed Set Point [Hz]"
            End If
            .Visible = True
        End With
        With _lblItem(2)
            .Text = "Second Speed Option"
            .Visible = True
        End With
        With _lblItem(3)
            If IsUpdated Then
                .Text = String.Format("Second Speed Set Point [Hz]  ({0} - {1})", SpeedMin, SpeedMax)
            Else
                .Text = "Second Speed Set Point [Hz]"
            End If
            .Visible = True
        End With

        With _lblValue(0)
            If IsUpdated Then
                ' The label shows the value in Hz and rpm through the format string passed to
                ' HzRpm.
                .Text = _Crnt.SpdOrg.Setting.HzRpm("{0:F1}/{1:F0}")
            End If
            .Visible = True
        End With
        With _lblValue(2)
            If IsUpdated Then
                .Text = _Crnt.Spd2nd.Option.State
            End If
            .Visible = True
        End With
        With _lblValue(3)
            If IsUpdated Then
                .Text = _Crnt.Spd2nd.Setting.HzRpm("{0:F1}/{1:F0}")
            End If
            .Visible = True
        End With

        If IsUpdated AndAlso GlobalVariable._IsServiceMode Then
            tipComm.SetToolTip(_lblValue(0), _Crnt.SpdOrg.Setting.Info)
            tipComm.SetToolTip(_lblValue(2), _Crnt.Spd2nd.Option.Info)
            tipComm.SetToolTip(_lblValue(3), _Crnt.Spd2nd.Setting.Info)
        End If

        With _trbEdit(0)
            .LargeChange = 50
            .Maximum = SpeedMax
            .Minimum = SpeedMin
            .SmallChange = 1
            .TickFrequency = 50
            .Visible = True
        End With
        With _nudEdit(0)
            .DecimalPlaces = 0
            .Increment = 1
            .Maximum = SpeedMax
            .Minimum = SpeedMin
            If IsUpdated Then
                ValueDecimal = _Edit.SpdOrg.Setting.Hz
                .Value = Defined.Method.AdjustMinMax(ValueDecimal, .Minimum, .Maximum)
                If .Text = String.Empty Then
                    .Text = .Value.ToString
                End If
            Else
                .Text = String.Empty
            End If
            .Visible = True
        End With

        With _cboEdit(2)
            ' Enable is listed before disable, with codes 255 and 0; a value not in the list falls
            ' back to 0.
            .DataSource = Defined.EnableActive.DataTable(Def.GenEn, Def.GenDis)
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.Spd2nd.Option.Int32
                If .SelectedValue Is Nothing Then
                    .SelectedValue = Def.GenDis
                End If
            End If
            .Visible = True
        End With

        With _trbEdit(3)
            .LargeChange = 50
            .Maximum = SpeedMax
            .Minimum = SpeedMin
            .SmallChange = 1
            .TickFrequency = 50
            .Visible = True
        End With
        With _nudEdit(3)
            .DecimalPlaces = 0
            .Increment = 1
            .Maximum = SpeedMax
            .Minimum = SpeedMin
            If IsUpdated Then
                ValueDecimal = _Edit.Spd2nd.Setting.Hz
                .Value = Defined.Method.AdjustMinMax(ValueDecimal, .Minimum, .Maximum)
                If .Text = String.Empty Then
                    .Text = .Value.ToString
                End If
            Else
                .Text = String.Empty
            End If
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Warning (1/2) tab: damage limit failure option in row 0, first damage option in row 2,
    ''' imbalance option in row 4.
    ''' </summary>
    Private Sub ShowItemWarning0(ByVal IsUpdated As Boolean)
        With _lblItem(0)
            .Text = "Second Damage Limit Failure Option (Start Not Allowed Detection)"
            .Visible = True
        End With
        With _lblItem(2)
            .Text = "First Damage Limit Option"
            .Visible = True
        End With
        With _lblItem(4)
            .Text = "Imbalance Option"
            .Visible = True
        End With

        With _lblValue(0)
            If IsUpdated Then
                .Text = _Crnt.WarnSet.DamageLimitFailureOption.State
            End If
            .Visible = True
        End With
        With _lblValue(2)
            If IsUpdated Then
                .Text = Defined.EnableActive.Decode(_Crnt.WarnSet.FirstDamageOption)
            End If
            .Visible = True
        End With
        With _lblValue(4)
            If IsUpdated Then
                .Text = Defined.EnableActive.Decode(_Crnt.WarnSet.ImbalanceOption)
            End If
            .Visible = True
        End With

        ' The first damage and imbalance tooltips both dump WarningFunction0 and then add the bit
        ' line from Def.
        If IsUpdated AndAlso GlobalVariable._IsServiceMode Then
            Dim sbInfo As New Text.StringBuilder

            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.WarnSet.DamageLimitFailureOption.Info)
            tipComm.SetToolTip(_lblValue(0), sbInfo.ToString)

            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.WarnSet.WarningFunction0.InfoUnsigned(True, True, True))
            sbInfo.AppendLine(Def.BitInfo1stDmg)
            tipComm.SetToolTip(_lblValue(2), sbInfo.ToString)

            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.WarnSet.WarningFunction0.InfoUnsigned(True, True, True))
            sbInfo.AppendLine(Def.BitInfoImb)
            tipComm.SetToolTip(_lblValue(4), sbInfo.ToString)
        End If

        With _cboEdit(0)
            ' This list puts disable first, and a value not in the list falls back to the on-code
            ' 255.
            .DataSource = Defined.DisableActive.DataTable(Def.GenDis, Def.GenEn)
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.WarnSet.DamageLimitFailureOption.Int32
                If .SelectedValue Is Nothing Then
                    .SelectedValue = Def.GenEn
                End If
            End If
            .Visible = True
        End With
        ' The Boolean flags are mapped to WarnEn and WarnDis, so SelectedValue is always one of
        ' the two listed codes.
        With _cboEdit(2)
            .DataSource = Defined.EnableActive.DataTable(Def.WarnEn, Def.WarnDis)
            .SelectedIndex = -1
            If IsUpdated Then
                If Not _Edit.WarnSet.FirstDamageOption Then
                    .SelectedValue = Def.WarnDis
                Else
                    .SelectedValue = Def.WarnEn
                End If
            End If
            .Visible = True
        End With
        With _cboEdit(4)
            .DataSource = Defined.EnableActive.DataTable(Def.WarnEn, Def.WarnDis)
            .SelectedIndex = -1
            If IsUpdated Then
                If Not _Edit.WarnSet.ImbalanceOption Then
                    .SelectedValue = Def.WarnDis
                Else
                    .SelectedValue = Def.WarnEn
                End If
            End If
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Warning (2/2) tab: runtime option in row 0, runtime set point in row 1, overload option in
    ''' row 3, current ceiling ratio in row 4, speed floor ratio in row 5.
    ''' </summary>
    Private Sub ShowItemWarning1(ByVal IsUpdated As Boolean)
        Dim ValueDecimal As Decimal = 0D

        With _lblItem(0)
            .Text = "Pump Runtime Over Option"
            .Visible = True
        End With
        With _lblItem(1)
            ' Dividing by 1.0 lets the integer bounds be formatted with one decimal, e.g. 100 is
            ' shown as "100.0".
            .Text = String.Format("Pump Runtime Over Set Point [hour]  ({0} - {1})  (100-hours Interval)", _
                                  Def.MinRun, Def.MaxRun)
            .Visible = True
        End With
        With _lblItem(3)
            .Text = "Pump Overload Option"
            .Visible = True
        End With
        With _lblItem(4)
            .Text = String.Format("Current Ceiling Ratio [%]  ({0} - {1})", _
                                  (Def.MinRatio / 1.0).ToString("F1"), _
                                  (Def.MaxRatio / 1.0).ToString("F1"))
            .Visible = True
        End With
        With _lblItem(5)
            .Text = String.Format("Speed Floor Ratio [%]  ({0} - {1})", _
                                  (Def.MinRatio / 1.0).ToString("F1"), _
                                  (Def.MaxRatio / 1.0).ToString("F1"))
            .Visible = True
        End With

        With _lblValue(0)
            If IsUpdated Then
                .Text = Defined.EnableActive.Decode(_Crnt.WarnSet.PumpRuntimeOverOption)
            End If
            .Visible = True
        End With
        With _lblValue(1)
            If IsUpdated Then
                ' The label shows the Hour value of the device's runtime setting, which is the
                ' same unit as the editor.
                .Text = _Crnt.WarnSet.PumpRuntimeSetting.Hour.ToString
            End If
            .Visible = True
        End With
        With _lblValue(3)
            If IsUpdated Then
                .Text = Defined.EnableActive.Decode(_Crnt.WarnSet.PumpOverloadOption)
            End If
            .Visible = True
        End With
        With _lblValue(4)
            If IsUpdated Then
                .Text = _Crnt.WarnSet.CurrentCeilingRate.UnsignedDivided.ToString("F1")
            End If
            .Visible = True
        End With
        With _lblValue(5)
            If IsUpdated Then
                .Text = _Crnt.WarnSet.SpeedFloorRate.UnsignedDivided.ToString("F1")
            End If
            .Visible = True
        End With

        If IsUpdated AndAlso GlobalVariable._IsServiceMode Then
            Dim sbInfo As New Text.StringBuilder

            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.WarnSet.WarningFunction0.InfoUnsigned(True, True, True))
            sbInfo.AppendLine(Def.BitInfoRuntime)
            tipComm.SetToolTip(_lblValue(0), sbInfo.ToString)

            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.WarnSet.PumpRuntimeSetting.Info)
            tipComm.SetToolTip(_lblValue(1), sbInfo.ToString)

            sbInfo.Clear()
            sbInfo.AppendLine(_Crnt.WarnSet.WarningFunction0.InfoUnsigned(True, True, True))
            sbInfo.AppendLine(Def.BitInfoOverload)
            tipComm.SetToolTip(_lblValue(3), sbInfo.ToString)

            With _Crnt.WarnSet.CurrentCeilingRate
                sbInfo.Clear()
                sbInfo.AppendLine(.InfoUnsigned(True, True))
                sbInfo.AppendLine(String.Format("%: {0}", _
                                                .UnsignedDivided.ToString("F1")))
                tipComm.SetToolTip(_lblValue(4), sbInfo.ToString)
            End With
            With _Crnt.WarnSet.SpeedFloorRate
                sbInfo.Clear()
                sbInfo.AppendLine(.InfoUnsigned(True, True))
                sbInfo.AppendLine(String.Format("%: {0}", _
                                                .UnsignedDivided.ToString("F1")))
                tipComm.SetToolTip(_lblValue(5), sbInfo.ToString)
            End With
        End If

        With _cboEdit(0)
            .DataSource = Defined.EnableActive.DataTable(Def.WarnEn, Def.WarnDis)
            .SelectedIndex = -1
            If IsUpdated Then
                If Not _Edit.WarnSet.PumpRuntimeOverOption Then
                    .SelectedValue = Def.WarnDis
                Else
                    .SelectedValue = Def.WarnEn
                End If
            End If
            .Visible = True
        End With

        ' Trackbar steps match the editor: small steps of 100 hours, large steps of 10000.
        With _trbEdit(1)
            .LargeChange = 10000
            .Maximum = Def.MaxRun
            .Minimum = Def.MinRun
            .SmallChange = 100
            .TickFrequency = 10000
            .Visible = True
        End With
        With _nudEdit(1)
            .DecimalPlaces = 0
            ' Increment 100 is also the step that nudEdit_ValueChanged snaps to, so the spin
            ' arrows and typed values land on the same grid.
            .Increment = 100
            .Maximum = Def.MaxRun
            .Minimum = Def.MinRun
            If IsUpdated Then
                ValueDecimal = _Edit.WarnSet.PumpRuntimeSetting.Hour
                .Value = Defined.Method.AdjustMinMax(ValueDecimal, .Minimum, .Maximum)
                If .Text = String.Empty Then
                    .Text = .Value.ToString
                End If
            Else
                .Text = String.Empty
            End If
            .Visible = True
            ' The shared remark is moved under the runtime box on this tab.
            lblRemark.Text = "(0 means disable.)"
            '表示位置：右寄せで右下に配置
            lblRemark.Location = New Point(.Left + .Width - lblRemark.Width, _
                                           .Top + .Height)
            lblRemark.Visible = True
        End With
        With _cboEdit(3)
            .DataSource = Defined.EnableActive.DataTable(Def.WarnEn, Def.WarnDis)
            .SelectedIndex = -1
            If IsUpdated Then
                If Not _Edit.WarnSet.PumpOverloadOption Then
                    .SelectedValue = Def.WarnDis
                Else
                    .SelectedValue = Def.WarnEn
                End If
            End If
            .Visible = True
        End With

        ' The ratio trackbars work in tenths, 0 to 1000, to match the one-decimal numeric boxes.
        With _trbEdit(4)
            .LargeChange = 100
            .Maximum = Def.MaxRatio * 10
            .Minimum = Def.MinRatio * 10
            .SmallChange = 1
            .TickFrequency = 100
            .Visible = True
        End With
        With _nudEdit(4)
            ' One decimal place and increment 0.1 pair with the trackbar's tenths: 12.5 percent
            ' sits at trackbar position 125.
            .DecimalPlaces = 1
            .Increment = 0.1
            .Maximum = Def.MaxRatio
            .Minimum = Def.MinRatio
            If IsUpdated Then
                ValueDecimal = _Edit.WarnSet.CurrentCeilingRate.UnsignedDivided
                .Value = Defined.Method.AdjustMinMax(ValueDecimal, .Minimum, .Maximum)
                If .Text = String.Empty Then
                    .Text = .Value.ToString
                End If
            Else
                .Text = String.Empty
            End If
            .Visible = True
        End With

        With _trbEdit(5)
            .LargeChange = 100
            .Maximum = Def.MaxRatio * 10
            .Minimum = Def.MinRatio * 10
            .SmallChange = 1
            .TickFrequency = 100
            .Visible = True
        End With
        With _nudEdit(5)
            .DecimalPlaces = 1
            .Increment = 0.1
            .Maximum = Def.MaxRatio
            .Minimum = Def.MinRatio
            If IsUpdated Then
                ValueDecimal = _Edit.WarnSet.SpeedFloorRate.UnsignedDivided
                .Value = Defined.Method.AdjustMinMax(ValueDecimal, .Minimum, .Maximum)
                If .Text = String.Empty Then
                    .Text = .Value.ToString
                End If
            Else
                .Text = String.Empty
            End If
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' COM tab for port slot Index: baud rate, data bits, stop bits, parity and driver type in rows
    ''' 0 to 4, RS485 ID in row 5 and terminator in row 6. The last two rows appear only when the
    ''' port reports them as available.
    ''' </summary>
    Private Sub ShowItemCom(ByVal IsUpdated As Boolean, ByVal Index As Int32)
        Dim IsAvailableRs485Id As Boolean = _Crnt.ComSet.Ports(Index).IsAvailableRs485Id
        Dim IsAvailableTerminator As Boolean = _Crnt.ComSet.Ports(Index).IsAvailableTerminator
        Dim BaudCfg As Int32 = 0
        Dim ValueDecimal As Decimal = 0D

        With _lblItem(0)
            .Text = "Baud Rate [bps]"
            .Visible = True
        End With
        With _lblItem(1)
            .Text = "Data Bits [bits]"
            .Visible = True
        End With
        With _lblItem(2)
            .Text = "Stop Bits [bits]"
            .Visible = True
        End With
        With _lblItem(3)
            .Text = "Parity"
            .Visible = True
        End With
        With _lblItem(4)
            .Text = "Driver Type"
            .Visible = True
        End With
        With _lblItem(5)
            .Text = String.Format("RS485 ID ({0} - {1})", _
                                  Def.MinRs485Id, _
                                  Def.MaxRs485Id)
            .Visible = IsAvailableRs485Id
        End With
        With _lblItem(6)
            .Text = "Terminator"
            .Visible = IsAvailableTerminator
        End With

        With _lblValue(0)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Index).BaudRate.ConvertedText
            End If
            .Visible = True
        End With
        With _lblValue(1)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Index).DataBits.Int32.ToString
            End If
            .Visible = True
        End With
        With _lblValue(2)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Index).StopBits.Int32.ToString
            End If
            .Visible = True
        End With
        With _lblValue(3)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Index).Parity.ConvertedText
            End If
            .Visible = True
        End With
        With _lblValue(4)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Index).DriverType.ConvertedText
            End If
            .Visible = True
        End With
        With _lblValue(5)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Index).RS485Id.Int32.ToString
            End If
            .Visible = IsAvailableRs485Id
        End With
        With _lblValue(6)
            If IsUpdated Then
                .Text = _Crnt.ComSet.Ports(Index).Terminator.State
            End If
            .Visible = IsAvailableTerminator
        End With

        ' Service mode adds raw value dumps for every row, including hidden ones.
        If IsUpdated AndAlso GlobalVariable._IsServiceMode Then
            With _Crnt.ComSet.Ports(Index)
                tipComm.SetToolTip(_lblValue(0), .BaudRate.InfoUnsigned(True, True))
                tipComm.SetToolTip(_lblValue(1), .DataBits.InfoUnsigned(True, True))
                tipComm.SetToolTip(_lblValue(2), .StopBits.InfoUnsigned(True, True))
                tipComm.SetToolTip(_lblValue(3), .Parity.InfoUnsigned(True, True))
                tipComm.SetToolTip(_lblValue(4), .DriverType.InfoUnsigned(True, True))
                tipComm.SetToolTip(_lblValue(5), .RS485Id.InfoUnsigned(True, True))
                tipComm.SetToolTip(_lblValue(6), .Terminator.Info)
            End With
        End If

        With _cboEdit(0)
            ' The list of baud rates depends on the current mode flags through Def.BaudCfg. A
            ' stored rate outside the list falls back to the 9600 entry.
            BaudCfg = Def.BaudCfg
            .DataSource = Defined.BaudRate.DataTableIndex(BaudCfg)
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.ComSet.Ports(Index).BaudRate.Int32
                If .SelectedValue Is Nothing Then
                    .SelectedValue = Defined.BaudRateIndex.Br9600
                End If
            End If
            .Visible = True
        End With
        With _cboEdit(1)
            .DataSource = Defined.DataBits.DataTable(-1)
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.ComSet.Ports(Index).DataBits.Int32
                If .SelectedValue Is Nothing Then
                    .SelectedValue = Defined.DataBits.Values(0)
                End If
            End If
            .Visible = True
        End With
        With _cboEdit(2)
            .DataSource = Defined.StopBits.DataTable(-1)
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.ComSet.Ports(Index).StopBits.Int32
                If .SelectedValue Is Nothing Then
                    .SelectedValue = Defined.StopBits.Values(0)
                End If
            End If
            .Visible = True
        End With
        With _cboEdit(3)
            .DataSource = Defined.Parity.DataTable(-1)
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.ComSet.Ports(Index).Parity.Int32
                If .SelectedValue Is Nothing Then
                    .SelectedValue = Defined.Parity.Values(0)
                End If
            End If
            .Visible = True
        End With
        With _cboEdit(4)
            ' Without data the default driver mask 26 is used; with data the device's own
            ' DriverConfig decides which driver types are offered. The same local variable is
            ' reused for this mask.
            BaudCfg = Def.DrvCfg
            If IsUpdated Then
                BaudCfg = Convert.ToInt32(_Crnt.ComSet.Ports(Index).DriverConfig.Unsigned)
            End If
            .DataSource = Defined.DriverType.DataTable(BaudCfg)
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.ComSet.Ports(Index).DriverType.Int32
                If .SelectedValue Is Nothing Then
                    ' A driver type missing from the list falls back to the RS485Multi entry of
                    ' Defined.DriverType.Values.
                    .SelectedValue = Defined.DriverType.Values(Defined.DriverTypeBit.RS485Multi)
                End If
            End If
            .Visible = True
        End With

        ' The ID trackbar and numeric box share the range 1 to 127.
        With _trbEdit(5)
            .LargeChange = 10
            .Maximum = Def.MaxRs485Id
            .Minimum = Def.MinRs485Id
            .SmallChange = 1
            .TickFrequency = 10
            .Visible = IsAvailableRs485Id
        End With
        With _nudEdit(5)
            .DecimalPlaces = 0
            .Increment = 1
            .Maximum = Def.MaxRs485Id
            .Minimum = Def.MinRs485Id
            If IsUpdated Then
                ValueDecimal = _Edit.ComSet.Ports(Index).RS485Id.Int32
                .Value = Defined.Method.AdjustMinMax(ValueDecimal, .Minimum, .Maximum)
                If .Text = String.Empty Then
                    .Text = .Value.ToString
                End If
            Else
                .Text = String.Empty
            End If
            .Visible = IsAvailableRs485Id
        End With
        With _cboEdit(6)
            ' Terminator on is listed first; a value not in the list falls back to the off-code.
            .DataSource = Defined.EnableActive.DataTable(Def.TermEn, Def.TermDis)
            .SelectedIndex = -1
            If IsUpdated Then
                .SelectedValue = _Edit.ComSet.Ports(Index).Terminator.Int32
                If .SelectedValue Is Nothing Then
                    .SelectedValue = Def.TermDis
                End If
            End If
            .Visible = IsAvailableTerminator
        End With
    End Sub

    ''' <summary>
    ''' Copies the editors of one tab into _Edit and converts units back to device form. It reads
    ''' the controls by row, so it must be called while those rows still hold that tab's values,
    ''' that is, before ShowItem switches tabs.
    ''' </summary>
    Private Sub SaveEditValue(ByVal Index As SelectedTabIndex)
        Select Case Index
            Case SelectedTabIndex.Stp
                With Me._Edit
                    ' Convert.ToInt32 turns a Nothing SelectedValue into 0, so an empty combo
                    ' stores 0.
                    .OpPort.Port.Set(Convert.ToInt32(_cboEdit(0).SelectedValue))

                    ' Timeout and Profibus address are stored in port slot ComCfgIndex, even when
                    ' the address row is hidden.
                    With .ComSet.Ports(Def.ComCfgIndex)
                        .Timeout.Set(Convert.ToInt32(_nudEdit(2).Value))
                        .ProfibusAddress.Set(Convert.ToInt32(_nudEdit(4).Value))
                    End With
                End With

            Case SelectedTabIndex.Spd
                With Me._Edit
                    .SpdOrg.Setting.Set(Convert.ToInt32(_nudEdit(0).Value))

                    With .Spd2nd
                        .Option.Set(Convert.ToInt32(_cboEdit(2).SelectedValue))
                        .Setting.Set(Convert.ToInt32(_nudEdit(3).Value))
                    End With
                End With

            Case SelectedTabIndex.Warn0
                With Me._Edit.WarnSet
                    .DamageLimitFailureOption.Set(Convert.ToInt32(_cboEdit(0).SelectedValue))
                    ' Each flag is True only when the enable code is selected.
                    .FirstDamageOption = Convert.ToInt32(_cboEdit(2).SelectedValue) = Def.WarnEn
                    .ImbalanceOption = Convert.ToInt32(_cboEdit(4).SelectedValue) = Def.WarnEn
                End With

            Case SelectedTabIndex.Warn1
                With Me._Edit.WarnSet
                    .PumpRuntimeOverOption = Convert.ToInt32(_cboEdit(0).SelectedValue) = Def.WarnEn
                    ' Hours are multiplied by 60 before storing, e.g. an editor value of 1200 is
                    ' stored as 72000.
                    .PumpRuntimeSetting.Set(Convert.ToInt32(_nudEdit(1).Value * 60))
                    .PumpOverloadOption = Convert.ToInt32(_cboEdit(3).SelectedValue) = Def.WarnEn
                    ' Percent is stored in tenths, e.g. 45.3 becomes 453, matching the
                    ' UnsignedDivided value the editor was loaded from.
                    .CurrentCeilingRate.Set(Convert.ToInt32(_nudEdit(4).Value * 10))
                    .SpeedFloorRate.Set(Convert.ToInt32(_nudEdit(5).Value * 10))
                End With

            Case SelectedTabIndex.Com
                ' All seven COM rows are saved, including the RS485 ID and terminator when their
                ' rows are hidden.
                With Me._Edit.ComSet.Ports(Def.ComCfgIndex)
                    .BaudRate.Set(Convert.ToInt32(_cboEdit(0).SelectedValue))
                    .DataBits.Set(Convert.ToInt32(_cboEdit(1).SelectedValue))
                    .StopBits.Set(Convert.ToInt32(_cboEdit(2).SelectedValue))
                    .Parity.Set(Convert.ToInt32(_cboEdit(3).SelectedValue))
                    .DriverType.Set(Convert.ToInt32(_cboEdit(4).SelectedValue))
                    .RS485Id.Set(Convert.ToInt32(_nudEdit(5).Value))
                    .Terminator.Set(Convert.ToInt32(_cboEdit(6).SelectedValue))
                End With

        End Select
    End Sub

    'ネットワーク設定を優先した際の処理を追加
    Private Sub SetNetworkOptionUsed()
        ' Overwrites the serial parameters of slot NtwCfgIndex in _Edit with fixed values: baud
        ' code 3, the first entries for data bits, stop bits and parity, and driver type entry 4.
        ' It runs during Apply after SaveEditValue, so it replaces what the COM tab saved, while
        ' the RS485 ID and terminator keep their edited values.
        With Me._Edit.ComSet.Ports(Def.NtwCfgIndex)
            .BaudRate.Set(3)
            .DataBits.Set(Defined.DataBits.Values(0))
            .StopBits.Set(Defined.StopBits.Values(0))
            .Parity.Set(Defined.Parity.Values(0))
            .DriverType.Set(Defined.DriverType.Values(4))
        End With
    End Sub
#End Region
End Class

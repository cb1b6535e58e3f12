' Connects the form's buttons to device protocol operations and routes each operation's completion
' back to the form. A click calls a Proc* method with a selector such as Read, Write or List, or
' an action-specific index. When the operation finishes, the matching _Stp.Data item raises a
' completion event, and its handler calls the paired ProcAfter* method. Initialize runs on Load
' and subscribes those handlers; FormClosed saves the form's settings and then unsubscribes the
' same handlers before disposing. _IsUpdateCanceled is True from Initialize until the form is
' shown, and it is set True again as soon as closing begins.
Imports Selronex.Stp.Protocol

Partial Public Class frm89Protocol
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Definition"

    ''' <summary>
    ''' Created in Initialize rather than in the designer region, so it is Nothing until Load has
    ''' run.
    ''' </summary>
    Private WithEvents ttpComm As ToolTip
    ''' <summary>
    ''' Also created in Initialize; WithEvents lets Handles clauses attach to it once it is
    ''' assigned.
    ''' </summary>
    Private WithEvents tmrUpdate As Timer

#End Region

#Region "Event Handler"

    ''' <summary>
    ''' All setup, including subscribing to the protocol completion events, happens here once,
    ''' before the form is first shown.
    ''' </summary>
    Private Sub frm89Protocol_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    ''' <summary>
    ''' Initialize leaves this flag True, so the form counts as "update canceled" until it is
    ''' actually visible.
    ''' </summary>
    Private Sub frm89Protocol_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        _IsUpdateCanceled = False
    End Sub

    ''' <summary>
    ''' Raising the flag before FormClosed runs tells flag-checking code to stop before the handlers
    ''' are removed and the form is disposed.
    ''' </summary>
    Private Sub frm89Protocol_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _IsUpdateCanceled = True
    End Sub

    ''' <summary>
    ''' The order matters. Settings are saved while the controls still exist, then the handlers are
    ''' removed so _Stp events no longer call into this form, and only then is the form disposed.
    ''' </summary>
    Private Sub frm89Protocol_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        _Config.Forms.Form(28).SaveFormProperty(Me)
        InitializeEventHandler(False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Passes the tab index the user just selected to SelectTabItem. This also runs when Initialize
    ''' sets SelectedIndex in code.
    ''' </summary>
    Private Sub tbcType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbcType.SelectedIndexChanged
        SelectTabItem(CType(sender, TabControl).SelectedIndex)
    End Sub

    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub btnSpeedSetPointRead_Click(sender As Object, e As EventArgs) Handles btnSpeedSetPointRead.Click
        ProcSpeedSetPoint(CommonIndex.Read)
    End Sub

    Private Sub btnSpeedSetPointWrite_Click(sender As Object, e As EventArgs) Handles btnSpeedSetPointWrite.Click
        ProcSpeedSetPoint(CommonIndex.Write)
    End Sub

    ''' <summary>
    ''' This is the only button that enqueues directly instead of going through a Proc* method. It
    ''' shows a busy cursor, disables the inputs and clears the old LED value before queuing
    ''' ReadLedOutput. The result comes back through LedOutput_ReadProcessCompleted, which is
    ''' subscribed in InitializeEventHandler.
    ''' </summary>
    Private Sub btnReadLed_Click(sender As Object, e As EventArgs) Handles btnReadLed.Click
        Cursor = Cursors.AppStarting
        SetObjectEnabled(False)
        lblLedVal.Text = String.Empty
        _Stp.Enqueue(ProcessIndex.ReadLedOutput, True)
    End Sub

    ''' <summary>
    ''' Each button pair or triple below calls one shared Proc* method, and the CommonIndex value
    ''' chooses read, write or list.
    ''' </summary>
    Private Sub btnSpdLmtR_Click(sender As Object, e As EventArgs) Handles btnSpdLmtR.Click
        ProcSpeedWithLimit(CommonIndex.Read)
    End Sub

    Private Sub btnSpdLmtW_Click(sender As Object, e As EventArgs) Handles btnSpdLmtW.Click
        ProcSpeedWithLimit(CommonIndex.Write)
    End Sub

    Private Sub btnProfAddrR_Click(sender As Object, e As EventArgs) Handles btnProfAddrR.Click
        ProcProfAddr(CommonIndex.Read)
    End Sub

    Private Sub btnProfAddrW_Click(sender As Object, e As EventArgs) Handles btnProfAddrW.Click
        ProcProfAddr(CommonIndex.Write)
    End Sub

    Private Sub btnProfAddrL_Click(sender As Object, e As EventArgs) Handles btnProfAddrL.Click
        ProcProfAddr(CommonIndex.List)
    End Sub

    Private Sub btn2ndSpdR_Click(sender As Object, e As EventArgs) Handles btn2ndSpdR.Click
        ProcSecondSpeedOption(CommonIndex.Read)
    End Sub

    Private Sub btn2ndSpdW_Click(sender As Object, e As EventArgs) Handles btn2ndSpdW.Click
        ProcSecondSpeedOption(CommonIndex.Write)
    End Sub

    Private Sub btn2ndSpdL_Click(sender As Object, e As EventArgs) Handles btn2ndSpdL.Click
        ProcSecondSpeedOption(CommonIndex.List)
    End Sub

    Private Sub btnSpdSelR_Click(sender As Object, e As EventArgs) Handles btnSpdSelR.Click
        ProcSpeedSelection(CommonIndex.Read)
    End Sub

    Private Sub btnSpdSelW_Click(sender As Object, e As EventArgs) Handles btnSpdSelW.Click
        ProcSpeedSelection(CommonIndex.Write)
    End Sub

    Private Sub btnSpdSelL_Click(sender As Object, e As EventArgs) Handles btnSpdSelL.Click
        ProcSpeedSelection(CommonIndex.List)
    End Sub

    Private Sub btnPeakHoldR_Click(sender As Object, e As EventArgs) Handles btnPeakHoldR.Click
        ProcPeakHold(CommonIndex.Read)
    End Sub

    Private Sub btnPeakHoldW_Click(sender As Object, e As EventArgs) Handles btnPeakHoldW.Click
        ProcPeakHold(CommonIndex.Write)
    End Sub

    ''' <summary>
    ''' The communication count only has a read button, which matches CommCount having only a read
    ''' completion handler.
    ''' </summary>
    Private Sub btnCommCntR_Click(sender As Object, e As EventArgs) Handles btnCommCntR.Click
        ProcCommCnt(CommonIndex.Read)
    End Sub

    Private Sub btnOpPortR_Click(sender As Object, e As EventArgs) Handles btnOpPortR.Click
        ProcOpPort(CommonIndex.Read)
    End Sub

    Private Sub btnOpPortW_Click(sender As Object, e As EventArgs) Handles btnOpPortW.Click
        ProcOpPort(CommonIndex.Write)
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is bound to btnOpPortList and sends the List selector.
    ''' </summary>
    Private Sub btnOpPortWList_Click(sender As Object, e As EventArgs) Handles btnOpPortList.Click
        ProcOpPort(CommonIndex.List)
    End Sub

    ''' <summary>
    ''' The service key uses its own ServiceKeyIndex, with five actions: Read, Write, My, Hardware
    ''' and Exit.
    ''' </summary>
    Private Sub btnServKeyR_Click(sender As Object, e As EventArgs) Handles btnServKeyR.Click
        ProcServiceKey(ServiceKeyIndex.Read)
    End Sub

    Private Sub btnServKeyW_Click(sender As Object, e As EventArgs) Handles btnServKeyW.Click
        ProcServiceKey(ServiceKeyIndex.Write)
    End Sub

    Private Sub btnServKeyMy_Click(sender As Object, e As EventArgs) Handles btnServKeyMy.Click
        ProcServiceKey(ServiceKeyIndex.My)
    End Sub

    Private Sub btnServKeyHw_Click(sender As Object, e As EventArgs) Handles btnServKeyHw.Click
        ProcServiceKey(ServiceKeyIndex.Hardware)
    End Sub

    Private Sub btnServKeyExit_Click(sender As Object, e As EventArgs) Handles btnServKeyExit.Click
        ProcServiceKey(ServiceKeyIndex.Exit)
    End Sub

    ''' <summary>
    ''' Debug mode uses DebugModeIndex, which adds explicit Disable and Enable writes alongside the
    ''' plain Read and Write.
    ''' </summary>
    Private Sub btnDebugModeR_Click(sender As Object, e As EventArgs) Handles btnDebugModeR.Click
        ProcDebugMode(DebugModeIndex.Read)
    End Sub

    Private Sub btnDebugModeW_Click(sender As Object, e As EventArgs) Handles btnDebugModeW.Click
        ProcDebugMode(DebugModeIndex.Write)
    End Sub

    Private Sub btnDebugModeWDis_Click(sender As Object, e As EventArgs) Handles btnDebugModeWDis.Click
        ProcDebugMode(DebugModeIndex.Disable)
    End Sub

    Private Sub btnDebugModeWEn_Click(sender As Object, e As EventArgs) Handles btnDebugModeWEn.Click
        ProcDebugMode(DebugModeIndex.Enable)
    End Sub

    Private Sub btnDebugGlobalR_Click(sender As Object, e As EventArgs) Handles btnDebugGlobalR.Click
        ProcDebugGlobal(CommonIndex.Read)
    End Sub

    Private Sub btnDebugGlobalW_Click(sender As Object, e As EventArgs) Handles btnDebugGlobalW.Click
        ProcDebugGlobal(CommonIndex.Write)
    End Sub

    ''' <summary>
    ''' The watchdog index has Read, Write, Disable, Enable and Reboot, and each has its own button.
    ''' </summary>
    Private Sub btnWatchDogR_Click(sender As Object, e As EventArgs) Handles btnWatchDogR.Click
        ProcWatchDog(WatchDogIndex.Read)
    End Sub

    Private Sub btnWatchDogW_Click(sender As Object, e As EventArgs) Handles btnWatchDogW.Click
        ProcWatchDog(WatchDogIndex.Write)
    End Sub

    Private Sub btnWatchDogWDis_Click(sender As Object, e As EventArgs) Handles btnWatchDogWDis.Click
        ProcWatchDog(WatchDogIndex.Disable)
    End Sub

    Private Sub btnWatchDogWEn_Click(sender As Object, e As EventArgs) Handles btnWatchDogWEn.Click
        ProcWatchDog(WatchDogIndex.Enable)
    End Sub

    Private Sub btnWatchDogWReboot_Click(sender As Object, e As EventArgs) Handles btnWatchDogWReboot.Click
        ProcWatchDog(WatchDogIndex.Reboot)
    End Sub

    ''' <summary>
    ''' Reboot takes no selector, and its result arrives through ForcedReboot_WriteProcCompleted.
    ''' </summary>
    Private Sub btnRebootW_Click(sender As Object, e As EventArgs) Handles btnRebootW.Click
        ProcReboot()
    End Sub

    ''' <summary>
    ''' VB's / operator divides as floating point, so a track bar value of 75 gives an Opacity of
    ''' 0.75 rather than 0. This method has no Handles clause.
    ''' </summary>
    Private Sub trbOpacity_Scroll(sender As Object, e As EventArgs)
        Me.Opacity = CType(sender, TrackBar).Value / 100
    End Sub

    Private Sub AmbTuning_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Each completion handler below only forwards to its ProcAfter* method. They are attached and
    ''' detached by AddressOf in InitializeEventHandler, so renaming or adding one must be done in
    ''' both branches there.
    ''' </summary>
    Private Sub SpeedSetPoint_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadSpeedSetPoint()
    End Sub

    Private Sub SpeedSetPoint_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteSpeedSetPoint()
    End Sub

    Private Sub SpeedWithLimit_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadSpeedWithLimit()
    End Sub

    Private Sub SpeedWithLimit_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteSpeedWithLimit()
    End Sub

    Private Sub ProfibusAddress_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadProfAddr()
    End Sub

    Private Sub ProfibusAddress_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteProfAddr()
    End Sub

    Private Sub SecondSpeedOption_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadSecondSpeedOption()
    End Sub

    Private Sub SecondSpeedOption_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteSecondSpeedOption()
    End Sub

    Private Sub SpeedSelection_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadSpeedSelection()
    End Sub

    Private Sub SpeedSelection_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteSpeedSelection()
    End Sub

    Private Sub AmbPeakHold_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadPeakHold()
    End Sub

    Private Sub AmbPeakHold_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWritePeakHold()
    End Sub

    ''' <summary>
    ''' CommCount only raises a read completion, so there is no write counterpart.
    ''' </summary>
    Private Sub CommCount_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadCommCnt()
    End Sub

    Private Sub OpPort_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadOpPort()
    End Sub

    Private Sub OpPort_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteOpPort()
    End Sub

    Private Sub ServiceKey_ReadProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadServiceKey()
    End Sub

    Private Sub ServiceKey_WriteProcessCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteServiceKey()
    End Sub

    ''' <summary>
    ''' The debug handlers are named ...ProcCompleted rather than ...ProcessCompleted, and
    ''' InitializeEventHandler refers to them by these exact names.
    ''' </summary>
    Private Sub DebugModeSwitch_ReadProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadDebugMode()
    End Sub

    Private Sub DebugModeSwitch_WriteProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteDebugMode()
    End Sub

    Private Sub DebugGlobal_ReadProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadDebugGlobal()
    End Sub

    Private Sub DebugGlobal_WriteProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteDebugGlobal()
    End Sub

    Private Sub DebugWatchDog_ReadProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterReadWatchDog()
    End Sub

    Private Sub DebugWatchDog_WriteProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteWatchDog()
    End Sub

    ''' <summary>
    ''' ForcedReboot only has a write completion, which is reached from ProcReboot.
    ''' </summary>
    Private Sub ForcedReboot_WriteProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcAfterWriteForcedReboot()
    End Sub

#End Region

#Region " Private Sub Initialize "

    ''' <summary>
    ''' Runs from Load. The later steps depend on the arrays being sized and the handlers attached
    ''' before InitializeObject and the tab selection.
    ''' </summary>
    Private Sub Initialize()
        ' Keeps the form hidden while controls and state are being prepared.
        Me.Hide()

        ttpComm = New ToolTip()

        tmrUpdate = New Timer()

        ' Sizes _IsProc to one flag per ProcIndex member. With N members, the upper bound is N -
        ' 1, so every enum value indexes a valid slot.
        ReDim Preserve _IsProc(System.Enum.GetValues(GetType(ProcIndex)).Length - 1)

        ' Preserve keeps any earlier contents, so every flag is explicitly reset to False to start
        ' with no operation marked in progress.
        For i As Integer = 0 To _IsProc.Length - 1
            _IsProc(i) = False
        Next

        ' Stays True until the Shown event clears it.
        _IsUpdateCanceled = True

        ' Builds _lblCommCnt as a 2x2 jagged array with outer indices 0 and 1. The outer array
        ' must exist before its elements can be redimensioned on the next two lines.
        ReDim Preserve _lblCommCnt(1)
        ' Each inner array gets upper bound 1, which gives two slots per row, four in total.
        ReDim Preserve _lblCommCnt(0)(1)
        ReDim Preserve _lblCommCnt(1)(1)
        ' Two slots, indices 0 and 1, for the peak-hold labels.
        ReDim Preserve _lblPeakHold(1)

        '' Added Event Handler
        InitializeEventHandler(True)

        '' Gathering All Objects
        InitializeObject()

        '' Added Status Strip 
        InitializeStatusStrip()

        ' This runs last, after handlers and objects exist. Setting SelectedIndex to 5 raises
        ' SelectedIndexChanged, so SelectTabItem(5) runs with everything in place.
        rbtCommCnt00.Checked = True
        tbcType.SelectedIndex = 5
    End Sub

    ''' <summary>
    ''' Attaches when IsAdded is True, during Initialize, and detaches when it is False, during
    ''' FormClosed. Both branches must list exactly the same event and handler pairs, because
    ''' RemoveHandler only detaches a delegate to the same method on this same form instance. A pair
    ''' left out of the False branch keeps _Stp referencing this form after it closes.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If (IsAdded) Then
            ' LedOutput only has a read completion, which pairs with btnReadLed_Click.
            AddHandler _Stp.Data.LedOutput.ReadProcCompleted, AddressOf LedOutput_ReadProcessCompleted

            AddHandler _Stp.Data.SpeedSetPoint.ReadProcCompleted, AddressOf SpeedSetPoint_ReadProcessCompleted
            AddHandler _Stp.Data.SpeedSetPoint.WriteProcCompleted, AddressOf SpeedSetPoint_WriteProcessCompleted

            ' AmbTuningCmd only has a write completion, and its handler currently does nothing.
            AddHandler _Stp.Data.AmbTuningCmd.WriteProcCompleted, AddressOf AmbTuning_WriteProcessCompleted

            AddHandler _Stp.Data.SpeedWithLimit.ReadProcCompleted, AddressOf SpeedWithLimit_ReadProcessCompleted
            AddHandler _Stp.Data.SpeedWithLimit.WriteProcCompleted, AddressOf SpeedWithLimit_WriteProcessCompleted

            AddHandler _Stp.Data.ProfibusAddress.ReadProcCompleted, AddressOf ProfibusAddress_ReadProcessCompleted
            AddHandler _Stp.Data.ProfibusAddress.WriteProcCompleted, AddressOf ProfibusAddress_WriteProcessCompleted

            AddHandler _Stp.Data.SecondSpeedOption.ReadProcCompleted, AddressOf SecondSpeedOption_ReadProcessCompleted
            AddHandler _Stp.Data.SecondSpeedOption.WriteProcCompleted, AddressOf SecondSpeedOption_WriteProcessCompleted

            AddHandler _Stp.Data.SpeedSelection.ReadProcCompleted, AddressOf SpeedSelection_ReadProcessCompleted
            AddHandler _Stp.Data.SpeedSelection.WriteProcCompleted, AddressOf SpeedSelection_WriteProcessCompleted

            AddHandler _Stp.Data.AmbPeakHold.ReadProcCompleted, AddressOf AmbPeakHold_ReadProcessCompleted
            AddHandler _Stp.Data.AmbPeakHold.WriteProcCompleted, AddressOf AmbPeakHold_WriteProcessCompleted

            AddHandler _Stp.Data.CommCount.ReadProcCompleted, AddressOf CommCount_ReadProcessCompleted

            AddHandler _Stp.Data.OperationPort.ReadProcCompleted, AddressOf OpPort_ReadProcessCompleted
            AddHandler _Stp.Data.OperationPort.WriteProcCompleted, AddressOf OpPort_WriteProcessCompleted

            AddHandler _Stp.Data.ServiceKey.ReadProcCompleted, AddressOf ServiceKey_ReadProcessCompleted
            AddHandler _Stp.Data.ServiceKey.WriteProcCompleted, AddressOf ServiceKey_WriteProcessCompleted

            AddHandler _Stp.Data.DebugModeSwitch.ReadProcCompleted, AddressOf DebugModeSwitch_ReadProcCompleted
            AddHandler _Stp.Data.DebugModeSwitch.WriteProcCompleted, AddressOf DebugModeSwitch_WriteProcCompleted

            AddHandler _Stp.Data.DebugGlobal.ReadProcCompleted, AddressOf DebugGlobal_ReadProcCompleted
            AddHandler _Stp.Data.DebugGlobal.WriteProcCompleted, AddressOf DebugGlobal_WriteProcCompleted

            AddHandler _Stp.Data.DebugWatchDog.ReadProcCompleted, AddressOf DebugWatchDog_ReadProcCompleted
            AddHandler _Stp.Data.DebugWatchDog.WriteProcCompleted, AddressOf DebugWatchDog_WriteProcCompleted

            AddHandler _Stp.Data.ForcedReboot.WriteProcCompleted, AddressOf ForcedReboot_WriteProcCompleted
        Else
            ' This branch mirrors the one above pair for pair, so every subscription made at Load
            ' is undone at close.
            RemoveHandler _Stp.Data.LedOutput.ReadProcCompleted, AddressOf LedOutput_ReadProcessCompleted

            RemoveHandler _Stp.Data.SpeedSetPoint.ReadProcCompleted, AddressOf SpeedSetPoint_ReadProcessCompleted
            RemoveHandler _Stp.Data.SpeedSetPoint.WriteProcCompleted, AddressOf SpeedSetPoint_WriteProcessCompleted

            RemoveHandler _Stp.Data.AmbTuningCmd.WriteProcCompleted, AddressOf AmbTuning_WriteProcessCompleted

            RemoveHandler _Stp.Data.SpeedWithLimit.ReadProcCompleted, AddressOf SpeedWithLimit_ReadProcessCompleted
            RemoveHandler _Stp.Data.SpeedWithLimit.WriteProcCompleted, AddressOf SpeedWithLimit_WriteProcessCompleted

            RemoveHandler _Stp.Data.ProfibusAddress.ReadProcCompleted, AddressOf ProfibusAddress_ReadProcessCompleted
            RemoveHandler _Stp.Data.ProfibusAddress.WriteProcCompleted, AddressOf ProfibusAddress_WriteProcessCompleted

            RemoveHandler _Stp.Data.SecondSpeedOption.ReadProcCompleted, AddressOf SecondSpeedOption_ReadProcessCompleted
            RemoveHandler _Stp.Data.SecondSpeedOption.WriteProcCompleted, AddressOf SecondSpeedOption_WriteProcessCompleted

            RemoveHandler _Stp.Data.SpeedSelection.ReadProcCompleted, AddressOf SpeedSelection_ReadProcessCompleted
            RemoveHandler _Stp.Data.SpeedSelection.WriteProcCompleted, AddressOf SpeedSelection_WriteProcessCompleted

            RemoveHandler _Stp.Data.AmbPeakHold.ReadProcCompleted, AddressOf AmbPeakHold_ReadProcessCompleted
            RemoveHandler _Stp.Data.AmbPeakHold.WriteProcCompleted, AddressOf AmbPeakHold_WriteProcessCompleted

            RemoveHandler _Stp.Data.CommCount.ReadProcCompleted, AddressOf CommCount_ReadProcessCompleted

            RemoveHandler _Stp.Data.OperationPort.ReadProcCompleted, AddressOf OpPort_ReadProcessCompleted
            RemoveHandler _Stp.Data.OperationPort.WriteProcCompleted, AddressOf OpPort_WriteProcessCompleted

            RemoveHandler _Stp.Data.ServiceKey.ReadProcCompleted, AddressOf ServiceKey_ReadProcessCompleted
            RemoveHandler _Stp.Data.ServiceKey.WriteProcCompleted, AddressOf ServiceKey_WriteProcessCompleted

            RemoveHandler _Stp.Data.DebugModeSwitch.ReadProcCompleted, AddressOf DebugModeSwitch_ReadProcCompleted
            RemoveHandler _Stp.Data.DebugModeSwitch.WriteProcCompleted, AddressOf DebugModeSwitch_WriteProcCompleted

            RemoveHandler _Stp.Data.DebugGlobal.ReadProcCompleted, AddressOf DebugGlobal_ReadProcCompleted
            RemoveHandler _Stp.Data.DebugGlobal.WriteProcCompleted, AddressOf DebugGlobal_WriteProcCompleted

            RemoveHandler _Stp.Data.DebugWatchDog.ReadProcCompleted, AddressOf DebugWatchDog_ReadProcCompleted
            RemoveHandler _Stp.Data.DebugWatchDog.WriteProcCompleted, AddressOf DebugWatchDog_WriteProcCompleted

            RemoveHandler _Stp.Data.ForcedReboot.WriteProcCompleted, AddressOf ForcedReboot_WriteProcCompleted
        End If
    End Sub

#End Region

End Class

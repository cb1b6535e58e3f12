' Event handlers for a scope window that steps display settings, runs or stops a remote scope, and
' routes communication results. Click and mouse-down handlers read an index from _Crnt.Conf,
' either from Settings or from the channel chosen by the sender's position in a label list, and
' pass that index plus or minus a step to the matching UpdateIndication method. Completion events
' from the _Stp.Data objects are forwarded to CheckCommRead or CheckCommWrite. Initialize builds
' the form's objects in a fixed order, and InitializeEventHandler attaches the communication
' handlers with True and detaches the same set with False.
Option Strict On

Imports Selronex.Stp

Partial Public Class frm89AmbScopeOsc
    Inherits System.Windows.Forms.Form

    '************************
    ' Initialize
    '************************
    ' Form

    ' Generic List


    '************************
    ' [Events]
    '************************
    ' #Indication

    Private Sub nudSmplMulti_ValueChanged(sender As Object, e As System.EventArgs) Handles nudSmplMulti.ValueChanged
        ' CInt rounds the Decimal control value to the nearest integer, with ties going to even.
        ' The value is stored first so UpdateIndicationDetailedConfig sees it.
        _Crnt.Conf.Settings.Multiple = CInt(nudSmplMulti.Value)

        UpdateIndicationDetailedConfig()
    End Sub

    Private Sub chkSpct_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpct.CheckedChanged
        ' The flag is set before the refresh so UpdateIndicationSpectrumItem reads the new state.
        _Crnt.Conf.IsSpctrum = chkSpct.Checked

        UpdateIndicationSpectrumItem()
    End Sub

    Private Sub lblTimeDn_Click(sender As Object, e As System.EventArgs) Handles lblTimeDn.Click
        ' No bound is checked here, so at index 0 this passes -1. Any range handling is left to
        ' UpdateIndicationTimeDiv.
        UpdateIndicationTimeDiv(_Crnt.Conf.Settings.TimeDivIndex - 1)
    End Sub

    Private Sub lblTimeUp_Click(sender As Object, e As System.EventArgs) Handles lblTimeUp.Click
        UpdateIndicationTimeDiv(_Crnt.Conf.Settings.TimeDivIndex + 1)
    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only for controls it is attached to with AddHandler.
    ''' It pairs with lblObj_Mouse_Enter to show a hand cursor over clickable labels.
    ''' </summary>
    Private Sub lblObj_Mouse_Leave(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lblObj_Mouse_Enter(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub lblAreaDn_MouseDown(sender As Object, e As MouseEventArgs)
        ' The channel number is the sender's position in _lblAreaDn, so the label lists must be
        ' ordered by channel to match _Crnt.Conf.Ch.
        Dim n As Integer = _lblAreaDn.IndexOf(CType(sender, Label))

        ' The step is 2 while the spectrum box is checked and 1 otherwise. For example, index 3
        ' becomes 1 with the spectrum shown and 2 without it. The step follows chkSpct.Checked,
        ' which chkSpct_CheckedChanged copies into IsSpctrum.
        UpdateIndicationDrawingArea(n, _Crnt.Conf.Ch(n).DrawingAreaIndex - If(chkSpct.Checked, 2, 1))
    End Sub

    Private Sub lblAreaUp_MouseDown(sender As Object, e As MouseEventArgs)
        Dim n As Integer = _lblAreaUp.IndexOf(CType(sender, Label))

        ' This is the upward twin of lblAreaDn_MouseDown and uses the same step of 2 or 1.
        UpdateIndicationDrawingArea(n, _Crnt.Conf.Ch(n).DrawingAreaIndex + If(chkSpct.Checked, 2, 1))
    End Sub

    Private Sub lblDivDn_MouseDown(sender As Object, e As MouseEventArgs)
        Dim n As Integer = _lblDivDn.IndexOf(CType(sender, Label))

        ' The magnitude index for channel n moves down by one, and the bound is left to
        ' UpdateIndicationMagnitudeDiv.
        UpdateIndicationMagnitudeDiv(n, _Crnt.Conf.Ch(n).MagnitudeIndex - 1)
    End Sub

    Private Sub lblDivUp_MouseDown(sender As Object, e As MouseEventArgs)
        Dim n As Integer = _lblDivUp.IndexOf(CType(sender, Label))

        UpdateIndicationMagnitudeDiv(n, _Crnt.Conf.Ch(n).MagnitudeIndex + 1)
    End Sub

    Private Sub lblL_MouseDown(sender As Object, e As EventArgs)
        Dim n As Integer = _lblL.IndexOf(CType(sender, Label))

        ' The horizontal offset moves one step left for the channel whose label was pressed.
        UpdateIndicationOffsetX(n, _Crnt.Conf.Ch(n).OffsetIndexX - 1)
    End Sub

    Private Sub lblR_MouseDown(sender As Object, e As EventArgs)
        Dim n As Integer = _lblR.IndexOf(CType(sender, Label))

        UpdateIndicationOffsetX(n, _Crnt.Conf.Ch(n).OffsetIndexX + 1)
    End Sub

    Private Sub lblD_MouseDown(sender As Object, e As EventArgs)
        Dim n As Integer = _lblD.IndexOf(CType(sender, Label))

        ' The vertical offset moves one step down for the channel whose label was pressed.
        UpdateIndicationOffsetY(n, _Crnt.Conf.Ch(n).OffsetIndexY - 1)
    End Sub

    Private Sub lblU_MouseDown(sender As Object, e As EventArgs)
        Dim n As Integer = _lblU.IndexOf(CType(sender, Label))

        UpdateIndicationOffsetY(n, _Crnt.Conf.Ch(n).OffsetIndexY + 1)
    End Sub

    Private Sub lblCurWaveL_MouseDown(sender As Object, e As EventArgs)
        Dim n As Integer = _lblCurWaveL.IndexOf(CType(sender, Label))

        ' The waveform cursor index for channel n moves by one step.
        UpdateIndicationCursorWaveform(n, _Crnt.Conf.Ch(n).CursorWaveformIndex - 1)
    End Sub

    Private Sub lblCurWaveR_MouseDown(sender As Object, e As EventArgs)
        Dim n As Integer = _lblCurWaveR.IndexOf(CType(sender, Label))

        UpdateIndicationCursorWaveform(n, _Crnt.Conf.Ch(n).CursorWaveformIndex + 1)
    End Sub

    Private Sub lblCurSpctL_MouseDown(sender As Object, e As EventArgs)
        Dim n As Integer = _lblCurSpctL.IndexOf(CType(sender, Label))

        ' The spectrum cursor index for channel n moves by one step.
        UpdateIndicationCursorSpectrum(n, _Crnt.Conf.Ch(n).CursorSpectrumIndex - 1)
    End Sub

    Private Sub lblCurSpctR_MouseDown(sender As Object, e As EventArgs)
        Dim n As Integer = _lblCurSpctR.IndexOf(CType(sender, Label))

        UpdateIndicationCursorSpectrum(n, _Crnt.Conf.Ch(n).CursorSpectrumIndex + 1)
    End Sub

    Private Sub lblFrqDn_MouseDown(sender As Object, e As EventArgs) Handles lblFrqDn.MouseDown
        ' The maximum frequency is a global setting, not a per-channel value, so no channel index
        ' is used.
        UpdateIndicationMaxFrq(_Crnt.Conf.Settings.MaxFrqIndex - 1)
    End Sub

    Private Sub lblFrqUp_MouseDown(sender As Object, e As EventArgs) Handles lblFrqUp.MouseDown
        UpdateIndicationMaxFrq(_Crnt.Conf.Settings.MaxFrqIndex + 1)
    End Sub

    Private Sub lblDivDbDn_MouseDown(sender As Object, e As EventArgs) Handles lblDivDbDn.MouseDown
        ' The decibel controls exist once, not per channel, so they always act on channel 0.
        Dim n As Integer = 0

        UpdateIndicationDecibelDiv(n, _Crnt.Conf.Ch(n).DecibelIndex - 1)
    End Sub

    Private Sub lblDivDbUp_MouseDown(sender As Object, e As EventArgs) Handles lblDivDbUp.MouseDown
        Dim n As Integer = 0

        UpdateIndicationDecibelDiv(n, _Crnt.Conf.Ch(n).DecibelIndex + 1)
    End Sub

    Private Sub lblDbDn_MouseDown(sender As Object, e As MouseEventArgs) Handles lblDbDn.MouseDown
        Dim n As Integer = 0

        ' The decibel offset is also fixed to channel 0, like the decibel divisions.
        UpdateIndicationOffsetDb(n, _Crnt.Conf.Ch(n).OffsetIndexDb - 1)
    End Sub

    Private Sub lblDbUp_MouseDown(sender As Object, e As MouseEventArgs) Handles lblDbUp.MouseDown
        Dim n As Integer = 0

        UpdateIndicationOffsetDb(n, _Crnt.Conf.Ch(n).OffsetIndexDb + 1)
    End Sub


    ' #Control
    Private Sub btnQuit_Click(sender As Object, e As System.EventArgs) Handles btnQuit.Click
        ' Close raises the form's closing events rather than ending the program directly.
        Close()
    End Sub

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        ' Run starts the communication process that writes the scope settings, and Abort starts
        ' the one that writes the stop command.
        BeginCommProc(ProcIndex.WriteScopeSet)
    End Sub

    Private Sub btnAbort_Click(sender As Object, e As EventArgs) Handles btnAbort.Click
        BeginCommProc(ProcIndex.WriteScopeStop)
    End Sub


    ' #Timer
    Private Sub tmrMsg_Tick(sender As Object, e As EventArgs) Handles tmrMsg.Tick
        ' Each timer tick refreshes the status message. Failure messages are raised through
        ' UpdateMessage with arguments.
        UpdateMessage()
    End Sub


    ' #Menu
    Private Sub tsmiOptArea2_Click(sender As Object, e As EventArgs)
        ' This menu handler has no Handles clause and works only once it is attached with
        ' AddHandler.
        AdjustDrawingArea(MenuOptAreaIndex.Dual)
    End Sub

    Private Sub tsmiOptArea4_Click(sender As Object, e As EventArgs)
        AdjustDrawingArea(MenuOptAreaIndex.Quad)
    End Sub

    Private Sub tsmiOptWinRect_Click(sender As Object, e As EventArgs)
        ' Each window menu item passes one FftWindowIndex value to ApplyWindowType.
        ApplyWindowType(Defined.FftWindowIndex.Rectangular)
    End Sub

    Private Sub tsmiOptWinHam_Click(sender As Object, e As EventArgs)
        ApplyWindowType(Defined.FftWindowIndex.Hamming)
    End Sub

    Private Sub tsmiOptWinHan_Click(sender As Object, e As EventArgs)
        ApplyWindowType(Defined.FftWindowIndex.Hanning)
    End Sub

    Private Sub tsmiOptWinFlat_Click(sender As Object, e As EventArgs)
        ApplyWindowType(Defined.FftWindowIndex.FlatTop)
    End Sub

    Private Sub tsmiOptHandle_Click(sender As Object, e As EventArgs)
        ' The handle setting is toggled first, then the display is refreshed from the new value.
        _Crnt.IsHandleUsed = Not _Crnt.IsHandleUsed

        UpdateIndicationAmbHandle()
    End Sub

    Private Sub tsmiOptInit_Click(sender As Object, e As EventArgs)
        ' The menu passes True, while Initialize passes False for the first load.
        InitializeConfig(True)
    End Sub

    Private Sub tsmiOptFolder_Click(sender As Object, e As EventArgs)
        Storage.Folder.Open(_Config.AmbScopeOsc.DataFolderPath, Nothing)
    End Sub

    Private Sub tsmiOptLoad_Click(sender As Object, e As EventArgs)
        LoadDataFile()
    End Sub

    Private Sub tsmiOptSave_Click(sender As Object, e As EventArgs)
        SaveDataFile()
    End Sub


    ' #Extension
    Private Sub trbOpacity_Scroll(sender As Object, e As EventArgs)
        ' The / operator yields a Double, so the trackbar value is scaled to an opacity fraction.
        ' For example, a value of 75 gives 0.75.
        Me.Opacity = CType(sender, TrackBar).Value / 100
    End Sub


    '************************
    ' [Communication]
    '************************
    Private Sub Comm_Activated(sender As Object, e As EventArgs)
        ' The communication process starts only when the dialog reports it is activated.
        If _Dialog.Activated Then BeginCommProc()
    End Sub

    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As EventArgs)
        ' Failures that arrive after an abort are ignored, so stopping does not show a
        ' communication-failure message.
        If _Stp.IsAborted Then Return

        UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
    End Sub

    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each read-completion handler passes its own data object to CheckCommRead, so one checker
        ' serves all five reads.
        CheckCommRead(_Stp.Data.RunInfo89)
    End Sub

    Private Sub ReadProcCompleted_AmbScope89(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbScope89)
    End Sub

    Private Sub ReadProcCompleted_AmbHandleScale(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.Scale)
    End Sub

    Private Sub ReadProcCompleted_AmbHandleScopeSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.ScopeSetting)
    End Sub

    Private Sub ReadProcCompleted_AmbHandleScopeData(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.AmbHandle.ScopeData)
    End Sub

    Private Sub WriteProcCompleted_AmbScope89(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each write completion is checked the same way through CheckCommWrite.
        CheckCommWrite(_Stp.Data.AmbScope89)
    End Sub

    Private Sub WriteProcCompleted_AmbHandleScopeSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.AmbHandle.ScopeSetting)
    End Sub


    '************************
    ' [Method]
    '************************
    Private Sub Initialize()
        ' The form stays hidden while its parts are built.
        Me.Hide()

        ' This sizes tsslSt to one label per StateIndex member. Any slots Array.Resize adds start
        ' as Nothing.
        Array.Resize(Of ToolStripStatusLabel)(tsslSt, [Enum].GetValues(GetType(StateIndex)).Length)

        ' Form
        _Dialog = New Stp.UI.Dialog()
        ' _Crnt must exist before any handler or InitializeConfig reads _Crnt.Conf.
        _Crnt = New frm89AmbScopeOsc.Values()

        tipComm = New ToolTip()
        tmrMsg = New Timer()
        tspbProg = New ToolStripProgressBar()

        '**********************************************
        ' DO NOT DELETE
        ' This code is requierd to prevent creation failure.
        ' Should create items manually.
        For i As Integer = 0 To tsslSt.Length - 1
            ' Every slot gets a real label, because slots left as Nothing would fail when the
            ' status strip is built.
            tsslSt(i) = New ToolStripStatusLabel()
        Next
        '**********************************************

        tsslMsg = New ToolStripStatusLabel()
        tsslInfo = New ToolStripStatusLabel()
        tsddbOpt = New ToolStripDropDownButton()

        ' The order matters here. Communication handlers are attached first, the label lists and
        ' objects come next, and the config is loaded last, once the controls it updates exist.
        InitializeEventHandler(True)
        InitializeGenericList()
        InitializeObject()
        InitializeStatusStrip()
        InitializeConfig(False)
    End Sub

    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        ' Every AddHandler here has a matching RemoveHandler in the Else branch. Adding a
        ' subscription on one side requires adding its removal on the other.
        If IsAdded = True Then
            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89

            With _Stp.Data.AmbScope89
                AddHandler .ReadProcCompleted, AddressOf ReadProcCompleted_AmbScope89
                AddHandler .WriteProcCompleted, AddressOf WriteProcCompleted_AmbScope89
            End With

            AddHandler _Stp.Data.AmbHandle.Scale.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScale
            AddHandler _Stp.Data.AmbHandle.ScopeSetting.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScopeSetting
            AddHandler _Stp.Data.AmbHandle.ScopeData.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScopeData
            AddHandler _Stp.Data.AmbHandle.ScopeSetting.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleScopeSetting
        Else
            ' Detaching removes the delegates held by the _Stp.Data objects. If they stayed
            ' attached, those objects would keep the form alive and keep calling its handlers
            ' after close.
            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89

            With _Stp.Data.AmbScope89
                RemoveHandler .ReadProcCompleted, AddressOf ReadProcCompleted_AmbScope89
                RemoveHandler .WriteProcCompleted, AddressOf WriteProcCompleted_AmbScope89
            End With

            RemoveHandler _Stp.Data.AmbHandle.Scale.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScale
            RemoveHandler _Stp.Data.AmbHandle.ScopeSetting.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScopeSetting
            RemoveHandler _Stp.Data.AmbHandle.ScopeData.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScopeData
            RemoveHandler _Stp.Data.AmbHandle.ScopeSetting.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleScopeSetting
        End If
    End Sub

End Class

' Builds and wires up a measurement form that shows pump values polled over a communication link,
' and routes the user's clicks and timer ticks to the routines that read, write, log and redraw.
' Initialize creates the shared state (_Dialog, _Crnt, _DrwConf), the timers and the status-strip
' items, then attaches handlers and lays out the controls. Label, picture box, drawing-config and
' indication data are kept in parallel lists, so one list index names the same measured item in
' each. Completion events from the _Stp data items are forwarded to CheckCommRead or
' CheckCommWrite, and link events restart the cycle or report a failure.
Imports Selronex.Stp

Partial Public Class frm89MeasureServ
    Inherits System.Windows.Forms.Form

#Region "Event Procedure"
    ''' <summary>left up corner status display of warning configuration(A)</summary>
    Private Sub lblWarn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblWarn.MouseDown
        ' The warning list is shown only while the mouse button is held on lblWarn; the matching
        ' MouseUp hides it again.
        SetObjectVisibleWarningList(True, _Crnt.PumpSt)
    End Sub
    ''' <summary>left up corner status display of warning configuration(A)</summary>
    Private Sub lblWarn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblWarn.MouseUp
        SetObjectVisibleWarningList(False, _Crnt.PumpSt)
    End Sub
    ''' <summary>left up corner status display of failure configuration at DOWN time(A)</summary>
    Private Sub lblFail_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblFail.MouseDown
        ' Same press-and-hold pattern as lblWarn, but for the failure list.
        SetObjectVisibleFailureList(True, _Crnt.PumpSt)
    End Sub
    ''' <summary>left up corner status display of failure configuration at DOWN time(A)</summary>
    Private Sub lblFail_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblFail.MouseUp
        SetObjectVisibleFailureList(False, _Crnt.PumpSt)
    End Sub
    ''' <summary>draw the graph of speed indication when text changes.</summary>
    Private Sub lblSpd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        DrawGraphSpeed()
    End Sub
    ''' <summary>draw the graph of indication and scale when text changes.</summary>
    Private Sub lblValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender's position in _lblValue is also its index into _picValue, _Crnt.Indication
        ' and _DrwConf. For example, lblTempMtr sits at index 9, so its graph is drawn into
        ' picTempMtr, which is also at index 9.
        Dim idxValue As Integer = _lblValue.IndexOf(DirectCast(sender, Label))
        DrawGraphHorizontal(_picValue(idxValue), _Crnt.Indication(idxValue), _DrwConf(idxValue))
    End Sub
    ''' <summary>update the background color of the label that indicates each value by the range.</summary>
    Private Sub lblValueBackColor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim idxValue As Integer = _lblValue.IndexOf(DirectCast(sender, Label))
        UpdateIndicationBackColor(_lblValue(idxValue), _Crnt.Indication(idxValue), _DrwConf(idxValue))
    End Sub
    ''' <summary>draw the graph of each value indication of the BEARING ambient angle when text of label changes.</summary>
    Private Sub lblAmbAngle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The list index is cast to ItemIndex, which assumes the enum's values follow the same
        ' order as _lblValue.
        Dim idxValue As ItemIndex = CType(_lblValue.IndexOf(DirectCast(sender, Label)), ItemIndex)
        DrawGraphAmbAngle(idxValue, _Crnt.RunInfo.IsAmbAngle360)
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        ' btnQuit is also the form's CancelButton, so pressing Esc comes through here as well.
        Me.Close()
    End Sub
    ''' <summary>Update the communication progress and start the next cycle of read process.</summary>
    Private Sub tmrCycle_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCycle.Tick
        UpdateCommCycle(False)
    End Sub
    ''' <summary>update the displayed pump remark or messages.</summary>
    Private Sub tmrMsg_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick
        UpdateMessage()
    End Sub
    ''' <summary>invert the flag to disable/enable the data polling if this click event procedure is invoked.</summary>
    Private Sub tsslCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsslCycle.Click
        ' Each click flips the paused state. A paused cycle resumes on the next click and a
        ' running one pauses.
        SwitchUpdating(Not (_Dialog.Paused))
    End Sub

    Private Sub tsmiLogStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RunLogging(True)
    End Sub
    Private Sub tsmiLogStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RunLogging(False)
    End Sub

    Private Sub tsmiLogFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _Log.Serv.OpenStorageFolder()
    End Sub
    Private Sub tsmiLogConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowLoggingConfigDialog()
        SetLoggingStartEnabled()
    End Sub

    Private Sub tsmiOptInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc()
    End Sub
    Private Sub tsmiOptPumpStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc(Keys.F2)
    End Sub
    Private Sub tsmiOptPumpStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc(Keys.F3)
    End Sub
    Private Sub tsmiOptPumpReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc(Keys.F4)
    End Sub
    Private Sub tsmiOptPortIo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc(Keys.F5)
    End Sub
    Private Sub tsmiOptPortCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc(Keys.F6)
    End Sub
    Private Sub tsmiOptPortStpLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc(Keys.F7)
    End Sub
    Private Sub tsmiOpt2ndSpdSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc(Keys.F9)
    End Sub
    Private Sub tsmiOpt2ndSpdNotSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BeginCommProc(Keys.F10)
    End Sub
    Private Sub tsmiOptAngle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SwitchAngleIndication(Not (_Crnt.RunInfo.IsAmbAngle360))
    End Sub

    Private Sub trbOpacity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The trackbar value is treated as a percentage: a value of 75 gives an opacity of 0.75.
        Me.Opacity = Convert.ToDouble(DirectCast(sender, TrackBar).Value) / 100.0R
    End Sub

    Private Sub Log_CountUpdated(ByVal sender As Object, ByVal e As System.EventArgs)
        tsslCnt.Text = _Log.Serv.TotalFileCount  'update counter each time data saving request.
    End Sub
    Private Sub Log_FileChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        tsslFile.Text = _Log.Serv.FileName(True)  'update FILE name each file update
    End Sub

    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A reactivated link restarts the full procedure only while _Dialog reports itself
        ' activated; otherwise the event is ignored.
        If (_Dialog.Activated) Then
            BeginCommProc()  'RESTART all procedure
        End If
    End Sub
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
        ' No failure message is shown when _Stp reports an abort, so a deliberate abort is not
        ' reported as a communication failure.
        If (Not (_Stp.IsAborted)) Then
            UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
        End If
    End Sub

    Private Sub ReadProcCompleted_RunInfo89Threshold(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each read-completion handler passes the data item that raised the event to
        ' CheckCommRead, so one checking routine serves all three read items.
        CheckCommRead(_Stp.Data.Threshold89)
    End Sub
    Private Sub ReadProcCompleted_ModFonctWithWarning(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.ModFonctWithWarning)
    End Sub
    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.RunInfo89)
    End Sub

    Private Sub WriteProcCompleted_PumpCommand(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The write-completion handlers do the same for writes, passing each completed item to
        ' CheckCommWrite.
        CheckCommWrite(_Stp.Data.PumpOperation)
    End Sub
    Private Sub WriteProcCompleted_OperationPort(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.OperationPort)
    End Sub
    Private Sub WriteProcCompleted_SpeedSelection(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommWrite(_Stp.Data.SpeedSelection)
    End Sub
#End Region

#Region "Initialization"
    Private Sub Initialize()
        ' Both counts come from the enum definitions, so adding an ItemIndex or StateGroupIndex
        ' member grows _DrwConf or _lblSt without any other change here.
        Dim CntDrwConf As Integer = [Enum].GetValues(GetType(ItemIndex)).Length
        Dim CntLblSt As Integer = [Enum].GetValues(GetType(StateGroupIndex)).Length
        ' The form stays hidden while its controls are rebuilt and positioned.
        Me.Hide()

        ' Array.Resize also creates the array when the field is still Nothing, so this works on
        ' the first call.
        Array.Resize(_DrwConf, CntDrwConf)
        Array.Resize(_lblSt, CntLblSt)
        _Dialog = New UI.Dialog
        _Crnt = New Values
        ' Every slot gets its own DrawingConfig because Resize leaves new slots as Nothing.
        For cnt As Integer = 0 To _DrwConf.Length - 1
            _DrwConf(cnt) = New UI.DrawingConfig
        Next
        'TOOLTIP
        tipComm = New ToolTip
        'TIMER
        tmrCycle = New Timer
        ' The timers are recreated here because InitializeObject sets their intervals later.
        ' Assigning a new instance to a field used in a Handles clause rebinds that Handles
        ' handler to the new object.
        tmrMsg = New Timer
        'STATUS-BAR
        tspbProg = New ToolStripProgressBar
        ' The status-strip items must exist before InitializeStatusStrip runs.
        tsslCycle = New ToolStripStatusLabel
        tsslMsg = New ToolStripStatusLabel
        tsslCnt = New ToolStripStatusLabel
        tsslFile = New ToolStripStatusLabel
        tsddbLog = New ToolStripDropDownButton
        tsddbOpt = New ToolStripDropDownButton
        '--------
        InitializeEventHandler(True)
        InitializeGenericList()
        InitializeObject()
        InitializeStatusStrip()
        ' _Crnt must already exist at this point, because clearing the indication and setting
        ' thresholds both read or write its members.
        ClearIndication(ProcIndex.Init)
        InitializeThreshold(_Crnt.Threshold, _Crnt.RunInfo)
        InitializeScale()
        SetLoggingStartEnabled()
        ' The display starts in the non-360 angle mode.
        SwitchAngleIndication(False)
    End Sub
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        ' The remove branch mirrors the add branch item for item, so a call with False detaches
        ' exactly what a call with True attached. RemoveHandler matches on method and target, so a
        ' fresh delegate instance is enough. A handler added twice needs two removals.
        If (IsAdded) Then
            AddHandler _Log.Serv.CountUpdated, New EventHandler(AddressOf Log_CountUpdated)
            AddHandler _Log.Serv.FileChanged, New EventHandler(AddressOf Log_FileChanged)
            AddHandler _Stp.CommActivated, New EventHandler(AddressOf Comm_Activated)
            AddHandler _Stp.CommFailOccurred, New EventHandler(AddressOf Comm_FailOccurred)

            AddHandler _Stp.Data.Threshold89.ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_RunInfo89Threshold)
            AddHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_ModFonctWithWarning)
            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_RunInfo89)

            AddHandler _Stp.Data.PumpOperation.WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_PumpCommand)
            AddHandler _Stp.Data.OperationPort.WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_OperationPort)
            AddHandler _Stp.Data.SpeedSelection.WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_SpeedSelection)
        Else
            RemoveHandler _Log.Serv.CountUpdated, New EventHandler(AddressOf Log_CountUpdated)
            RemoveHandler _Log.Serv.FileChanged, New EventHandler(AddressOf Log_FileChanged)
            RemoveHandler _Stp.CommActivated, New EventHandler(AddressOf Comm_Activated)
            RemoveHandler _Stp.CommFailOccurred, New EventHandler(AddressOf Comm_FailOccurred)

            RemoveHandler _Stp.Data.Threshold89.ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_RunInfo89Threshold)
            RemoveHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_ModFonctWithWarning)
            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_RunInfo89)

            RemoveHandler _Stp.Data.PumpOperation.WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_PumpCommand)
            RemoveHandler _Stp.Data.OperationPort.WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_OperationPort)
            RemoveHandler _Stp.Data.SpeedSelection.WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_SpeedSelection)
        End If
    End Sub
    Private Sub InitializeGenericList()
        ' _lblSt(0) holds the system LEDs (rotation, fail and power), each starting in the "off"
        ' colour.
        _lblSt(0) = New List(Of Label)({lblLedRot, lblLedFail, lblLedPwr})
        For Each _SysLbl As Label In _lblSt(0)
            If (_SysLbl Is Nothing) Then Continue For
            _SysLbl.BackColor = UI.Defined.ColorStateOff
            _SysLbl.TextAlign = ContentAlignment.MiddleCenter
        Next

        ' Nothing entries reserve positions that have no label, so each label keeps a fixed index
        ' within its group. The styling loops skip those empty slots.
        _lblSt(1) = New List(Of Label)({Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, lblIoOutFailB, lblIoOutFailA, lblIoOutBrk, _
                                       lblIoOutIoEn, lblIoOutNor, lblIoOutAcc, Nothing, lblIoOutOpt, lblIoOutWarn})
        For Each _IoOutLabel As Label In _lblSt(1)
            If (_IoOutLabel Is Nothing) Then Continue For
            _IoOutLabel.BackColor = UI.Defined.ColorStateOff
            _IoOutLabel.TextAlign = ContentAlignment.MiddleCenter
        Next

        ' The input group uses the same placeholder scheme, with eight slots of which five hold
        ' labels.
        _lblSt(2) = New List(Of Label)({lblIoInIoPwr, Nothing, lblIoInStart, lblIoInReset, _
                                       Nothing, lblIoInOpt, Nothing, lblIoIn2ndSpd})
        For Each _IoInLabel As Label In _lblSt(2)
            If (_IoInLabel Is Nothing) Then Continue For
            _IoInLabel.BackColor = UI.Defined.ColorStateOff
            _IoInLabel.TextAlign = ContentAlignment.MiddleCenter
        Next

        _lblSt(3) = New List(Of Label)({lblOptIn0, lblOptIn1, lblOptIn2})
        For Each _OptInLabel As Label In _lblSt(3)
            If (_OptInLabel Is Nothing) Then Continue For
            _OptInLabel.BackColor = UI.Defined.ColorStateOff
            _OptInLabel.TextAlign = ContentAlignment.MiddleCenter
        Next

        ' The order of this list defines each item's index for the TextChanged handlers.
        ' _picValue, _picScale, _Crnt.Indication and _DrwConf are all indexed the same way.
        _lblValue = New List(Of Label)({lblSpdMtr, lblSpdAmb, lblLinkVoltMd, lblLinkVoltAmb, lblLinkCrnt, lblLinkPwr, _
                                        lblPhCrntU, lblPhCrntV, lblPhCrntW, lblTempMtr, lblTempCtrl, lblTempBase, _
                                        lblAmbVibH, lblAmbVibB, lblAmbVibZ, lblAmbAngleH, lblAmbAngleB, lblAmbAngleZ, _
                                        lblAmbCrntXhP, lblAmbCrntXhM, lblAmbCrntYhP, lblAmbCrntYhM, lblAmbCrntXbP, lblAmbCrntXbM, lblAmbCrntYbP, lblAmbCrntYbM, lblAmbCrntZP, lblAmbCrntZM, _
                                        lblAmbPosXh, lblAmbPosYh, lblAmbPosXb, lblAmbPosYb, lblAmbPosZ, _
                                        lblAmbPeakXh, lblAmbPeakYh, lblAmbPeakXb, lblAmbPeakYb, lblAmbPeakZ, _
                                        lblDmgTd, lblDmgAir, lblRunPump, lblRunCtrl, lblAmbCrntSum})
        For cnt As Integer = 0 To _lblValue.Count - 1
            With _lblValue(cnt)
                .BackColor = UI.Defined.ColorDefaultBack
                .TextAlign = ContentAlignment.MiddleCenter
            End With

            ' The index picks the redraw behaviour. Indexes 0–1 are the motor and ambient speed
            ' labels and redraw the shared speed graph. Indexes 2–14 draw their own horizontal
            ' bar, and 15–16 draw the angle graph. Indexes 28–40 (positions, peaks, damage and run
            ' values) only recolour the label by range.
            Select Case cnt
                Case 0 To 1
                    AddHandler _lblValue(cnt).TextChanged, New EventHandler(AddressOf lblSpd_TextChanged)
                Case 2 To 14
                    AddHandler _lblValue(cnt).TextChanged, New EventHandler(AddressOf lblValue_TextChanged)
                Case 15 To 16
                    AddHandler _lblValue(cnt).TextChanged, New EventHandler(AddressOf lblAmbAngle_TextChanged)
                Case 18 To 27
                Case 28 To 37
                    AddHandler _lblValue(cnt).TextChanged, New EventHandler(AddressOf lblValueBackColor_TextChanged)
                Case 38 To 39
                    AddHandler _lblValue(cnt).TextChanged, New EventHandler(AddressOf lblValueBackColor_TextChanged)
                Case 40
                    AddHandler _lblValue(cnt).TextChanged, New EventHandler(AddressOf lblValueBackColor_TextChanged)
                Case Else
            End Select
        Next
        ' _picValue uses the same indexing. Index 1 is Nothing because both speed labels draw into
        ' picSpd, and index 17 is also Nothing.
        _picValue = New List(Of PictureBox)({picSpd, Nothing, picLinkVoltMd, picLinkVoltAmb, picLinkCrnt, picLinkPwr, _
                                             picPhCrntU, picPhCrntV, picPhCrntW, picTempMtr, picTempCtrl, picTempBase, _
                                             picAmbVibH, picAmbVibB, picAmbVibZ, picAmbAngleH, picAmbAngleB, Nothing, _
                                             picAmbCrnt})
        _picScale = New List(Of PictureBox)({picScSpd, Nothing, picScLinkVoltMd, picScLinkVoltAmb, picScLinkCrnt, picScLinkPwr, _
                                             picScPhCrntU, picScPhCrntV, picScPhCrntW, picScTempMtr, picScTempCtrl, picScTempBase, _
                                             picScAmbVibH, picScAmbVibB, picScAmbVibZ, Nothing, Nothing, Nothing, _
                                             picScAmbCrnt})
        ' The speed scale is moved vertically, while the other scales are moved horizontally. Each
        ' offset is 2 pixels from its graph.
        _picScale(0).Top = _picValue(0).Top + 2
        ' The loop starts at 2 to skip index 1, which is Nothing in both lists. It also skips the
        ' Nothing scale slots at 15–17, which have no scale.
        For cnt As Integer = 2 To _picScale.Count - 1
            If (_picScale(cnt) Is Nothing) Then Continue For
            _picScale(cnt).Left = _picValue(cnt).Left + 2
        Next
    End Sub
    Private Sub InitializeObject()
        With Me
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            .StartPosition = System.Windows.Forms.FormStartPosition.Manual
            ' A fixed border, a size of 1040x630 and MaximizedBounds set to that same size
            ' together keep the form at one size.
            .Size = New Size(1040, 630)
            .AcceptButton = Nothing
            .CancelButton = btnQuit
            .Font = UI.Defined.Font(9.0!)
            .Icon = My.Forms.frm89Main.Icon
            ' With KeyPreview on, the form sees key presses before the focused control does.
            .KeyPreview = True
            .MaximizeBox = False
            .MaximizedBounds = New Rectangle(0, 0, .Size.Width, .Size.Height)
            .MinimizeBox = True
            .Text = Defined.FormItem.Title(Defined.FormIndex.MeasServ)
            ' The saved location is used only if it is still on a screen; otherwise the form is
            ' centred on the primary screen, for example after a monitor is removed.
            .Location = _Config.Forms.Form(Defined.FormIndex.MeasServ).Location
            If (Not (UI.Obj.CheckFormLocationOnScreen(Me))) Then
                .Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
            End If
            .Opacity = _Config.Forms.Form(Defined.FormIndex.MeasServ).Opacity

            With pnlWarnList
                .Parent = Me
                ' Both list panels start hidden; the lblWarn and lblFail mouse handlers show them
                ' only while pressed.
                .Location = New Point(165, 65)
                .Visible = False
            End With
            With pnlFailList
                .Parent = Me
                .Location = New Point(360, 65)
                .Visible = False
            End With

            With lblOpMode
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
            With lblWarn
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
            With lblFail
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
            With lblWarnList
                .Parent = Me.pnlWarnList
                .BackColor = UI.Defined.ColorRemarks
                .BorderStyle = BorderStyle.FixedSingle
                .Location = New Point(0, 0)
                .Text = String.Empty
            End With
            With lblFailList
                .Parent = Me.pnlFailList
                .BackColor = UI.Defined.ColorRemarks
                .BorderStyle = BorderStyle.FixedSingle
                .Location = New Point(0, 0)
                .Text = String.Empty
            End With

            With lbl2ndSpdActive
                .Parent = Me.gbxSpd
                .AutoSize = False
                .BackColor = UI.Defined.ColorRemarks
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleCenter
                .Visible = False
            End With
            With lblMiscPumpId
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
            With lblMiscOpPort
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
            With lblSpdSetting
                .BackColor = UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With

            With lblBrkRes
                .Parent = Me.gbxLink
                .BackColor = UI.Defined.ColorWarningMessage
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleCenter
                .Visible = False
            End With
            With lblDsw
                .BackColor = UI.Defined.ColorRemarks
                .BorderStyle = BorderStyle.FixedSingle
            End With

            ' Both speed item labels use the "normal" colour, with the ambient one using its False
            ' variant to tell the two apart.
            lblItemSpdMtr.ForeColor = UI.Defined.ColorNormal()
            lblItemSpdAmb.ForeColor = UI.Defined.ColorNormal(False)

            With lblItemLinkVoltMd
                ' The two link-voltage item labels use a smaller 7-point font and sit 2 pixels
                ' below the top of their value labels.
                .Font = New Drawing.Font(.Font.FontFamily, 7.0!)
                .Top = Me.lblLinkVoltMd.Top + 2
            End With
            With lblItemLinkVoltAmb
                .Font = New Drawing.Font(.Font.FontFamily, 7.0!)
                .Top = Me.lblLinkVoltAmb.Top + 2
            End With

            With pnlDsw
                .Parent = Me
                .Size = New Size(lblDsw.Width, lblDsw.Height)
                ' The panel's right edge meets gbxDsw's left edge, and the two share a bottom
                ' edge. With gbxDsw.Left = 700 and a panel width of 200, the panel's Left is 500.
                .Location = New Point(gbxDsw.Left - .Width, gbxDsw.Top + gbxDsw.Height - .Height)
                .Visible = False
            End With

            ' Both intervals must be set before the timers are started, or they run at the Timer
            ' default.
            tmrCycle.Interval = UI.Defined.CycleCommUpdated
            tmrMsg.Interval = UI.Defined.CycleMessageUpdated

            With gbxQuit
                .Parent = Me
                ' Moving the group box to negative coordinates its own size puts it fully off the
                ' form. btnQuit stays usable as the CancelButton without being seen.
                .Location = New Point(-.Width, -.Height)
                .Text = String.Empty
            End With
            With btnQuit
                .Parent = Me.gbxQuit
                ' With CausesValidation off, quitting does not run validation on the focused
                ' control. With TabStop off, the hidden button cannot receive focus by Tab.
                .CausesValidation = False
                .TabStop = False
                .Text = "&Quit"
            End With
        End With
    End Sub
#End Region

End Class

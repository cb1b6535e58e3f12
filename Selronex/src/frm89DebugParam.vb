' Shows a debug snapshot of eleven parameter blocks that are read through the shared _Stp object,
' each block in its own group box of labels. On load the form subscribes to each block's
' ReadProcCompleted event and builds its status strip. When the form is shown, and on each click
' of the update button, it blanks the labels and queues the eleven read commands. Each completion
' event goes to the CheckCommRead overload for that block's type, which passes the block to the
' matching UpdateMeasurementValue overload only while _IsValid is set and the read succeeded. On
' close it clears repeat flags on other data blocks, saves the form's settings, unsubscribes and
' disposes itself.
Imports Selronex.Stp
Imports Selronex.Stp.Defined

Public Class frm89DebugParam
    ''' <summary>
    ''' Gate for completion events: it is True only between BeginDialogProc and EndDialogProc, so a
    ''' read that completes before the first show or during teardown never writes to the labels.
    ''' </summary>
    Private _IsValid As Boolean
    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on tsbUpdate_Click attaches as soon as
    ''' Initialize assigns the button, which is created in code rather than in the designer.
    ''' </summary>
    Private WithEvents tsbUpdate As ToolStripButton

#Region " Form Event Procedure "

    Private Sub frmObj_Load(
        ByVal sender As Object,
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Load runs before Shown, so the event handlers and the status strip exist before the
        ' first batch of reads is queued.
        Initialize()

    End Sub

    Private Sub frmObj_Shown(
        ByVal sender As Object,
        ByVal e As System.EventArgs) _
        Handles MyBase.Shown

        ' The first batch of reads is issued here, once the form is visible.
        BeginDialogProc()

    End Sub

    Private Sub frmObj_FormClosed(
        ByVal sender As Object,
        ByVal e As System.Windows.Forms.FormClosedEventArgs) _
        Handles MyBase.FormClosed

        ' All teardown lives in EndDialogProc, including unsubscribing from the shared data events
        ' and disposing the form.
        EndDialogProc()

    End Sub

    Private Sub trbOpacity_Scroll(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        ' The slider runs from 25 to 100 and maps linearly to Opacity, so a value of 60 gives 60 /
        ' 100 = 0.6. It is wired with AddHandler rather than Handles because the TrackBar is a
        ' local created in InitializeStatusStrip.
        Opacity = Convert.ToDouble(CType(sender, TrackBar).Value) / 100.0R

    End Sub

    Private Sub tsbUpdate_Click(
        ByVal sender As Object,
        ByVal e As System.EventArgs) _
        Handles tsbUpdate.Click

        ' A manual refresh follows the same path as Shown: it blanks every label and queues all
        ' eleven reads again.
        BeginDialogProc()

    End Sub

#End Region

#Region " Read Command Event Procedure "

    ''' <summary>
    ''' Each ReadProcCompleted_ handler ignores sender and forwards the shared block from _Stp.Data.
    ''' The static type of that property selects which CheckCommRead overload runs.
    ''' </summary>
    Private Sub ReadProcCompleted_OptionFunc(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.OptionFunc)

    End Sub

    Private Sub ReadProcCompleted_DcsCtrlR(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.DcsCtrlR)

    End Sub

    Private Sub ReadProcCompleted_DcsPumpR(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.DcsPumpR)

    End Sub

    Private Sub ReadProcCompleted_SetPoint(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.SetPoint)

    End Sub

    Private Sub ReadProcCompleted_UserSettings(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.UserSettings)

    End Sub

    Private Sub ReadProcCompleted_SpeedSetPoint(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.SpeedSetPoint)

    End Sub

    Private Sub ReadProcCompleted_SpeedWithLimit(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.SpeedWithLimit)

    End Sub

    Private Sub ReadProcCompleted_TmsOption(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.TmsOption)

    End Sub

    Private Sub ReadProcCompleted_SecondSpeedOption(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.SecondSpeedOption)

    End Sub

    Private Sub ReadProcCompleted_RuntimeSpeed(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        CheckCommRead(_Stp.Data.RuntimeSpeed)

    End Sub

    Private Sub ReadProcCompleted_WarningSettings(
        ByVal sender As Object,
        ByVal e As System.EventArgs)

        ' The handler is named WarningSettings but reads the WarningSetting property, the same one
        ' it is subscribed to in InitializeEventHandler.
        CheckCommRead(_Stp.Data.WarningSetting)


    End Sub
#End Region

#Region " Initialize / Finalize "

    Private Sub Initialize()

        ' Keeps the gate closed until BeginDialogProc opens it on Shown.
        _IsValid = False
        ' Assigning the WithEvents field is what hooks tsbUpdate_Click.
        tsbUpdate = New ToolStripButton

        ' Must stay paired with InitializeEventHandler(False) in EndDialogProc. Otherwise the
        ' shared _Stp.Data objects keep delegates that point at this form after it is disposed.
        InitializeEventHandler(True)
        InitializeStatusStrip()

        FormBorderStyle = FormBorderStyle.FixedSingle
        ' Manual is needed for the Location taken from configuration on the next line to be
        ' honoured.
        StartPosition = FormStartPosition.Manual
        Location = _Config.Forms.Form(FormIndex.DebugParam).Location
        MaximizeBox = False
        ' Limits the maximized bounds to the current size at load time. MaximizeBox is also off.
        MaximizedBounds = New Rectangle(0, 0, Width, Height)
        MinimizeBox = True
        Text = Stp.Defined.FormItem.Title(FormIndex.DebugParam)

        ' Runs after the saved location is applied, so a position saved on a screen that is no
        ' longer present falls back to the centre of the primary screen.
        If (Not Stp.UI.Obj.CheckFormLocationOnScreen(Me)) Then

            Location = Stp.UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)

        End If

    End Sub

    ''' <summary>
    ''' True adds and False removes the same eleven event and method pairs. RemoveHandler only
    ''' detaches a delegate that matches the same event and method, so the two lists must be edited
    ''' together.
    ''' </summary>
    Private Sub InitializeEventHandler(
        ByVal IsAdded As Boolean)

        If (IsAdded) Then

            AddHandler _Stp.Data.OptionFunc.ReadProcCompleted, AddressOf ReadProcCompleted_OptionFunc
            AddHandler _Stp.Data.DcsCtrlR.ReadProcCompleted, AddressOf ReadProcCompleted_DcsCtrlR
            AddHandler _Stp.Data.DcsPumpR.ReadProcCompleted, AddressOf ReadProcCompleted_DcsPumpR
            AddHandler _Stp.Data.SetPoint.ReadProcCompleted, AddressOf ReadProcCompleted_SetPoint
            AddHandler _Stp.Data.UserSettings.ReadProcCompleted, AddressOf ReadProcCompleted_UserSettings
            AddHandler _Stp.Data.SpeedSetPoint.ReadProcCompleted, AddressOf ReadProcCompleted_SpeedSetPoint
            AddHandler _Stp.Data.SpeedWithLimit.ReadProcCompleted, AddressOf ReadProcCompleted_SpeedWithLimit
            AddHandler _Stp.Data.TmsOption.ReadProcCompleted, AddressOf ReadProcCompleted_TmsOption
            AddHandler _Stp.Data.SecondSpeedOption.ReadProcCompleted, AddressOf ReadProcCompleted_SecondSpeedOption
            AddHandler _Stp.Data.RuntimeSpeed.ReadProcCompleted, AddressOf ReadProcCompleted_RuntimeSpeed
            AddHandler _Stp.Data.WarningSetting.ReadProcCompleted, AddressOf ReadProcCompleted_WarningSettings

        Else

            RemoveHandler _Stp.Data.OptionFunc.ReadProcCompleted, AddressOf ReadProcCompleted_OptionFunc
            RemoveHandler _Stp.Data.DcsCtrlR.ReadProcCompleted, AddressOf ReadProcCompleted_DcsCtrlR
            RemoveHandler _Stp.Data.DcsPumpR.ReadProcCompleted, AddressOf ReadProcCompleted_DcsPumpR
            RemoveHandler _Stp.Data.SetPoint.ReadProcCompleted, AddressOf ReadProcCompleted_SetPoint
            RemoveHandler _Stp.Data.UserSettings.ReadProcCompleted, AddressOf ReadProcCompleted_UserSettings
            RemoveHandler _Stp.Data.SpeedSetPoint.ReadProcCompleted, AddressOf ReadProcCompleted_SpeedSetPoint
            RemoveHandler _Stp.Data.SpeedWithLimit.ReadProcCompleted, AddressOf ReadProcCompleted_SpeedWithLimit
            RemoveHandler _Stp.Data.TmsOption.ReadProcCompleted, AddressOf ReadProcCompleted_TmsOption
            RemoveHandler _Stp.Data.SecondSpeedOption.ReadProcCompleted, AddressOf ReadProcCompleted_SecondSpeedOption
            RemoveHandler _Stp.Data.RuntimeSpeed.ReadProcCompleted, AddressOf ReadProcCompleted_RuntimeSpeed
            RemoveHandler _Stp.Data.WarningSetting.ReadProcCompleted, AddressOf ReadProcCompleted_WarningSettings
        End If

    End Sub

    Private Sub InitializeStatusStrip()

        With tsbUpdate
            .BackColor = Color.Transparent
            .Image = My.Resources.icon_update
        End With

        ' Maximum and Minimum are set before Value, so the initial Value, taken from the current
        ' Opacity (1.0 gives 100), is checked against 25 to 100. An Opacity below 0.25 would fall
        ' outside that range. The minimum of 25 keeps the form from being made fully transparent.
        Dim trbOpacity As New TrackBar With {
            .BackColor = UI.Defined.ColorStatusStrip,
            .Maximum = 100, .Minimum = 25,
            .Orientation = Orientation.Horizontal,
            .TickStyle = TickStyle.None,
            .Value = Opacity * 100.0R,
            .Width = 50
        }
        AddHandler trbOpacity.Scroll, AddressOf trbOpacity_Scroll

        With stsInfo
            .Items.Clear()
            ' The spring label takes up the leftover width, which pushes the update button and the
            ' slider to the right end of the strip.
            .Items.AddRange(
                New ToolStripItem() {
                New ToolStripStatusLabel With {
                    .BackColor = Color.Transparent,
                    .Spring = True,
                    .Text = String.Empty
                },
                tsbUpdate,
                New ToolStripControlHost(trbOpacity) With {
                    .AutoToolTip = False,
                    .ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider
                }
            })

            ' AutoSize is turned off, so the strip keeps the size it has rather than fitting its
            ' items.
            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .SizingGrip = False
            .Text = String.Empty
        End With

    End Sub

    Private Sub BeginDialogProc()

        ' The gate is opened before the reads are queued, so their completions are displayed.
        _IsValid = True

        ' When _Stp.IsAborted is set, nothing is cleared or queued, although _IsValid has already
        ' been set to True.
        If (Not _Stp.IsAborted) Then

            ' Labels are only written when a read succeeds. Blanking every group first means a
            ' failed read shows empty fields instead of values from the previous refresh.
            For Each ctrl As Label In gbxSy.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbxA.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbxG.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbxD.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbxF.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbxH.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbx00010.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbx00011.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbx00014.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbx00016.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            For Each ctrl As Label In gbx70013.Controls

                If (TypeOf (ctrl) Is Label) Then

                    ctrl.Text = String.Empty

                End If

            Next

            ' One read is queued per block subscribed in InitializeEventHandler. Each result comes
            ' back through that block's ReadProcCompleted event, not through a return value.
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadOptionFunc, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadDcsCtrl, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadDcsPump, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadSetPoint, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadUserSettings, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadSpeedSetPoint, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadSpeedWithLimit, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadTmsOption, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadSecondSpeedOption, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadRuntimeSpeed, False)
            _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadWarningSetting, False)

        End If

    End Sub

    Private Sub EndDialogProc()

        ' The gate is closed first, so completions arriving during teardown are ignored by every
        ' CheckCommRead.
        _IsValid = False

        ' Clears IsReadRepeated on seven data blocks that this form neither subscribes to nor
        ' queues.
        With _Stp.Data
            .Measure.IsReadRepeated = False
            .Vibration.IsReadRepeated = False
            .MeasureD.IsReadRepeated = False
            .MotorTemp.IsReadRepeated = False
            .DpuRunningInfo.IsReadRepeated = False
            .ModFonct.IsReadRepeated = False
            .FailMessage.IsReadRepeated = False
        End With

        ' The settings are saved before Dispose, while the form's properties are still available.
        _Config.Forms.Form(FormIndex.DebugParam).SaveFormProperty(Me)

        ' Detaches from the shared data events so that they no longer call into this form.
        InitializeEventHandler(False)

        ' The form disposes itself from its own FormClosed handler, so an instance cannot be shown
        ' again after it closes.
        Dispose()

    End Sub

#End Region

#Region " Check Command Implement "

    ''' <summary>
    ''' All eleven overloads follow the same two checks. The overloads exist so that the
    ''' UpdateMeasurementValue overload for the exact block type is bound at compile time. When
    ''' IsReadSucceeded is False, the labels keep the blank text set by BeginDialogProc.
    ''' </summary>
    Private Sub CheckCommRead(
        ByVal Comm As Stp.Protocol.Char.OptionFunc)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
        ByVal Comm As Stp.Protocol.Char.DcsCtrlR)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
        ByVal Comm As Stp.Protocol.Char.DcsPumpR)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
        ByVal Comm As Stp.Protocol.Char.SetPoint)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
        ByVal Comm As Stp.Protocol.Char.UserSettings)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
         ByVal Comm As Stp.Protocol.Char.SpeedSetPoint)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    ''' <summary>
    ''' The N0 and N7 block types come from other namespaces than the Char types but follow the same
    ''' gate and success check.
    ''' </summary>
    Private Sub CheckCommRead(
         ByVal Comm As Stp.Protocol.N0.SpeedWithLimit)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
         ByVal Comm As Stp.Protocol.N0.TmsOption)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
         ByVal Comm As Stp.Protocol.N0.SecondSpeedOption)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
         ByVal Comm As Stp.Protocol.N0.RuntimeSpeed)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If

    End Sub

    Private Sub CheckCommRead(
         ByVal Comm As Stp.Protocol.N7.WarningSetting)

        If (_IsValid) Then

            If (Comm.IsReadSucceeded) Then

                UpdateMeasurementValue(Comm)

            End If
        End If


    End Sub

#End Region

#Region " Show Measurement Data to Control Function "

    ''' <summary>
    ''' Fills the Sy group. Option and port fields are shown through Hex, periods and settings
    ''' through Signed, and rates through SignedDivided with one decimal.
    ''' </summary>
    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.Char.OptionFunc)

        With Value
            lblSyOpPort.Text = .OperationPort.Hex
            lblSyOptTms.Text = .TmsOption.Hex
            lblSyOptInh.Text = .InhibitOption.Hex
            lblSyOptVent.Text = .VentValveOption.Hex
            lblSyVentTime.Text = .VentValvePeriod.Signed.ToString
            lblSyOptFan.Text = .CoolingFanOption.Hex
            lblSyOptDmg.Text = .SecondDamageFailureOption.Hex
            lblSy1stOpt.Text = .WarningFirstDamageOption.Hex
            lblSyOptRuntime.Text = .WarningPumpRuntimeOverOption.Hex
            lblSyRuntimeSet.Text = .WarningPumpRuntimeSetting.Signed.ToString
            lblSyOptImb.Text = .WarningImbalanceOption.Hex
            lblSyOptOverload.Text = .WarningPumpOverloadOption.Hex
            ' "F1" always prints one decimal place, so 12.5 shows as "12.5" and 3 shows as "3.0".
            lblSyCrntCeilRate.Text = .WarningCurrentCeilingRate.SignedDivided.ToString("F1")
            lblSySpdfloorRate.Text = .WarningSpeedFloorRate.SignedDivided.ToString("F1")
            lblSyTimeout.Text = .SerialCommTimeout.Signed.ToString
        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.Char.DcsCtrlR)

        With Value

            ' Hz uses the default ToString here, so unlike the F1 groups below, the number of
            ' decimal places depends on the value.
            lblASpdMax.Text = .RatingMaximumSpeed.Hz.ToString
            lblASpdSet.Text = .SpeedSetPoint.Hz.ToString
            lblAOpPort.Text = .OperationPort.Hex
            lblAOptTms.Text = .TmsOption.Hex
            lblAOptInh.Text = .InhibitOption.Hex
            lblAOptVent.Text = .VentValveOption.Hex

        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.Char.DcsPumpR)

        With Value
            ' Same layout as the A group, filled from the DcsPumpR block instead of DcsCtrlR.
            lblGSpdMax.Text = .RatingMaximumSpeed.Hz.ToString
            lblGSpdSet.Text = .SpeedSetPoint.Hz.ToString
            lblGOpPort.Text = .OperationPort.Hex
            lblGOptTms.Text = .TmsOption.Hex
            lblGOptInh.Text = .InhibitOption.Hex
            lblGOptVent.Text = .VentValveOption.Hex
        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.Char.SetPoint)

        With Value
            ' Both set points are shown as plain signed integers with no unit conversion.
            lblDSpdSet.Text = .Speed.Signed.ToString
            lblDTmsSet.Text = .Tms.Signed.ToString

        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.Char.UserSettings)

        With Value
            ' The vent field on this block is VentOption, whereas the other blocks use
            ' VentValveOption.
            lblFOpPort.Text = .OperationPort.Hex
            lblFOptTms.Text = .TmsOption.Hex
            lblFOptInh.Text = .InhibitOption.Hex
            lblFOptVent.Text = .VentOption.Hex
        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.Char.SpeedSetPoint)

        With Value
            lblHSpdSet.Text = .SetPoint.Signed.ToString
        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.N0.SpeedWithLimit)

        With Value
            ' Speeds in this group use F1, so 50 Hz shows as "50.0".
            lbl00010SpdSet.Text = .Setting.Hz.ToString("F1")
            lbl00010SpdMax.Text = .UpperLimit.Hz.ToString("F1")
            lbl00010SpdMin.Text = .LowerLimit.Hz.ToString("F1")
        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.N0.TmsOption)

        With Value
            ' Option.State is assigned directly as the label text, without going through Hex or
            ' Signed.
            lbl00011OptTms.Text = .Option.State
            lbl00011TmsSet.Text = .Setting.Signed.ToString
            lbl00011TmsMax.Text = .UpperLimit.Signed.ToString
            lbl00011TmsMin.Text = .LowerLimit.Signed.ToString
            lbl00011TmsRem.Text = .RemoteOutput.Hex
        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.N0.SecondSpeedOption)

        With Value
            lbl00014SpdSet.Text = .Setting.Hz.ToString("F1")
            lbl00014SpdOpt.Text = .Option.State
            ' Current is shown with F1 like the set speed, so the two values line up.
            lbl00014SpdCrnt.Text = .Current.Hz.ToString("F1")
        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.N0.RuntimeSpeed)

        With Value
            ' Shows the Eeprom speed next to Setting and its limits, all with one decimal.
            lbl00016SpdEep.Text = .Eeprom.Hz.ToString("F1")
            lbl00016SpdSet.Text = .Setting.Hz.ToString("F1")
            lbl00016SpdMax.Text = .UpperLimit.Hz.ToString("F1")
            lbl00016SpdMin.Text = .LowerLimit.Hz.ToString("F1")
        End With

    End Sub

    Private Sub UpdateMeasurementValue(
        ByVal Value As Stp.Protocol.N7.WarningSetting)

        With Value
            ' Only this field appends ToString after Hex. Every other Hex field is assigned
            ' directly.
            lblN7OptDmg.Text = .DamageLimitFailureOption.Hex.ToString
            lblN7RuntimeSet.Text = .PumpRuntimeSetting.Signed.ToString
            lblN7CrntCeilRate.Text = .CurrentCeilingRate.SignedDivided.ToString("F1")
            lblN7CrntCeilTime.Text = .CurrentContinuousTime.Signed.ToString
            lblN7SpdfloorRate.Text = .SpeedFloorRate.SignedDivided.ToString("F1")
            lblN7SpdfloorTime.Text = .SpeedContinuousTime.Signed.ToString
            ' The two warning function words are shown as hex, the same as the option fields.
            lblN7Warn0.Text = .WarningFunction0.Hex
            lblN7Warn1.Text = .WarningFunction1.Hex
        End With

    End Sub

#End Region

End Class

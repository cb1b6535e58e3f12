' Sets up the measurement form: its window, labels, side panels, timers and status strip, the
' per-gauge drawing settings in _DrwConf, and the painted scales. InitializeThreshold fills each
' _DrwConf entry with built-in defaults. When threshold data has been read, it replaces them with
' device values. InitializeScale then draws the scale images from those entries, so it must run
' after InitializeThreshold. ShowSample runs fixed reply strings through the same parse,
' threshold, scale and indication steps. _IsServiceMode decides whether the cycle indicator, init
' button, opacity slider and saved opacity appear.
Imports Selronex.Stp
Imports Selronex.Stp.Protocol

Partial Public Class frm89Measure
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets form, label, panel, timer and button properties in code rather than the designer. The
    ''' dependent values (frm89Main.Icon, _Config.Forms.Form(9)) must already exist when this runs.
    ''' </summary>
    Private Sub InitializeObject()
        ' form
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        StartPosition = FormStartPosition.Manual
        Size = New Size(750, 550)
        ' Enter and Esc both press btnQuit, even though the button is moved out of view further
        ' down.
        AcceptButton = btnQuit
        CancelButton = btnQuit
        Font = UI.Defined.Font(9)
        Icon = frm89Main.Icon
        MaximizeBox = False
        ' With MaximizeBox off and a fixed border, this pins any maximized size to the form's own
        ' 750x550.
        MaximizedBounds = New Rectangle(0, 0, Size.Width, Size.Height)
        MinimizeBox = True
        Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.MeasUser)

        ' it not take effect on Windows XP
        Location = _Config.Forms.Form(9).Location
        ' If the saved location is not on any screen, the form is centred on the primary screen so
        ' it cannot open out of reach.
        If Not UI.Obj.CheckFormLocationOnScreen(Me) Then Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        ' The saved opacity applies only in service mode; otherwise the form keeps its default
        ' opacity.
        If _IsServiceMode Then Opacity = _Config.Forms.Form(9).Opacity

        ' side panels
        With pnlWarnList
            ' The warning and failure panels are children of the form at fixed points and stay
            ' hidden until other code shows them.
            .Parent = Me
            .Location = New Point(165, 65)
            .Visible = False
        End With
        With pnlFailList
            .Parent = Me
            .Location = New Point(360, 65)
            .Visible = False
        End With

        ' labels
        With lblOpMode
            ' These status labels start blank on the default background, so nothing shows until
            ' the first update writes them.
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

        ' side panels
        With lblWarnList
            ' Each list label sits at the panel's top-left corner and carries the panel's text.
            .Parent = pnlWarnList
            .BackColor = UI.Defined.ColorRemarks
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, 0)
            .Text = String.Empty
        End With
        With lblFailList
            .Parent = pnlFailList
            .BackColor = UI.Defined.ColorRemarks
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, 0)
            .Text = String.Empty
        End With

        ' Lives inside the speed group box and stays hidden until other code makes it visible.
        With lbl2ndSpdActive
            .Parent = gbxSpd
            .BackColor = UI.Defined.ColorRemarks
            .BorderStyle = BorderStyle.FixedSingle
            .TextAlign = ContentAlignment.MiddleCenter
            .Visible = False
        End With
        With lblRatioSpd
            .Parent = gbxSpd
            .AutoSize = False
            .BackColor = Color.FloralWhite
            .BorderStyle = BorderStyle.FixedSingle
            ' Starts the ratio as zero formatted as a percentage with one decimal; the exact text
            ' follows the current culture. The fixed width of 50 keeps the label from resizing as
            ' the value changes.
            .Text = CInt(0).ToString("P1")
            .TextAlign = ContentAlignment.MiddleCenter
            .Width = 50
        End With
        With lblRatioCrnt
            .Parent = gbxLink
            .AutoSize = False
            .BackColor = Color.FloralWhite
            .BorderStyle = BorderStyle.FixedSingle
            .Text = CInt(0).ToString("P1")
            .TextAlign = ContentAlignment.MiddleCenter
            .Width = 50
        End With

        ' timer
        tmrCycle.Interval = UI.Defined.CycleCommUpdated
        tmrMsg.Interval = UI.Defined.CycleMessageUpdated

        ' group box
        With gbxQuit
            .Parent = Me
            ' Negative width and height put the group box wholly outside the client area. btnQuit
            ' inside it stays invisible but can still be reached through AcceptButton and
            ' CancelButton.
            .Location = New Point(-.Width, -.Height) ' move out the sight
            .Text = String.Empty
        End With

        ' buttons
        With btnQuit
            .Parent = gbxQuit
            ' Quitting does not trigger validation of the focused control, and Tab never lands on
            ' the hidden button.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With
    End Sub


    ''' <summary>
    ''' Builds the status strip from left to right: cycle icon, progress bar, message, a spring pad,
    ''' count, file, a spacer, the logging drop-down, the init button and the opacity slider.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        ' 1st: left
        ' 2nd: from left to right
        ' 3rd: right
        With tspbProg
            .AutoToolTip = False
            ' The progress bar counts one step per element of _Crnt.Initialized and starts hidden
            ' at zero.
            .Maximum = _Crnt.Initialized.Length
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With
        With tsslCycle
            .AutoSize = False
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = Stp.Defined.FormItem.ToolTipTextCycle
            .Width = 12
            ' The cycle indicator is a fixed 12-pixel icon that only service mode shows.
            .Visible = _IsServiceMode
        End With
        With tsslMsg
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = String.Empty
        End With
        With tsslCnt
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = String.Empty
        End With
        With tsslFile
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = String.Empty
        End With

        ' The four logging menu items are created here and wired to the tsmiLog handlers before
        ' they are placed in tsddbLog.
        Dim migStart As New ToolStripMenuItem
        With migStart
            .AutoToolTip = False
            .BackColor = Color.Transparent
            ' Start is offered unless _Stp is aborted. Stop starts disabled, so the Click handlers
            ' must switch the two items' Enabled states as logging starts and stops.
            .Enabled = Not _Stp.IsAborted
            .Image = My.Resources.icon_log_start
            .Text = "Start"
            AddHandler .Click, New EventHandler(AddressOf tsmiLogStart_Click)
        End With

        Dim migStop As New ToolStripMenuItem
        With migStop
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Enabled = False
            .Image = My.Resources.icon_log_stop
            .Text = "Stop"
            AddHandler .Click, New EventHandler(AddressOf tsmiLogStop_Click)
        End With

        Dim migFolder As New ToolStripMenuItem
        With migFolder
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Image = My.Resources.icon_folder
            .Text = "Folder Open"
            AddHandler .Click, New EventHandler(AddressOf tsmiLogFolder_Click)
        End With

        Dim migConfig As New ToolStripMenuItem
        With migConfig
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Image = My.Resources.icon_config
            .Text = "Config..."
            AddHandler .Click, New EventHandler(AddressOf tsmiLogConf_Click)
        End With

        With tsddbLog
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = "&Logging"
            With .DropDownItems
                ' Clearing first means a repeated call replaces the drop-down items instead of
                ' appending duplicates.
                .Clear()
                .AddRange(New ToolStripMenuItem() {migStart, migStop, migFolder, migConfig})
            End With
        End With

        With tsbInit
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Image = My.Resources.icon_update
            .ToolTipText = "Initialization"
            .Visible = _IsServiceMode
        End With

        With stsInfo
            ' Spring makes this empty label take up all spare width, pushing the items after it to
            ' the right edge.
            Dim tsslPad As New ToolStripStatusLabel()
            With tsslPad
                .AutoToolTip = False
                .BackColor = Color.Transparent
                .Spring = True
                .Text = String.Empty
            End With

            ' A fixed 10-pixel blank gap between the file label and the logging drop-down.
            Dim tsslAlign As New ToolStripStatusLabel()
            With tsslAlign
                .AutoSize = False
                .AutoToolTip = False
                .BackColor = Color.Transparent
                .Text = String.Empty
                .Width = 10
            End With

            Dim tb As New TrackBar()
            With tb
                ' The slider maps opacity 0.25 to 1.0 onto 25 to 100.
                .Maximum = 100
                .Minimum = 25
                .Orientation = Orientation.Horizontal
                .TickStyle = TickStyle.None
                ' For example, Opacity 0.8 gives 80. TrackBar rejects a value outside 25..100, so
                ' Opacity must be at least 0.25 when this runs.
                .Value = Convert.ToInt32(Opacity * 100.0)
                .Width = 50
                AddHandler .Scroll, New EventHandler(AddressOf trbOpacity_Scroll)
            End With

            ' A TrackBar is not a ToolStripItem, so it is wrapped in a ToolStripControlHost to sit
            ' on the strip. It is shown only in service mode.
            Dim tscb As New ToolStripControlHost(tb)
            With tscb
                .AutoToolTip = False
                .ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider
                .Visible = _IsServiceMode
            End With

            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty
            With .Items
                .Clear()
                ' The slider host must stay the last item, because ShowSample hides it by taking
                ' the last index.
                .AddRange(New ToolStripItem() {tsslCycle, tspbProg, tsslMsg, tsslPad, tsslCnt, tsslFile, tsslAlign, tsddbLog, tsbInit, tscb})
            End With
        End With
    End Sub

    ''' <summary>
    ''' Every _DrwConf entry first gets built-in scale and threshold defaults. Where
    ''' Threshold.ReadCommData is non-empty, device values replace them. RunInfo is used only to
    ''' size the current scales for entries 10 to 19.
    ''' </summary>
    Private Sub InitializeThreshold(ByVal Threshold As Stp.Protocol.N1.Threshold89, _
                                   ByVal RunInfo As Stp.Protocol.N1.RunInfo89)
        ' Reused as a working scale maximum for three groups: speed, vibration (7 to 9) and
        ' current (10 to 19).
        Dim DimScaleMaximum As Double = 0.0

        ' index 25
        With _DrwConf(25)
            ' Entry 25 has no scale fields set. Its upper limits are large enough that almost any
            ' reading stays normal.
            .ColorNormal = UI.Defined.ColorDefaultBack
            ' A lower limit of -0.01 means a reading of 0 or more never falls below it, so only
            ' the upper limits matter for this entry.
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 6000000.0
            .ThresholdUpperFailure = Convert.ToDouble(Integer.MaxValue)
        End With

        ' index 00
        With _DrwConf(0)
            ' Speed gauge: the defaults are a 0 to 700 scale with warning at 650 and failure at
            ' 683, used until threshold data is read.
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMaximum = 700
            .ScaleMinimum = 0.0
            .ScaleSmallDivided = 50
            .ScaleLargeDivided = 100

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 650
            .ThresholdUpperFailure = 683

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' Rounds the rated maximum speed to a multiple of ScaleSmallDivided;
                ' Convert.ToInt32 rounds to nearest, ties to even. For example, 660 Hz gives (660
                ' + 25) / 50 = 13.7, which rounds to 14, so the maximum is 700.
                DimScaleMaximum = Convert.ToInt32((Threshold.RatingSpeedMaximum.Hz + (.ScaleSmallDivided / 2)) / .ScaleSmallDivided) * .ScaleSmallDivided
                .ScaleMaximum = DimScaleMaximum
                .ThresholdUpperWarning = Threshold.Overspeed1Threshold.SignedDivided
                .ThresholdUpperFailure = Threshold.Overspeed2Threshold.SignedDivided
            End If
        End With

        ' index 01
        With _DrwConf(1)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = 0.0
            .ScaleMaximum = 70
            .ScaleSmallDivided = 10
            .ScaleLargeDivided = 50

            ' Unlike the other gauges, voltage has real lower limits. The failure bound (30) sits
            ' below the warning bound (45), so readings fall into warning before failure.
            .ThresholdLowerFailure = 30
            .ThresholdLowerWarning = 45
            .ThresholdUpperWarning = 60
            .ThresholdUpperFailure = 63

            ' The device's under-voltage and power-fail settings become the lower failure and
            ' warning bounds. The over-voltage reset and set values become the upper warning and
            ' failure bounds.
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdLowerFailure = Threshold.UnderVoltageSet.SignedDivided
                .ThresholdLowerWarning = Threshold.PowerFailSet.SignedDivided

                .ThresholdUpperWarning = Threshold.OverVoltageReset.SignedDivided
                .ThresholdUpperFailure = Threshold.OverVoltageSet.SignedDivided
            End If
        End With

        ' index 02
        With _DrwConf(2)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = 0.0
            .ScaleMaximum = 25
            .ScaleSmallDivided = 1
            .ScaleLargeDivided = 5

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            ' Current and power have no device override; their warning and failure limits are
            ' equal, so they only change through these defaults.
            .ThresholdUpperWarning = 100
            .ThresholdUpperFailure = 100
        End With

        ' index 03
        With _DrwConf(3)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = 0.0
            .ScaleMaximum = 1000
            .ScaleSmallDivided = 100
            .ScaleLargeDivided = 500

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 1000
            .ThresholdUpperFailure = 1000
        End With

        ' index 04
        With _DrwConf(4)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = -20.0
            .ScaleMaximum = 120
            .ScaleSmallDivided = 10
            .ScaleLargeDivided = 50

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 110
            .ThresholdUpperFailure = 120

            ' Each temperature gauge takes its reset value as the warning bound and its set value
            ' as the failure bound.
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.MotorOverheatReset.SignedDivided
                .ThresholdUpperFailure = Threshold.MotorOverheatSet.SignedDivided
            End If
        End With

        ' index 05
        With _DrwConf(5)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = -20.0
            .ScaleMaximum = 120
            .ScaleSmallDivided = 10
            .ScaleLargeDivided = 50

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 70
            .ThresholdUpperFailure = 75

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.CtrlOverheatReset.SignedDivided
                .ThresholdUpperFailure = Threshold.CtrlOverheatSet.SignedDivided
            End If
        End With

        ' index 06
        With _DrwConf(6)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = -20.0
            .ScaleMaximum = 120
            .ScaleSmallDivided = 10
            .ScaleLargeDivided = 50

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 90
            .ThresholdUpperFailure = 95

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.BaseOverheatReset.SignedDivided
                .ThresholdUpperFailure = Threshold.BaseOverheatSet.SignedDivided
            End If
        End With

        ' index 07
        DimScaleMaximum = 210
        ' The vibration scale defaults to 210 and is recomputed only when threshold data exists.
        ' All three vibration gauges then share one maximum.
        If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
            ' select max value
            Dim dimUnbryS As Double = Threshold.DisturbanceThreshold(0).UnsignedDivided
            Dim dimUnbryC As Double = Threshold.DisturbanceThreshold(2).UnsignedDivided
            Dim dimUnbryA As Double = Threshold.DisturbanceThreshold(4).UnsignedDivided
            Dim dimUnbry() As Double = {dimUnbryS, dimUnbryC, dimUnbryA}
            Array.Sort(dimUnbry)

            ' After sorting, the last element is the largest of disturbance thresholds 0, 2 and 4.
            ' For example, values 100, 80 and 90 give 100 * 2 + 10 = 210, the same as the default.
            DimScaleMaximum = (dimUnbry(dimUnbry.Length - 1) * 2) + 10
        End If

        With _DrwConf(7)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = 0.0
            .ScaleMaximum = DimScaleMaximum
            .ScaleSmallDivided = 10
            .ScaleLargeDivided = 50

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 160.05
            .ThresholdUpperFailure = 200

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' The vibration gauges use doubled thresholds. Imbalance 80 gives a warning bound
                ' of 160.05 and disturbance 100 gives a failure bound of 200, matching the
                ' defaults. Gauges 7, 8 and 9 pair imbalance 0, 1, 2 with disturbance 0, 2, 4.
                .ThresholdUpperWarning = (Threshold.ImbalanceThreshold(0).UnsignedDivided * 2) + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(0).UnsignedDivided * 2
            End If
        End With

        ' index 08
        With _DrwConf(8)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = 0.0
            .ScaleMaximum = DimScaleMaximum
            .ScaleSmallDivided = 10
            .ScaleLargeDivided = 50

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 160.05
            .ThresholdUpperFailure = 200

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = (Threshold.ImbalanceThreshold(1).UnsignedDivided * 2) + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(2).UnsignedDivided * 2
            End If
        End With

        ' index 09
        With _DrwConf(9)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = 0.0
            .ScaleMaximum = DimScaleMaximum
            .ScaleSmallDivided = 10
            .ScaleLargeDivided = 50

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 160.05
            .ThresholdUpperFailure = 200

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = (Threshold.ImbalanceThreshold(2).UnsignedDivided * 2) + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(4).UnsignedDivided * 2
            End If
        End With

        ' index 10..17
        DimScaleMaximum = 3
        ' The current scale defaults to 3 and uses AmbScaleCurrent only when run info has been
        ' received and the raw value is positive, so a zero value never gives a zero-width scale.
        If Not String.IsNullOrEmpty(RunInfo.ReadReceived) AndAlso RunInfo.AmbScaleCurrent.Unsigned > 0 Then DimScaleMaximum = RunInfo.AmbScaleCurrent.UnsignedDivided

        With _DrwConf(10)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = 0.0
            .ScaleMaximum = DimScaleMaximum
            .ScaleSmallDivided = 0.5
            .ScaleLargeDivided = 1

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 1.8
            ' Failure is tied to the top of the scale, so only a reading at or beyond the scale
            ' maximum counts as failure.
            .ThresholdUpperFailure = .ScaleMaximum

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.AmbOverCurrentRadial.UnsignedDivided
            End If
        End With
        ' Entries 11 to 17 get the same settings as entry 10; the radial over-current warning set
        ' just above applies to all eight.
        _DrwConf(11) = _DrwConf(10)
        _DrwConf(12) = _DrwConf(10)
        _DrwConf(13) = _DrwConf(10)
        _DrwConf(14) = _DrwConf(10)
        _DrwConf(15) = _DrwConf(10)
        _DrwConf(16) = _DrwConf(10)
        _DrwConf(17) = _DrwConf(10)

        ' axial x
        With _DrwConf(18)
            .ColorNormal = UI.Defined.ColorNormal(True)
            .ScaleOffset = 5
            .ScaleMinimum = 0.0
            ' The axial entries share the current scale maximum but take their warning from
            ' AmbOverCurrentAxial instead of the radial value.
            .ScaleMaximum = DimScaleMaximum
            .ScaleSmallDivided = 0.5
            .ScaleLargeDivided = 1

            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 1.8
            .ThresholdUpperFailure = .ScaleMaximum

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.AmbOverCurrentAxial.UnsignedDivided
            End If
        End With
        ' Entry 19 gets the same settings as entry 18.
        _DrwConf(19) = _DrwConf(18)

        ' index 20..24
        With _DrwConf(20)
            ' Entries 20 to 24 have no scale fields set and use undoubled thresholds: imbalance +
            ' 0.05 for warning and the disturbance value for failure, 80.05 and 100 by default.
            .ColorNormal = UI.Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' Entries 20 to 24 use disturbance indices 0 to 4 in turn, while imbalance goes 0,
                ' 0, 1, 1, 2.
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(0).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(0).UnsignedDivided
            End If
        End With

        With _DrwConf(21)
            .ColorNormal = UI.Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(0).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(1).UnsignedDivided
            End If
        End With

        With _DrwConf(22)
            .ColorNormal = UI.Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(1).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(2).UnsignedDivided
            End If
        End With

        With _DrwConf(23)
            .ColorNormal = UI.Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(1).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(3).UnsignedDivided
            End If
        End With

        With _DrwConf(24)
            .ColorNormal = UI.Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(2).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(4).UnsignedDivided
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws the scale images for pictures 0 to 10 from the matching _DrwConf entries, so
    ''' InitializeThreshold must have run first. The last argument differs per gauge and is passed
    ''' as given.
    ''' </summary>
    Private Sub InitializeScale()

        ' scale
        Dim i As Integer = 0

        i = 0 ' drive speed
        ' Speed is the only scale drawn by DrawScaleSpeed; the rest use the horizontal drawer.
        DrawScaleSpeed(_picScale(i), _DrwConf(i), True)
        i = 1 ' motor voltage
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), True)

        i = 2 ' motor current
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), True)
        i = 3 ' motor power
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), True)

        i = 4 ' motor temp x
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), False)
        i = 5 ' ctrl temp x
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), False)
        i = 6 ' base temp x
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), True)

        i = 7 ' vibration x
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), False)
        i = 8 ' vibration y
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), False)
        i = 9 ' vibration z
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), True)

        i = 10 ' radial x
        DrawScaleHorizontal(_picScale(i), _DrwConf(i), True)
    End Sub


    ''' <summary>
    ''' Fills the form with fixed sample replies through the normal parse path: thresholds first,
    ''' then scales, pump status and run info. The toolstrip is adjusted to match the mode.
    ''' </summary>
    Private Sub ShowSample()
        ' Clears the status message before the sample values are shown.
        UpdateMessage(Nothing, False)

        ' pin toolstrip
        tsbInit.Enabled = True
        tsddbLog.Text = "Logging"
        ' Outside service mode, the cycle icon, init button and opacity slider are hidden, even if
        ' something made them visible earlier.
        If Not _IsServiceMode Then
            tsslCycle.Visible = False
            tsbInit.Visible = False
            ' Relies on the opacity slider host being the last status strip item, as built in
            ' InitializeStatusStrip.
            stsInfo.Items(stsInfo.Items.Count - 1).Visible = False ' slider
        End If

        Dim DimStr As String = String.Empty
        ' A fixed threshold reply. It is loaded before InitializeThreshold, so that method works
        ' from it; device values are used only if Threshold.ReadCommData is non-empty afterwards.
        DimStr = " 10105006400640064006400640050005000500018001817C00BE000B400B400B401C201F402760258012C015E0078006E004B0046005F005A19641AAE00000000002D003C"
        _Crnt.Threshold.SetReadReceived(DimStr, False)
        ' RunInfo has not been loaded from the sample yet, so the current scale for entries 10 to
        ' 19 comes from whatever RunInfo holds at this point.
        InitializeThreshold(_Crnt.Threshold, _Crnt.RunInfo)
        InitializeScale()

        ' A fixed pump status reply, parsed and then passed to UpdateIndication once the scales
        ' exist.
        DimStr = " m040000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        _Crnt.PumpSt.SetReadReceived(DimStr, False)
        UpdateIndication(_Crnt.PumpSt)

        ' sample
        DimStr = " 1010403E803E80BB807FF0FA07FFF05A00007000003DF03FF0000000800100018FFF80168FE8001D802280028010000E800B801C0000000001F101D001E781D882D6827C82B5829F80B7816A025FD003400000000304500008B040000000000000000000017BF0009020D002A000D000C000C00210027002000140000000000000000000000000000000000000000000000000000000000060000000D0000050D0001D77F0000000617C017C000020001000000000000FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        DimStr = " 1010403E803E80BB807FF0FA07FFF05A00007000003DF03FF0000000800100018FFF80168FE8001D802280028010000E800B801C0000000001F101D001E781D882D6827C82B5829F80B7816A025FD003400000000304500008B040000000000000000000017BF0009020D002A000D000C000C0021002700200014000000000000000000000000000000000000000000000000000000010464000208C80000050D0001D77F0000000617C017C000020001000000000000FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"

        ' Run info is loaded last, after thresholds and scales are in place, and UpdateIndication
        ' then shows its values.
        _Crnt.RunInfo.SetReadReceived(DimStr, False)
        UpdateIndication(_Crnt.RunInfo)
    End Sub

End Class

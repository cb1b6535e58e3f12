' Builds the form's bottom status strip and fills the chart drawing settings kept in _DrwConf, one
' entry per Values.ValuesType. InitializeStatusStrip puts the cycle icon, a progress bar, the text
' labels, the Logging and Option drop-down menus and an opacity slider on stsInfo, and wires each
' menu item to its click handler. InitializeThreshold gives each measured quantity a scale range,
' tick spacing, warning and failure limits, and a colour. It starts from hard-coded defaults and
' replaces them with values from a Threshold89 or RunInfo89 record only when that record's
' ReadCommData is non-empty. Several entries are then assigned from an entry configured just
' before them.
Option Strict On
Option Explicit On

Imports System.Windows.Forms.DataVisualization.Charting
Imports Selronex.Stp.IntUnit
Imports Selronex.Stp.Item
Imports Selronex.Stp.UI

Partial Public Class frm89MeasureServ
    Inherits Form

#Region ""

    ''' <summary>
    ''' Builds every status strip item from scratch, clearing each item collection before refilling
    ''' it. The enabled state of the operation commands reflects _Stp.IsAborted at the moment this
    ''' runs.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        Dim itm As ToolStripItem

        'tspbProg
        With tspbProg
            ' The progress bar counts one step per element of _Crnt.Initialized, from 0 up to that
            ' length. It stays hidden until something else shows it.
            .Maximum = _Crnt.Initialized.Length
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With
        'tsslCycle
        With tsslCycle
            ' With AutoSize off, the label keeps the fixed 12-pixel width set below, which is just
            ' room for the unscaled state icon, since its text is empty.
            .AutoSize = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = Stp.Defined.FormItem.ToolTipTextCycle
            .Width = 12
        End With
        'tsslMsg
        'tsslCnt
        'tsslFile
        tsslMsg.Text = String.Empty
        tsslCnt.Text = String.Empty
        tsslFile.Text = String.Empty

        'tsddbLog
        With tsddbLog
            ' Start is enabled only when _Stp is not aborted. Stop starts out disabled and is not
            ' enabled anywhere in this file.
            Dim tsmi01 As New ToolStripMenuItem With {
                .Enabled = Not _Stp.IsAborted,
                .Image = My.Resources.icon_log_start,
                .Text = "Start"}
            AddHandler tsmi01.Click, AddressOf tsmiLogStart_Click
            Dim tsmi02 As New ToolStripMenuItem With {
                .Enabled = False,
                .Image = My.Resources.icon_log_stop,
                .Text = "Stop"}
            AddHandler tsmi02.Click, AddressOf tsmiLogStop_Click
            Dim tsmi03 As New ToolStripMenuItem With {
                .Image = My.Resources.icon_folder,
                .Text = "Folder Open"}
            AddHandler tsmi03.Click, AddressOf tsmiLogFolder_Click
            Dim tsmi04 As New ToolStripMenuItem With {
                .Image = My.Resources.icon_config,
                .Text = "Config..."}
            AddHandler tsmi04.Click, AddressOf tsmiLogConf_Click

            ' The ampersand makes L the mnemonic key for this drop-down.
            .Text = "&Logging"
            With .DropDownItems
                .Clear()
                .AddRange(New ToolStripItem() {tsmi01, tsmi02, tsmi03, tsmi04})
            End With
            ' Tooltips and back colour are set per item after AddRange, so every entry, whether
            ' built here or not, gets the strip colour.
            For Each itm In .DropDownItems
                itm.AutoToolTip = False
                itm.BackColor = Defined.ColorStatusStrip
            Next
        End With
        'tsddbOpt
        With tsddbOpt
            ' Each Option command below follows the same rule: enabled only when _Stp is not
            ' aborted. The angle toggle at the end is the exception and is always enabled.
            Dim tsmi01 As New ToolStripMenuItem With {
                .Enabled = Not _Stp.IsAborted,
                .Text = "Initialization"}
            AddHandler tsmi01.Click, AddressOf tsmiOptInit_Click
            Dim tsmi02 As New ToolStripMenuItem
            With tsmi02
                Dim tsmi021 As New ToolStripMenuItem With {
                    .Enabled = Not _Stp.IsAborted,
                    .Image = My.Resources.icon_f2,
                    .Text = "Start"}
                AddHandler tsmi021.Click, AddressOf tsmiOptPumpStart_Click
                Dim tsmi022 As New ToolStripMenuItem With {
                    .Enabled = Not _Stp.IsAborted,
                    .Image = My.Resources.icon_f3,
                    .Text = "Stop"}
                AddHandler tsmi022.Click, AddressOf tsmiOptPumpStop_Click
                Dim tsmi023 As New ToolStripMenuItem With {
                    .Enabled = Not _Stp.IsAborted,
                    .Image = My.Resources.icon_f4,
                    .Text = "Reset"}
                AddHandler tsmi023.Click, AddressOf tsmiOptPumpReset_Click

                .Text = "Pump Operation Command"
                With .DropDownItems
                    .Clear()
                    .AddRange(New ToolStripItem() {tsmi021, tsmi022, tsmi023})
                End With
                For Each itm In .DropDownItems
                    itm.AutoToolTip = False
                    itm.BackColor = Defined.ColorStatusStrip
                Next
            End With
            Dim tsmi03 As New ToolStripMenuItem
            With tsmi03
                Dim tsmi031 As New ToolStripMenuItem With {
                    .Enabled = Not _Stp.IsAborted,
                    .Image = My.Resources.icon_f5,
                    .Text = "X2 REMOTE"}
                AddHandler tsmi031.Click, AddressOf tsmiOptPortIo_Click
                Dim tsmi032 As New ToolStripMenuItem With {
                    .Enabled = Not _Stp.IsAborted,
                    .Image = My.Resources.icon_f6,
                    .Text = "X3 COM"}
                AddHandler tsmi032.Click, AddressOf tsmiOptPortCom_Click
                Dim tsmi033 As New ToolStripMenuItem With {
                    .Enabled = Not _Stp.IsAborted,
                    .Image = My.Resources.icon_f7,
                    .Text = "X5 STP-LINK"}
                AddHandler tsmi033.Click, AddressOf tsmiOptPortStpLink_Click

                .Text = "Operation Port Selection"
                With .DropDownItems
                    .Clear()
                    .AddRange(New ToolStripItem() {tsmi031, tsmi032, tsmi033})
                End With
                For Each itm In .DropDownItems
                    itm.AutoToolTip = False
                    itm.BackColor = Defined.ColorStatusStrip
                Next
            End With
            Dim tsmi04 As New ToolStripMenuItem
            With tsmi04
                Dim tsmi041 As New ToolStripMenuItem With {
                    .Enabled = Not _Stp.IsAborted,
                    .Image = My.Resources.icon_f9,
                    .Text = "Select"}
                AddHandler tsmi041.Click, AddressOf tsmiOpt2ndSpdSel_Click
                Dim tsmi042 As New ToolStripMenuItem With {
                    .Enabled = Not _Stp.IsAborted,
                    .Image = My.Resources.icon_f10,
                    .Text = "Not Selected"}
                AddHandler tsmi042.Click, AddressOf tsmiOpt2ndSpdNotSel_Click

                .Text = "Second Speed Selection"
                With .DropDownItems
                    .Clear()
                    .AddRange(New ToolStripItem() {tsmi041, tsmi042})
                End With
                For Each itm In .DropDownItems
                    itm.AutoToolTip = False
                    itm.BackColor = Defined.ColorStatusStrip
                Next
            End With
            Dim tsmi05 As New ToolStripMenuItem With {
                .Checked = False,
                .Text = "Angle With 360 deg"}
            AddHandler tsmi05.Click, AddressOf tsmiOptAngle_Click

            .Text = "&Option"
            With .DropDownItems
                .Clear()
                ' The two separators are new ToolStripSeparator objects. They split the
                ' initialization command, the three command submenus and the 360-degree angle
                ' toggle into groups, and the loop below colours them too.
                .AddRange(New ToolStripItem() {tsmi01, New ToolStripSeparator, tsmi02, tsmi03, tsmi04, New ToolStripSeparator, tsmi05})
            End With
            For Each itm In .DropDownItems
                itm.AutoToolTip = False
                itm.BackColor = Defined.ColorStatusStrip
            Next
        End With

        'stsInfo
        With stsInfo
            Dim tssl01 As New ToolStripStatusLabel With {
                .Spring = True,
                .Text = String.Empty}
            Dim tssl02 As New ToolStripStatusLabel With {
                .Text = String.Empty,
                .Width = 10}
            ' The initializer sets Maximum and Minimum before Value, so the form opacity, scaled
            ' to percent, lands inside 25 to 100. For example, an Opacity of 0.9 gives 90. A
            ' TrackBar throws if Value falls outside its range, so the form's Opacity must be at
            ' least 0.25 when this runs.
            Dim trb01 As New TrackBar With {
                .Maximum = 100,
                .Minimum = 25,
                .Orientation = Orientation.Horizontal,
                .TickStyle = TickStyle.None,
                .Value = Convert.ToInt32(Me.Opacity * 100.0R),
                .Width = 50}
            AddHandler trb01.Scroll, AddressOf trbOpacity_Scroll
            ' A TrackBar is a Control, not a ToolStripItem, so it has to be wrapped in a host item
            ' before the status strip can hold it.
            Dim tsch01 As New ToolStripControlHost(trb01)
            tsch01.ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider

            ' With AutoSize off, the strip keeps the size set in the designer instead of resizing
            ' to its items.
            .AutoSize = False
            .BackColor = Defined.ColorStatusStrip
            .Font = Defined.Font(8.0!)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty
            With .Items
                .Clear()
                ' The order here is the left-to-right layout. tssl01 has Spring set, so it takes
                ' up the spare width and pushes the count, file, spacer, menus and slider to the
                ' right edge.
                .AddRange(New ToolStripItem() {tsslCycle, tspbProg, tsslMsg, tssl01, tsslCnt, tsslFile, tssl02, tsddbLog, tsddbOpt, tsch01})
            End With
            ' Applies the same tooltip and colour rule to the top-level items, including the
            ' labels and progress bar created elsewhere.
            For Each itm In .Items
                itm.AutoToolTip = False
                itm.BackColor = Defined.ColorStatusStrip
            Next
        End With
    End Sub
#End Region

#Region ""
    ''' <summary>
    ''' Initialize graph threshold.
    ''' </summary>
    Private Sub InitializeThreshold(ByVal Threshold As Stp.Protocol.N1.Threshold89, RunInfo As Stp.Protocol.N1.RunInfo89)
        ' F is reused as a working scale maximum for several groups below. Each group that reads
        ' it first sets it to its own default.
        Dim F As Double = 0.0R      'Scale Maximum

        ' The remaining-count entry sets only its colour and limits, not a scale. The lower limits
        ' of -0.01 keep a reading of 0 above both lower thresholds. The failure limit is
        ' Integer.MaxValue as a Double, 2147483647.
        With _DrwConf(CInt(Values.ValuesType.RemCntDsp))
            .ColorNormal = Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 6000000.0R
            .ThresholdUpperFailure = Convert.ToDouble(Integer.MaxValue)
        End With

        'Actual Speed
        With _DrwConf(CInt(Values.ValuesType.SpeedHz))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMaximum = 700.0R
            .ScaleMinimum = 0.0R
            .ScaleSmallDivided = 50.0R
            .ScaleLargeDivided = 100.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 650.0R
            .ThresholdUpperFailure = 683.0R

            ' When threshold data was read, the scale top is rounded to a multiple of
            ' ScaleSmallDivided (50). For example, a rated maximum of 610 Hz gives (610 + 25) / 50
            ' = 12.7, Convert.ToInt32 rounds that to 13, and 13 × 50 = 650. The two overspeed
            ' thresholds then become the warning and failure limits.
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                F = Convert.ToDouble(Convert.ToInt32((Threshold.RatingSpeedMaximum.Hz + (.ScaleSmallDivided / 2.0R)) / .ScaleSmallDivided)) * .ScaleSmallDivided
                .ScaleMaximum = F
                .ThresholdUpperWarning = CDbl(Threshold.Overspeed1Threshold.SignedDivided)
                .ThresholdUpperFailure = CDbl(Threshold.Overspeed2Threshold.SignedDivided)
            End If
        End With
        'Drive Speed
        With _DrwConf(CInt(Values.ValuesType.SpeedDrv))
            .ScaleOffset = 5.0R
            .ScaleMaximum = 700.0R
            .ScaleMinimum = 0.0R
            .ScaleSmallDivided = 50.0R
            .ScaleLargeDivided = 100.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 650.0R
            .ThresholdUpperFailure = 683.0R

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' Same rule as the actual-speed entry, so both speed charts share one scale top
                ' and the same overspeed limits. The drive-speed entry keeps its existing
                ' ColorNormal, because this block does not set one.
                F = Convert.ToDouble(Convert.ToInt32((Threshold.RatingSpeedMaximum.Hz + (.ScaleSmallDivided / 2.0R)) / .ScaleSmallDivided)) * .ScaleSmallDivided
                .ScaleMaximum = F
                .ThresholdUpperWarning = CDbl(Threshold.Overspeed1Threshold.SignedDivided)
                .ThresholdUpperFailure = CDbl(Threshold.Overspeed2Threshold.SignedDivided)
            End If
        End With
        'DC Supply Voltage
        With _DrwConf(CInt(Values.ValuesType.VoltageDC))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = 0.0R
            .ScaleMaximum = 70.0R
            .ScaleSmallDivided = 10.0R
            .ScaleLargeDivided = 50.0R
            .ThresholdLowerFailure = 30.0R
            .ThresholdLowerWarning = 45.0R
            .ThresholdUpperWarning = 60.0R
            .ThresholdUpperFailure = 63.0R

            ' Voltage is the only quantity here with real lower limits. Undervoltage becomes the
            ' failure floor and power-fail the warning floor, while overvoltage reset and set
            ' become the upper warning and failure limits.
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdLowerFailure = CDbl(Threshold.UnderVoltageSet.SignedDivided)
                .ThresholdLowerWarning = CDbl(Threshold.PowerFailSet.SignedDivided)
                .ThresholdUpperWarning = CDbl(Threshold.OverVoltageReset.SignedDivided)
                .ThresholdUpperFailure = CDbl(Threshold.OverVoltageSet.SignedDivided)
            End If
        End With
        ' The averaged DC voltage entry is assigned after the block above, so it takes the
        ' finished scale and limits, including any read from the device.
        _DrwConf(CInt(Values.ValuesType.VoltageDCAvg)) = _DrwConf(CInt(Values.ValuesType.VoltageDC))

        'DC Supply current
        With _DrwConf(CInt(Values.ValuesType.CurrentDCAvg))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = 0.0R
            .ScaleMaximum = 25.0R
            .ScaleSmallDivided = 1.0R
            .ScaleLargeDivided = 5.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 100.0R
            .ThresholdUpperFailure = 100.0R
        End With
        ' The three supply-rail currents take the averaged-current settings: a 0–25 scale and
        ' limits of 100, well above that scale. None of them reads limits from the device.
        _DrwConf(CInt(Values.ValuesType.Current24V)) = _DrwConf(CInt(Values.ValuesType.CurrentDCAvg))
        _DrwConf(CInt(Values.ValuesType.Current30V)) = _DrwConf(CInt(Values.ValuesType.CurrentDCAvg))
        _DrwConf(CInt(Values.ValuesType.Current48V)) = _DrwConf(CInt(Values.ValuesType.CurrentDCAvg))

        'DC Supply Power
        With _DrwConf(CInt(Values.ValuesType.Power))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = 0.0R
            .ScaleMaximum = 1000.0R
            .ScaleSmallDivided = 100.0R
            .ScaleLargeDivided = 500.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 1000.0R
            .ThresholdUpperFailure = 1000.0R
        End With
        'MC Temperature(Stator temp.)
        With _DrwConf(CInt(Values.ValuesType.TempMotr))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = -20.0R
            .ScaleMaximum = 120.0R
            .ScaleSmallDivided = 10.0R
            .ScaleLargeDivided = 50.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 110.0R
            .ThresholdUpperFailure = 120.0R

            ' For motor temperature, the overheat reset value becomes the warning limit and the
            ' overheat set value becomes the failure limit.
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = CDbl(Threshold.MotorOverheatReset.SignedDivided)
                .ThresholdUpperFailure = CDbl(Threshold.MotorOverheatSet.SignedDivided)
            End If
        End With
        'VC Temperature(Control board temp.)
        With _DrwConf(CInt(Values.ValuesType.TempVoCt))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = -20.0R
            .ScaleMaximum = 120.0R
            .ScaleSmallDivided = 10.0R
            .ScaleLargeDivided = 50.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 70.0R
            .ThresholdUpperFailure = 75.0R

            ' Control-board temperature uses the same reset-is-warning, set-is-failure mapping
            ' with its own pair of values.
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = CDbl(Threshold.CtrlOverheatReset.SignedDivided)
                .ThresholdUpperFailure = CDbl(Threshold.CtrlOverheatSet.SignedDivided)
            End If
        End With
        'Bearing Temperature
        With _DrwConf(CInt(Values.ValuesType.TempBase))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = -20.0R
            .ScaleMaximum = 120.0R
            .ScaleSmallDivided = 10.0R
            .ScaleLargeDivided = 50.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 90.0R
            .ThresholdUpperFailure = 95.0R

            ' Base temperature follows the same mapping as the other two temperature entries.
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = CDbl(Threshold.BaseOverheatReset.SignedDivided)
                .ThresholdUpperFailure = CDbl(Threshold.BaseOverheatSet.SignedDivided)
            End If
        End With

        ' The displacement scale top defaults to 210. With device data, it becomes twice the
        ' largest of disturbance thresholds 0, 2 and 4, plus 10 of headroom. For example, 60, 80
        ' and 70 sort to 60, 70, 80, giving 80 × 2 + 10 = 170.
        F = 210.0R   'Initialization
        Dim ThX1, ThX2, ThX3 As Double
        If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
            ThX1 = Threshold.DisturbanceThreshold(0).UnsignedDivided
            ThX2 = Threshold.DisturbanceThreshold(2).UnsignedDivided
            ThX3 = Threshold.DisturbanceThreshold(4).UnsignedDivided
            Dim Max As Double() = New Double() {ThX1, ThX2, ThX3}
            Array.Sort(Max)
            ' After the ascending sort, the last element is the maximum.
            F = Max(Max.Length - 1) * 2.0R + 10.0R
        End If

        'Radial Displacement/X1(X1 ---> X)
        With _DrwConf(CInt(Values.ValuesType.DspXAvg))
            ' All three averaged displacement charts share the scale top F computed above. Their
            ' defaults of 160.05 and 200 are exactly twice the position defaults of 80.05 and 100,
            ' matching the doubling applied to device values below.
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = 0.0R
            .ScaleMaximum = F
            .ScaleSmallDivided = 10.0R
            .ScaleLargeDivided = 50.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 160.05
            .ThresholdUpperFailure = 200.0R

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' The warning limit is twice the imbalance threshold for this axis, plus 0.05. For
                ' example, 80 gives 160.05. The failure limit is twice disturbance threshold 0,
                ' the same one that fed the scale top.
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(0).UnsignedDivided * 2.0R + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(0).UnsignedDivided * 2.0R
            End If
        End With
        'Radial Displacement/X2(X2 ---> Y)
        With _DrwConf(CInt(Values.ValuesType.DspYAvg))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = 0.0R
            .ScaleMaximum = F
            .ScaleSmallDivided = 10.0R
            .ScaleLargeDivided = 50.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 160.05
            .ThresholdUpperFailure = 200.0R

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' The second axis pairs imbalance threshold 1 with disturbance threshold 2.
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(1).UnsignedDivided * 2.0R + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(2).UnsignedDivided * 2.0R
            End If
        End With
        'Radial Displacement/Y(Y ---> X1 and X2)
        With _DrwConf(CInt(Values.ValuesType.DspZAvg))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = 0.0R
            .ScaleMaximum = F
            .ScaleSmallDivided = 10.0R
            .ScaleLargeDivided = 50.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 160.05
            .ThresholdUpperFailure = 200.0R

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' The third axis pairs imbalance threshold 2 with disturbance threshold 4.
                ' Together these are the three disturbance values used to size F above.
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(2).UnsignedDivided * 2.0R + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(4).UnsignedDivided * 2.0R
            End If
        End With
        'Magnetic Bearing AXIS
        'Radial Coil Current Amplitude(X)
        F = 3.0R
        ' The coil-current scale top defaults to 3.0. It is replaced by the run-info scale current
        ' only when run info was read and its raw unsigned value is above zero, so a zero from the
        ' device never yields an empty scale.
        If Not String.IsNullOrEmpty(RunInfo.ReadCommData) AndAlso
            RunInfo.AmbScaleCurrent.Unsigned > 0 Then
            F = RunInfo.AmbScaleCurrent.UnsignedDivided
        End If
        With _DrwConf(CInt(Values.ValuesType.CurMagRadX1a))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = 0.0R
            .ScaleMaximum = F
            .ScaleSmallDivided = 0.5R
            .ScaleLargeDivided = 1.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 1.8
            ' The failure limit is tied to the scale top, so any current reaching the top of the
            ' chart counts as a failure. Only the warning limit comes from the radial over-current
            ' threshold.
            .ThresholdUpperFailure = .ScaleMaximum
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = CDbl(Threshold.AmbOverCurrentRadial.UnsignedDivided)
            End If
        End With
        ' All the other radial amplitude and bias entries are assigned here, after the X1
        ' amplitude block is complete. So they take the same scale top F and the same radial
        ' over-current warning.
        _DrwConf(CInt(Values.ValuesType.CurMagRadX1b)) = _DrwConf(CInt(Values.ValuesType.CurMagRadX1a))   'Radial Coil Current Bias(X)
        _DrwConf(CInt(Values.ValuesType.CurMagRadX2a)) = _DrwConf(CInt(Values.ValuesType.CurMagRadX1a))   'Radial Coil Current Amplitude(Y)
        _DrwConf(CInt(Values.ValuesType.CurMagRadX2b)) = _DrwConf(CInt(Values.ValuesType.CurMagRadX1a))   'Radial Coil Current Bias(Y)
        _DrwConf(CInt(Values.ValuesType.CurMagRadYa)) = _DrwConf(CInt(Values.ValuesType.CurMagRadX1a))    'Radial Coil Current Amplitude(Y)
        _DrwConf(CInt(Values.ValuesType.CurMagRadYb)) = _DrwConf(CInt(Values.ValuesType.CurMagRadX1a))    'Radial Coil Current Bias(Y)
        _DrwConf(CInt(Values.ValuesType.CurMagRadZa)) = _DrwConf(CInt(Values.ValuesType.CurMagRadX1a))    'Radial Coil Current Amplitude(Z)
        _DrwConf(CInt(Values.ValuesType.CurMagRadZb)) = _DrwConf(CInt(Values.ValuesType.CurMagRadX1a))    'Radial Coil Current Bias(Z)
        ' The axial coil current uses the same F and layout as the radial entries. It differs only
        ' in reading its warning limit from the axial over-current threshold.
        With _DrwConf(CInt(Values.ValuesType.CurMagAxai))
            .ColorNormal = Defined.ColorNormal(True)
            .ScaleOffset = 5.0R
            .ScaleMinimum = 0.0R
            .ScaleMaximum = F
            .ScaleSmallDivided = 0.5R
            .ScaleLargeDivided = 1.0R
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 1.8
            .ThresholdUpperFailure = .ScaleMaximum
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = CDbl(Threshold.AmbOverCurrentAxial.UnsignedDivided)
            End If
        End With
        ' The axial bias entry takes the finished axial amplitude settings, not the radial ones.
        _DrwConf(CInt(Values.ValuesType.CurMagAxab)) = _DrwConf(CInt(Values.ValuesType.CurMagAxai))    'Axial Coil Current Bias(Z)

        'Magnetic Bearing Position X1(X1 ---> X)
        With _DrwConf(CInt(Values.ValuesType.PosXAvg))
            ' Position entries set only colour and limits. Unlike the displacement charts, they
            ' use the imbalance and disturbance values undoubled.
            .ColorNormal = Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100.0R

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' The warning limit is imbalance threshold 0 plus 0.05, and the failure limit is
                ' disturbance threshold 0. The Y position entry is assigned from this entry once
                ' the block ends.
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(0).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(0).UnsignedDivided
            End If
        End With
        'Magnetic Bearing Position Y(Y ---> X1 and X2)
        _DrwConf(CInt(Values.ValuesType.PosYAvg)) = _DrwConf(CInt(Values.ValuesType.PosXAvg))

        'For Multi Chanel
        '-----
        'Magnetic Bearing Sensor Raw Data X1a(X1/CH1)
        With _DrwConf(CInt(Values.ValuesType.SenBitXa))
            .ColorNormal = Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100.0R

            ' The sensor entries map an imbalance threshold to the warning limit, offset by 0.05,
            ' and a disturbance threshold to the failure limit. This channel pairs imbalance 0
            ' with disturbance 1.
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(0).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(1).UnsignedDivided
            End If
        End With
        ' The second channel of this sensor pair takes the finished settings of the first.
        _DrwConf(CInt(Values.ValuesType.SenBitXb)) = _DrwConf(CInt(Values.ValuesType.SenBitXa))    'Magnetic Bearing Sensor Raw Data X1b(X1/CH2)
        'Magnetic Bearing Sensor Raw Data X2a(X2/CH3)
        With _DrwConf(CInt(Values.ValuesType.SenBitYa))
            .ColorNormal = Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100.0R

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(1).UnsignedDivided + 0.05
                ' The Y sensor channels pair imbalance 1 with disturbance 2.
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(2).UnsignedDivided
            End If
        End With
        _DrwConf(CInt(Values.ValuesType.SenBitYb)) = _DrwConf(CInt(Values.ValuesType.SenBitYa))    'Magnetic Bearing Sensor Raw Data X2b(X2/CH4)
        'Magnetic Bearing Sensor Raw Data Za(Z+)
        With _DrwConf(CInt(Values.ValuesType.SenBitZa))
            .ColorNormal = Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100.0R

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                ' The Z sensor channels pair imbalance 1 with disturbance 3. Disturbance 3 is used
                ' only here.
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(1).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(3).UnsignedDivided
            End If
        End With
        'Magnetic Bearing Sensor Raw Data Zb(Z-)
        _DrwConf(CInt(Values.ValuesType.SenBitZb)) = _DrwConf(CInt(Values.ValuesType.SenBitZa))
        'Magnetic Bearing Sensor Raw Data Axial(Z)
        With _DrwConf(CInt(Values.ValuesType.SenBitAxai))
            .ColorNormal = Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 80.05
            .ThresholdUpperFailure = 100.0R

            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = Threshold.ImbalanceThreshold(2).UnsignedDivided + 0.05
                .ThresholdUpperFailure = Threshold.DisturbanceThreshold(4).UnsignedDivided
            End If
        End With
        ' The second axial sensor entry takes the axial settings, which pair imbalance 2 with
        ' disturbance 4.
        _DrwConf(CInt(Values.ValuesType.SenBitAxab)) = _DrwConf(CInt(Values.ValuesType.SenBitAxai))
        'Ball Bearing Temperature Front
        With _DrwConf(CInt(Values.ValuesType.BrnTempZero))
            ' The front ball-bearing temperature warns at the first damage threshold and fails at
            ' the second. The back sensor entry is assigned from this one after the block.
            .ColorNormal = Defined.ColorDefaultBack
            .ThresholdLowerFailure = -0.01
            .ThresholdLowerWarning = -0.01
            .ThresholdUpperWarning = 45.0R
            .ThresholdUpperFailure = 60.0R
            If Not String.IsNullOrEmpty(Threshold.ReadCommData) Then
                .ThresholdUpperWarning = CDbl(Threshold.FirstDamageThresold.SignedDivided)
                .ThresholdUpperFailure = CDbl(Threshold.SecondDamageThresold.SignedDivided)
            End If
        End With
        'Ball Bearing Temperature Back
        _DrwConf(CInt(Values.ValuesType.BrnTempPara)) = _DrwConf(CInt(Values.ValuesType.BrnTempZero))
    End Sub
#End Region

End Class

' Shows live measurement data on the form. UpdateIndication takes a RunInfo89 snapshot and stores
' each reading in _Crnt.Indication by ItemIndex. It also writes the label texts and, in service
' mode, builds tooltips that show the raw hex and intermediate values. The warning and failure
' routines turn code lists into a one-line summary label and a multi-line list label, and each
' list panel takes its label's size. The drawing routines render scale ticks and bar graphs onto a
' new bitmap the size of a PictureBox and pass it to Stp.UI.Obj.ReplaceImage. DrawGraphSpeed reads
' _Crnt.Indication(0), so it shows whatever the last UpdateIndication stored there.
Imports Selronex.Stp
Imports Selronex.Stp.Protocol.N1

Partial Public Class frm89Measure
    Inherits System.Windows.Forms.Form

#Region "Wheater/Sealing Gas"


#Region "Declare"

#End Region

#Region "Format"

    ''' <summary>
    ''' Exits without touching any control while the dialog is not activated or while run info is
    ''' flagged unavailable in _Crnt. Otherwise it walks every field in a fixed order, and
    ''' DrawGraphAmbCurrent runs only at the end. One StringBuilder is cleared and reused for each
    ''' tooltip, so each tooltip holds only its own lines.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As RunInfo89)
        If _Dialog.Activated = False Then Exit Sub
        If _Crnt.Unavailable(ValueIndex.RunInfo) = True Then Exit Sub
        With Value
            Dim Idx As ItemIndex
            ' These three are scratch values reused across sections. Pwr holds a denominator,
            ' Volume a ratio, and Spd the running total of the ambient currents, which starts at 0
            ' for that sum.
            Dim Pwr As Double = 0
            Dim Volume As Double = 0
            Dim Spd As Double = 0
            Dim valHz As String = String.Empty
            Dim valRpm As String = String.Empty
            Dim stb As New System.Text.StringBuilder

            Idx = ItemIndex.RunPump
            With .SpvPumpRunning
                ' The stored indication is UnsignedDivided, while the label shows Hour(True), so
                ' the two can differ in unit.
                _Crnt.Indication(Idx) = .UnsignedDivided
                _lblValue(Idx).Text = .Hour(True).ToString
                ' Unlike most sections below, this tooltip is rebuilt in every mode. Service mode
                ' only adds the hex line on top of the minute and day/hour/minute lines.
                stb.Clear()
                If _IsServiceMode = True Then
                    stb.AppendLine(.HexWith0x)
                End If
                stb.AppendLine(String.Format("{0} min", .Min.ToString))
                stb.AppendLine(.DayHourMin)
                tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
            End With

            ' Uses the same pattern as the pump running time above: the hour value goes in the
            ' label, and the tooltip is always rebuilt.
            Idx = ItemIndex.RunCtrl
            With .SpvCtrlRunning
                _Crnt.Indication(Idx) = .UnsignedDivided
                _lblValue(Idx).Text = .Hour(True).ToString
                stb.Clear()
                If _IsServiceMode = True Then
                    stb.AppendLine(.HexWith0x)
                End If
                stb.AppendLine(String.Format("{0} min", .Min.ToString))
                stb.AppendLine(.DayHourMin)
                tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
            End With

            Idx = ItemIndex.Spd
            With .SpvCurrentSpeed
                _Crnt.Indication(Idx) = .Hz
                valHz = .Hz.ToString("F1")
                valRpm = .Rpm.ToString("F0")
                _lblValue(Idx).Text = String.Format("{0}/{1}", valHz, valRpm)
                ' The ratio divides the live Hz by the speed setting held in _Crnt.RunInfo, not by
                ' the setting in Value. For example, 45 Hz over a 60 Hz setting gives 0.75, which
                ' "P1" shows as 75.0 percent. A zero setting gives Infinity or NaN from Double
                ' division, not an exception.
                Pwr = _Crnt.RunInfo.SpvCurrentSpeedSetting.Hz
                Volume = .Hz / Pwr
                lblRatioSpd.Text = Volume.ToString("P1")
                ' Outside service mode this tooltip is not rebuilt, so it keeps whatever text it
                ' last had.
                If _IsServiceMode = True Then
                    stb.Clear()
                    stb.AppendLine(.HexWith0x)
                    stb.AppendLine(.Unsigned.ToString)
                    stb.AppendLine(String.Format("Hz: {0}", .Hz.ToString))
                    stb.AppendLine(String.Format("rpm: {0}", .Rpm.ToString))
                    stb.AppendLine(String.Format("max: {0} Hz", Pwr.ToString))
                    stb.AppendLine(String.Format("ratio: {0} %", (Volume * 100).ToString))
                    tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                End If
            End With

            'Pump Active Bit
            lbl2ndSpdActive.Visible = .IsSecondSpeedSelected

            Idx = ItemIndex.LinkVolt
            With .MtrLinkVoltage
                ' The stored value and the label both use the scaled UnsignedDivided value, shown
                ' with one decimal.
                _Crnt.Indication(Idx) = .UnsignedDivided
                _lblValue(Idx).Text = .UnsignedDivided.ToString("F1")
                If _IsServiceMode = True Then
                    stb.Clear()
                    stb.AppendLine(.HexWith0x)
                    stb.AppendLine(.Unsigned.ToString)
                    stb.AppendLine(.UnsignedDivided.ToString)
                    tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                End If
            End With


            Idx = ItemIndex.LinkCrnt
            With .MtrLinkCurrent
                _Crnt.Indication(Idx) = .UnsignedDivided
                _lblValue(Idx).Text = .UnsignedDivided.ToString("F1")
                ' The current ratio uses the accel motor current rating from _Crnt.Threshold as
                ' 100 percent. For example, 12.0 A against a 16.0 A rating gives 75.0 percent.
                Pwr = _Crnt.Threshold.RatingMotorCurrentAccel.UnsignedDivided
                Volume = .UnsignedDivided / Pwr
                lblRatioCrnt.Text = Volume.ToString("P1")
                If _IsServiceMode = True Then
                    stb.Clear()
                    stb.AppendLine(.HexWith0x)
                    stb.AppendLine(.Unsigned.ToString)
                    stb.AppendLine(.UnsignedDivided.ToString)
                    stb.AppendLine(String.Format("max: {0} A", Pwr.ToString))
                    stb.AppendLine(String.Format("ratio: {0} %", (Volume * 100).ToString))
                    tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                End If
            End With

            Idx = ItemIndex.LinkPwr
            With .MtrLinkPower
                ' The label shows the raw Signed value, but Indication stores SignedDivided.
                ' Anything that reads Indication therefore works on the scaled value. The three
                ' temperature sections below follow the same split.
                _Crnt.Indication(Idx) = .SignedDivided
                _lblValue(Idx).Text = .Signed.ToString
                If _IsServiceMode = True Then
                    stb.Clear()
                    stb.AppendLine(.HexWith0x)
                    stb.AppendLine(.Signed.ToString)
                    tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                End If
            End With

            ' Same as link power: the raw signed value goes in the label and the scaled one in
            ' Indication.
            Idx = ItemIndex.TempMtr
            With .MtrMotorTemp
                _Crnt.Indication(Idx) = .SignedDivided
                _lblValue(Idx).Text = .Signed.ToString
                If _IsServiceMode = True Then
                    stb.Clear()
                    stb.AppendLine(.HexWith0x)
                    stb.AppendLine(.Signed.ToString)
                    tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                End If
            End With

            Idx = ItemIndex.TempCtrl
            With .MtrCtrlTemp
                _Crnt.Indication(Idx) = .SignedDivided
                _lblValue(Idx).Text = .Signed.ToString
                If _IsServiceMode = True Then
                    stb.Clear()
                    stb.AppendLine(.HexWith0x)
                    stb.AppendLine(.Signed.ToString)
                    tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                End If
            End With

            Idx = ItemIndex.TempBase
            With .MtrBaseTemp
                _Crnt.Indication(Idx) = .SignedDivided
                _lblValue(Idx).Text = .Signed.ToString
                If _IsServiceMode = True Then
                    stb.Clear()
                    stb.AppendLine(.HexWith0x)
                    stb.AppendLine(.Signed.ToString)
                    tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                End If
            End With

            For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                ' The axis items must be consecutive in ItemIndex, starting at AmbPeakXh.
                Idx = ItemIndex.AmbPeakXh + i
                With .AmbPeak(i)
                    ' Indication stores the magnitude while the label keeps the sign. A peak of
                    ' -3.2 is stored as 3.2 but shown as "-3.2", so anything that reads Indication
                    ' treats both directions alike.
                    _Crnt.Indication(Idx) = Math.Abs(.SignedFsvConverted)
                    _lblValue(Idx).Text = .SignedFsvConverted.ToString("F1")
                    If _IsServiceMode = True Then
                        stb.Clear()
                        stb.AppendLine(.HexWith0x)
                        stb.AppendLine(.Signed.ToString)
                        stb.AppendLine(.SignedFsvConverted.ToString)
                        stb.AppendLine(String.Format("FSV: {0} μm", .Fsv.ToString))
                        tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                    End If
                End With
            Next

            For i As Integer = 0 To Item.Amb.Defined.NumVib - 1
                ' The vibration items must be consecutive in ItemIndex, starting at AmbVibH.
                Idx = ItemIndex.AmbVibH + i
                ' Vibration values are plain numbers with no hex or raw form. The service tooltip
                ' shows only the value at full precision, while the label rounds it to one
                ' decimal.
                _Crnt.Indication(Idx) = .AmbVibration(i)
                _lblValue(Idx).Text = .AmbVibration(i).ToString("F1")
                If _IsServiceMode = True Then
                    stb.Clear()
                    stb.AppendLine(.AmbVibration(i).ToString)
                    tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                End If
            Next

            For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                ' Each axis steps the index by 2, so in ItemIndex the plus and minus items of one
                ' axis must sit 2 apart from those of the next axis. The minus items use
                ' AmbCrntXhM as their base.
                Idx = ItemIndex.AmbCrntXhP + i * 2
                With .AmbCurrentPlus(i)
                    ' Every plus and minus current adds its signed scaled value to Spd. For
                    ' example, an axis with +0.50 and -0.20 adds 0.30 to the total.
                    Spd += .SignedDivided
                    _Crnt.Indication(Idx) = .SignedDivided
                    _lblValue(Idx).Text = .SignedDivided.ToString("F2")
                    If _IsServiceMode = True Then
                        stb.Clear()
                        stb.AppendLine(.HexWith0x)
                        stb.AppendLine(.Signed.ToString)
                        stb.AppendLine(.SignedFsvConverted.ToString)
                        stb.AppendLine(.SignedDivided.ToString)
                        stb.AppendLine(String.Format("FSV: {0} mA", .Fsv.ToString))
                        tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                    End If
                End With

                Idx = ItemIndex.AmbCrntXhM + i * 2
                With .AmbCurrentMinus(i)
                    Spd += .SignedDivided
                    _Crnt.Indication(Idx) = .SignedDivided
                    _lblValue(Idx).Text = .SignedDivided.ToString("F2")
                    If _IsServiceMode = True Then
                        stb.Clear()
                        stb.AppendLine(.HexWith0x)
                        stb.AppendLine(.Signed.ToString)
                        stb.AppendLine(.SignedFsvConverted.ToString)
                        stb.AppendLine(.SignedDivided.ToString)
                        stb.AppendLine(String.Format("FSV: {0} mA", .Fsv.ToString))
                        tipComm.SetToolTip(_lblValue(Idx), stb.ToString)
                    End If
                End With
            Next
            ' The summed current is shown with two decimals, but this item gets no Indication
            ' entry.
            Idx = ItemIndex.AmbCrntSum
            _lblValue(Idx).Text = Spd.ToString("F2")
            ' Runs after every ambient current has been written to _Crnt.Indication and to its
            ' label.
            DrawGraphAmbCurrent()
        End With
    End Sub

    ''' <summary>
    ''' Picks the view from WarningBitNum. With no warning bits, the summary label is reset to a
    ''' neutral disabled state. If WarningNum is still above zero, the code jumps to DISABLE_WARNING
    ''' to list those codes. Otherwise the summary shows the count and the first bit warning, and
    ''' the list shows every bit warning plus optional Other and Extra sections.
    ''' </summary>
    Private Sub UpdateIndicationWarningMessage(ByVal Value As Protocol.[Char].ModFonctWithWarning)
        Dim strWarn As String = String.Empty
        Dim Str As String = String.Empty
        Dim stb As New System.Text.StringBuilder

        With Value
            Select Case .WarningBitNum
                Case 0
                    With lblWarn
                        .BackColor = UI.Defined.ColorDefaultBack
                        .Enabled = False
                        .Text = Defined.ShortMessage.NoWarning
                        .TextAlign = ContentAlignment.MiddleCenter
                    End With
                    ' With no bits and no warnings, the method ends here and lblWarnList keeps its
                    ' previous text.
                    If Value.WarningNum > 0 Then GoTo DISABLE_WARNING
                Case Else
                    ' The summary pairs the count with the text of the first code only. For
                    ' example, three bit codes give "(03) " followed by the first code's text.
                    strWarn = Defined.Warning.Strings(.WarningBitCodes(0))
                    Str = String.Format("({0}) {1}", .WarningBitNum.ToString("00"), strWarn)
                    For i As Integer = 0 To .WarningBitNum - 1
                        strWarn = Defined.Warning.Strings(.WarningBitCodes(i))
                        stb.AppendLine(String.Format("[{0}] {1}", (i + 1).ToString("00"), strWarn))
                    Next
                    ' Each optional section is added only when its array exists and its count is
                    ' positive. Its entries are decoded through Defined.Failure.Decode, not
                    ' through the bit-warning string table.
                    If .WarningOther IsNot Nothing AndAlso _
                        .WarningOtherNum > 0 Then
                        stb.AppendLine()
                        stb.AppendLine()
                        stb.AppendLine("--------------------")
                        stb.AppendLine("Other Warning:")
                        For i As Integer = 0 To .WarningOtherNum - 1
                            strWarn = Defined.Failure.Decode(.WarningOther(i), 20)
                            stb.AppendLine(String.Format("  [{0}] {1}", (i + 1).ToString("00"), strWarn))
                        Next
                    End If
                    If .WarningExtra IsNot Nothing AndAlso _
                        .WarningExtraNum > 0 Then
                        stb.AppendLine()
                        stb.AppendLine()
                        stb.AppendLine("--------------------")
                        stb.AppendLine("Extra Warning:")
                        For i As Integer = 0 To .WarningExtraNum - 1
                            strWarn = Defined.Failure.Decode(.WarningExtra(i), 20)
                            stb.AppendLine(String.Format("  [{0}] {1}", (i + 1).ToString("00"), strWarn))
                        Next
                    End If
                    With lblWarn
                        .BackColor = UI.Defined.ColorWarningMessage
                        .Enabled = True
                        .Text = Str
                        .TextAlign = ContentAlignment.MiddleLeft
                    End With
                    With lblWarnList
                        .Text = stb.ToString
                        ' The panel copies the list label's size as it reads right after the new
                        ' text is set.
                        pnlWarnList.Height = .Height
                        pnlWarnList.Width = .Width
                    End With
            End Select

            ' Keeps both Select branches from running on into the DISABLE_WARNING block.
            Exit Sub

' Only reached from Case 0, where stb is still empty, so the list holds only the decoded Warning
' entries. The header uses square brackets, and the label stays enabled with the default back
' color.
DISABLE_WARNING:
            Str = String.Format("[{0}] (Disabled Warning)", Value.WarningNum.ToString("00"))
            For i As Integer = 0 To Value.WarningNum - 1
                strWarn = Defined.Failure.Decode(.Warning(i), 20)
                stb.AppendLine(String.Format("[{0}] {1}", (i + 1).ToString("00"), strWarn))
            Next

            With lblWarn
                .BackColor = UI.Defined.ColorDefaultBack
                .Enabled = True
                .Text = Str
                .TextAlign = ContentAlignment.MiddleLeft
            End With
            With lblWarnList
                .Text = stb.ToString
                pnlWarnList.Height = .Height
                pnlWarnList.Width = .Width
            End With
        End With
    End Sub

    ''' <summary>
    ''' With FailureNum at 0, only the summary label is reset, and lblFailList keeps its previous
    ''' text. Otherwise the summary shows the count and the first decoded failure, and the list
    ''' shows every failure numbered from [01]. For example, two failures give "(02) " plus the
    ''' first code's text.
    ''' </summary>
    Private Sub UpdateIndicationFailureMessage(ByVal Value As Protocol.[Char].ModFonctWithWarning)
        Dim strFail As String = String.Empty
        Dim Str As String = String.Empty
        Dim stb As New System.Text.StringBuilder

        Select Case Value.FailureNum
            Case 0
                With lblFail
                    .BackColor = UI.Defined.ColorDefaultBack
                    .Enabled = False
                    .Text = Defined.ShortMessage.NoFailure
                    .TextAlign = ContentAlignment.MiddleCenter
                End With
            Case Else
                With Value
                    strFail = Defined.Failure.Decode(.Failure(0), 20)
                    Str = String.Format("({0}) {1}", .FailureNum.ToString("00"), strFail)
                    For i As Integer = 0 To .FailureNum - 1
                        strFail = Defined.Failure.Decode(.Failure(i), 20)
                        stb.AppendLine(String.Format("[{0}] {1}", (i + 1).ToString("00"), strFail))
                    Next
                    With lblFail
                        .BackColor = UI.Defined.ColorFailureMessage
                        .Enabled = True
                        .Text = Str
                        .TextAlign = ContentAlignment.MiddleLeft
                    End With
                    With lblFailList
                        .Text = stb.ToString
                        pnlFailList.Height = .Height
                        pnlFailList.Width = .Width
                    End With
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Colors the label from the config's value-to-color mapping. The update is skipped while the
    ''' dialog is inactive.
    ''' </summary>
    Private Sub UpdateIndicationBackColor(ByVal lblObj As Label, ByVal Value As Double, ByVal Config As UI.DrawingConfig)
        If _Dialog.Activated = False Then Exit Sub
        lblObj.BackColor = Config.DrawingColor(Value, True)
    End Sub

    ''' <summary>
    ''' Draws a vertical scale on the right edge. The value range maps onto the bitmap height minus
    ''' 2.5 offsets: one offset below the minimum tick and 1.5 above the maximum tick. mal becomes 1
    ''' when minimum equals maximum, which avoids division by zero.
    ''' </summary>
    Private Sub DrawScaleSpeed(ByVal picObj As PictureBox, ByVal Config As UI.DrawingConfig, ByVal WithNumber As Boolean)

        Dim ScaleOffset As Single = Convert.ToSingle(Config.ScaleOffset)
        Dim ScaleMinimum As Single = Convert.ToSingle(Config.ScaleMinimum)
        Dim ScaleMaximum As Single = Convert.ToSingle(Config.ScaleMaximum)
        Dim ScaleSmallDivided As Single = Convert.ToSingle(Config.ScaleSmallDivided)
        Dim ScaleLargeDivided As Single = Convert.ToSingle(Config.ScaleLargeDivided)

        Dim mal As Single = If(ScaleMaximum - ScaleMinimum = 0, 1, ScaleMaximum - ScaleMinimum)
        Dim bmScale As New Bitmap(picObj.Width, picObj.Height)
        Dim bmWidth As Single = Convert.ToSingle(bmScale.Width) - 1
        Dim bmHeight As Single = Convert.ToSingle(bmScale.Height) - 1


        ' For example, with height 201 (so bmHeight is 200), offset 10, a range of 0 to 60 and a
        ' small step of 5, Pitch is 175*5/60 = 14.58. Ticks then run from y = 190 up to y = 15.
        Dim Pitch As Single = ((bmHeight) - (ScaleOffset * 2.5F)) * ScaleSmallDivided / mal
        Dim CounterY As Single = 0

        Dim ScaleX As Single = 0
        Dim ScaleY As Single = 0
        Dim StringHeight As Single = 0
        Dim StringWidth As Single = 0
        Dim Str As String = String.Empty


        Using grScale As Graphics = Graphics.FromImage(bmScale)
            grScale.Clear(Control.DefaultBackColor)
            Using dash As New Pen(UI.Defined.ColorScaleLine, 1)
                CounterY = 0
                ' The tick position comes from CounterY, not from i, so ticks sit exactly Pitch
                ' apart. The loop includes ScaleMaximum when the steps land on it.
                For i As Single = ScaleMinimum To ScaleMaximum Step ScaleSmallDivided
                    ' Ticks at whole multiples of ScaleLargeDivided are 6 px long, and all others
                    ' are 3 px.
                    ScaleX = If(i Mod ScaleLargeDivided = 0, 6, 3)
                    ScaleX = bmWidth - ScaleX
                    ScaleY = ScaleOffset + (Pitch * CounterY)
                    ScaleY = bmHeight - ScaleY
                    grScale.DrawLine(dash, ScaleX, ScaleY, bmWidth, ScaleY)
                    CounterY += 1
                Next
            End Using

            If WithNumber = True Then
                Using font As New Font(Me.Font.FontFamily, 7)
                    Using brush As New SolidBrush(UI.Defined.ColorScaleStrings)
                        CounterY = 0
                        For i As Single = ScaleMinimum To ScaleMaximum Step ScaleSmallDivided
                            If (i Mod ScaleLargeDivided) = 0 Then
                                Str = i.ToString
                                With grScale.MeasureString(Str, font)
                                    StringWidth = .Width
                                    StringHeight = .Height / 2
                                End With
                                ' Labels are right-aligned 8 px in from the right edge and
                                ' centered vertically on their tick.
                                ScaleX = bmWidth - (8 + StringWidth)
                                ScaleY = bmHeight - (ScaleOffset + (Pitch * CounterY) + StringHeight)
                                ' If the centered text would run past the bottom edge, it is moved
                                ' up by its overhang plus its full height.
                                ScaleY = If(ScaleY + StringHeight > bmHeight, ScaleY - ((bmHeight - ScaleY) + (StringHeight * 2)), ScaleY)
                                grScale.DrawString(Str, font, brush, ScaleX, ScaleY)
                            End If
                            CounterY += 1
                        Next
                    End Using
                End Using
            End If
        End Using

        ' The new bitmap is not disposed here; it is handed to ReplaceImage.
        Stp.UI.Obj.ReplaceImage(picObj, bmScale)
    End Sub

    ''' <summary>
    ''' Draws a horizontal scale whose ticks hang from the top edge, 5 px long at large divisions
    ''' and 2 px otherwise. Numbers sit at y = 7. The position mapping matches DrawGraphHorizontal:
    ''' an offset on the left, and a body width of bmWidth minus 2.5 offsets across the range.
    ''' </summary>
    Private Sub DrawScaleHorizontal(ByVal picObj As PictureBox, ByVal Config As UI.DrawingConfig, ByVal WithNumber As Boolean)

        Dim ScaleOffset As Single = Convert.ToSingle(Config.ScaleOffset)
        Dim ScaleMinimum As Single = Convert.ToSingle(Config.ScaleMinimum)
        Dim ScaleMaximum As Single = Convert.ToSingle(Config.ScaleMaximum)
        Dim ScaleSmallDivided As Single = Convert.ToSingle(Config.ScaleSmallDivided)
        Dim ScaleLargeDivided As Single = Convert.ToSingle(Config.ScaleLargeDivided)

        Dim mal As Single = If(ScaleMaximum - ScaleMinimum = 0, 1, ScaleMaximum - ScaleMinimum)
        Dim bmScale As New Bitmap(picObj.Width, picObj.Height)
        Dim bmHeight As Single = Convert.ToSingle(bmScale.Height)
        Dim bmWidth As Single = Convert.ToSingle(bmScale.Width) - 1

        Dim Pitch As Single = ((bmWidth) - (ScaleOffset * 2.5F)) * ScaleSmallDivided / mal
        Dim CounterX As Single = 0


        Dim ScaleX As Single = 0
        Dim ScaleY As Single = 0
        Dim ScaleBarY As Single = 0
        Dim StringWidth As Single = 0
        Dim Str As String = String.Empty

        Using grScale As Graphics = Graphics.FromImage(bmScale)
            grScale.Clear(Control.DefaultBackColor)
            Using dash As New Pen(UI.Defined.ColorScaleLine, 1)
                CounterX = 0
                For i As Single = ScaleMinimum To ScaleMaximum Step ScaleSmallDivided
                    ScaleX = ScaleOffset + (Pitch * CounterX)
                    ScaleBarY = If(i Mod ScaleLargeDivided = 0, 5, 2)
                    grScale.DrawLine(dash, ScaleX, 0, ScaleX, ScaleBarY)
                    CounterX += 1
                Next
            End Using

            If WithNumber = True Then
                Using font As New Font(Me.Font.FontFamily, 7)
                    Using brush As New SolidBrush(UI.Defined.ColorScaleStrings)
                        CounterX = 0
                        For i As Single = ScaleMinimum To ScaleMaximum Step ScaleSmallDivided
                            If (i Mod ScaleLargeDivided) = 0 Then
                                Str = i.ToString
                                StringWidth = grScale.MeasureString(Str, font).Width
                                ' Each number is centered under its tick and pulled left if it
                                ' would pass the right edge. For example, with bmWidth 99 and text
                                ' 20 wide centered at x = 95, the text starts at 85. Since 105
                                ' exceeds 99, it moves to 79.
                                ScaleX = ScaleOffset + (Pitch * CounterX) - (StringWidth / 2)
                                ScaleX = If(ScaleX + StringWidth > bmWidth, bmWidth - StringWidth, ScaleX)
                                ScaleY = 7
                                grScale.DrawString(Str, font, brush, ScaleX, ScaleY)
                            End If
                            CounterX += 1
                        Next
                    End Using
                End Using
            End If
        End Using

        Stp.UI.Obj.ReplaceImage(picObj, bmScale)
    End Sub

    ''' <summary>
    ''' Draws the bar for index 0 of _picValue, _DrwConf and _Crnt.Indication. Dashed grid lines sit
    ''' at the same heights as the DrawScaleSpeed ticks, because both use the same offset, body
    ''' height and Pitch.
    ''' </summary>
    Private Sub DrawGraphSpeed()
        If _Dialog.Activated = False Then Exit Sub

        Dim pictureObject As PictureBox = _picValue(0)
        Dim Config As UI.DrawingConfig = _DrwConf(0)
        Dim Value As Single = Convert.ToSingle(_Crnt.Indication(0))
        Dim ScaleOffset As Single = Convert.ToSingle(Config.ScaleOffset)
        Dim ScaleMinimum As Single = Convert.ToSingle(Config.ScaleMinimum)
        Dim ScaleMaximum As Single = Convert.ToSingle(Config.ScaleMaximum)
        Dim ScaleSmallDivided As Single = Convert.ToSingle(Config.ScaleSmallDivided)

        Dim mal As Single = IIf(ScaleMaximum - ScaleMinimum = 0, 1, ScaleMaximum - ScaleMinimum)
        Dim bmMain As New Bitmap(pictureObject.Width, pictureObject.Height)
        Dim bmHeight As Single = Convert.ToSingle(bmMain.Height) - 1
        Dim bmWidth As Single = Convert.ToSingle(bmMain.Width) - 1
        Dim bmBodyHeight As Single = bmHeight - (ScaleOffset * 2.5)

        Dim Pitch As Single = bmBodyHeight * ScaleSmallDivided / mal
        ' Pitch2 is pixels per unit of value. The bar height is the offset plus the value's
        ' distance above the minimum, and it is then passed to AdjustMinMax with bounds
        ' ScaleOffset - 1 and bmHeight + 1.
        Dim Pitch2 As Single = bmBodyHeight / mal
        Dim CounterY As Single = 0


        Dim ScaleX As Single = 0
        Dim ScaleY As Single = 0

        Using grPicture As Graphics = Graphics.FromImage(bmMain)
            grPicture.Clear(UI.Defined.ColorDrawBack)
            Using dash As New Pen(UI.Defined.ColorScaleDash, 1)
                dash.DashStyle = Drawing2D.DashStyle.Dash
                CounterY = 0
                For i As Single = ScaleMinimum To ScaleMaximum Step ScaleSmallDivided
                    ScaleY = bmHeight - (ScaleOffset + (Pitch * CounterY))
                    grPicture.DrawLine(dash, 0, ScaleY, bmWidth, ScaleY)
                    CounterY += 1
                Next
            End Using

            ' Continuing the earlier example with a value of 30, Pitch2 is 175/60 = 2.92. ScaleY
            ' is then 10 + 87.5 = 97.5, so the bar fills from y = 102.5 down to the bottom. A
            ' value of 60 reaches y = 15, level with the top tick.
            ScaleY = ScaleOffset + ((Value - ScaleMinimum) * Pitch2)
            ScaleY = Defined.Method.AdjustMinMax(ScaleY, ScaleOffset - 1, bmHeight + 1, False)
            ' The bar's color depends on the value, using the same mapping as
            ' UpdateIndicationBackColor.
            Using brush As New SolidBrush(Config.DrawingColor(Value, True))
                grPicture.FillRectangle(brush, 0, bmHeight - ScaleY, bmWidth, ScaleY)
            End Using

        End Using

        Stp.UI.Obj.ReplaceImage(pictureObject, bmMain)
    End Sub

    ''' <summary>
    ''' Fills a bar from the left edge, with the same offset and 2.5-offset body rule as
    ''' DrawScaleHorizontal, so the bar's end lines up with the tick for the same value. For
    ''' example, with bmWidth 100, offset 4 and a range of 0 to 100, a value of 50 gives 4 + 45 = 49
    ''' px.
    ''' </summary>
    Private Sub DrawGraphHorizontal(ByVal picObj As PictureBox, ByVal Value As Double, ByVal Config As UI.DrawingConfig)

        If _Dialog.Activated = False Then Exit Sub

        Dim ScaleOffset As Single = Convert.ToSingle(Config.ScaleOffset)
        Dim ScaleMinimum As Single = Convert.ToSingle(Config.ScaleMinimum)
        Dim ScaleMaximum As Single = Convert.ToSingle(Config.ScaleMaximum)


        Dim mal As Single = IIf(ScaleMaximum - ScaleMinimum = 0, 1, ScaleMaximum - ScaleMinimum)
        Dim bmMain As New Bitmap(picObj.Width, picObj.Height)
        Dim bmHeight As Single = Convert.ToSingle(bmMain.Height) - 1
        Dim bmWidth As Single = Convert.ToSingle(bmMain.Width) - 1
        Dim bmBodyWidth As Single = bmWidth - (ScaleOffset * 2.5)
        Dim Pitch2 As Single = bmBodyWidth / mal

        Dim ScaleX As Single = 0

        Using grPicture As Graphics = Graphics.FromImage(bmMain)
            grPicture.Clear(UI.Defined.ColorDrawBack)

            ScaleX = ScaleOffset + ((Convert.ToSingle(Value) - ScaleMinimum) * Pitch2)
            ' The width is passed to AdjustMinMax with bounds ScaleOffset - 1 and bmWidth + 1
            ' before it is drawn.
            ScaleX = Defined.Method.AdjustMinMax(ScaleX, ScaleOffset - 1, bmWidth + 1, False)
            Using brush As New SolidBrush(Config.DrawingColor(Value, True))
                grPicture.FillRectangle(brush, 0, 0, ScaleX, bmHeight)
            End Using

        End Using

        Stp.UI.Obj.ReplaceImage(picObj, bmMain)
    End Sub

#End Region

#End Region

End Class

' Refreshes the measurement form's on-screen readings from decoded device data: labels, tooltips,
' warning and failure lists, LED state cells and the dipswitch drawing. ClearIndication resets all
' of these to a blank state. One UpdateIndication overload fills them from a ModFonctWithWarning
' record (operation mode plus messages); the other uses a RunInfo89 record (run times, speeds,
' link values, temperatures, displacement, currents, info fields and the LED word). Most numeric
' items are written both to their label in _lblValue and to the _Crnt.Indication slot with the
' same ItemIndex, so other code can read the latest values. Updates are skipped while _Dialog is
' not activated or the matching _Crnt.Unavailable flag is set.
Option Explicit On
Option Strict On

Imports Selronex.Stp
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.[Char]
Imports Selronex.Stp.Protocol.N1

Partial Public Class frm89MeasureServ
    Inherits System.Windows.Forms.Form

    '============================================================
    'Form Procedure
    '============================================================
    Private Overloads Sub ClearIndication(ByVal Index As ProcIndex)
        ' Only ProcIndex.Init is handled; any other index leaves the form unchanged.
        Select Case Index
            Case ProcIndex.Init
                'Warning/Failure List Panel
                pnlWarnList.Visible = False
                pnlFailList.Visible = False

                'Operation Mode
                lblOpMode.Text = String.Empty

                'Warning/Failure
                With lblWarn
                    .BackColor = Stp.UI.Defined.ColorDefaultBack
                    .Text = String.Empty
                End With

                With lblFail
                    .BackColor = Stp.UI.Defined.ColorDefaultBack
                    .Text = String.Empty
                End With
                lblWarnList.Text = String.Empty
                lblFailList.Text = String.Empty

                '-------------------------
                'Control Tab
                '-------------------------
                'Value
                For Each Item As Label In _lblValue
                    ' Entries of _lblValue can be Nothing; they are skipped rather than
                    ' dereferenced.
                    If Item IsNot Nothing Then
                        With Item
                            .BackColor = Stp.UI.Defined.ColorDefaultBack
                            .Text = String.Empty
                        End With
                    End If
                Next

                'State
                For I As Integer = 0 To _lblSt.Length - 1
                    ' _lblSt is an array of label arrays; every state cell, including the LED
                    ' cells filled later by the LED decoders, is reset to the off colour with
                    ' empty text.
                    For Each Item As Label In _lblSt(I)
                        If Item IsNot Nothing Then
                            With Item
                                .BackColor = Stp.UI.Defined.ColorStateOff
                                .Text = String.Empty
                            End With
                        End If
                    Next
                Next

                '-------------------------
                'Misc Tab
                '-------------------------
                lblMiscPumpId.Text = String.Empty
                lblMiscOpPort.Text = String.Empty
                lblSpdSetting.Text = String.Empty

                'Dipswitch
                lbl2ndSpdActive.Visible = False
                lblBrkRes.Visible = False
                ' Drawing the dipswitch from a newly constructed RunInfo89 shows that object's
                ' default switch state instead of values left from an earlier update.
                DrawHardwareDipswitch(New RunInfo89)

                '-------------------------
                'Communication
                '-------------------------
                UpdateCommCycle(False)
                ' All tooltips are removed at once, to match the cleared texts above.
                tipComm.RemoveAll()  'Clear Tooltip
        End Select
    End Sub

    ''' <summary>
    ''' Handles the mode and message record. It sets the operation mode text with a hex and unsigned
    ''' tooltip, then rebuilds the warning and failure banners. Nothing changes unless the dialog is
    ''' active and availability flag 1 is clear.
    ''' </summary>
    Private Overloads Sub UpdateIndication(ByVal Value As ModFonctWithWarning)
        If _Dialog.Activated = False OrElse _Crnt.Unavailable(1) = True Then Exit Sub

        ' The value is read as ModFonct for the mode field, while the message helpers below
        ' receive the original object.
        With CType(Value, ModFonct)
            Dim vItem As Int16Item

            '-------------------------
            'Top Panel
            '-------------------------
            'Operation Mode
            vItem = .PumpOperationMode
            lblOpMode.Text = vItem.ConvertedText
            ' The tooltip shows the raw mode word twice, as hex with 0x and as an unsigned number,
            ' one per line.
            With New Text.StringBuilder()
                .AppendLine(vItem.HexWith0x)
                .AppendLine(vItem.Unsigned.ToString)
                tipComm.SetToolTip(lblOpMode, .ToString)
            End With

            'Warning/Failure Message
            UpdateIndicationWarningMessage(Value)
            ' The two helpers write to separate labels and panels, so calling them in either order
            ' gives the same result.
            UpdateIndicationFailureMessage(Value)

            vItem = Nothing
        End With
    End Sub

    ''' <summary>
    ''' Handles the run information record and is guarded by availability flag 2. Most sections
    ''' follow the same pattern: pick the ItemIndex, store the scaled value in _Crnt.Indication,
    ''' write the formatted label text and set a tooltip with the item's details.
    ''' </summary>
    Private Overloads Sub UpdateIndication(ByVal Value As RunInfo89)
        If _Dialog.Activated = False OrElse _Crnt.Unavailable(2) = True Then Exit Sub

        With CType(Value, RunInfo89)
            Dim No As ItemIndex
            ' Both maxima are read once and reused as the denominators of the ratio tooltips for
            ' the two speeds and for the link current.
            Dim VMaxFreq As Double = .SpvCurrentSpeedSetting.Hz
            Dim OCurrentMax As Double = _Crnt.Threshold.RatingMotorCurrentAccel.UnsignedDivided
            ' One buffer serves every multi-line tooltip, so each use starts with Clear.
            Dim MsgBuf As New Text.StringBuilder

            '-------------------------
            'Left Top: Drive Time
            '-------------------------
            'Pump Running
            No = ItemIndex.RunPump
            With .SpvPumpRunning
                ' Run times are stored as the divided value, while the label shows the item's
                ' Hour(True) result.
                _Crnt.Indication(CInt(No)) = .UnsignedDivided
                _lblValue(CInt(No)).Text = .Hour(True).ToString
                tipComm.SetToolTip(_lblValue(CInt(No)), .Info)
            End With

            'Control Running
            No = ItemIndex.RunCtrl
            With .SpvCtrlRunning
                _Crnt.Indication(CInt(No)) = .UnsignedDivided
                _lblValue(CInt(No)).Text = .Hour(True).ToString
                tipComm.SetToolTip(_lblValue(CInt(No)), .Info)
            End With

            '-------------------------
            'Left Bottom: Speed Indication
            '-------------------------
            'Motor Speed
            No = ItemIndex.SpdMtr
            With .MtrSpeed
                _Crnt.Indication(CInt(No)) = .Hz
                _lblValue(CInt(No)).Text = .HzRpm("{0:F1}/{1:F0}")

                MsgBuf.Clear()
                MsgBuf.AppendLine(.Info)
                MsgBuf.AppendLine(String.Format("Max: {0} [Hz]", VMaxFreq))
                ' The ratio is the quotient in percent. Example: 450 Hz against a 600 Hz setting
                ' gives 75.
                MsgBuf.AppendLine(String.Format("Ratio: {0} [%]", (.Hz / VMaxFreq) * 100))
                tipComm.SetToolTip(_lblValue(CInt(No)), MsgBuf.ToString)
            End With

            'Ambient Speed
            No = ItemIndex.SpdAmb
            With .AmbSpeed
                _Crnt.Indication(CInt(No)) = .Hz
                _lblValue(CInt(No)).Text = .HzRpm("{0:F1}/{1:F0}")

                MsgBuf.Clear()
                MsgBuf.AppendLine(.Info)
                MsgBuf.AppendLine(String.Format("Max: {0} [Hz]", VMaxFreq))
                ' This is the same ratio as for the motor speed. Because the division is on Double
                ' values, a zero speed setting yields Infinity or NaN in the text instead of
                ' throwing.
                MsgBuf.AppendLine(String.Format("Ratio: {0} [%]", (.Hz / VMaxFreq) * 100))
                tipComm.SetToolTip(_lblValue(CInt(No)), MsgBuf.ToString)
            End With

            'Current Speed Setting
            With .SpvCurrentSpeedSetting
                ' HzRpm's format string gives one decimal for Hz and none for rpm.
                lblSpdSetting.Text = .HzRpm("{0:F1}/{1:F0}")
                tipComm.SetToolTip(lblSpdSetting, .Info)
            End With

            'Dipswitch - Change Drive Speed Enabled Option
            lbl2ndSpdActive.Visible = .IsSecondSpeedSelected
            ' The option menu entry at position 4 follows the second-speed enable flag only when
            ' the dialog's process index is 0; otherwise its enabled state is left as it was.
            If _Dialog.ProcIndex = 0 Then
                tsddbOpt.DropDownItems(4).Enabled = .IsSecondSpeedEnabled
            End If

            '-------------------------
            'Right Bottom: LINK Indication
            '-------------------------
            'Link Voltage
            No = ItemIndex.LinkVoltMtr
            With .MtrLinkVoltage
                _Crnt.Indication(CInt(No)) = .UnsignedDivided
                ' The voltage label shows the divided unsigned value with one decimal.
                _lblValue(CInt(No)).Text = (.UnsignedDivided).ToString("F1")
                tipComm.SetToolTip(_lblValue(CInt(No)), .InfoUnsigned(1, 1, 0, 1, 0))
            End With

            No = ItemIndex.LinkVoltAmb
            With .AmbVoltage
                ' Ambient voltage uses the FSV-converted signed value and is shown without
                ' decimals.
                _Crnt.Indication(CInt(No)) = .SignedFsvConverted
                _lblValue(CInt(No)).Text = (.SignedFsvConverted).ToString("F0")
                tipComm.SetToolTip(_lblValue(CInt(No)), .Info(False))
            End With

            'Link Current
            No = ItemIndex.LinkCrnt
            With .MtrLinkCurrent
                _Crnt.Indication(CInt(No)) = .UnsignedDivided
                _lblValue(CInt(No)).Text = (.UnsignedDivided).ToString("F1")

                MsgBuf.Clear()
                MsgBuf.AppendLine(.InfoUnsigned(1, 1, 0, 1, 0))
                MsgBuf.AppendLine(String.Format("Max: {0:F1} [A]", OCurrentMax))
                ' The ratio is taken against the accelerating motor current rating; for example,
                ' 6.0 A against a 12.0 A rating gives 50.
                MsgBuf.AppendLine(String.Format("Ratio: {0} [%]", (.UnsignedDivided / OCurrentMax) * 100))
                tipComm.SetToolTip(_lblValue(CInt(No)), MsgBuf.ToString)
            End With

            'Link Power
            No = ItemIndex.LinkPwr
            With .MtrLinkPower
                _Crnt.Indication(CInt(No)) = .SignedDivided
                ' The label shows the raw signed value while _Crnt.Indication holds the divided
                ' one, so the two can differ by the item's scale; the three temperatures below
                ' follow the same pattern.
                _lblValue(CInt(No)).Text = (.Signed).ToString
                tipComm.SetToolTip(_lblValue(CInt(No)), .InfoSigned(1, 1, 0, 0, 0))
            End With

            '-------------------------
            'Misc Tab
            '-------------------------
            'Breaking Resistor Information
            lblBrkRes.Visible = .IsBreakingResistorActivated

            '-------------------------
            'Control Tab
            '-------------------------
            'Motor Phase Current
            For I As Integer = 0 To Stp.Item.Motor.Defined.NumPhase - 1
                ' Phase currents occupy consecutive indices starting at 6, one per phase up to
                ' NumPhase, so the ItemIndex slots must run in that order.
                No = CType(6 + I, ItemIndex)
                With .MtrPhaseCurrent(I)
                    _Crnt.Indication(CInt(No)) = .SignedDivided
                    _lblValue(CInt(No)).Text = (.SignedDivided).ToString("F1")
                    tipComm.SetToolTip(_lblValue(CInt(No)), .InfoSigned(1, 1, 0, 1, 0))
                End With
            Next

            'Motor Temperature
            No = ItemIndex.TempMtr
            With .MtrMotorTemp
                _Crnt.Indication(CInt(No)) = .SignedDivided
                _lblValue(CInt(No)).Text = (.Signed).ToString
                tipComm.SetToolTip(_lblValue(CInt(No)), .InfoSigned(1, 1, 0, 0, 0))
            End With

            'Controller Temperature
            No = ItemIndex.TempCtrl
            With .MtrCtrlTemp
                _Crnt.Indication(CInt(No)) = .SignedDivided
                _lblValue(CInt(No)).Text = (.Signed).ToString
                tipComm.SetToolTip(_lblValue(CInt(No)), .InfoSigned(1, 1, 0, 0, 0))
            End With

            'Base Temperature
            No = ItemIndex.TempBase
            With .MtrBaseTemp
                _Crnt.Indication(CInt(No)) = .SignedDivided
                _lblValue(CInt(No)).Text = (.Signed).ToString
                tipComm.SetToolTip(_lblValue(CInt(No)), .InfoSigned(1, 1, 0, 0, 0))
            End With

            'Displacement
            For I As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1
                No = CType(28 + I, ItemIndex)
                With .AmbPos(I)
                    ' The stored value drops the sign, so a reading of -2.0 is kept as 2.0 while
                    ' the label still shows "-2.0".
                    _Crnt.Indication(CInt(No)) = (System.Math.Abs(.SignedFsvConverted))
                    _lblValue(CInt(No)).Text = (.SignedFsvConverted).ToString("F1")
                    tipComm.SetToolTip(_lblValue(CInt(No)), .Info(False))
                End With
            Next

            'Peak Displacement
            For I As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1
                ' Peak displacement uses indices starting at 33, with the same absolute-value
                ' storage.
                No = CType(33 + I, ItemIndex)
                With .AmbPeak(I)
                    _Crnt.Indication(CInt(No)) = (System.Math.Abs(.SignedFsvConverted))
                    _lblValue(CInt(No)).Text = (.SignedFsvConverted).ToString("F1")
                    tipComm.SetToolTip(_lblValue(CInt(No)), .Info(False))
                End With
            Next

            'Vibration
            For I As Integer = 0 To Stp.Item.Amb.Defined.NumVib - 1
                ' Vibration values start at index 12 and angles at 15. Both loops run NumVib times
                ' and use the Double values directly, with no scaling.
                No = CType(12 + I, ItemIndex)
                _Crnt.Indication(CInt(No)) = .AmbVibration(I)
                _lblValue(CInt(No)).Text = (.AmbVibration(I)).ToString("F1")
                tipComm.SetToolTip(_lblValue(CInt(No)), (.AmbVibration(I)).ToString)
            Next

            'Angle
            For I As Integer = 0 To Stp.Item.Amb.Defined.NumVib - 1
                No = CType(15 + I, ItemIndex)
                _Crnt.Indication(CInt(No)) = .AmbAngle(I)
                _lblValue(CInt(No)).Text = (.AmbAngle(I)).ToString("F1")
                tipComm.SetToolTip(_lblValue(CInt(No)), (.AmbAngle(I)).ToString)
            Next

            'Current (Axis)
            For I As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1
                ' Plus and minus currents interleave: axis 0 uses 18 and 19, axis 1 uses 20 and
                ' 21, and so on. They are shown with two decimals.
                No = CType(18 + (I * 2), ItemIndex)
                With .AmbCurrentPlus(I)
                    _Crnt.Indication(CInt(No)) = .SignedDivided
                    _lblValue(CInt(No)).Text = (.SignedDivided).ToString("F2")
                    tipComm.SetToolTip(_lblValue(CInt(No)), .Info(True))
                End With
                No = CType(19 + (I * 2), ItemIndex)
                With .AmbCurrentMinus(I)
                    _Crnt.Indication(CInt(No)) = .SignedDivided
                    _lblValue(CInt(No)).Text = (.SignedDivided).ToString("F2")
                    tipComm.SetToolTip(_lblValue(CInt(No)), .Info(True))
                End With
            Next

            'Summation Current
            No = ItemIndex.AmbCrntSum
            ' The summed current is only displayed and is not written to _Crnt.Indication; the
            ' current graph is redrawn from the updated state right after.
            _lblValue(CInt(No)).Text = (.AmbCurrentSum).ToString("F2")
            tipComm.SetToolTip(_lblValue(CInt(No)), (.AmbCurrentSum).ToString)

            'Draw Graph - Current Sum
            DrawGraphAmbCurrent()

            '-------------------------
            'Info Tab
            '-------------------------
            'Damage - TD
            With .SpvDamageTd
                lblDmgTd.Text = (.Unsigned).ToString
                tipComm.SetToolTip(lblDmgTd, .InfoUnsigned(1, 1, 0, 0, 0))
            End With

            'Damage - Air
            With .SpvDamageAir
                lblDmgAir.Text = (.Unsigned).ToString
                tipComm.SetToolTip(lblDmgAir, .InfoUnsigned(1, 1, 0, 0, 0))
            End With

            'Pump ID
            With .MtrPumpIdResistor
                lblMiscPumpId.Text = (.Unsigned).ToString
                MsgBuf.Clear()
                MsgBuf.AppendLine(.InfoUnsigned(1, 1, 0, 0, 0))
                ' The pump ID tooltip adds three decodings of the same hex value from the
                ' PumpIdResistor table: recognition, pump type and resistor.
                MsgBuf.AppendLine(String.Format("Recognized: {0}", Stp.Defined.PumpIdResistor.DecodeRecognized(.Hex)))
                MsgBuf.AppendLine(String.Format("Pump Type: {0}", Stp.Defined.PumpIdResistor.DecodeDrawing(.Hex)))
                MsgBuf.AppendLine(String.Format("Resistor: {0}", Stp.Defined.PumpIdResistor.Decode(.Hex, True)))
                tipComm.SetToolTip(lblMiscPumpId, MsgBuf.ToString)
            End With

            'Operation Port
            With .SpvOperationPort
                ' The operation port label shows the decoded text rather than the number.
                lblMiscOpPort.Text = Stp.Defined.OpPort.Decode(.Unsigned)
                tipComm.SetToolTip(lblMiscOpPort, .InfoUnsigned(1, 1, 0, 0, 1))
            End With

            '-------------------------
            'LED Output
            '-------------------------
            UpdateIndicationLedOutput(.SpvLedOutput)

            '-------------------------
            'Remote Output
            '-------------------------
            UpdateIndicationRemoteOutput(Value)

            '-------------------------
            'Operation Input
            '-------------------------
            UpdateIndicationRemoteInput(Value)
            UpdateIndicationOptionInput(Value)

            '-------------------------
            'Physical Dipswitch
            '-------------------------
            DrawHardwareDipswitch(Value)
            ' The dipswitch group tooltip holds the raw input word in hex, read through its
            ' IntItem view.
            tipComm.SetToolTip(gbxDsw, CType(.SpvHwDswInput, IntItem).HexWith0x)
        End With
    End Sub

    ''' <summary>
    ''' Builds the warning banner and its list from the record's warning bits. With no active bits,
    ''' the banner is disabled and centred, and it is re-enabled only to show disabled warnings
    ''' counted by FailMessage.WarningNum. With active bits, the short text is the count in
    ''' parentheses plus the first warning's text; for example, three bits give "(03) " followed by
    ''' the first string. The list numbers every bit, then adds optional Other and Extra sections.
    ''' </summary>
    Private Sub UpdateIndicationWarningMessage(ByVal Value As ModFonctWithWarning)
        Dim MsgS As String = String.Empty
        Dim MsgL As String = String.Empty
        Dim MsgBuf As New Text.StringBuilder

        Select Case Value.WarningBitNum
            'No Warning
            Case 0
                ' When both counts are zero, lblWarnList and the panel size are not touched here
                ' and keep their earlier content.
                With lblWarn
                    'Indication
                    .BackColor = Stp.UI.Defined.ColorDefaultBack
                    .Enabled = False
                    .Text = Stp.Defined.ShortMessage.NoWarning
                    .TextAlign = ContentAlignment.MiddleCenter

                    'Disabled Warning Exists
                    If CType(Value, FailMessage).WarningNum > 0 Then
                        'Warning - only Disabled Warning
                        With CType(Value, FailMessage)
                            'Short Message
                            MsgS = String.Format("[{0}] (Disabled Warning)", .WarningNum.ToString("00"))

                            'Long Message - Total Warning List
                            For I As Integer = 0 To .WarningNum - 1
                                ' Disabled warnings are decoded through the failure table with
                                ' argument 20 and numbered [01], [02] and so on.
                                MsgL = Stp.Defined.Failure.Decode(.Warning(I), 20)
                                MsgBuf.AppendLine(String.Format("[{0}] {1}", (I + 1).ToString("00"), MsgL))
                            Next
                        End With

                        'Update Indication
                        With lblWarn
                            ' Square brackets around the count mark disabled warnings, while the
                            ' parentheses used below mark active ones.
                            .BackColor = Stp.UI.Defined.ColorDefaultBack
                            .Enabled = True
                            .Text = MsgS
                            .TextAlign = ContentAlignment.MiddleLeft
                        End With
                        With lblWarnList
                            .Text = MsgBuf.ToString
                            pnlWarnList.Height = .Height
                            pnlWarnList.Width = .Width
                        End With
                    End If
                End With

            'Warning Exists
            Case Else
                With Value
                    'Short Message
                    MsgL = Stp.Defined.Warning.Strings(.WarningBitCodes(0))
                    MsgS = String.Format("({0}) {1}", .WarningBitNum.ToString("00"), MsgL)

                    'Long Message - Total Warning List
                    For I As Integer = 0 To .WarningBitNum - 1
                        MsgL = Stp.Defined.Warning.Strings(.WarningBitCodes(I))
                        MsgBuf.AppendLine(String.Format("[{0}] {1}", (I + 1).ToString("00"), MsgL))
                    Next
                    ' AndAlso skips the count when the array is Nothing. Each extra section is
                    ' preceded by two blank lines and a divider.
                    If .WarningOther IsNot Nothing AndAlso .WarningOtherNum > 0 Then
                        MsgBuf.AppendLine()
                        MsgBuf.AppendLine()
                        MsgBuf.AppendLine("--------------------")
                        MsgBuf.AppendLine("Other Warning:")
                        For I As Integer = 0 To .WarningOtherNum - 1
                            MsgL = Stp.Defined.Failure.Decode(.WarningOther(I), 20)
                            MsgBuf.AppendLine(String.Format("  [{0}] {1}", (I + 1).ToString("00"), MsgL))
                        Next
                    End If
                    If .WarningExtra IsNot Nothing AndAlso .WarningExtraNum > 0 Then
                        MsgBuf.AppendLine()
                        MsgBuf.AppendLine()
                        MsgBuf.AppendLine("--------------------")
                        MsgBuf.AppendLine("Extra Warning:")
                        For I As Integer = 0 To .WarningExtraNum - 1
                            MsgL = Stp.Defined.Failure.Decode(.WarningExtra(I), 20)
                            MsgBuf.AppendLine(String.Format("  [{0}] {1}", (I + 1).ToString("00"), MsgL))
                        Next
                    End If
                End With

                'Update Indication
                With lblWarn
                    .BackColor = Stp.UI.Defined.ColorWarningMessage
                    .Enabled = True
                    .Text = MsgS
                    .TextAlign = ContentAlignment.MiddleLeft
                End With
                With lblWarnList
                    .Text = MsgBuf.ToString
                    ' The panel size is copied from the label after its new text is set, so the
                    ' panel follows the label's current dimensions.
                    pnlWarnList.Height = .Height
                    pnlWarnList.Width = .Width
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same scheme for failures, driven by FailMessage.FailureNum. Zero gives a
    ''' disabled, centred no-failure banner. Otherwise the short text is the count plus the first
    ''' decoded failure, for example "(02) " and the first text for two failures, and the list holds
    ''' all of them.
    ''' </summary>
    Private Sub UpdateIndicationFailureMessage(ByVal Value As ModFonctWithWarning)
        Dim MsgS As String = String.Empty
        Dim MsgL As String = String.Empty
        Dim MsgBuf As New Text.StringBuilder

        Select Case CType(Value, FailMessage).FailureNum
            'No Failure
            Case 0
                With lblFail
                    .BackColor = Stp.UI.Defined.ColorDefaultBack
                    ' With no failure, the list label and panel keep their earlier content.
                    .Enabled = False
                    .Text = Stp.Defined.ShortMessage.NoFailure
                    .TextAlign = ContentAlignment.MiddleCenter
                End With

            'Failure Exists
            Case Else
                With CType(Value, FailMessage)
                    'Short Message
                    MsgL = Stp.Defined.Failure.Decode(.Failure(0), 20)
                    MsgS = String.Format("({0}) {1}", .FailureNum.ToString("00"), MsgL)

                    'Long Message - Total Failure List
                    For I As Integer = 0 To .FailureNum - 1
                        MsgL = Stp.Defined.Failure.Decode(.Failure(I), 20)
                        MsgBuf.AppendLine(String.Format("[{0}] {1}", (I + 1).ToString("00"), MsgL))
                    Next
                End With

                'Update Indication
                With lblFail
                    .BackColor = Stp.UI.Defined.ColorFailureMessage
                    .Enabled = True
                    .Text = MsgS
                    .TextAlign = ContentAlignment.MiddleLeft
                End With
                With lblFailList
                    .Text = MsgBuf.ToString
                    pnlFailList.Height = .Height
                    pnlFailList.Width = .Width
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Colours one label from a value through the given DrawingConfig and does nothing while the
    ''' dialog is inactive.
    ''' </summary>
    Private Overloads Sub UpdateIndicationBackColor(ByVal lblObj As Label, ByVal Value As Double, ByVal Config As Stp.UI.DrawingConfig)
        If _Dialog.Activated = False Then Exit Sub

        lblObj.BackColor = Config.DrawingColor(Value, True)
    End Sub

    '-----------------------
    'LED Output
    '-----------------------
    Private Sub UpdateIndicationLedOutput(ByVal Value As Int16Item)
        ' Splits the LED output word into three nibbles, each decoded into one state cell, then
        ' sets a tooltip on the LED group with hex, unsigned and binary forms. For example, &H0345
        ' gives power 3, failure code 4 and rotation code 5.
        If _Dialog.Activated = False Then Exit Sub

        'Update Indication
        UpdateIndicationLedOutputPower(Value.Int32)
        UpdateIndicationLedOutputFailure(Value.Int32)
        UpdateIndicationLedOutputRotation(Value.Int32)

        'Tooltip
        Dim MsgBuf As New Text.StringBuilder
        With Value
            MsgBuf.AppendLine(.HexWith0x)
            MsgBuf.AppendLine((.Unsigned).ToString)
            MsgBuf.AppendLine(.BinWithSpace(-1))
        End With
        tipComm.SetToolTip(gbxLed, MsgBuf.ToString)
    End Sub

    ''' <summary>
    ''' Bits 8 to 11 drive cell _lblSt(0)(2). Values 1 to 5 use the normal colour; 0 shows Off, 1 to
    ''' 3 show the digit, 4 shows Flash and 5 shows On. Values 6 to 15 show "???" with the off
    ''' colour.
    ''' </summary>
    Private Sub UpdateIndicationLedOutputPower(ByVal Value As Integer)
        'Power
        Dim Pw As Integer = (Value >> 8) And &HF
        ' Colour and text come from two separate Select blocks over the same nibble.
        Dim ColorPw As Color = Nothing
        Select Case Pw
            Case 1, 2, 3, 4, 5
                ColorPw = Stp.UI.Defined.ColorStateNormal(False)
            Case Else
                ColorPw = Stp.UI.Defined.ColorStateOff
        End Select
        Dim MsgPw As String = String.Empty
        Select Case Pw
            Case 0
                MsgPw = Stp.Defined.Text.Off
            Case 1, 2, 3
                MsgPw = Pw.ToString
            Case 4
                MsgPw = Stp.Defined.Text.Flash
            Case 5
                MsgPw = Stp.Defined.Text.On
            Case Else
                MsgPw = "???"
        End Select

        With _lblSt(0)(2)
            .BackColor = ColorPw
            .Text = MsgPw
        End With
    End Sub

    ''' <summary>
    ''' Bits 4 to 7 drive cell _lblSt(0)(1). The nibble packs colour and pattern in groups of five:
    ''' 1 to 5 take the warning colour, 6 to 10 the failure colour and 11 to 15 the normal colour.
    ''' Within each group, the position gives 1, 2, 3, Flash or On. For example, 9 is the fourth
    ''' entry of the failure group, so it shows Flash in the failure colour; 0 shows Off.
    ''' </summary>
    Private Sub UpdateIndicationLedOutputFailure(ByVal Value As Integer)
        'Failure
        Dim Fl As Integer = (Value >> 4) And &HF
        Dim ColorFl As Color = Nothing
        Select Case Fl
            Case 1 To 5
                ColorFl = Stp.UI.Defined.ColorStateWarning(False)
            Case 6 To 10
                ColorFl = Stp.UI.Defined.ColorStateFailure(False)
            Case 11 To 15
                ColorFl = Stp.UI.Defined.ColorStateNormal(False)
            Case Else
                ColorFl = Stp.UI.Defined.ColorStateOff
        End Select
        Dim MsgFl As String = String.Empty
        Select Case Fl
            Case 1, 6, 11
                MsgFl = "1"
            Case 2, 7, 12
                MsgFl = "2"
            Case 3, 8, 13
                MsgFl = "3"
            Case 4, 9, 14
                MsgFl = Stp.Defined.Text.Flash
            Case 5, 10, 15
                MsgFl = Stp.Defined.Text.On
            Case Else
                MsgFl = Stp.Defined.Text.Off
        End Select

        With _lblSt(0)(1)
            .BackColor = ColorFl
            .Text = MsgFl
        End With
    End Sub

    ''' <summary>
    ''' Bits 0 to 3 drive cell _lblSt(0)(0). Here the pattern changes every three values, and the
    ''' colour cycles within each triple: normal, then failure, then warning. For example, 5 falls
    ''' in the 4-to-6 triple, so the text is "2", and as the second member it takes the failure
    ''' colour; 0 shows Off.
    ''' </summary>
    Private Sub UpdateIndicationLedOutputRotation(ByVal Value As Integer)
        'Rotation
        Dim Rt As Integer = (Value >> 0) And &HF
        Dim ColorRt As Color = Nothing
        Select Case Rt
            Case 1, 4, 7, 10, 13
                ColorRt = Stp.UI.Defined.ColorStateNormal(False)
            Case 2, 5, 8, 11, 14
                ColorRt = Stp.UI.Defined.ColorStateFailure(False)
            Case 3, 6, 9, 12, 15
                ColorRt = Stp.UI.Defined.ColorStateWarning(False)
            Case Else
                ColorRt = Stp.UI.Defined.ColorStateOff
        End Select
        Dim MsgRt As String = String.Empty
        Select Case Rt
            Case 1, 2, 3
                MsgRt = "1"
            Case 4, 5, 6
                MsgRt = "2"
            Case 7, 8, 9
                MsgRt = "3"
            Case 10, 11, 12
                MsgRt = Stp.Defined.Text.Flash
            Case 13, 14, 15
                MsgRt = Stp.Defined.Text.On
            Case Else
                MsgRt = Stp.Defined.Text.Off
        End Select

        With _lblSt(0)(0)
            .BackColor = ColorRt
            .Text = MsgRt
        End With
    End Sub

End Class

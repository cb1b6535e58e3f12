' Decodes and re-encodes one parameter block exchanged as text with the device, in one of two
' layouts told apart by reply length. The short layout ends with a 44-character pump type, a
' cooling-fan option and ten 8-character history entries. The long layout adds a settle current,
' two speed thresholds, nine reserved words, a 64-character pump type and ten 56-character history
' entries. SetReadReceived checks a reply, records which layout it matched and moves a position
' cursor through it to fill each item object, and CombinedData appends the same items in the same
' order to rebuild the text for writing. Clear, run by the constructor and by Initialize, replaces
' every item with a fresh object and sets the layout flag back to short, so the read order, the
' write order and Clear must stay in step.
Namespace Protocol.Char
    ''' <summary>Parameters of StarterKit</summary>
    Public Class BaseDataConfSecu49
        Inherits Base.Frame

        ''' <summary>Read Length except history data</summary>
        Const _LEN_READ_MIN As Integer = 328

        ''' <summary>Read Length</summary>
        Const _LEN_READ As Integer = 872

        ''' <summary>Num History Items</summary>
        Const _NUM_HIST As Integer = 10

        ''' <summary>Length of P076 history</summary>
        Private Const _HIST_LENP076 As Integer = 56

        ''' <summary>Length of P049 history</summary>
        Private Const _HIST_LENP049 As Integer = 8

        ''' <summary>Length of P076 Pump Type</summary>
        Private Const _PTYPE_LENP076 As Integer = 64

        ''' <summary>Length of P049 Pump Type</summary>
        Private Const _PTYPE_LENP049 As Integer = 44


#Region "Data Items"
        'dsp_parms
        ''' <summary>Warning Function</summary>
        Dim _WarningFunction As Item.Int16Item
        ''' <summary>Runtime for warning</summary>
        Dim _WarningRunTime As Item.Min32Item
        ''' <summary>Normal current for warning</summary>
        Dim _WarningNormalCurrent As Item.Int16Item
        ''' <summary>Normal speed for warning</summary>
        Dim _WarningNormalSpeed As Item.Int16Item
        ''' <summary>Baudrate of COM2</summary>
        Dim _COM2BaudRate As Item.Int16Item
        ''' <summary>Bit Length of COM2</summary>
        Dim _COM2BitLength As Item.Int16Item
        ''' <summary>Stop Bit of COM2</summary>
        Dim _COM2StopBit As Item.Int16Item
        ''' <summary>Parity of Com2</summary>
        Dim _COM2Parity As Item.Int16Item
        ''' <summary>DRIVER TYPE of Com2</summary>
        Dim _COM2DriverType As Item.Int16Item
        ''' <summary>RS485 ID of COM2</summary>
        Dim _COM2Rs485Id As Item.Int16Item
        ''' <summary>Baudrate of COM3</summary>
        Dim _COM3BaudRate As Item.Int16Item
        ''' <summary>Bit Length of COM3</summary>
        Dim _COM3BitLength As Item.Int16Item
        ''' <summary>Stop Bit of COM3</summary>
        Dim _COM3StopBit As Item.Int16Item
        ''' <summary>Parity of COM3</summary>
        Dim _COM3Parity As Item.Int16Item
        ''' <summary>Driver Type of COM3</summary>
        Dim _COM3DriverType As Item.Int16Item
        ''' <summary>RS485 ID of COM3</summary>
        Dim _COM3Rs485Id As Item.Int16Item

        'PumpIDResistor'
        ''' <summary>Pump ID MB D Param Status</summary>
        Dim _PumpIDMBParam As Item.Int16Item
        ''' <summary>Pump ID Resistor D Param Status</summary>
        Dim _PumpIDResistor As Item.Int16Item
        ''' <summary>Reserved1</summary>
        Dim _Reserved1 As Item.Int16Item

        ''' <summary>Radial Compressor High D Offset</summary>
        Dim _RadialHCurrentOffset As Item.Int16Item
        ''' <summary>Radial Compressor Bottom D Offset</summary>
        Dim _RadialBCurrentOffset As Item.Int16Item
        ''' <summary>Accel Current</summary>
        Dim _AccelCurrent As Item.Int16Item

        'PmParms
        ''' <summary>P076 Normal Current</summary>
        Dim _NormalCurrent As Item.Int16Item
        '''<summary>Brake Current</summary>
        Dim _BrakeCurrent As Item.Int16Item
        '''<summary>P076 Settle Current</summary>
        Dim _P076SettleCurrent As Item.Int16Item
        ''' <summary>Driver P Value</summary>
        Dim _DriverPValue As Item.Int16Item
        ''' <summary>Driver I Value</summary>
        Dim _DriverIValue As Item.Int16Item
        '''<summary>Accel Speed Threshold (P076 only)</summary>
        Dim _P076AccelSpeedThreshold As Item.Int16Item
        '''<summary>Brake Speed Threshold (P076 only)</summary>
        Dim _P076BrakeSpeedThreshold As Item.Int16Item
        ''' <summary>Resistor Setpoint</summary>
        Dim _ResistorSetPoint As Item.Int16Item
        ''' <summary>Inductance Setpoint</summary>
        Dim _InductanceSetPoint As Item.Int16Item
        ''' <summary>EMF Setpoint</summary>
        Dim _EMFSetPoint As Item.Int16Item
        ''' <summary>Start Current Setpoint</summary>
        Dim _StartCurrentSetPoint As Item.Int16Item
        ''' <summary>Step Time Setpoint</summary>
        Dim _StepTimeSetPoint As Item.Int16Item
        ''' <summary>Step Number Setpoint</summary>
        Dim _StepNumberSetPoint As Item.Int16Item
        ''' <summary>Stop Freq Setpoint</summary>
        Dim _StopFreqSetPoint As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _PmOptionReserved0 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _PmOptionReserved1 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _PmOptionReserved2 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _PmOptionReserved3 As Item.Int16Item
        ''' <summary>Resistor Gradient</summary>
        Dim _ResGrandient As Item.Int16Item
        ''' <summary>Resistor Offset Tuning</summary>
        Dim _ResOffsetTuning As Item.Int16Item
        ''' <summary>M Resistor Tuning</summary>
        Dim _MResTuning As Item.Int16Item
        ''' <summary>M Temperature Tuning</summary>
        Dim _MTmpTuning As Item.Int16Item
        ''' <summary>Impedance Z Value</summary>
        Dim _ZGain As Item.Int16Item
        ''' <summary>Impedance Z Adjust</summary>
        Dim _ZAdjust As Item.Int16Item
        ''' <summary>Detect Disturbance</summary>
        Dim _DetectDisturbance As Item.Int16Item
        ''' <summary>DSP Command Default0</summary>
        Dim _DspCmdDefault0 As Item.Int16Item
        ''' <summary>DSP Command Default1</summary>
        Dim _DspCmdDefault1 As Item.Int16Item
        ''' <summary>DSP Command Default2</summary>
        Dim _DspCmdDefault2 As Item.Int16Item
        ''' <summary>DSP Command Default3</summary>
        Dim _DspCmdDefault3 As Item.Int16Item
        ''' <summary>Ctrl ID</summary>
        Dim _CtrlID As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved2 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved3 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved4 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved5 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved6 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved7 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved8 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved9 As Item.Int16Item
        ''' <summary>RESERVE</summary>
        Dim _P076Reserved10 As Item.Int16Item

        'PumpType'
        ''' <summary>P076 Pump Type</summary>
        Dim _P076PumpType As Item.AsciiItem
        ''' <summary>P076 History Records</summary>
        Dim _P076HistRec As History59Item()
        ''' <summary>P049 Pump Type</summary>
        Dim _P049PumpType As Item.AsciiItem
        ''' <summary>Cooling FAN Option</summary>
        Dim _P049CoolingFANOpt As Item.Int16Item
        ''' <summary>P049 History Records</summary>
        Dim _P049HistRec As History49Item()
#End Region

        ''' <summary>Check the Type of Output data between P049 and P076</summary>
        Private _IsP049RecType As Boolean


#Region "Properties"
        ''' <summary>Warning Function</summary>
        ReadOnly Property WarningFunction() As Selronex.Stp.Item.Int16Item
            Get
                ' The getter hands out the live item, not a copy of its value, so the bit tests in
                ' the IsOpt properties below see whatever the last accepted read stored here.
                Return _WarningFunction
            End Get
        End Property


        ''' <summary>Runtime for warning</summary>
        ReadOnly Property WarningRunTime() As Selronex.Stp.Item.Min32Item
            Get
                ' This is the one 32-bit value in the block; the read takes Item.Int32Item.Length
                ' characters for it, while every neighbouring field uses the Int16 width.
                Return _WarningRunTime
            End Get
        End Property

        ''' <summary>Normal current for warning</summary>
        ReadOnly Property WarningNormalCurrent() As Selronex.Stp.Item.Int16Item
            Get
                Return _WarningNormalCurrent
            End Get
        End Property

        ''' <summary>Normal speed for warning</summary>
        ReadOnly Property WarningNormalSpeed() As Selronex.Stp.Item.Int16Item
            Get
                Return _WarningNormalSpeed
            End Get
        End Property

        ''' <summary>Baudrate of COM2</summary>
        ReadOnly Property COM2BaudRate() As Selronex.Stp.Item.Int16Item
            Get
                ' Every COM2 and COM3 item returned here is replaced by a new object when
                ' Initialize runs, so a reference kept across that call stops following later
                ' reads.
                Return _COM2BaudRate
            End Get
        End Property

        ''' <summary>Bit Length of COM2</summary>
        ReadOnly Property COM2BitLength() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM2BitLength
            End Get
        End Property

        ''' <summary>Stop Bit of COM2</summary>
        ReadOnly Property COM2StopBit() As Selronex.Stp.Item.Int16Item
            Get
                ' After a read, ConvertedText on this item holds the text decoded from its Hex
                ' value; CombinedData sends only the Hex value back.
                Return _COM2StopBit
            End Get
        End Property

        ''' <summary>Parity of Com2</summary>
        ReadOnly Property COM2Parity() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM2Parity
            End Get
        End Property

        ''' <summary>DRIVER TYPE of Com2</summary>
        ReadOnly Property COM2DriverType() As Selronex.Stp.Item.Int16Item
            Get
                ' ConvertedText is filled by the read through Defined.DriverType.Decode, which
                ' takes an extra argument that the stop-bit and parity decodes do not.
                Return _COM2DriverType
            End Get
        End Property

        ''' <summary>RS485 ID of COM2</summary>
        ReadOnly Property COM2Rs485Id() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM2Rs485Id
            End Get
        End Property

        ''' <summary>Baudrate of COM3</summary>
        ReadOnly Property COM3BaudRate() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM3BaudRate
            End Get
        End Property

        ''' <summary>Bit Length of COM3</summary>
        ReadOnly Property COM3BitLength() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM3BitLength
            End Get
        End Property

        ''' <summary>Stop Bit of COM3</summary>
        ReadOnly Property COM3StopBit() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM3StopBit
            End Get
        End Property

        ''' <summary>Parity of COM3</summary>
        ReadOnly Property COM3Parity() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM3Parity
            End Get
        End Property

        ''' <summary>Driver Type of COM3</summary>
        ReadOnly Property COM3DriverType() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM3DriverType
            End Get
        End Property

        ''' <summary>RS485 ID of COM3</summary>
        ReadOnly Property COM3Rs485Id() As Selronex.Stp.Item.Int16Item
            Get
                Return _COM3Rs485Id
            End Get
        End Property

        ''' <summary>Pump ID MB D Param Status</summary>
        ReadOnly Property PumpIDMBParam() As Item.Int16Item
            Get
                Return _PumpIDMBParam
            End Get
        End Property

        ''' <summary>Pump ID Resistor D Param Status</summary>
        ReadOnly Property PumpIDResistor() As Item.Int16Item
            Get
                Return _PumpIDResistor
            End Get
        End Property

        ''' <summary>Reserved1</summary>
        ReadOnly Property Reserved1() As Item.Int16Item
            Get
                Return _Reserved1
            End Get
        End Property

        ''' <summary>Radial Compressor High D Offset</summary>
        ReadOnly Property RadialHCurrentOffset() As Item.Int16Item
            Get
                Return _RadialHCurrentOffset
            End Get
        End Property

        ''' <summary>Radial Compressor Bottom D Offset</summary>
        ReadOnly Property RadialBCurrentOffset() As Item.Int16Item
            Get
                Return _RadialBCurrentOffset
            End Get
        End Property

        ''' <summary>Accel Current</summary>
        ReadOnly Property AccelCurrent() As Item.Int16Item
            Get
                Return _AccelCurrent
            End Get
        End Property

        ''' <summary>P076 Normal Current</summary>
        ReadOnly Property NormalCurrent() As Item.Int16Item
            Get
                ' Both layouts fill this item, but at different places: fourth of the
                ' layout-specific words in the short record and first in the long one.
                Return _NormalCurrent
            End Get
        End Property

        '''<summary>Brake Current</summary>
        ReadOnly Property BrakeCurrent() As Item.Int16Item
            Get
                ' In the short record Brake is the first layout-specific word; in the long one it
                ' comes second, after Normal.
                Return _BrakeCurrent
            End Get
        End Property

        '''<summary>P076 Settle Current</summary>
        ReadOnly Property P076SettleCurrent() As Item.Int16Item
            Get
                ' Only a long reply writes this item, and only the long branch of CombinedData
                ' sends it, so after a short reply it still shows the value from an earlier long
                ' reply or the cleared default.
                Return _P076SettleCurrent
            End Get
        End Property

        ''' <summary>Driver P Value</summary>
        ReadOnly Property DriverPValue() As Item.Int16Item
            Get
                Return _DriverPValue
            End Get
        End Property

        ''' <summary>Driver I Value</summary>
        ReadOnly Property DriverIValue() As Item.Int16Item
            Get
                Return _DriverIValue
            End Get
        End Property

        '''<summary>Accel Speed Threshold (P076 only)</summary>
        ReadOnly Property P076AccelSpeedThreshold() As Item.Int16Item
            Get
                ' Filled and sent only in the long layout, between DriverI and the resistor
                ' setpoint.
                Return _P076AccelSpeedThreshold
            End Get
        End Property

        '''<summary>Brake Speed Threshold (P076 only)</summary>
        ReadOnly Property P076BrakeSpeedThreshold() As Item.Int16Item
            Get
                ' Filled and sent only in the long layout, directly after the accel speed
                ' threshold.
                Return _P076BrakeSpeedThreshold
            End Get
        End Property


        ''' <summary>Resistor Setpoint</summary>
        ReadOnly Property ResistorSetPoint() As Item.Int16Item
            Get
                Return _ResistorSetPoint
            End Get
        End Property

        ''' <summary>Inductance Setpoint</summary>
        ReadOnly Property InductanceSetPoint() As Item.Int16Item
            Get
                Return _InductanceSetPoint
            End Get
        End Property

        ''' <summary>EMF Setpoint</summary>
        ReadOnly Property EMFSetPoint() As Item.Int16Item
            Get
                Return _EMFSetPoint
            End Get
        End Property

        ''' <summary>Start Current Setpoint</summary>
        ReadOnly Property StartCurrentSetPoint() As Item.Int16Item
            Get
                Return _StartCurrentSetPoint
            End Get
        End Property

        ''' <summary>Step Time Setpoint</summary>
        ReadOnly Property StepTimeSetPoint() As Item.Int16Item
            Get
                Return _StepTimeSetPoint
            End Get
        End Property

        ''' <summary>Step Number Setpoint</summary>
        ReadOnly Property StepNumberSetPoint() As Item.Int16Item
            Get
                Return _StepNumberSetPoint
            End Get
        End Property

        ''' <summary>Stop Freq Setpoint</summary>
        ReadOnly Property StopFreqSetPoint() As Item.Int16Item
            Get
                Return _StopFreqSetPoint
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property PmOptionReserved0() As Item.Int16Item
            Get
                Return _PmOptionReserved0
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property PmOptionReserved1() As Item.Int16Item
            Get
                Return _PmOptionReserved1
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property PmOptionReserved2() As Item.Int16Item
            Get
                Return _PmOptionReserved2
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property PmOptionReserved3() As Item.Int16Item
            Get
                Return _PmOptionReserved3
            End Get
        End Property

        ''' <summary>Resistor Gradient</summary>
        ReadOnly Property ResGrandient() As Item.Int16Item
            Get
                Return _ResGrandient
            End Get
        End Property

        ''' <summary>Resistor Offset Tuning</summary>
        ReadOnly Property ResOffsetTuning() As Item.Int16Item
            Get
                Return _ResOffsetTuning
            End Get
        End Property

        ''' <summary>M Resistor Tuning</summary>
        ReadOnly Property MResTuning() As Item.Int16Item
            Get
                Return _MResTuning
            End Get
        End Property

        ''' <summary>M Temperature Tuning</summary>
        ReadOnly Property MTmpTuning() As Item.Int16Item
            Get
                Return _MTmpTuning
            End Get
        End Property

        ''' <summary>Impedance Z Value</summary>
        ReadOnly Property ZGain() As Item.Int16Item
            Get
                Return _ZGain
            End Get
        End Property

        ''' <summary>Impedance Z Adjust</summary>
        ReadOnly Property ZAdjust() As Item.Int16Item
            Get
                Return _ZAdjust
            End Get
        End Property

        ''' <summary>Detect Disturbance</summary>
        ReadOnly Property DetectDisturbance() As Item.Int16Item
            Get
                Return _DetectDisturbance
            End Get
        End Property

        ''' <summary>DSP Command Default0</summary>
        ReadOnly Property DspCmdDefault0() As Item.Int16Item
            Get
                Return _DspCmdDefault0
            End Get
        End Property

        ''' <summary>DSP Command Default1</summary>
        ReadOnly Property DspCmdDefault1() As Item.Int16Item
            Get
                Return _DspCmdDefault1
            End Get
        End Property

        ''' <summary>DSP Command Default2</summary>
        ReadOnly Property DspCmdDefault2() As Item.Int16Item
            Get
                Return _DspCmdDefault2
            End Get
        End Property

        ''' <summary>DSP Command Default3</summary>
        ReadOnly Property DspCmdDefault3() As Item.Int16Item
            Get
                Return _DspCmdDefault3
            End Get
        End Property

        ''' <summary>Ctrl ID</summary>
        ReadOnly Property CtrlID() As Item.Int16Item
            Get
                ' CtrlID is the last word the two layouts have in common; after it the short
                ' record moves to its pump type and the long record to its nine reserved words.
                Return _CtrlID
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved2() As Item.Int16Item
            Get
                ' The reserved words 2 to 10 are read and written back unchanged in the long
                ' layout so that every later field keeps its position.
                Return _P076Reserved2
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved3() As Item.Int16Item
            Get
                Return _P076Reserved3
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved4() As Item.Int16Item
            Get
                Return _P076Reserved4
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved5() As Item.Int16Item
            Get
                Return _P076Reserved5
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved6() As Item.Int16Item
            Get
                Return _P076Reserved6
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved7() As Item.Int16Item
            Get
                Return _P076Reserved7
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved8() As Item.Int16Item
            Get
                Return _P076Reserved8
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved9() As Item.Int16Item
            Get
                Return _P076Reserved9
            End Get
        End Property

        ''' <summary>RESERVE</summary>
        ReadOnly Property P076Reserved10() As Item.Int16Item
            Get
                Return _P076Reserved10
            End Get
        End Property

        ''' <summary>P076 Pump Type</summary>
        ReadOnly Property P076PumpType() As Item.AsciiItem
            Get
                ' Created 64 characters wide with a space filler, and filled from a 64-character
                ' slice of a long reply.
                Return _P076PumpType
            End Get
        End Property

        ''' <summary>P076 History Records</summary>
        ReadOnly Property P076HistoryRecord() As History59Item()
            Get
                ' The array always has ten slots, indices 0 to 9; Clear puts a new object in each
                ' slot, so entries taken from it before Initialize no longer follow later reads.
                Return _P076HistRec
            End Get
        End Property

        ''' <summary>P049 History Records</summary>
        ReadOnly Property P049HistoryRecord() As History49Item()
            Get
                ' Ten entries; each one is filled from an 8-character slice of a short reply, in
                ' index order.
                Return _P049HistRec
            End Get
        End Property

        ''' <summary>P049 Pump Type</summary>
        ReadOnly Property P049PumpType() As Item.AsciiItem
            Get
                ' Created 44 characters wide with a space filler; CombinedData writes it through
                ' its Strings value rather than Hex.
                Return _P049PumpType
            End Get
        End Property

        ''' <summary>Cooling FAN Option</summary>
        ReadOnly Property P049CoolingFANOption() As Item.Int16Item
            Get
                ' Exists only in the short layout, between the pump type and the first history
                ' entry.
                Return _P049CoolingFANOpt
            End Get
        End Property

        ''' <summary>Check the Type of Output data between P049 and P076</summary>
        ReadOnly Property IsP049RecType() As Boolean
            Get
                ' Set by each SetReadReceived call that gets past the length and prefix checks. It is
                ' True after construction or Initialize.
                Return _IsP049RecType
            End Get
        End Property

        ''' <summary>
        ''' True only when both bits with values 2 and 4 are set in the warning function word; for
        ''' example 6 and 7 give True, while 2 or 4 alone give False.
        ''' </summary>
        ReadOnly Property IsOpt1stDmgLmt() As Boolean
            Get
                Return (_WarningFunction.Int32 And 6) = 6
            End Get
        End Property

        ReadOnly Property IsOptImbalance() As Boolean
            Get
                Return (_WarningFunction.Int32 And _HIST_LENP076) = _HIST_LENP076
            End Get
        End Property

        ReadOnly Property IsOptPumpOverLoad() As Boolean
            Get
                Return (_WarningFunction.Int32 And _PTYPE_LENP076) = _PTYPE_LENP076
            End Get
        End Property

        ''' <summary>
        ''' Tests the single bit with value 128; for example 128 or 198 give True, and 127 gives
        ''' False.
        ''' </summary>
        ReadOnly Property IsOptPumpRTimeOver() As Boolean
            Get
                Return (_WarningFunction.Int32 And 128) = 128
            End Get
        End Property

        ''' <summary>Command and necessary data for writing</summary>
        ReadOnly Property CombinedData() As String
            Get
                ' A new builder on every get, so the text always reflects the current item values;
                ' nothing is cached between calls.
                Dim builder As New System.Text.StringBuilder
                ' The first twenty-two items are shared by both layouts and are appended in the
                ' same order SetReadReceived reads them.
                builder.Append(_WarningFunction.Hex)
                ' The run time goes out through the Min32Item Hex value; the read takes the Int32
                ' width for it, so the two must agree for a round trip.
                builder.Append(_WarningRunTime.Hex)
                builder.Append(_WarningNormalCurrent.Hex)
                builder.Append(_WarningNormalSpeed.Hex)
                builder.Append(_COM2BaudRate.Hex)
                builder.Append(_COM2BitLength.Hex)
                ' Stop bit, parity and driver type go out as Hex; the ConvertedText set on them
                ' during a read has no effect on this output.
                builder.Append(_COM2StopBit.Hex)
                builder.Append(_COM2Parity.Hex)
                builder.Append(_COM2DriverType.Hex)
                builder.Append(_COM2Rs485Id.Hex)
                builder.Append(_COM3BaudRate.Hex)
                builder.Append(_COM3BitLength.Hex)
                builder.Append(_COM3StopBit.Hex)
                builder.Append(_COM3Parity.Hex)
                builder.Append(_COM3DriverType.Hex)
                builder.Append(_COM3Rs485Id.Hex)
                builder.Append(_PumpIDMBParam.Hex)
                builder.Append(_PumpIDResistor.Hex)
                builder.Append(_Reserved1.Hex)
                builder.Append(_RadialHCurrentOffset.Hex)
                builder.Append(_RadialBCurrentOffset.Hex)
                ' AccelCurrent is the last shared field; what follows depends on which layout the
                ' last accepted reply matched.
                builder.Append(_AccelCurrent.Hex)
                ' Uses the format of the last reply that passed the length and prefix checks. After
                ' construction or Initialize it is True, so the short layout is produced before
                ' any read.
                If Me._IsP049RecType Then
                    ' The short-branch order Brake, DriverP, DriverI, Normal matches the read
                    ' branch; reordering any line here without the same change there would shift
                    ' every later field.
                    builder.Append(_BrakeCurrent.Hex)
                    builder.Append(_DriverPValue.Hex)
                    builder.Append(_DriverIValue.Hex)
                    builder.Append(_NormalCurrent.Hex)
                    builder.Append(_ResistorSetPoint.Hex)
                    builder.Append(_InductanceSetPoint.Hex)
                    builder.Append(_EMFSetPoint.Hex)
                    builder.Append(_StartCurrentSetPoint.Hex)
                    builder.Append(_StepTimeSetPoint.Hex)
                    builder.Append(_StepNumberSetPoint.Hex)
                    builder.Append(_StopFreqSetPoint.Hex)
                    builder.Append(_PmOptionReserved0.Hex)
                    builder.Append(_PmOptionReserved1.Hex)
                    builder.Append(_PmOptionReserved2.Hex)
                    builder.Append(_PmOptionReserved3.Hex)
                    builder.Append(_ResGrandient.Hex)
                    builder.Append(_ResOffsetTuning.Hex)
                    builder.Append(_MResTuning.Hex)
                    builder.Append(_MTmpTuning.Hex)
                    builder.Append(_ZGain.Hex)
                    builder.Append(_ZAdjust.Hex)
                    builder.Append(_DetectDisturbance.Hex)
                    builder.Append(_DspCmdDefault0.Hex)
                    builder.Append(_DspCmdDefault1.Hex)
                    builder.Append(_DspCmdDefault2.Hex)
                    builder.Append(_DspCmdDefault3.Hex)
                    builder.Append(_CtrlID.Hex)
                    ' The pump type goes out as text through Strings, not as Hex, matching the
                    ' plain text slice the read hands to Set.
                    builder.Append(_P049PumpType.Strings)
                    ' The cooling-fan option sits between the pump type and the history entries,
                    ' as in the read.
                    builder.Append(_P049CoolingFANOpt.Hex)
                    ' Each history entry goes out as four BCD parts, Month, Day, Hour and Min,
                    ' while the read gives each entry one 8-character slice, so together the four
                    ' parts must fill that width for a reply to round-trip.
                    For ii As Integer = 0 To _NUM_HIST - 1
                        builder.Append(_P049HistRec(ii).Month.Bcd)
                        builder.Append(_P049HistRec(ii).Day.Bcd)
                        builder.Append(_P049HistRec(ii).Hour.Bcd)
                        builder.Append(_P049HistRec(ii).Min.Bcd)
                    Next
                Else
                    ' Mirrors the long-record read order: Normal comes first, and DriverP follows
                    ' Settle.
                    builder.Append(_NormalCurrent.Hex)
                    builder.Append(_BrakeCurrent.Hex)
                    builder.Append(_P076SettleCurrent.Hex)
                    ' DriverP follows Settle in this layout, two places later than in the short
                    ' branch.
                    builder.Append(_DriverPValue.Hex)
                    builder.Append(_DriverIValue.Hex)
                    builder.Append(_P076AccelSpeedThreshold.Hex)
                    builder.Append(_P076BrakeSpeedThreshold.Hex)
                    builder.Append(_ResistorSetPoint.Hex)
                    builder.Append(_InductanceSetPoint.Hex)
                    builder.Append(_EMFSetPoint.Hex)
                    builder.Append(_StartCurrentSetPoint.Hex)
                    builder.Append(_StepTimeSetPoint.Hex)
                    builder.Append(_StepNumberSetPoint.Hex)
                    builder.Append(_StopFreqSetPoint.Hex)
                    builder.Append(_PmOptionReserved0.Hex)
                    builder.Append(_PmOptionReserved1.Hex)
                    builder.Append(_PmOptionReserved2.Hex)
                    builder.Append(_PmOptionReserved3.Hex)
                    builder.Append(_ResGrandient.Hex)
                    builder.Append(_ResOffsetTuning.Hex)
                    builder.Append(_MResTuning.Hex)
                    builder.Append(_MTmpTuning.Hex)
                    builder.Append(_ZGain.Hex)
                    builder.Append(_ZAdjust.Hex)
                    builder.Append(_DetectDisturbance.Hex)
                    builder.Append(_DspCmdDefault0.Hex)
                    builder.Append(_DspCmdDefault1.Hex)
                    builder.Append(_DspCmdDefault2.Hex)
                    builder.Append(_DspCmdDefault3.Hex)
                    builder.Append(_CtrlID.Hex)
                    ' The nine reserved words keep their positions so that the pump type and
                    ' history land where the long read expects them.
                    builder.Append(_P076Reserved2.Hex)
                    builder.Append(_P076Reserved3.Hex)
                    builder.Append(_P076Reserved4.Hex)
                    builder.Append(_P076Reserved5.Hex)
                    builder.Append(_P076Reserved6.Hex)
                    builder.Append(_P076Reserved7.Hex)
                    builder.Append(_P076Reserved8.Hex)
                    builder.Append(_P076Reserved9.Hex)
                    builder.Append(_P076Reserved10.Hex)
                    builder.Append(_P076PumpType)
                    ' Each long history entry goes out as PumpID, two serial numbers, the clock
                    ' text and the code, in that order; the read takes 56 characters per entry for
                    ' the same ten entries.
                    For ii As Integer = 0 To _NUM_HIST - 1
                        builder.Append(_P076HistRec(ii).PumpID.Hex)
                        builder.Append(_P076HistRec(ii).CtrlSerialNumber)
                        builder.Append(_P076HistRec(ii).PumpSerialNumber)
                        builder.Append(_P076HistRec(ii).Clock.CombinedData)
                        builder.Append(_P076HistRec(ii).Code.Hex)
                    Next
                End If
                ' The text holds only the payload fields; no command prefix is added here.
                Return builder.ToString
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Both parameter counts given to the base class are zero.
        ''' </summary>
        Public Sub New()
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(0)

            ' ReDim Preserve on an array that was never sized just creates ten empty slots, 0 to
            ' 9; they stay Nothing until Clear fills them, and any use of a history entry before
            ' that would fail.
            ReDim Preserve _P049HistRec(_NUM_HIST - 1)
            ReDim Preserve _P076HistRec(_NUM_HIST - 1)
            ' Clear must run here because every item field starts as Nothing and CombinedData or a
            ' read would otherwise dereference it.
            Clear()
        End Sub

        ''' <summary>
        ''' The base reset runs first and the local Clear second, so the layout flag and all items
        ''' end in their default state after this call.
        ''' </summary>
        Public Overrides Sub Initialize()
            MyBase.Initialize()
            ' Clear builds new item objects rather than resetting the old ones, so any item a
            ' caller took from a property before this call keeps its old value and is no longer
            ' the one being read or written.
            Clear()
        End Sub

        ''' <summary>
        ''' Shared by the constructor and Initialize; it needs the history arrays already sized,
        ''' which the constructor guarantees before its first call.
        ''' </summary>
        Private Sub Clear()
            ' Loops by the array length, which is ten here because the constructor sized both
            ' arrays from _NUM_HIST.
            For ii As Integer = 0 To _P049HistRec.Length - 1
                _P049HistRec(ii) = New History49Item
            Next

            For ii As Integer = 0 To _P076HistRec.Length - 1
                _P076HistRec(ii) = New History59Item
            Next

            ' The short layout is the default, so CombinedData produces the short layout until a
            ' long reply has been accepted.
            _IsP049RecType = True

            ' Every Int16 item, and the run-time item, are made with the same two arguments, 1 and
            ' CalcIndex.None.
            _WarningFunction = New Item.Int16Item(1, Item.CalcIndex.None)
            _WarningRunTime = New Item.Min32Item(1, Item.CalcIndex.None)
            _WarningNormalCurrent = New Item.Int16Item(1, Item.CalcIndex.None)
            _WarningNormalSpeed = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM2BaudRate = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM2BitLength = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM2StopBit = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM2Parity = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM2DriverType = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM2Rs485Id = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM3BaudRate = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM3BitLength = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM3StopBit = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM3Parity = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM3DriverType = New Item.Int16Item(1, Item.CalcIndex.None)
            _COM3Rs485Id = New Item.Int16Item(1, Item.CalcIndex.None)
            _PumpIDMBParam = New Item.Int16Item(1, Item.CalcIndex.None)
            _PumpIDResistor = New Item.Int16Item(1, Item.CalcIndex.None)
            _Reserved1 = New Item.Int16Item(1, Item.CalcIndex.None)
            _RadialHCurrentOffset = New Item.Int16Item(1, Item.CalcIndex.None)
            _RadialBCurrentOffset = New Item.Int16Item(1, Item.CalcIndex.None)
            _AccelCurrent = New Item.Int16Item(1, Item.CalcIndex.None)
            _NormalCurrent = New Item.Int16Item(1, Item.CalcIndex.None)
            _BrakeCurrent = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076SettleCurrent = New Item.Int16Item(1, Item.CalcIndex.None)
            _DriverPValue = New Item.Int16Item(1, Item.CalcIndex.None)
            _DriverIValue = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076AccelSpeedThreshold = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076BrakeSpeedThreshold = New Item.Int16Item(1, Item.CalcIndex.None)
            _ResistorSetPoint = New Item.Int16Item(1, Item.CalcIndex.None)
            _InductanceSetPoint = New Item.Int16Item(1, Item.CalcIndex.None)
            _EMFSetPoint = New Item.Int16Item(1, Item.CalcIndex.None)
            _StartCurrentSetPoint = New Item.Int16Item(1, Item.CalcIndex.None)
            _StepTimeSetPoint = New Item.Int16Item(1, Item.CalcIndex.None)
            _StepNumberSetPoint = New Item.Int16Item(1, Item.CalcIndex.None)
            _StopFreqSetPoint = New Item.Int16Item(1, Item.CalcIndex.None)
            _PmOptionReserved0 = New Item.Int16Item(1, Item.CalcIndex.None)
            _PmOptionReserved1 = New Item.Int16Item(1, Item.CalcIndex.None)
            _PmOptionReserved2 = New Item.Int16Item(1, Item.CalcIndex.None)
            _PmOptionReserved3 = New Item.Int16Item(1, Item.CalcIndex.None)
            _ResGrandient = New Item.Int16Item(1, Item.CalcIndex.None)
            _ResOffsetTuning = New Item.Int16Item(1, Item.CalcIndex.None)
            _MResTuning = New Item.Int16Item(1, Item.CalcIndex.None)
            _MTmpTuning = New Item.Int16Item(1, Item.CalcIndex.None)
            _ZGain = New Item.Int16Item(1, Item.CalcIndex.None)
            _ZAdjust = New Item.Int16Item(1, Item.CalcIndex.None)
            _DetectDisturbance = New Item.Int16Item(1, Item.CalcIndex.None)
            _DspCmdDefault0 = New Item.Int16Item(1, Item.CalcIndex.None)
            _DspCmdDefault1 = New Item.Int16Item(1, Item.CalcIndex.None)
            _DspCmdDefault2 = New Item.Int16Item(1, Item.CalcIndex.None)
            _DspCmdDefault3 = New Item.Int16Item(1, Item.CalcIndex.None)
            _CtrlID = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved2 = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved3 = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved4 = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved5 = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved6 = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved7 = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved8 = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved9 = New Item.Int16Item(1, Item.CalcIndex.None)
            _P076Reserved10 = New Item.Int16Item(1, Item.CalcIndex.None)
            ' The two pump types are sized from their constants, 64 and 44, and filled with
            ' spaces, matching the slice widths the read takes.
            _P076PumpType = New Item.AsciiItem(_PTYPE_LENP076, " "c)
            _P049PumpType = New Item.AsciiItem(_PTYPE_LENP049, " "c)
            ' The cooling-fan option is created last; it is the one short-only word item.
            _P049CoolingFANOpt = New Item.Int16Item(1, Item.CalcIndex.None)
        End Sub

        ''' <summary>Decode input data</summary>
        ''' <param name="Value">Data from StarterKit</param>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            ' When asked, the raw reply is recorded before any check, so rejected, empty and NAK
            ' replies are still kept in _CommRecv(0).
            If IsSetCommReceived Then
                MyBase._CommRecv(0) = Value
            End If

            ' A Nothing or empty reply returns False and leaves the layout flag and every item as
            ' they were.
            If String.IsNullOrEmpty(Value) Then Return False

            ' A reply that begins with NAK sets the base NAK flag and returns False; no field is
            ' read and the layout flag does not change.
            If Value.StartsWith(Base.CharCode.Nak) Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' The prefix length is taken from WriteCommand; the payload begins right after it.
            Dim pos As Integer = WriteCommand.Length
            ' With a prefix of 6 characters, any reply shorter than 334 is rejected here.
            If Value.Length < pos + _LEN_READ_MIN Then Return False

            ' The short format is chosen only when the reply is exactly the prefix plus 328
            ' characters. Any longer reply is taken as the long format and must reach the prefix
            ' plus 872. For a prefix of n characters, n+328 is short, n+872 or more is long, and
            ' anything from n+329 to n+871 is rejected. The flag is updated only after the
            ' prefix check below has also passed.
            Dim isP049 As Boolean = Value.Length = pos + _LEN_READ_MIN
            If Not isP049 Then
                If Value.Length < pos + _LEN_READ Then Return False
            End If

            ' The prefix text is compared only after the length checks; a mismatch returns False
            ' with no state changed except what was recorded above.
            If Not Value.StartsWith(Me.StartWithReadCheck) Then Return False
            ' The flag is committed here, before any field is parsed, so the layout branch below
            ' and the next CombinedData both follow this reply.
            _IsP049RecType = isP049
            ' _CommData(0) keeps everything after the prefix; characters past the 872 a long reply
            ' needs stay in this stored text but are not parsed into any item.
            MyBase._CommData(0) = Value.Substring(pos)

            ' The cursor starts right after the prefix, and each step moves it on by the width it
            ' just consumed; a field added without its matching advance would shift every later
            ' field.
            pos = WriteCommand.Length
            Me._WarningFunction.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length

            ' The run-time slice uses the Int32 width even though the item is a Min32Item.
            Me._WarningRunTime.Set(Value.Substring(pos, Item.Int32Item.Length), True)
            pos += Item.Int32Item.Length
            Me._WarningNormalCurrent.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._WarningNormalSpeed.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._COM2BaudRate.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._COM2BitLength.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            ' The raw value is stored first and ConvertedText is then derived from its Hex, so
            ' swapping the two lines would decode the value left over from the previous reply.
            With Me._COM2StopBit
                .Set(Value.Substring(pos, Item.Int16Item.Length), True)
                .ConvertedText = Defined.StopBits.Decode(.Hex)
            End With
            pos += Item.Int16Item.Length
            With Me._COM2Parity
                .Set(Value.Substring(pos, Item.Int16Item.Length), True)
                .ConvertedText = Defined.Parity.Decode(.Hex)
            End With
            pos += Item.Int16Item.Length
            With Me._COM2DriverType
                .Set(Value.Substring(pos, Item.Int16Item.Length), True)
                ' Same store-then-decode order as the stop bit and parity, with 255 passed as the
                ' second decode argument.
                .ConvertedText = Defined.DriverType.Decode(.Hex, 255)
            End With
            pos += Item.Int16Item.Length
            ' The RS485 id is stored as a plain number, with no decoded text.
            Me._COM2Rs485Id.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._COM3BaudRate.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._COM3BitLength.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            With Me._COM3StopBit
                ' COM3 repeats the COM2 sequence field for field: baud rate, bit length, stop bit,
                ' parity, driver type and RS485 id.
                .Set(Value.Substring(pos, Item.Int16Item.Length), True)
                .ConvertedText = Defined.StopBits.Decode(.Hex)
            End With
            pos += Item.Int16Item.Length
            With Me._COM3Parity
                .Set(Value.Substring(pos, Item.Int16Item.Length), True)
                .ConvertedText = Defined.Parity.Decode(.Hex)
            End With
            pos += Item.Int16Item.Length
            With Me._COM3DriverType
                .Set(Value.Substring(pos, Item.Int16Item.Length), True)
                .ConvertedText = Defined.DriverType.Decode(.Hex, 255)
            End With
            pos += Item.Int16Item.Length
            Me._COM3Rs485Id.Set(Value.Substring(pos, Item.Int16Item.Length), True)

            pos += Item.Int16Item.Length
            ' The pump ID, reserved and radial offset words follow the COM3 block in both layouts.
            Me._PumpIDMBParam.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._PumpIDResistor.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._Reserved1.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._RadialHCurrentOffset.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._RadialBCurrentOffset.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            Me._AccelCurrent.Set(Value.Substring(pos, Item.Int16Item.Length), True)

            ' The cursor now sits on the first layout-specific field, the same offset for both
            ' layouts.
            pos += Item.Int16Item.Length
            ' The two formats put the shared tuning fields in different orders. The short record
            ' starts Brake, DriverP, DriverI, Normal, while the long one starts Normal, Brake,
            ' Settle, DriverP. Any change here must be matched in the same branch of CombinedData.
            ' Fields that belong only to the other format are not touched by this read and keep
            ' the value they held before.
            If Me._IsP049RecType Then
                ' The short branch reads 27 words, then the 44-character pump type, the fan option
                ' and 80 history characters.
                Me._BrakeCurrent.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DriverPValue.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DriverIValue.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._NormalCurrent.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ResistorSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._InductanceSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._EMFSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._StartCurrentSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._StepTimeSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._StepNumberSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._StopFreqSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._PmOptionReserved0.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._PmOptionReserved1.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._PmOptionReserved2.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._PmOptionReserved3.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ResGrandient.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ResOffsetTuning.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._MResTuning.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._MTmpTuning.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ZGain.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ZAdjust.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DetectDisturbance.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DspCmdDefault0.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DspCmdDefault1.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DspCmdDefault2.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DspCmdDefault3.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._CtrlID.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                ' The pump type is stored from a fixed 44-character slice with no second argument,
                ' as text rather than a hex number.
                Me._P049PumpType.Set(Value.Substring(pos, _PTYPE_LENP049))
                pos += _PTYPE_LENP049
                ' The fan option is read between the pump type and the history entries, the same
                ' spot CombinedData writes it.
                Me._P049CoolingFANOpt.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length

                ' Ten entries of 8 characters each consume 80 characters, in index order 0 to 9.
                For ii As Integer = 0 To _NUM_HIST - 1
                    Me._P049HistRec(ii).Set(Value.Substring(pos, _HIST_LENP049))
                    pos += _HIST_LENP049
                Next
            Else
                ' Settle current and the two speed thresholds exist only in this layout. DriverP
                ' follows Settle here.
                Me._NormalCurrent.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._BrakeCurrent.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076SettleCurrent.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DriverPValue.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DriverIValue.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076AccelSpeedThreshold.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076BrakeSpeedThreshold.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ResistorSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._InductanceSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._EMFSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._StartCurrentSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._StepTimeSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._StepNumberSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._StopFreqSetPoint.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._PmOptionReserved0.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._PmOptionReserved1.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._PmOptionReserved2.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._PmOptionReserved3.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ResGrandient.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ResOffsetTuning.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._MResTuning.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._MTmpTuning.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ZGain.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._ZAdjust.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DetectDisturbance.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DspCmdDefault0.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DspCmdDefault1.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DspCmdDefault2.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._DspCmdDefault3.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._CtrlID.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                ' The nine reserved words are read in order 2 to 10 and written back in the same
                ' order by CombinedData.
                Me._P076Reserved2.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076Reserved3.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076Reserved4.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076Reserved5.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076Reserved6.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076Reserved7.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076Reserved8.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076Reserved9.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length
                Me._P076Reserved10.Set(Value.Substring(pos, Item.Int16Item.Length), True)
                pos += Item.Int16Item.Length

                ' The pump type takes a fixed 64-character slice, 20 more than in the short
                ' layout.
                Me._P076PumpType.Set(Value.Substring(pos, _PTYPE_LENP076))
                pos += _PTYPE_LENP076

                ' Ten entries of 56 characters consume 560 characters, against 80 in the short
                ' layout; together with the 20 extra pump-type characters and 11 extra words, this
                ' accounts for the gap between 872 and 328, which is 544 characters.
                For ii As Integer = 0 To _NUM_HIST - 1
                    Me._P076HistRec(ii).Set(Value.Substring(pos, _HIST_LENP076))
                    pos += _HIST_LENP076
                Next
            End If

            ' True is returned only after every field of the chosen layout has been stored, and
            ' the layout flag and stored payload were already updated above.
            Return True
        End Function


    End Class

End Namespace

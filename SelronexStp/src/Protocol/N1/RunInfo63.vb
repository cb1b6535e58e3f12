' Decodes the fixed-layout reply to command "10001" into typed items grouped as ambient,
' motor-drive and supervisory readings. It also derives vibration amplitudes, angles and a summed
' coil current from those items. The constructor sizes the item arrays and calls Clear, which
' builds fresh items with their scale factors; Initialize runs Clear again after the base reset.
' SetReadReceived rejects empty, NAK, short or wrongly prefixed replies, then moves one offset
' through the string, reading the four full-scale values first and pushing them into the dependent
' items before those items are decoded. Vibration and angle are computed straight after the
' ambient block, using the angle mode held in IsAmbAngle360 at that moment. The item properties
' hand out the live objects and arrays, which Clear replaces with new items.
#Region " Imports "

Imports Selronex.Stp.Item.CalcIndex
Imports Selronex.Stp.Item.Amb
Imports Selronex.Stp.Item.Motor

#End Region ' Imports

Namespace Protocol.N1

    ''' <summary>
    ''' Run Information 63
    ''' 16 bit FSV
    ''' </summary>
    Public Class RunInfo63
        Inherits Base.Frame

#Region " Constants "

        ''' <summary>
        ''' Each count sets both the array size made in the constructor and how many consecutive
        ''' fields SetReadReceived reads for that array, so changing one shifts every later field
        ''' offset in the frame.
        ''' </summary>
        Private Const _NUM_AMB_ST As Integer = 4            ' Ambient status number
        Private Const _NUM_MTR_ST As Integer = 4            ' Motor status number
        Private Const _NUM_TMS_OPT_TEMP As Integer = 3      ' TMS Option Heater number

        ' Length for reading
        Private Const _LEN_READ As Integer = 404

#End Region ' Constants

#Region " Fields "

        ' Ambient
        Private _AmbFsvPosRa As Item.Int16Item      ' Position FSV radial
        ''' <summary>
        ''' Axial position full-scale value; SetReadReceived copies it into position and peak index
        ''' 4 and vibration index 2, while _AmbFsvPosRa covers the indices its loops reach.
        ''' </summary>
        Private _AmbFsvPosAx As Item.Int16Item      ' Position FSV axial
        ''' <summary>
        ''' Full-scale value copied into every element of _AmbCrntP and _AmbCrntM and multiplied
        ''' into AmbCurrentSum.
        ''' </summary>
        Private _AmbFsvCrnt As Item.Int16Item       ' Current FSV
        ''' <summary>
        ''' Full-scale value copied into _AmbSpd before that item is decoded.
        ''' </summary>
        Private _AmbFsvSpd As Item.Int16Item        ' Speed FSV
        ''' <summary>
        ''' Status words read right after the four full-scale fields, _NUM_AMB_ST of them.
        ''' </summary>
        Private _AmbSt As Item.Int16Item()          ' Status
        ''' <summary>
        ''' Sized to Item.Amb.Defined.NumAxis, the same count that sizes _AmbPeak, _AmbCrntP and
        ''' _AmbCrntM.
        ''' </summary>
        Private _AmbPos As Item.FsvRequired16Item() ' Position
        Private _AmbPeak As Item.FsvRequired16Item()    ' Peak position
        ''' <summary>
        ''' Sized to NumVib together with _AmbVibQ and read interleaved R then Q per channel; their
        ''' Hex values feed the vibration calculation and their Signed values the angle.
        ''' </summary>
        Private _AmbVibR As Item.FsvRequired16Item()    ' Real vibration
        Private _AmbVibQ As Item.FsvRequired16Item()    ' Quadrature vibration
        ''' <summary>
        ''' Read interleaved with _AmbCrntM per axis, after all vibration fields.
        ''' </summary>
        Private _AmbCrntP As Item.FsvRequired16Item()   ' Amplifier Coil Current(+)
        Private _AmbCrntM As Item.FsvRequired16Item()   ' Amplifier Coil Current(-)
        ''' <summary>
        ''' Decoded last in the ambient block, after its Fsv is set from _AmbFsvSpd.
        ''' </summary>
        Private _AmbSpd As Item.FsvRequiredSpeedItem    ' IMSS Speed

        ' Motor Drive
        Private _MtrSt As Item.Int16Item()          ' Status
        ''' <summary>
        ''' The one motor-drive item built as an FsvRequired16Item and decoded with the
        ''' three-argument Set, although MtrOverspeedResistor exposes it typed as Int16Item.
        ''' </summary>
        Private _MtrOvsRes As Item.FsvRequired16Item    ' Resistor for overspeed
        Private _MtrAmbVolt As Item.Int16Item       ' Ambient voltage
        Private _MtrDcInVolt As Item.Int16Item      ' DC input voltage
        Private _MtrSpd As Item.SpeedItem    ' IMSS drive speed
        Private _MtrLinkCrnt As Item.Int16Item      ' Link current
        Private _MtrLinkVolt As Item.Int16Item      ' Link voltage
        Private _MtrLinkPwr As Item.Int16Item       ' Link power
        ''' <summary>
        ''' Sized to Item.Motor.Defined.NumPhase; one field per phase is read consecutively.
        ''' </summary>
        Private _MtrPhCrnt As Item.Int16Item()      ' Phase current
        Private _MtrMtrTemp As Item.Int16Item       ' Motor temperature
        Private _MtrBrkResCrnt As Item.Int16Item    ' Break resistor current

        ' Supervisory 
        Private _SpvPumpIdRes As Item.Int16Item             ' Pump ID Resistance
        ''' <summary>
        ''' The two Min32Item counters are the only fields read with the Item.Int32Item.Length
        ''' width.
        ''' </summary>
        Private _SpvPumpMin As Item.Min32Item               ' Pump Minute
        Private _SpvCtrlMin As Item.Min32Item               ' Controller operation Minute
        Private _SpvSpd As Item.SpeedItem            ' IMSS speed
        Private _SpvCtrlTemp As Item.Int16Item              ' control temperature(DSPB)
        Private _SpvApTemp As Item.Int16Item                ' Air intake(F-2) temperature
        Private _SpvMpTemp As Item.Int16Item                ' Mpa temperature
        Private _SpvTmsTemp As Item.Int16Item               ' Temperature for torque motor(TMS)
        ''' <summary>
        ''' Option heater temperatures, _NUM_TMS_OPT_TEMP of them, read right after the TMS
        ''' temperature.
        ''' </summary>
        Private _SpvTmsOptTemp As Item.Int16Item()          ' Option Heater(TMS)
        ''' <summary>
        ''' From here to _SpvRsrvd are twelve single-byte Int08Item fields, read in declaration
        ''' order as the last fields of the frame.
        ''' </summary>
        Private _SpvRemIn As Item.Int08Item                 ' Status
        Private _SpvPwrSt As Item.Int08Item                 ' 24V power status
        Private _SpvSeqSt As Item.Int08Item                 ' Sequence status
        Private _SpvEtcSt As Item.Int08Item                 ' Other status
        Private _SpvHwDswIn As Item.Int08Item               ' Hardware DSW input
        Private _SpvRemOut As Item.Int08Item                ' Remote output control
        Private _SpvLedOut As Item.Int08Item                ' LED output control
        Private _SpvPwrCtrlOut As Item.Int08Item            ' 24V power control
        Private _SpvTmsOut As Item.Int08Item                ' TMS operation output
        Private _SpvDspOut As Item.Int08Item                ' DSP communication
        Private _SpvFlags As Item.Int08Item                 ' Flag
        Private _SpvRsrvd As Item.Int08Item                 ' Reserved


        ' Communication received count from power on
        Private _CommCount As Integer

        ' Vibration
        Private _AmbVib As Double()     ' Vibration

        ' Angle
        Private _AmbAngle As Double()   ' Angle
        ''' <summary>
        ''' Read by SetReadReceived when it computes _AmbAngle, so it must be set before the frame
        ''' is parsed; Clear puts it back to False.
        ''' </summary>
        Private _IsAmbAngle360 As Boolean   ' "True", if Angle is ranged 0-360 deg.

#End Region ' Fields

#Region " Constructors "

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' Initialize as command and get the address number
            MyBase.InitializeCommand("10001")

            ' This command is R/W baoth command. Therefore, it has to set 0 for both setting
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(0)

            ' Re-size array
            Array.Resize(Me._AmbSt, _NUM_AMB_ST)
            ' Array.Resize on the still-Nothing arrays allocates them at these sizes; this has to
            ' come before Clear, whose loops run to each array's Length.
            Array.Resize(Me._AmbPos, Item.Amb.Defined.NumAxis)
            Array.Resize(Me._AmbPeak, Item.Amb.Defined.NumAxis)
            Array.Resize(Me._AmbCrntP, Item.Amb.Defined.NumAxis)
            Array.Resize(Me._AmbCrntM, Item.Amb.Defined.NumAxis)
            Array.Resize(Me._AmbVibR, Item.Amb.Defined.NumVib)
            Array.Resize(Me._AmbVibQ, Item.Amb.Defined.NumVib)
            ' _AmbVib and _AmbAngle hold one Double per vibration channel, and SetReadReceived
            ' writes indices 0 to 2 of them directly.
            Array.Resize(Me._AmbVib, Item.Amb.Defined.NumVib)
            Array.Resize(Me._AmbAngle, Item.Amb.Defined.NumVib)
            Array.Resize(Me._MtrSt, _NUM_MTR_ST)
            Array.Resize(Me._MtrPhCrnt, Item.Motor.Defined.NumPhase)
            Array.Resize(Me._SpvTmsOptTemp, _NUM_TMS_OPT_TEMP)

            ' All data set
            Me.Clear()

        End Sub

#End Region ' Constructors

#Region " Shared Properties "

        ''' <summary>
        ''' Receive Length of STP response (Upwd: 000) (Passed from Selronex.Stp.Controller)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared ReadOnly Property ReadLength() As Integer
            Get
                ' Payload length after the echoed command; SetReadReceived demands at least
                ' WriteCommand.Length plus this many characters.
                Return _LEN_READ
            End Get
        End Property

#End Region ' Shared properties

#Region " Properties "

        ' Ambient
        Public ReadOnly Property AmbScalePositionRadial() As Item.Int16Item
            Get
                ' Item properties return the field objects themselves, so callers see whatever the
                ' latest successful parse decoded; references kept across Initialize point to
                ' discarded items, because Clear builds new ones.
                Return Me._AmbFsvPosRa
            End Get
        End Property
        Public ReadOnly Property AmbScalePositionAxial() As Item.Int16Item

            Get
                Return Me._AmbFsvPosAx
            End Get
        End Property
        Public ReadOnly Property AmbScaleCurrent() As Item.Int16Item
            Get
                Return Me._AmbFsvCrnt
            End Get
        End Property
        Public ReadOnly Property AmbScaleSpeed() As Item.Int16Item
            Get
                Return Me._AmbFsvSpd
            End Get
        End Property
        Public ReadOnly Property AmbStatus() As Item.Int16Item()
            Get
                ' Returns the live array, so callers can replace elements; Clear refills this same
                ' array with new items rather than allocating another.
                Return Me._AmbSt
            End Get
        End Property
        Public ReadOnly Property AmbPos() As Item.FsvRequired16Item()
            Get
                Return Me._AmbPos
            End Get
        End Property
        Public ReadOnly Property AmbPeak() As Item.FsvRequired16Item()
            Get
                Return Me._AmbPeak
            End Get
        End Property
        Public ReadOnly Property AmbVibR() As Item.FsvRequired16Item()
            Get
                Return Me._AmbVibR
            End Get
        End Property
        Public ReadOnly Property AmbVibQ() As Item.FsvRequired16Item()
            Get
                Return Me._AmbVibQ
            End Get
        End Property
        Public ReadOnly Property AmbCurrentPlus() As Item.FsvRequired16Item()
            Get
                Return Me._AmbCrntP
            End Get
        End Property
        Public ReadOnly Property AmbCurrentMinus() As Item.FsvRequired16Item()
            Get
                Return Me._AmbCrntM
            End Get
        End Property
        Public ReadOnly Property AmbSpeed() As Item.FsvRequiredSpeedItem
            Get
                Return Me._AmbSpd
            End Get
        End Property

        ''' <summary>
        ''' Property of Vibration
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AmbVibration() As Double()
            Get
                ' Vibration amplitude per channel from Conv.Calc.Vibration, written during
                ' SetReadReceived; all zero until the first successful parse.
                Return Me._AmbVib
            End Get
        End Property

        ''' <summary>
        ''' Property of Angle
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AmbAngle() As Double()
            Get
                ' Angle per channel from Conv.Calc.Angle; it reflects the angle mode set when the
                ' frame was parsed, and changing IsAmbAngle360 later does not recompute it.
                Return Me._AmbAngle
            End Get
        End Property

        ''' <summary>
        ''' Property of Is calculation Angle by 360 deg. or not
        ''' </summary>
        ''' <value>True: 360 degree</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsAmbAngle360() As Boolean
            Get
                Return Me._IsAmbAngle360
            End Get
            Set(ByVal Value As Boolean)
                ' Affects only angles computed by later successful SetReadReceived calls.
                Me._IsAmbAngle360 = Value
            End Set
        End Property

        ''' <summary>
        '''  Current in Amb.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property AmbCurrentSum() As Double
            Get
                ' cumulative total value of Amp-Coil Currents(+/-) related to '3 point'
                Dim sum As Double = 0.0
                ' Loops over every axis and both polarities, taking each item's Signed value.
                For intI As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                    sum += Me._AmbCrntP(intI).Signed    '累積を称す記載がないため算術和としている
                    sum += Me._AmbCrntM(intI).Signed
                Next intI
                ' Scales the sum by the current full-scale value and divides by Int16.MaxValue
                ' times 1000; for example a sum of 32767 with a full-scale value of 2 gives 2 *
                ' 32767 / 32767000 = 0.002.
                Return (sum * CDbl(Me._AmbFsvCrnt.Signed)) / (CDbl(Int16.MaxValue) * 1000)

            End Get
        End Property

        ' Motor drive
        Public ReadOnly Property MtrStatus() As Item.Int16Item()
            Get
                Return Me._MtrSt
            End Get
        End Property
        Public ReadOnly Property MtrOverspeedResistor() As Item.Int16Item
            Get
                Return Me._MtrOvsRes
            End Get
        End Property
        Public ReadOnly Property MtrAmbVoltage() As Item.Int16Item
            Get
                Return Me._MtrAmbVolt
            End Get
        End Property
        Public ReadOnly Property MtrDcInputVoltage() As Item.Int16Item
            Get
                Return Me._MtrDcInVolt
            End Get
        End Property
        Public ReadOnly Property MtrSpeed() As Item.SpeedItem
            Get
                ' Motor speed is its own item, apart from SpvSpeed and AmbSpeed, read from its own
                ' offset with a 10 Divide scale.
                Return Me._MtrSpd
            End Get
        End Property
        Public ReadOnly Property MtrLinkCurrent() As Item.Int16Item
            Get
                Return Me._MtrLinkCrnt
            End Get
        End Property
        Public ReadOnly Property MtrLinkVoltage() As Item.Int16Item
            Get
                Return Me._MtrLinkVolt
            End Get
        End Property
        Public ReadOnly Property MtrLinkPower() As Item.Int16Item
            Get
                Return Me._MtrLinkPwr
            End Get
        End Property
        Public ReadOnly Property MtrPhaseCurrent() As Item.Int16Item()
            Get
                Return Me._MtrPhCrnt
            End Get
        End Property
        Public ReadOnly Property MtrMotorTemp() As Item.Int16Item
            Get
                Return Me._MtrMtrTemp
            End Get
        End Property
        Public ReadOnly Property MtrBrakeResistorCurrent() As Item.Int16Item
            Get
                Return Me._MtrBrkResCrnt
            End Get
        End Property

        ' Supervisory 
        Public ReadOnly Property SpvPumpIdResistor() As Item.Int16Item
            Get
                Return Me._SpvPumpIdRes
            End Get
        End Property
        Public ReadOnly Property SpvPumpMinuteCount() As Item.Min32Item
            Get
                Return Me._SpvPumpMin
            End Get
        End Property
        Public ReadOnly Property SpvCtrlMinuteCount() As Item.Min32Item
            Get
                Return Me._SpvCtrlMin
            End Get
        End Property
        Public ReadOnly Property SpvSpeed() As Item.SpeedItem
            Get
                Return Me._SpvSpd
            End Get
        End Property
        Public ReadOnly Property SpvCtrlTemp() As Item.Int16Item
            Get
                Return Me._SpvCtrlTemp
            End Get
        End Property
        Public ReadOnly Property SpvApTemp() As Item.Int16Item
            Get
                Return Me._SpvApTemp
            End Get
        End Property
        Public ReadOnly Property SpvMpTemp() As Item.Int16Item
            Get
                Return Me._SpvMpTemp
            End Get
        End Property
        Public ReadOnly Property SpvTmsTemp() As Item.Int16Item
            Get
                Return Me._SpvTmsTemp
            End Get
        End Property
        Public ReadOnly Property SpvTmsOptionTemp() As Item.Int16Item()
            Get
                ' Live array of _NUM_TMS_OPT_TEMP items, refilled in place by Clear.
                Return Me._SpvTmsOptTemp
            End Get
        End Property
        Public ReadOnly Property SpvRemoteInput() As Item.Int08Item
            Get
                Return Me._SpvRemIn
            End Get
        End Property
        Public ReadOnly Property SpvPowerStatus() As Item.Int08Item
            Get
                Return Me._SpvPwrSt
            End Get
        End Property
        Public ReadOnly Property SpvSequenceStatus() As Item.Int08Item
            Get
                Return Me._SpvSeqSt
            End Get
        End Property
        Public ReadOnly Property SpvEtcStatus() As Item.Int08Item
            Get
                Return Me._SpvEtcSt
            End Get
        End Property
        Public ReadOnly Property SpvHwDswInput() As Item.Int08Item
            Get
                Return Me._SpvHwDswIn
            End Get
        End Property
        Public ReadOnly Property SpvRemoteOutput() As Item.Int08Item
            Get
                Return Me._SpvRemOut
            End Get
        End Property
        Public ReadOnly Property SpvLedOutput() As Item.Int08Item
            Get
                Return Me._SpvLedOut
            End Get
        End Property
        Public ReadOnly Property SpvPwrCtrlOutput() As Item.Int08Item
            Get
                Return Me._SpvPwrCtrlOut
            End Get
        End Property
        Public ReadOnly Property SpvTmsOutput() As Item.Int08Item
            Get
                Return Me._SpvTmsOut
            End Get
        End Property
        Public ReadOnly Property SpvDspOutput() As Item.Int08Item
            Get
                Return Me._SpvDspOut
            End Get
        End Property
        Public ReadOnly Property SpvFlags() As Item.Int08Item
            Get
                Return Me._SpvFlags
            End Get
        End Property
        Public ReadOnly Property SpvReserved() As Item.Int08Item
            Get
                Return Me._SpvRsrvd
            End Get
        End Property

        ''' <summary>
        ''' RunInfo count from initial writing by power on (Passed from Selronex.Stp.Controller)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CommCount() As Integer
            Get
                ' Counts successful SetReadReceived parses since the last Clear; empty, NAK, short
                ' or mis-prefixed replies leave it unchanged.
                Return _CommCount
            End Get
        End Property

#End Region ' Properties

#Region " Methods "

        ''' <summary>
        ''' Initialize
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub Initialize()
            ' Base reset first, then Clear, so item data, the counter, the derived arrays and the
            ' angle flag all return to their starting state.
            MyBase.Initialize()

            ' After this IsAmbAngle360 is False again, so a caller that wants 360-degree angles
            ' must set it before the next parse.
            Me.Clear()

        End Sub

        ''' <summary>
        ''' Clear data
        ''' Initialize data only (does not initialize timing data and the others)
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            ' Ambient
            Me._AmbFsvPosRa = New Item.Int16Item(1.0, [None])
            ' Every item is rebuilt rather than reset, so references handed out earlier no longer
            ' follow this frame.
            Me._AmbFsvPosAx = New Item.Int16Item(1.0, [None])
            Me._AmbFsvCrnt = New Item.Int16Item(1.0, [None])
            Me._AmbFsvSpd = New Item.Int16Item(1.0, [None])
            For intIdx As Integer = 0 To Me._AmbSt.Length - 1
                Me._AmbSt(intIdx) = New Item.Int16Item(1.0, [None])
            Next intIdx
            For intIdx As Integer = 0 To Me._AmbPos.Length - 1
                ' The FsvRequired items take 0 as a third constructor argument; SetReadReceived
                ' assigns their Fsv property before decoding them.
                Me._AmbPos(intIdx) = New Item.FsvRequired16Item(1.0, [None], 0)
            Next intIdx
            For intIdx As Integer = 0 To Me._AmbPeak.Length - 1
                Me._AmbPeak(intIdx) = New Item.FsvRequired16Item(1.0, [None], 0)
            Next intIdx
            For intIdx As Integer = 0 To Me._AmbVibR.Length - 1
                Me._AmbVibR(intIdx) = New Item.FsvRequired16Item(1.0, [None], 0)
            Next intIdx
            For intIdx As Integer = 0 To Me._AmbVibQ.Length - 1
                Me._AmbVibQ(intIdx) = New Item.FsvRequired16Item(1.0, [None], 0)
            Next intIdx
            For intIdx As Integer = 0 To Me._AmbCrntP.Length - 1
                ' Coil currents use a 1000 Divide scale, the same 1000 that appears in the
                ' AmbCurrentSum denominator.
                Me._AmbCrntP(intIdx) = New Item.FsvRequired16Item(1000.0, Divide, 0)
            Next intIdx
            For intIdx As Integer = 0 To Me._AmbCrntM.Length - 1
                Me._AmbCrntM(intIdx) = New Item.FsvRequired16Item(1000.0, Divide, 0)
            Next intIdx
            Me._AmbSpd = New Item.FsvRequiredSpeedItem(1.0, [None], 0)

            ' Motor drive
            For intIdx As Integer = 0 To Me._MtrSt.Length - 1
                Me._MtrSt(intIdx) = New Item.Int16Item(1.0, [None])
            Next intIdx
            ' Most motor-drive electrical values use a 10 Divide scale; link power, motor
            ' temperature and brake resistor current use 1.0 with [None].
            Me._MtrOvsRes = New Item.FsvRequired16Item(10, Divide, 0)
            Me._MtrAmbVolt = New Item.Int16Item(10, Divide)
            Me._MtrDcInVolt = New Item.Int16Item(10, Divide)
            Me._MtrSpd = New Item.SpeedItem(10, Divide)
            Me._MtrLinkCrnt = New Item.Int16Item(10, Divide)
            Me._MtrLinkVolt = New Item.Int16Item(10, Divide)
            Me._MtrLinkPwr = New Item.Int16Item(1.0, [None])
            For intIdx As Integer = 0 To Me._MtrPhCrnt.Length - 1
                Me._MtrPhCrnt(intIdx) = New Item.Int16Item(10, Divide)
            Next intIdx
            Me._MtrMtrTemp = New Item.Int16Item(1.0, [None])
            Me._MtrBrkResCrnt = New Item.Int16Item(1.0, [None])

            ' Supervisory 
            Me._SpvPumpIdRes = New Item.Int16Item(1.0, [None])
            Me._SpvPumpMin = New Item.Min32Item(1.0, [None])
            Me._SpvCtrlMin = New Item.Min32Item(1.0, [None])
            ' Supervisory speed uses 1.0 with [None], unlike _MtrSpd, which divides by 10.
            Me._SpvSpd = New Item.SpeedItem(1.0, [None])
            Me._SpvCtrlTemp = New Item.Int16Item(1.0, [None])
            Me._SpvTmsTemp = New Item.Int16Item(1.0, [None])
            Me._SpvApTemp = New Item.Int16Item(1.0, [None])
            Me._SpvMpTemp = New Item.Int16Item(1.0, [None])
            For intIdx As Integer = 0 To Me._SpvTmsOptTemp.Length - 1
                Me._SpvTmsOptTemp(intIdx) = New Item.Int16Item(1.0, [None])
            Next intIdx

            ' Status and control bytes all use 1.0 with [None].
            Me._SpvRemIn = New Item.Int08Item(1.0, [None])
            Me._SpvPwrSt = New Item.Int08Item(1.0, [None])
            Me._SpvSeqSt = New Item.Int08Item(1.0, [None])
            Me._SpvEtcSt = New Item.Int08Item(1.0, [None])
            Me._SpvHwDswIn = New Item.Int08Item(1.0, [None])
            Me._SpvRemOut = New Item.Int08Item(1.0, [None])
            Me._SpvLedOut = New Item.Int08Item(1.0, [None])
            Me._SpvPwrCtrlOut = New Item.Int08Item(1.0, [None])
            Me._SpvTmsOut = New Item.Int08Item(1.0, [None])
            Me._SpvDspOut = New Item.Int08Item(1.0, [None])
            Me._SpvFlags = New Item.Int08Item(1.0, [None])
            Me._SpvRsrvd = New Item.Int08Item(1.0, [None])

            ' Restarting here makes CommCount count only parses since the last Clear.
            Me._CommCount = 0

            ' Vibration
            For intIdx = 0 To Me._AmbVib.Length - 1
                ' Derived values are zeroed in place, and the arrays keep the sizes set in the
                ' constructor.
                Me._AmbVib(intIdx) = 0.0
            Next
            ' Angle
            For intIdx = 0 To Me._AmbAngle.Length - 1
                Me._AmbAngle(intIdx) = 0.0
            Next
            ' Is calculation Angle by 360 deg. or not
            Me._IsAmbAngle360 = False

        End Sub

        ''' <summary>
        ''' Set received message from controller
        ''' </summary>
        ''' <param name="Value">receiving value</param>
        ''' <param name="IsSetCommReceived">True: Set Receiving message in Communication application</param>
        ''' <remarks>
        ''' 1. Set if byte(s) array is storated in Value
        ''' 2. Does NOT check  Checksum. Check the value of Checksum property using Checksum.Value() 
        ''' </remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            ' Stays False on every rejection path; only the full-parse branch sets it True.
            Dim boolRet As Boolean

            ' Set Communication data
            If (IsSetCommReceived) Then

                ' Register the received communication data (sources from socket)
                Me._CommRecv(0) = Value
            End If

            ' Check null 
            If (String.IsNullOrEmpty(Value) = True) Then
                ' A null or empty reply is rejected before any field is touched, so the values
                ' from the previous frame remain.
                boolRet = False

                ' Check NAK 
            ElseIf (Value.StartsWith(Base.CharCode.Nak)) Then

                ' NAK response 
                Me._IsNakRes = True
                ' A NAK reply sets _IsNakRes for the caller and leaves every decoded value from
                ' the previous frame in place.
                boolRet = False

                ' Check length
            Else
                ' Decoding starts just past the echoed command, whose length is taken from
                ' WriteCommand.
                Dim nextOffset As Integer = Me.WriteCommand.Length
                ' Needs the command prefix plus _LEN_READ characters, e.g. a 5-character command
                ' needs at least 409; the field widths read below must add up to no more than
                ' _LEN_READ, or Substring throws part-way through the parse.
                If (Value.Length < (nextOffset + Me._LEN_READ)) Then
                    boolRet = False

                    ' Check command
                ElseIf (Not Value.StartsWith(Me.StartWithReadCheck)) Then
                    ' A reply long enough but not starting with StartWithReadCheck is rejected
                    ' without decoding.
                    boolRet = False
                Else
                    ' Stores the payload past the command in the inherited _CommData slot before
                    ' the fields are parsed.
                    Me._CommData(0) = Value.Substring(nextOffset)

                    ' Ambient
                    Me._AmbFsvPosRa.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    ' The four full-scale values come first in the frame and are decoded before
                    ' anything that depends on them.
                    nextOffset += Item.Int16Item.Length
                    Me._AmbFsvPosAx.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._AmbFsvCrnt.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._AmbFsvSpd.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length

                    ' Full-scale values go into the dependent items here, ahead of their Set calls
                    ' below, so each item holds this frame's scale when its field is decoded.
                    For intIdx As Integer = 0 To Item.Amb.Defined.NumAxis - 2
                        Me._AmbPos(intIdx).Fsv = Me._AmbFsvPosRa.Signed
                        Me._AmbPeak(intIdx).Fsv = Me._AmbFsvPosRa.Signed
                    Next intIdx
                    For intIdx As Integer = 0 To Item.Amb.Defined.NumVib - 2
                        Me._AmbVibR(intIdx).Fsv = Me._AmbFsvPosRa.Signed
                        Me._AmbVibQ(intIdx).Fsv = Me._AmbFsvPosRa.Signed
                    Next intIdx
                    ' Position and peak index 4 and vibration index 2 get the axial full-scale
                    ' value instead of the radial one; these fixed indices and the loop bounds
                    ' above must stay consistent with NumAxis and NumVib.
                    Me._AmbPos(4).Fsv = Me._AmbFsvPosAx.Signed
                    Me._AmbPeak(4).Fsv = Me._AmbFsvPosAx.Signed
                    Me._AmbVibR(2).Fsv = Me._AmbFsvPosAx.Signed
                    Me._AmbVibQ(2).Fsv = Me._AmbFsvPosAx.Signed
                    ' Every coil-current element shares the single current full-scale value.
                    For intIdx As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                        Me._AmbCrntP(intIdx).Fsv = Me._AmbFsvCrnt.Signed
                        Me._AmbCrntM(intIdx).Fsv = Me._AmbFsvCrnt.Signed
                    Next intIdx
                    Me._AmbSpd.Fsv = Me._AmbFsvSpd.Signed

                    ' From here fields are read strictly in frame order, each moving nextOffset on
                    ' by its item width; reordering any read shifts every later field.
                    For intIdx As Integer = 0 To Me._AmbSt.Length - 1
                        Me._AmbSt(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                        nextOffset += Item.Int16Item.Length
                    Next intIdx
                    For intIdx As Integer = 0 To Me._AmbPos.Length - 1
                        ' The FsvRequired items get a third Set argument of 0 that the plain
                        ' Int16Item reads do not take.
                        Me._AmbPos(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True, 0)
                        nextOffset += Item.Int16Item.Length
                    Next intIdx
                    For intIdx As Integer = 0 To Me._AmbPeak.Length - 1
                        Me._AmbPeak(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True, 0)
                        nextOffset += Item.Int16Item.Length
                    Next intIdx
                    For intIdx As Integer = 0 To Item.Amb.Defined.NumVib - 1
                        ' Vibration fields alternate real then quadrature for each channel.
                        Me._AmbVibR(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True, 0)
                        nextOffset += Item.Int16Item.Length
                        Me._AmbVibQ(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True, 0)
                        nextOffset += Item.Int16Item.Length
                    Next intIdx
                    For intIdx As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                        ' Coil currents alternate plus then minus for each axis.
                        Me._AmbCrntP(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True, 0)
                        nextOffset += Item.Int16Item.Length
                        Me._AmbCrntM(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True, 0)
                        nextOffset += Item.Int16Item.Length
                    Next intIdx
                    Me._AmbSpd.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True, 0)
                    nextOffset += Item.Int16Item.Length

                    ' Vibration comes from the Hex forms of R and Q plus the channel's full-scale
                    ' value; channels 0 and 1 use the radial value and channel 2 the axial one,
                    ' matching the Fsv assignments above.
                    Me._AmbVib(0) = Conv.Calc.Vibration(Me._AmbVibR(0).Hex, Me._AmbVibQ(0).Hex, Me._AmbFsvPosRa.Signed, True)
                    Me._AmbVib(1) = Conv.Calc.Vibration(Me._AmbVibR(1).Hex, Me._AmbVibQ(1).Hex, Me._AmbFsvPosRa.Signed, True)
                    Me._AmbVib(2) = Conv.Calc.Vibration(Me._AmbVibR(2).Hex, Me._AmbVibQ(2).Hex, Me._AmbFsvPosAx.Signed, True)
                    ' Angles use the Signed R and Q values and the IsAmbAngle360 setting held at
                    ' this moment.
                    Me._AmbAngle(0) = Conv.Calc.Angle(Me._AmbVibR(0).Signed, Me._AmbVibQ(0).Signed, Me._IsAmbAngle360)
                    Me._AmbAngle(1) = Conv.Calc.Angle(Me._AmbVibR(1).Signed, Me._AmbVibQ(1).Signed, Me._IsAmbAngle360)
                    Me._AmbAngle(2) = Conv.Calc.Angle(Me._AmbVibR(2).Signed, Me._AmbVibQ(2).Signed, Me._IsAmbAngle360)

                    ' Motor drive
                    For intIdx As Integer = 0 To Me._MtrSt.Length - 1
                        ' The motor-drive block starts right after the ambient speed field.
                        Me._MtrSt(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                        nextOffset += Item.Int16Item.Length
                    Next intIdx
                    ' Decoded with the three-argument Set, like the ambient FsvRequired items.
                    Me._MtrOvsRes.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True, 0)
                    nextOffset += Item.Int16Item.Length
                    Me._MtrAmbVolt.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._MtrDcInVolt.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._MtrSpd.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._MtrLinkCrnt.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._MtrLinkVolt.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._MtrLinkPwr.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    ' One field per motor phase, in array order.
                    For intIdx As Integer = 0 To Me._MtrPhCrnt.Length - 1
                        Me._MtrPhCrnt(intIdx).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                        nextOffset += Item.Int16Item.Length
                    Next intIdx
                    Me._MtrMtrTemp.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._MtrBrkResCrnt.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length

                    ' Supervisory 
                    Me._SpvPumpIdRes.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    ' The offset moves on by Int32Item.Length here, so any change to that width
                    ' moves every supervisory field after it.
                    Me._SpvPumpMin.Set(Value.Substring(nextOffset, Item.Int32Item.Length), True)
                    nextOffset += Item.Int32Item.Length
                    Me._SpvCtrlMin.Set(Value.Substring(nextOffset, Item.Int32Item.Length), True)
                    nextOffset += Item.Int32Item.Length
                    Me._SpvSpd.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._SpvCtrlTemp.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._SpvApTemp.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._SpvMpTemp.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    Me._SpvTmsTemp.Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                    nextOffset += Item.Int16Item.Length
                    ' The TMS option temperatures follow the TMS temperature directly.
                    For intI As Integer = 0 To Me._SpvTmsOptTemp.Length - 1
                        Me._SpvTmsOptTemp(intI).Set(Value.Substring(nextOffset, Item.Int16Item.Length), True)
                        nextOffset += Item.Int16Item.Length
                    Next intI

                    ' Single-byte status and control fields finish the frame, each moving the
                    ' offset on by Item.Int08Item.Length.
                    Me._SpvRemIn.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvPwrSt.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvSeqSt.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvEtcSt.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvHwDswIn.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvRemOut.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvLedOut.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvPwrCtrlOut.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvTmsOut.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvDspOut.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    Me._SpvFlags.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length
                    ' Last field read; any characters beyond this offset pass the length check but
                    ' are ignored.
                    Me._SpvRsrvd.Set(Value.Substring(nextOffset, Item.Int08Item.Length), True)
                    nextOffset += Item.Int08Item.Length

                    ' Countup
                    Me._CommCount += 1

                    ' Set the success received status
                    boolRet = True

                    ' Only the full-parse path returns True, after _CommCount was incremented just
                    ' above.
                    Return boolRet
                End If
            End If

            ' Reached by every rejection path with boolRet still False.
            Return boolRet

        End Function

#End Region ' Methods

    End Class

End Namespace

' Parses the "S" command reply, a run-information record of AMB (air motor balance) sensor
' positions and currents, temperatures, link values, speeds, minute counters and vibration
' components. The reply is read into typed item objects, and vibration magnitudes and angles are
' then computed from the R/Q components. The constructor sizes the per-axis and per-vibration
' arrays before Clear fills them with fresh items. Clear runs again from Initialize, which shadows
' the base method, so a call through a base-type reference resets only the base state.
' SetReadReceived never clears fields, so each successful call overwrites the values from the
' previous one.
Option Strict On
Namespace Protocol.Char
    ''' <summary>
    ''' コマンド"RunInfo49"
    ''' </summary>
    Public Class RunInfo49

        Inherits Protocol.Base.Frame

        ''' <summary>
        ''' 読込み時の電文長
        ''' </summary>
        Private Const _LEN_READ As Integer = 136

        ''' <summary>
        ''' フィールド
        ''' </summary>
        Private _AmbPos() As Selronex.Stp.Item.FsvRequired08Item
        ''' <summary>
        ''' The three per-axis arrays are sized from Item.Amb.Defined.NumAxis, and the parser writes
        ''' slots 0 to 4 of each, so NumAxis must be at least 5.
        ''' </summary>
        Private _AmbCrntP() As Selronex.Stp.Item.FsvRequired08Item
        Private _AmbCrntM() As Selronex.Stp.Item.FsvRequired08Item
        Private _TMSTemp As Item.Int16Item
        Private _MotorTemperature As Item.Int16Item
        Private _LinkVoltage As Item.Int16Item
        Private _LinkCurrent As Item.Int16Item
        Private _DriverSpeed As Item.SpeedItem
        Private _PumpIdVoltage As Item.Int08Item
        Private _SpeedPulse As Item.SpeedItem
        Private _AmbFsvPosRa As Item.Int16Item
        Private _AmbFsvPosAx As Item.Int16Item
        Private _AmbFsvCurrent As Item.Int16Item
        Private _CtrlTemperature As Item.Int16Item
        Private _AmplifierTempture As Item.Int16Item
        Private _RotorTempture As Item.Int16Item
        Private _SvCtrlMin As Item.Min32Item
        Private _SvPumpMin As Item.Min32Item
        ''' <summary>
        ''' The R and Q vibration arrays are sized from Item.Amb.Defined.NumVib, but the parser
        ''' fills slots 0 to 2 only, so NumVib must be at least 3. Any higher slots keep what Clear
        ''' gave them.
        ''' </summary>
        Private _AmbVibR() As Item.FsvRequired16Item
        Private _AmbVibQ() As Item.FsvRequired16Item
        Private _MdLinkPower As Item.Int16Item
        Private _MotorResistor As Item.Int16Item
        Private _InputVoltage As Item.Int16Item
        Private _PumpIdResistor As Item.Int16Item
        Private _SvHwDswIn As Item.Int16Item
        ''' <summary>
        ''' Counts replies parsed through to the end of SetReadReceived; Clear resets it to zero.
        ''' </summary>
        Private _CommCount As Integer
        ''' <summary>
        ''' Vibration and angle are computed from the R/Q items during parsing rather than read from
        ''' the reply.
        ''' </summary>
        Private _AmbVib() As Double
        Private _AmbAngle() As Double
        ''' <summary>
        ''' Selects the angle range passed to Conv.Calc.Angle. It is read only while parsing, so a
        ''' change takes effect with the next reply.
        ''' </summary>
        Private _IsAmbAngle360 As Boolean

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            ' Registers command code "S" and declares no read or write parameters.
            MyBase.InitializeCommand("S")
            Me.InitializeReadParamNum(0)
            Me.InitializeWriteParamNum(0)

            ' ReDim on arrays that are not yet allocated simply creates them. They must exist
            ' before Clear, which loops over their lengths.
            ReDim Preserve _AmbPos(Item.Amb.Defined.NumAxis - 1)
            ReDim Preserve _AmbCrntP(Item.Amb.Defined.NumAxis - 1)
            ReDim Preserve _AmbCrntM(Item.Amb.Defined.NumAxis - 1)

            ReDim Preserve _AmbVibR(Item.Amb.Defined.NumVib - 1)
            ReDim Preserve _AmbVibQ(Item.Amb.Defined.NumVib - 1)
            ReDim Preserve _AmbVib(Item.Amb.Defined.NumVib - 1)
            ReDim Preserve _AmbAngle(Item.Amb.Defined.NumVib - 1)

            ' Clear must come after the ReDims because it puts a new item into every array slot.
            Me.Clear()

        End Sub

        ''' <summary>
        ''' エア・モーター・バランスサーボ位置
        ''' </summary>
        Public ReadOnly Property AmbPosition() As Selronex.Stp.Item.FsvRequired08Item()
            Get
                Return _AmbPos
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランス電流
        ''' </summary>
        Public ReadOnly Property AmbCurrentPlus() As Selronex.Stp.Item.FsvRequired08Item()
            Get
                Return _AmbCrntP
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランス電流
        ''' </summary>
        Public ReadOnly Property AmbCurrentMinus() As Selronex.Stp.Item.FsvRequired08Item()
            Get
                Return _AmbCrntM
            End Get
        End Property

        ''' <summary>
        ''' TMS温度
        ''' </summary>
        Public ReadOnly Property TMSTemp() As Selronex.Stp.Item.Int16Item
            Get
                Return _TMSTemp
            End Get
        End Property

        ''' <summary>
        ''' モータ温度
        ''' </summary>
        Public ReadOnly Property MotorTemperature() As Selronex.Stp.Item.Int16Item
            Get
                Return _MotorTemperature
            End Get
        End Property

        ''' <summary>
        ''' リンク電圧
        ''' </summary>
        Public ReadOnly Property LinkVoltage() As Selronex.Stp.Item.Int16Item
            Get
                Return _LinkVoltage
            End Get
        End Property

        ''' <summary>
        ''' リンク電流
        ''' </summary>
        Public ReadOnly Property LinkCurrent() As Selronex.Stp.Item.Int16Item
            Get
                Return _LinkCurrent
            End Get
        End Property

        ''' <summary>
        ''' ドライバスピード
        ''' </summary>
        Public ReadOnly Property DriverSpeed() As Selronex.Stp.Item.SpeedItem
            Get
                Return _DriverSpeed
            End Get
        End Property

        ''' <summary>
        ''' ID電圧
        ''' </summary>
        Public ReadOnly Property PumpIdVoltage() As Selronex.Stp.Item.Int08Item
            Get
                Return _PumpIdVoltage
            End Get
        End Property

        ''' <summary>
        ''' スピードパルス
        ''' </summary>
        Public ReadOnly Property SpeedPulse() As Selronex.Stp.Item.SpeedItem
            Get
                Return _SpeedPulse
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランスセンサの位置(Ra方向)
        ''' </summary>
        Public ReadOnly Property AmbScalePositionRadial() As Selronex.Stp.Item.Int16Item
            Get
                Return _AmbFsvPosRa
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランスセンサの位置(Ax方向)
        ''' </summary>
        Public ReadOnly Property AmbScalePositionAxial() As Selronex.Stp.Item.Int16Item
            Get
                Return _AmbFsvPosAx
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランスセンサの電流
        ''' </summary>
        Public ReadOnly Property AmbScaleCurrent() As Selronex.Stp.Item.Int16Item
            Get
                Return _AmbFsvCurrent
            End Get
        End Property

        ''' <summary>
        ''' SVコントロール温度
        ''' </summary>
        Public ReadOnly Property CtrlTemperature() As Selronex.Stp.Item.Int16Item
            Get
                Return _CtrlTemperature
            End Get
        End Property

        ''' <summary>
        ''' アンプ温度
        ''' </summary>
        Public ReadOnly Property AmplifierTempture() As Selronex.Stp.Item.Int16Item
            Get
                Return _AmplifierTempture
            End Get
        End Property

        ''' <summary>
        ''' ロータ温度
        ''' </summary>
        Public ReadOnly Property RotorTempture() As Selronex.Stp.Item.Int16Item
            Get
                Return _RotorTempture
            End Get
        End Property

        ''' <summary>
        ''' SVコントロール積算時間
        ''' </summary>
        Public ReadOnly Property SvCtrlMinuteCounter() As Selronex.Stp.Item.Min32Item
            Get
                Return _SvCtrlMin
            End Get
        End Property

        ''' <summary>
        ''' SVポンプ積算時間
        ''' </summary>
        Public ReadOnly Property SvPumpMinuteCounter() As Selronex.Stp.Item.Min32Item
            Get
                Return _SvPumpMin
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランスR方向の振動
        ''' </summary>
        Public ReadOnly Property AmbVibR() As Selronex.Stp.Item.FsvRequired16Item()
            Get
                Return _AmbVibR
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランスQ方向の振動
        ''' </summary>
        Public ReadOnly Property AmbVibQ() As Selronex.Stp.Item.FsvRequired16Item()
            Get
                Return _AmbVibQ
            End Get
        End Property

        ''' <summary>
        ''' ドライバ・リンク駆動パワー 
        ''' </summary>
        Public ReadOnly Property MdLinkPower() As Selronex.Stp.Item.Int16Item
            Get
                Return _MdLinkPower
            End Get
        End Property

        ''' <summary>
        ''' モータ抵抗
        ''' </summary>
        Public ReadOnly Property MotorResistor() As Selronex.Stp.Item.Int16Item
            Get
                Return _MotorResistor
            End Get
        End Property

        ''' <summary>
        ''' 入力電圧
        ''' </summary>
        Public ReadOnly Property InputVoltage() As Selronex.Stp.Item.Int16Item
            Get
                Return _InputVoltage
            End Get
        End Property

        ''' <summary>
        ''' ＩＤ抵抗
        ''' </summary>
        Public ReadOnly Property PumpIdResistor() As Selronex.Stp.Item.Int16Item
            Get
                Return _PumpIdResistor
            End Get
        End Property

        ''' <summary>
        ''' SVの残りのDSW入力
        ''' </summary>
        Public ReadOnly Property SvHwDswInput() As Selronex.Stp.Item.Int16Item
            Get
                Return _SvHwDswIn
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランス振動 [um 0-p]
        ''' </summary>
        Public ReadOnly Property AmbVibration() As Double()
            Get
                Return _AmbVib
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランス角度 [°]
        ''' </summary>
        Public ReadOnly Property AmbAngle() As Double()
            Get
                Return _AmbAngle
            End Get
        End Property

        ''' <summary>
        ''' エア・モーター・バランス角度の0°-360°表示モード
        ''' </summary>
        Public Property AmbAngle360() As Boolean
            Get
                Return _IsAmbAngle360
            End Get
            Set(ByVal value As Boolean)
                _IsAmbAngle360 = value
            End Set
        End Property

        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Shadows Sub Initialize()

            'BASE
            MyBase.Initialize()

            'フィールド
            Me.Clear()

        End Sub

        ''' <summary>
        ''' フィールド初期化
        ''' </summary>
        Private Sub Clear()

            ' Each call assigns new instances, so item references a caller took from the
            ' properties earlier still point to the old objects.
            _AmbFsvPosRa = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _AmbFsvPosAx = New Item.Int16Item(1.0, Item.CalcIndex.None)
            ' The sensor current uses factor 1000.0 with CalcIndex.None, while the per-axis
            ' current items below use 1000.0 with CalcIndex.Divide.
            _AmbFsvCurrent = New Item.Int16Item(1000.0, Item.CalcIndex.None)

            For i As Integer = 0 To _AmbPos.Length - 1
                _AmbPos(i) = New Item.FsvRequired08Item(1.0, Item.CalcIndex.None, 0)
            Next

            For i As Integer = 0 To _AmbVibR.Length - 1
                _AmbVibR(i) = New Item.FsvRequired16Item(1.0, Item.CalcIndex.None, 0)
            Next

            For i As Integer = 0 To _AmbVibQ.Length - 1
                _AmbVibQ(i) = New Item.FsvRequired16Item(1.0, Item.CalcIndex.None, 0)
            Next

            For i As Integer = 0 To _AmbCrntP.Length - 1
                _AmbCrntP(i) = New Item.FsvRequired08Item(1000.0, Item.CalcIndex.Divide, 0)
            Next

            For i As Integer = 0 To _AmbCrntM.Length - 1
                _AmbCrntM(i) = New Item.FsvRequired08Item(1000.0, Item.CalcIndex.Divide, 0)
            Next

            ' The computed results go back to 0.0, so a cleared object reports zero vibration and
            ' angle until a full parse completes.
            For i As Integer = 0 To _AmbVib.Length - 1
                _AmbVib(i) = 0.0
            Next

            For i As Integer = 0 To _AmbAngle.Length - 1
                _AmbAngle(i) = 0.0
            Next

            _PumpIdVoltage = New Item.Int08Item(1.0, Item.CalcIndex.None)
            _DriverSpeed = New Item.SpeedItem(1.0, Item.CalcIndex.None)
            ' Link current and voltage are the only non-array items built with factor 10.0 and
            ' CalcIndex.Divide; the other scalars use None.
            _LinkCurrent = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _LinkVoltage = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _MotorTemperature = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _CtrlTemperature = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _AmplifierTempture = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _RotorTempture = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _TMSTemp = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _SpeedPulse = New Item.SpeedItem(1.0, Item.CalcIndex.None)
            _MdLinkPower = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _MotorResistor = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _InputVoltage = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _PumpIdResistor = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _SvHwDswIn = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _SvPumpMin = New Item.Min32Item(1.0, Item.CalcIndex.None)
            _SvCtrlMin = New Item.Min32Item(1.0, Item.CalcIndex.None)

            ' Because the 360° flag is reset here, Initialize also turns AmbAngle360 off, so set
            ' it again after initializing.
            _CommCount = 0
            _IsAmbAngle360 = False

        End Sub

        ''' <summary>
        ''' 応答解析
        ''' </summary>
        ''' <param name="Value">応答データ</param>
        ''' <returns>すべてのデータを取得できた場合TRUE</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            '通信データ
            If IsSetCommReceived Then
                ' The raw reply is stored before any check, so _CommRecv(0) holds even an empty,
                ' NAK or short reply.
                _CommRecv(0) = Value
            End If

            ' Null or empty input fails without touching any item. No failure path clears earlier
            ' values, so after a False return the last good parse stays visible.
            If String.IsNullOrEmpty(Value) Then Return False

            'NAK
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                ' A reply beginning with NAK marks the frame as rejected and stops parsing.
                _IsNakRes = True
                Return False
            End If

            'データ
            Dim offset As Integer = Me.WriteCommand.Length

            ' Requires the command echo plus 136 data characters; shorter input returns False
            ' before any Substring call.
            If Value.Length < offset + _LEN_READ Then Return False
            ' The reply must also begin with the read prefix supplied by the base frame.
            If Not Value.StartsWith(Me.StartWithReadCheck) Then Return False

            'データ部取得
            _CommData(0) = Value.Substring(offset)

            '-----------------------------------------------------------------------'
            'aaa エア・モーター・バランスセンサ位置 [0-255]オフセット128
            '-----------------------------------------------------------------------'
            offset = 54
            ' These three sensor values are read from fixed position 54 of the full reply, counted
            ' from its first character including the echo, and not from the running offset. The
            ' sequential walk restarts from the echo length further down.
            _AmbFsvPosRa.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length

            _AmbFsvPosAx.Set(Value.Substring(offset, Selronex.Stp.Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length

            _AmbFsvCurrent.Set(Value.Substring(offset, Selronex.Stp.Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length

            'aaaR1      [0-255]オフセット128
            'aaaR2      [0-255]オフセット128
            'aaaR3      [0-255]オフセット128
            'aaaR4      [0-255]オフセット128

            For i As Integer = 0 To 3
                ' Radial slots 0 to 3 all receive the one radial sensor value as their Fsv, and
                ' slot 4 receives the axial value. This happens before each slot's own Set call
                ' below, so that call runs with the Fsv from this same reply.
                _AmbPos(i).Fsv = _AmbFsvPosRa.Signed
            Next

            'aaaA1      [0-255]オフセット128
            _AmbPos(4).Fsv = _AmbFsvPosAx.Signed

            'iiiR1      [0-255]オフセット128
            'iiiR2      [0-255]オフセット128
            'iiiR3      [0-255]オフセット128
            'iiiR4      [0-255]オフセット128
            For i As Integer = 0 To 3
                ' Both current arrays take the single sensor current value for all five slots.
                _AmbCrntP(i).Fsv = _AmbFsvCurrent.Signed
            Next

            'iiiA1      [0-255]オフセット128
            _AmbCrntP(4).Fsv = _AmbFsvCurrent.Signed

            'iiiR1      [0-255]オフセット128
            'iiiR2      [0-255]オフセット128
            'iiiR3      [0-255]オフセット128
            'iiiR4      [0-255]オフセット128
            For i As Integer = 0 To 3
                _AmbCrntM(i).Fsv = _AmbFsvCurrent.Signed
            Next

            'iiiA1      [0-255]オフセット128
            _AmbCrntM(4).Fsv = _AmbFsvCurrent.Signed

            ' The walk restarts right after the command echo, and each position and current field
            ' is Int08Item.Length wide.
            offset = Me.WriteCommand.Length
            'エア・モーター・バランスセンサ位置
            For i As Integer = 0 To 4
                _AmbPos(i).Set(Value.Substring(offset, Item.Int08Item.Length), True, 0)
                offset += Item.Int08Item.Length
            Next

            'エア・モーター・バランス電流位置
            For i As Integer = 0 To 4
                ' Plus and minus currents alternate by axis in the reply: P0, M0, P1, M1, and so
                ' on through axis 4.
                _AmbCrntP(i).Set(Value.Substring(offset, Item.Int08Item.Length), True, 0)
                offset += Item.Int08Item.Length
                _AmbCrntM(i).Set(Value.Substring(offset, Item.Int08Item.Length), True, 0)
                offset += Item.Int08Item.Length
            Next
            'TMS温度  (DEC  (106))
            _TMSTemp.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            'モータ温度  (DEC  (110))
            _MotorTemperature.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            'リンク電圧  (0.5945 x DEC (92 or 93))
            _LinkVoltage.Set(Value.Substring(offset, Item.Int08Item.Length), True)
            ' Link voltage and link current are Int16Item fields, yet each is given an
            ' Int08Item.Length slice and the offset advances by that width.
            offset += Item.Int08Item.Length
            'リンク電流  (0.488 x DEC  (91))
            _LinkCurrent.Set(Value.Substring(offset, Item.Int08Item.Length), True)
            offset += Item.Int08Item.Length
            'ドライバスピード (hex) 
            _DriverSpeed.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            'ID電圧  (0.0102 x DEC (93))
            _PumpIdVoltage.Set(Value.Substring(offset, Item.Int08Item.Length), True)
            offset += Item.Int08Item.Length
            'スピードパルス (hex) 
            _SpeedPulse.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length

            ' Three Int16-width fields with no matching item are skipped by advancing the offset
            ' only.
            offset += Item.Int16Item.Length 'TMS Speed Pulse Comm Error Count
            offset += Item.Int16Item.Length 'TMS Soft Error Count
            offset += Item.Int16Item.Length 'TMS Communication Err Count

            'AMB_CONTORL  mA
            _CtrlTemperature.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            'AMB_AMP     mA
            _AmplifierTempture.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            'AMB_ROTOR   mA
            _RotorTempture.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length

            'SVコントロール積算時間
            _SvCtrlMin.Set(Value.Substring(offset, Item.Int32Item.Length), True)
            ' Both minute counters are Min32Item objects, and each takes a slice Int32Item.Length
            ' wide.
            offset += Item.Int32Item.Length
            'SVポンプ積算時間
            _SvPumpMin.Set(Value.Substring(offset, Item.Int32Item.Length), True)
            offset += Item.Int32Item.Length

            ' The reply holds only three R/Q pairs, interleaved as R0, Q0, R1, Q1, R2, Q2; no
            ' axial pair is read.
            For i As Integer = 0 To 2 'Exclude Axial

                _AmbVibR(i).Set(Value.Substring(offset, Item.Int16Item.Length), True, 0)
                offset += Item.Int16Item.Length

                _AmbVibQ(i).Set(Value.Substring(offset, Item.Int16Item.Length), True, 0)
                offset += Item.Int16Item.Length

            Next

            For i As Integer = 0 To 2 'Exclude Axial

                ' Each component is its Int16 value divided by 4, and the result is twice the
                ' vector length. For example, Int16 values 12 and 16 give R = 3 and Q = 4, a
                ' length of 5, so _AmbVib(i) = 10.
                Dim R As Double = _AmbVibR(i).Int16 / 4.0
                Dim Q As Double = _AmbVibQ(i).Int16 / 4.0

                _AmbVib(i) = 2 * Math.Sqrt(Math.Pow(R, 2) + Math.Pow(Q, 2))

            Next

            ' Angles use the Signed values of the same pairs and the current AmbAngle360 setting.
            ' No offset is consumed here, so the walk below continues right after Q2.
            _AmbAngle(0) = Conv.Calc.Angle(_AmbVibR(0).Signed, _AmbVibQ(0).Signed, _IsAmbAngle360)
            _AmbAngle(1) = Conv.Calc.Angle(_AmbVibR(1).Signed, _AmbVibQ(1).Signed, _IsAmbAngle360)
            _AmbAngle(2) = Conv.Calc.Angle(_AmbVibR(2).Signed, _AmbVibQ(2).Signed, _IsAmbAngle360)

            'ドライバ・リンク駆動パワー 
            _MdLinkPower.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            'モータ抵抗  (0.1102 x DEC (93))   
            _MotorResistor.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            '入力電圧  (0.3030 x DEC (92 or 93))
            _InputVoltage.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            'ＩＤ抵抗  (4.9 x DEC (91))    
            _PumpIdResistor.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            'SVの残りのDSW入力  
            _SvHwDswIn.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            ' Incremented only after every field was read, so the count is the number of complete
            ' parses since the last Clear.
            _CommCount += 1

            Return True

        End Function

    End Class

End Namespace

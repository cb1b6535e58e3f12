' Parses and rebuilds the fixed-width text of an ETMS status reply and of ETMS device
' configuration records. Each item class has the same lifecycle: the constructor sizes any child
' arrays and calls Initialize, Set slices a string left to right into its fields, and CombinedData
' appends the fields again in that same order. EtmsStatus is the frame: SetReadReceived checks a
' raw reply and passes its data part to EtmsPumpInfoItem.Set and then to EtmsStatusInfoItem.Set.
' The nested items nest further, with four input-device and four output-device status records
' inside the status item and four control records inside each output-device config.
Option Explicit On
Option Strict On

Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N6


    ''' <summary>
    ''' Status block for four devices. Set takes an 88-character minimum and fills a working time, a
    ''' mode, four failure bytes, four input-device records and four output-device records, in that
    ''' order.
    ''' </summary>
    Public Class EtmsStatusInfoItem

#Region "各定数定義"

        ''' <summary>センサー数・デバイス数</summary>
        Private Const _NUM_DEV As Integer = 4

        ''' <summary>ステータス情報データ数</summary>
        Private Const _LEN_DATA As Integer = 88

#End Region

#Region "構造体インスタンス定義"

        ''' <summary>
        ''' Holds everything from the start of the string given to Set, including any characters
        ''' beyond the 88 that are parsed. It is String.Empty after Initialize.
        ''' </summary>
        Private _SetData As String
        Private _WorkTime As EtmsKernelItem
        Private _Mode As Int16Item
        Private _FailSens As Int08Item
        Private _FailTempLo As Int08Item
        Private _FailTempUp As Int08Item
        Private _FailOther As Int08Item
        ''' <summary>
        ''' The constructor sizes both arrays to _NUM_DEV, so indices run 0 to 3. Initialize and Set
        ''' loop over their Length, so changing _NUM_DEV changes how much text Set consumes.
        ''' </summary>
        Private _InDevSt() As EtmsInDevStatusItem
        Private _OutDevSt() As EtmsOutDevStatusItem

#End Region

#Region "生成・消滅構築子"

        Public Sub New()
            ' ReDim Preserve on arrays that are still Nothing just creates them with four Nothing
            ' slots. This must run before Initialize, which reads _InDevSt.Length and would throw
            ' on a Nothing array.
            ReDim Preserve _InDevSt(_NUM_DEV - 1)
            ReDim Preserve _OutDevSt(_NUM_DEV - 1)
            Initialize()
        End Sub

#End Region

#Region "プロパティー定義"

        Public Shared ReadOnly Property Length() As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' The order here must match the slice order in Set, so that parsed fields written back
        ''' come out in the received layout. Each device record adds its own CombinedData, not a hex
        ''' value.
        ''' </summary>
        Public ReadOnly Property CombinedData() As String
            Get
                Dim wBuf As New System.Text.StringBuilder
                '-- データ
                wBuf.Append(_WorkTime.Hex)
                wBuf.Append(_Mode.Hex)
                wBuf.Append(_FailSens.Hex)
                wBuf.Append(_FailTempLo.Hex)
                wBuf.Append(_FailTempUp.Hex)
                wBuf.Append(_FailOther.Hex)
                For i = 0 To (_InDevSt.Length - 1)
                    wBuf.Append(_InDevSt(i).CombinedData)
                Next
                For i = 0 To (_OutDevSt.Length - 1)
                    wBuf.Append(_OutDevSt(i).CombinedData)
                Next
                Return wBuf.ToString
            End Get
        End Property

        Public ReadOnly Property SetData() As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property WorkingTime() As EtmsKernelItem
            Get
                Return _WorkTime
            End Get
        End Property

        Public ReadOnly Property TmsMode() As Int16Item
            Get
                Return _Mode
            End Get
        End Property

        Public ReadOnly Property SensorFailure() As Int08Item
            Get
                Return _FailSens
            End Get
        End Property

        Public ReadOnly Property LowerTempFailure() As Int08Item
            Get
                Return _FailTempLo
            End Get
        End Property

        Public ReadOnly Property HigherTempFailure() As Int08Item
            Get
                Return _FailTempUp
            End Get
        End Property

        Public ReadOnly Property OtherFailure() As Int08Item
            Get
                Return _FailOther
            End Get
        End Property

        Public ReadOnly Property InputDeviceStatus() As EtmsInDevStatusItem()
            Get
                Return _InDevSt
            End Get
        End Property

        Public ReadOnly Property OutputDeviceStatus() As EtmsOutDevStatusItem()
            Get
                Return _OutDevSt
            End Get
        End Property

        ''' <summary>
        ''' Bit 2*i of the sensor-failure byte is the flag for sensor i; only even bits are read.
        ''' For example, a value of &amp;H05 (binary 0101) sets bits 0 and 2, which gives sensors 0
        ''' and 1 True and sensors 2 and 3 False.
        ''' </summary>
        Public ReadOnly Property SensorFailState() As Boolean()
            Get
                ' Dim sts(4) gives five entries, 0 to 4. The loop fills only 0 to 3, so entry 4 is
                ' always False. The same holds in the five properties below.
                Dim sts(4) As Boolean
                Dim dta As Integer = _FailSens.Int32
                For i = 0 To 3
                    sts(i) = ((dta >> (i * 2)) And 1) = 1
                Next
                Return sts
            End Get
        End Property

        ''' <summary>
        ''' The lower-temperature byte packs two flags per sensor. This property reads the even bit
        ''' 2*i, and LowerTempPreHeatingState reads the odd bit 2*i+1 of the same byte.
        ''' </summary>
        Public ReadOnly Property LowerTempAfterHeatedState() As Boolean()
            Get
                Dim sts(4) As Boolean
                Dim dta As Integer = _FailTempLo.Int32
                For i = 0 To 3
                    sts(i) = ((dta >> (i * 2)) And 1) = 1
                Next
                Return sts
            End Get
        End Property

        Public ReadOnly Property LowerTempPreHeatingState() As Boolean()
            Get
                Dim sts(4) As Boolean
                Dim dta As Integer = _FailTempLo.Int32
                For i = 0 To 3
                    ' Odd bit 2*i+1 belongs to sensor i. For example, &H02 (binary 0010) makes
                    ' only sensor 0 True here, while LowerTempAfterHeatedState gives all False for
                    ' that value.
                    sts(i) = ((dta >> (i * 2 + 1)) And 1) = 1
                Next
                Return sts
            End Get
        End Property

        ''' <summary>
        ''' The same even-bit layout as SensorFailState, applied to the upper-temperature failure
        ''' byte.
        ''' </summary>
        Public ReadOnly Property HigherTempState() As Boolean()
            Get
                Dim sts(4) As Boolean
                Dim dta As Integer = _FailTempUp.Int32
                For i = 0 To 3
                    sts(i) = ((dta >> (i * 2)) And 1) = 1
                Next
                Return sts
            End Get
        End Property

        ''' <summary>
        ''' The same even-bit layout, applied to the other-failure byte. Odd bits of this byte are
        ''' not read by any property.
        ''' </summary>
        Public ReadOnly Property OtherFailState() As Boolean()
            Get
                Dim sts(4) As Boolean
                Dim dta As Integer = _FailOther.Int32
                For i = 0 To 3
                    sts(i) = ((dta >> (i * 2)) And 1) = 1
                Next
                Return sts
            End Get
        End Property

        ''' <summary>
        ''' A sensor is True if either of its two lower-temperature bits is set. For example,
        ''' &amp;H06 (binary 0110): sensor 0 has bit 1 set, so it is True; sensor 1 has bit 2 set,
        ''' so it is True; sensors 2 and 3 are False.
        ''' </summary>
        Public ReadOnly Property LowerTempState() As Boolean()
            Get
                Dim sts(4) As Boolean
                Dim dta As Integer = _FailTempLo.Int32
                For i = 0 To 3
                    sts(i) = ((dta >> (i * 2 + 0)) And 1) = 1 OrElse ((dta >> (i * 2 + 1)) And 1) = 1
                Next
                Return sts
            End Get
        End Property

#End Region

#Region "メソッド定義"

        ''' <summary>
        ''' Replaces every field with a new instance rather than clearing the existing ones. A
        ''' reference a caller got earlier from a property such as InputDeviceStatus keeps pointing
        ''' at the old objects. The arrays themselves are kept, and only their elements are
        ''' replaced.
        ''' </summary>
        Public Sub Initialize()
            _WorkTime = New EtmsKernelItem
            _Mode = New Int16Item(1, CalcIndex.None)
            _FailSens = New Int08Item(1, CalcIndex.None)
            _FailTempLo = New Int08Item(1, CalcIndex.None)
            _FailTempUp = New Int08Item(1, CalcIndex.None)
            _FailOther = New Int08Item(1, CalcIndex.None)
            For i = 0 To (_InDevSt.Length - 1)
                _InDevSt(i) = New EtmsInDevStatusItem
            Next
            For i = 0 To (_OutDevSt.Length - 1)
                _OutDevSt(i) = New EtmsOutDevStatusItem
            Next
            _SetData = String.Empty
        End Sub
        ''' <summary>
        ''' Returns False, leaving all fields unchanged, for null, empty, or shorter than 88
        ''' characters. Otherwise it walks Pos forward through each fixed-width piece.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            If String.IsNullOrEmpty(Value) Then
                Return False
            End If
            ' Only a minimum is enforced, so longer input is accepted and the extra characters are
            ' ignored by the field parsing. Substring throws if the summed field widths ever
            ' exceed the string.
            If Value.Length < _LEN_DATA Then
                Return False
            End If
            Dim Pos As Integer = 0
            _SetData = Value.Substring(Pos)
            _WorkTime.Set(Value.Substring(Pos, Int48Item.Length), True)
            Pos += Int48Item.Length
            With _Mode
                .Set(Value.Substring(Pos, Int16Item.Length), True)
                ' The mode text is decoded from the hex just stored by the preceding Set, so the
                ' two lines must stay in this order.
                .ConvertedText = EtmsTmsMode.Decode(.Hex)
            End With
            Pos += Int16Item.Length
            _FailSens.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailTempLo.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailTempUp.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailOther.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            ' Each input record is cut at EtmsInDevStatusItem.Length, and the output records start
            ' where the last input record ends.
            For i = 0 To (_InDevSt.Length - 1)
                _InDevSt(i).Set(Value.Substring(Pos, EtmsInDevStatusItem.Length))
                Pos += EtmsInDevStatusItem.Length
            Next
            For i = 0 To (_OutDevSt.Length - 1)
                _OutDevSt(i).Set(Value.Substring(Pos, EtmsOutDevStatusItem.Length))
                Pos += EtmsOutDevStatusItem.Length
            Next
            ' Reaches True without looking at the results of the child Set calls, so a child that
            ' rejects its slice does not make this Set fail.
            Return True
        End Function


#End Region

    End Class

    ''' <summary>
    ''' Configuration record of one input device (sensor): measuring range, a 20-character name,
    ''' reference and failure thresholds, and several single-byte settings. Set requires at least 52
    ''' characters.
    ''' </summary>
    Public Class EtmsInDevConfigItem

#Region "各定数定義"

        ''' <summary>センサー名称データ数</summary>
        Private Const _LEN_NAME As Integer = 20

        ''' <summary>入力デバイスコンフィグデータ数</summary>
        Private Const _LEN_DATA As Integer = 52

#End Region

#Region "構造体インスタンス定義"

        ''' <summary>
        ''' The whole string passed to the last accepted Set, including any trailing characters
        ''' beyond the 52.
        ''' </summary>
        Private _SetData As String
        Private _RngLo As TempItem          '測定範囲(低温)
        Private _RngUp As TempItem          '測定範囲(高温)
        Private _Name As AsciiItem          '名称
        Private _AttUp As TempItem          '電動基準(上昇)
        Private _AttMaskOff As TempItem     '電動基準(降下)
        Private _AttLo As TempItem          '電動基準(下限)
        Private _FailUpSet As TempItem      '高温異常(上昇設定)
        Private _FailUpRst As TempItem      '高温異常(降下解除)
        Private _FailLoSet As TempItem      '低温異常(上昇設定)
        Private _FailLoRst As TempItem      '低温異常(降下解除)
        Private _FailLoDltTime As Int08Item '低温異常(加熱後 経過時間)
        Private _FailLoDltTemp As Int08Item '低温異常(加熱後 経過温度)
        Private _FailLoMask As Int08Item    '低温異常(マスク時間)
        Private _FailLoMode As Int08Item    '低温異常(異常検出モード)
        Private _Rsrvd As Int08Item         'リザーブデータ
        Private _ConvTbl As Int08Item       '再表示変換テーブル
        Private _Func As Int08Item          '動作設定

#End Region

#Region "生成・消滅構築子"

        Public Sub New()
            Initialize()
        End Sub

#End Region

#Region "プロパティー定義"

        Public Shared ReadOnly Property Length() As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Mirrors the field order of Set. The name is written through Strings rather than Hex,
        ''' matching Set, which takes it as _LEN_NAME raw characters.
        ''' </summary>
        Public ReadOnly Property CombinedData() As String
            Get
                Dim wBuf As New System.Text.StringBuilder
                '-- データ
                wBuf.Append(_RngLo.Hex)
                wBuf.Append(_RngUp.Hex)
                wBuf.Append(_Name.Strings)
                wBuf.Append(_AttUp.Hex)
                wBuf.Append(_AttMaskOff.Hex)
                wBuf.Append(_AttLo.Hex)
                wBuf.Append(_FailUpSet.Hex)
                wBuf.Append(_FailUpRst.Hex)
                wBuf.Append(_FailLoSet.Hex)
                wBuf.Append(_FailLoRst.Hex)
                wBuf.Append(_FailLoDltTime.Hex)
                wBuf.Append(_FailLoDltTemp.Hex)
                wBuf.Append(_FailLoMask.Hex)
                wBuf.Append(_FailLoMode.Hex)
                wBuf.Append(_Rsrvd.Hex)
                wBuf.Append(_ConvTbl.Hex)
                wBuf.Append(_Func.Hex)
                Return wBuf.ToString
            End Get
        End Property

        Public ReadOnly Property SetData() As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property RangeLower() As TempItem
            Get
                Return _RngLo
            End Get
        End Property

        Public ReadOnly Property RangeUpper() As TempItem
            Get
                Return _RngUp
            End Get
        End Property

        Public ReadOnly Property Name() As AsciiItem
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property AtTempUpper() As TempItem
            Get
                Return _AttUp
            End Get
        End Property

        Public ReadOnly Property AtTempMaskOffTemp() As TempItem
            Get
                Return _AttMaskOff
            End Get
        End Property

        Public ReadOnly Property AtTempLower() As TempItem
            Get
                Return _AttLo
            End Get
        End Property

        Public ReadOnly Property HigherTempSet() As TempItem
            Get
                Return _FailUpSet
            End Get
        End Property

        Public ReadOnly Property HigherTempReset() As TempItem
            Get
                Return _FailUpRst
            End Get
        End Property

        Public ReadOnly Property LowerTempSet() As TempItem
            Get
                Return _FailLoSet
            End Get
        End Property

        Public ReadOnly Property LowerTempReset() As TempItem
            Get
                Return _FailLoRst
            End Get
        End Property

        Public ReadOnly Property LowerTempDeltaTime() As Int08Item
            Get
                Return _FailLoDltTime
            End Get
        End Property

        Public ReadOnly Property LowerTempDeltaTemp() As Int08Item
            Get
                Return _FailLoDltTemp
            End Get
        End Property

        Public ReadOnly Property LowerTempMaskTime() As Int08Item
            Get
                Return _FailLoMask
            End Get
        End Property

        Public ReadOnly Property LowerTempDetectMode() As Int08Item
            Get
                Return _FailLoMode
            End Get
        End Property

        Public ReadOnly Property Reserved() As Int08Item
            Get
                Return _Rsrvd
            End Get
        End Property

        Public ReadOnly Property ConversionTable() As Int08Item
            Get
                Return _ConvTbl
            End Get
        End Property

        Public ReadOnly Property [Function]() As Int08Item
            Get
                Return _Func
            End Get
        End Property

        ''' <summary>
        ''' A sensor counts as disabled when its lower range limit is not below its upper limit.
        ''' Equal Temp32 values, for example 0 and 0, already give True.
        ''' </summary>
        Public ReadOnly Property SensorDisabled() As Boolean
            Get
                Return _RngLo.Temp32 >= _RngUp.Temp32
            End Get
        End Property

        ''' <summary>
        ''' The high-temperature alarm counts as disabled when its reset point is at or above its
        ''' set point. The next two properties apply the same comparison to their own pairs.
        ''' </summary>
        Public ReadOnly Property HigherTempDisabled() As Boolean
            Get
                Return _FailUpRst.Temp32 >= _FailUpSet.Temp32
            End Get
        End Property

        Public ReadOnly Property LowerTempDisabled() As Boolean
            Get
                Return _FailLoRst.Temp32 >= _FailLoSet.Temp32
            End Get
        End Property

        Public ReadOnly Property AtTempDisabled() As Boolean
            Get
                Return _AttLo.Temp32 >= _AttUp.Temp32
            End Get
        End Property

#End Region

#Region "メソッド定義"

        ''' <summary>
        ''' Creates new field objects, so earlier references from the properties stay on the old
        ''' ones. The name item is created with _LEN_NAME and a space character, Chr(&amp;H20).
        ''' </summary>
        Public Sub Initialize()
            _RngLo = New TempItem(1, CalcIndex.None)
            _RngUp = New TempItem(1, CalcIndex.None)
            _Name = New AsciiItem(_LEN_NAME, Chr(&H20))
            _AttUp = New TempItem(1, CalcIndex.None)
            _AttMaskOff = New TempItem(1, CalcIndex.None)
            _AttLo = New TempItem(1, CalcIndex.None)
            _FailUpSet = New TempItem(1, CalcIndex.None)
            _FailUpRst = New TempItem(1, CalcIndex.None)
            _FailLoSet = New TempItem(1, CalcIndex.None)
            _FailLoRst = New TempItem(1, CalcIndex.None)
            _FailLoDltTime = New Int08Item(1, CalcIndex.None)
            _FailLoDltTemp = New Int08Item(1, CalcIndex.None)
            ' This is the only field created with 10 and CalcIndex.Multiply; every other numeric
            ' field here uses 1 and CalcIndex.None.
            _FailLoMask = New Int08Item(10, CalcIndex.Multiply)
            _FailLoMode = New Int08Item(1, CalcIndex.None)
            _Rsrvd = New Int08Item(1, CalcIndex.None)
            _ConvTbl = New Int08Item(1, CalcIndex.None)
            _Func = New Int08Item(1, CalcIndex.None)
            _SetData = String.Empty
        End Sub
        ''' <summary>
        ''' Rejects null, empty or under-52-character input without touching any field. The 52
        ''' equals sixteen fields of Int08Item.Length plus the 20-character name when that width is
        ''' 2, the same width that makes the 8 of EtmsOutDevControlItem and the 60 of
        ''' EtmsOutDevConfigItem add up.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            If String.IsNullOrEmpty(Value) Then
                Return False
            End If
            If Value.Length < _LEN_DATA Then
                Return False
            End If
            Dim Pos As Integer = 0
            _SetData = Value.Substring(Pos)
            ' The TempItem fields are sliced with Int08Item.Length, so each temperature occupies
            ' one byte-sized field in this layout.
            _RngLo.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _RngUp.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            ' The name is taken as _LEN_NAME characters of raw text, not hex, and Pos moves by
            ' that same count.
            _Name.Set(Value.Substring(Pos, _LEN_NAME))
            Pos += _LEN_NAME
            _AttUp.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _AttMaskOff.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _AttLo.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailUpSet.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailUpRst.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailLoSet.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailLoRst.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailLoDltTime.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailLoDltTemp.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailLoMask.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _FailLoMode.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _Rsrvd.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            With _ConvTbl
                .Set(Value.Substring(Pos, Int08Item.Length), True)
                ' The decode reads the hex stored by the line above, so it has to follow that Set.
                .ConvertedText = EtmsInDevConversionTable.Decode(.Hex)
            End With
            Pos += Int08Item.Length
            _Func.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            ' The final Pos is not checked against _LEN_DATA; success only depends on the two
            ' guards at the top.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Configuration record of one output device: type, error-control and motor-control bytes, a
    ''' reserved byte, a 20-character name and four control records. With 8-character control
    ''' records, 4*2+20+4*8 gives the 60 checked by Set.
    ''' </summary>
    Public Class EtmsOutDevConfigItem

#Region "各定数定義"

        ''' <summary>デバイス数</summary>
        Private Const _NUM_DEV As Integer = 4

        ''' <summary>センサー名称データ数</summary>
        Private Const _LEN_NAME As Integer = 20

        ''' <summary>出力デバイスコンフィグデータ数</summary>
        Private Const _LEN_DATA As Integer = 60

#End Region

#Region "構造体インスタンス定義"

        Private _SetData As String
        Private _Type As Int08Item
        Private _ErrCtrl As Int08Item
        Private _MtrCtrl As Int08Item
        Private _Rsrvd As Int08Item
        Private _Name As AsciiItem
        ''' <summary>
        ''' Sized to four entries in the constructor. Set cuts one EtmsOutDevControlItem.Length
        ''' slice per entry.
        ''' </summary>
        Private _OutCtrl() As EtmsOutDevControlItem

#End Region

#Region "生成・消滅構築子"

        Public Sub New()
            ' ReDim Preserve on a Nothing array just creates four empty slots. It must precede
            ' Initialize, which loops over _OutCtrl.Length.
            ReDim Preserve _OutCtrl(_NUM_DEV - 1)
            Initialize()
        End Sub

#End Region

#Region "プロパティー定義"

        Public Shared ReadOnly Property Length() As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' The same order as Set: four single bytes, the raw name text, then each control record's
        ''' own CombinedData.
        ''' </summary>
        Public ReadOnly Property CombinedData() As String
            Get
                Dim wBuf As New System.Text.StringBuilder
                '-- データ
                wBuf.Append(_Type.Hex)
                wBuf.Append(_ErrCtrl.Hex)
                wBuf.Append(_MtrCtrl.Hex)
                wBuf.Append(_Rsrvd.Hex)
                wBuf.Append(_Name.Strings)
                For i = 0 To (_OutCtrl.Length - 1)
                    wBuf.Append(_OutCtrl(i).CombinedData)
                Next
                Return wBuf.ToString
            End Get
        End Property

        Public ReadOnly Property SetData() As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property Type() As Int08Item
            Get
                Return _Type
            End Get
        End Property

        Public ReadOnly Property ErrorControl() As Int08Item
            Get
                Return _ErrCtrl
            End Get
        End Property

        Public ReadOnly Property MotorControl() As Int08Item
            Get
                Return _MtrCtrl
            End Get
        End Property

        Public ReadOnly Property Reserved() As Int08Item
            Get
                Return _Rsrvd
            End Get
        End Property

        Public ReadOnly Property Name() As AsciiItem
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property OutputControl() As EtmsOutDevControlItem()
            Get
                Return _OutCtrl
            End Get
        End Property

        ''' <summary>
        ''' Bit 0 of the type byte marks a heating device. Empty or null type hex gives False before
        ''' Int32 is read. For example, a type of &amp;H81 makes this True, IsCoolingDevice False
        ''' and IsDisableOn True.
        ''' </summary>
        Public ReadOnly Property IsHeatingDevice() As Boolean
            Get
                If String.IsNullOrEmpty(_Type.Hex) = True Then
                    Return False
                Else
                    Dim Mask As Integer = CInt(&H1)
                    Return (_Type.Int32 And Mask) > 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' Bit 1 (&amp;H2) of the same type byte marks a cooling device, so one value can report
        ''' both heating and cooling, for example &amp;H03.
        ''' </summary>
        Public ReadOnly Property IsCoolingDevice() As Boolean
            Get
                If String.IsNullOrEmpty(_Type.Hex) = True Then
                    Return False
                Else
                    Dim Mask As Integer = CInt(&H2)
                    Return (_Type.Int32 And Mask) > 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' Bit 7 (&amp;H80) of the type byte. Bits 2 to 6 are not read by any property.
        ''' </summary>
        Public ReadOnly Property IsDisableOn() As Boolean
            Get
                If String.IsNullOrEmpty(_Type.Hex) = True Then
                    Return False
                Else
                    Dim Mask As Integer = CInt(&H80)
                    Return (_Type.Int32 And Mask) > 0
                End If
            End Get
        End Property

#End Region

#Region "メソッド定義"

        ''' <summary>
        ''' Creates new objects for all fields and control records. References taken earlier from
        ''' OutputControl still point at the old array elements.
        ''' </summary>
        Public Sub Initialize()
            _Type = New Int08Item(1, CalcIndex.None)
            _ErrCtrl = New Int08Item(1, CalcIndex.None)
            _MtrCtrl = New Int08Item(1, CalcIndex.None)
            _Rsrvd = New Int08Item(1, CalcIndex.None)
            _Name = New AsciiItem(_LEN_NAME, Chr(&H20))
            For i = 0 To (_OutCtrl.Length - 1)
                _OutCtrl(i) = New EtmsOutDevControlItem
            Next
            _SetData = String.Empty
        End Sub
        ''' <summary>
        ''' Rejects null, empty or under-60-character input without changing state. Otherwise it
        ''' slices fields in the same order that CombinedData writes them.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            If String.IsNullOrEmpty(Value) Then
                Return False
            End If
            If Value.Length < _LEN_DATA Then
                Return False
            End If
            Dim Pos As Integer = 0
            _SetData = Value.Substring(Pos)
            ' Type, error control and motor control are each decoded to text right after their hex
            ' is stored. The decode relies on that fresh .Hex.
            With _Type
                .Set(Value.Substring(Pos, Int08Item.Length), True)
                .ConvertedText = EtmsOutDevType.Decode(.Hex)
            End With
            Pos += Int08Item.Length
            With _ErrCtrl
                .Set(Value.Substring(Pos, Int08Item.Length), True)
                .ConvertedText = EtmsOutDevErrorControl.Decode(.Hex)
            End With
            Pos += Int08Item.Length
            With _MtrCtrl
                .Set(Value.Substring(Pos, Int08Item.Length), True)
                .ConvertedText = EtmsOutDevMotorControl.Decode(.Hex)
            End With
            Pos += Int08Item.Length
            _Rsrvd.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _Name.Set(Value.Substring(Pos, _LEN_NAME))
            Pos += _LEN_NAME
            ' The four control records follow the 20-character name back to back, 8 characters
            ' each, per EtmsOutDevControlItem.Length.
            For i = 0 To (_OutCtrl.Length - 1)
                _OutCtrl(i).Set(Value.Substring(Pos, EtmsOutDevControlItem.Length))
                Pos += EtmsOutDevControlItem.Length
            Next
            ' The child Set results are not checked, so True only means the outer length guards
            ' passed.
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' One 8-character control record: a lower threshold and period, then an upper threshold and
    ''' period, each one Int08Item.Length wide.
    ''' </summary>
    Public Class EtmsOutDevControlItem

#Region "各定数定義"

        ''' <summary>出力デバイス制御情報データ数</summary>
        Private Const _LEN_DATA As Integer = 8

#End Region

#Region "構造体インスタンス定義"

        Private _SetData As String
        Private _LoThr As TempItem
        Private _LoPrd As Int08Item
        Private _UpThr As TempItem
        Private _UpPrd As Int08Item

#End Region

#Region "生成・消滅構築子"

        Public Sub New()
            Initialize()
        End Sub

#End Region

#Region "プロパティー定義"

        Public Shared ReadOnly Property Length() As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        Public ReadOnly Property CombinedData() As String
            Get
                Dim wBuf As New System.Text.StringBuilder
                '-- データ
                wBuf.Append(_LoThr.Hex)
                wBuf.Append(_LoPrd.Hex)
                wBuf.Append(_UpThr.Hex)
                wBuf.Append(_UpPrd.Hex)
                Return wBuf.ToString
            End Get
        End Property

        Public ReadOnly Property SetData() As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property LowerThreshold() As TempItem
            Get
                Return _LoThr
            End Get
        End Property

        Public ReadOnly Property LowerPeriod() As Int08Item
            Get
                Return _LoPrd
            End Get
        End Property

        Public ReadOnly Property UpperThreshold() As TempItem
            Get
                Return _UpThr
            End Get
        End Property

        Public ReadOnly Property UpperPeriod() As Int08Item
            Get
                Return _UpPrd
            End Get
        End Property

        ''' <summary>
        ''' The record counts as disabled when the lower threshold is at or above the upper one,
        ''' equal values included.
        ''' </summary>
        Public ReadOnly Property DisabledConfig() As Boolean
            Get
                Return _LoThr.Temp32 >= _UpThr.Temp32
            End Get
        End Property

        Public ReadOnly Property IsLowerPeriodInfinity() As Boolean
            Get
                ' A period byte equal to &HFF (255) is reported as infinite. The next property
                ' applies the same test to the upper period.
                Dim Inf As Integer = CInt(&HFF)
                Return _LoPrd.Int32 = Inf
            End Get
        End Property

        Public ReadOnly Property IsUpperPeriodInfinity() As Boolean
            Get
                Dim Inf As Integer = CInt(&HFF)
                Return _UpPrd.Int32 = Inf
            End Get
        End Property

#End Region

#Region "メソッド定義"

        Public Sub Initialize()
            _LoThr = New TempItem(1, CalcIndex.None)
            _LoPrd = New Int08Item(1, CalcIndex.None)
            _UpThr = New TempItem(1, CalcIndex.None)
            _UpPrd = New Int08Item(1, CalcIndex.None)
            _SetData = String.Empty
        End Sub
        ''' <summary>
        ''' Same guard pattern as the other items: False for null, empty or under-8-character input,
        ''' with no field changed.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            If String.IsNullOrEmpty(Value) Then
                Return False
            End If
            If Value.Length < _LEN_DATA Then
                Return False
            End If
            Dim Pos As Integer = 0
            ' Keeps the full input, not just the 8 characters parsed, so SetData can be longer
            ' than CombinedData.
            _SetData = Value.Substring(Pos)
            _LoThr.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _LoPrd.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _UpThr.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            _UpPrd.Set(Value.Substring(Pos, Int08Item.Length), True)
            Pos += Int08Item.Length
            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Frame for command "61001" whose read reply carries a pump-info block followed by an
    ''' 88-character ETMS status block. SetReadReceived fills both from the reply.
    ''' </summary>
    Public Class EtmsStatus
        Inherits Base.Frame

#Region "各定数定義"

        ''' <summary>読込電文の電文長？ (Hex) </summary>

        '   Read/Write電文のパラメータ番号矛盾の為
        Private Const _LEN_READ As Integer = 2 + 130


#End Region

#Region "クラス定義"

#End Region

#Region "構造体インスタンス定義"

        ''' <summary>
        ''' Both blocks are replaced, not reset, by Clear. References taken from Pump or eTms go
        ''' stale after Initialize.
        ''' </summary>
        Private _Pump As EtmsPumpInfoItem
        Private _Etms As EtmsStatusInfoItem

#End Region

#Region "生成・消滅構築子"

        ''' <summary>
        ''' Sets the command text and zero read and write parameter numbers, then Clear builds empty
        ''' blocks. SetReadReceived would fail on Nothing items if Clear were not called here.
        ''' </summary>
        Public Sub New()
            InitializeCommand("61001")
            ' Read/Write電文のパラメータ番号矛盾の為
            InitializeReadParamNum(0)
            InitializeWriteParamNum(0)
            Clear()
        End Sub

#End Region

#Region "プロパティー定義"

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>
        ''' Pump data first, then status data, matching the order in which SetReadReceived slices
        ''' them.
        ''' </summary>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim wBuf As New System.Text.StringBuilder
                wBuf.Append(_Pump.CombinedData)
                wBuf.Append(_Etms.CombinedData)
                Return wBuf.ToString
            End Get
        End Property

        ''' <summary>ポンプ情報</summary>
        Public ReadOnly Property Pump() As EtmsPumpInfoItem
            Get
                Return _Pump
            End Get
        End Property

        ''' <summary>ステータス情報</summary>
        Public ReadOnly Property eTms() As EtmsStatusInfoItem
            Get
                Return _Etms
            End Get
        End Property

#End Region

#Region "メソッド定義"

        ''' <summary>初期状態にする</summary>
        Public Overloads Sub Initialize()
            ' The base reset runs first, then Clear rebuilds the two blocks and clears the
            ' received strings, so the local items are fresh whatever the base Initialize does.
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' Makes new pump and status items and passes False to both received-string clear calls. It
        ''' is shared by the constructor and Initialize.
        ''' </summary>
        Private Sub Clear()
            _Pump = New EtmsPumpInfoItem
            _Etms = New EtmsStatusInfoItem
            ClearReadReceivedStrings(False)
            ClearWriteReceivedStrings(False)
        End Sub

        ''' <summary>
        ''' 電文を解析する(読込用) (応答電文から実データ(データ数または読込ﾃﾞｰﾀ)部を抽出)
        ''' </summary>
        ''' <returns>成功=True (NAK応答チャック,データ数正常,コマンドエコーバックチェック)</returns>
        ''' <remarks>NAK応答判定機能付き</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String _
                                                  , Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            ' The raw reply is stored before any check when requested, so even empty or NAK
            ' replies end up in _CommRecv(0).
            If IsSetCommReceived Then _CommRecv(0) = Value
            If String.IsNullOrEmpty(Value) Then Return False
            '-- ＮＡＫコチェック
            If Value.StartsWith(Base.CharCode.Nak) Then
                ' Only a NAK sets this flag; a normal reply does not reset it within this method.
                _IsNakRes = True
                Return False
            End If
            '-- コマンドチェック
            Dim Pos As Integer
            ' The data offset is the length of WriteCommand, although the prefix test below uses
            ' StartWithReadCheck. The offset and the length check both depend on it.
            Pos = WriteCommand.Length
            ' For example, with a 5-character command the reply must be at least 5+132=137
            ' characters. A shorter reply returns False before any field is touched, so previously
            ' parsed data stays in place.
            If Value.Length < Pos + _LEN_READ Then Return False
            If Not Value.StartsWith(MyBase.StartWithReadCheck) Then Return False
            '-- データ抽出
            _CommData(0) = Value.Substring(Pos)
            ' The pump block comes first at Pos, and the status block starts right after
            ' EtmsPumpInfoItem.Length characters.
            _Pump.Set(Value.Substring(Pos, EtmsPumpInfoItem.Length))
            Pos += EtmsPumpInfoItem.Length
            ' The result of the status block's Set is not checked; this method returns True once
            ' the frame-level checks pass.
            _Etms.Set(Value.Substring(Pos, EtmsStatusInfoItem.Length))
            Pos += EtmsStatusInfoItem.Length
            '--
            Return True
        End Function

#End Region

    End Class

End Namespace

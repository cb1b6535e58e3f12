' Parses fixed-width hex-text records and device reply frames. Record classes check a minimum
' length, keep the raw input in SetData, cut fields left to right with a running Index, and
' rebuild them in the same order through CombinedData. Frame classes inherit Base.Frame, fix their
' command text in the constructor and parse replies in SetReadReceived: they record the raw reply,
' reject empty or NAK answers, require the echoed command prefix, then hand payload slices to item
' objects. Outer parsers such as Events100WithTime and EtmsOutDevConfigItem step through nested
' records using each inner type's shared Length.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item

Namespace Protocol.N0

#Region "N0"

    '----------------------------------------------------------------------------------------------------
    '　異常履歴（イベント番号付き）
    '----------------------------------------------------------------------------------------------------
    Public Class EventWithTimeItem
        ''' <summary>
        ''' This is the minimum input length Set accepts and the stride Events100WithTime uses
        ''' between records; Set itself consumes Int08Item.Length plus TimeInfoItem.Length
        ''' characters.
        ''' </summary>
        Private Const _LEN_DATA As Integer = 20

        ''' <summary>
        ''' Holds the input from its start to its end, including any characters beyond the part Set
        ''' parses.
        ''' </summary>
        Private _SetData As String
        Private _Code As Int08Item
        Private _TimeInfo As TimeInfoItem

        Public Sub New()
            Initialize()
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Re-emits the code as hex, followed by the time block's own combined text, in the order
        ''' Set reads them.
        ''' </summary>
        Public ReadOnly Property CombinedData As String
            Get
                Dim Text As System.Text.StringBuilder = New System.Text.StringBuilder

                Text.Append(_Code.Hex)
                Text.Append(_TimeInfo.CombinedData)

                Return Text.ToString()
            End Get
        End Property

        Public ReadOnly Property SetData As String
            Get
                Return _SetData
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   イベント番号
        '-------------------------------------------------------------------------
        Public ReadOnly Property Code As Int08Item
            Get
                Return _Code
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    時間
        '-------------------------------------------------------------------------
        Public ReadOnly Property TimeInfo As TimeInfoItem
            Get
                Return _TimeInfo
            End Get
        End Property

        ''' <summary>
        ''' Replaces both items with fresh instances, so references obtained earlier through Code or
        ''' TimeInfo keep their old values.
        ''' </summary>
        Public Sub Initialize()
            _Code = New Int08Item
            _TimeInfo = New TimeInfoItem
        End Sub

        ''' <summary>
        ''' Returns False without touching any field when the input is Nothing, empty or shorter
        ''' than 20 characters; otherwise it returns True once both fields are parsed.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            Dim Index As Integer

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.Length < _LEN_DATA Then
                Return False

            End If

            Index = 0
            _SetData = Value.Substring(Index)

            With _Code
                .Set(Value.Substring(Index, Int08Item.Length))
                ' The text is built from the unsigned value of the code just parsed, so the item's
                ' Set must come first inside the With block.
                .ConvertedText = Failure.Decode(.Unsigned, _LEN_DATA)
                Index = Index + Int08Item.Length
            End With

            ' The time block starts right after the code, at offset Int08Item.Length.
            _TimeInfo.Set(Value.Substring(Index, TimeInfoItem.Length))
            Index = Index + TimeInfoItem.Length

            Return True
        End Function

    End Class

    '----------------------------------------------------------------------------------------------------
    '　出力機器設定　左(04122固定)
    '----------------------------------------------------------------------------------------------------
    Public Class EtmsOutDevConfigItem
        ''' <summary>
        ''' Number of detail control records; the constructor sizes _OutCtrl to this and Set reads
        ''' exactly this many.
        ''' </summary>
        Private Const _NUM_DEV As Integer = 4
        ''' <summary>
        ''' Width of the contact-name field, which is the first part of the record.
        ''' </summary>
        Private Const _LEN_NAME As Integer = 10

        ''' <summary>
        ''' Minimum length Set accepts; it must cover the 10-character name, the type field and four
        ''' EtmsOutDevControlItem.Length blocks, or Substring throws instead of Set returning False.
        ''' </summary>
        Private Const _LEN_DATA As Integer = 28
        Private _SetData As String

        Private _Name As StringsItem                            '01.接点名称
        Private _Type As Int08Item                              '02.接点機能
        Private _OutCtrl() As EtmsOutDevControlItem             '03.～06.詳細設定

        Public Sub New()
            ' The array must be sized before Initialize, which fills every slot; without the
            ' resize _OutCtrl is Nothing and Initialize would fail on its Length.
            Array.Resize(_OutCtrl, _NUM_DEV)
            Initialize()
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Concatenates the name text, the type hex and the four control blocks in order, matching
        ''' the offsets Set uses.
        ''' </summary>
        Public ReadOnly Property CombinedData As String
            Get
                Dim Text As System.Text.StringBuilder = New System.Text.StringBuilder

                Text.Append(_Name.Strings)
                Text.Append(_Type.Hex)

                For i As Integer = 0 To _OutCtrl.Length - 1
                    Text.Append(_OutCtrl(i).CombinedData)
                Next

                Return Text.ToString()
            End Get
        End Property

        Public ReadOnly Property SetData As String
            Get
                Return _SetData
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    01.接点名称
        '-------------------------------------------------------------------------
        Public ReadOnly Property Name As StringsItem
            Get
                Return _Name
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    02.接点機能
        '-------------------------------------------------------------------------
        Public ReadOnly Property Type As Int08Item
            Get
                Return _Type
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    03.～06.詳細設定
        '-------------------------------------------------------------------------
        Public ReadOnly Property OutputControl As EtmsOutDevControlItem()
            Get
                Return _OutCtrl
            End Get
        End Property

        ''' <summary>
        ''' Clears _SetData as well as recreating every item, so a reset record reports an empty raw
        ''' string.
        ''' </summary>
        Public Sub Initialize()
            _Name = New StringsItem(_LEN_NAME, " "c)
            _Type = New Int08Item

            For i As Integer = 0 To _OutCtrl.Length - 1
                _OutCtrl(i) = New EtmsOutDevControlItem
            Next

            _SetData = String.Empty
        End Sub

        ''' <summary>
        ''' Fields are read in a fixed order: the name at offset 0, the type at 10, then the control
        ''' blocks one after another; each step advances Index by the width just consumed.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            Dim Index As Integer

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.Length < _LEN_DATA Then
                Return False

            End If

            Index = 0
            _SetData = Value.Substring(Index)

            '---------- 01.接点名称 ----------
            _Name.Set(Value.Substring(Index, _LEN_NAME))
            Index = Index + _LEN_NAME

            '---------- 02.接点機能 ----------
            With _Type
                .Set(Value.Substring(Index, Int08Item.Length))
                ' Decoding uses the hex text of the type field, while EventWithTimeItem decodes
                ' from the unsigned value.
                .ConvertedText = EtmsOutDevType.Decode(.Hex)
                Index = Index + Int08Item.Length
            End With

            '---------- 03.～06.詳細設定 ----------
            For i As Integer = 0 To _OutCtrl.Length - 1
                _OutCtrl(i).Set(Value.Substring(Index, EtmsOutDevControlItem.Length))
                Index = Index + EtmsOutDevControlItem.Length
            Next

            Return True
        End Function

    End Class

    ''' <summary>
    ''' One lower/upper threshold pair inside an output-device configuration record; the outer
    ''' parser hands it Length characters per block.
    ''' </summary>
    Public Class EtmsOutDevControlItem
        Private Const _LEN_DATA As Integer = 4

        Private _SetData As String

        Private _LoThr As TempItem
        Private _UpThr As TempItem

        Public Sub New()
            Initialize()
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Lower threshold hex first, then upper, the same order Set reads.
        ''' </summary>
        Public ReadOnly Property CombinedData As String
            Get
                Dim Text As System.Text.StringBuilder = New System.Text.StringBuilder

                Text.Append(_LoThr.Hex)
                Text.Append(_UpThr.Hex)

                Return Text.ToString()
            End Get
        End Property

        Public ReadOnly Property SetData As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property LowerThreshold As TempItem
            Get
                Return _LoThr
            End Get
        End Property

        Public ReadOnly Property UpperThreshold As TempItem
            Get
                Return _UpThr
            End Get
        End Property

        Public Sub Initialize()
            _LoThr = New TempItem
            _UpThr = New TempItem
            _SetData = String.Empty
        End Sub

        ''' <summary>
        ''' Splits the block into two slices of Int08Item.Length each. If that length is 2 and the
        ''' input is "0A14", "0A" goes to the lower threshold and "14" to the upper.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            Dim Index As Integer

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.Length < _LEN_DATA Then
                Return False

            End If

            Index = 0
            ' Keeps the full input, so when the outer parser passes exactly Length characters this
            ' is just the block.
            _SetData = Value.Substring(Index)

            _LoThr.Set(Value.Substring(Index, Int08Item.Length))
            Index = Index + Int08Item.Length

            _UpThr.Set(Value.Substring(Index, Int08Item.Length))
            Index = Index + Int08Item.Length

            Return True
        End Function

    End Class

    '----------------------------------------------------------------------------------------------------
    '　通信設定
    '----------------------------------------------------------------------------------------------------
    Public Class ComPortSettingItem
        ''' <summary>
        ''' Minimum input length; Set reads six Int16Item fields in a row from it.
        ''' </summary>
        Private Const _LEN_DATA As Integer = 24

        Private _SetData As String

        Private _BaudRate As Int16Item
        Private _DataBits As Int16Item
        Private _StopBits As Int16Item
        Private _Parity As Int16Item
        Private _DrvType As Int16Item
        Private _RS485Id As Int16Item

        Public Sub New()
            Initialize()
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Six hex fields in the order Set reads them: baud rate, data bits, stop bits, parity,
        ''' driver type, RS485 id.
        ''' </summary>
        Public ReadOnly Property CombinedData As String
            Get
                Dim Text As System.Text.StringBuilder = New System.Text.StringBuilder

                Text.Append(_BaudRate.Hex)
                Text.Append(_DataBits.Hex)
                Text.Append(_StopBits.Hex)
                Text.Append(_Parity.Hex)
                Text.Append(_DrvType.Hex)
                Text.Append(_RS485Id.Hex)

                Return Text.ToString()
            End Get
        End Property

        Public ReadOnly Property SetData As String
            Get
                Return _SetData
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    01.ﾎﾞｰﾚｰﾄ
        '-------------------------------------------------------------------------
        Public ReadOnly Property BaudRate As Int16Item
            Get
                Return _BaudRate
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    02.データビット
        '-------------------------------------------------------------------------
        Public ReadOnly Property DataBits As Int16Item
            Get
                Return _DataBits
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    03.ストップビット
        '-------------------------------------------------------------------------
        Public ReadOnly Property StopBits As Int16Item
            Get
                Return _StopBits
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    04.パリティビット
        '-------------------------------------------------------------------------
        Public ReadOnly Property Parity As Int16Item
            Get
                Return _Parity
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    05.ドライバ種別
        '-------------------------------------------------------------------------
        Public ReadOnly Property DriverType As Int16Item
            Get
                Return _DrvType
            End Get
        End Property

        '-------------------------------------------------------------------------
        '    06.RS485 Id
        '-------------------------------------------------------------------------
        Public ReadOnly Property RS485Id As Int16Item
            Get
                Return _RS485Id
            End Get
        End Property

        ''' <summary>
        ''' Resets all six items and the raw string; references obtained earlier from the properties
        ''' stay bound to the old items.
        ''' </summary>
        Public Sub Initialize()
            _BaudRate = New Int16Item
            _DataBits = New Int16Item
            _StopBits = New Int16Item
            _Parity = New Int16Item
            _DrvType = New Int16Item
            _RS485Id = New Int16Item
            _SetData = String.Empty
        End Sub

        ''' <summary>
        ''' Each field is sliced at Index, decoded where a lookup exists, and then Index moves on by
        ''' Int16Item.Length; fields five and six therefore start at four and five times that width.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            Dim Index As Integer

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.Length < _LEN_DATA Then
                Return False

            End If

            Index = 0
            _SetData = Value.Substring(Index)

            '---------- 01.ﾎﾞｰﾚｰﾄ ----------
            With _BaudRate
                .Set(Value.Substring(Index, Int16Item.Length))
                ' Decoding reads .Hex of the value just set, so Set must come before ConvertedText
                ' on each item.
                .ConvertedText = Defined.BaudRate.Decode(.Hex)
                Index = Index + Int16Item.Length
            End With

            '---------- 02.データビット ----------
            With _DataBits
                .Set(Value.Substring(Index, Int16Item.Length))
                .ConvertedText = Defined.DataBits.Decode(.Hex)
                Index = Index + Int16Item.Length
            End With

            '---------- 03.ストップビット ----------
            With _StopBits
                .Set(Value.Substring(Index, Int16Item.Length))
                .ConvertedText = Defined.StopBits.Decode(.Hex)
                Index = Index + Int16Item.Length
            End With

            '---------- 04.パリティビット ----------
            With _Parity
                .Set(Value.Substring(Index, Int16Item.Length))
                .ConvertedText = Defined.Parity.Decode(.Hex)
                Index = Index + Int16Item.Length
            End With

            '---------- 05.ドライバ種別 ----------
            With _DrvType
                .Set(Value.Substring(Index, Int16Item.Length))
                '𧓽ミは[ＦＦＦＦ]になる為[255]を変換に使用する
                .ConvertedText = Defined.DriverType.Decode(.Hex, 255)
                Index = Index + Int16Item.Length
            End With

            '---------- 06.RS485 Id ----------
            _RS485Id.Set(Value.Substring(Index, Int16Item.Length))
            Index = Index + Int16Item.Length

            Return True
        End Function

    End Class

    '----------------------------------------------------------------------------------------------------
    '　振動（少数点あり）
    '----------------------------------------------------------------------------------------------------
    Public Class Vibration
        Inherits Base.Frame

        ''' <summary>
        ''' Payload length the reply must carry after the command prefix before any vibration data
        ''' is parsed.
        ''' </summary>
        Private Const _LEN_READ As Integer = 24

        Private _VibR() As Int16Item
        Private _VibQ() As Int16Item
        ''' <summary>
        ''' Computed per channel from the signed R and Q readings; SetReadReceived fills them and
        ''' Clear zeroes them.
        ''' </summary>
        Private _Vib() As Double
        Private _Angle() As Double

        Public Sub New()
            InitializeCommand("00008")

            InitializeReadParamNum(0)
            InitializeWriteParamNum(0)

            ' All four arrays share this count, so index i refers to the same channel in each.
            Dim num As Integer = Amb.Defined.NumVib

            Array.Resize(_VibR, num)
            Array.Resize(_VibQ, num)
            Array.Resize(_Vib, num)
            Array.Resize(_Angle, num)

            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>
        ''' Interleaves R and Q hex per channel (R0 Q0 R1 Q1 and so on), following the received
        ''' payload layout.
        ''' </summary>
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Text As System.Text.StringBuilder = New System.Text.StringBuilder

                For i As Integer = 0 To Amb.Defined.NumVib - 1
                    Text.Append(_VibR(i).Hex)
                    Text.Append(_VibQ(i).Hex)
                Next

                Return Text.ToString
            End Get
        End Property

        Public ReadOnly Property VibR As Int16Item()
            Get
                Return _VibR
            End Get
        End Property

        Public ReadOnly Property VibQ As Int16Item()
            Get
                Return _VibQ
            End Get
        End Property

        Public ReadOnly Property Vib As Double()
            Get
                Return _Vib
            End Get
        End Property

        Public ReadOnly Property Angle As Double()
            Get
                Return _Angle
            End Get
        End Property

        ''' <summary>
        ''' Because this is Shadows, only a call through a Vibration reference also clears the
        ''' readings; a Base.Frame reference runs just the base reset.
        ''' </summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' The item slots get new objects while the result arrays are zeroed in place; the arrays
        ''' are never reallocated, so their length stays as the constructor set it.
        ''' </summary>
        Private Sub Clear()
            For i As Integer = 0 To _VibR.Length - 1
                _VibR(i) = New Item.Int16Item
            Next

            For i As Integer = 0 To _VibQ.Length - 1
                _VibQ(i) = New Item.Int16Item
            Next

            ' Both arrays are sized to the same count in the constructor, so _Angle.Length also
            ' covers _Vib.
            Array.Clear(_Vib, 0, _Angle.Length)
            Array.Clear(_Angle, 0, _Angle.Length)
        End Sub

        '-------------------------------------------------------------------------
        '   データ設定（読み込み）
        '-------------------------------------------------------------------------
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            Dim Index As Integer
            Dim Length As Integer

            ' The raw reply is kept even if later checks reject it.
            If IsSetCommReceived = True Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.StartsWith(CStr(Base.CharCode.Nak)) = True Then
                _IsNakRes = True
                Return False

            End If

            ' The payload starts right after the echoed command, so the command's length is the
            ' first data offset.
            Length = [WriteCommand].Length

            '変数初期化
            Index = Length

            If Value.Length < (Length + _LEN_READ) Then
                Return False

            ElseIf Value.StartsWith(StartWithReadCheck) = False Then
                Return False

            End If

            ' Stores only the payload that follows the command echo.
            _CommData(0) = Value.Substring(Length)

            ' Each pass consumes two Int16Item widths: channel i's R value starts at Length + i ×
            ' 2 × Int16Item.Length, and its Q value starts one width later.
            For i As Integer = 0 To Amb.Defined.NumVib - 1

                '---------- 01.Ｒ相 ----------
                _VibR(i).Set(Value.Substring(Index, Int16Item.Length))
                Index = Index + Int16Item.Length

                '---------- 02.Ｑ相 ----------
                _VibQ(i).Set(Value.Substring(Index, Int16Item.Length))
                Index = Index + Int16Item.Length

                ' Magnitude and angle are both computed from the signed readings, so negative
                ' components keep their sign.
                _Vib(i) = Conv.Calc.Vibration(_VibR(i).Signed, _VibQ(i).Signed)
                _Angle(i) = Conv.Calc.Angle(_VibR(i).Signed, _VibQ(i).Signed)

            Next

            Return True
        End Function

    End Class

    '----------------------------------------------------------------------------------------------------
    '　異常履歴（イベント番号付き）１００件に拡大
    '----------------------------------------------------------------------------------------------------
    Public Class Events100WithTime
        Inherits Base.Frame

        ''' <summary>
        ''' Capacity of _Events and the upper clamp on the reported count.
        ''' </summary>
        Private Const _MAX_EVENT As Integer = 100
        ''' <summary>
        ''' Length of the count field alone; a reply holding just the count passes the first length
        ''' check.
        ''' </summary>
        Private Const _LEN_READ_MIN As Integer = 4

        Private _Num As Int16Item
        Private _Events() As EventWithTimeItem

        Public Sub New()
            InitializeCommand("0000A")

            InitializeReadParamNum(0)
            InitializeWriteParamNum(0)

            ' All 100 slots are allocated up front, whatever number a reply reports.
            Array.Resize(_Events, _MAX_EVENT)

            Clear()
        End Sub

        ''' <summary>
        ''' Characters required after the command for Num records: for Num = 3 this is 4 + 3 × 20 =
        ''' 64.
        ''' </summary>
        Public Shared ReadOnly Property ReadLength(ByVal Num As Integer) As Integer
            Get
                Return (_LEN_READ_MIN + (Num * EventWithTimeItem.Length))
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   表示件数
        '-------------------------------------------------------------------------
        Public ReadOnly Property Num As Int16Item
            Get
                ' Holds the count after clamping, so it never exceeds the number of allocated
                ' slots.
                Return _Num
            End Get
        End Property

        Public ReadOnly Property Events As EventWithTimeItem()
            Get
                Return _Events
            End Get
        End Property

        ''' <summary>
        ''' This is Shadows, so the 100 records are recreated only when the call is made through an
        ''' Events100WithTime reference.
        ''' </summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' Recreates all 100 records, not only the ones the last reply filled.
        ''' </summary>
        Private Sub Clear()
            _Num = New Int16Item

            For i As Integer = 0 To _Events.Length - 1
                _Events(i) = New EventWithTimeItem
            Next
        End Sub

        '-------------------------------------------------------------------------
        '   データ設定（読み込み）
        '-------------------------------------------------------------------------
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            Dim Length As Integer
            Dim Index As Integer

            If IsSetCommReceived = True Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.StartsWith(CStr(Base.CharCode.Nak)) = True Then
                _IsNakRes = True
                Return False

            End If

            Length = WriteCommand.Length
            Index = Length

            ' This first check only guarantees the count field; the record area is checked once
            ' the count is known.
            If Value.Length < (Length + _LEN_READ_MIN) Then
                Return False

            ElseIf Value.StartsWith(StartWithReadCheck) = False Then
                Return False

            End If

            _CommData(0) = Value.Substring(Length)

            '---------- １．件数設定 ----------
            _Num.Set(Value.Substring(Index, Int16Item.Length))
            Index = Index + Int16Item.Length

            ' A count below zero becomes 0 and one above 100 becomes 100; a count of 150, for
            ' example, is stored as 100, and then only 100 records are required and read.
            Select Case _Num.Int32
                Case Is < 0
                    _Num.Set(0)
                Case Is > _MAX_EVENT
                    _Num.Set(_MAX_EVENT)
            End Select

            ' With the clamped count, the reply must hold the command, the count field and that
            ' many 20-character records; a shorter reply returns False before any record is
            ' touched.
            If Value.Length < (WriteCommand.Length + ReadLength(_Num.Int32)) Then
                Return False
            End If

            '---------- イベント番号付き時刻印 ----------
            For i As Integer = 0 To _Num.Int32 - 1
                ' A failed record ends the parse, and the slots before it have already been
                ' overwritten.
                If _Events(i).Set(Value.Substring(Index, EventWithTimeItem.Length)) = False Then
                    Return False
                End If

                Index = Index + EventWithTimeItem.Length
            Next

            Return True
        End Function

    End Class

    '----------------------------------------------------------------------------------------------------
    '　速度上下限設定(04101)
    '----------------------------------------------------------------------------------------------------
    Public Class SpeedWithLimit
        Inherits Base.Frame

        ''' <summary>
        ''' The payload holds the setting, the upper limit and the lower limit, in that order.
        ''' </summary>
        Private Const _LEN_READ As Integer = 12
        ''' <summary>
        ''' The write payload covers the single setting parameter.
        ''' </summary>
        Private Const _LEN_WRITE As Integer = 4

        Private _Set As SpeedItem
        Private _Upper As SpeedItem
        Private _Lower As SpeedItem

        Public Sub New()
            InitializeCommand("00010")

            InitializeReadParamNum(0)
            ' One write slot, matching the single ParamIndex member.
            InitializeWriteParamNum(1)

            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   結合データ
        '-------------------------------------------------------------------------
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Text As System.Text.StringBuilder = New System.Text.StringBuilder

                Text.Append(_Set.Hex)
                Text.Append(_Upper.Hex)
                Text.Append(_Lower.Hex)

                Return Text.ToString
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   設定01.設定
        '-------------------------------------------------------------------------
        Public ReadOnly Property Setting As SpeedItem
            Get
                Return _Set
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   設定02.上限
        '-------------------------------------------------------------------------
        Public ReadOnly Property UpperLimit As SpeedItem
            Get
                Return _Upper
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   設定03.下限
        '-------------------------------------------------------------------------
        Public ReadOnly Property LowerLimit As SpeedItem
            Get
                Return _Lower
            End Get
        End Property

        ''' <summary>
        ''' This is Shadows, so the three speed items are recreated only when the call is made
        ''' through a SpeedWithLimit reference.
        ''' </summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        Private Sub Clear()
            _Set = New SpeedItem
            _Upper = New SpeedItem
            _Lower = New SpeedItem
        End Sub

        '-------------------------------------------------------------------------
        '   設定01.設定
        '-------------------------------------------------------------------------
        Public Enum ParamIndex
            ''' <summary>
            ''' Slot 0 of the write parameters, the only slot allocated in the constructor.
            ''' </summary>
            Setting
        End Enum

        ''' <summary>
        ''' Both overloads write into slot 0 with width Int16Item.Length; they differ only in
        ''' accepting a signed or an unsigned value.
        ''' </summary>
        Public Sub SetWriteParamSetting(ByVal Value As Int32)
            SetWriteParam(ParamIndex.Setting, Value, Int16Item.Length)
        End Sub

        Public Sub SetWriteParamSetting(ByVal Value As UInt32)
            SetWriteParam(ParamIndex.Setting, Value, Int16Item.Length)
        End Sub

        '-------------------------------------------------------------------------
        '   データ設定（読み込み）
        '-------------------------------------------------------------------------
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            Dim Index As Integer
            Dim Length As Integer

            If IsSetCommReceived = True Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.StartsWith(CStr(Base.CharCode.Nak)) = True Then
                _IsNakRes = True
                Return False

            End If

            Length = [WriteCommand].Length

            '変数初期化
            Index = Length

            If Value.Length < (Length + _LEN_READ) Then
                Return False

            ElseIf Value.StartsWith(StartWithReadCheck) = False Then
                Return False

            End If

            _CommData(0) = Value.Substring(Length)

            '---------- 01.設定 ----------
            _Set.Set(Value.Substring(Index, Int16Item.Length))
            ' Each field advances Index by Int16Item.Length, so the upper limit starts one width
            ' and the lower limit two widths after the command echo.
            Index = Index + Int16Item.Length

            '---------- 02.上限 ----------
            _Upper.Set(Value.Substring(Index, Int16Item.Length))
            Index = Index + Int16Item.Length

            '---------- 03.下限 ----------
            _Lower.Set(Value.Substring(Index, Int16Item.Length))
            Index = Index + Int16Item.Length

            Return True
        End Function

    End Class

    '----------------------------------------------------------------------------------------------------
    '　TMS選択(04111)
    '----------------------------------------------------------------------------------------------------
    Public Class TmsOption
        Inherits Base.Frame

        ''' <summary>
        ''' The payload holds two Int08Item fields followed by three Int16Item fields.
        ''' </summary>
        Private Const _LEN_READ As Integer = 16
        ''' <summary>
        ''' Covers the two write parameters, option and setting.
        ''' </summary>
        Private Const _LEN_WRITE As Integer = 8

        Private _Rem As Int08Item
        Private _Opt As EnableActive08Item
        Private _Set As Int16Item
        Private _Upper As Int16Item
        Private _Lower As Int16Item

        Public Sub New()
            InitializeCommand("00011")

            InitializeReadParamNum(0)
            ' Two write slots, addressed by ParamIndex.Option (0) and ParamIndex.Setting (1).
            InitializeWriteParamNum(2)

            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   結合データ
        '-------------------------------------------------------------------------
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Text As System.Text.StringBuilder = New System.Text.StringBuilder

                Text.Append(_Rem.Hex)
                Text.Append(_Opt.Hex)
                Text.Append(_Set.Hex)
                Text.Append(_Upper.Hex)
                Text.Append(_Lower.Hex)

                Return Text.ToString
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   遠隔出力
        '-------------------------------------------------------------------------
        Public ReadOnly Property RemoteOutput As Int08Item
            Get
                Return _Rem
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   設定01.選択
        '-------------------------------------------------------------------------
        Public ReadOnly Property [Option] As EnableActive08Item
            Get
                Return _Opt
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   設定02.設定
        '-------------------------------------------------------------------------
        Public ReadOnly Property Setting As Int16Item
            Get
                Return _Set
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   設定03.上限
        '-------------------------------------------------------------------------
        Public ReadOnly Property UpperLimit As Int16Item
            Get
                Return _Upper
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   設定04.下限
        '-------------------------------------------------------------------------
        Public ReadOnly Property LowerLimit As Int16Item
            Get
                Return _Lower
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   遠隔出力の状態
        '-------------------------------------------------------------------------
        Default Public ReadOnly Property RemoteOutputState(ByVal Bit As Integer) As Boolean
            Get
                ' Bit is used as a mask, not a position: with a remote-output value of 5, Bit 4
                ' gives True, Bit 2 gives False, and Bit 0 always gives True.
                Return ((_Rem.Int32 And Bit) = Bit)
            End Get
        End Property

        ''' <summary>
        ''' This is Shadows, so the five items are recreated only when the call is made through a
        ''' TmsOption reference.
        ''' </summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        Private Sub Clear()
            _Rem = New Int08Item
            _Opt = New EnableActive08Item(255, 0)
            _Set = New Int16Item
            _Upper = New Int16Item
            _Lower = New Int16Item
        End Sub

        Public Enum RemoteOutputBit
            ''' <summary>
            ''' Members are numbered 0 to 7 in declaration order.
            ''' </summary>
            Power
            Brake
            Normal
            Accel
            Failure
            Warning
            Remote
            IoEnable
        End Enum

        '-------------------------------------------------------------------------
        '   書き込みデータ設定
        '-------------------------------------------------------------------------
        Public Enum ParamIndex
            [Option]
            Setting
        End Enum

        ''' <summary>
        ''' The option is written into slot 0 with width Int16Item.Length; the DisableEnableIndex
        ''' overload takes the enum value directly.
        ''' </summary>
        Public Sub SetWriteParamOption(ByVal Value As Integer)
            SetWriteParam(ParamIndex.Option, Value, Int16Item.Length)
        End Sub

        Public Sub SetWriteParamOption(ByVal Value As DisableEnableIndex)
            SetWriteParam(ParamIndex.Option, Value, Int16Item.Length)
        End Sub

        ''' <summary>
        ''' The setting goes into slot 1 with the same width as the option.
        ''' </summary>
        Public Sub SetWriteParamSetting(ByVal Value As Integer)
            SetWriteParam(ParamIndex.Setting, Value, Int16Item.Length)
        End Sub

        '-------------------------------------------------------------------------
        '   データ設定（読み込み）
        '-------------------------------------------------------------------------
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            Dim Index As Integer
            Dim Length As Integer

            If IsSetCommReceived = True Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.StartsWith(CStr(Base.CharCode.Nak)) = True Then
                _IsNakRes = True
                Return False

            End If

            Length = [WriteCommand].Length

            '変数初期化
            Index = Length

            If Value.Length < (Length + _LEN_READ) Then
                Return False

            ElseIf Value.StartsWith(StartWithReadCheck) = False Then
                Return False

            End If

            _CommData(0) = Value.Substring(Length)

            '---------- 01.遠隔出力 ----------
            _Rem.Set(Value.Substring(Index, Int08Item.Length))
            ' The two Int08Item fields come first, so the Int16Item fields start at Length + 2 ×
            ' Int08Item.Length.
            Index = Index + Int08Item.Length

            '---------- 02.選択 ----------
            _Opt.Set(Value.Substring(Index, Int08Item.Length))
            Index = Index + Int08Item.Length

            '---------- 03.設定 ----------
            _Set.Set(Value.Substring(Index, Int16Item.Length))
            Index = Index + Int16Item.Length

            '---------- 04.上限 ----------
            _Upper.Set(Value.Substring(Index, Int16Item.Length))
            Index = Index + Int16Item.Length

            '---------- 05.下限 ----------
            _Lower.Set(Value.Substring(Index, Int16Item.Length))
            Index = Index + Int16Item.Length

            Return True
        End Function

    End Class

    '----------------------------------------------------------------------------------------------------
    '　Ｐｒｏｆｉｂｕｓアドレス(04126)
    '----------------------------------------------------------------------------------------------------
    Public Class ProfibusAddress
        Inherits Base.Frame

        ''' <summary>
        ''' The reply payload is a single Int08Item value.
        ''' </summary>
        Private Const _LEN_READ As Integer = 2
        Private Const _LEN_WRITE As Integer = 2

        Private _Set As Int08Item

        Public Sub New()
            InitializeCommand("00012")

            InitializeReadParamNum(0)
            InitializeWriteParamNum(1)

            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        '-------------------------------------------------------------------------
        '   結合データ
        '-------------------------------------------------------------------------
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Text As System.Text.StringBuilder = New System.Text.StringBuilder

                Text.Append(_Set.Hex)

                Return Text.ToString
            End Get
        End Property

        Public ReadOnly Property Setting As Int08Item
            Get
                Return _Set
            End Get
        End Property

        ''' <summary>
        ''' This is Shadows, so the address item is recreated only when the call is made through a
        ''' ProfibusAddress reference.
        ''' </summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        Private Sub Clear()
            _Set = New Int08Item
        End Sub

        '-------------------------------------------------------------------------
        '   設定01.設定
        '-------------------------------------------------------------------------
        Public Enum ParamIndex
            Setting
        End Enum

        ''' <summary>
        ''' Both overloads write slot 0 with width Int08Item.Length, while the other frames here use
        ''' Int16Item.Length.
        ''' </summary>
        Public Sub SetWriteParamSetting(ByVal Value As Int32)
            SetWriteParam(ParamIndex.Setting, Value, Int08Item.Length)
        End Sub

        Public Sub SetWriteParamSetting(ByVal Value As UInt32)
            SetWriteParam(ParamIndex.Setting, Value, Int08Item.Length)
        End Sub

        '-------------------------------------------------------------------------
        '   データ設定（読み込み）
        '-------------------------------------------------------------------------
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            Dim Index As Integer
            Dim Length As Integer

            If IsSetCommReceived = True Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) = True Then
                Return False

            ElseIf Value.StartsWith(CStr(Base.CharCode.Nak)) = True Then
                _IsNakRes = True
                Return False

            End If

            Length = [WriteCommand].Length

            '変数初期化
            Index = Length

            If Value.Length < (Length + _LEN_READ) Then
                Return False

            ElseIf Value.StartsWith(StartWithReadCheck) = False Then
                Return False

            End If

            _CommData(0) = Value.Substring(Length)

            '---------- 01.設定 ----------
            _Set.Set(Value.Substring(Index, Int08Item.Length))
            Index = Index + Int08Item.Length
            ' Returns True once the single field is parsed; nothing after it in the payload is
            ' read.
            Return True
        End Function

    End Class

#End Region

End Namespace

' Holds two fixed-layout records parsed from received text: a full communication port setting, and
' an input device entry made of a name and a temperature. Each class allocates its items in
' Initialize, which the constructor calls. Its Set method checks the minimum length, keeps the
' whole input in SetData and reads the fields left to right by advancing an offset. In the port
' setting, several one-byte fields also get a display text decoded from Defined tables, and three
' flags read from the port configuration byte tell whether the RS-485 ID, terminator and Profibus
' address apply. CombinedData rebuilds the fields in the order that Set reads them.
Imports System.Text


Namespace Protocol.N7

    ''' <summary>
    ''' 通信コンフィグ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ComPortSettingFullItem

        ''' <summary>
        ''' Minimum text length that Set accepts, and the value that Length reports.
        ''' </summary>
        Private Const _LEN_DATA As Integer = 32

        ''' <summary>
        ''' Number of characters kept verbatim at the end of the record as Reserved.
        ''' </summary>
        Private Const _LEN_RSRVD As Integer = 8


        ''' <summary>
        ''' The whole text passed to the last accepted Set, including anything beyond the parsed
        ''' fields.
        ''' </summary>
        Private _SetData As String

        Private _DrvConf As Item.Int08Item			' 接続ドライバ種類
        Private _PortConf As Item.Int08Item			' 接続ポート種類
        Private _Timeout As Item.Int16Item			' 通信応答タイムアウト
        Private _BaudRate As Item.Int08Item			' ボーレート
        Private _DataBits As Item.Int08Item			' データビット長
        Private _StopBits As Item.Int08Item			' ストップビット
        Private _Parity As Item.Int08Item			' パリティ情報
        Private _DrvType As Item.Int08Item			' RS-422/RS-485タイプ
        Private _RS485Id As Item.Int08Item			' RS-485 ID
        Private _Terminator As Item.EnableActive08Item	' 終端抵抗
        Private _ProfiAddr As Item.Int08Item		' Profibusアドレス
        Private _Rsrvd As String

        Public Sub New()
            Initialize()
        End Sub

        Public Shared ReadOnly Property Length() As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Numeric items are appended as hex and the reserved text as received, in the order Set
        ''' parses them; before any Set, the reserved part is empty.
        ''' </summary>
        Public ReadOnly Property CombinedData() As String
            Get
                Dim sb As New StringBuilder
                sb.Append(_DrvConf.Hex)
                sb.Append(_PortConf.Hex)
                sb.Append(_Timeout.Hex)
                sb.Append(_BaudRate.Hex)
                sb.Append(_DataBits.Hex)
                sb.Append(_StopBits.Hex)
                sb.Append(_Parity.Hex)
                sb.Append(_DrvType.Hex)
                sb.Append(_RS485Id.Hex)
                sb.Append(_Terminator.Hex)
                sb.Append(_ProfiAddr.Hex)
                sb.Append(_Rsrvd)
                Return sb.ToString()
            End Get
        End Property

        Public ReadOnly Property SetData() As String
            Get
                Return _SetData
            End Get
        End Property

        ''' <summary>
        ''' The setters replace the item object itself, so CombinedData emits whatever item a caller
        ''' has swapped in.
        ''' </summary>
        Public Property DriverConfig() As Item.Int08Item
            Get
                Return _DrvConf
            End Get
            Set(ByVal value As Item.Int08Item)
                _DrvConf = value
            End Set
        End Property

        Public Property PortConfig() As Item.Int08Item
            Get
                Return _PortConf
            End Get
            Set(ByVal value As Item.Int08Item)
                _PortConf = value
            End Set
        End Property

        Public Property Timeout() As Item.Int16Item
            Get
                Return _Timeout
            End Get
            Set(ByVal value As Item.Int16Item)
                _Timeout = value
            End Set
        End Property

        Public Property BaudRate() As Item.Int08Item
            Get
                Return _BaudRate
            End Get
            Set(ByVal value As Item.Int08Item)
                _BaudRate = value
            End Set
        End Property

        Public Property DataBits() As Item.Int08Item
            Get
                Return _DataBits
            End Get
            Set(ByVal value As Item.Int08Item)
                _DataBits = value
            End Set
        End Property

        Public Property StopBits() As Item.Int08Item
            Get
                Return _StopBits
            End Get
            Set(ByVal value As Item.Int08Item)
                _StopBits = value
            End Set
        End Property

        Public Property Parity() As Item.Int08Item
            Get
                Return _Parity
            End Get
            Set(ByVal value As Item.Int08Item)
                _Parity = value
            End Set
        End Property

        Public Property DriverType() As Item.Int08Item
            Get
                Return _DrvType
            End Get
            Set(ByVal value As Item.Int08Item)
                _DrvType = value
            End Set
        End Property

        Public Property RS485Id() As Item.Int08Item
            Get
                Return _RS485Id
            End Get
            Set(ByVal value As Item.Int08Item)
                _RS485Id = value
            End Set
        End Property

        Public Property Terminator() As Item.EnableActive08Item
            Get
                Return _Terminator
            End Get
            Set(ByVal value As Item.EnableActive08Item)
                _Terminator = value
            End Set
        End Property

        Public Property ProfibusAddress() As Item.Int08Item
            Get
                Return _ProfiAddr
            End Get
            Set(ByVal value As Item.Int08Item)
                _ProfiAddr = value
            End Set
        End Property

        Public Property Reserved() As String
            Get
                Return _Rsrvd
            End Get
            Set(ByVal value As String)
                _Rsrvd = value
            End Set
        End Property

        ''' <summary>
        ''' Tests bit 0 of the port configuration byte; for example, a value of 0x05 sets bits 0 and
        ''' 2, so the RS-485 ID and Profibus address are available and the terminator is not.
        ''' </summary>
        Public ReadOnly Property IsAvailableRs485Id() As Boolean
            Get
                Dim bit As Integer = Convert.ToInt32(2 ^ 0)
                Return ((_PortConf.Int32 And bit) = bit)
            End Get
        End Property

        ''' <summary>
        ''' Tests bit 1 (mask 2) of the same byte.
        ''' </summary>
        Public ReadOnly Property IsAvailableTerminator() As Boolean
            Get
                Dim bit As Integer = Convert.ToInt32(2 ^ 1)
                Return ((_PortConf.Int32 And bit) = bit)
            End Get
        End Property

        ''' <summary>
        ''' Tests bit 2 (mask 4) of the same byte.
        ''' </summary>
        Public ReadOnly Property IsAvailableProfibusAddress() As Boolean
            Get
                Dim bit As Integer = Convert.ToInt32(2 ^ 2)
                Return ((_PortConf.Int32 And bit) = bit)
            End Get
        End Property


        Public Sub Initialize()
            ' The terminator item takes entry 1 of Defined.Terminator.Values as its true value and
            ' entry 0 as its false value.
            Dim iTrue As Integer = Defined.Terminator.Values(1)
            Dim iFalse As Integer = Defined.Terminator.Values(0)
            _DrvConf = New Item.Int08Item(1, Item.CalcIndex.None)
            _PortConf = New Item.Int08Item(1, Item.CalcIndex.None)
            _Timeout = New Item.Int16Item(1, Item.CalcIndex.None)
            _BaudRate = New Item.Int08Item(1, Item.CalcIndex.None)
            _DataBits = New Item.Int08Item(1, Item.CalcIndex.None)
            _StopBits = New Item.Int08Item(1, Item.CalcIndex.None)
            _Parity = New Item.Int08Item(1, Item.CalcIndex.None)
            _DrvType = New Item.Int08Item(1, Item.CalcIndex.None)
            _RS485Id = New Item.Int08Item(1, Item.CalcIndex.None)
            _Terminator = New Item.EnableActive08Item(iTrue, iFalse)
            _ProfiAddr = New Item.Int08Item(1, Item.CalcIndex.None)
            ' SetData and Reserved stay empty until a Set succeeds.
            _SetData = String.Empty
            _Rsrvd = String.Empty
        End Sub

        Public Function [Set](ByVal Value As String) As Boolean
            ' 桁不足、無効な場合は処理中止
            If String.IsNullOrEmpty(Value) Then
                ' Null or empty text returns False without touching any item.
                Return False
            ElseIf Value.Length < _LEN_DATA Then
                ' Text shorter than 32 characters is also rejected before any field is read.
                Return False
            End If

            Dim iOffset As Integer = 0
            ' Stored before parsing, so SetData holds the input even if a later field read throws.
            _SetData = Value.Substring(iOffset)
            _DrvConf.Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
            iOffset += Item.Int08Item.Length            '1Byte
            _PortConf.Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
            iOffset += Item.Int08Item.Length            '1Byte
            _Timeout.Set(Value.Substring(iOffset, Item.Int16Item.Length), True)
            iOffset += Item.Int16Item.Length            '2Byte
            With _BaudRate
                .Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
                ' After the raw byte is stored, its hex text is looked up in Defined.BaudRate to
                ' fill ConvertedText; data bits, stop bits, parity and driver type follow the same
                ' pattern with their own tables.
                .ConvertedText = Defined.BaudRate.Decode(.Hex)
            End With
            iOffset += Item.Int08Item.Length            '1Byte
            With _DataBits
                .Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
                .ConvertedText = Defined.DataBits.Decode(.Hex)
            End With
            iOffset += Item.Int08Item.Length            '1Byte
            With _StopBits
                .Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
                .ConvertedText = Defined.StopBits.Decode(.Hex)
            End With
            iOffset += Item.Int08Item.Length            '1Byte
            With _Parity
                .Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
                .ConvertedText = Defined.Parity.Decode(.Hex)
            End With
            iOffset += Item.Int08Item.Length            '1Byte
            With _DrvType
                .Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
                ' The driver type is decoded with an extra argument of 255, unlike the other
                ' decoded fields.
                .ConvertedText = Defined.DriverType.Decode(.Hex, 255)
            End With
            iOffset += Item.Int08Item.Length            '1Byte
            _RS485Id.Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
            iOffset += Item.Int08Item.Length            '1Byte
            ' The terminator is read at the one-byte width of Int08Item.
            _Terminator.Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
            iOffset += Item.Int08Item.Length            '1Byte
            _ProfiAddr.Set(Value.Substring(iOffset, Item.Int08Item.Length), True)
            iOffset += Item.Int08Item.Length            '1Byte
            ' The reserved tail is copied as raw text of _LEN_RSRVD characters, without
            ' conversion.
            _Rsrvd = Value.Substring(iOffset, _LEN_RSRVD)      '4Byte
            iOffset += _LEN_RSRVD
            ' True is returned once every field has been read.
            Return True
        End Function

    End Class

    ''' <summary>
    ''' ETMS-デバイス関連
    ''' </summary>
    ''' <remarks></remarks>
    Public Class EtmsInDevInfoItem

        Private Const _LEN_NAME As Integer = 20
        ''' <summary>
        ''' The record is a 20-character name followed by the temperature field; Set requires at
        ''' least 22 characters.
        ''' </summary>
        Private Const _LEN_DATA As Integer = 22   ''LengthがカスタマイズされたPropertyのため、追記

        Private _SetData As String


        Private _Name As Item.AsciiItem		' デバイス名
        Private _Temp As Item.TempItem		' 温度

        Public Sub New()
            Initialize()
        End Sub

        Public Shared ReadOnly Property Length() As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        Public ReadOnly Property CombinedData() As String
            Get
                Dim sb As New StringBuilder
                ' The name is appended as text and the temperature as hex, the reverse of the
                ' output-device record, where the type comes first.
                sb.Append(_Name.Strings)
                sb.Append(_Temp.Hex)
                Return sb.ToString()
            End Get
        End Property

        Public ReadOnly Property SetData() As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property Name() As Item.AsciiItem
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property Temp() As Item.TempItem
            Get
                Return _Temp
            End Get
        End Property

        Public Sub Initialize()
            _Name = New Item.AsciiItem(0, " "c)
            _Temp = New Item.TempItem(1, Item.CalcIndex.None)
            _SetData = String.Empty
        End Sub

        Public Function [Set](ByVal Value As String) As Boolean
            ' 桁不足、無効な場合は処理中止
            If String.IsNullOrEmpty(Value) Then
                ' Null or empty text returns False and leaves the items as they were.
                Return False
            ElseIf Value.Length < _LEN_DATA Then
                ' Text shorter than 22 characters is rejected before any field is read.
                Return False
            End If

            Dim iOffset As Integer = 0
            _SetData = Value.Substring(iOffset)
            ' The name occupies the first 20 characters.
            _Name.Set(Value.Substring(iOffset, _LEN_NAME))
            iOffset += _LEN_NAME
            ' The temperature is read at the width of one Int08Item, directly after the name.
            _Temp.Set(Value.Substring(iOffset, Item.Int08Item.Length), True)    ' 温度
            iOffset += Item.Int08Item.Length
            Return True
        End Function

    End Class

End Namespace

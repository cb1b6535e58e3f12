' Holds the frame logic shared by EepromDirect (90006) and EepromImage (90007), which only set
' their command. A read request carries an address and a byte count. SetReadParamSize also records
' that count in _ReadSize, and SetReadReceived later uses it to know how many data characters to
' cut from the reply. A reply is accepted only when it echoes the command and the requested
' address; after that, ReadAddress, ReadData and CombinedReadData expose the result. Writes carry
' an address and a data string of any length, and Clear resets the expected read size to 256
' bytes.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ＥＥＰＲＯＭ
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ＥＥＰＲＯＭ基底クラス</summary>
    ''' <remarks></remarks>
    Public Class BaseEeprom
        Inherits Frame
        '---------------------------------------------------------------------------------------------------------------
        '   定数
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>最大サイズ（送信用変換値）</summary>
        Public Shared ReadOnly Property MaxSizeCode() As String
            Get
                ' Size code for the largest transfer. SetReadParamSize reads a stored count of 0
                ' as 256, so "00" stands for MaxSizeBytes.
                Return "00"
            End Get
        End Property
        ''' <summary>最大サイズ（バイト数）</summary>
        Public Shared ReadOnly Property MaxSizeBytes() As Integer
            Get
                Return 256
            End Get
        End Property
        ''' <summary>最大サイズ（項目数）</summary>
        Public Shared ReadOnly Property MaxSizeItem() As Integer
            Get
                Return 64
            End Get
        End Property

        ''' <summary>
        ''' Length after the command for a one-byte transfer. ReadLength and WriteLength add
        ''' Int08Item.Length for every further byte, and SetReadReceived uses this value as the
        ''' minimum before reading the address.
        ''' </summary>
        Private Const _LEN_READ_MIN As Integer = 6  ' 受信長：登録数１個のときの長さ
        Private Const _LEN_WRITE_MIN As Integer = 6 ' 送信長：登録数１個のときの長さ

        '---------------------------------------------------------------------------------------------------------------
        '   フィールド
        '---------------------------------------------------------------------------------------------------------------
        Private _ReadAddr As Int16Item      ' 読込アドレス
        ''' <summary>
        ''' Data characters cut from the last accepted reply, still in transmitted text form;
        ''' CombinedReadData appends them after the address.
        ''' </summary>
        Private _ReadData As String         ' 読込データ
        ''' <summary>
        ''' Byte count expected in the next reply. Both SetReadParamSize overloads keep it within 1
        ''' to 256, and Clear resets it to 256.
        ''' </summary>
        Private _ReadSize As Integer        ' 読込サイズ

        '---------------------------------------------------------------------------------------------------------------
        '   コンストラクタ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Sub New()
            ' 送信（設定）パラメータ数の設定
            InitializeReadParamNum(2)
            ' Two read parameters (address, size) and two write parameters (address, data),
            ' matching ParamIndex.
            InitializeWriteParamNum(2)
            '
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   プロパティ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>受信長取得</summary>
        Public Shared ReadOnly Property ReadLength(ByVal Size As Integer) As Integer
            Get
                ' Example: Size 1 gives 6, and Size 3 gives 6 + 2 × Int08Item.Length. Size is
                ' expected to be at least 1, because 0 would give less than the one-byte minimum.
                Return _LEN_READ_MIN + Int08Item.Length * (Size - 1)
            End Get
        End Property
        ''' <summary>送信長取得</summary>
        Public Shared ReadOnly Property WriteLength(ByVal Size As Integer) As Integer
            Get
                Return _LEN_WRITE_MIN + Int08Item.Length * (Size - 1)
            End Get
        End Property
        ''' <summary>受信結果フォーマット</summary>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim _sb = New System.Text.StringBuilder
                ' Address first, then data, in the order they appear in the reply.
                _sb.Append(_ReadAddr.Hex)
                _sb.Append(_ReadData)
                Return _sb.ToString
            End Get
        End Property
        ''' <summary>受信チェック</summary>
        '''<remarks>受信データが正しいかチェックする為に使用する</remarks>
        Public Shadows ReadOnly Property StartWithReadCheck() As String
            Get
                ' 開始コマンドを返却
                Dim _sb = New System.Text.StringBuilder
                ' Shadows the Frame version, so SetReadReceived here requires the reply to echo
                ' both the command and read parameter 0, the address. Code that reaches
                ' StartWithReadCheck through a Frame reference gets the base header only.
                _sb.Append(WriteCommand)
                _sb.Append(ReadParameters(0))
                Return _sb.ToString
            End Get
        End Property
        '△△△　読込関連
        '≡■ 読込アドレス
        Public ReadOnly Property ReadAddress() As Int16Item
            Get
                Return _ReadAddr
            End Get
        End Property
        '≡■ 読込データ
        Public ReadOnly Property ReadData() As String
            Get
                Return _ReadData
            End Get
        End Property
        '≡■ 読込サイズ
        Public ReadOnly Property ReadSize() As Integer
            Get
                Return _ReadSize
            End Get
        End Property
        '△△△　書込み関連
        '≡■ 書込アドレス■≡
        Public ReadOnly Property WriteAddr() As String
            Get
                Return Me.WriteParameters(1)(0)
            End Get
        End Property
        '≡■ 書込データ■≡
        Public ReadOnly Property WriteData() As String
            Get
                Return Me.WriteParameters(1)(1)
            End Get
        End Property
        '---------------------------------------------------------------------------------------------------------------
        '   公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>初期化処理</summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            'Frameクラス初期化
            MyBase.Initialize()
            ' Clear must follow the base reset so that _ReadSize returns to 256 along with the
            ' emptied Frame buffers. Because Initialize shadows, a call through a Frame reference
            ' skips this step.
            Clear()
        End Sub
        '---------------------------------------------------------------------------------------------------------------
        '   非公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>クリア処理</summary>
        ''' <remarks></remarks>
        Public Sub Clear()
            ' Creates new objects instead of resetting in place, so an item obtained earlier
            ' through ReadAddress keeps its old value.
            _ReadAddr = New Int16Item
            _ReadSize = MaxSizeBytes
            _ReadData = String.Empty
        End Sub

        '≡■ 読込アドレス設定
        Public Overloads Sub SetReadParamAddress(ByVal Value As String)
            ' The text is stored as given, at Int16Item.Length width. The Integer and UInt32
            ' overloads pass the number itself with the same width.
            SetReadParam(ParamIndex.Address, Value, Int16Item.Length, False)
        End Sub
        Public Overloads Sub SetReadParamAddress(ByVal Value As Integer)
            SetReadParam(ParamIndex.Address, Value, Int16Item.Length)
        End Sub
        Public Overloads Sub SetReadParamAddress(ByVal Value As System.UInt32)
            SetReadParam(ParamIndex.Address, Value, Int16Item.Length)
        End Sub
        '≡■ 受信サイズ設定
        Public Overloads Sub SetReadParamSize(ByVal Value As String)
            SetReadParam(ParamIndex.ReadSize, Value, Int08Item.Length, False)
            ' Parses the stored parameter text as hex, not Value itself: "10" yields 16. Text that
            ' is not hex makes Convert.ToInt32 throw a FormatException, after SetReadParam has
            ' already run.
            _ReadSize = Convert.ToInt32(_CommParam(0)(1), 16)
            ' A size byte of 00 means the full 256 bytes, matching MaxSizeCode.
            If _ReadSize = 0 Then _ReadSize = 256
        End Sub
        Public Overloads Sub SetReadParamSize(ByVal Value As Integer)
            ' Clamps the count so _ReadSize always ends between 1 and 256. Examples: 300 sends 0
            ' and expects 256 bytes; 0 or -5 sends 1 and expects 1; 100 is both sent and expected
            ' as is.
            Select Case Value
                Case Is > 256
                    Value = 0
                    _ReadSize = 256
                Case Is < 1
                    Value = 1
                    _ReadSize = 1
                Case Else
                    _ReadSize = Value
            End Select
            ' Value is now the code to transmit. It differs from _ReadSize only in the over-256
            ' case, where 0 is sent for 256.
            SetReadParam(ParamIndex.ReadSize, Value, Int08Item.Length)
        End Sub
        ' 送信（設定）パラメータの設定
        Public Overloads Sub SetWriteParamAddress(ByVal Value As String)
            SetWriteParam(ParamIndex.Address, Value, Int16Item.Length, False)
        End Sub
        Public Overloads Sub SetWriteParamAddress(ByVal Value As Integer)
            SetWriteParam(ParamIndex.Address, Value, Int16Item.Length)
        End Sub
        Public Overloads Sub SetWriteParamAddress(ByVal Value As System.UInt32)
            SetWriteParam(ParamIndex.Address, Value, Int16Item.Length)
        End Sub
        '≡■ データ設定
        Public Overloads Sub SetWriteParamData(ByVal Value As String)
            ' The data string's own length is used as the width, so the text is sent at whatever
            ' length it has. Value must not be Nothing, because its Length is read first.
            SetWriteParam(ParamIndex.WriteData, Value, Value.Length, False)
        End Sub
        ''' <summary>受信データを設定しチェック</summary>
        ''' <param name="Value">受信データ</param>
        ''' <param name="IsSetCommReceived">_CommRecvに値を設定する場合True</param>
        ''' <returns>受信結果</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            '-----------------------------------------------------------------------------------------------
            ' 受信したコマンド送信文字列を設定
            If (IsSetCommReceived) Then
                _CommRecv(0) = Value
            End If
            '-----------------------------------------------------------------------------------------------
            ' 受信データの解析
            ' "XXXXX" + "RX" + "00FFFF3132333435..."
            '  送信   応答   最小長
            '-----------------------------------------------------------------------------------------------
            '
            If (String.IsNullOrEmpty(Value)) Then
                ' Nothing or empty input fails without marking a NAK.
                Return False
            ElseIf (Value.StartsWith(Base.CharCode.Nak)) Then
                ' NAK replies are flagged in _IsNakRes so callers can tell a refusal from a bad
                ' frame.
                _IsNakRes = True
                Return False
            End If
            '
            Dim _Index As Integer = WriteCommand.Length
            '
            ' 受信データの長さをチェック
            If Value.Length < (_Index + _LEN_READ_MIN) Then
                ' Example: with a 7-character command, any reply shorter than 13 characters fails
                ' here, before the address is read.
                Return False
            End If
            ' 開始コードのチェック
            If (Not Value.StartsWith(StartWithReadCheck)) Then
                ' Uses the shadowed check above, so a reply for a different address is rejected.
                Return False
            End If
            ' データのみ設定
            _CommData(0) = Value.Substring(_Index)
            '読込アドレスを設定
            Me._ReadAddr.Set(Value.Substring(_Index, Int16Item.Length), True)
            '読込アドレス分インデックスを移動
            _Index += Int16Item.Length

            ' データ部の長さを計算、残りのデータ長チェック
            Dim _LenData As Integer = _ReadSize * Int08Item.Length
            ' Example: with _ReadSize 16, at least 16 × Int08Item.Length characters must follow
            ' the address. A reply that fails here still leaves _ReadAddr and _CommData(0) already
            ' overwritten.
            If Value.Length < (_Index + _LenData) Then
                Return False
            End If
            '
            _ReadData = Value.Substring(_Index, _LenData)
            ' 受信成功
            Return True
        End Function

        '---------------------------------------------------------------------------------------------------------------
        '   列挙体定義
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>パラメータインデックス列挙体</summary>
        Enum ParamIndex
            Address = 0     ' アドレス
            ''' <summary>
            ''' ReadSize and WriteData can share the value 1 because they index different lists: the
            ''' read parameters and the write parameters.
            ''' </summary>
            ReadSize = 1    ' 読込サイズ
            WriteData = 1   ' 書込データ
        End Enum
    End Class
End Namespace

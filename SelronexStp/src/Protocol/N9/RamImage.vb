' Command 90005 reads and writes RAM by address. A read request carries a 32-bit address and a
' byte count. SetReadParamSize also records the count in _ReadSize, so SetReadReceived knows how
' many data characters to take from the reply. A reply is accepted only if it starts with
' _CommCmd(1) followed by the stored read address; after that, ReadAddress, ReadData and ReadSize
' hold the result. Writes carry an address and a data string of any length, read back through
' WriteAddress and WriteData, and Clear resets the expected size to 256 bytes.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ＲＡＭイメージ
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ＲＡＭイメージクラス</summary>
    ''' <remarks></remarks>
    Public Class RamImage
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
        ''' Length after the command for a one-byte transfer. SetReadReceived uses it as the minimum
        ''' before reading the address, and ReadLength adds Int08Item.Length for each further byte.
        ''' </summary>
        Private Const _LEN_READ_MIN As Integer = 10     ' 受信長：登録数１個のときの長さ
        Private Const _LEN_WRITE_MIN As Integer = 10    ' 送信長：登録数１個のときの長さ

        '---------------------------------------------------------------------------------------------------------------
        '   フィールド
        '---------------------------------------------------------------------------------------------------------------
        Private _ReadAddr As Int32Item      ' 読込アドレス
        ''' <summary>
        ''' Byte count expected in the next reply. Both SetReadParamSize overloads keep it within 1
        ''' to 256, and Clear resets it to 256.
        ''' </summary>
        Private _ReadSize As Integer        ' 読込サイズ
        ''' <summary>
        ''' Data characters cut from the last accepted reply, still in transmitted text form.
        ''' </summary>
        Private _ReadData As String         ' 読込データ

        '---------------------------------------------------------------------------------------------------------------
        '   コンストラクタ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            '
            MyBase.InitializeCommand("90005")
            ' 送信（設定）パラメータ数の設定
            InitializeReadParamNum(2)
            InitializeWriteParamNum(2)

            ' Clear sets _ReadSize to 256, so until SetReadParamSize is called, a reply must carry
            ' 256 bytes of data to be accepted.
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   プロパティ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>受信長取得</summary>
        Public Shared ReadOnly Property ReadLength(ByVal Size As Integer) As Integer
            Get
                ' Example: Size 1 gives 10, and Size 4 gives 10 + 3 × Int08Item.Length. Size is
                ' expected to be at least 1.
                Return _LEN_READ_MIN + Int08Item.Length * (Size - 1)
            End Get
        End Property
        ''' <summary>送信長取得</summary>
        Public Shared ReadOnly Property WriteLength(ByVal Size As Integer) As Integer
            Get
                Return _LEN_WRITE_MIN + Int08Item.Length * (Size - 1)
            End Get
        End Property
        ''' <summary>受信チェック</summary>
        '''<remarks>受信データが正しいかチェックする為に使用する</remarks>
        Public Shadows ReadOnly Property StartWithReadCheck() As String
            Get
                ' 開始コマンドと読込アドレスを返却
                Dim _sb = New System.Text.StringBuilder
                ' Shadows the Frame version. The header to match is the text in _CommCmd(1)
                ' followed by read parameter 0, the address, so a reply for another address fails
                ' the check in SetReadReceived. Code that reaches StartWithReadCheck through a
                ' Frame reference gets the base version instead.
                _sb.Append(_CommCmd(1))
                _sb.Append(_CommParam(0)(0))
                Return _sb.ToString
            End Get
        End Property

        '△△△
        '   読込関連
        '△△△
        '≡■ 読込アドレス■≡
        ''' <summary>読込アドレス取得</summary>
        Public ReadOnly Property ReadAddress() As Int32Item
            Get
                ' Live item filled by SetReadReceived; Clear replaces it, so a reference held
                ' across Initialize keeps the old value.
                Return _ReadAddr
            End Get
        End Property
        '≡■ 読込データ■≡
        ''' <summary>読込データ取得</summary>
        Public ReadOnly Property ReadData() As String
            Get
                ' Raw characters from the reply, not converted to numbers.
                Return _ReadData
            End Get
        End Property
        '≡■ 読込サイズ■≡
        ''' <summary>読込サイズ取得</summary>
        Public ReadOnly Property ReadSize() As Integer
            Get
                ' Byte count SetReadReceived currently expects, 1 to 256.
                Return _ReadSize
            End Get
        End Property

        '△△△
        '   書込関連
        '△△△
        '≡■ 書込アドレス■≡
        ''' <summary>書込アドレス取得</summary>
        Public ReadOnly Property WriteAddress() As String
            Get
                ' Read parameters are kept in _CommParam(0) and write parameters in _CommParam(1),
                ' each indexed by ParamIndex. This is the stored write address text.
                Return _CommParam(1)(0)
            End Get
        End Property
        '≡■ 書込データ■≡
        ''' <summary>書込データ取得</summary>
        Public ReadOnly Property WriteData() As String
            Get
                ' Index 1 of the write list is ParamIndex.WriteData.
                Return _CommParam(1)(1)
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
            ' skips it.
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   非公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>クリア処理</summary>
        ''' <remarks></remarks>
        Private Sub Clear()
            ' New objects rather than in-place resets, so items handed out earlier keep their old
            ' values.
            _ReadAddr = New Int32Item
            _ReadSize = MaxSizeBytes
            _ReadData = String.Empty
        End Sub

        ''' <summary>送信アドレスの設定</summary>
        ''' <param name="Value">読込アドレス</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetReadParamAddress(ByVal Value As String)
            ' The text is stored as given, at Int32Item.Length width. The numeric overloads below
            ' pass the number with the same width.
            SetReadParam(ParamIndex.Address, Value, Int32Item.Length, False)
        End Sub
        ''' <summary>送信アドレスの設定</summary>
        ''' <param name="Value">読込アドレス</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetReadParamAddress(ByVal Value As Integer)
            SetReadParam(ParamIndex.Address, Value, Int32Item.Length)
        End Sub
        ''' <summary>送信アドレスの設定</summary>
        ''' <param name="Value">読込アドレス</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetReadParamAddress(ByVal Value As System.UInt32)
            SetReadParam(ParamIndex.Address, Value, Int32Item.Length)
        End Sub
        ''' <summary>送信サイズの設定</summary>
        ''' <param name="Value">読込サイズ</param>
        Public Overloads Sub SetReadParamSize(ByVal Value As String)
            SetReadParam(ParamIndex.ReadSize, Value, Int08Item.Length, False)
            ' Parses the stored parameter text as hex, not Value itself: "20" yields 32. Text that
            ' is not hex makes Convert.ToInt32 throw a FormatException, after SetReadParam has
            ' already run.
            _ReadSize = Convert.ToInt32(_CommParam(0)(1), 16)
            ' A size byte of 00 means the full 256 bytes, matching MaxSizeCode.
            If _ReadSize = 0 Then _ReadSize = 256
        End Sub
        ''' <summary>送信サイズの設定</summary>
        ''' <param name="Value">読込サイズ</param>
        Public Overloads Sub SetReadParamSize(ByVal Value As Integer)
            ' Clamps the count so _ReadSize always ends between 1 and 256. Examples: 1000 sends 0
            ' and expects 256; 0 sends 1 and expects 1; 64 is both sent and expected as is.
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
            ' case, where 0 stands for 256.
            SetReadParam(ParamIndex.ReadSize, Value, Int08Item.Length)
        End Sub
        ''' <summary>送信アドレスの設定</summary>
        ''' <param name="Value">書込アドレス</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetWriteParamAddress(ByVal Value As String)
            SetWriteParam(ParamIndex.Address, Value, Int32Item.Length, False)
        End Sub
        ''' <summary>送信アドレスの設定</summary>
        ''' <param name="Value">書込アドレス</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetWriteParamAddress(ByVal Value As Integer)
            SetWriteParam(ParamIndex.Address, Value, Int32Item.Length)
        End Sub
        ''' <summary>送信アドレスの設定</summary>
        ''' <param name="Value">書込アドレス</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetWriteParamAddress(ByVal Value As System.UInt32)
            SetWriteParam(ParamIndex.Address, Value, Int32Item.Length)
        End Sub
        ''' <summary>送信データの設定</summary>
        ''' <param name="Value">書込データ</param>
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
            ' "XXXXX" + "RX" + "00100200..."
            '  送信   応答   最小長
            '-----------------------------------------------------------------------------------------------
            '
            If (String.IsNullOrEmpty(Value)) Then
                ' Nothing or empty input fails without setting the NAK flag.
                Return False
            ElseIf (Value.StartsWith(Base.CharCode.Nak)) Then
                ' NAK replies are flagged so callers can tell a refusal from a malformed frame.
                _IsNakRes = True
                Return False
            End If
            '
            Dim _Index As Integer = WriteCommand.Length
            '
            ' 受信データの長さをチェック
            If Value.Length < (_Index + _LEN_READ_MIN) Then
                ' Example: with a 7-character command, any reply shorter than 17 characters fails
                ' here, before the address is read.
                Return False
            End If
            ' 開始コードのチェック
            If (Not Value.StartsWith(StartWithReadCheck)) Then
                ' Uses the shadowed check, so the reply must echo the requested address as well as
                ' the command.
                Return False
            End If
            'データのみ設定
            _CommData(0) = Value.Substring(_Index)

            '読込アドレスを設定
            Me._ReadAddr.Set(Value.Substring(_Index, Int32Item.Length), True)
            '読込アドレス分インデックスを移動
            _Index += Int32Item.Length

            ' データ部の長さを計算、残りのデータ長チェック
            Dim _LenData As Integer = _ReadSize * Int08Item.Length
            ' Example: with _ReadSize 4, at least 4 × Int08Item.Length characters must follow the
            ' address. A reply that fails here still leaves _ReadAddr and _CommData(0) already
            ' overwritten, and _ReadData keeps its previous value.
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
            Address = 0         ' アドレス
            ''' <summary>
            ''' ReadSize and WriteData can share the value 1 because one indexes _CommParam(0) and
            ''' the other _CommParam(1).
            ''' </summary>
            ReadSize = 1        ' 読込サイズ
            WriteData = 1       ' 書込データ
        End Enum

    End Class
End Namespace

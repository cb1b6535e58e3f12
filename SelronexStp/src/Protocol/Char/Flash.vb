' Parses the reply to the "z" command into three 16-bit items: write count, upper CRC and lower
' CRC. The constructor and Initialize both call Clear, so the items always exist. SetReadReceived
' checks the raw reply, strips the echoed command text and slices the fields in a fixed order into
' those items.
Namespace Protocol.Char
    ''' <summary>
    ''' フラッシュコマンド
    '''　コマンド「z」
    ''' </summary>
    ''' <remarks>フォーマット参照</remarks>
    Public Class Flash
        Inherits Base.Frame

        ''' <summary>
        ''' Minimum number of payload characters after the command echo; it must cover the three
        ''' Int16Item fields read in SetReadReceived, or Substring would run past the end.
        ''' </summary>
        Private Const _LEN_READ As Integer = 12

        '書込み回数
        Private _WriteCnt As Item.Int16Item

        'CRC（上位外部フラッシュ）
        Private _CrcTop As Item.Int16Item

        'CRC（下位外部フラッシュ）
        Private _CrcEnd As Item.Int16Item

        Public Sub New()
            MyBase.New()
            'Commnad名を設定
            InitializeCommand("z")
            '受信データ数の設定　READコマンドでは　0固定
            InitializeReadParamNum(0)
            '送信データ数の設定
            InitializeWriteParamNum(1)
            ' Clear runs in the constructor so WriteCount, CrcTop and CrcEnd never return Nothing
            ' before the first reply.
            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public ReadOnly Property WriteCount() As Item.Int16Item
            Get
                Return _WriteCnt
            End Get
        End Property
        Public ReadOnly Property CrcTop() As Item.Int16Item
            Get
                Return _CrcTop
            End Get
        End Property
        Public ReadOnly Property CrcEnd() As Item.Int16Item
            Get
                Return _CrcEnd
            End Get
        End Property

        ''' <summary>
        ''' コマンドインスタンスの初期化。
        ''' </summary>
        Public Overloads Sub Initialize()
            ' The base reset runs first, then Clear replaces all three items with new instances,
            ' so references taken earlier from WriteCount, CrcTop or CrcEnd keep the old objects.
            ' Because it is declared Overloads rather than Overrides, this version runs only when
            ' called through a Flash reference.
            MyBase.Initialize()

            '内部情報クリア
            Clear()
        End Sub

        ''' <summary>
        ''' 内部情報の初期化
        ''' </summary>
        Private Sub Clear()
            _WriteCnt = New Item.Int16Item(1, Item.CalcIndex.None)
            _CrcTop = New Item.Int16Item(1, Item.CalcIndex.None)
            _CrcEnd = New Item.Int16Item(1, Item.CalcIndex.None)
        End Sub

        ''' <summary>
        ''' 受信データをセットし、必要なら解析する(Poolingで使用)
        ''' </summary>
        ''' <param name="Value">通信データ</param>
        ''' <returns>エラーの有無</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            ' A null or empty reply fails without touching any field; when IsSetCommReceived is
            ' True, the raw text has already been stored above.
            If String.IsNullOrEmpty(Value) Then
                Return False
            End If

            ' NAK応答チェック
            If Value.StartsWith(Base.CharCode.Nak) Then
                ' NAK is tested before the length check, so a short NAK reply is recorded as a NAK
                ' instead of a length error.
                _IsNakRes = True
                Return False
            End If

            Dim intStart As Integer

            'ストップからチェック開始
            intStart = WriteCommand.Length

            'プロトコル長を判定し、エラーなら異常
            If Value.Length < intStart + _LEN_READ Then
                ' Example: if WriteCommand were 2 characters, a reply shorter than 14 characters
                ' fails here before any slicing.
                Return False
            End If

            'ヘッダーを確認
            If Not Value.StartsWith(StartWithReadCheck) Then
                Return False
            End If

            'Ｗｒｉｔｅコマンドを除いた受信データを保存するためのコード。
            _CommData(0) = Value.Substring(intStart)

            '受信データ整形
            _WriteCnt.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart = intStart + Item.Int16Item.Length

            'CRC（上位外部フラッシュ）
            _CrcTop.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart = intStart + Item.Int16Item.Length

            'CRC（下位外部フラッシュ）
            _CrcEnd.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart = intStart + Item.Int16Item.Length

            Return True
        End Function
    End Class
End Namespace

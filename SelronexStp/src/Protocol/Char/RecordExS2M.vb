Namespace Protocol.Char
    ''' <summary>
    ''' Recode(S2M)コマンド
    '''　コマンド「w0」
    ''' </summary>
    ''' <remarks>フォーマット参照</remarks>
    Public Class RecordExS2M
        Inherits Base.Frame

        ''' <summary>
        ''' Ten alarm entries follow the echoed command. Since 560 / 10 = 56, each History59Item
        ''' must span 56 characters, or the parse reads past the checked length.
        ''' </summary>
        Private Const _LEN_READ As Integer = 560
        Private Const _NUM_HIST As Integer = 10

        ''' <summary>アラートログ配列 </summary>
        Private _Hist() As History59Item

        ''' <summary>
        ''' The constructor sizes _Hist and fills every entry through Clear, so a reply can be
        ''' parsed before Initialize runs.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            'Commnad名を設定
            InitializeCommand("w0")
            '受信データ数の設定　READコマンドでは　0固定
            InitializeReadParamNum(0)
            '送信データ数の設定
            InitializeWriteParamNum(0)
            'バッファのリサイズ
            ReDim Preserve _Hist(_NUM_HIST - 1)
            Clear()
        End Sub

        ''' <summary>
        ''' アラートログ配列
        ''' </summary>
        Public ReadOnly Property History() As History59Item()
            Get
                Return _Hist
            End Get
        End Property

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>
        ''' コマンドインスタンスの初期化。
        ''' </summary>
        ''' <remarks>通信データなど残らないのでNewでも可</remarks>
        Public Overloads Sub Initialize()
            MyBase.Initialize()

            '内部情報クリア
            Clear()
        End Sub

        ''' <summary>
        ''' 内部情報の初期化
        ''' </summary>
        Private Sub Clear()
            ' Every entry is replaced with a new instance in the same array. Holders of the array
            ' see the new entries, but references to single old entries stop changing.
            For i As Integer = 0 To _NUM_HIST - 1
                _Hist(i) = New History59Item
            Next
        End Sub

        ''' <summary>
        ''' 受信データをセットし、必要なら解析する。(POLLING用処理のために、IsSetCommReceivedを用意)
        ''' </summary>
        ''' <param name="Value">通信データ</param>
        ''' <param name="IsSetCommReceived">ポーリング処理管理のためのプロパティセット判定(True:セットした受信データをプロパティセットする.) </param>
        ''' <returns>エラーの有無</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then
                Return False
            End If

            ' NAK応答チェック
            If Value.StartsWith(Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            Dim intStart As Integer

            'ストップからチェック開始
            intStart = WriteCommand.Length

            'プロトコル長を判定し、エラーなら異常
            If Value.Length < intStart + _LEN_READ Then
                Return False
            End If

            'ヘッダーを確認
            If Not Value.StartsWith(StartWithReadCheck) Then
                Return False
            End If

            'Ｗｒｉｔｅコマンドを除いた受信データを保存するためのコード。
            _CommData(0) = Value.Substring(intStart)

            '受信データ整形
            For i As Integer = 0 To _Hist.Length - 1
                ' Each entry takes a fixed slice of History59Item.Length characters, in the order
                ' sent.
                _Hist(i).Set(Value.Substring(intStart, History59Item.Length))
                intStart += History59Item.Length
            Next

            Return True
        End Function


    End Class
End Namespace

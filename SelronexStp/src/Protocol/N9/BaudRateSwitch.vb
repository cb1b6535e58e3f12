' Command 90008 switches the baud rate. The request carries one baud-rate index, and the reply
' reports one index for each of four channels. SetReadReceived checks the reply length against all
' four fields, decodes them in channel order into _ChBrIndex, and attaches the matching
' BaudRate.Strings text to each. ChannelBaudRateIndex exposes the array itself, and Initialize
' replaces its items with fresh ones.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ボーレート切り替え
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ボーレート切り替えクラス</summary>
    ''' <remarks></remarks>
    Public Class BaudRateSwitch
        Inherits Frame

        '---------------------------------------------------------------------------------------------------------------
        '   定数
        '---------------------------------------------------------------------------------------------------------------
        Private Const _LEN_WRITE As Integer = 4     ' 送信長

        ''' <summary>
        ''' Number of channel fields in a reply. It sizes _ChBrIndex and sets the expected reply
        ''' length.
        ''' </summary>
        Private Const _NUM_CH As Integer = 4        ' チャネル数

        '---------------------------------------------------------------------------------------------------------------
        '   フィールド
        '---------------------------------------------------------------------------------------------------------------
        Private _ChBrIndex() As Int16Item   ' チャネルボーレートインデックス

        '---------------------------------------------------------------------------------------------------------------
        '   コンストラクタ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'コマンドの設定
            MyBase.InitializeCommand("90008")
            ' 送信（設定）パラメータ数の設定
            InitializeReadParamNum(0)
            ' One write parameter, the baud-rate index; nothing is sent for reading.
            InitializeWriteParamNum(1)
            '
            Array.Resize(_ChBrIndex, _NUM_CH)
            '
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   プロパティ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>受信長取得</summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' Four fields of Int16Item.Length each. SetReadReceived requires the same total
                ' after the command.
                Return Int16Item.Length * _NUM_CH
            End Get
        End Property
        ''' <summary>送信長取得</summary>
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property
        ''' <summary>チャネル毎ボーレートインデックス取得</summary>
        Public ReadOnly Property ChannelBaudRateIndex() As Int16Item()
            Get
                ' Returns the internal array, not a copy, so callers see each update and can
                ' change its elements.
                Return _ChBrIndex
            End Get
        End Property

        '---------------------------------------------------------------------------------------------------------------
        '   公開メソッド（シリアル通信）
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>初期化処理</summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            'Frameクラス初期化
            MyBase.Initialize()
            ' Shadows Frame.Initialize: channel items are reset only when called through this
            ' type.
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   非公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>クリア処理</summary>
        ''' <remarks></remarks>
        Private Sub Clear()
            ' Replaces every element with a new object. The array itself keeps its identity, but
            ' items taken from it earlier keep their old values.
            For _i As Integer = 0 To _ChBrIndex.Length - 1
                _ChBrIndex(_i) = New Int16Item
            Next
        End Sub

        ''' <summary>送信パラメータの設定</summary>
        ''' <param name="Index">ボーレートインデックス</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamBaudRateIndex(ByVal Index As BaudRateIndex)
            ' No range check is made; the enum value goes to SetWriteParam with Int16Item.Length
            ' width.
            SetWriteParam(ParamIndex.BaudRateIndex, Index, Int16Item.Length)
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
            ' "XXXXX" + "RX" + "1234"
            '  送信   応答   
            '-----------------------------------------------------------------------------------------------
            '
            If (String.IsNullOrEmpty(Value)) Then
                Return False
            ElseIf (Value.StartsWith(Base.CharCode.Nak)) Then
                _IsNakRes = True
                Return False
            End If
            '
            Dim _Index As Integer = WriteCommand.Length
            '
            ' 受信データの長さをチェック
            If (Value.Length < (_Index + Int16Item.Length * _NUM_CH)) Then
                ' Example: with a 7-character command, all four fields must be present, so the
                ' reply needs at least 7 + 4 × Int16Item.Length characters.
                Return False
            End If
            ' 開始コードのチェック
            If (Not Value.StartsWith(StartWithReadCheck)) Then
                ' A header mismatch leaves every channel item unchanged.
                Return False
            End If
            ' データのみ設定
            _CommData(0) = Value.Substring(_Index)
            '
            Dim _br As Int16Item
            '
            For _i As Integer = 0 To _ChBrIndex.Length - 1
                ' Each item is updated in place, so references to the current items see the new
                ' values.
                _br = _ChBrIndex(_i)
                _br.Set(Value.Substring(_Index, Int16Item.Length), True)
                ' The number decoded on the line above is used as the index into BaudRate.Strings,
                ' so this line has to come after Set.
                _br.ConvertedText = BaudRate.Strings(_br.Int32)
                ' Fields sit back to back: channel 0 at the start of the data, channel 1 one
                ' Int16Item.Length later, and so on.
                _Index += Int16Item.Length
            Next
            Return True
        End Function

        '---------------------------------------------------------------------------------------------------------------
        '   列挙体定義
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>パラメータインデックス列挙体</summary>
        Public Enum ParamIndex
            BaudRateIndex = 0   ' ボーレートインデックス
        End Enum
    End Class
End Namespace

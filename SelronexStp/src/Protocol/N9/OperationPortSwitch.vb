' Command 90009 switches the operation port. One port value is sent, and the reply returns the
' port now in use as a single 8-bit field. The port can be given as raw text, as a number, or as
' an index that is first mapped through Defined.OpPort.Values. SetReadReceived checks length and
' header, decodes the field into _Port, and labels it with Defined.OpPort.Decode; Port and
' CombinedReadData then expose it. Initialize rebuilds _Port along with the Frame buffers.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': 操作ポート切り替え
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>操作ポート切り替えクラス</summary>
    ''' <remarks></remarks>
    Public Class OperationPortSwitch
        Inherits Frame

        '---------------------------------------------------------------------------------------------------------------
        '   定数
        '---------------------------------------------------------------------------------------------------------------
        Private Const _LEN_READ As Integer = 2      ' 受信長
        ''' <summary>
        ''' Width of the port parameter, reported by WriteLength.
        ''' </summary>
        Private Const _LEN_WRITE As Integer = 2     ' 送信長

        '---------------------------------------------------------------------------------------------------------------
        '   フィールド
        '---------------------------------------------------------------------------------------------------------------
        Private _Port As Int08Item                  ' ポート

        '---------------------------------------------------------------------------------------------------------------
        '   コンストラクタ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'コマンドの設定
            MyBase.InitializeCommand("90009")
            ' 送信（設定）パラメータ数の設定
            InitializeReadParamNum(0)
            ' One write parameter, the port; nothing is sent for reading.
            InitializeWriteParamNum(1)
            '
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   プロパティ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>受信長取得</summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' Number of characters SetReadReceived requires after the echoed command.
                Return _LEN_READ
            End Get
        End Property
        ''' <summary>送信長取得</summary>
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property
        ''' <summary>受信結果フォーマット</summary>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim _sb = New System.Text.StringBuilder
                ' The port field is the only field in the reply data.
                _sb.Append(_Port.Hex)
                Return _sb.ToString
            End Get
        End Property
        ''' <summary>ポート</summary>
        Public ReadOnly Property Port() As Int08Item
            Get
                ' Live item updated by SetReadReceived; Clear replaces it with a new object.
                Return _Port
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
            ' Shadows Frame.Initialize: _Port is reset only when called through this type.
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   非公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>クリア処理</summary>
        ''' <remarks></remarks>
        Private Sub Clear()
            ' ポート
            _Port = New Int08Item
        End Sub

        ''' <summary>送信パラメータの設定</summary>
        ''' <param name="Value">ポート</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetWriteParamPort(ByVal Value As System.String)
            ' Raw text is stored as given, at Int08Item.Length width.
            SetWriteParam(ParamIndex.Port, Value, Int08Item.Length, False)
        End Sub
        ''' <summary>送信パラメータの設定</summary>
        ''' <param name="Value">ポート</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetWriteParamPort(ByVal Value As System.Int32, Optional ByVal IsOpPortIndex As Boolean = False)
            ' 操作ポートインデックスの場合ポート値に変換
            If (IsOpPortIndex) Then
                ' With IsOpPortIndex True, Value is treated as a position in Defined.OpPort.Values
                ' and replaced by the port value stored there. With False, the number is sent as
                ' given.
                Value = Defined.OpPort.Values(Value)
            End If
            ' The resulting number goes to SetWriteParam at Int08Item.Length width.
            SetWriteParam(ParamIndex.Port, Value, Int08Item.Length)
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
                ' NAK replies are flagged so a refusal can be told apart from a malformed frame.
                _IsNakRes = True
                Return False
            End If
            '
            Dim _Index As Integer = WriteCommand.Length
            '
            ' 受信データの長さをチェック
            If (Value.Length < _Index + _LEN_READ) Then
                ' Example: with a 7-character command, any reply shorter than 9 characters fails
                ' here.
                Return False
            End If
            ' 開始コードのチェック
            If (Not Value.StartsWith(StartWithReadCheck)) Then
                ' A header mismatch leaves _Port and _CommData unchanged.
                Return False
            End If
            ' データのみ設定
            _CommData(0) = Value.Substring(_Index)
            With _Port
                .Set(Value.Substring(_Index, Int08Item.Length), True)
                ' Decode reads Port.Hex, which is _Port as just updated by Set. Swapping these two
                ' lines would label the new value with the previous port's text.
                .ConvertedText = Defined.OpPort.Decode(Port.Hex)
            End With
            _Index += Int08Item.Length
            Return True
        End Function

        '---------------------------------------------------------------------------------------------------------------
        '   列挙体定義
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>パラメータインデックス列挙体</summary>
        Enum ParamIndex
            ''' <summary>
            ''' Index of the single write parameter, within the count given to
            ''' InitializeWriteParamNum(1).
            ''' </summary>
            Port = 0 ' ポート
        End Enum
    End Class
End Namespace

Namespace Protocol.Char
    ''' <summary>
    ''' H8起動コマンド
    ''' Commnad名は「z」
    ''' </summary>
    Public Class BootH8
        Inherits Base.Frame

        ''' <summary>
        ''' コンストラクタ。
        ''' </summary>
        Sub New()
            'Commnad名を設定
            InitializeCommand("z")
            '受信データ数の設定　READコマンドでは　0固定
            InitializeReadParamNum(0)
            '送信データ数の設定(コマンドパラメータ)
            InitializeWriteParamNum(1)
        End Sub

        ''' <summary>
        ''' 起動時のBaudRate
        ''' </summary>
        ''' <param name="Index">インデックス(Item.BaudRateを参照)</param>
        Public Sub SetWriteParamBaudRate(ByVal Index As Integer)
            ' A single parameter in slot 0, one character wide, carrying the baud-rate index.
            SetWriteParam(0, Index, 1)
        End Sub

        ''' <summary>
        ''' 解析不要につき、インスタンス返却。
        ''' </summary>
        ''' <param name="Value">通信データ</param>
        ''' <returns></returns>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            ' There is no NAK, length or header check, so any reply, even an empty one, counts as
            ' success. Uses the same command z as Flash.
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If
            Return True
        End Function
    End Class
End Namespace

Namespace Protocol.Char
    ''' <summary>
    ''' pump保護閾値
    ''' データコンフィギュレーション(書込み)コマンド [PumpLimit]
    '''　コマンド「o」
    ''' </summary>
    ''' <remarks>フォーマット参照</remarks>
    Public Class DcsPump59
        Inherits BaseDataConfSecu59

        Public Sub New()
            ' All framing comes from BaseDataConfSecu59. This class only sets command o, which it
            ' shares with TestBox.
            InitializeCommand("o")
        End Sub

    End Class
End Namespace

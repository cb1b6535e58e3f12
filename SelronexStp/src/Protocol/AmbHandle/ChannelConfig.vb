Namespace Protocol.AmbHandle
''' <summary>チャンネル構成</summary>
Public Class ChannelConfig

    ''' <summary>ChannelConfigIndex 毎の、１パケット中のチャンネル毎のデータ数</summary>
    Public Shared ReadOnly Property ValuesDataNum() As Integer()
        Get
            ' Indexed by the two-bit channel configuration code, so the four entries cover codes 0
            ' to 3; code 1 gives 6.
            Return New Integer() {12, 6, 4, 2}
        End Get
    End Property

End Class
End Namespace

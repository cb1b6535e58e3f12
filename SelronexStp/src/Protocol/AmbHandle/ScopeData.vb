' Reads scope data through the 0x26 handle using BaseData's handling, and publishes as a shared
' constant the number of data values each packet carries, which is 12.
Namespace Protocol.AmbHandle
''' <summary>ScopeData読込みハンドル</summary>
Public Class ScopeData
    Inherits BaseData

    Private Const _NUM_EACH_PKT_DATA As Integer = 12

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Read handle
        InitializeReadHandle(Convert.ToByte(&H26))
    End Sub

    ''' <summary>
    ''' Data数
    ''' </summary>
    Public Shared ReadOnly Property EachPacketDataNum() As Integer
        Get
            Return _NUM_EACH_PKT_DATA
        End Get
    End Property
End Class
End Namespace

Namespace Protocol.AmbHandle
''' <summary>Data読込み/書込みハンドル</summary>
Public Class Data
    Inherits BaseData

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Read handle
        InitializeReadHandle(Convert.ToByte(&H25))
        'Write handle
        InitializeWriteHandle(Convert.ToByte(&HA5))
    End Sub
End Class
End Namespace

Namespace Protocol.AmbHandle
''' <summary>WriteDataSetting書込みハンドル</summary>
Public Class WriteDataSetting
    Inherits BaseDataSetting

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Write handle
        InitializeWriteHandle(Convert.ToByte(&HA4))
    End Sub
End Class
End Namespace

Namespace Protocol.AmbHandle
''' <summary>ReadDataSetting書込みハンドル</summary>
Public Class ReadDataSetting
    Inherits BaseDataSetting

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Write handle
        InitializeWriteHandle(Convert.ToByte(&HA6))
    End Sub
End Class
End Namespace

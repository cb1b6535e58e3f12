Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ＥＥＰＲＯＭ直接
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ＥＥＰＲＯＭ直接クラス</summary>
    ''' <remarks></remarks>
    Public Class EepromDirect
        Inherits BaseEeprom

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'コマンドの設定
            MyBase.InitializeCommand("90006")
        End Sub
    End Class
End Namespace

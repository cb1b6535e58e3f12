Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ＥＥＰＲＯＭイメージ
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ＥＥＰＲＯＭイメージクラス</summary>
    ''' <remarks></remarks>
    Public Class EepromImage
        Inherits BaseEeprom

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'コマンドの設定
            MyBase.InitializeCommand("90007")
        End Sub
    End Class
End Namespace

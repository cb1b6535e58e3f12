Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ローダーBOOT（AMB）
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ローダーBOOT（AMB）クラス</summary>
    ''' <remarks></remarks>
    Public Class LoaderBootAmb
        Inherits BaseLoaderBoot

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'コマンドの設定
            MyBase.InitializeCommand("90003")
        End Sub
    End Class
End Namespace

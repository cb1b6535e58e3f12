Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ローダーBOOT（SPV）
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ローダーBOOT（SPV）クラス</summary>
    ''' <remarks></remarks>
    Public Class LoaderBootSpv
        Inherits BaseLoaderBoot

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'コマンドの設定
            MyBase.InitializeCommand("90001")
        End Sub
    End Class
End Namespace

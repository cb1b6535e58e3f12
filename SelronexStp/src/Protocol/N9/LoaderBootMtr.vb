Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': ローダーBOOT（MTR）
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>ローダーBOOT（MTR）クラス</summary>
    ''' <remarks></remarks>
    Public Class LoaderBootMtr
        Inherits BaseLoaderBoot

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'コマンドの設定
            MyBase.InitializeCommand("90002")
        End Sub
    End Class
End Namespace

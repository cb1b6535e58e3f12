Namespace Protocol.Char
    ''' <summary>
    ''' pump-downコマンド
    '''　コマンド「u」
    ''' </summary>
    ''' <remarks>フォーマット参照</remarks>
    Public Class DcsPump49
        Inherits BaseDataConfSecu49

        ''' <summary>
        ''' The base constructor runs implicitly first. Only command u distinguishes this class from
        ''' DcsCtrl49.
        ''' </summary>
        Public Sub New()
            'Commnad名を設定
            InitializeCommand("u")
        End Sub


    End Class
End Namespace

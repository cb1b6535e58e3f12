Namespace Protocol.Char
    ''' <summary>
    ''' Capture設定(書込み)コマンド [CaptDataConfigX]
    '''　コマンド「t」
    ''' </summary>
    ''' <remarks>フォーマット参照</remarks>
    Public Class DcsCtrl49
        Inherits BaseDataConfSecu49

        ''' <summary>
        ''' The base constructor runs implicitly first. Only command t distinguishes this class from
        ''' DcsPump49.
        ''' </summary>
        Public Sub New()
            'Commnad名を設定
            InitializeCommand("t")
        End Sub

    End Class
End Namespace

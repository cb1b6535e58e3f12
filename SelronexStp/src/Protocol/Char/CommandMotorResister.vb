Namespace Protocol.Char
    ''' <summary>
    ''' Resister(motor)コマンド
    '''　コマンド「w」
    ''' </summary>
    ''' <remarks>フォーマット参照</remarks>
    Public Class CommandMotorResister
        Inherits Base.Command

#Region " コンストラクタ "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Built on Base.Command rather than Base.Frame. Only command w is set here, with no
            ' reply parsing of its own.
            MyBase.New()
            'Commnad名を設定
            InitializeCommand("w")
        End Sub
#End Region

    End Class
End Namespace

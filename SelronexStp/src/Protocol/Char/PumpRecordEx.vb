' Record command built on BaseRecordEx; the constructor runs the base setup, then sets the command
' name "r0".
Namespace Protocol.Char
    ''' <summary>
    ''' Record(pump)コマンド
    '''　コマンド「r0」
    ''' </summary>
    ''' <remarks>フォーマット参照</remarks>
    Public Class PumpRecordEx
        Inherits BaseRecordEx

        Public Sub New()
            MyBase.New()
            'Commnad名を設定
            InitializeCommand("r0")
        End Sub
    End Class
End Namespace

Namespace Protocol.Char
    ''' <summary>
    ''' trecordコントローラコマンドの解析クラス。
    ''' </summary>
    Public Class CtrlRecordEx
        Inherits BaseRecordEx

        ''' <summary>
        ''' コンストラクタ。
        ''' </summary>
        Public Sub New()
            ' Shares command r0 with PumpRecordEx, and neither class adds anything else to
            ' BaseRecordEx.
            MyBase.New()
            'Commnad名を設定
            InitializeCommand("r0")
        End Sub

    End Class
End Namespace

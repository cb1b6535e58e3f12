' Parameter update command; it reuses BaseDspLoader unchanged and only sets the command name "y"
' once base construction finishes.
Namespace Protocol.Char
    ''' <summary>
    ''' DSPパラメータ更新コマンド
    ''' </summary>
    Public Class DspParamUpdate
        Inherits BaseDspLoader

        ''' <summary>
        ''' コマンドのインスタンスを初期化する。
        ''' </summary>
        Sub New()
            MyBase.New()
            InitializeCommand("y")
        End Sub
    End Class
End Namespace

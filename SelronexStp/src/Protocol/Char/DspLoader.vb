' Parameter transfer command; it reuses BaseDspLoader and only sets the command name "x" after
' base construction.
Namespace Protocol.Char
    ''' <summary>
    ''' DSPパラメータ転送コマンド
    ''' </summary>
    Public Class DspLoader
        Inherits BaseDspLoader

        ''' <summary>
        ''' コマンドのインスタンスを初期化する。
        ''' </summary>
        Sub New()
            MyBase.New()
            InitializeCommand("x")
        End Sub
    End Class
End Namespace

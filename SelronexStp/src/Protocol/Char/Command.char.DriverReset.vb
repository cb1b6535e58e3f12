' Defines a command whose only setup is registering the command code "a" with its base command
' class.
Namespace Protocol.Char
    Public Class DriverReset
        Inherits Base.Command

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.InitializeCommand("a")
        End Sub
    End Class
End Namespace

' Binds read handle 32 and write handle 160, and has no read values to decode after a read
' completes.
Option Explicit On
Option Strict On

Namespace Protocol.AmbHandle
Public Class EchoBack
    Inherits Selronex.Stp.Protocol.AmbHandle.Base

    Public Sub New()
        InitializeReadHandle(CByte(32))
        InitializeWriteHandle(CByte(160))
    End Sub

    Protected Overrides Sub SetReadValues()
        Return
    End Sub
End Class
End Namespace

Imports Selronex.Stp.Item

Namespace Protocol.AmbHandle
''' <summary>Test Box ハンドル</summary>
Public Class TestBox
    Inherits Base

    ''' <summary>
    ''' Registers the handle numbers used for reading and writing.
    ''' </summary>
    Public Sub New()
        InitializeReadHandle(Convert.ToByte(HandleIndex.ReadTestBox))
        InitializeWriteHandle(Convert.ToByte(HandleIndex.WriteTestBox))
    End Sub

    ''' <summary>
    ''' Nothing is decoded after a read, and the class has no accessors of its own.
    ''' </summary>
    Protected Overrides Sub SetReadValues()
    End Sub
End Class
End Namespace

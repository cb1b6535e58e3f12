Namespace Defined
''' <summary>
''' ASCII control bytes of the loader block protocol.
''' </summary>
Public Class ByteCode

    Public Const Null As Byte = &H0
    Public Const Soh As Byte = &H1
    Public Const Stx As Byte = &H2
    Public Const Etx As Byte = &H3
    Public Const Ack As Byte = &H6
    Public Const Etb As Byte = &H17

End Class
End Namespace

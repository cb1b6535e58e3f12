' Concrete frame with no read or write parameters whose read parser accepts every reply, so Read
' reports success whenever the transmission layer returns without throwing.
Namespace Protocol.Base
Public Class Command
    Inherits Frame

#Region "Constructors (Sub New)"
    Public Sub New()
        InitializeReadParamNum(0)
        'Initialize array's size.
        InitializeWriteParamNum(0)
    End Sub
#End Region

#Region "Abstract Procedures"
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        If IsSetCommReceived Then _CommRecv(ArIndex.Read) = Value
        Return True
    End Function
#End Region

End Class
End Namespace

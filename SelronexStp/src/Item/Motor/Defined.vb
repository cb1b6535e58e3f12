' Reports how many values the Phase enumeration defines, counted afresh on each call.
Namespace Item.Motor
    Public Class Defined
        Public Shared ReadOnly Property NumPhase As Integer
            Get
                Return System.Enum.GetValues(GetType(Phase)).Length
            End Get
        End Property

    End Class
End Namespace

Namespace Defined
''' <summary>
''' Time per division of the scope views, in TimeDivIndex order; Values are in seconds.
''' </summary>
Public Class TimeDiv

    Private Shared ReadOnly _Values As Double() = { _
        0.00005, 0.0001, 0.0002, 0.0005, 0.001, 0.002, 0.005, 0.01, 0.02, 0.05, 0.1, 0.2, 0.5, 1.0, 2.0, 5.0}

    Private Shared ReadOnly _Strings As String() = { _
        "50us", "100us", "200us", "500us", "1ms", "2ms", "5ms", "10ms", "20ms", "50ms", "100ms", "200ms", "500ms", "1s", "2s", "5s"}

    Public Shared ReadOnly Property Values() As Double()
        Get
            Return _Values
        End Get
    End Property

    Public Shared ReadOnly Property Strings() As String()
        Get
            Return _Strings
        End Get
    End Property

    ''' <summary>
    ''' Strings(Index) with "/div" appended, e.g. "1ms/div".
    ''' </summary>
    Public Shared ReadOnly Property StringsWithDiv(ByVal Index As Integer) As String
        Get
            Return _Strings(Index) & "/div"
        End Get
    End Property

End Class
End Namespace

Namespace Defined
''' <summary>
''' Pump operation command codes, in PumpCommandIndex order (Start, Stop, Reset).
''' </summary>
Public Class PumpCommand

    ''' <summary>
    ''' Parallel to _Strings: entry i names value _Values(i), so both keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = {PumpCommandIndex.Start, PumpCommandIndex.Stop, PumpCommandIndex.Reset}

    Private Shared ReadOnly _Strings As String() = {"Start", "Stop", "Reset"}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property

    Public Shared ReadOnly Property Strings() As String()
        Get
            Return _Strings
        End Get
    End Property


End Class
End Namespace

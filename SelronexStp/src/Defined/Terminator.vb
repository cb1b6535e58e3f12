Namespace Defined
''' <summary>
''' Terminator setting codes, in TerminatorIndex order (Disable, Enable).
''' </summary>
Public Class Terminator

    ''' <summary>
    ''' Parallel to _Strings: entry i names value _Values(i), so both keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = {TerminatorIndex.Disable, TerminatorIndex.Enable}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property


End Class
End Namespace

Namespace Defined
''' <summary>
''' Scope target tags: 00 the scope setting, 01 to 04 the waveform data 1 to 4.
''' </summary>
Public Class ScopeDataTarget

    ''' <summary>
    ''' Parallel to _Strings: entry i names value _Values(i), so both keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = {ScopeDataTargetIndex.Setting, ScopeDataTargetIndex.Data1, ScopeDataTargetIndex.Data2, ScopeDataTargetIndex.Data3, ScopeDataTargetIndex.Data4}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property


End Class
End Namespace

Namespace Defined
''' <summary>
''' Tuning parameter target tags, in TuningParamTargetIndex order (AMB, EEPROM, both).
''' </summary>
Public Class TuningParamTarget

    ''' <summary>
    ''' Parallel to _Strings: entry i names value _Values(i), so both keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = {TuningParamTargetIndex.Amb, TuningParamTargetIndex.Eeprom, TuningParamTargetIndex.Both}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property


End Class
End Namespace

Namespace Defined
''' <summary>
''' Maximum frequencies of the FFT views, in MaximumFrequencyIndex order; Values are in Hz.
''' </summary>
Public Class MaximumFrequency

    Private Shared ReadOnly _Values As Double() = {500, 625, 1000, 1250, 2000, 2500, 5000, 6250, 10000, 12500}

    Private Shared ReadOnly _Strings As String() = {"500", "625", "1000", "1250", "2000", "2500", "5000", "6250", "10000", "12500"}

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
    ''' Strings(Index) with the unit, e.g. "1000Hz".
    ''' </summary>
    Public Shared ReadOnly Property StringsWithHz(ByVal Index As Integer) As String
        Get
            Return _Strings(Index) & "Hz"
        End Get
    End Property

End Class
End Namespace

Namespace Defined
''' <summary>
''' Decibels per division of the spectrum views, in DecibelDivIndex order.
''' </summary>
Public Class DecibelDiv

    Private Shared ReadOnly _Values As Double() = {1, 2, 5, 10, 20, 50}

    Private Shared ReadOnly _Strings As String() = {"1dB", "2dB", "5dB", "10dB", "20dB", "50dB"}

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
    ''' Strings(Index) with "/div" appended, e.g. "10dB/div".
    ''' </summary>
    Public Shared ReadOnly Property StringsWithDiv(ByVal Index As Integer) As String
        Get
            Return _Strings(Index) & "/div"
        End Get
    End Property

End Class
End Namespace

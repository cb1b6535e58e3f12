Namespace Defined
''' <summary>
''' Names of the FFT window functions, in FftWindowIndex order (Conv.Calc.FftWindow applies them).
''' </summary>
Public Class FftWindow

    Private Shared ReadOnly _Strings As String() = {"Rectangular", "Hamming", "Hanning", "Flat Top"}

    Public Shared ReadOnly Property Strings() As String()
        Get
            Return _Strings
        End Get
    End Property

End Class
End Namespace

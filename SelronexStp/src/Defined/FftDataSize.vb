Namespace Defined
''' <summary>
''' FFT sizes: the powers of two of FftDataSizeIndex (1 to 4096).
''' </summary>
Public Class FftDataSize

    ''' <summary>
    ''' Waveform data counts the scope views hold; _2304 is the largest (192 packets of 12 words).
    ''' </summary>
    Public Enum Type
        _2304 = 2304
    End Enum

    ''' <summary>
    ''' Number of samples the FFT takes from DataNum samples: the largest FftDataSizeIndex size
    ''' that is not more than DataNum, e.g. 2304 gives 2048. Less than one sample gives 0.
    ''' </summary>
    Public Shared Function GetFftDataNum(ByVal DataNum As Integer) As Integer
        Dim Result As Integer = 0
        For Each Index As FftDataSizeIndex In [Enum].GetValues(GetType(FftDataSizeIndex))
            Dim Size As Integer = 1 << Index
            If Size <= DataNum Then
                Result = Size
            End If
        Next
        Return Result
    End Function

End Class
End Namespace

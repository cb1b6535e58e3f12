' Four window choices, numbered implicitly 0 to 3, with Rectangular first.
Namespace Defined
    Public Enum FftWindowIndex
        Rectangular
        Hamming
        Hanning
        FlatTop
    End Enum
End Namespace

' Each value is the power of two in the member's name: N1 is 0, N8 is 3 and N4096 is 12.
Namespace Defined
    Public Enum FftDataSizeIndex
        N1
        N2
        N4
        N8
        N16
        N32
        N64
        N128
        N256
        N512
        N1024
        N2048
        N4096
    End Enum
End Namespace

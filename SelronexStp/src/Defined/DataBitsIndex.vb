' Bit8 takes 0 and Bit7 takes 1, so order, not width, sets the value.
Namespace Defined
    Public Enum DataBitsIndex
        Bit8
        Bit7
    End Enum
End Namespace

' Three error kinds, numbered implicitly 0 to 2 in declared order.
Namespace Defined
    Public Enum CustomExceptionIndex
        NullOrEmptyHex
        InvalidHexChar
        InvalidCharLength
    End Enum
End Namespace

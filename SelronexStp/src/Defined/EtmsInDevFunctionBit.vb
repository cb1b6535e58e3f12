' Only Invisible, at 0, is named; numbers 1 to 7 are Reserved.
Namespace Defined
    Public Enum EtmsInDevFunctionBit
        Invisible = 0
        Reserved01 = 1
        Reserved02 = 2
        Reserved03 = 3
        Reserved04 = 4
        Reserved05 = 5
        Reserved06 = 6
        Reserved07 = 7
    End Enum
End Namespace

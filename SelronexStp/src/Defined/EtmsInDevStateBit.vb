' Sixteen positions 0 to 15: AtTemp at 0, the two Unavailable members at the top (14 and 15), and
' Reserved members in between.
Namespace Defined
    Public Enum EtmsInDevStateBit
        AtTemp = 0
        Reserved01 = 1
        Reserved02 = 2
        Reserved03 = 3
        Reserved04 = 4
        Reserved05 = 5
        Reserved06 = 6
        Reserved07 = 7
        Reserved08 = 8
        Reserved09 = 9
        Reserved10 = 10
        Reserved11 = 11
        Reserved12 = 12
        Reserved13 = 13
        UnavailableHardware = 14
        UnavailableConfig = 15
    End Enum
End Namespace

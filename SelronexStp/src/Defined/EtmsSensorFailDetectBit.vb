' Input devices sit on the even numbers 0 to 6, and Reserved members on the odd ones.
Namespace Defined
    Public Enum EtmsSensorFailDetectBit
        InDev1 = 0
        Reserved01 = 1
        InDev2 = 2
        Reserved03 = 3
        InDev3 = 4
        Reserved05 = 5
        InDev4 = 6
        Reserved07 = 7
    End Enum
End Namespace

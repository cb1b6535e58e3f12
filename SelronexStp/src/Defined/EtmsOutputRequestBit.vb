' The four output devices take 0 to 3, Forced takes 7, and Reserved members lie between.
Namespace Defined
    Public Enum EtmsOutputRequestBit
        OutDev1 = 0
        OutDev2 = 1
        OutDev3 = 2
        OutDev4 = 3
        Reserved04 = 4
        Reserved05 = 5
        Reserved06 = 6
        Forced = 7
    End Enum
End Namespace

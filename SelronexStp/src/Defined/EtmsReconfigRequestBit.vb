' Sixteen positions: output devices 0 to 3, input devices 4 to 7, Pump 8, Tms 9, and Reserved 10
' to 15.
Namespace Defined
    Public Enum EtmsReconfigRequestBit
        OutDev1 = 0
        OutDev2 = 1
        OutDev3 = 2
        OutDev4 = 3
        InDev1 = 4
        InDev2 = 5
        InDev3 = 6
        InDev4 = 7
        Pump = 8
        Tms = 9
        Reserved10 = 10
        Reserved11 = 11
        Reserved12 = 12
        Reserved13 = 13
        Reserved14 = 14
        Reserved15 = 15
    End Enum
End Namespace

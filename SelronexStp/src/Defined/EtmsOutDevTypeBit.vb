' Heating is 0, Cooling is 1 and DisableOn is 7, with Reserved members filling 2 to 6.
Namespace Defined
    Public Enum EtmsOutDevTypeBit
        Heating = 0
        Cooling = 1
        Reserved02 = 2
        Reserved03 = 3
        Reserved04 = 4
        Reserved05 = 5
        Reserved06 = 6
        DisableOn = 7
    End Enum
End Namespace

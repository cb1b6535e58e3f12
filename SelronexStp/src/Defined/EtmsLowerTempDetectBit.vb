' One pair per device: AfterHeat on an even number, PreHeat on the odd number right after it.
Namespace Defined
    Public Enum EtmsLowerTempDetectBit
        AfterHeat1 = 0
        PreHeat1 = 1
        AfterHeat2 = 2
        PreHeat2 = 3
        AfterHeat3 = 4
        PreHeat3 = 5
        AfterHeat4 = 6
        PreHeat4 = 7
    End Enum
End Namespace

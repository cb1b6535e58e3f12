' Output and the four Forced states take 0 to 4, and the Unavailable states take 6 and 7.
Namespace Defined
    Public Enum EtmsOutDevStateBit
        Output = 0
        ForcedMotorTemp = 1
        ForcedOverheat = 2
        ForcedInhibit = 3
        ForcedManual = 4
        Reserved05 = 5
        UnavailableInDev = 6
        UnavailableConfig = 7
    End Enum
End Namespace

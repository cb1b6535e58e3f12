' Pairs heating or cooling with the DisableOn choice, and None is 0.
Namespace Defined
    Public Enum EtmsOutDevTypeIndex
        None = 0
        HeatingWithDisableOff = 1
        CoolingWithDisableOff = 2
        HeatingWithDisableOn = 3
        CoolingWithDisableOn = 4
    End Enum
End Namespace

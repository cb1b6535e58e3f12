' Names five function flags by explicit numbers 0 to 4, one per member.
Namespace Defined
    Public Enum ActivatedFunctionBit
        SecondSpeed = 0
        CommTimeout = 1
        ServiceMode = 2
        ScopeCollection = 3
        EepromDisable = 4
    End Enum
End Namespace

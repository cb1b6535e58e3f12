' Names four setting flags with explicit numbers 0 to 3, in order.
Namespace Defined
    Public Enum ActivatedSettingBit
        SecondSpeed = 0
        OperatablePort = 1
        Tms = 2
        RotorTemp = 3
    End Enum
End Namespace

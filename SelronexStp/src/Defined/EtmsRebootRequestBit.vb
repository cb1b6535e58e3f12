' Loader takes 0 and Reboot takes 7, and numbers 1 to 6 are Reserved.
Namespace Defined
    Public Enum EtmsRebootRequestBit
        Loader = 0
        Reserved01 = 1
        Reserved02 = 2
        Reserved03 = 3
        Reserved04 = 4
        Reserved05 = 5
        Reserved06 = 6
        Reboot = 7
    End Enum
End Namespace

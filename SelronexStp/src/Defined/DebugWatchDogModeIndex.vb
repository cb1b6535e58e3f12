' Three watchdog modes with explicit values: Disable 0, Enable 1, Reboot 2.
Namespace Defined
    Public Enum DebugWatchDogModeIndex
        Disable = 0
        Enable = 1
        Reboot = 2
    End Enum
End Namespace

' Bit positions 0 to 3: Command is 0, Forced is 1 and Unavailable is 3.
Namespace Defined
Public Enum TmsOutputDeviceStateBit
  Command
  Forced
  Reserved02
  Unavailable
End Enum
End Namespace

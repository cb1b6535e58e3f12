' Bit positions 0 to 3, where AtTemp is bit 0, bits 1 and 2 are reserved, and Unavailable is bit
' 3.
Namespace Defined
Public Enum TmsInputDeviceStateBit
  AtTemp
  Reserved01
  Reserved02
  Unavailable
End Enum
End Namespace

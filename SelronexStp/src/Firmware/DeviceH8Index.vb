' Device selector, where Supervisor is 0 and DisplayUnit is 1.
Namespace Firmware
Public Enum DeviceH8Index
  Supervisor
  DisplayUnit
End Enum
End Namespace

' Device selector, where MotorDriver is 0 and AmbControl is 1.
Namespace Firmware
Public Enum DeviceC28Index
  MotorDriver
  AmbControl
End Enum
End Namespace

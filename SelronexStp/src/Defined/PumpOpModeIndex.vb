' Eleven pump operating modes, from Levitation at 0 to DriverUpdating at 10.
Namespace Defined
Public Enum PumpOpModeIndex
  Levitation
  NoLevitation
  Acceleration
  Normal
  Brake
  Autotest
  Tuning
  TuningCompleted
  AmbUpdating
  DriverBrakeRequired
  DriverUpdating
End Enum
End Namespace

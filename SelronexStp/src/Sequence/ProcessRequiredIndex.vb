' Requested processes numbered 0 to 10, from LogStart at 0 to Manual2 at 10.
Namespace Sequence
Public Enum ProcessRequiredIndex
  LogStart
  LogStop
  PumpStart
  PumpStop
  PumpReset
  PumpTuning
  SetSpeedValue
  SetSpeedSelection
  Manual0
  Manual1
  Manual2
End Enum
End Namespace

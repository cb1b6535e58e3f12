' Tuning parameter target: Amb is 0, Eeprom is 1 and Both is 2.
Namespace Defined
Public Enum TuningParamTargetIndex
  Amb
  Eeprom
  Both
End Enum
End Namespace

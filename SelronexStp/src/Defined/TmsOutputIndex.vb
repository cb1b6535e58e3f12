' Eight output slots, 0 to 7, where each reserved name matches its implicit value.
Namespace Defined
Public Enum TmsOutputIndex
  Reserved0
  Heater
  Water
  Vent
  Reserved4
  Fan
  Reserved6
  Reserved7
End Enum
End Namespace

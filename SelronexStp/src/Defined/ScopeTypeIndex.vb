' Scope signal types, with None at 0 and Voltage last at 6.
Namespace Defined
Public Enum ScopeTypeIndex
  None
  PositionRadial
  PositionAxial
  Current
  Angle
  Speed
  Voltage
End Enum
End Namespace

' Two distribution types, where MotorCurrent is 0 and RotorTemp is 1.
Namespace Defined
Public Enum ResidenceDistributionTypeIndex
  MotorCurrent
  RotorTemp
End Enum
End Namespace

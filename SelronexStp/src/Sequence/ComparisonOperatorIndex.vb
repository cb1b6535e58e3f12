' Eleven comparison operator spellings, numbered 0 to 10 in declaration order.
Namespace Sequence
Public Enum ComparisonOperatorIndex
  Equal
  EqualEqual
  LeftAngleRightAngle
  EqualSlash
  SlashEqual
  RightAngle
  EqualRightAngle
  RightAngleEqual
  EqualLeftAngle
  LeftAngleEqual
  LeftAngle
End Enum
End Namespace

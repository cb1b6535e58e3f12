' Five axis members, numbered 0 to 4 in declaration order.
Namespace Item.Amb
Public Enum Axis
  Xh
  Yh
  Xb
  Yb
  Z
End Enum
End Namespace

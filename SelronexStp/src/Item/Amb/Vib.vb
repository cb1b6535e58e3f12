' Three members, numbered 0 to 2 in declaration order.
Namespace Item.Amb
Public Enum Vib
  H
  B
  Z
End Enum
End Namespace

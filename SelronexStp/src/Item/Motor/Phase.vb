' Three phase members, numbered 0 to 2 in declaration order.
Namespace Item.Motor
Public Enum Phase
  U
  V
  W
End Enum
End Namespace

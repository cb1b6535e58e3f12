' Eight packet-quantity steps, from P001 at 0 to P384 at 7.
Namespace Protocol.AmbHandle
Public Enum PacketQtyIndex
  P001
  P008
  P016
  P032
  P064
  P096
  P192
  P384
End Enum
End Namespace

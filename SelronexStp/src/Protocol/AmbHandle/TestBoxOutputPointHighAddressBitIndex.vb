' B16 through B21 sit at bit positions 0 to 5.
Namespace Protocol.AmbHandle
Public Enum TestBoxOutputPointHighAddressBitIndex
  B16
  B17
  B18
  B19
  B20
  B21
End Enum
End Namespace

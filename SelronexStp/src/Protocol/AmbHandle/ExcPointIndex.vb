' Sixteen points, 0 to 15, with None at 0, so every value fits in four bits.
Namespace Protocol.AmbHandle
Public Enum ExcPointIndex
  None
  PZ1
  PXb1
  PYb1
  PXh1
  PYh1
  PZ
  PXb
  PYb
  PXh
  PYh
  CZ
  CXb
  CYb
  CXh
  CYh
End Enum
End Namespace

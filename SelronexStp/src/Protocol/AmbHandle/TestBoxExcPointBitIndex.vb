' Four bit positions, 0 to 3, which together hold a four-bit value.
Namespace Protocol.AmbHandle
Public Enum TestBoxExcPointBitIndex
  ExcPtB00
  ExcPtB01
  ExcPtB02
  ExcPtB03
End Enum
End Namespace

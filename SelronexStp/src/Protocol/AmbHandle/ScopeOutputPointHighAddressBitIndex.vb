' B16 through B21 sit at bit positions 0 to 5, and positions 6 and 7 are reserved.
Namespace Protocol.AmbHandle
Public Enum ScopeOutputPointHighAddressBitIndex
  B16
  B17
  B18
  B19
  B20
  B21
  Reserved06
  Reserved07
End Enum
End Namespace

' Gain occupies bits 0 to 4, and Float is bit 5.
Namespace Protocol.AmbHandle
Public Enum TestBoxOutputGainBitIndex
  GainB00
  GainB01
  GainB02
  GainB03
  GainB04
  Float
End Enum
End Namespace

' ModeB00 to ModeB03 are bits 0 to 3, and ExcEnabled is set explicitly to bit 8.
Namespace Protocol.AmbHandle
Public Enum TestBoxModeBitIndex
  ModeB00
  ModeB01
  ModeB02
  ModeB03
  ExcEnabled = 8
End Enum
End Namespace

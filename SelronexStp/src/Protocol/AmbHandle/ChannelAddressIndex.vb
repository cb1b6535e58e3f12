' Channel addresses numbered 0 to 33, with None at 0; each ReservedNN member equals NN, so the
' universal channels take values 30 to 33.
Namespace Protocol.AmbHandle
Public Enum ChannelAddressIndex
  None
  PositionXh
  PositionYh
  PositionXb
  PositionYb
  PositionZ
  CurrntXhP
  CurrntXhM
  CurrntYhP
  CurrntYhM
  CurrntXbP
  CurrntXbM
  CurrntYbP
  CurrntYbM
  CurrntZP
  CurrntZM
  Angle
  Speed
  Voltage
  ExcRes
  FbkRes
  SumRes
  Reserved22
  Reserved23
  Reserved24
  Reserved25
  Reserved26
  Reserved27
  Reserved28
  Reserved29
  ChAUniversalPosition
  ChAUniversalCurrent
  ChBUniversalPosition
  ChBUniversalCurrent
End Enum
End Namespace

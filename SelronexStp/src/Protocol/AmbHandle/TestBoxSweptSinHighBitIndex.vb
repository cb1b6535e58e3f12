' The Increment bits 16–23 sit at positions 0–7, and the Num bits 16–23 sit at positions 8–15.
Namespace Protocol.AmbHandle
Public Enum TestBoxSweptSinHighBitIndex
  IncrementB16
  IncrementB17
  IncrementB18
  IncrementB19
  IncrementB20
  IncrementB21
  IncrementB22
  IncrementB23
  NumB16
  NumB17
  NumB18
  NumB19
  NumB20
  NumB21
  NumB22
  NumB23
End Enum
End Namespace

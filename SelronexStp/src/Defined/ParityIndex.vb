' Parity choice numbered from zero: None is 0, Even is 1 and Odd is 2.
Namespace Defined
Public Enum ParityIndex
  None
  Even
  Odd
End Enum
End Namespace

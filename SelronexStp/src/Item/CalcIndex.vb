' Arithmetic choice: None is 0, Divide is 1 and Multiply is 2.
Namespace Item
Public Enum CalcIndex
  None
  Divide
  Multiply
End Enum
End Namespace

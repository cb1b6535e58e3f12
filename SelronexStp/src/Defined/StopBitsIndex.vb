' Stop-bit choice: One is 0 and Two is 1, so the values are not the counts.
Namespace Defined
Public Enum StopBitsIndex
  One
  Two
End Enum
End Namespace

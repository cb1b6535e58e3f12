' Explicit values make each member equal its own number, from Q04 = 4 to Q15 = 15.
Namespace Item
Public Enum QnFormatIndex
  Q04 = 4
  Q05 = 5
  Q06 = 6
  Q07 = 7
  Q08 = 8
  Q09 = 9
  Q10 = 10
  Q11 = 11
  Q12 = 12
  Q13 = 13
  Q14 = 14
  Q15 = 15
End Enum
End Namespace

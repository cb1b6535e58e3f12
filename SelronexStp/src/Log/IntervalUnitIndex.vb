' Interval unit, where Sec is 0 and Min is 1.
Namespace Log
Public Enum IntervalUnitIndex
  Sec
  Min
End Enum
End Namespace

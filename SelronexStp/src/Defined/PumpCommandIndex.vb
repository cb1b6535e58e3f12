' Pump commands numbered from zero: Start is 0, Stop is 1 and Reset is 2.
Namespace Defined
Public Enum PumpCommandIndex
  Start
  [Stop]
  Reset
End Enum
End Namespace

' Tuning state, where NotCompleted is 0 and Completed is 1.
Namespace Defined
Public Enum TuningCompletedIndex
  NotCompleted
  Completed
End Enum
End Namespace

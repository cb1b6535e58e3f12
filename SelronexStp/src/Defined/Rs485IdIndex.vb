' Two ID values, where NotApplicaple is 0 and Broadcast is 1.
Namespace Defined
Public Enum Rs485IdIndex
  NotApplicaple
  Broadcast
End Enum
End Namespace

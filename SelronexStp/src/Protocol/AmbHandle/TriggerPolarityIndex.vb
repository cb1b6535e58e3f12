' Trigger polarity, where Plus is 0 and Minus is 1.
Namespace Protocol.AmbHandle
Public Enum TriggerPolarityIndex
  Plus
  Minus
End Enum
End Namespace

' Transmission progress steps, numbered 0 to 5 in declaration order.
Namespace Protocol.Transmission
Public Enum ProcessIndex
  PurgeFinished
  CommandSent
  AcknowlegementReceived
  AnswerStarted
  AnswerReceived
  AcknowlegementSent
End Enum
End Namespace

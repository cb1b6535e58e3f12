' Receive modes numbered 0 to 10, with None at 0.
Namespace Protocol.Transmission
Public Enum ReceiveModeIndex
  None
  Reply
  ReplyId0
  ReplyId1
  AtMark
  AtMarkId0
  AtMarkId1
  Stx
  EndCode
  LrcEtb
  LrcEtx
End Enum
End Namespace

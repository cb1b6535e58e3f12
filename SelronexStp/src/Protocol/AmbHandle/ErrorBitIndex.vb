' Error bit positions 0 to 7, with Others at bit 0 and WriteProtected at bit 7.
Namespace Protocol.AmbHandle
Public Enum ErrorBitIndex
  Others
  AccessViolation
  TimeoutError
  TransmissionError
  HandleMismatch
  IncorrectChecksum
  IllegalHandle
  WriteProtected
End Enum
End Namespace

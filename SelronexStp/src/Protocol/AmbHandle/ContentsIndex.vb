' Content selectors, numbered 0 to 3 in declaration order.
Namespace Protocol.AmbHandle
Public Enum ContentsIndex
  AmbCtrlVersion
  AmbParamVersion
  AmbCtrlDescription
  AmbParamDescription
End Enum
End Namespace

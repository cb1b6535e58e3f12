' Terminator switch, where Disable is 0 and Enable is 1.
Namespace Defined
Public Enum TerminatorIndex
  Disable
  Enable
End Enum
End Namespace

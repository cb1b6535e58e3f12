' Update outcomes: SyntaxError is 0, SystemInitialized is 1 and IndexUpdated is 2.
Namespace Sequence
Public Enum SystemUpdatedIndex
  SyntaxError
  SystemInitialized
  IndexUpdated
End Enum
End Namespace

' Scope data targets, with Setting at 0 and Data1 to Data4 at 1 to 4.
Namespace Defined
Public Enum ScopeDataTargetIndex
  Setting
  Data1
  Data2
  Data3
  Data4
End Enum
End Namespace

' Two-state switch value, where Off is 0 and On is 1.
Namespace Defined
Public Enum GeneralStateIndex
  Off
  [On]
End Enum
End Namespace

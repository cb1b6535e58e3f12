' Speed selection, where Original is 0 and Second is 1.
Namespace Defined
Public Enum SpeedSelectionIndex
  Original
  [Second]
End Enum
End Namespace

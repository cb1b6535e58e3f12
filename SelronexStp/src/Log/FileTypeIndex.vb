' Log file format, where Csv is 0 and Tsv is 1.
Namespace Log
Public Enum FileTypeIndex
  Csv
  Tsv
End Enum
End Namespace

' Two baud-rate choices numbered from zero: Br38k4 is 0 and Br56k0 is 1.
Namespace Defined
Public Enum LoaderBootH8DpuIndex
  Br38k4
  Br56k0
End Enum
End Namespace

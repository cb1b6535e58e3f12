' Seven baud-rate choices in rising order, from Br1200 at 0 to Br56k0 at 6.
Namespace Defined
Public Enum LoaderBootH8SpvIndex
  Br1200
  Br2400
  Br4800
  Br9600
  Br19K2
  Br38k4
  Br56k0
End Enum
End Namespace

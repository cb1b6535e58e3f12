' Lists fourteen serial speeds in rising order, numbered implicitly from 0 (Br1200) to 13
' (Br921k6).
Namespace Defined
    Public Enum BaudRateIndex
        Br1200
        Br2400
        Br4800
        Br9600
        Br14k4
        Br19k2
        Br28k8
        Br38k4
        Br56k0
        Br76k8
        Br115k2
        Br230k4
        Br460k8
        Br921k6
    End Enum
End Namespace

' Three responses numbered implicitly: Ignore 0, Overheat 1, Inhibit 2.
Namespace Defined
    Public Enum EtmsOutDevErrorControlIndex
        Ignore
        Overheat
        Inhibit
    End Enum
End Namespace

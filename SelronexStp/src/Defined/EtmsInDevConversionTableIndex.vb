' None is 0, and six tables follow, numbered implicitly 1 to 6.
Namespace Defined
    Public Enum EtmsInDevConversionTableIndex
        None
        Pxx51F_1k8
        Pxx43_1k8
        Pxx312_1k8
        Pxx51F_8k2
        Pxx43_8k2
        Pxx312_8k2
    End Enum
End Namespace

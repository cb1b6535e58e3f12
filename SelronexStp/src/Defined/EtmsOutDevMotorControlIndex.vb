' Two choices numbered implicitly: None is 0 and Forced is 1.
Namespace Defined
    Public Enum EtmsOutDevMotorControlIndex
        None
        Forced
    End Enum
End Namespace

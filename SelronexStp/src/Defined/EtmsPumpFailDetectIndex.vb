' Three outcomes numbered implicitly: None 0, Overheat 1, Other 2.
Namespace Defined
    Public Enum EtmsPumpFailDetectIndex
        None
        Overheat
        Other
    End Enum
End Namespace

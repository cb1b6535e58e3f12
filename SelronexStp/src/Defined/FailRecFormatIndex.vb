' Four record layouts, numbered implicitly 0 to 3 in declared order.
Namespace Defined
    Public Enum FailRecFormatIndex
        Sec48xData15
        Sec32xData24
        Sec24xData30
        Sec16xData50
    End Enum
End Namespace

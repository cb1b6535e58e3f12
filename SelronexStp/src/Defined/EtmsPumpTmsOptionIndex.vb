' Four options numbered implicitly 0 to 3, with Disable first and Advance last.
Namespace Defined
    Public Enum EtmsPumpTmsOptionIndex
        Disable
        Internal
        External
        Advance
    End Enum
End Namespace

' Two states where Disable is 0 and Enable is 255, all bits of a byte set.
Namespace Defined
    Public Enum DisableEnableIndex
        Disable = 0
        Enable = 255
    End Enum
End Namespace

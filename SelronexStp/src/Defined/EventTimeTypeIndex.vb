' Two time formats numbered implicitly: Min is 0 and Clock is 1.
Namespace Defined
    Public Enum EventTimeTypeIndex
        Min
        Clock
    End Enum
End Namespace

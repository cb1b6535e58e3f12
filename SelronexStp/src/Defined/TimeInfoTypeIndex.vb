' Time info types numbered from zero: Min is 0, Clock is 1 and Rtc is 2.
Namespace Defined
Public Enum TimeInfoTypeIndex
  Min
  Clock
  Rtc
End Enum
End Namespace

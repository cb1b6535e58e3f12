' Ten frequency ceilings in rising order, from Max500Hz at 0 to Max12500Hz at 9.
Namespace Defined
Public Enum MaximumFrequencyIndex
  Max500Hz
  Max625Hz
  Max1000Hz
  Max1250Hz
  Max2000Hz
  Max2500Hz
  Max5000Hz
  Max6250kz
  Max10000Hz
  Max12500Hz
End Enum
End Namespace

' Sixteen bit positions, 0 to 15, where each bNN member equals NN.
Namespace Defined
Public Enum OtherWarningBit
  CpuReboot
  FanWarning
  b02
  b03
  b04
  b05
  b06
  b07
  b08
  b09
  b10
  b11
  b12
  b13
  b14
  b15
End Enum
End Namespace

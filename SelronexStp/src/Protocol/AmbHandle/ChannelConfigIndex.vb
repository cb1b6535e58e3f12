' Four channel configurations, 0 to 3, which fit in two bits.
Namespace Protocol.AmbHandle
Public Enum ChannelConfigIndex
  Ch1Data12
  Ch2Data06
  Ch3Data04
  Ch6Data02
End Enum
End Namespace

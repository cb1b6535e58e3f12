' Bit positions in a 16-bit setting word: trigger source is bits 0–3, polarity bit 4, channel
' config bits 5–6, packet quantity bits 7–9, and average bits 10–13.
Namespace Protocol.AmbHandle
Public Enum ScopeScopeSetting0BitIndex
  TriggerSourceB00
  TriggerSourceB01
  TriggerSourceB02
  TriggerSourceB03
  TriggerPolality
  ChannelConfigB00
  ChannelConfigB01
  PacketQuantityB00
  PacketQuantityB01
  PacketQuantityB02
  AverageNumB00
  AverageNumB01
  AverageNumB02
  AverageNumB03
  Reserved14
  Reserved15
End Enum
End Namespace

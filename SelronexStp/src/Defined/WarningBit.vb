' Sixteen warning bit positions, 0 to 15, running from BadPumpTransmit at bit 0 to PoorComm at bit
' 15.
Namespace Defined
Public Enum WarningBit
  BadPumpTransmit
  SecondDamageLimit
  FirstDamageLimit
  ImbalanceH
  ImbalanceB
  ImbalanceZ
  PumpRunTimeOver
  PumpOverload
  PumpRecordBungle
  CtrlRecordBungle
  LowRtcBattery
  ClockDataLost
  RecoverAuxData
  ExtraWarning
  OtherWarinng
  PoorComm
End Enum
End Namespace

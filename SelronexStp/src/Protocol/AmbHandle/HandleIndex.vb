' Handle codes with explicit values, where each Write code is &H80 above the Read code that shares
' its low bits, as with ReadEchoBack at &H20 and WriteEchoBack at &HA0.
Namespace Protocol.AmbHandle
Public Enum HandleIndex
  ReadEchoBack = &H20
  ReadPosition = &H21
  ReadCurrent = &H22
  ReadScale = &H23
  ReadIdentification = &H24
  ReadData = &H25
  ReadScope = &H26
  ReadScopeSetting = &H27
  ReadTuningSetting = &H28
  ReadTestBox = &H29
  ReadTestCurrent = &H2A
  ReadTuningPosition = &H2B
  WriteEchoBack = &HA0
  WritePosition = &HA1
  WriteCurrent = &HA2
  WriteScale = &HA3
  WriteWriteDataSetting = &HA4
  WriteData = &HA5
  WriteReadDataSetting = &HA6
  WriteScopeSetting = &HA7
  WriteTuningSetting = &HA8
  WriteTestBox = &HA9
  WriteTestCurrent = &HAA
  WriteTuningPosition = &HAB
End Enum
End Namespace

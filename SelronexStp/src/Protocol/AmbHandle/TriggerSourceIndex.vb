Namespace Protocol.AmbHandle
''' <summary>
''' トリガソース (ScopeScopeSetting0BitIndex のビット 0～3)。Start は開始と同時、Ch1～Ch6 はそのチャンネルの信号。
''' </summary>
Public Enum TriggerSourceIndex
  Start
  Ch1
  Ch2
  Ch3
  Ch4
  Ch5
  Ch6
  Reserved07
  TestBox
End Enum
End Namespace

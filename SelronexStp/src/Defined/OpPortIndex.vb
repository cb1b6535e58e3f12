' Port selectors numbered 0 to 7, where each reserved name matches its implicit value.
Namespace Defined
Public Enum OpPortIndex
  IoRemote
  COM1
  Reserved02
  Reserved03
  COM2
  StpLinkCu
  StpLinkPsu
  Usb
End Enum
End Namespace

' Sixteen time-per-division settings in rising order, from Div50us at 0 to Div5s at 15.
Namespace Defined
Public Enum TimeDivIndex
  Div50us
  Div100us
  Div200us
  Div500us
  Div1ms
  Div2ms
  Div5ms
  Div10ms
  Div20ms
  Div50ms
  Div100ms
  Div200ms
  Div500ms
  Div1s
  Div2s
  Div5s
End Enum
End Namespace

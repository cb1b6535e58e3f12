' Maps bit positions of an input-device function flag word to display text: BitName gives a short
' label, optionally prefixed by the two-digit index, and BitDescription gives a longer
' explanation. The enum overloads convert to Int32 and delegate to the Integer overloads, so the
' lookup tables live only in the Integer versions. Reserved bits get a leading asterisk in their
' names and an empty description.
Namespace Defined
Public Class EtmsInDevFunction

    Public Overloads Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
        Get
            Dim Value As String = String.Empty
            ' The custom format "00  " zero-pads to two digits and appends two literal spaces, so
            ' index 3 becomes "03  ". When WithIndex is False the {0} placeholder is filled with
            ' an empty string instead.
            Dim Number As String = If(WithIndex = True, Index.ToString("00  "), String.Empty)

            Select Case Index
                ' Reserved bits put an asterisk ahead of the number, giving "*03  Reserved" with
                ' the index or "*Reserved" without it.
                Case EtmsInDevFunctionBit.Reserved07 : Value = "*{0}Reserved"
                Case EtmsInDevFunctionBit.Reserved06 : Value = "*{0}Reserved"
                Case EtmsInDevFunctionBit.Reserved05 : Value = "*{0}Reserved"
                Case EtmsInDevFunctionBit.Reserved04 : Value = "*{0}Reserved"
                Case EtmsInDevFunctionBit.Reserved03 : Value = "*{0}Reserved"
                Case EtmsInDevFunctionBit.Reserved02 : Value = "*{0}Reserved"
                Case EtmsInDevFunctionBit.Reserved01 : Value = "*{0}Reserved"
                Case EtmsInDevFunctionBit.Invisible : Value = "{0}Invisible"
                ' Any index not matched above falls back to Text.Undefined(True), and that result
                ' also passes through String.Format below.
                Case Else : Value = Text.Undefined(True)
            End Select

            Return String.Format(Value, Number)
        End Get
    End Property
    Public Overloads Shared ReadOnly Property BitName(ByVal Index As EtmsInDevFunctionBit, ByVal WithIndex As Boolean) As String
        Get
            Return BitName(Convert.ToInt32(Index), WithIndex)
        End Get
    End Property

    Public Overloads Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
        Get
            Dim Value As String = String.Empty
            Select Case Index
                Case EtmsInDevFunctionBit.Invisible : Value = "Invisible Flag  (1:Invisible, 0:Visible)"
                ' These reserved cases have empty bodies, so they leave Value as String.Empty
                ' instead of reaching Case Else and being reported as undefined.
                Case EtmsInDevFunctionBit.Reserved07
                Case EtmsInDevFunctionBit.Reserved06
                Case EtmsInDevFunctionBit.Reserved05
                Case EtmsInDevFunctionBit.Reserved04
                Case EtmsInDevFunctionBit.Reserved03
                Case EtmsInDevFunctionBit.Reserved02
                Case EtmsInDevFunctionBit.Reserved01
                Case Else : Value = Text.Undefined(True)
            End Select

            Return Value
        End Get
    End Property

    Public Overloads Shared ReadOnly Property BitDescription(ByVal Index As EtmsInDevFunctionBit) As String
        Get
            Return BitDescription(Convert.ToInt32(Index))
        End Get
    End Property

End Class
End Namespace

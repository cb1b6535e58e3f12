' Translates bit indexes of an input-device state word into labels and explanations for display.
' The word holds two unavailability flags, an AT-TEMP flag and thirteen reserved bits. Reserved
' bit names start with an asterisk, and their descriptions are empty. The Integer overloads hold
' the lookup, and the enum overloads convert with Convert.ToInt32 and forward to them, so text
' changes belong only in the Integer versions.
Namespace Defined
Public Class EtmsInDevState

    Public Overloads Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
        Get
            Dim Value As String = String.Empty
            ' "00  " yields a two-digit, zero-padded index followed by two spaces, for example 12
            ' becomes "12  ". It is empty when WithIndex is False.
            Dim Number As String = If(WithIndex = True, Index.ToString("00  "), String.Empty)

            Select Case Index
                Case EtmsInDevStateBit.UnavailableConfig : Value = "Unavailable Config"
                Case EtmsInDevStateBit.UnavailableHardware : Value = "Unavailable Hardware"
                ' Each reserved name is "*{0}Reserved", so bit 10 with its index reads "*10
                ' Reserved". The asterisk sets reserved bits apart from the named ones.
                Case EtmsInDevStateBit.Reserved13 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved12 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved11 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved10 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved09 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved08 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved07 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved06 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved05 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved04 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved03 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved02 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.Reserved01 : Value = "*{0}Reserved"
                Case EtmsInDevStateBit.AtTemp : Value = "{0}AT-TEMP"
                ' Indexes outside the listed bits fall back to Text.Undefined(True).
                Case Else : Value = Text.Undefined(True)
            End Select

            Return String.Format(Value, Number)
        End Get
    End Property
    Public Overloads Shared ReadOnly Property BitName(ByVal Index As EtmsInDevStateBit, ByVal WithIndex As Boolean) As String
        Get
            Return BitName(Convert.ToInt32(Index), WithIndex)
        End Get
    End Property

    Public Overloads Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
        Get
            Dim Value As String = String.Empty
            Select Case Index
                Case EtmsInDevStateBit.UnavailableConfig : Value = "Unavailable Device Stete: Config  (1:Unavailable, 0:Available)"
                Case EtmsInDevStateBit.UnavailableHardware : Value = "Unavailable Device Stete: Hardware Control  (1:Unavailable, 0:Available)"

                ' Reserved01 through Reserved13 have empty bodies, so Value stays String.Empty.
                ' This keeps reserved bits from being reported as undefined by Case Else.
                Case EtmsInDevStateBit.Reserved13
                Case EtmsInDevStateBit.Reserved12
                Case EtmsInDevStateBit.Reserved11
                Case EtmsInDevStateBit.Reserved10
                Case EtmsInDevStateBit.Reserved09
                Case EtmsInDevStateBit.Reserved08
                Case EtmsInDevStateBit.Reserved07
                Case EtmsInDevStateBit.Reserved06
                Case EtmsInDevStateBit.Reserved05
                Case EtmsInDevStateBit.Reserved04
                Case EtmsInDevStateBit.Reserved03
                Case EtmsInDevStateBit.Reserved02
                Case EtmsInDevStateBit.Reserved01

                Case EtmsInDevStateBit.AtTemp : Value = "AT-TEMP State (1:ON, 0:OFF)"
                Case Else : Value = Text.Undefined(True)
            End Select

            Return Value
        End Get
    End Property

    ''' <summary>
    ''' Forwards the enum value as its underlying Int32, so both overloads return the same
    ''' description for the same bit.
    ''' </summary>
    Public Overloads Shared ReadOnly Property BitDescription(ByVal Index As EtmsInDevStateBit) As String
        Get
            Return BitDescription(Convert.ToInt32(Index))
        End Get
    End Property

End Class
End Namespace

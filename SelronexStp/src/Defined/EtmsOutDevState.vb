' Produces names and descriptions for the bits of an output-device state word. The word holds the
' output command itself, four flags showing which condition forced the output, two unavailability
' flags and one reserved bit. BitName formats the label with an optional zero-padded index, and
' BitDescription gives the meaning of the 1 and 0 values. The enum-typed overloads only convert to
' Int32 and call the Integer overloads.
Namespace Defined
Public Class EtmsOutDevState

#Region " SubProperty "

    Public Overloads Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
        Get
            Dim Value As String = String.Empty
            ' Two-digit zero padding plus two literal spaces, so index 0 becomes "00  " and the
            ' Output label reads "00  Output Command" only if Output's underlying value is 0. The
            ' prefix is empty when WithIndex is False.
            Dim Number As String = If(WithIndex = True, Index.ToString("00  "), String.Empty)

            Select Case Index
                Case EtmsOutDevStateBit.UnavailableConfig : Value = "{0}Unavailable Config"
                Case EtmsOutDevStateBit.UnavailableInDev : Value = "{0}Unavailable Input Device"
                ' The single reserved bit follows the asterisk convention used for reserved bits
                ' in the other bit tables.
                Case EtmsOutDevStateBit.Reserved05 : Value = "*{0}Reserved"
                Case EtmsOutDevStateBit.ForcedManual : Value = "{0}Forced Manual"
                Case EtmsOutDevStateBit.ForcedInhibit : Value = "{0}Forced Inhibit"
                Case EtmsOutDevStateBit.ForcedOverheat : Value = "{0}Forced Overheat"
                Case EtmsOutDevStateBit.ForcedMotorTemp : Value = "{0}Forced Motor Temp"
                Case EtmsOutDevStateBit.Output : Value = "{0}Output Command"
                ' An unknown index falls back to Text.Undefined(True).
                Case Else : Value = Text.Undefined(True)
            End Select

            Return String.Format(Value, Number)
        End Get
    End Property
    Public Overloads Shared ReadOnly Property BitName(ByVal Index As EtmsOutDevStateBit, ByVal WithIndex As Boolean) As String
        Get
            Return BitName(Convert.ToInt32(Index), WithIndex)
        End Get
    End Property

    Public Overloads Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
        Get
            Dim Value As String = String.Empty
            Select Case Index
                Case EtmsOutDevStateBit.UnavailableConfig : Value = "Unavailable Device Stete: Config  (1:Unavailable, 0:Available)"
                Case EtmsOutDevStateBit.UnavailableInDev : Value = "Unavailable Device Stete: Invalid Input Device  (1:Unavailable, 0:Available)"
                ' The four Forced bits share one pattern, where 1 means the output state is forced
                ' by that condition and 0 means it is not.
                Case EtmsOutDevStateBit.ForcedManual : Value = "Forced Output State: Manual Operation  (1:Forced, 0:Not Forced)"
                Case EtmsOutDevStateBit.ForcedInhibit : Value = "Forced Output State: Inhibit Error Control  (1:Forced, 0:Not Forced)"
                Case EtmsOutDevStateBit.ForcedOverheat : Value = "Forced Output State: Overheat Error Control  (1:Forced, 0:Not Forced)"
                Case EtmsOutDevStateBit.ForcedMotorTemp : Value = "Forced Output State: Motor Temp Control  (1:Forced, 0:Not Forced)"
                Case EtmsOutDevStateBit.Output : Value = "Output Command State (1:ON, 0:OFF)"
                ' Reserved05 is listed only so that its empty body returns String.Empty rather
                ' than falling into Case Else.
                Case EtmsOutDevStateBit.Reserved05
                Case Else : Value = Text.Undefined(True)
            End Select

            Return Value
        End Get
    End Property

    ''' <summary>
    ''' Converts the enum to Int32 and reuses the Integer lookup, so descriptions are kept in one
    ''' place.
    ''' </summary>
    Public Overloads Shared ReadOnly Property BitDescription(ByVal Index As EtmsOutDevStateBit) As String
        Get
            Return BitDescription(Convert.ToInt32(Index))
        End Get
    End Property

#End Region


End Class
End Namespace

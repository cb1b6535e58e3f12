' Supplies display text for the bits of a lower-temperature detection mode word, with one bit for
' each operating mode such as acceleration, braking, tuning or levitation. BitName builds a label
' with an optional two-digit index prefix, and BitDescription explains what a set bit means. Both
' work from the raw Integer index. The enum overloads convert through Convert.ToInt32 and reuse
' the Integer tables. Every named bit has the same 1:Detected, 0:Not Detected legend.
Namespace Defined
Public Class EtmsInDevLowerTempDetectMode

#Region " SubProperty "

    Public Overloads Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
        Get
            Dim Value As String = String.Empty
            ' With WithIndex True, index 7 formats as "07  " (zero-padded, two trailing spaces),
            ' and that text is placed before the mode name. Otherwise the prefix is empty.
            Dim Number As String = If(WithIndex = True, Index.ToString("00  "), String.Empty)

            ' Case values are enum members compared against the Integer index, so the enum's
            ' underlying values decide which bit gets which label.
            Select Case Index
                Case EtmsInDevLowerTempDetectModeBit.Others : Value = "{0}Other"
                Case EtmsInDevLowerTempDetectModeBit.Tuning : Value = "{0}Tuning"
                Case EtmsInDevLowerTempDetectModeBit.Autotest : Value = "{0}Autotest"
                Case EtmsInDevLowerTempDetectModeBit.Brake : Value = "{0}Brake"
                Case EtmsInDevLowerTempDetectModeBit.Normal : Value = "{0}Normal"
                Case EtmsInDevLowerTempDetectModeBit.Accel : Value = "{0}Accel"
                Case EtmsInDevLowerTempDetectModeBit.NoLevitation : Value = "{0}No Levitation"
                Case EtmsInDevLowerTempDetectModeBit.Levitation : Value = "{0}Levitation"
                ' An unmatched index falls back to Text.Undefined(True), and that text is still
                ' passed through String.Format.
                Case Else : Value = Text.Undefined(True)
            End Select

            Return String.Format(Value, Number)
        End Get
    End Property
    Public Overloads Shared ReadOnly Property BitName(ByVal Index As EtmsInDevLowerTempDetectModeBit, ByVal WithIndex As Boolean) As String
        Get
            Return BitName(Convert.ToInt32(Index), WithIndex)
        End Get
    End Property

    Public Overloads Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
        Get
            Dim Value As String = String.Empty
            Select Case Index
                ' Only the Others bit adds a note that tuning completion is reported on it, joined
                ' to the common legend by two spaces.
                Case EtmsInDevLowerTempDetectModeBit.Others
                    Dim Mode As String = "(Tuning Completed belongs this bit.)"
                    Value = String.Format("{0}  {1}", "1:Detected, 0:Not Detected", Mode)
                Case EtmsInDevLowerTempDetectModeBit.Tuning : Value = "1:Detected, 0:Not Detected"
                Case EtmsInDevLowerTempDetectModeBit.Autotest : Value = "1:Detected, 0:Not Detected"
                Case EtmsInDevLowerTempDetectModeBit.Brake : Value = "1:Detected, 0:Not Detected"
                Case EtmsInDevLowerTempDetectModeBit.Normal : Value = "1:Detected, 0:Not Detected"
                Case EtmsInDevLowerTempDetectModeBit.Accel : Value = "1:Detected, 0:Not Detected"
                Case EtmsInDevLowerTempDetectModeBit.NoLevitation : Value = "1:Detected, 0:Not Detected"
                Case EtmsInDevLowerTempDetectModeBit.Levitation : Value = "1:Detected, 0:Not Detected"
                Case Else : Value = Text.Undefined(True)
            End Select

            Return Value
        End Get
    End Property

    ''' <summary>
    ''' Converts the enum to its underlying Int32 so the Integer overload's table serves both entry
    ''' points.
    ''' </summary>
    Public Overloads Shared ReadOnly Property BitDescription(ByVal Index As EtmsInDevLowerTempDetectModeBit) As String
        Get
            Return BitDescription(Convert.ToInt32(Index))
        End Get
    End Property

#End Region


End Class
End Namespace

' Stores the pump operating mode as its numeric text and compares its decoded name against a list
' of mode names. SetCurrentMode writes _Stored, and both CurrentMode and CompareMode decode it
' through Defined.PumpOpMode.Decode. CompareMode evaluates and stamps _Updated only after every
' listed name validates.
Namespace Sequence
Public Class ModeItem
    Inherits VariableItem

    Public ReadOnly Property CurrentMode() As String
        Get
            Return Defined.PumpOpMode.Decode(Me._Stored, True)
        End Get
    End Property

    Public Sub SetCurrentMode(ByVal Value As Integer)
        ' Value 7 is stored as 6, so both decode to the same mode name.
        If (Value = &H7S) Then
            Value = &H6S
        End If
        Me._Stored = Value.ToString
    End Sub

    Public Function CompareMode(ByRef Result As Boolean) As Boolean
        Dim Split() As String = Me._Comparison.Split(Defined.CharCode.VerticalBar)
        Dim I As Integer

        ' Each token must be non-empty and equal, ignoring case, to one of the first seven names
        ' from PumpOpMode.Strings(True); otherwise the method returns False with Result unchanged.
        For I = 0 To (Split.Length - 1)
            If String.IsNullOrEmpty(Split(I)) Then
                Return False
            End If
            Split(I) = Split(I).ToUpper
            Select Case Split(I)
                Case Defined.PumpOpMode.Strings(True)(0).ToUpper()
                    Continue For
                Case Defined.PumpOpMode.Strings(True)(1).ToUpper()
                    Continue For
                Case Defined.PumpOpMode.Strings(True)(2).ToUpper()
                    Continue For
                Case Defined.PumpOpMode.Strings(True)(3).ToUpper()
                    Continue For
                Case Defined.PumpOpMode.Strings(True)(4).ToUpper()
                    Continue For
                Case Defined.PumpOpMode.Strings(True)(5).ToUpper()
                    Continue For
                Case Defined.PumpOpMode.Strings(True)(6).ToUpper()
                    Continue For
                Case Else
                    Return False
            End Select
        Next

        Dim Cur As String = Defined.PumpOpMode.Decode(Me._Stored, True).ToUpper

        Me._Result = False
        ' Index 0 or 1 matches when the decoded current mode is in the list, and index 2, 3 or 4
        ' when it is not; an unknown operator leaves _Result False and returns False.
        Select Case Me._Operator
            Case ComparisonOperator.Strings(0), ComparisonOperator.Strings(1)
                For I = 0 To (Split.Length - 1)
                    If (Cur = Split(I)) Then
                        Me._Result = True
                        Exit For
                    End If
                Next

            Case ComparisonOperator.Strings(2), ComparisonOperator.Strings(4), ComparisonOperator.Strings(3)
                Me._Result = True

                For I = 0 To (Split.Length - 1)
                    If (Cur = Split(I)) Then
                        Me._Result = False
                        Exit For
                    End If
                Next

            Case Else
                Result = False
                Return False

        End Select

        Me._Updated = DateTime.Now

        Result = Me._Result

        Return True
    End Function

End Class
End Namespace

' Keeps the current warning word as hex text and tests it against a hexadecimal bit mask taken
' from the comparison.
Namespace Sequence
Public Class WarningItem
    Inherits VariableItem

    Public Sub SetCurrentWarning(ByVal Value As String)
        Me._Stored = Value
    End Sub

    Public Function CompareWarning(ByRef Result As Boolean, _
                                   ByVal IsSyntax As Boolean) As Boolean
        Dim Current As UShort = 0

        ' An unparsable stored value counts as an evaluated non-match unless IsSyntax is set, in
        ' which case the check runs with Current at 0.
        If Not UShort.TryParse(Me._Stored, Globalization.NumberStyles.HexNumber, Nothing, Current) Then
            If (IsSyntax = False) Then
                Result = False
                Return True
            End If
        End If

        Dim Value As UShort = 0

        If Not UShort.TryParse(Me._Comparison, Globalization.NumberStyles.HexNumber, Nothing, Value) Then
            Result = False
            Return False
        End If

        Me._Result = False
        Select Case Me._Operator

            ' A nonzero mask needs all its bits set: stored "0C" against "04" gives True. A zero
            ' mask matches only when no bit is set. Index 2, 3 or 4 inverts both.
            Case ComparisonOperator.Strings(0), ComparisonOperator.Strings(1)
                If (Value = 0) Then
                    Me._Result = (Current = 0)
                Else
                    Me._Result = ((Current And Value) = Value)
                End If

            Case ComparisonOperator.Strings(2), ComparisonOperator.Strings(4), ComparisonOperator.Strings(3)
                If (Value = 0) Then
                    Me._Result = (Current <> 0)
                Else
                    Me._Result = Not ((Current And Value) = Value)
                End If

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

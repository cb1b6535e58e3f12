' Holds the current set of failure codes and evaluates a stored comparison against them.
' SetCurrentFailure replaces the code array. CompareFailure then reads the comparison text,
' chooses the ANY, NONE or explicit-code check, and applies the operator held by the base
' VariableItem. When the comparison cannot be evaluated it returns False and leaves _Result and
' _Updated untouched. On True, Result holds the match, is copied to _Result, and _Updated is
' stamped.
Namespace Sequence
Public Class FailureItem
    Inherits VariableItem

    ''' <summary>
    ''' Failure codes last reported; Nothing stands for no failure, and every check treats it that
    ''' way.
    ''' </summary>
    Private _Fail() As Integer

    Public Sub New()
        Call Me.Initialize()
    End Sub

    Public Overloads Sub Initialize()
        MyBase.Initialize()
        Me._Fail = Nothing
    End Sub

    Public Sub SetCurrentFailure(ByVal IsNone As Boolean, _
                                 ByVal Value() As Integer)
        ' When IsNone is True the array is discarded, even if Value holds codes.
        Me._Fail = If(IsNone, Nothing, Value)
    End Sub

    Public Function CompareFailure(ByRef Result As Boolean) As Boolean
        If String.IsNullOrEmpty(Me._Comparison) Then
            Result = False
            Return False
        End If

        Dim Split() As String = Me._Comparison.Split(Defined.CharCode.VerticalBar)

        ' Only the first token picks the branch, so "ANY|3" behaves as "ANY" and the rest is
        ' ignored.
        Select Case Split(0)
            Case "ANY"
                If Not Me.CheckAny(Me._Fail, Result) Then
                    Return False
                End If

            Case "NONE"
                If Not Me.CheckNone(Me._Fail, Result) Then
                    Return False
                End If

            Case Else
                If Not Me.CheckCode(Split, Result) Then
                    Return False
                End If

        End Select

        Me._Updated = DateTime.Now

        Me._Result = Result

        Return True
    End Function

    Private Function CheckAny(ByVal Code() As Integer, _
                              ByRef Result As Boolean) As Boolean
        ' Operators at index 0 or 1 match when any failure is stored, and index 2, 3 or 4 inverts
        ' that; an unknown operator fails the check. CheckNone below is the mirror image.
        Select Case Me._Operator
            Case ComparisonOperator.Strings(0), ComparisonOperator.Strings(1)
                Result = (Not (Me._Fail Is Nothing))
            Case ComparisonOperator.Strings(2), ComparisonOperator.Strings(4), ComparisonOperator.Strings(3)
                Result = (Me._Fail Is Nothing)
            Case Else
                Result = False
                Return False
        End Select

        Return True
    End Function

    Private Function CheckNone(ByVal Code() As Integer, _
                               ByRef Result As Boolean) As Boolean
        Select Case Me._Operator
            Case ComparisonOperator.Strings(0), ComparisonOperator.Strings(1)
                Result = (Me._Fail Is Nothing)
            Case ComparisonOperator.Strings(2), ComparisonOperator.Strings(4), ComparisonOperator.Strings(3)
                Result = (Not (Me._Fail Is Nothing))
            Case Else
                Result = False
                Return False
        End Select

        Return True
    End Function

    Private Function CheckCode(ByVal Code() As String, _
                               ByRef Result As Boolean) As Boolean
        Dim C() As Integer = Nothing
        Array.Resize(C, Code.Length)

        Dim I As Integer

        ' Every token must parse as an integer; one bad token fails the whole comparison.
        For I = 0 To (Code.Length - 1)
            C(I) = 0

            If Not Integer.TryParse(Code(I), C(I)) Then
                Result = False
                Return False
            End If

            ' The code 0xFF is accepted only as the sole token, so "255|3" is rejected.
            If (C(I) = &HFFS) Then
                If (C.Length > 1) Then
                    Result = False
                    Return False
                End If
            End If
        Next

        Select Case Me._Operator
            Case ComparisonOperator.Strings(0), ComparisonOperator.Strings(1)
                ' A lone 0xFF matches when no failure is stored; otherwise any stored code found
                ' in the list gives a match. Example: comparison "3|7" with stored {5, 7} yields
                ' True here and False in the inverted branch below; with nothing stored it yields
                ' False here and True below.
                If (C(0) = &HFFS) Then
                    Result = (Me._Fail Is Nothing)
                Else
                    Result = False
                    If (Me._Fail IsNot Nothing) Then
                        For I = 0 To (Me._Fail.Length - 1)
                            If (Array.IndexOf(C, Me._Fail(I)) <> -1) Then
                                Result = True
                                Exit For
                            End If
                        Next
                    End If
                End If

            Case ComparisonOperator.Strings(2), ComparisonOperator.Strings(4), ComparisonOperator.Strings(3)
                If (C(0) = &HFFS) Then
                    Result = (Not (Me._Fail Is Nothing))
                Else
                    Result = True
                    If (Me._Fail IsNot Nothing) Then
                        For I = 0 To (Me._Fail.Length - 1)
                            If (Array.IndexOf(C, Me._Fail(I)) <> -1) Then
                                Result = False
                                Exit For
                            End If
                        Next
                    End If
                End If

            Case Else
                Result = False
                Return False

        End Select

        Return True
    End Function

End Class
End Namespace

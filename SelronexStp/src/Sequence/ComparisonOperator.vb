' Holds the operator tokens that VariableItem matches against by index: Values lists eleven
' equality, inequality and ordering tokens, and Strings repeats only the first five, the equality
' and inequality forms.
Namespace Sequence
Public Class ComparisonOperator
    ''' <summary>
    ''' Comparison operators
    ''' </summary>
    Protected Shared _VAL() As String = { _
        "=", _
        "==", _
        "<>", _
        "=/", _
        "/=", _
        ">", _
        "=>", _
        ">=", _
        "=<", _
        "<=", _
        "<" _
        }

    ''' <summary>
    ''' Keeps the same order as the first five entries of _VAL, so index n names the same operator
    ''' in either array.
    ''' </summary>
    Protected Shared _STR() As String = { _
        "=", _
        "==", _
        "<>", _
        "=/", _
        "/=" _
        }

    Public Shared ReadOnly Property Values() As String()
        Get
            Return _VAL
        End Get
    End Property

    Public Shared ReadOnly Property Strings() As String()
        Get
            Return _STR
        End Get
    End Property
End Class
End Namespace

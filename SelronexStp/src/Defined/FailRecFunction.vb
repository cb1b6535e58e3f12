Namespace Defined
''' <summary>
''' Failure recorder function codes, in FailRecFunctionIndex order.
''' </summary>
Public Class FailRecFunction

    Private Shared ReadOnly _Values As Integer() = { _
        FailRecFunctionIndex.Stop, FailRecFunctionIndex.StartByFailure, FailRecFunctionIndex.StartByWarning, _
        FailRecFunctionIndex.StartByFailureWarning, FailRecFunctionIndex.Clear}

    Private Shared ReadOnly _Strings As String() = { _
        "Stop", "Start By Failure", "Start By Warning", "Start By Failure Or Warning", "Clear"}

    Private Shared ReadOnly _StringsShort As String() = { _
        "Stop", "Failure", "Warning", "Failure/Warning", "Clear"}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property

    ''' <summary>
    ''' Value is the code as hexadecimal text; IsShort True gives the short names. A code that is not
    ''' in the table gives Text.Undefined.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As String, Optional ByVal IsShort As Boolean = False) As String
        Dim i As Integer = 0
        If String.IsNullOrEmpty(Value) OrElse Value.Length > Int32.MaxValue.ToString("X").Length _
            OrElse Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i) Then
            Return Text.Undefined
        End If
        Dim Index As Integer = Array.IndexOf(_Values, i)
        If Index < 0 Then
            Return Text.Undefined
        End If
        Return If(IsShort, _StringsShort(Index), _Strings(Index))
    End Function

End Class
End Namespace

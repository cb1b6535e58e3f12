Namespace Defined
''' <summary>
''' Watchdog mode codes of the debug command, in DebugWatchDogModeIndex order.
''' </summary>
Public Class DebugWatchDogMode

    ''' <summary>
    ''' Parallel to _Strings: entry i names value _Values(i), so both keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = {DebugWatchDogModeIndex.Disable, DebugWatchDogModeIndex.Enable, DebugWatchDogModeIndex.Reboot}

    Private Shared ReadOnly _Strings As String() = {Text.Disable, Text.Enable, "Reboot"}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property


    ''' <summary>
    ''' Value is the code as hexadecimal text; a code that is not in the table gives Text.Undefined.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As String) As String
        If String.IsNullOrEmpty(Value) Then
            Return Text.Undefined
        ElseIf Value.Length > Int32.MaxValue.ToString("X").Length Then
            Return Text.Undefined
        End If
        Dim i As Integer = 0
        If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i) Then
            Return Text.Undefined
        End If
        Return Decode(i)
    End Function

    Public Shared Function Decode(ByVal Value As Integer) As String
        Dim Index As Integer = Array.IndexOf(_Values, Value)
        If Index < 0 OrElse Index >= _Strings.Length Then
            Return Text.Undefined
        End If
        Return _Strings(Index)
    End Function

End Class
End Namespace

Namespace Defined
''' <summary>
''' Conversion tables of an ETMS input device, in EtmsInDevConversionTableIndex order.
''' </summary>
Public Class EtmsInDevConversionTable

    ''' <summary>
    ''' Parallel to _Strings: entry i names value _Values(i), so both keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = {EtmsInDevConversionTableIndex.None, EtmsInDevConversionTableIndex.Pxx51F_1k8, EtmsInDevConversionTableIndex.Pxx43_1k8, EtmsInDevConversionTableIndex.Pxx312_1k8, EtmsInDevConversionTableIndex.Pxx51F_8k2, EtmsInDevConversionTableIndex.Pxx43_8k2, EtmsInDevConversionTableIndex.Pxx312_8k2}

    Private Shared ReadOnly _Strings As String() = {"None", "Pxx51F (1.8k)", "Pxx43 (1.8k)", "Pxx312 (1.8k)", "Pxx51F (8.2k)", "Pxx43 (8.2k)", "Pxx312 (8.2k)"}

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

Imports Selronex.Stp

Namespace Stp.Defined
''' <summary>
''' Operation port (available port selection depends on device).
''' </summary>
Public Class OpPort

    Private Shared _Values As Integer() = {1, 2, 6}
    ''' <summary>
    ''' Available values.
    ''' </summary>
    Public Shared ReadOnly Property Values() As Integer()
        Get
            ' Returns the shared array itself, so changing an element changes what Decode and
            ' DataTable use.
            Return _Values
        End Get
    End Property

    Private Shared _Strings As String() = {"X2 REMOTE", "X3 COM1", "X5 STP-LINK"}
    ''' <summary>
    ''' The string collection representing operation ports of pump.
    ''' </summary>
    Public Shared ReadOnly Property Strings() As String()
        Get
            Return _Strings
        End Get
    End Property

    ''' <summary>
    ''' A DataTable contains the available selection of Operation source of pump.
    ''' </summary>
    Public Shared ReadOnly Property DataTable(Optional ByVal Selectable As Integer = -1) As DataTable
        Get
            Using rResult As New DataTable
                rResult.Columns.Add(Text.ValueMember, GetType(Integer))
                rResult.Columns.Add(Text.DisplayMember, GetType(String))
                Dim nRow As DataRow
                For I As Integer = 0 To _Values.Length - 1
                    ' Selectable is a bit mask over indexes, so 5 (binary 101) gives values 1 and
                    ' 6. The default -1 has every bit set and lists all ports.
                    If ((Selectable >> I) And 1) = 1 Then
                        nRow = rResult.NewRow()
                        nRow(Text.ValueMember) = _Values(I)
                        nRow(Text.DisplayMember) = _Strings(I)
                        rResult.Rows.Add(nRow)
                    End If
                Next
                ' Marks every row Unchanged, so the new rows are not reported as pending changes.
                rResult.AcceptChanges()
                Return rResult
            End Using
        End Get
    End Property

#Region "Decode: From ADC value"
    ''' <summary>
    ''' Decode the ADC value to the string representing the designated operation source.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As String) As String
        Dim rResult As String
        If String.IsNullOrEmpty(Value) Then
            rResult = Text.Undefined
        ElseIf Value.Length > Integer.MaxValue.ToString("X").Length Then
            rResult = Text.Undefined
        Else
            Dim LocalValue As Integer = 0
            ' -1 is not in _Values, so unparsable input ends as Text.Undefined.
            If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, LocalValue) Then
                LocalValue = -1
            End If
            ' Input is hex: "6" gives "X5 STP-LINK", while "10" is 16 and matches no port.
            Dim Index As Integer = Array.IndexOf(_Values, LocalValue)
            If Index < 0 Then
                rResult = Text.Undefined
            Else
                rResult = _Strings(Index)
            End If
        End If
        Return rResult
    End Function

    ''' <summary>
    ''' Decode the ADC value to the string representing the designated operation source.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As SByte) As String
        Return Decode(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode the ADC value to the string representing the designated operation source.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As Byte) As String
        Return Decode(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode the ADC value to the string representing the designated operation source.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As Short) As String
        Return Decode(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode the ADC value to the string representing the designated operation source.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As UShort) As String
        Return Decode(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode the ADC value to the string representing the designated operation source.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As Integer) As String
        Return Decode(Value.ToString("X"))
    End Function

    ''' <summary>
    ''' Decode the ADC value to the string representing the designated operation source.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As UInteger) As String
        Return Decode(Value.ToString("X"))
    End Function

#End Region

End Class
End Namespace

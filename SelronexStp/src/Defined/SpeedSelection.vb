Namespace Defined
''' <summary>
''' Speed selection codes, in SpeedSelectionIndex order.
''' </summary>
Public Class SpeedSelection

    ''' <summary>
    ''' Parallel to _Strings: entry i names value _Values(i), so both keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = {SpeedSelectionIndex.Original, SpeedSelectionIndex.Second}

    Private Shared ReadOnly _Strings As String() = {"Original Speed", "Second Speed"}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property

    ''' <summary>
    ''' Bit i of Selectable picks entry i; the default -1 lists every entry.
    ''' </summary>
    Public Shared ReadOnly Property DataTable(Optional ByVal Selectable As Integer = -1) As DataTable
        Get
            Using dt As New DataTable
                dt.Columns.Add(Text.ValueMember, GetType(Integer))
                dt.Columns.Add(Text.DisplayMember, GetType(String))
                Dim dr As DataRow
                For i As Integer = 0 To _Values.Length - 1
                    If ((Selectable >> i) And 1) = 1 Then
                        dr = dt.NewRow()
                        dr.Item(Text.ValueMember) = _Values(i)
                        dr.Item(Text.DisplayMember) = _Strings(i)
                        dt.Rows.Add(dr)
                    End If
                Next i
                dt.AcceptChanges()
                Return dt
            End Using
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

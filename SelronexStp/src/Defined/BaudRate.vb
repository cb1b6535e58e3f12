Namespace Defined
''' <summary>
''' Baud rates in bps, in BaudRateIndex order. A device code is the position (Br9600 is 3).
''' </summary>
Public Class BaudRate

    ''' <summary>
    ''' Parallel to _Strings: entry i names value _Values(i), so both keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = {1200, 2400, 4800, 9600, 14400, 19200, 28800, 38400, 56000, 76800, 115200, 230400, 460800, 921600}

    Private Shared ReadOnly _Strings As String() = {"1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "76800", "115200", "230400", "460800", "921600"}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property

    Public Shared ReadOnly Property Strings() As String()
        Get
            Return _Strings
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
    ''' Like DataTable, but the value column holds the position (the BaudRateIndex code the device
    ''' stores) instead of the rate.
    ''' </summary>
    Public Shared ReadOnly Property DataTableIndex(Optional ByVal Selectable As Integer = -1) As DataTable
        Get
            Using dt As New DataTable
                dt.Columns.Add(Text.ValueMember, GetType(Integer))
                dt.Columns.Add(Text.DisplayMember, GetType(String))
                Dim dr As DataRow
                For i As Integer = 0 To _Values.Length - 1
                    If ((Selectable >> i) And 1) = 1 Then
                        dr = dt.NewRow()
                        dr.Item(Text.ValueMember) = i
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
    ''' Value is the code as hexadecimal text. The code is the position in the table (the
    ''' BaudRateIndex order); a code outside the table gives Text.Undefined.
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
        Dim Index As Integer = Value
        If Index < 0 OrElse Index >= _Strings.Length Then
            Return Text.Undefined
        End If
        Return _Strings(Index)
    End Function

End Class
End Namespace

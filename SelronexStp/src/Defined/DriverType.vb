Namespace Defined
''' <summary>
''' Serial driver types. A code is the mask of one DriverTypeBit position (NetworkOption is 16);
''' the Selectable argument is a mask over the entries, bit i for entry i, as the device's driver
''' configuration gives it.
''' </summary>
Public Class DriverType

    Private Shared ReadOnly _Values As Integer() = { _
        1 << DriverTypeBit.RS232, 1 << DriverTypeBit.RS232RS485Single, 1 << DriverTypeBit.RS485Single, _
        1 << DriverTypeBit.RS485Multi, 1 << DriverTypeBit.NetworkOption}

    Private Shared ReadOnly _Strings As String() = { _
        "RS-232", "RS-232/RS-485 Single", "RS-485 Single", "RS-485 Multi", "Network Option"}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property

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
    ''' Value is the code as hexadecimal text. A code that is not in the table, or whose entry is
    ''' not selectable, gives Text.Undefined.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As String, Optional ByVal Selectable As Integer = -1) As String
        If String.IsNullOrEmpty(Value) OrElse Value.Length > Int32.MaxValue.ToString("X").Length Then
            Return Text.Undefined
        End If
        Dim i As Integer = 0
        If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i) Then
            Return Text.Undefined
        End If
        Return Decode(i, Selectable)
    End Function

    Public Shared Function Decode(ByVal Value As Integer, Optional ByVal Selectable As Integer = -1) As String
        Dim Index As Integer = Array.IndexOf(_Values, Value)
        If Index < 0 OrElse ((Selectable >> Index) And 1) = 0 Then
            Return Text.Undefined
        End If
        Return _Strings(Index)
    End Function

End Class
End Namespace

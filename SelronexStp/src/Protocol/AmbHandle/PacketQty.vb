Namespace Protocol.AmbHandle
''' <summary>パケット数</summary>
Public Class PacketQty

    ''' <summary>PacketQtyIndex 毎のパケット数</summary>
    Public Shared ReadOnly Property Values() As Integer()
        Get
            ' The eight entries match the three-bit PacketQuantity code in ScopeSetting0, so codes
            ' 0 to 7 all map; code 3 means 32 packets.
            Return New Integer() {1, 8, 16, 32, 64, 96, 192, 384}
        End Get
    End Property

    ''' <summary>PacketQtyIndex 毎のパケット数の文字列</summary>
    Public Shared ReadOnly Property Strings() As String()
        Get
            ' Built from Values, so the two arrays stay aligned by position.
            Return Array.ConvertAll(Values, Function(v) v.ToString)
        End Get
    End Property

    ''' <summary>テーブル (Mask のビットが立っている PacketQtyIndex の行、値はパケット数)</summary>
    Public Shared ReadOnly Property DataTable(ByVal Mask As Integer) As DataTable
        Get
            Using dt As New DataTable
                dt.Columns.Add(Defined.Text.ValueMember, GetType(Integer))
                dt.Columns.Add(Defined.Text.DisplayMember, GetType(String))
                For i As Integer = 0 To Values.Length - 1
                    ' Bit i picks entry i, and the row stores the packet count rather than the
                    ' index: Mask 6 yields rows 8 and 16.
                    If ((Mask >> i) And 1) = 1 Then dt.Rows.Add(Values(i), Strings(i))
                Next
                dt.AcceptChanges()
                Return dt
            End Using
        End Get
    End Property

End Class
End Namespace

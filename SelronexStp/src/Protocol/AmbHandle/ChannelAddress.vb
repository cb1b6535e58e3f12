Namespace Protocol.AmbHandle
''' <summary>スコープのチャンネルアドレス</summary>
Public Class ChannelAddress

    ''' <summary>テーブル (Mask のビットが立っている ChannelAddressIndex の行)</summary>
    Public Shared ReadOnly Property DataTable(ByVal Mask As Long) As DataTable
        Get
            ' Bit n of Mask selects the enum member whose value is n, so Mask 5 (binary 101) keeps
            ' values 0 and 2. Mask is a Long, so members up to 63 can be chosen.
            Using dt As New DataTable
                dt.Columns.Add(Defined.Text.ValueMember, GetType(Integer))
                dt.Columns.Add(Defined.Text.DisplayMember, GetType(String))
                For Each v As ChannelAddressIndex In [Enum].GetValues(GetType(ChannelAddressIndex))
                    If ((Mask >> CInt(v)) And 1L) = 1L Then dt.Rows.Add(CInt(v), v.ToString)
                Next
                ' Marks the added rows as unchanged.
                dt.AcceptChanges()
                Return dt
            End Using
        End Get
    End Property

End Class
End Namespace

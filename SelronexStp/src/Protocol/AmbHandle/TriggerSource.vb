Namespace Protocol.AmbHandle
''' <summary>トリガソース</summary>
Public Class TriggerSource

    ''' <summary>テーブル (Mask のビットが立っている TriggerSourceIndex の行)</summary>
    Public Shared ReadOnly Property DataTable(ByVal Mask As Integer) As DataTable
        Get
            Using dt As New DataTable
                ' The value column holds the enum itself rather than an Integer, so a bound
                ' ValueMember returns a TriggerSourceIndex.
                dt.Columns.Add(Defined.Text.ValueMember, GetType(TriggerSourceIndex))
                dt.Columns.Add(Defined.Text.DisplayMember, GetType(String))
                For Each v As TriggerSourceIndex In [Enum].GetValues(GetType(TriggerSourceIndex))
                    ' Bit n of Mask selects the member with value n. Mask &H103 lists Start, Ch1
                    ' and TestBox, and Reserved07 appears only when bit 7 is set.
                    If ((Mask >> CInt(v)) And 1) = 1 Then dt.Rows.Add(v, v.ToString)
                Next
                dt.AcceptChanges()
                Return dt
            End Using
        End Get
    End Property

End Class
End Namespace

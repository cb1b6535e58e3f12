Namespace Protocol.AmbHandle
''' <summary>励磁点</summary>
Public Class ExcPoint

    ''' <summary>ExcPointIndex 毎のコード (TestBoxExcPointBitIndex の4ビット)</summary>
    Public Shared ReadOnly Property Values() As Integer()
        Get
            Dim Codes As New List(Of Integer)
            ' Enum.GetValues returns members sorted by value, so the codes come out in ascending
            ' numeric order rather than declaration order.
            For Each v As ExcPointIndex In [Enum].GetValues(GetType(ExcPointIndex))
                Codes.Add(CInt(v))
            Next
            Return Codes.ToArray
        End Get
    End Property

End Class
End Namespace

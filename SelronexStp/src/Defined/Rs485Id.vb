Namespace Defined
''' <summary>
''' RS-485 ids of the link: CodeNotApplicaple (-1, no id is sent), CodeBroadcast (0, every
''' device on the bus listens) and the device ids 1 to MaximumId.
''' </summary>
Public Class Rs485Id

    Private Const _CODE_NA As Integer = -1
    Private Const _CODE_BC As Integer = 0
    Private Const _MAX_ID As Integer = 31

    Public Shared ReadOnly Property CodeNotApplicaple() As Integer
        Get
            Return _CODE_NA
        End Get
    End Property

    Public Shared ReadOnly Property CodeBroadcast() As Integer
        Get
            Return _CODE_BC
        End Get
    End Property

    ''' <summary>
    ''' Rows in Rs485IdIndex order first (N/A, Broadcast) where asked for, then the ids 1 to 31.
    ''' </summary>
    Public Shared ReadOnly Property DataTable(ByVal WithNotApplicaple As Boolean, ByVal WithBroadcast As Boolean) As DataTable
        Get
            Using dt As New DataTable
                dt.Columns.Add(Text.ValueMember, GetType(Integer))
                dt.Columns.Add(Text.DisplayMember, GetType(String))
                If WithNotApplicaple Then
                    dt.Rows.Add(_CODE_NA, "N/A")
                End If
                If WithBroadcast Then
                    dt.Rows.Add(_CODE_BC, "BC")
                End If
                For Id As Integer = 1 To _MAX_ID
                    dt.Rows.Add(Id, Id.ToString)
                Next Id
                dt.AcceptChanges()
                Return dt
            End Using
        End Get
    End Property

End Class
End Namespace

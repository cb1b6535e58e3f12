Namespace Protocol.Char
''' <summary>
''' Data Conf Secu: Control.
''' </summary>
Public Class DcsCtrlR
    Inherits BaseDataConfSecu

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        ' Only the command character differs from DcsCtrlW.
        InitializeCommand("A")
    End Sub

#End Region

End Class
End Namespace

Namespace Protocol.Char
''' <summary>
''' Data Conf Secu: Control.
''' </summary>
Public Class DcsCtrlW
    Inherits BaseDataConfSecu

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        ' Only the command character differs from DcsCtrlR.
        InitializeCommand("B")
    End Sub

#End Region

End Class
End Namespace

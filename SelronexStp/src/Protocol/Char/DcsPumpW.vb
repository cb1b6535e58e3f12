Namespace Protocol.Char
''' <summary>
''' Data Conf Secu: Pump.
''' </summary>
Public Class DcsPumpW
    Inherits BaseDataConfSecu

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        ' Only the command character differs from DcsPumpR.
        InitializeCommand("H")
    End Sub

#End Region

End Class
End Namespace

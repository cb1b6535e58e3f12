Namespace Protocol.Char
''' <summary>
''' Data Conf Secu: Pump.
''' </summary>
Public Class DcsPumpR
    Inherits BaseDataConfSecu

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        ' Only the command character differs from DcsPumpW.
        InitializeCommand("G")
    End Sub

#End Region

End Class
End Namespace

' Reuses the BaseDataConfSecu35 behaviour unchanged; it differs from DcsCtrl35 only in the "k"
' command character it registers.
Namespace Protocol.Char

Public Class DcsPump35
    Inherits BaseDataConfSecu35
    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("k")
    End Sub
#End Region

End Class

End Namespace

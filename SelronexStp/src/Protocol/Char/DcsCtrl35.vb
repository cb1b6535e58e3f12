' Reuses the BaseDataConfSecu35 layout and parsing unchanged; it differs from DcsPump35 only in
' the "i" command character it registers.
Namespace Protocol.Char

Public Class DcsCtrl35
    Inherits BaseDataConfSecu35
    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("i")
    End Sub
#End Region

End Class

End Namespace

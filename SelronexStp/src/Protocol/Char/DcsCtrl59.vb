' Reuses BaseDataConfSecu59 unchanged and only registers the "n" command character, the same one
' SaveP049DspConfigEEPROM registers for its own frame.
Namespace Protocol.Char

Public Class DcsCtrl59
    Inherits BaseDataConfSecu59
    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("n")
    End Sub
#End Region

End Class

End Namespace

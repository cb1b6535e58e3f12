' Selects the ";" command for a frame whose layout and parsing come entirely from
' BaseDataConfSecu64.
Namespace Protocol.Char

    Public Class DcsPumpP064
        Inherits BaseDataConfSecu64

#Region "Constructor"

        Public Sub New()

            ' Initialize base parameter
            Call MyBase.InitializeCommand(";")

        End Sub

#End Region

    End Class

End Namespace

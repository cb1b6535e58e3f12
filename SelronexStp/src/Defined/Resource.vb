Imports System.Drawing

Namespace Defined
Public Class Resource

    ''' <summary>
    ''' Each read goes through the generated My.Resources accessor for the embedded selronex_panel
    ''' icon.
    ''' </summary>
    Public Shared ReadOnly Property SelronexPanelIcon() As Icon
        Get
            Return My.Resources.selronex_panel
        End Get
    End Property

End Class
End Namespace

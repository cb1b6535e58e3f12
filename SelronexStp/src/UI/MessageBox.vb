' Thin wrappers over the Windows Forms message box. Each shows the text with the application's
' product name as caption and a fixed icon per kind, and returns the button the user pressed.
' Question defaults to Yes and No buttons, and the other kinds default to OK. The two logging
' helpers ask fixed questions whose text comes from the Message members of the outer Defined
' class.
Option Strict On
Option Explicit On
Namespace UI
Public Class MessageBox

    ''' <summary>
    ''' Value is the message body. The caller compares the result with DialogResult values such as
    ''' DialogResult.Yes.
    ''' </summary>
    Public Shared Function Question(ByVal Value As String, Optional ByVal Buttons As MessageBoxButtons = MessageBoxButtons.YesNo) As DialogResult
        ' The call is fully qualified because, inside this namespace, MessageBox names this class
        ' rather than the Windows Forms one.
        Return System.Windows.Forms.MessageBox.Show(Value, Application.ProductName, Buttons, MessageBoxIcon.Question)
    End Function

    Public Shared Function Information(ByVal Value As String, Optional ByVal Buttons As MessageBoxButtons = MessageBoxButtons.OK) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(Value, Application.ProductName, Buttons, MessageBoxIcon.Information)
    End Function

    Public Shared Function Exclamation(ByVal Value As String, Optional ByVal Buttons As MessageBoxButtons = MessageBoxButtons.OK) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(Value, Application.ProductName, Buttons, MessageBoxIcon.Exclamation)
    End Function

    Public Shared Function Failure(ByVal Value As String, Optional ByVal Buttons As MessageBoxButtons = MessageBoxButtons.OK) As DialogResult
        Return System.Windows.Forms.MessageBox.Show(Value, Application.ProductName, Buttons, MessageBoxIcon.Error)
    End Function

    Public Shared Function CommunicationDisconnectDuringLogging() As DialogResult
        ' The Global prefix is needed because Defined here would resolve to
        ' Selronex.Stp.UI.Defined, which has no Message member.
        Return Question(Global.Selronex.Stp.Defined.Message.CheckCommDisconnectDuringLogging)
    End Function

    ''' <summary>
    ''' Returns the Question result unchanged, so callers test it against DialogResult.Yes or
    ''' DialogResult.No.
    ''' </summary>
    Public Shared Function DialogCloseDuringLogging() As DialogResult
        Return Question(Global.Selronex.Stp.Defined.Message.CheckDialogCloseDuringLogging)
    End Function

End Class
End Namespace

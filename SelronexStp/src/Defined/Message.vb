Imports System
Imports System.Text

Namespace Defined
Public Class Message

    ''' <summary>
    ''' Builds a confirmation prompt for disconnecting while the serial timeout is enabled, with
    ''' Timeout inserted in double quotes. Every line, including the last, ends with the newline
    ''' that AppendLine adds.
    ''' </summary>
    Public Shared ReadOnly Property CheckDialogCloseDuringCommTimeoutEnabled(ByVal Timeout As Integer) As String
        Get

            Dim sb As New StringBuilder

            sb.AppendLine("Serial communication timeout function is enabled.")
            ' The bare AppendLine inserts an empty line between the notice and its explanation.
            sb.AppendLine()
            sb.AppendLine("When the communication is disconnected")
            sb.AppendLine("the pump will detect [Serial Com. Fail] failure")
            sb.AppendLine(String.Format("and stop in ""{0}"" minute(s).", Timeout.ToString))
            sb.AppendLine("Do you disconnect the communication?")

            Return sb.ToString

        End Get
    End Property

    ''' <summary>
    ''' These logging prompts are fixed English and are phrased as yes/no questions. They differ
    ''' only in the action named, disconnecting versus closing the dialog.
    ''' </summary>
    Public Shared ReadOnly Property CheckCommDisconnectDuringLogging() As String
        Get

            Dim sb As New StringBuilder

            sb.AppendLine("Logging function is running!")
            sb.AppendLine("It will be stoppped if communication disconnected.")
            sb.AppendLine()
            sb.AppendLine("Do you want to disconnect the communication?")

            Return sb.ToString

        End Get
    End Property

    Public Shared ReadOnly Property CheckDialogCloseDuringLogging() As String
        Get

            Dim sb As New StringBuilder

            sb.AppendLine("Logging function is running!")
            sb.AppendLine("It will be stoppped if dialog closed.")
            sb.AppendLine()
            sb.AppendLine("Do you want to close this dialog?")

            Return sb.ToString

        End Get
    End Property

End Class
End Namespace

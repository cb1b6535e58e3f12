' Builds the texts that the device classes store in Message before raising DeviceAccessFailed.
' Each text is the shared DeviceAccess phrase followed by the process that failed, such as "
' (Device Send Process)", and every read builds the string afresh.
Namespace Device
Public Class FailureMessage

    Public Shared ReadOnly Property DeviceAccess As String
        Get
            Return "Communication Device Access Failure"
        End Get
    End Property
    ''' <summary>
    ''' Unlike the others, this text ends with a line break. WithReason appends a blank line and a
    ''' three-line reason, and the serial and socket Open both pass True.
    ''' </summary>
    Public Shared ReadOnly Property DeviceOpen(ByVal WithReason As Boolean) As String
        Get
            Dim sb As New System.Text.StringBuilder
            sb.Append(DeviceAccess)
            sb.AppendLine(" (Device Open Process)")
            If WithReason Then
                sb.AppendLine()
                sb.AppendLine("Unavailable Device.")
                sb.AppendLine(" Or")
                sb.AppendLine("Device is already used.")
            End If
            Return sb.ToString()
        End Get
    End Property
    ''' <summary>
    ''' The Close, Purge, Send and Receive texts stay on one line with no trailing break.
    ''' </summary>
    Public Shared ReadOnly Property DeviceClose As String
        Get
            Dim sb As New System.Text.StringBuilder
            sb.Append(DeviceAccess)
            sb.Append(" (Device Close Process)")
            Return sb.ToString()
        End Get
    End Property
    Public Shared ReadOnly Property DevicePurge As String
        Get
            Dim sb As New System.Text.StringBuilder
            sb.Append(DeviceAccess)
            sb.Append(" (Device Purge Process)")
            Return sb.ToString()
        End Get
    End Property
    Public Shared ReadOnly Property DeviceSend As String
        Get
            Dim sb As New System.Text.StringBuilder
            sb.Append(DeviceAccess)
            sb.Append(" (Device Send Process)")
            Return sb.ToString()
        End Get
    End Property
    Public Shared ReadOnly Property DeviceReceive As String
        Get
            Dim sb As New System.Text.StringBuilder
            sb.Append(DeviceAccess)
            sb.Append(" (Device Receive Process)")
            Return sb.ToString()
        End Get
    End Property

End Class
End Namespace

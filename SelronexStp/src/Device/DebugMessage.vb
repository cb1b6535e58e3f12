' Fixed status texts for device open, close and purge events, exposed as shared read-only
' properties; none of them touches a device.
Namespace Device
Public Class DebugMessage

    ''' <summary>
    ''' Formats the rate in place, so 9600 gives "Device Opened: Serial Port (9600bps)".
    ''' </summary>
    Public Shared ReadOnly Property DeviceOpenedSerialPort(ByVal BaudRate As Integer) As String
        Get
            Return String.Format("Device Opened: Serial Port ({0}bps)", BaudRate.ToString())
        End Get
    End Property
    ''' <summary>
    ''' The socket texts carry no address or port, unlike the serial open text, which carries the
    ''' rate.
    ''' </summary>
    Public Shared ReadOnly Property DeviceOpenedSocket As String
        Get
            Return "Device Opened: Socket"
        End Get
    End Property
    Public Shared ReadOnly Property DeviceClosedSerialPort As String
        Get
            Return "Device Closed: Serial Port"
        End Get
    End Property
    Public Shared ReadOnly Property DeviceClosedSocket As String
        Get
            Return "Device Closed: Socket"
        End Get
    End Property
    Public Shared ReadOnly Property DevicePurgeStarted As String
        Get
            Return "Device Purge Process Started"
        End Get
    End Property
    Public Shared ReadOnly Property DevicePurgeCompleted As String
        Get
            Return "Device Purge Process Completed"
        End Get
    End Property
    Public Shared ReadOnly Property DevicePurgeTimeout As String
        Get
            Return "Device Purge Process Timeout"
        End Get
    End Property

End Class
End Namespace

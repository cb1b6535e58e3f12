' Holds the line parameters that SerialPort.Open copies onto the port, so changes take effect only
' at the next Open. A new instance, or SetDefault, gives COM1 at 9600 baud with 8 data bits, one
' stop bit, no parity and no handshake. Setters store any value unchecked. An out-of-range value
' fails only when Open applies it, and Open then reports a DeviceOpen failure.
Namespace Device
Public Class SerialPortSettings

#Region " Default Value "

    Private Const _DEF_PORT_NAME As String = "COM1"
    Private Const _DEF_BAUD_RATE As Integer = 9600
    Private Const _DEF_DATA_BITS As Integer = 8
    Private Const _DEF_STOP_BITS As System.IO.Ports.StopBits = IO.Ports.StopBits.One
    Private Const _DEF_PARITY As System.IO.Ports.Parity = IO.Ports.Parity.None
    Private Const _DEF_HANDSHAKE As System.IO.Ports.Handshake = IO.Ports.Handshake.None

#End Region

#Region " Variables "

    Private _PortName As String
    Private _BaudRate As Integer
    Private _DataBits As Integer
    Private _StopBits As System.IO.Ports.StopBits
    Private _Parity As System.IO.Ports.Parity
    Private _HandShake As System.IO.Ports.Handshake

#End Region

#Region " Initialize / Constractor "

    Public Sub New()
        SetDefault()
    End Sub

#End Region

#Region " Default Value Properties "

    ''' <summary>
    ''' The Default properties return the constants, which lets NormalizePortName fall back to COM1
    ''' without an instance.
    ''' </summary>
    Public Shared ReadOnly Property DefaultPortName As String
        Get
            Return _DEF_PORT_NAME
        End Get
    End Property
    Public Shared ReadOnly Property DefaultBaudRate As Integer
        Get
            Return _DEF_BAUD_RATE
        End Get
    End Property
    Public Shared ReadOnly Property DefaultDataBits As Integer
        Get
            Return _DEF_DATA_BITS
        End Get
    End Property
    Public Shared ReadOnly Property DefaultStopBits As System.IO.Ports.StopBits
        Get
            Return _DEF_STOP_BITS
        End Get
    End Property
    Public Shared ReadOnly Property DefaultParity As System.IO.Ports.Parity
        Get
            Return _DEF_PARITY
        End Get
    End Property
    Public Shared ReadOnly Property DefaultHandShake As System.IO.Ports.Handshake
        Get
            Return _DEF_HANDSHAKE
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' SerialPort.Open refuses this name unless it matches an entry of the system port list
    ''' exactly; NormalizePortName turns input such as "com1" into the "COM1" form.
    ''' </summary>
    Public Property PortName As String
        Get
            Return _PortName
        End Get
        Set(ByVal Value As String)
            _PortName = Value
        End Set
    End Property
    ''' <summary>
    ''' Zero or a negative rate is stored as given here and fails only when Open sets it on the
    ''' port.
    ''' </summary>
    Public Property BaudRate As Integer
        Get
            Return _BaudRate
        End Get
        Set(ByVal Value As Integer)
            _BaudRate = Value
        End Set
    End Property
    ''' <summary>
    ''' Open applies this as given, and the port accepts only 5 to 8, so any other value makes Open
    ''' fail.
    ''' </summary>
    Public Property DataBits As Integer
        Get
            Return _DataBits
        End Get
        Set(ByVal Value As Integer)
            _DataBits = Value
        End Set
    End Property
    Public Property StopBits As System.IO.Ports.StopBits
        Get
            Return _StopBits
        End Get
        Set(ByVal Value As System.IO.Ports.StopBits)
            _StopBits = Value
        End Set
    End Property
    Public Property Parity As System.IO.Ports.Parity
        Get
            Return _Parity
        End Get
        Set(ByVal Value As System.IO.Ports.Parity)
            _Parity = Value
        End Set
    End Property
    Public Property HandShake As System.IO.Ports.Handshake
        Get
            Return _HandShake
        End Get
        Set(ByVal Value As System.IO.Ports.Handshake)
            _HandShake = Value
        End Set
    End Property

#End Region

#Region " Setup Settings "

    ''' <summary>
    ''' Resets all six fields together; because the constructor calls it, no field is left unset.
    ''' </summary>
    Public Sub SetDefault()
        _PortName = _DEF_PORT_NAME
        _BaudRate = _DEF_BAUD_RATE
        _DataBits = _DEF_DATA_BITS
        _StopBits = _DEF_STOP_BITS
        _Parity = _DEF_PARITY
        _HandShake = _DEF_HANDSHAKE
    End Sub

#End Region

End Class
End Namespace

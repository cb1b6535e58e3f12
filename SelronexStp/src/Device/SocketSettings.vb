' Holds the address and port that Socket.Open passes to TcpClient.Connect, so changes apply at the
' next Open; values are stored unchecked.
Namespace Device
Public Class SocketSettings

#Region " Default Value "

    ''' <summary>
    ''' Open passes these values as given, so the real host and port must be set before Open.
    ''' </summary>
    Private Const _DEF_IP_ADDR As String = "255.255.255.255"
    Private Const _DEF_IP_PORT As Integer = 0

#End Region

#Region " Variables "

    Private _IpAddr As String
    Private _IpPort As Integer

#End Region

#Region " Initialize / Constractor "

    Public Sub New()
        SetDefault()
    End Sub

#End Region

#Region " Default Value Properties "

    Public Shared ReadOnly Property DefaultIpAddress As String
        Get
            Return _DEF_IP_ADDR
        End Get
    End Property
    Public Shared ReadOnly Property DefaultIpPort As Integer
        Get
            Return _DEF_IP_PORT
        End Get
    End Property

#End Region

#Region " Properties "

    Public Property IpAddress As String
        Get
            Return _IpAddr
        End Get
        Set(ByVal Value As String)
            _IpAddr = Value
        End Set
    End Property
    Public Property IpPort As Integer
        Get
            Return _IpPort
        End Get
        Set(ByVal Value As Integer)
            _IpPort = Value
        End Set
    End Property

#End Region

#Region " Setup Settings "

    ''' <summary>
    ''' Resets both fields together; the constructor calls it.
    ''' </summary>
    Public Sub SetDefault()
        _IpAddr = _DEF_IP_ADDR
        _IpPort = _DEF_IP_PORT
    End Sub

#End Region

End Class
End Namespace

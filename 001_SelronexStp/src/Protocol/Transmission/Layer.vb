Namespace Protocol.Transmission

    '************************************************************************************************
    ''' <summary>
    '''   伝送レイヤー（シリアルポート・ソケットの所有、１回の送受信）
    ''' </summary>
    Public Class Layer

        Private _SerialPort As Device.SerialPort
        Private _Socket As Device.Socket
        Private _Settings As Settings
        Private _Elapsed As ElapsedTime
        Private _Information As String = String.Empty
        Private _Message As String = String.Empty
        Private _IsAborted As Boolean

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            _SerialPort = New Device.SerialPort
            _Socket = New Device.Socket
            _Settings = New Settings
            _Elapsed = New ElapsedTime
        End Sub

        Public ReadOnly Property SerialPort As Device.SerialPort
            Get
                Return _SerialPort
            End Get
        End Property
        Public ReadOnly Property Socket As Device.Socket
            Get
                Return _Socket
            End Get
        End Property
        Public ReadOnly Property Settings As Settings
            Get
                Return _Settings
            End Get
        End Property
        Public ReadOnly Property Elapsed As ElapsedTime
            Get
                Return _Elapsed
            End Get
        End Property
        Public ReadOnly Property Information As String
            Get
                Return _Information
            End Get
        End Property
        Public ReadOnly Property Message As String
            Get
                Return _Message
            End Get
        End Property
        Public Property IsAborted As Boolean
            Get
                Return _IsAborted
            End Get
            Set(value As Boolean)
                _IsAborted = value
            End Set
        End Property

        Public Sub Initialize()
        End Sub
        Public Function DeviceOpen() As Boolean
            Return False
        End Function
        Public Function DeviceClose() As Boolean
            Return False
        End Function
        Public Function Wait(ByVal MilliSeconds As Long) As Boolean
            Return False
        End Function
        Public Function WaitCommand() As Boolean
            Return False
        End Function
        Public Function DoCommunication(ByVal Command As String) As String
            Return String.Empty
        End Function

    End Class

End Namespace

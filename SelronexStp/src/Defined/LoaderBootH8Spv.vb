Namespace Defined
''' <summary>
''' Baud rates the supervisor's H8 loader boot command can select. Values holds the parameter
''' sent (the LoaderBootH8SpvIndex position) and BaudRate the rate in bps at the same position.
''' </summary>
Public Class LoaderBootH8Spv

    Private Shared ReadOnly _Values As Integer() = {LoaderBootH8SpvIndex.Br1200, LoaderBootH8SpvIndex.Br2400, LoaderBootH8SpvIndex.Br4800, LoaderBootH8SpvIndex.Br9600, LoaderBootH8SpvIndex.Br19K2, LoaderBootH8SpvIndex.Br38k4, LoaderBootH8SpvIndex.Br56k0}

    Private Shared ReadOnly _BaudRate As Integer() = {1200, 2400, 4800, 9600, 19200, 38400, 56000}

    Public Shared ReadOnly Property Values() As Integer()
        Get
            Return _Values
        End Get
    End Property

    Public Shared ReadOnly Property BaudRate() As Integer()
        Get
            Return _BaudRate
        End Get
    End Property

End Class
End Namespace

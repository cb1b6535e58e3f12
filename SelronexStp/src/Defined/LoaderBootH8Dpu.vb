Namespace Defined
''' <summary>
''' Baud rates the display unit's H8 loader boot command can select. Values holds the parameter
''' sent (the LoaderBootH8DpuIndex position) and BaudRate the rate in bps at the same position.
''' </summary>
Public Class LoaderBootH8Dpu

    Private Shared ReadOnly _Values As Integer() = {LoaderBootH8DpuIndex.Br38k4, LoaderBootH8DpuIndex.Br56k0}

    Private Shared ReadOnly _BaudRate As Integer() = {38400, 56000}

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

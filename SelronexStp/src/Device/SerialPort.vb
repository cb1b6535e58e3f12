' Serial-line device: Open copies SerialPortSettings onto a System.IO.Ports.SerialPort and starts
' a background poll thread. Incoming bytes reach the shared queue through Device_DataReceived,
' which either the port's DataReceived event or that poll calls, and a lock on the port keeps the
' two apart. Purge waits for the line to go quiet and then empties the driver buffer and the
' queue. Failures are reported through Message and DeviceAccessFailed rather than thrown.
Imports System.Threading
Imports Microsoft.VisualBasic

Namespace Device
Public Class SerialPort
    Inherits Base

#Region " Variables "

    Private _Settings As New SerialPortSettings
    Private WithEvents _Device As New System.IO.Ports.SerialPort
    ''' <summary>
    ''' Holds the poll thread of the current open; Open joins it before starting another, so only
    ''' one runs.
    ''' </summary>
    Private _Poll As Thread

#End Region

#Region " Events "

    Private Sub Device_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles _Device.DataReceived

        ' While aborted, the bytes are left unread in the port's buffer, and the poll keeps
        ' calling in every millisecond.
        If _IsAborted Then
            Return
        End If

        Try

            ' Reads exactly what is waiting now. Later bytes raise another event because the
            ' threshold is 1, its default: Open does not set ReceivedBytesThreshold, as Mono refuses it.
            ' The lock keeps the event and the poll from reading at once.
            SyncLock _Device
                Dim cnt As Integer = _Device.BytesToRead
                Dim Buf(0) As Byte
                Array.Resize(Buf, cnt)
                _Device.Read(Buf, 0, cnt)
                SyncLock _Rcv
                    For i As Integer = 0 To cnt - 1
                        _Rcv.Enqueue(Buf(i))
                    Next
                End SyncLock
            End SyncLock
            ' Raised after both locks are released. If the event and the poll race, the second
            ' caller finds nothing to read and still raises Received, so Received can fire with no
            ' new bytes.
            RaiseReceivedEvent()

        Catch ex As Exception

            ' A read error is reported rather than thrown, because this runs on a thread with no
            ' caller to catch it.
            _Msg = FailureMessage.DeviceReceive
            RaiseDeviceAccessFailedEvent()

        End Try

    End Sub
    ''' <summary>
    ''' Mono never raises DataReceived, so this thread, started by Open, polls BytesToRead as
    ''' Device.Socket's worker does and hands waiting bytes to the same handler. It ends when the
    ''' port closes.
    ''' </summary>
    Private Sub PollReceived()
        ' Exceptions end the thread silently, for example when the port is disposed while the poll
        ' checks it.
        Try
            Do While _Device.IsOpen
                If _Device.BytesToRead > 0 Then Device_DataReceived(_Device, Nothing)
                Thread.Sleep(1)
            Loop
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Call From Sub New() and Dispose "

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Setting the abort flag first stops the handler and the data calls. The port is closed only
    ''' if its name is still listed, and disposing it ends the poll loop.
    ''' </summary>
    Public Overloads Sub Dispose()
        _IsAborted = True
        If Me.Exists() Then
            If _Device.IsOpen Then _Device.Close()
        End If
        _Device.Dispose()
    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property Settings As SerialPortSettings
        Get
            Return _Settings
        End Get
    End Property
    Public Overloads ReadOnly Property Exists As Boolean
        Get
            ' Array.IndexOf compares ordinally, so the configured name must match a listed name
            ' exactly, including letter case.
            If Array.IndexOf(System.IO.Ports.SerialPort.GetPortNames(), _Settings.PortName) = -1 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property
    Public Overloads Shared ReadOnly Property Exists(ByVal PortName As String) As Boolean
        Get
            If Array.IndexOf(System.IO.Ports.SerialPort.GetPortNames(), PortName) = -1 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

#End Region

#Region " Control Functions "

    Public Overloads Function Open() As Boolean

        If _IsAborted Then Return False

        If Not Me.Exists() Then
            _Msg = FailureMessage.DeviceOpen(True)
            RaiseDeviceAccessFailedEvent()
            Return False
        End If

        Try

            ' The port is closed before the old poll thread is joined, because that thread exits
            ' only once IsOpen is False; joining first would wait forever.
            If _Device.IsOpen Then _Device.Close()
            If _Poll IsNot Nothing Then _Poll.Join()
            With _Device
                .Encoding = System.Text.Encoding.ASCII
                .PortName = _Settings.PortName
                .BaudRate = _Settings.BaudRate
                .DataBits = _Settings.DataBits
                .StopBits = _Settings.StopBits
                .Parity = _Settings.Parity
                .Handshake = _Settings.HandShake
                .Open()
            End With
            _Poll = New Thread(AddressOf PollReceived) With {.IsBackground = True}
            _Poll.Start()
            Return True

        Catch ex As Exception

            _Msg = FailureMessage.DeviceOpen(True)
            RaiseDeviceAccessFailedEvent()
            Return False

        End Try

    End Function
    Public Overloads Function Close() As Boolean

        ' A port whose name has vanished from the system list counts as closed. Close does not
        ' check IsAborted.
        If Not Me.Exists() Then Return True

        Try

            If _Device.IsOpen Then _Device.Close()
            Return True

        Catch ex As Exception

            _Msg = FailureMessage.DeviceClose
            RaiseDeviceAccessFailedEvent()
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Each pass discards the driver's input buffer, waits until the next 100 ms mark counted from
    ''' the start, and counts the pass if nothing is waiting, resetting the count on any arrival.
    ''' With MaxCheckCount 3 and a quiet line it ends near 300 ms. If traffic is still arriving
    ''' after WaitMilliSeconds, it returns False without clearing the queue.
    ''' </summary>
    Public Function Purge(ByVal WaitMilliSeconds As Long, ByVal MaxCheckCount As Integer) As Boolean

        If _IsAborted Then
            Return False
        End If

        Try

            If _Device.BytesToRead > 0 Then

                Dim OkCnt As Integer = 0
                Dim CheckMs As Long = 0
                Dim sw As Stopwatch

                sw = Stopwatch.StartNew()
                Do

                    If _IsAborted Then
                        Return False
                    End If

                    _Device.DiscardInBuffer()

                    CheckMs += 100
                    Do
                        If _IsAborted Then
                            Return False
                        End If
                        If sw.ElapsedMilliseconds > CheckMs Then
                            Exit Do
                        End If
                        Thread.Sleep(1)
                    Loop

                    If _Device.BytesToRead = 0 Then

                        OkCnt += 1
                        If OkCnt >= MaxCheckCount Then
                            Exit Do
                        End If

                    Else
                        OkCnt = 0
                    End If

                    If sw.ElapsedMilliseconds > WaitMilliSeconds Then
                        Return False
                    End If

                Loop

            End If

            ' The queue is cleared last because the handler or the poll may have moved bytes into
            ' it during the passes. When nothing was waiting at the start, clearing the queue is
            ' the only work done.
            SyncLock _Rcv
                _Rcv.Clear()
            End SyncLock
            Return True

        Catch ex As Exception

            _Msg = FailureMessage.DevicePurge
            RaiseDeviceAccessFailedEvent()
            Return False

        End Try

    End Function

    Public Function Send(ByVal Buf() As Byte) As Boolean

        If _IsAborted Then Return False

        Try

            _Device.Write(Buf, 0, Buf.Length())
            Return True

        Catch ex As Exception

            _Msg = FailureMessage.DeviceSend
            RaiseDeviceAccessFailedEvent()
            Return False

        End Try

    End Function

#End Region

#Region " Functions "

    ''' <summary>
    ''' Accepts any letter case and a padded or signed number after the prefix: "com05" gives "COM5"
    ''' and "COM 7" gives "COM7". "COM0", "COMX" or text without the prefix give the default. Value
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function NormalizePortName(ByVal Value As String) As String
        Dim defvalue As String = SerialPortSettings.DefaultPortName
        If Not Value.ToUpper().StartsWith("COM") Then
            Return defvalue
        End If
        Dim num As Integer = -1
        If Not Integer.TryParse(Value.Substring("COM".Length), num) Then
            Return defvalue
        End If
        If num < 1 Then
            Return defvalue
        End If
        Return String.Format("{0}{1}", "COM", num.ToString())
    End Function
    Public Shared Function NormalizePortName(ByVal Value As Integer) As String
        If Value < 1 Then
            Return SerialPortSettings.DefaultPortName
        Else
            Return String.Format("COM{0}", Value.ToString())
        End If
    End Function

#End Region

End Class
End Namespace

' TCP client device: Open connects with SocketSettings and starts a BackgroundWorker that polls
' the connection about every 10 ms and moves waiting bytes into the shared queue. Open, and Close
' or Dispose on a connected client, stop that worker and wait for it before closing the stream
' they share. Send writes straight to the stream, Purge waits for the connection to go quiet, and
' failures go through Message and DeviceAccessFailed.
Imports System.Threading

Namespace Device
Public Class Socket
    Inherits Base

#Region " Variables "

    Private _Settings As New SocketSettings
    Private _TcpClient As New System.Net.Sockets.TcpClient
    Private _NetStream As System.Net.Sockets.NetworkStream
    ''' <summary>
    ''' Cancellation support lets Open, Close and Dispose ask the loop to stop; the loop checks
    ''' CancellationPending once per pass.
    ''' </summary>
    Private WithEvents _bgwRcv As New System.ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}

#End Region

#Region " Events "

    Private Sub bgwRcv_DoWork(ByVal sender As Object, ByVal e As System.EventArgs) Handles _bgwRcv.DoWork

        Dim cnt As Integer
        Dim Buf(0) As Byte

        Do

            If _bgwRcv.CancellationPending Then
                Exit Do
            End If

            If _IsAborted Then
                Exit Do
            End If

            Try

                cnt = _TcpClient.Available
                If cnt > 0 Then
                    Array.Resize(Buf, cnt)
                    _NetStream.Read(Buf, 0, cnt)
                    SyncLock _Rcv
                        For i As Integer = 0 To cnt - 1
                            _Rcv.Enqueue(Buf(i))
                        Next
                    End SyncLock
                    RaiseReceivedEvent()
                End If

            Catch ex As Exception

                ' A read error ends the worker after it is reported, and Received stops firing
                ' until the next Open starts the worker again.
                _Msg = FailureMessage.DeviceReceive
                RaiseDeviceAccessFailedEvent()
                Exit Do

            End Try

            ' Paces the poll, so data waits roughly 10 ms in the socket before it enters the
            ' queue.
            Thread.Sleep(10)

        Loop

    End Sub

#End Region

#Region " Call From Sub New() and Dispose "

    Public Sub New()
    End Sub
    ''' <summary>
    ''' The worker is stopped before the stream and client are closed. The worker and stream are
    ''' disposed in any case, so a dropped connection is still released.
    ''' </summary>
    Public Overloads Sub Dispose()

        _IsAborted = True
        Try
            If _TcpClient.Connected Then
                _bgwRcv.CancelAsync()
                ' IsBusy turns False only after the worker's completion, posted to the thread that
                ' started it, is handled. DoEvents pumps that message so the wait can end on a
                ' Windows Forms thread.
                Do While _bgwRcv.IsBusy
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(1)
                Loop
                _NetStream.Close()
                _TcpClient.Close()
            End If
        Catch ex As Exception
        Finally
            _bgwRcv.Dispose()
            If _NetStream IsNot Nothing Then _NetStream.Dispose()
            _TcpClient = Nothing
        End Try

    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property Settings As SocketSettings
        Get
            Return _Settings
        End Get
    End Property

#End Region

#Region " Control Functions "

    Public Overloads Function Open() As Boolean

        If _IsAborted Then Return False

        Try

            ' Close Connection (also a dropped one, whose receive worker may still be running):
            ' the worker stops before its stream is closed.
            _bgwRcv.CancelAsync()
            Do While _bgwRcv.IsBusy
                ' Aborting during the wait returns False and leaves the old connection in place.
                If _IsAborted Then
                    Return False
                End If
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(1)
            Loop
            If _NetStream IsNot Nothing Then _NetStream.Close()
            ' A closed TcpClient cannot connect again, so each Open creates a new one.
            _TcpClient.Close()

            ' Open Connection
            _TcpClient = New System.Net.Sockets.TcpClient()
            ' Any connect error, such as no listener at the address and port, is reported as a
            ' DeviceOpen failure.
            _TcpClient.Connect(_Settings.IpAddress, _Settings.IpPort)
            _NetStream = _TcpClient.GetStream()
            ' Started only after the wait above, because RunWorkerAsync throws while the worker is
            ' still busy.
            _bgwRcv.RunWorkerAsync()
            Return True

        Catch ex As Exception

            _Msg = FailureMessage.DeviceOpen(True)
            RaiseDeviceAccessFailedEvent()
            Return False

        End Try

    End Function
    Public Overloads Function Close() As Boolean

        Try

            ' A dropped connection is not Connected, so Close then touches nothing and returns
            ' True; Open handles that case.
            If _TcpClient.Connected Then

                _bgwRcv.CancelAsync()
                Do While _bgwRcv.IsBusy
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(1)
                Loop
                _NetStream.Close()
                _TcpClient.Close()

            End If

            Return True

        Catch ex As Exception

            _Msg = FailureMessage.DeviceClose
            RaiseDeviceAccessFailedEvent()
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Uses the same quiet-line check as SerialPort.Purge, in 100 ms passes counted from the start.
    ''' </summary>
    Public Function Purge(ByVal WaitMilliSeconds As Long, ByVal MaxCheckCount As Integer) As Boolean

        If _IsAborted Then
            Return False
        End If

        Try

            If _TcpClient.Available > 0 Then

                Dim OkCnt As Integer = 0
                Dim CheckMs As Long = 0
                Dim sw As Stopwatch

                sw = Stopwatch.StartNew()
                Do

                    If _IsAborted Then
                        Return False
                    End If

                    Dim AvlNum As Integer = _TcpClient.Available
                    ' Discards bytes directly only while the worker is idle, so Purge does not
                    ' read the stream alongside it. While the worker runs, it drains the bytes
                    ' into the queue and the final Clear drops them.
                    If AvlNum > 0 AndAlso Not _bgwRcv.IsBusy Then
                        Dim Discard(AvlNum - 1) As Byte
                        _NetStream.Read(Discard, 0, AvlNum)
                    End If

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

                    If _TcpClient.Available = 0 Then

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

            ' Before the first Open the stream is Nothing; the resulting error is caught and
            ' reported as a send failure.
            _NetStream.Write(Buf, 0, Buf.Length())
            Return True

        Catch ex As Exception

            _Msg = FailureMessage.DeviceSend
            RaiseDeviceAccessFailedEvent()
            Return False

        End Try

    End Function

#End Region

End Class
End Namespace

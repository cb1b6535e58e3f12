' Shared core of the serial and TCP devices: a derived receive thread appends incoming bytes to a
' locked byte queue, and callers drain that queue with Receive. A new device starts aborted, so
' IsAborted must be set False before Receive, or the derived Open, Send and Purge, do anything.
' Failures store a text in Message and raise DeviceAccessFailed, and arrivals raise Received.
Namespace Device
Public Class Base

#Region " Variables "

    Protected _IsAborted As Boolean
    Protected _Msg As String
    Protected _Rcv As Queue(Of Byte)    ' Filled by the receive thread; each Enqueue, Dequeue and Clear holds SyncLock _Rcv.

#End Region

#Region " Events "

    Public Event Received As EventHandler
    Public Event DeviceAccessFailed As EventHandler

#End Region

#Region " Initialize / Constractor "

    Public Sub New()
        Initialize()
    End Sub
    Public Overridable Sub Initialize()
        _Rcv = New Queue(Of Byte)
        _IsAborted = True
        _Msg = String.Empty
        _Rcv.Clear()
    End Sub

#End Region

#Region " Properties "

    Public Property IsAborted As Boolean
        Get
            Return _IsAborted
        End Get
        Set(ByVal value As Boolean)
            _IsAborted = value
        End Set
    End Property
    Public ReadOnly Property Message As String
        Get
            Return _Msg
        End Get
    End Property
    Public ReadOnly Property ReceivedByteNum As Integer
        Get
            Return _Rcv.Count
        End Get
    End Property

#End Region

#Region " Functions For Derived Class "

    ''' <summary>
    ''' Called from the derived receive threads, so Received handlers run on that thread, not on the
    ''' caller's.
    ''' </summary>
    Public Sub RaiseReceivedEvent()
        RaiseEvent Received(Me, New EventArgs)
    End Sub
    Public Sub RaiseDeviceAccessFailedEvent()
        RaiseEvent DeviceAccessFailed(Me, New EventArgs)
    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' Moves every queued byte into Buf, resized to the count, so three queued bytes give a
    ''' three-byte Buf and an empty queue. When False is returned, Buf is left untouched.
    ''' </summary>
    Public Function Receive(ByRef Buf As Byte()) As Boolean

        If _IsAborted Then
            Return False
        End If
        If _Rcv.Count = 0 Then
            Return False
        End If

        SyncLock _Rcv
            Dim cnt As Integer = _Rcv.Count
            Array.Resize(Buf, cnt)
            For i As Integer = 0 To cnt - 1
                Buf(i) = _Rcv.Dequeue()
            Next
        End SyncLock
        Return True

    End Function

#End Region

End Class
End Namespace

' Lets a caller send hand-built strings instead of a command code with parameters. SetCommSent,
' SetReadSent or SetWriteSent store the text, and Comm, Read or Write pass it to the transmission
' layer and record the reply. Comm sends the read-slot text once and copies the reply and result
' into both slots. Read and Comm accept any non-empty reply that does not start with a NAK, while
' Write keeps the base rule requiring an ACK.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol.Transmission

Namespace Protocol.Base
Public Class Manual
    Inherits Frame

#Region "Declarations (Events)"
    'Set & Get processes are completed.
    Public Event CommProcCompleted As EventHandler
#End Region

#Region "Raise Procedures"
    Public Sub RaiseCommProcCompletedEvent()
        RaiseEvent CommProcCompleted(Me, New System.EventArgs)
    End Sub
#End Region

#Region "Set Procedures"
    ''' <summary>
    ''' Comm sends only the read slot, so call this or SetReadSent before Comm.
    ''' </summary>
    Public Sub SetCommSent(ByVal Value As String)
        _CommSent(ArIndex.Read) = Value
        _CommSent(ArIndex.Write) = Value
    End Sub
    Public Sub SetReadSent(ByVal Value As String)
        _CommSent(ArIndex.Read) = Value
    End Sub
    Public Sub SetWriteSent(ByVal Value As String)
        _CommSent(ArIndex.Write) = Value
    End Sub
#End Region

#Region "API Procedures"
#Region "API (Communication) : Common"
    Public Overridable Function Comm(ByRef TransLayer As Transmission.Layer) As Boolean
        _IsCommProcessing(ArIndex.Read) = True
        _IsCommProcessing(ArIndex.Write) = True
        'Communication.
        ClearReadReceivedStrings(False)
        ClearWriteReceivedStrings(False)
        ' Only the read-slot text is sent; both slots then receive the same reply and the same
        ' success flag.
        Dim StrRecv As String = TransLayer.DoCommunication(_CommSent(ArIndex.Read))
        'Response.
        _IsNakRes = False
        _CommRecv(ArIndex.Read) = StrRecv
        _CommRecv(ArIndex.Write) = StrRecv
        Dim IsSuccess As Boolean = SetCommReceived(StrRecv, False)
        _IsCommSucceeded(ArIndex.Read) = IsSuccess
        _IsCommSucceeded(ArIndex.Write) = IsSuccess
        _IsCommProcessing(ArIndex.Read) = False
        _IsCommProcessing(ArIndex.Write) = False
        'Return.
        Return IsSuccess
    End Function
#End Region

#Region "API (Communication) : Read"
    ''' <summary>
    ''' Shadows rather than overrides. Through a Frame-typed reference, Frame.Read runs instead and
    ''' builds the string from the command code and parameters, ignoring what SetReadSent stored.
    ''' </summary>
    Public Shadows Function Read(ByRef TransLayer As Transmission.Layer) As Boolean
        _IsCommProcessing(ArIndex.Read) = True
        'Communication.
        ClearReadReceivedStrings(False)
        Dim StrRecv As String = TransLayer.DoCommunication(_CommSent(ArIndex.Read))
        'Response.
        _IsNakRes = False
        _CommRecv(ArIndex.Read) = StrRecv
        _IsCommSucceeded(ArIndex.Read) = SetReadReceived(StrRecv, False)
        _IsCommProcessing(ArIndex.Read) = False
        'Return.
        Return _IsCommSucceeded(ArIndex.Read)
    End Function
#End Region

#Region "API (Communication) : Write"
    ''' <summary>
    ''' Shadows Frame.Write in the same way, so the text from SetWriteSent is used only when called
    ''' through a Manual reference.
    ''' </summary>
    Public Shadows Function Write(ByRef TransLayer As Transmission.Layer) As Boolean
        _IsCommProcessing(ArIndex.Write) = True
        'Communication.
        ClearWriteReceivedStrings(False)
        Dim StrRecv As String = TransLayer.DoCommunication(_CommSent(ArIndex.Write))
        'Response.
        _IsNakRes = False
        _CommRecv(ArIndex.Write) = StrRecv
        ' Uses the base write parser, so success needs an ACK as the first character, unlike Read.
        _IsCommSucceeded(ArIndex.Write) = SetWriteReceived(StrRecv, False)
        _IsCommProcessing(ArIndex.Write) = False
        'Return.
        Return _IsCommSucceeded(ArIndex.Write)
    End Function
#End Region
#End Region

#Region "Abstract Procedures"
    ''' <summary>
    ''' Any non-empty reply is kept whole as read data and counts as success unless it starts with a
    ''' NAK, which also sets the shared NAK flag.
    ''' </summary>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        If IsSetCommReceived Then _CommRecv(ArIndex.Read) = Value
        If String.IsNullOrEmpty(Value) Then Return False
        If (Value.Length = 0) Then Return False
        _CommData(ArIndex.Read) = Value
        If Value.StartsWith(CStr(CharCode.Nak)) Then
            _IsNakRes = True
            Return False
        End If
        Return True
    End Function
#End Region

#Region "Received Data Procedures"
    ''' <summary>
    ''' Runs the read parser, then copies the reply into the write data string when it was accepted
    ''' or was a NAK. An empty reply leaves the write data untouched.
    ''' </summary>
    Public Function SetCommReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        Dim Result As Boolean = SetReadReceived(Value, IsSetCommReceived)
        If Result OrElse _IsNakRes Then
            If IsSetCommReceived Then
                _CommRecv(ArIndex.Write) = Value
            End If
            _CommData(ArIndex.Write) = Value
        End If
        Return Result
    End Function
#End Region
End Class
End Namespace

' Holds one device command in two slots, read and write, and every per-direction array is indexed
' by ArIndex. A subclass sets the command code with InitializeCommand and the parameter counts
' with InitializeReadParamNum or InitializeWriteParamNum, and callers fill parameters through the
' SetReadParam or SetWriteParam overloads. Read or Write then builds the sent string, passes it to
' the transmission layer and lets SetReadReceived or SetWriteReceived judge the reply. That
' judgement sets the success flag and may set the NAK flag, which both directions share. Clear
' resets flags and strings but keeps command codes and parameter counts.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol.Transmission

Namespace Protocol.Base
Public MustInherit Class Frame
    Implements IDisposable

#Region "Enumerates"
    ''' <summary>
    ''' Slot indices shared by every per-direction array. The constructor sizes those arrays from
    ''' the number of members here, so adding a member adds a slot to each.
    ''' </summary>
    Protected Enum ArIndex
        Read
        Write
    End Enum
#End Region

#Region "Declarations (Field)"
#Region "Arrays (Set up by InitializeCommand procedure)"
    ''' <summary>
    ''' Command code per direction, with the prefix added by InitializeCommand. Clear never resets
    ''' it, so it is Nothing until a subclass calls InitializeCommand.
    ''' </summary>
    Protected _CommCmd() As String
    ''' <summary>
    ''' Jagged array holding one parameter-string array per direction. InitializeReadParamNum or
    ''' InitializeWriteParamNum sizes it, and CombineParam joins it in index order when sending.
    ''' </summary>
    Protected _CommParam()() As String
    ''' <summary>
    ''' When non-empty, this replaces the joined indexed parameters for that direction in Read and
    ''' Write.
    ''' </summary>
    Protected _CommParamDirect() As String
    Protected _IsCommPaused() As Boolean
    Protected _IsCommRepeated() As Boolean
    ''' <summary>
    ''' When set, ClearReadReceivedStrings and ClearWriteReceivedStrings blank the received string
    ''' before each exchange; otherwise the previous reply stays until the new one overwrites it.
    ''' </summary>
    Protected _IsCommRecvCleared() As Boolean
    Protected _IsCommProcessing() As Boolean
    ''' <summary>
    ''' Set from the reply parser's result after each exchange; the base write parser also sets it
    ''' directly on an ACK.
    ''' </summary>
    Protected _IsCommSucceeded() As Boolean
#End Region

#Region "Response flags"
    ''' <summary>
    ''' One flag for both directions. Read and Write reset it once the reply arrives, and the reply
    ''' parsers set it when the reply starts with a NAK.
    ''' </summary>
    Protected _IsNakRes As Boolean
#End Region

#Region "Strings"
    ''' <summary>
    ''' Per-direction text: exactly what was sent, the raw reply, and the reply as accepted by the
    ''' parser.
    ''' </summary>
    Protected _CommSent() As String
    Protected _CommRecv() As String
    Protected _CommData() As String
    Protected _CommSum() As String
#End Region

#End Region

#Region "Declarations (Event)"
    'Read/Write processes are completed.
    Public Event ReadProcCompleted As EventHandler
    Public Event WriteProcCompleted As EventHandler
#End Region

#Region "Constructors"
    Public Sub New()
        'Set array's size.
#Region "Arrays (Set up by InitializeCommand procedure)"
        ' Counts the ArIndex members, so every array below gets one slot per member. ReDim
        ' Preserve on a still-unallocated array just allocates it. Clear must run after these
        ' allocations because it walks each array by Length; parameter slots stay Nothing here,
        ' and Clear skips them.
        Dim NumArrayElement As Integer = [Enum].GetValues(GetType(ArIndex)).Length
        ReDim Preserve _CommCmd(NumArrayElement - 1)
        ReDim Preserve _CommParam(NumArrayElement - 1)
        ReDim Preserve _CommParamDirect(NumArrayElement - 1)
        ReDim Preserve _IsCommPaused(NumArrayElement - 1)
        ReDim Preserve _IsCommRepeated(NumArrayElement - 1)
        ReDim Preserve _IsCommRecvCleared(NumArrayElement - 1)
        ReDim Preserve _IsCommProcessing(NumArrayElement - 1)
        ReDim Preserve _IsCommSucceeded(NumArrayElement - 1)
#End Region
#Region "Strings"
        ReDim Preserve _CommSent(NumArrayElement - 1)
        ReDim Preserve _CommRecv(NumArrayElement - 1)
        ReDim Preserve _CommData(NumArrayElement - 1)
        ReDim Preserve _CommSum(NumArrayElement - 1)
        'Initialize strings.
        Clear()
#End Region
    End Sub
#End Region

#Region "Destructor"
    ''' <summary>
    ''' Has no body, so a disposed frame keeps all its fields and still returns its last values.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose

    End Sub
#End Region

#Region "Property Methods (Array)"
    ''' <summary>
    ''' Joins the read parameters the same way Read does when no direct parameter is set, stopping
    ''' at the first empty one; a direct parameter does not appear here.
    ''' </summary>
    Public ReadOnly Property CombinedReadParam() As String
        Get
            Return CombineParam(_CommParam(ArIndex.Read))
        End Get
    End Property
    Public ReadOnly Property CombinedWriteParam() As String
        Get
            Return CombineParam(_CommParam(ArIndex.Write))
        End Get
    End Property

#Region "Input (Part 1/2)"
#Region "Input (Read)"
    'Pause flag.
    Public Property IsReadPaused() As Boolean
        Get
            Return _IsCommPaused(ArIndex.Read)
        End Get
        Set(ByVal value As Boolean)
            _IsCommPaused(ArIndex.Read) = value
        End Set
    End Property
    'Repeat flag.
    Public Property IsReadRepeated() As Boolean
        Get
            Return _IsCommRepeated(ArIndex.Read)
        End Get
        Set(ByVal value As Boolean)
            _IsCommRepeated(ArIndex.Read) = value
        End Set
    End Property
    Public Property IsReadReceivedEachCleared() As Boolean
        Get
            ' When true, Read blanks ReadReceived before communicating; see
            ' ClearReadReceivedStrings.
            Return _IsCommRecvCleared(ArIndex.Read)
        End Get
        Set(ByVal value As Boolean)
            _IsCommRecvCleared(ArIndex.Read) = value
        End Set
    End Property
    'Processing flag.
    Public Property IsReadProcessing() As Boolean
        Get
            ' True only while Read or Write is between building the string and storing the parsed
            ' result; it is also reset if the transmission layer throws.
            Return _IsCommProcessing(ArIndex.Read)
        End Get
        Set(ByVal value As Boolean)
            _IsCommProcessing(ArIndex.Read) = value
        End Set
    End Property
#End Region
#Region "Input (Write)"
    'Pause flag.
    Public Property IsWritePaused() As Boolean
        Get
            Return _IsCommPaused(ArIndex.Write)
        End Get
        Set(ByVal value As Boolean)
            _IsCommPaused(ArIndex.Write) = value
        End Set
    End Property
    'Repeat flag.
    Public Property IsWriteRepeated() As Boolean
        Get
            Return _IsCommRepeated(ArIndex.Write)
        End Get
        Set(ByVal value As Boolean)
            _IsCommRepeated(ArIndex.Write) = value
        End Set
    End Property
    Public Property IsWriteReceivedEachCleared() As Boolean
        Get
            Return _IsCommRecvCleared(ArIndex.Write)
        End Get
        Set(ByVal value As Boolean)
            _IsCommRecvCleared(ArIndex.Write) = value
        End Set
    End Property
    'Processing flag.
    Public Property IsWriteProcessing() As Boolean
        Get
            Return _IsCommProcessing(ArIndex.Write)
        End Get
        Set(ByVal value As Boolean)
            _IsCommProcessing(ArIndex.Write) = value
        End Set
    End Property
#End Region
#End Region

#Region "Output (Part 1/2)"
#Region "Output (Read)"
    'Success/failure flag.
    Public ReadOnly Property IsReadSucceeded() As Boolean
        Get
            ' False from construction or Clear until a Read whose parser accepts the reply; a
            ' later failed Read overwrites it with False.
            Return _IsCommSucceeded(ArIndex.Read)
        End Get
    End Property
#End Region
#Region "Output (Write)"
    'Success/failure flag.
    Public ReadOnly Property IsWriteSucceeded() As Boolean
        Get
            ' Set by Write from SetWriteReceived's result; the base write parser also sets it
            ' itself on an ACK before returning.
            Return _IsCommSucceeded(ArIndex.Write)
        End Get
    End Property
#End Region
#End Region

#End Region

#Region "Property Methods (Response)"
    Public ReadOnly Property IsNakResponse() As Boolean
        Get
            ' True after the most recent Read or Write whose reply parser saw a NAK; it does not
            ' tell which direction it came from.
            Return _IsNakRes
        End Get
    End Property
#End Region

#Region "Property Methods (Other)"
    'Get a command code.
    Public ReadOnly Property ReadCommand() As String
        Get
            ' Includes the "?" prefix added by InitializeCommand.
            Return _CommCmd(ArIndex.Read)
        End Get
    End Property
    Public ReadOnly Property WriteCommand() As String
        Get
            Return _CommCmd(ArIndex.Write)
        End Get
    End Property

    'Get parameters
    Public ReadOnly Property ReadParameters() As String()
        Get
            ' Returns the live array rather than a copy, so a caller writing into it changes what
            ' the next Read sends.
            Return _CommParam(ArIndex.Read)
        End Get
    End Property
    Public ReadOnly Property WriteParameters() As String()
        Get
            Return _CommParam(ArIndex.Write)
        End Get
    End Property

    'Get a direct parameter.
    Public ReadOnly Property ReadParamDirect() As String
        Get
            Return _CommParamDirect(ArIndex.Read)
        End Get
    End Property
    Public ReadOnly Property WriteParamDirect() As String
        Get
            Return _CommParamDirect(ArIndex.Write)
        End Get
    End Property

    'Get sent data in _CommSent.
    Public ReadOnly Property ReadSent() As String
        Get
            ' The exact string last sent by Read: the command code followed by the direct
            ' parameter or the joined parameters.
            Return _CommSent(ArIndex.Read)
        End Get
    End Property
    Public ReadOnly Property WriteSent() As String
        Get
            ' The exact string last sent by Write, for example " AB10" for command "AB" with
            ' parameter "10".
            Return _CommSent(ArIndex.Write)
        End Get
    End Property

    'Get received data in _CommRecv.
    Public ReadOnly Property ReadReceived() As String
        Get
            ' Raw reply of the last Read. With IsReadReceivedEachCleared set, it is blank while an
            ' exchange is in progress or after one that threw.
            Return _CommRecv(ArIndex.Read)
        End Get
    End Property
    Public ReadOnly Property WriteReceived() As String
        Get
            Return _CommRecv(ArIndex.Write)
        End Get
    End Property

    'Get command data in _CommData.
    Public ReadOnly Property ReadCommData() As String
        Get
            ' Reply text kept by the read parser; which part is kept depends on the subclass's
            ' SetReadReceived.
            Return _CommData(ArIndex.Read)
        End Get
    End Property
    Public ReadOnly Property WriteCommData() As String
        Get
            ' The base write parser stores the whole reply here, its first character included.
            Return _CommData(ArIndex.Write)
        End Get
    End Property

    'Get sent data in _CommSum.
    Public ReadOnly Property SentChecksum() As String
        Get
            Return _CommSum(ArIndex.Read)
        End Get
    End Property
    'Get received data in _CommSum.
    Public ReadOnly Property ReceivedChecksum() As String
        Get
            Return _CommSum(ArIndex.Write)
        End Get
    End Property

    'Get first characters of response (without checksum).
    Public Overridable ReadOnly Property StartWithReadCheck() As String
        Get
            Return _CommCmd(ArIndex.Write)
        End Get
    End Property
    Public Overridable ReadOnly Property StartWithWriteCheck() As String
        Get
            Return _CommCmd(ArIndex.Write)
        End Get
    End Property
#End Region

#Region "Initialize Procedures"
    'Clear strings.
    Public Overridable Sub Initialize()
        ' Public reset between uses. Clear is not overridable, so the constructor
        ' always runs this base version.
        Clear()
    End Sub
    'Set command to _CommCmd().
    Protected Overridable Sub InitializeCommand(ByVal Command As String)
        ' Read codes get a leading "?" and write codes a leading space. For Command "AB", the read
        ' command is "?AB" and the write command is " AB"; Read and Write then append the
        ' parameters to these.
        _CommCmd(ArIndex.Read) = String.Format("?{0}", Command)
        _CommCmd(ArIndex.Write) = String.Format(" {0}", Command)
    End Sub
    'Set parameter to _CommParam(). (Input data parameter.)
    Protected Sub InitializeReadParamNum(Optional ByVal Num As Integer = Nothing)
        'Set array's size.
        If Num <= Nothing Then
            'Initialize.
            _CommParam(ArIndex.Read) = Nothing
        End If
        ' A Num of zero (the Integer default Nothing) first drops the old array so nothing is
        ' preserved. ReDim to Num - 1 then gives Num slots: Num 0 yields an empty array, and Num 3
        ' yields indices 0 to 2.
        ReDim Preserve _CommParam(ArIndex.Read)(Num - 1)
        'Initialize strings.
        Dim Lng As Integer = _CommParam(ArIndex.Read).Length
        ' Every slot is blanked, so resizing never carries earlier parameter values forward.
        For Index As Integer = 0 To Lng - 1
            _CommParam(ArIndex.Read)(Index) = String.Empty
        Next
    End Sub
    ''' <summary>
    ''' Same sizing rules as InitializeReadParamNum, applied to the write slot.
    ''' </summary>
    Protected Sub InitializeWriteParamNum(Optional ByVal Num As Integer = Nothing)
        'Set array's size.
        If Num <= Nothing Then
            'Initialize.
            _CommParam(ArIndex.Write) = Nothing
        End If
        ReDim Preserve _CommParam(ArIndex.Write)(Num - 1)
        'Initialize strings.
        Dim Lng As Integer = _CommParam(ArIndex.Write).Length
        For Index As Integer = 0 To Lng - 1
            _CommParam(ArIndex.Write)(Index) = String.Empty
        Next
    End Sub
    ''' <summary>
    ''' Resets all flags, the NAK state, the direct parameters and the sent, received and data
    ''' strings. It blanks each parameter slot but keeps the parameter counts, and it leaves
    ''' _CommCmd and _CommSum as they are.
    ''' </summary>
    Protected Sub Clear()
        Dim Lng As Integer
        'Initialize strings.
        Lng = _CommParamDirect.Length
        For Index As Integer = 0 To Lng - 1
            _CommParamDirect(Index) = String.Empty
        Next
        'Initialize Boolean arrays.
        Lng = _IsCommPaused.Length
        For Index As Integer = 0 To Lng - 1
            _IsCommPaused(Index) = False
        Next
        Lng = _IsCommRepeated.Length
        For Index As Integer = 0 To Lng - 1
            _IsCommRepeated(Index) = False
        Next
        Lng = _IsCommRecvCleared.Length
        For Index As Integer = 0 To Lng - 1
            _IsCommRecvCleared(Index) = False
        Next
        Lng = _IsCommProcessing.Length
        For Index As Integer = 0 To Lng - 1
            _IsCommProcessing(Index) = False
        Next
        Lng = _IsCommSucceeded.Length
        For Index As Integer = 0 To Lng - 1
            _IsCommSucceeded(Index) = False
        Next
        'Initialize flags.
        _IsNakRes = False
        'Initialize strings.
        Lng = _CommSent.Length
        For Index As Integer = 0 To Lng - 1
            _CommSent(Index) = String.Empty
        Next
        Lng = _CommRecv.Length
        For Index As Integer = 0 To Lng - 1
            _CommRecv(Index) = String.Empty
        Next
        Lng = _CommData.Length
        For Index As Integer = 0 To Lng - 1
            _CommData(Index) = String.Empty
        Next
        ' A direction whose parameter array was never sized is Nothing and is skipped.
        Lng = _CommParam.Length
        For Index As Integer = 0 To Lng - 1
            If _CommParam(Index) IsNot Nothing Then
                Dim NumParam As Integer = _CommParam(Index).Length
                For Index2 As Integer = 0 To NumParam - 1
                    _CommParam(Index)(Index2) = String.Empty
                Next
            End If
        Next
    End Sub
#End Region

#Region "Raise Procedures"
    ''' <summary>
    ''' Read and Write do not raise these events themselves, so listeners hear of completion only
    ''' when some caller invokes these methods.
    ''' </summary>
    Public Sub RaiseReadProcCompletedEvent()
        RaiseEvent ReadProcCompleted(Me, New System.EventArgs)
    End Sub
    Public Sub RaiseWriteProcCompletedEvent()
        RaiseEvent WriteProcCompleted(Me, New System.EventArgs)
    End Sub
#End Region

#Region "API Procedures"
    ''' <summary>
    ''' Builds the read string, exchanges it over TransLayer and parses the reply with the
    ''' overridable SetReadReceived. Example: read command "?AB" with parameters "01" and "02" and
    ''' no direct parameter sends "?AB0102". Returns the parser's verdict, which IsReadSucceeded
    ''' also keeps.
    ''' </summary>
    Public Overridable Function Read(ByRef TransLayer As Transmission.Layer) As Boolean
        _IsCommProcessing(ArIndex.Read) = True
        'Set parameters.
        Dim StrParam As String = String.Empty
        ' A non-empty direct parameter wins, and the indexed parameters are then ignored entirely.
        If Not String.IsNullOrEmpty(_CommParamDirect(ArIndex.Read)) Then
            StrParam = _CommParamDirect(ArIndex.Read)
        Else
            StrParam = CombineParam(_CommParam(ArIndex.Read))
        End If
        Dim StrSent As String = String.Format("{0}{1}", _CommCmd(ArIndex.Read), StrParam)
        _CommSent(ArIndex.Read) = StrSent
        'Communication.
        ClearReadReceivedStrings(False)
        Dim StrRecv As String = Nothing
        ' On failure only the processing flag is restored. The exception reaches the caller, while
        ' the success flag, the NAK flag and the sent string keep their values from this or the
        ' earlier call.
        Try
            StrRecv = TransLayer.DoCommunication(StrSent)
        Catch
            _IsCommProcessing(ArIndex.Read) = False
            Throw
        End Try
        'Response.
        _IsNakRes = False
        ' The raw reply is stored here, so the parser is told not to store it again. The NAK flag
        ' was reset just before, so the parser sets it only for this reply.
        _CommRecv(ArIndex.Read) = StrRecv
        _IsCommSucceeded(ArIndex.Read) = SetReadReceived(StrRecv, False)
        _IsCommProcessing(ArIndex.Read) = False
        'Return.
        Return _IsCommSucceeded(ArIndex.Read)
    End Function
    ''' <summary>
    ''' Mirror of Read for the write slot. Command " AB" with parameter "10" sends " AB10", and
    ''' success comes from SetWriteReceived, which by default requires an ACK as the first
    ''' character.
    ''' </summary>
    Public Overridable Function Write(ByRef TransLayer As Transmission.Layer) As Boolean
        _IsCommProcessing(ArIndex.Write) = True
        'Set parameters.
        Dim StrParam As String = String.Empty
        If Not String.IsNullOrEmpty(_CommParamDirect(ArIndex.Write)) Then
            StrParam = _CommParamDirect(ArIndex.Write)
        Else
            StrParam = CombineParam(_CommParam(ArIndex.Write))
        End If
        Dim StrSent As String = String.Format("{0}{1}", _CommCmd(ArIndex.Write), StrParam)
        _CommSent(ArIndex.Write) = StrSent
        'Communication.
        ClearWriteReceivedStrings(False)
        Dim StrRecv As String = Nothing
        Try
            StrRecv = TransLayer.DoCommunication(StrSent)
        Catch
            _IsCommProcessing(ArIndex.Write) = False
            Throw
        End Try
        'Response.
        _IsNakRes = False
        _CommRecv(ArIndex.Write) = StrRecv
        _IsCommSucceeded(ArIndex.Write) = SetWriteReceived(StrRecv, False)
        _IsCommProcessing(ArIndex.Write) = False
        'Return.
        Return _IsCommSucceeded(ArIndex.Write)
    End Function
#End Region

#Region "Set Procedures"
#Region "Read"
    Public Sub SetReadParamDirect(ByVal Value As String)
        _CommParamDirect(ArIndex.Read) = Value
    End Sub
    ''' <summary>
    ''' Stores one read parameter. If Index is outside the sized array, or the array was never
    ''' sized, the call does nothing, even with IsDirect. Setting an indexed value clears any direct
    ''' parameter, so the next Read goes back to the joined parameters.
    ''' </summary>
    Public Sub SetReadParam(ByVal Index As Integer, ByVal Value As String, Optional ByVal Length As Integer = -1, Optional ByVal IsDirect As Boolean = False)
        If _CommParam(ArIndex.Read) Is Nothing Then Exit Sub
        If Index < 0 OrElse _CommParam(ArIndex.Read).Length - 1 < Index Then Exit Sub
        'Set a value.
        If IsDirect Then
            _CommParamDirect(ArIndex.Read) = Value
            Exit Sub
        End If
        _CommParamDirect(ArIndex.Read) = String.Empty
        ' A Nothing value leaves the slot unchanged, though the direct parameter has already been
        ' cleared.
        If Value Is Nothing Then Exit Sub
        ' If the requested Length or the value's own length exceeds Item.Int32Item.Length, the
        ' value is stored as given. Otherwise it goes through Cast.ToHex with the requested
        ' Length, which is -1 when the caller gives none.
        If Length > Item.Int32Item.Length OrElse Value.Length > Item.Int32Item.Length Then
            _CommParam(ArIndex.Read)(Index) = Value
            Exit Sub
        End If
        _CommParam(ArIndex.Read)(Index) = Selronex.Stp.Conv.Cast.ToHex(Value, Length, True)
    End Sub
    Public Sub SetReadParam(ByVal Index As Integer, ByVal Value As SByte, ByVal Length As Integer)
        ' ToString("X") gives hexadecimal digits, with negative numbers in two's complement of the
        ' type's width: SByte -1 becomes "FF" and Int16 -1 becomes "FFFF". The text then follows
        ' the string overload's rules.
        SetReadParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetReadParam(ByVal Index As Integer, ByVal Value As Byte, ByVal Length As Integer)
        SetReadParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetReadParam(ByVal Index As Integer, ByVal Value As Int16, ByVal Length As Integer)
        SetReadParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetReadParam(ByVal Index As Integer, ByVal Value As UInt16, ByVal Length As Integer)
        SetReadParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetReadParam(ByVal Index As Integer, ByVal Value As Int32, ByVal Length As Integer)
        SetReadParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetReadParam(ByVal Index As Integer, ByVal Value As UInt32, ByVal Length As Integer)
        SetReadParam(Index, Value.ToString("X"), Length, False)
    End Sub
#End Region
#Region "Write"
    ''' <summary>
    ''' Any non-empty value replaces all indexed write parameters in Write; an empty string or
    ''' Nothing brings them back.
    ''' </summary>
    Public Sub SetWriteParamDirect(ByVal Value As String)
        _CommParamDirect(ArIndex.Write) = Value
    End Sub
    ''' <summary>
    ''' Same rules as SetReadParam, applied to the write slot.
    ''' </summary>
    Public Sub SetWriteParam(ByVal Index As Integer, ByVal Value As String, Optional ByVal Length As Integer = -1, Optional ByVal IsDirect As Boolean = False)
        If _CommParam(ArIndex.Write) Is Nothing Then Exit Sub
        If Index < 0 OrElse _CommParam(ArIndex.Write).Length - 1 < Index Then Exit Sub
        'Set a value.
        If IsDirect Then
            _CommParamDirect(ArIndex.Write) = Value
            Exit Sub
        End If
        _CommParamDirect(ArIndex.Write) = String.Empty
        If Value Is Nothing Then Exit Sub
        If Length > Item.Int32Item.Length OrElse Value.Length > Item.Int32Item.Length Then
            _CommParam(ArIndex.Write)(Index) = Value
            Exit Sub
        End If
        _CommParam(ArIndex.Write)(Index) = Selronex.Stp.Conv.Cast.ToHex(Value, Length, True)
    End Sub
    Public Sub SetWriteParam(ByVal Index As Integer, ByVal Value As SByte, ByVal Length As Integer)
        ' Same hexadecimal conversion as the SetReadParam numeric overloads; for example, SByte -2
        ' becomes "FE".
        SetWriteParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetWriteParam(ByVal Index As Integer, ByVal Value As Byte, ByVal Length As Integer)
        SetWriteParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetWriteParam(ByVal Index As Integer, ByVal Value As Int16, ByVal Length As Integer)
        SetWriteParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetWriteParam(ByVal Index As Integer, ByVal Value As UInt16, ByVal Length As Integer)
        SetWriteParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetWriteParam(ByVal Index As Integer, ByVal Value As Int32, ByVal Length As Integer)
        SetWriteParam(Index, Value.ToString("X"), Length, False)
    End Sub
    Public Sub SetWriteParam(ByVal Index As Integer, ByVal Value As UInt32, ByVal Length As Integer)
        SetWriteParam(Index, Value.ToString("X"), Length, False)
    End Sub
#End Region
#End Region

#Region "Sub Procedures"
    ''' <summary>
    ''' Concatenates parameters in index order and stops at the first Nothing or empty entry, so
    ''' parameters must be filled from index 0 without gaps: {"01", "", "FF"} yields "01". A Nothing
    ''' array or one with no entries gives an empty string.
    ''' </summary>
    Private Function CombineParam(ByVal Value() As String) As String
        If Value Is Nothing Then
            Return String.Empty
        End If
        Dim StrParam As String = String.Empty
        Dim Lng As Integer = Value.Length
        Dim Builder As New System.Text.StringBuilder
        For Index As Integer = 0 To Lng - 1
            StrParam = Value(Index)
            If String.IsNullOrEmpty(StrParam) Then Exit For
            Builder.Append(StrParam)
        Next
        Return Builder.ToString
    End Function
#End Region

#Region "Clear Procedures"
    ''' <summary>
    ''' Blanks the read reply only when IsReadReceivedEachCleared is set or IsForced is true; Read
    ''' calls it with IsForced False.
    ''' </summary>
    Public Sub ClearReadReceivedStrings(Optional ByVal IsForced As Boolean = False)
        If _IsCommRecvCleared(ArIndex.Read) OrElse IsForced Then
            _CommRecv(ArIndex.Read) = String.Empty
        End If
    End Sub
    Public Sub ClearWriteReceivedStrings(Optional ByVal IsForced As Boolean = False)
        If _IsCommRecvCleared(ArIndex.Write) OrElse IsForced Then
            _CommRecv(ArIndex.Write) = String.Empty
        End If
    End Sub
#End Region

#Region "Abstract Procedures"
    ''' <summary>
    ''' Each subclass decides what a read reply means. Read passes False for IsSetCommReceived
    ''' because it has already stored the raw reply.
    ''' </summary>
    Public MustOverride Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
    ''' <summary>
    ''' Judges a write reply by its first character. An ACK sets the write success flag and returns
    ''' True, a NAK sets the shared NAK flag and returns False, and anything else returns False. An
    ''' empty or Nothing reply returns False without touching the write data string.
    ''' </summary>
    Public Overridable Function SetWriteReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        ' When asked, the raw reply is stored before it is checked, so even an empty reply
        ' replaces WriteReceived.
        If IsSetCommReceived Then _CommRecv(ArIndex.Write) = Value
        If String.IsNullOrEmpty(Value) Then Return False
        If (Value.Length = 0) Then Return False
        _CommData(ArIndex.Write) = Value
        Dim StrFirstReply As String = Value.Substring(0, 1)
        Select Case StrFirstReply
            Case CharCode.Ack
                _IsCommSucceeded(ArIndex.Write) = True
                Return True
            Case CharCode.Nak
                _IsNakRes = True
            Case Else
        End Select
        Return False
    End Function
#End Region

End Class
End Namespace

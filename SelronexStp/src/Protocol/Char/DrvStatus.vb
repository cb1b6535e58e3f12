' Parses the reply to command "K" into one 16-bit driver status item; the frame sends no
' parameters either way. SetReadReceived checks the reply, stores the text after the command
' prefix in _CommData(0), then fills the item that DrvSts exposes. The constructor and Initialize
' both replace that item through Clear.
Namespace Protocol.Char
''' <summary>
''' Driver status.
''' </summary>
Public Class DrvStatus
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Minimum characters needed after the command prefix; it must be at least
    ''' Item.Int16Item.Length, or the Substring that reads the status would run past the end of the
    ''' reply.
    ''' </summary>
    Private Const _LEN_READ As Integer = 4

#End Region

#Region "Member"

    Private _DrvSts As Item.Int16Item

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        InitializeCommand("K")
        InitializeReadParamNum(CInt(Base.ParamNum.None))
        InitializeWriteParamNum(CInt(Base.ParamNum.None))
        Call Clear()
    End Sub

#End Region

#Region "Property"

#Region "Read"

    ''' <summary>
    ''' Read information length.
    ''' </summary>
    Public Shared ReadOnly Property ReadLength() As Integer
        Get
            Return _LEN_READ
        End Get
    End Property

    Public ReadOnly Property DrvSts() As Item.Int16Item
        Get
            Return _DrvSts
        End Get
    End Property

#End Region

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Initialize.
    ''' </summary>
    Public Shadows Sub Initialize()
        ' This shadows rather than overrides, so a call through a Base.Frame reference runs only
        ' the base Initialize and the status item is not replaced.
        Call MyBase.Initialize()
        Call Clear()
    End Sub

    Private Sub Clear()
        ' A new instance is created instead of resetting the old one, so a reference taken earlier
        ' from DrvSts keeps its last value.
        _DrvSts = New Item.Int16Item()
    End Sub

    ''' <summary>
    ''' Set read command received.
    ''' </summary>
    ''' <param name="Value">Read command received.</param>
    ''' <param name="IsSetCommReceived">Is set communication receive value?</param>
    ''' <returns>Is setted?</returns>
    Public Overrides Function SetReadReceived( _
        ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

        ' The raw reply is recorded before any check, so rejected replies are stored as well.
        If IsSetCommReceived Then
            _CommRecv(0) = Value
        End If

        Dim ret As Boolean
        If String.IsNullOrEmpty(Value) Then
            ret = False
            GoTo Jump
        End If
        If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
            _IsNakRes = True
            ret = False
            GoTo Jump
        End If

        Dim len As Integer = WriteCommand.Length
        If Value.Length < len + _LEN_READ Then
            ret = False
            GoTo Jump
        End If

        If Value.StartsWith(StartWithReadCheck) = False Then
            ret = False
            GoTo Jump
        End If

        _CommData(0) = Value.Substring(len)

        _DrvSts.Set(Value.Substring(len, Item.Int16Item.Length), True)
        len += Item.Int16Item.Length

        ret = True

Jump:
        Return ret

    End Function

#End Region

End Class
End Namespace

' Parses the reply to command "J" into four 16-bit items read back to back: driver status, P049
' status, CPU status and motor resistor. SetReadReceived checks the reply, copies the text after
' the prefix to _CommData(0), then slices it field by field with a running offset. Clear replaces
' all four items.
Namespace Protocol.Char
''' <summary>
''' Driver status 49.
''' </summary>
Public Class DrvStatus49
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Must cover all four fields, that is four times Item.Int16Item.Length; a smaller value would
    ''' let a short reply pass the check and then fail inside Substring.
    ''' </summary>
    Private Const _LEN_READ As Integer = 16

#End Region

#Region "Member"

    Private _DrvSts As Item.Int16Item
    Private _P049Sts As Item.Int16Item
    Private _CpuSts As Item.Int16Item
    Private _MtrResistor As Item.Int16Item

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        InitializeCommand("J")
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

    Public ReadOnly Property P049Sts() As Item.Int16Item
        Get
            Return _P049Sts
        End Get
    End Property

    Public ReadOnly Property CpuSts() As Item.Int16Item
        Get
            Return _CpuSts
        End Get
    End Property

    Public ReadOnly Property MtrResistor() As Item.Int16Item
        Get
            Return _MtrResistor
        End Get
    End Property

#End Region

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Initialize.
    ''' </summary>
    Public Shadows Sub Initialize()
        ' Shadows, not Overrides: the four items are cleared only when this is called on a
        ' DrvStatus49-typed reference.
        Call MyBase.Initialize()
        Call Clear()
    End Sub

    Private Sub Clear()
        _DrvSts = New Item.Int16Item()
        _P049Sts = New Item.Int16Item()
        _CpuSts = New Item.Int16Item()
        _MtrResistor = New Item.Int16Item()
    End Sub

    ''' <summary>
    ''' Set read command received.
    ''' </summary>
    ''' <param name="Value">Read command received.</param>
    ''' <param name="IsSetCommReceived">Is set communication receive value?</param>
    ''' <returns>Is setted?</returns>
    Public Overrides Function SetReadReceived( _
        ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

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
        ' A reply that is empty, NAK, shorter than the prefix plus 16 characters, or lacking the
        ' expected prefix returns False and leaves the previous item values in place.
        If Value.Length < len + _LEN_READ Then
            ret = False
            GoTo Jump
        End If

        If Value.StartsWith(StartWithReadCheck) = False Then
            ret = False
            GoTo Jump
        End If

        _CommData(0) = Value.Substring(len)

        ' len starts at the prefix length and grows by one field width after each read, so the
        ' order of these calls is the field order in the reply.
        _DrvSts.Set(Value.Substring(len, Item.Int16Item.Length), True)
        len += Item.Int16Item.Length
        _P049Sts.Set(Value.Substring(len, Item.Int16Item.Length), True)
        len += Item.Int16Item.Length
        _CpuSts.Set(Value.Substring(len, Item.Int16Item.Length), True)
        len += Item.Int16Item.Length
        _MtrResistor.Set(Value.Substring(len, Item.Int16Item.Length), True)
        len += Item.Int16Item.Length

        ret = True

Jump:
        Return ret

    End Function

#End Region

End Class
End Namespace

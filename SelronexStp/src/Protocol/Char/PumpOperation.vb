' Builds the one-parameter write for command "E" and parses the reply into the last operation
' performed. Start, stop and reset map to entries 0, 1 and 2 of Defined.PumpCommand.Values, which
' both the hex code properties and the write setters use. The reply value is turned back into text
' through Defined.PumpCommand.Strings.
Namespace Protocol.Char
''' <summary>
''' Pump operation.
''' </summary>
Public Class PumpOperation
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Parameter index.
    ''' </summary>
    Public Enum ParamIndex
        Cmd
    End Enum

    Private Const _LEN_READ As Integer = 2
    ''' <summary>
    ''' Write width used only by SetWriteParamCommand; the start, stop and reset setters use
    ''' Item.Int08Item.Length instead.
    ''' </summary>
    Private Const _LEN_W As Integer = 2

#End Region

#Region "Member"

    Private _Last As Item.Int08Item

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        InitializeCommand("E")
        InitializeReadParamNum(CInt(Base.ParamNum.None))
        InitializeWriteParamNum(CInt(Base.ParamNum._1))
        Call Clear()
    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' Code for 'Start': Hex
    ''' </summary>
    Public Shared ReadOnly Property StartCode() As String
        Get
            ' Formats the value as two uppercase hex digits, so 10 becomes "0A".
            Return Defined.PumpCommand.Values(0).ToString("X2")
        End Get
    End Property

    ''' <summary>
    ''' Code for 'Stop': Hex
    ''' </summary>
    Public Shared ReadOnly Property StopCode() As String
        Get
            Return Defined.PumpCommand.Values(1).ToString("X2")
        End Get
    End Property

    ''' <summary>
    ''' Code for 'Reset': Hex
    ''' </summary>
    Public Shared ReadOnly Property ResetCode() As String
        Get
            Return Defined.PumpCommand.Values(2).ToString("X2")
        End Get
    End Property

#Region "Read"

    ''' <summary>
    ''' Last operation.
    ''' </summary>
    Public ReadOnly Property Last() As Item.Int08Item
        Get
            Return _Last
        End Get
    End Property

#End Region

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Initialize.
    ''' </summary>
    Public Shadows Sub Initialize()
        ' Shadows the base Initialize, so _Last is replaced only when this is called on a
        ' PumpOperation reference.
        Call MyBase.Initialize()
        Call Clear()
    End Sub

    Private Sub Clear()
        _Last = New Item.Int08Item()
    End Sub

    ''' <summary>
    ''' Set W:Command.
    ''' </summary>
    ''' <param name="Value">Command.</param>
    Public Sub SetWriteParamCommand(ByVal Value As Defined.PumpCommandIndex)
        ' Passes the enum value itself; no lookup in Defined.PumpCommand.Values is made here.
        MyBase.SetWriteParam(ParamIndex.Cmd, Value, _
            _LEN_W)
    End Sub

    ''' <summary>
    ''' Set W:Command for 'Start'.
    ''' </summary>
    Public Sub SetWriteParamCommandStart()
        ' Values(0) is the same entry that StartCode formats, so the written code matches that
        ' property.
        MyBase.SetWriteParam(ParamIndex.Cmd, _
            Defined.PumpCommand.Values(0), _
            Item.Int08Item.Length)
    End Sub

    ''' <summary>
    ''' Set W:Command for 'Stop'.
    ''' </summary>
    Public Sub SetWriteParamCommandStop()
        MyBase.SetWriteParam(ParamIndex.Cmd, _
            Defined.PumpCommand.Values(1), _
            Item.Int08Item.Length)
    End Sub

    ''' <summary>
    ''' Set W:Command for 'Reset'.
    ''' </summary>
    Public Sub SetWriteParamCommandReset()
        MyBase.SetWriteParam(ParamIndex.Cmd, _
            Defined.PumpCommand.Values(2), _
            Item.Int08Item.Length)
    End Sub

    ''' <summary>
    ''' Set read command received.
    ''' </summary>
    ''' <param name="Value">Read command received.</param>
    ''' <param name="IsSetCommReceived">Is set communication receive value?</param>
    ''' <returns>Is setted?</returns>
    Public Overrides Function SetReadReceived( _
        ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

        ' Stored before validation, so rejected replies are recorded as well.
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
        ' Needs at least _LEN_READ characters after the prefix for the single 8-bit field.
        If Value.Length < len + _LEN_READ Then
            ret = False
            GoTo Jump
        End If

        If Value.StartsWith(StartWithReadCheck) = False Then
            ret = False
            GoTo Jump
        End If

        _CommData(0) = Value.Substring(len)

        With _Last
            .Set(Value.Substring(len, Item.Int08Item.Length), True)
            ' The signed reply value is used directly as the index into Strings, so it must fall
            ' inside that collection's range or the lookup throws before True is returned.
            .ConvertedText = Defined.PumpCommand.Strings _
                (.Signed)
        End With

        ret = True

Jump:
        Return ret

    End Function

#End Region

End Class
End Namespace

' Parses the reply to command "L" into one 8-bit item exposed as Image; no parameters are sent.
' SetReadReceived checks the reply, copies the text after the prefix to _CommData(0) and sets the
' item from the first field.
Namespace Protocol.Char
''' <summary>
''' LED output data.
''' </summary>
Public Class LedOutput
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Must be at least Item.Int08Item.Length so that the single field can be cut from the reply.
    ''' </summary>
    Private Const _LEN_READ As Integer = 2

#End Region

#Region "Member"

    Private _Img As Item.Int08Item

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        InitializeCommand("L")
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

    ''' <summary>
    ''' Setting.
    ''' </summary>
    Public ReadOnly Property Image() As Item.Int08Item
        Get
            Return _Img
        End Get
    End Property

#End Region

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Initialize.
    ''' </summary>
    Public Shadows Sub Initialize()
        ' Shadows the base method, so Clear runs only when this is called through a LedOutput
        ' reference.
        Call MyBase.Initialize()
        Call Clear()
    End Sub

    Private Sub Clear()
        ' Replaces the item, so a reference taken earlier from Image keeps its old value.
        _Img = New Item.Int08Item()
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
        ' A reply starting with NAK sets the base NAK flag and is rejected before the length
        ' check.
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

        ' The prefix test comes after the length test; both must pass before anything is parsed.
        If Value.StartsWith(StartWithReadCheck) = False Then
            ret = False
            GoTo Jump
        End If

        _CommData(0) = Value.Substring(len)

        _Img.Set(Value.Substring(len, Item.Int08Item.Length), True)
        len += Item.Int08Item.Length

        ret = True

Jump:
        Return ret

    End Function

#End Region

End Class
End Namespace

Namespace Protocol.Char
''' <summary>
''' Base of DSP Loader.
''' </summary>
Public Class BaseDspLoader
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Parameter index.
    ''' </summary>
    Public Enum ParamIndex
        ''' <summary>
        ''' Member order fixes the parameter slots: switch is slot 0, Size 1, Data 2.
        ''' </summary>
        switch
        Size
        Data
    End Enum

#End Region

#Region "Member"

    Private _SW As Item.Int08Item

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        ' Nothing is read back; the reply is only stored raw by SetReadReceived.
        InitializeReadParamNum(CInt(Protocol.Base.ParamNum.None))
        InitializeWriteParamNum(2)
        _SW = New Item.Int08Item()
    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Set S:Rewriting option.
    ''' </summary>
    ''' <param name="Index">ON/OFF.</param>
    Public Sub SetWriteParamSwitch(ByVal Index As String)
        ' The switch slot is one character wide. The write parameter is stored before
        ' Convert.ToByte runs, so non-decimal text or a value above 255 throws only after the slot
        ' is already set.
        MyBase.SetWriteParam(ParamIndex.switch, Index, _
            1)
        _SW.Set(Convert.ToByte(Index, 10))
    End Sub

    ''' <summary>
    ''' Set N:Size.
    ''' </summary>
    ''' <param name="Value">Size.</param>
    Public Sub SetWriteParamSize(ByVal Value As String)
        MyBase.SetWriteParam(ParamIndex.Size, Value, _
            Item.Int16Item.Length)
    End Sub

    ''' <summary>
    ''' Set N:Size.
    ''' </summary>
    ''' <param name="Value">Size.</param>
    Public Sub SetWriteParamSize(ByVal Value As Int16)
        ' Clamps the size: above 504 it is sent as 0, below 1 as 1, and 1 to 504 pass unchanged.
        ' For example 600 becomes 0 and -3 becomes 1.
        Select Case Value
            Case Is > 504
                Value = 0
            Case Is < 1
                Value = 1
        End Select
        MyBase.SetWriteParam(ParamIndex.Size, Value, _
            Item.Int16Item.Length)
    End Sub

    ''' <summary>
    ''' Set D:Hex data.
    ''' </summary>
    ''' <param name="Value">Hex data.</param>
    Public Sub SetWriteParamData(ByVal Value As String)
        MyBase.SetWriteParam(ParamIndex.Size, Value, _
            Value.Length)
    End Sub

    ''' <summary>
    ''' Set N:Size / D:Hex data.
    ''' </summary>
    ''' <param name="Value">Size / Hex data.</param>
    Public Overloads Sub SetWriteParamValue(ByVal Value As String)
        ' A switch value of 0 routes the text to the size slot; any other value routes it to the
        ' data path.
        If _SW.Int32 = 0 Then
            Call SetWriteParamSize(Value)
        Else
            Call SetWriteParamData(Value)
        End If
    End Sub

    ''' <summary>
    ''' Set read command received.
    ''' </summary>
    ''' <param name="Value">Read command received.</param>
    ''' <param name="IsSetCommReceived">Is set communication receive value?</param>
    ''' <returns>Is setted?</returns>
    Public Overrides Function SetReadReceived( _
        ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

        ' The reply is kept only on request, and the result is always True, so a NAK is not
        ' detected here.
        If IsSetCommReceived Then
            _CommRecv(0) = Value
        End If
        Return True

    End Function

#End Region

End Class
End Namespace

Namespace Protocol.Char
''' <summary>
''' Driver operation.
''' </summary>
Public Class DriverOperation
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Parameter index.
    ''' </summary>
    Public Enum ParamIndex
        Cmd
    End Enum

    Private Const _LEN_W As Integer = 2

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        ' Write-only command with one parameter; no reply fields are parsed.
        InitializeCommand("I")
        InitializeReadParamNum(CInt(Base.ParamNum.None))
        InitializeWriteParamNum(CInt(Base.ParamNum._1))
    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' Code for 'Start': Hex
    ''' </summary>
    Public Shared ReadOnly Property StartCode() As String
        Get
            ' The code strings come from the same table as PumpOperation. The bit values sent by
            ' the helpers below are separate from it.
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

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Initialize.
    ''' </summary>
    Public Shadows Sub Initialize()
        Call MyBase.Initialize()
    End Sub

    ''' <summary>
    ''' Set W: Operation.
    ''' </summary>
    ''' <param name="Value">Operation.</param>
    Public Overloads Sub SetWriteParamCommand(ByVal Value As Int32)
        ' The value is passed on without a range check, at Int08Item width.
        MyBase.SetWriteParam(ParamIndex.Cmd, Value, _
            Item.Int08Item.Length)
    End Sub

    ''' <summary>
    ''' Set W: Operation for 'Start'.
    ''' </summary>
    ''' <param name="WithInhibit">With inhibit?</param>
    Public Overloads Sub SetWriteParamCommandStart(ByVal WithInhibit As Boolean)
        ' Start is 1 and inhibit adds 8. These are separate bits, so with inhibit the code is 9;
        ' stop becomes 10 and reset becomes 12.
        Dim value1 As Integer = 1
        Dim value2 As Integer = 8
        If WithInhibit Then
            value1 += CInt(value2)
        End If
        MyBase.SetWriteParam(ParamIndex.Cmd, value1, _
            Item.Int08Item.Length)
    End Sub

    ''' <summary>
    ''' Set W: Operation for 'Stop'.
    ''' </summary>
    ''' <param name="WithInhibit">With inhibit?</param>
    Public Overloads Sub SetWriteParamCommandStop(ByVal WithInhibit As Boolean)
        Dim value1 As Integer = 2
        Dim value2 As Integer = 8
        If WithInhibit Then
            value1 += CInt(value2)
        End If
        MyBase.SetWriteParam(ParamIndex.Cmd, value1, _
            Item.Int08Item.Length)
    End Sub

    ''' <summary>
    ''' Set W: Operation for 'Reset'.
    ''' </summary>
    ''' <param name="WithInhibit">With inhibit?</param>
    Public Overloads Sub SetWriteParamCommandReset(ByVal WithInhibit As Boolean)
        Dim value1 As Integer = 4
        Dim value2 As Integer = 8
        If WithInhibit Then
            value1 += CInt(value2)
        End If
        MyBase.SetWriteParam(ParamIndex.Cmd, value1, _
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

        ' Always reports failure, and the reply is not stored even when IsSetCommReceived is True.
        Return False

    End Function

#End Region

End Class
End Namespace

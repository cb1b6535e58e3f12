' Parses the reply to the "f" command into four one-byte option items, each given display text by
' a decoder from Defined. The operation port item uses Defined.OpPort, while the other three
' options share Defined.EnableActive with the same second argument. The constructor registers no
' parameters and builds empty items through Clear, which Initialize repeats after the base reset.
' SetReadReceived fills the items in field order once the reply passes its checks.
Imports Selronex.Stp.Item

Namespace Protocol.Char

Public Class UserSettings
    Inherits Base.Frame
    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _LEN_READ As Integer = 8

    Private _OpPort As Int08Item
    Private _TmsOpt As Int08Item
    Private _InhiOpt As Int08Item
    Private _VentOpt As Int08Item
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("f")
        InitializeReadParamNum(0)
        InitializeWriteParamNum(0)
        Me.Clear()
    End Sub
#End Region

    ' ========================================================================================================================================
#Region "Properties"
    ' ========================================================================================================================================
    Public Shared ReadOnly Property ReadLength() As Integer
        Get
            Return _LEN_READ
        End Get
    End Property

    Public ReadOnly Property OperationPort() As Int08Item
        Get
            Return _OpPort
        End Get
    End Property

    Public ReadOnly Property TmsOption() As Int08Item
        Get
            Return _TmsOpt
        End Get
    End Property

    Public ReadOnly Property InhibitOption() As Int08Item
        Get
            Return _InhiOpt
        End Get
    End Property

    Public ReadOnly Property VentOption() As Int08Item
        Get
            Return _VentOpt
        End Get
    End Property

#End Region

    ' ========================================================================================================================================
#Region "Methods"
    ' ========================================================================================================================================
    Public Overrides Sub Initialize()
        MyBase.Initialize()
        Me.Clear()
    End Sub

    ''' <summary>
    ''' Fresh instances replace the previous items, so references taken earlier through the
    ''' properties go stale.
    ''' </summary>
    Private Sub Clear()
        _OpPort = New Int08Item
        _TmsOpt = New Int08Item
        _InhiOpt = New Int08Item
        _VentOpt = New Int08Item
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        ' When requested, the raw reply is recorded before any check. NAK is tested ahead of
        ' length, so a short refusal still sets _IsNakRes.
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        If (String.IsNullOrEmpty(Value)) Then Return False
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            _IsNakRes = True
            Return False
        End If

        Dim Pos As Integer = Me.WriteCommand.Length
        If (Value.Length < Pos + _LEN_READ) Then Return False
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        ' Stores the whole payload after the prefix, so characters beyond the four option fields
        ' are kept here but not parsed.
        _CommData(0) = Value.Substring(Pos)
        ' Each field is set first and then decoded from its Hex text, so ConvertedText always
        ' matches the value just read. Pos advances after the With block.
        With _OpPort : .Set(Value.Substring(Pos, Int08Item.Length)) : .ConvertedText = Defined.OpPort.Decode(.Hex) : End With : Pos += Int08Item.Length
        With _TmsOpt : .Set(Value.Substring(Pos, Int08Item.Length)) : .ConvertedText = Defined.EnableActive.Decode(.Hex, 0) : End With : Pos += Int08Item.Length
        With _InhiOpt : .Set(Value.Substring(Pos, Int08Item.Length)) : .ConvertedText = Defined.EnableActive.Decode(.Hex, 0) : End With : Pos += Int08Item.Length
        With _VentOpt : .Set(Value.Substring(Pos, Int08Item.Length)) : .ConvertedText = Defined.EnableActive.Decode(.Hex, 0) : End With : Pos += Int08Item.Length
        Return True
    End Function
#End Region

End Class

End Namespace

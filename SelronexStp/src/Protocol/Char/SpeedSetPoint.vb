' Handles the "h" command in both directions: writing places one numeric set point in write slot
' 0, and reading parses a single 16-bit set point from the reply. The constructor reserves one
' write slot and builds an empty item, which Initialize rebuilds after the base reset.
' SetReadReceived rejects empty, NAK, short or wrongly prefixed replies before taking the value
' from just after the echoed prefix.
Imports Selronex.Stp.Item

Namespace Protocol.Char

Public Class SpeedSetPoint
    Inherits Base.Frame
    ' ========================================================================================================================================
#Region "Enums"
    ' ========================================================================================================================================
    Public Enum ParamIndex
        SetPoint
    End Enum
#End Region

    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _LEN_READ As Integer = 4

    Private _Set As Int16Item
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("h")
        InitializeReadParamNum(0)
        InitializeWriteParamNum(1)
        Me.Clear()
    End Sub
#End Region

    ' ========================================================================================================================================
#Region "Properties"
    ' ========================================================================================================================================
    Public ReadOnly Property ReadLength() As Integer
        Get
            Return _LEN_READ
        End Get
    End Property

    Public ReadOnly Property SetPoint() As Int16Item
        Get
            Return _Set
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

    Private Sub Clear()
        _Set = New Int16Item
    End Sub

    ''' <summary>
    ''' Takes an Integer rather than a string, so this call uses the numeric form of SetWriteParam,
    ''' with a width of Int16Item.Length.
    ''' </summary>
    Public Sub SetWriteParamSetPoint(ByVal Value As Integer)
        SetWriteParam(ParamIndex.SetPoint, Value, Int16Item.Length)
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        If (String.IsNullOrEmpty(Value)) Then Return False
        ' NAK is tested before the length check, so even a short refusal sets _IsNakRes. On False
        ' the item keeps its last value.
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            _IsNakRes = True
            Return False
        End If

        Dim Pos As Integer = Me.WriteCommand.Length
        If (Value.Length < Pos + _LEN_READ) Then Return False
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        ' Keeps the whole payload after the prefix, including anything past the one field read
        ' here.
        _CommData(0) = Value.Substring(Pos)
        _Set.Set(Value.Substring(Pos, Int16Item.Length)) : Pos += Int16Item.Length
        Return True
    End Function
#End Region

End Class

End Namespace

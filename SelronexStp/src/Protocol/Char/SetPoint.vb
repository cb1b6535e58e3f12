' Parses the reply to the "d" command into two 16-bit items read one after the other, exposed as
' Speed and Tms. The constructor registers no read or write parameters and builds empty items;
' Initialize rebuilds them after the base reset. SetReadReceived drops replies that are empty,
' NAK, too short or wrongly prefixed, then cuts both fields from the payload in order.
Imports Selronex.Stp.Item

Namespace Protocol.Char

Public Class SetPoint
    Inherits Base.Frame
    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _LEN_READ As Integer = 8

    Private _Spd As Int16Item
    Private _Tms As Int16Item
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("d")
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

    Public ReadOnly Property Speed() As Int16Item
        Get
            Return _Spd
        End Get
    End Property

    Public ReadOnly Property Tms() As Int16Item
        Get
            Return _Tms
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
    ''' New instances replace the old ones, so items fetched earlier through Speed or Tms are no
    ''' longer updated.
    ''' </summary>
    Private Sub Clear()
        _Spd = New Int16Item
        _Tms = New Int16Item
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        If (String.IsNullOrEmpty(Value)) Then Return False
        ' NAK is checked first so a short refusal still sets _IsNakRes. Every False return keeps
        ' the previous items.
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            _IsNakRes = True
            Return False
        End If

        Dim Pos As Integer = Me.WriteCommand.Length
        If (Value.Length < Pos + _LEN_READ) Then Return False
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        _CommData(0) = Value.Substring(Pos)
        ' Speed takes the first Int16Item.Length characters after the echoed prefix and Tms the
        ' next ones. Anything beyond them stays only in _CommData(0).
        _Spd.Set(Value.Substring(Pos, Int16Item.Length)) : Pos += Int16Item.Length
        _Tms.Set(Value.Substring(Pos, Int16Item.Length)) : Pos += Int16Item.Length
        Return True
    End Function
#End Region

End Class

End Namespace

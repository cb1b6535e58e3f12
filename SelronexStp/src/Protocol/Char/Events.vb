' Parses the reply to the "g" command into a one-byte count item and a fixed array of ten event
' message items, each given text through Defined.Failure.Decode. The constructor sizes the array
' before Clear fills it, and Initialize clears again after the base reset. SetReadReceived rejects
' empty, NAK, short or wrongly prefixed replies, and otherwise reads the count followed by all ten
' slots.
Imports Selronex.Stp.Item

Namespace Protocol.Char

Public Class Events
    Inherits Base.Frame
    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _NUM_MSG As Integer = 10
    ''' <summary>
    ''' Payload width required after the prefix: one count item plus _NUM_MSG message items, all
    ''' Int08Item.Length wide. It must change whenever _NUM_MSG does.
    ''' </summary>
    Private Const _LEN_READ As Integer = 22

    Private _Num As Int08Item
    Private _Msg() As Int08Item
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("g")
        InitializeReadParamNum(0)
        InitializeWriteParamNum(0)
        ' Array.Resize on the unset array creates a ten-element array. It must run before Clear,
        ' whose loop bounds come from _Msg.Length.
        Array.Resize(_Msg, _NUM_MSG)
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

    Public ReadOnly Property Num() As Int08Item
        Get
            Return _Num
        End Get
    End Property

    Public ReadOnly Property Message() As Int08Item()
        Get
            Return _Msg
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
        _Num = New Int08Item
        For i As Integer = 0 To _Msg.Length - 1 : _Msg(i) = New Int08Item() : Next
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        ' A False return leaves the count and messages from the previous accepted reply in place.
        If (String.IsNullOrEmpty(Value)) Then Return False
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            _IsNakRes = True
            Return False
        End If

        Dim Pos As Integer = Me.WriteCommand.Length
        If (Value.Length < Pos + _LEN_READ) Then Return False
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        _CommData(0) = Value.Substring(Pos)
        _Num.Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        ' All ten slots are read and decoded whatever value _Num holds, so slots beyond the
        ' reported count still get whatever the payload contains there.
        For i As Integer = 0 To _Msg.Length - 1
            With _Msg(i) : .Set(Value.Substring(Pos, Int08Item.Length)) : .ConvertedText = Defined.Failure.Decode(.Int32, 20) : End With : Pos += Int08Item.Length
        Next
        Return True
    End Function
#End Region

End Class

End Namespace

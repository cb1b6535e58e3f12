' Parses the reply to the "c" command into two ten-character serial-number strings and three
' counter values, each exposed as a read-only item. The constructor registers the command with no
' read or write parameters, then builds empty items through Clear, which Initialize repeats after
' the base reset. SetReadReceived drops empty and NAK replies, checks the length and prefix, then
' moves a cursor across the payload in a fixed order.
Imports Selronex.Stp.Item

Namespace Protocol.Char

Public Class Counter
    Inherits Base.Frame
    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _LEN_SN As Integer = 10
    ''' <summary>
    ''' Payload width required after the command prefix. It is a fixed constant, so it must stay
    ''' equal to two serial widths plus three Int32Item widths if either width changes.
    ''' </summary>
    Private Const _LEN_READ As Integer = 44

    Private _SnCtrl As StringsItem
    Private _SnPump As StringsItem
    Private _CntPump As Min32Item
    Private _CntCtrl As Min32Item
    Private _CntStart As Int32Item
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("c")
        InitializeReadParamNum(0)
        InitializeWriteParamNum(0)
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

    Public ReadOnly Property CtrlSerialNumber() As StringsItem
        Get
            Return _SnCtrl
        End Get
    End Property

    Public ReadOnly Property PumpSerialNumber() As StringsItem
        Get
            Return _SnPump
        End Get
    End Property

    Public ReadOnly Property PumpRunning() As Min32Item
        Get
            Return _CntPump
        End Get
    End Property

    Public ReadOnly Property CtrlRunning() As Min32Item
        Get
            Return _CntCtrl
        End Get
    End Property

    Public ReadOnly Property StartCount() As Int32Item
        Get
            Return _CntStart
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
    ''' Replaces every item with a new instance instead of resetting it. Any item a caller got
    ''' through a property before Initialize keeps its old value, and later reads no longer update
    ''' it.
    ''' </summary>
    Private Sub Clear()
        _SnCtrl = New StringsItem(_LEN_SN, " "c)
        _SnPump = New StringsItem(_LEN_SN, " "c)
        _CntPump = New Min32Item()
        _CntCtrl = New Min32Item()
        _CntStart = New Int32Item()
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        ' The raw reply is stored before any validation, so empty or NAK replies are also recorded
        ' when the caller asks for it.
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        If (String.IsNullOrEmpty(Value)) Then Return False
        ' NAK is tested before the length check, so a short refusal still sets _IsNakRes. On any
        ' False return the items keep their previous values.
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            _IsNakRes = True
            Return False
        End If

        ' The reply echoes the command prefix, so parsing starts right after it. With a
        ' one-character prefix, for example, the controller serial is characters 1-10 and the pump
        ' serial is 11-20.
        Dim Pos As Integer = Me.WriteCommand.Length
        If (Value.Length < Pos + _LEN_READ) Then Return False
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        _CommData(0) = Value.Substring(Pos)
        _SnCtrl.Set(Value.Substring(Pos, _LEN_SN)) : Pos += _LEN_SN
        _SnPump.Set(Value.Substring(Pos, _LEN_SN)) : Pos += _LEN_SN
        ' Both running counters and the start count are each cut at Int32Item.Length characters,
        ' whatever item type holds them.
        _CntPump.Set(Value.Substring(Pos, Int32Item.Length)) : Pos += Int32Item.Length
        _CntCtrl.Set(Value.Substring(Pos, Int32Item.Length)) : Pos += Int32Item.Length
        _CntStart.Set(Value.Substring(Pos, Int32Item.Length)) : Pos += Int32Item.Length
        Return True
    End Function
#End Region

End Class

End Namespace

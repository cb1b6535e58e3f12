' Extends ModFonct for the "m" command, whose reply adds a 16-bit warning word between the
' operating mode and the message list. SetReadReceived fills the inherited mode, count and code
' items and the warning item. It then derives the list of set warning bits and calls the inherited
' DistributeMessageCode. WarningBitFlags is recomputed from the warning item on every access.
' WarningBitCodes is a snapshot taken at parse time and stays Nothing until a reply is accepted.
Imports Selronex.Stp.Item

Namespace Protocol.Char

Public Class ModFonctWithWarning
    Inherits ModFonct
    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _LEN_READ_MIN As Integer = 72

    Private _WarnCode As Int16Item
    Private _WarnBits() As Integer
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("m")
        InitializeReadParamNum(0)
        InitializeWriteParamNum(0)
        Me.Clear()
    End Sub
#End Region

    ' ========================================================================================================================================
#Region "Properties"
    ' ========================================================================================================================================
    Public ReadOnly Property MinimumReadLength() As Integer
        Get
            Return _LEN_READ_MIN
        End Get
    End Property

    Public ReadOnly Property WarningCode() As Int16Item
        Get
            Return _WarnCode
        End Get
    End Property

    Public ReadOnly Property WarningBitNum() As Integer
        Get
            Return _WarnBits.Length
        End Get
    End Property

    Public ReadOnly Property WarningBitCodes() As Integer()
        Get
            Return _WarnBits
        End Get
    End Property

    Public ReadOnly Property WarningBitFlags() As Boolean()
        Get
            Return GetWarningBitFlags(_WarnCode.Int32)
        End Get
    End Property
#End Region

    ' ========================================================================================================================================
#Region "Methods"
    ' ========================================================================================================================================
    Public Overloads Sub Initialize()
        MyBase.Initialize()
        Me.Clear()
    End Sub

    Private Overloads Sub Clear()
        _WarnCode = New Int16Item
        ' Until the next accepted reply, WarningBitCodes returns Nothing and WarningBitNum cannot
        ' be read, so both are usable only after a successful parse.
        _WarnBits = Nothing
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        If (String.IsNullOrEmpty(Value)) Then Return False
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            _IsNakRes = True
            Return False
        End If

        Dim Pos As Integer = Me.WriteCommand.Length
        If (Value.Length < Pos + _LEN_READ_MIN) Then Return False
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        _CommData(0) = Value.Substring(Pos)
        With _OpMode : .Set(Value.Substring(Pos, Int08Item.Length)) : .ConvertedText = Defined.PumpOpMode.Decode(.Hex, False) : End With : Pos += Int08Item.Length
        _WarnCode.Set(Value.Substring(Pos, Int16Item.Length)) : Pos += Int16Item.Length
        _MsgNum.Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        ' The loop count comes from the received count, not from the length check. A reply shorter
        ' than its stated message count makes Substring throw ArgumentOutOfRangeException instead
        ' of returning False.
        For i As Integer = 0 To _MsgNum.Unsigned - 1
            _MsgCode(i).Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        Next
        SetWarningBitCodes(_WarnCode.Int32)
        DistributeMessageCode()
        Return True
    End Function

    ''' <summary>
    ''' Collects the positions of set bits in the low 16 bits only; for example, &amp;H0005 gives
    ''' {0, 2}.
    ''' </summary>
    Private Sub SetWarningBitCodes(ByVal Value As Integer)
        Dim li As New List(Of Integer)
        For i As Integer = 0 To 16 - 1
            If (((Value >> i) And &H1) = &H1) Then li.Add(i)
        Next
        _WarnBits = li.ToArray
    End Sub

    ''' <summary>
    ''' Returns sixteen flags indexed by bit position, so &amp;H0005 gives True at indexes 0 and 2
    ''' and False everywhere else.
    ''' </summary>
    Private Function GetWarningBitFlags(ByVal Value As Integer) As Boolean()
        Dim li As New List(Of Boolean)
        For i As Integer = 0 To 16 - 1
            li.Add(((Value >> i) And &H1) = &H1)
        Next
        Return li.ToArray
    End Function
#End Region

End Class

End Namespace

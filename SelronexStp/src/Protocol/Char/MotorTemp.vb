Imports Selronex.Stp.Item

Namespace Protocol.Char

''' <summary>
''' Parses the e reply: one Int16Item temperature value.
''' </summary>
Public Class MotorTemp
    Inherits Base.Frame
    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _LEN_READ As Integer = 4

    ''' <summary>
    ''' Clear swaps in a new object, so a reference taken from Value earlier does not see later
    ''' replies.
    ''' </summary>
    Private _Value As Int16Item
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        ' The command letter set here fixes where parsing starts, since the reply data follows the
        ' echoed WriteCommand. Clear runs last so Value is never Nothing.
        MyBase.InitializeCommand("e")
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
            ' Shared, so the 4 expected data characters can be read without an instance.
            Return _LEN_READ
        End Get
    End Property

    Public ReadOnly Property Value() As Int16Item
        Get
            Return _Value
        End Get
    End Property
#End Region

    ' ========================================================================================================================================
#Region "Methods"
    ' ========================================================================================================================================
    Public Overrides Sub Initialize()
        ' The base reset runs before the value is replaced with an empty item.
        MyBase.Initialize()
        Me.Clear()
    End Sub

    Private Sub Clear()
        _Value = New Int16Item
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        ' The raw reply is kept even if the checks below reject it.
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        If (String.IsNullOrEmpty(Value)) Then Return False
        ' A NAK leaves the value from the last good reply in place.
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            ' This method sets the flag but never clears it, so it stays True after a later good
            ' reply.
            _IsNakRes = True
            Return False
        End If

        ' If WriteCommand had 1 character, the reply must be at least 5 long and the value is read
        ' from index 1.
        Dim Pos As Integer = Me.WriteCommand.Length
        ' Checked before Substring, so a short reply returns False rather than throwing.
        If (Value.Length < Pos + _LEN_READ) Then Return False
        ' A prefix mismatch returns False and leaves both the value and the NAK flag as they were.
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        ' The whole tail after the command is stored, not only the parsed characters.
        _CommData(0) = Value.Substring(Pos)
        _Value.Set(Value.Substring(Pos, Int16Item.Length)) : Pos += Int16Item.Length
        ' True means the value now holds this reply's reading.
        Return True
    End Function
#End Region

End Class

End Namespace

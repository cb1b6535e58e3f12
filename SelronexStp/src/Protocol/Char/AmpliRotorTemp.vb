Imports Selronex.Stp.Item

Namespace Protocol.Char

''' <summary>
''' Parses the j reply: amplifier temperature followed by rotor temperature.
''' </summary>
Public Class AmpliRotorTemp
    Inherits Base.Frame
    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _LEN_READ As Integer = 8

    ''' <summary>
    ''' Clear replaces this object with a new one rather than resetting it, so a reference taken
    ''' from AmplifierTemp before Initialize keeps the old reading.
    ''' </summary>
    Private _AmplifierTemp As Int16Item
    Private _RotorTemp As Int16Item
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        ' The command letter set here becomes the WriteCommand whose length decides where the data
        ' starts in a reply. No read or write parameters are reserved, and Clear runs last so both
        ' properties are never Nothing after construction.
        MyBase.InitializeCommand("j")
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
            ' Shared, so a caller can know the 8 data characters expected after the command
            ' without creating a frame.
            Return _LEN_READ
        End Get
    End Property

    Public ReadOnly Property AmplifierTemp() As Int16Item
        Get
            Return _AmplifierTemp
        End Get
    End Property

    Public ReadOnly Property RotorTemp() As Int16Item
        Get
            Return _RotorTemp
        End Get
    End Property
#End Region

    ' ========================================================================================================================================
#Region "Methods"
    ' ========================================================================================================================================
    Public Overloads Sub Initialize()
        ' The base state is reset first, then both readings are replaced with empty items.
        MyBase.Initialize()
        Me.Clear()
    End Sub

    Private Sub Clear()
        _AmplifierTemp = New Int16Item
        _RotorTemp = New Int16Item
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        ' The raw reply is stored first, so it is kept on failure.
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        If (String.IsNullOrEmpty(Value)) Then Return False
        ' NAK sets the flag and returns False; the earlier values remain.
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            ' This method only sets the flag and never clears it, so a later good reply leaves it
            ' True.
            _IsNakRes = True
            Return False
        End If

        ' Data starts right after the echoed command; if WriteCommand had 2 characters, the reply
        ' must be at least 10 long and the amplifier value starts at index 2.
        Dim Pos As Integer = Me.WriteCommand.Length
        ' Guards the substrings below against a short reply.
        If (Value.Length < Pos + _LEN_READ) Then Return False
        ' A reply with the wrong prefix returns False without touching the readings or the NAK
        ' flag.
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        ' Everything after the command is kept, including any characters past the two readings.
        _CommData(0) = Value.Substring(Pos)
        ' The amplifier value comes first in the reply; swapping these lines would swap the two
        ' readings.
        _AmplifierTemp.Set(Value.Substring(Pos, Int16Item.Length)) : Pos += Int16Item.Length
        _RotorTemp.Set(Value.Substring(Pos, Int16Item.Length)) : Pos += Int16Item.Length
        ' True is returned only after both readings have been set from this reply.
        Return True
    End Function
#End Region

End Class

End Namespace

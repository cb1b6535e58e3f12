' Sends the "n" command with one one-byte selection parameter and treats every reply as a success.
Imports Selronex.Stp.Item

Namespace Protocol.Char

Public Class SaveP049DspConfigEEPROM
	Inherits Base.Frame
	' ========================================================================================================================================
#Region "Constructors"
	' ========================================================================================================================================
	Public Sub New()
		MyBase.InitializeCommand("n")
		InitializeReadParamNum(0)
		InitializeWriteParamNum(1)
	End Sub
#End Region

	' ========================================================================================================================================
#Region "Methods"
	' ========================================================================================================================================
	Public Sub SetWriteParamSelect(ByVal Value As String)
		' Fills write slot 0, the only one reserved, with Value at a width of Int08Item.Length.
		SetWriteParam(0, Value, Int08Item.Length, False)
	End Sub

	''' <summary>
	''' Parses nothing and never sets _IsNakRes, so empty or NAK replies also return True. The raw
	''' reply is stored only when requested.
	''' </summary>
	Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
		If (IsSetCommReceived) Then _CommRecv(0) = Value
		Return True
	End Function
#End Region

End Class

End Namespace

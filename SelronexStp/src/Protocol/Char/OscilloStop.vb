' Sends the parameterless "O2" command; SetReadReceived keeps the raw reply only on request and
' returns True for any reply.
Imports Selronex.Stp.Common
Imports Selronex.Stp.Item.Amb

Namespace Protocol.Char

	Public Class OscilloStop
		Inherits Protocol.Base.Frame

#Region "Constructor"

		Public Sub New()

			MyBase.InitializeCommand("O2")
			MyBase.InitializeReadParamNum(0)
			MyBase.InitializeWriteParamNum(0)

		End Sub

#End Region

#Region "SetReadReceived"

		''' <Summary>Set Message Received</Summary>
		Public Overrides Function SetReadReceived(ByVal Value As String _
													, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

			If (IsSetCommReceived) Then _CommRecv(0) = Value

			Return True

		End Function

#End Region

	End Class
End Namespace

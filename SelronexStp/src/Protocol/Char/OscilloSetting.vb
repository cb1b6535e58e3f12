' Builds the "O0" frame, which sends six oscilloscope settings, one write slot per ParamIndex
' member, each staged as text supplied by the caller. Its reply is not parsed: SetReadReceived
' only keeps the raw text on request and reports success.
Imports Selronex.Stp.Common
Imports Selronex.Stp.Item.Amb

Namespace Protocol.Char

	Public Class OscilloSetting
		Inherits Protocol.Base.Frame

#Region "Enum"

		Private Enum ChIndex
			Ch0 = 0
			Ch1 = 1
			Ch2 = 2
			Ch3 = 3
			Ch4 = 4
			Ch5 = 5
		End Enum

		Private Enum ParamIndex
			Tr_Polality       '0
			Tr_ChID           '1
			Scope_Ch          '2
			Tr_Pos            '3
			Tr_Hysterisis     '4
			Smpl_Multiple     '5
		End Enum

#End Region

#Region "Fields"

		Private _Tr_Polality As Item.Int08Item
		Private _Tr_Ch_ID As Item.Int08Item
		Private _Scope_Ch() As Item.Int08Item
		Private _Tr_Pos As Item.Int16Item
		Private _Tr_Hysterisis As Item.Int16Item
		Private _Smpl_Multiple As Item.Int16Item

#End Region

#Region "Constructor"

		Public Sub New()

			MyBase.InitializeCommand("O0")
			MyBase.InitializeReadParamNum(0)
			' Six write slots, numbered by ParamIndex from Tr_Polality (0) to Smpl_Multiple (5).
			MyBase.InitializeWriteParamNum(6)

			''--------------------------------------------------
			'Initialize

			_Tr_Polality = New Item.Int08Item(1)
			_Tr_Ch_ID = New Item.Int08Item(1)

			System.Array.Resize(_Scope_Ch, 6)
			For i As Integer = 0 To (_Scope_Ch.Length - 1)
				_Scope_Ch(i) = New Item.Int08Item(1)
			Next i

			_Tr_Pos = New Item.Int16Item(1)
			_Tr_Hysterisis = New Item.Int16Item(1)
			_Smpl_Multiple = New Item.Int16Item(1)

		End Sub

#End Region

#Region "Method"

		''' <summary>
		''' Each setter passes the string's own length as the field width, rather than the fixed
		''' Int16Item.Length that the DSP config writers use.
		''' </summary>
		Public Sub SetWriteParamTr_Polality(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.Tr_Polality, Value, Value.Length, False)
		End Sub

		Public Sub SetWriteParamTr_Ch_ID(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.Tr_ChID, Value, Value.Length, False)
		End Sub

		Public Sub SetWriteParamScope_Ch(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.Scope_Ch, Value, Value.Length, False)
		End Sub

		Public Sub SetWriteParamTr_Pos(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.Tr_Pos, Value, Value.Length, False)
		End Sub

		Public Sub SetWriteParamTr_Hysterisis(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.Tr_Hysterisis, Value, Value.Length, False)
		End Sub

		Public Sub SetWriteParamSmpl_Multiples(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.Smpl_Multiple, Value, Value.Length, False)
		End Sub

#End Region

#Region "SetReadReceived"

		''' <Summary>Set Message Received</Summary>
		Public Overrides Function SetReadReceived(ByVal Value As String _
													, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

			' Returns True for any reply, including an empty one or a NAK, and never sets
			' _IsNakRes.
			If (IsSetCommReceived) Then _CommRecv(0) = Value

			Return True

		End Function

#End Region

	End Class
End Namespace

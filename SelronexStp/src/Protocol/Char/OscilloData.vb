' Parses the "O1" oscilloscope reply: a header of trigger settings, six scope channel selections
' and a channel count, then sample text whose layout depends on that count. SetReadReceived slices
' the header into typed items and joins the sample blocks into OscData. Ch_Count exposes the count
' that chose the layout. Clear recreates every item and empties OscData, and it runs from both the
' constructor and Initialize.
Imports Selronex.Stp.Common
Imports Selronex.Stp.Item.Amb

Namespace Protocol.Char

	Public Class OscilloData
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

		''' <Summary>Read Message Length</Summary>
		Private Const _LEN_READ As Integer = 3102

		Private Const _LAST_PACKETNO As String = "012"
		Private Const _LEN_OSCDATA As Integer = 512
		Private Const _LEN_RESERVE As Integer = 512

		Private Const _LEN_OSCDATA_MIN As Integer = 45

#End Region

#Region "Fields"

		''' <summary>
		''' Joined sample text. Only Clear resets it, so a reply whose channel count falls outside 1
		''' to 6 leaves the previous text here.
		''' </summary>
		Private _OscData As String
		Private _Tr_Polality As Item.Int08Item
		Private _Tr_Ch_ID As Item.Int08Item
		Private _Scope_Ch() As Item.Int08Item
		Private _Tr_Pos As Item.Int16Item
		Private _Tr_Hysterisis As Item.Int16Item
		Private _Smpl_Multiple As Item.Int16Item
		Private _Ch_Count As Item.Int08Item

#End Region

#Region "Constructor"

		Public Sub New()

			MyBase.InitializeCommand("O1")
			MyBase.InitializeReadParamNum(0)
			MyBase.InitializeWriteParamNum(0)

			''--------------------------------------------------
			'Initialize
			Me.Clear()

		End Sub

#End Region

#Region "Properties"

		Public Shared ReadOnly Property ReadLength As Integer
			Get
				Return _LEN_READ
			End Get
		End Property

		Public ReadOnly Property OscData As String
			Get
				Return _OscData
			End Get
		End Property

		Public ReadOnly Property Ch_Count As Item.Int08Item
			Get
				Return _Ch_Count
			End Get
		End Property

#End Region

#Region "Initialize"

		''' <Summary>Initialize</Summary>
		Public Overloads Sub Initialize()

			MyBase.Initialize()
			Me.Clear()

		End Sub

		''' <Summary>Clear</Summary>
		Private Sub Clear()

			_Tr_Polality = New Item.Int08Item(1)
			_Tr_Ch_ID = New Item.Int08Item(1)

			System.Array.Resize(_Scope_Ch, 6)
			For i As Integer = 0 To (_Scope_Ch.Length - 1)
				_Scope_Ch(i) = New Item.Int08Item(1)
			Next i

			_Tr_Pos = New Item.Int16Item(1)
			_Tr_Hysterisis = New Item.Int16Item(1)
			_Smpl_Multiple = New Item.Int16Item(1)

			_Ch_Count = New Item.Int08Item(1)

			_OscData = String.Empty

		End Sub

		''' <Summary>Set Message Received</Summary>
		Public Overrides Function SetReadReceived(ByVal Value As String _
													, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

			' As in the other frames, the raw text is stored on request. An empty, NAK, short
			' (under 3102 characters after the echo) or wrongly started reply returns False before
			' any field changes.
			If (IsSetCommReceived) Then _CommRecv(0) = Value
			If (String.IsNullOrEmpty(Value)) Then Return False

			If (Value.StartsWith(Protocol.Base.CharCode.Nak)) Then
				Me._IsNakRes = True
				Return False
			End If

			Dim lenWrtCmd As Integer = WriteCommand.Length
			If (Value.Length < (lenWrtCmd + _LEN_READ)) Then Return False
			If (Not Value.StartsWith(StartWithReadCheck)) Then Return False

			_CommData(0) = Value.Substring(lenWrtCmd)

			' Header fields follow in a fixed order: two Int08 trigger fields, six Int08 scope
			' channels, three Int16 trigger and sampling values, then the Int08 channel count.
			Dim pos As Integer = lenWrtCmd
			_Tr_Polality.Set(Value.Substring(pos, Item.Int08Item.Length), True) : pos += Item.Int08Item.Length
			_Tr_Ch_ID.Set(Value.Substring(pos, Item.Int08Item.Length), True) : pos += Item.Int08Item.Length
			For i As Integer = 0 To (_Scope_Ch.Length - 1)
				_Scope_Ch(i).Set(Value.Substring(pos, Item.Int08Item.Length), True) : pos += Item.Int08Item.Length
			Next i
			_Tr_Pos.Set(Value.Substring(pos, Item.Int16Item.Length), True) : pos += Item.Int16Item.Length
			_Tr_Hysterisis.Set(Value.Substring(pos, Item.Int16Item.Length), True) : pos += Item.Int16Item.Length
			_Smpl_Multiple.Set(Value.Substring(pos, Item.Int16Item.Length), True) : pos += Item.Int16Item.Length
			_Ch_Count.Set(Value.Substring(pos, Item.Int08Item.Length), True) : pos += Item.Int08Item.Length

			' Each case takes blocks of text starting just past the header. A count of 0 or above
			' 6 matches no case and the method still returns True.
			Select Case _Ch_Count.Int32
				Case 1
					' One channel: a single 2048-character block.
					_OscData = Value.Substring(pos, (512 * 4)) : pos += (512 * 4)
				Case 2
					_OscData = Value.Substring(pos, (256 * 4)) : pos += (256 * 4)
					' Two channels: two 1024-character blocks with 512 characters skipped between
					' them, giving 2048 characters in OscData.
					pos += 512
					_OscData += Value.Substring(pos, (256 * 4)) : pos += (256 * 4)
				' Three channels: three contiguous 1024-character blocks, 3072 characters in all.
				Case 3
					_OscData = Value.Substring(pos, (256 * 4)) : pos += (256 * 4)
					_OscData += Value.Substring(pos, (256 * 4)) : pos += (256 * 4)
					_OscData += Value.Substring(pos, (256 * 4)) : pos += (256 * 4)
				' Four to six channels all read six 512-character blocks, 3072 characters,
				' whatever the exact count.
				Case 4 To 6
					_OscData = Value.Substring(pos, (128 * 4)) : pos += (128 * 4)
					_OscData += Value.Substring(pos, (128 * 4)) : pos += (128 * 4)
					_OscData += Value.Substring(pos, (128 * 4)) : pos += (128 * 4)
					_OscData += Value.Substring(pos, (128 * 4)) : pos += (128 * 4)
					_OscData += Value.Substring(pos, (128 * 4)) : pos += (128 * 4)
					_OscData += Value.Substring(pos, (128 * 4)) : pos += (128 * 4)
			End Select

			Return True

		End Function

#End Region

	End Class
End Namespace

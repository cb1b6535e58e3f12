' Decodes the "P" frame, which has no write slots, into four radial gains, a Z gain, axial and
' radial current offsets and a Z adjustment. SetReadReceived validates the reply and slices eight
' fields of Int16Item.Length each, putting the second and third gains into _GainRa(2) and
' _GainRa(1) as DspConfig49 does. CombinedData rebuilds the text in the same field order. Clear
' recreates every item and runs from both the constructor and Initialize.
Imports Selronex.Stp.Common
Imports Selronex.Stp.Item
Imports Selronex.Stp.Item.Amb
Imports Selronex.Stp.Conv.Calc

Namespace Protocol.Char

	Public Class DspConfigR
		Inherits Protocol.Base.Frame

#Region "Fields"

		''' <summary>
		''' Thirty-two characters after the command echo must be present before the eight fields are
		''' sliced.
		''' </summary>
		Private Const _LEN_READ As Integer = 32

		''' <summary>
		''' Exposed through MaximumValueZ; Clear builds the Z gain and Z adjustment items with the
		''' same figure, 255.
		''' </summary>
		Private Const _MAX_Z As Integer = 255
		Private _GainRa() As QnFormat16Item
		Private _GainZ As Int16Item
		Private _CrntOffsetAx As Int16Item
		Private _CrntOffsetRa As Int16Item
		Private _AdjZ As Int16Item

#End Region

#Region "Constructor"

		Public Sub New()

			Me.InitializeCommand("P")
			InitializeReadParamNum(0)
			InitializeWriteParamNum(0)

			''--------------------------------------------------
			'Initialize
			System.Array.Resize(_GainRa, Amb.Defined.NumAxis - 1)

			' Clear runs after the resize because it fills _GainRa by its length. The readers
			' index 0 to 3, so Amb.Defined.NumAxis must be at least five.
			Me.Clear()

		End Sub

#End Region

#Region "Properties"

		Public Shared ReadOnly Property ReadLength As Integer
			Get
				Return _LEN_READ
			End Get
		End Property

		Public Shared ReadOnly Property MaximumValueZ As Integer
			Get
				Return _MAX_Z
			End Get
		End Property

		''' <summary>
		''' Same order as the reply, with _GainRa(2) before _GainRa(1).
		''' </summary>
		Public ReadOnly Property CombinedData As String
			Get
				Dim sb As New System.Text.StringBuilder

				sb.Append(_GainRa(0).Hex)
				sb.Append(_GainRa(2).Hex)
				sb.Append(_GainRa(1).Hex)
				sb.Append(_GainRa(3).Hex)
				sb.Append(_GainZ.Hex)
				sb.Append(_CrntOffsetAx.Hex)
				sb.Append(_CrntOffsetRa.Hex)
				sb.Append(_AdjZ.Hex)

				Return sb.ToString

			End Get
		End Property

		Public ReadOnly Property GainRadial As QnFormat16Item()
			Get
				Return Me._GainRa
			End Get
		End Property

		Public ReadOnly Property GainZ As Int16Item
			Get
				Return Me._GainZ
			End Get
		End Property

		Public ReadOnly Property CurrentOffsetAx As Int16Item
			Get
				Return Me._CrntOffsetAx
			End Get
		End Property

		Public ReadOnly Property CurrentOffsetRa As Int16Item
			Get
				Return Me._CrntOffsetRa
			End Get
		End Property

		Public ReadOnly Property AdjustZ As Int16Item
			Get
				Return Me._AdjZ
			End Get
		End Property

#End Region

#Region "Method"

		Public Overloads Sub Initialize()

			MyBase.Initialize()
			Me.Clear()

		End Sub

		Private Sub Clear()

			For i As Integer = 0 To (_GainRa.Length - 1)
				' Radial gains use Q15 with width 16, unlike the Q10 gains of DspConfig49. The Z
				' values are plain 16-bit items built with 255 and CalcIndex.Divide.
				_GainRa(i) = New QnFormat16Item(QnFormatIndex.Q15, 16)
			Next i
			_GainZ = New Int16Item(255, CalcIndex.Divide)
			_CrntOffsetRa = New Int16Item(1)
			_CrntOffsetAx = New Int16Item(1)
			_AdjZ = New Int16Item(255, CalcIndex.Divide)

		End Sub

#End Region

#Region "SetReadReceived"

		''' <Summary>Set Message Received</Summary>
		Public Overrides Function SetReadReceived(ByVal Value As String _
													, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

			' Same checks as the other readers: the raw text is kept on request and an empty reply
			' fails. A NAK sets _IsNakRes, and a short or wrongly started reply fails without
			' touching the items.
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

			Dim pos As Integer = lenWrtCmd

			_GainRa(0).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_GainRa(2).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_GainRa(1).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_GainRa(3).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_GainZ.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_CrntOffsetAx.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_CrntOffsetRa.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_AdjZ.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length

			Return True

		End Function

		Private Function SwitchAxisIndex(ByVal Index As Integer) As Integer

			Select Case Index
				Case 1 : Return 2
				Case 2 : Return 1
				Case Else : Return Index
			End Select

		End Function

#End Region

	End Class
End Namespace

' Models the "N" frame, which reads and writes ten signed 16-bit DSP settings: five axis gains, a
' Z adjustment and four current offsets. Callers stage write values through the SetWriteParam…
' overloads, which turn integers or percentages into hex text and place each one in a slot
' numbered by ParamIndex. SetReadReceived parses a reply into the typed items, and CombinedData
' serialises those items back in the reply's own field order. Array indices 1 and 2 of the gains
' are swapped against the frame, and SwitchAxisIndex, SetReadReceived and CombinedData all apply
' that same swap. Clear rebuilds every item and runs from both the constructor and Initialize.
Imports Selronex.Stp.Common
Imports Selronex.Stp.Item
Imports Selronex.Stp.Item.Amb
Imports Selronex.Stp.Conv.Calc

Namespace Protocol.Char

	Public Class DspConfig49
		Inherits Protocol.Base.Frame

#Region "Enum"

		Public Enum ParamIndex
			GainXh                  '0
			GainXb                  '1
			GainYh                  '2
			GainYb                  '3
			GainZ                   '4
			AdjustZ                 '5
			CurrentOffsetAxial      '6
			CurrentOffsetRadial     '7
			CurrentOffsetRadialH    '8
			CurrentOffsetRadialB    '9
		End Enum

#End Region

#Region "Fields"

		''' <summary>
		''' Minimum number of characters after the command echo that SetReadReceived requires before
		''' it slices the ten fields.
		''' </summary>
		Private Const _LEN_READ As Integer = 40

		Private _Gain() As QnFormat16Item
		Private _AdjZ As QnFormat16Item
		Private _CrntOffsetAx As Int16Item
		Private _CrntOffsetRa As Int16Item
		Private _CrntOffsetRaH As Int16Item
		Private _CrntOffsetRaB As Int16Item

#End Region

#Region "Constructor"

		'Constructor
		Public Sub New()

			' Ten write slots, one for each ParamIndex member, so a slot number is either
			' ParamIndex.GainXh plus the swapped axis index or one of the fixed members from
			' AdjustZ on.
			Me.InitializeCommand("N")
			InitializeReadParamNum(0)
			InitializeWriteParamNum(10)

			''--------------------------------------------------
			'Initialize

			System.Array.Resize(_Gain, Amb.Defined.NumAxis)

			' Must run after the resize, since Clear fills _Gain by looping over its length.
			Me.Clear()

		End Sub

#End Region

#Region "Properties"

		Public Shared ReadOnly Property ReadLength As Integer
			Get
				Return _LEN_READ
			End Get
		End Property

		''' <summary>
		''' The field order matches the reply parsed in SetReadReceived, so _Gain(2) comes before
		''' _Gain(1). This property and the reader index 0 to 4 directly, so they rely on
		''' Amb.Defined.NumAxis being at least five.
		''' </summary>
		Public ReadOnly Property CombinedData As String
			Get
				Dim sb As New System.Text.StringBuilder

				sb.Append(_Gain(0).Hex)
				sb.Append(_Gain(2).Hex)
				sb.Append(_Gain(1).Hex)
				sb.Append(_Gain(3).Hex)
				sb.Append(_Gain(4).Hex)
				sb.Append(_AdjZ.Hex)
				sb.Append(_CrntOffsetAx.Hex)
				sb.Append(_CrntOffsetRa.Hex)
				sb.Append(_CrntOffsetRaH.Hex)
				sb.Append(_CrntOffsetRaB.Hex)

				Return sb.ToString

			End Get
		End Property

		Public ReadOnly Property Gain As QnFormat16Item()
			Get
				Return Me._Gain
			End Get
		End Property

		Public ReadOnly Property AdjustZ As QnFormat16Item
			Get
				Return Me._AdjZ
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

		Public ReadOnly Property CurrentOffsetRaH As Int16Item
			Get
				Return Me._CrntOffsetRaH
			End Get
		End Property

		Public ReadOnly Property CurrentOffsetRaB As Int16Item
			Get
				Return Me._CrntOffsetRaB
			End Get
		End Property

#End Region

#Region "Method"

		''' <Summary>Initialize</Summary>
		Public Overloads Sub Initialize()

			' Clear replaces each item with a new instance, so an item fetched earlier from
			' AdjustZ or an offset property no longer follows this frame; the Gain array itself is
			' kept and only its elements change.
			MyBase.Initialize()
			Me.Clear()

		End Sub

		''' <Summary>Clear</Summary>
		Private Sub Clear()

			' The Double overloads read Exponent and BitLength back from these items, so the
			' format and width chosen here decide how a percentage becomes a raw value.
			For i As Integer = 0 To (_Gain.Length - 1)
				_Gain(i) = New QnFormat16Item(QnFormatIndex.Q10, 12)
			Next i
			_AdjZ = New QnFormat16Item(QnFormatIndex.Q11, 12)

			_CrntOffsetAx = New Int16Item(1)
			_CrntOffsetRa = New Int16Item(1)
			_CrntOffsetRaH = New Int16Item(1)
			_CrntOffsetRaB = New Int16Item(1)

		End Sub

#End Region

#Region "Set Write Param"

		''' <param name="Index">0:GAIN_Xh 1:GAIN_Xb 2:GAIN_Yh 3:GAIN_Yb 4:GAIN_Z</param>
		Public Overloads Sub SetWriteParamGain(ByVal Index As Integer, ByVal Value As String)

			' Indices outside 0 to NumAxis - 1 raise a plain Exception and write nothing.
			If ((Index > -1) AndAlso (Index < Amb.Defined.NumAxis)) Then

				' Example: Index 1 maps through SwitchAxisIndex to 2 and lands in slot GainXh + 2,
				' while Index 3 stays in slot 3.
				Me.SetWriteParam(ParamIndex.GainXh + SwitchAxisIndex(Index) _
								, Value, Int16Item.Length, False)

			Else
				Throw (New Exception)
			End If

		End Sub

		''' <param name="Index">0:GAIN_Xh 1:GAIN_Xb 2:GAIN_Yh 3:GAIN_Yb 4:GAIN_Z</param>
		Public Overloads Sub SetWriteParamGain(ByVal Index As Integer, ByVal Value As Integer)
			Me.SetWriteParamGain(Index, Value.ToString("X"))
		End Sub

		''' <param name="Index">0:GAIN_Xh 1:GAIN_Xb 2:GAIN_Yh 3:GAIN_Yb 4:GAIN_Z</param>
		Public Overloads Sub SetWriteParamGain(ByVal Index As Integer, ByVal Value As Double)

			' Converts the percentage with the target gain item's own Q format via
			' PercentToQnFromat16. The Short result's "X" text is its 16-bit two's-complement
			' pattern, so -1 becomes FFFF.
			Dim x As Integer = _Gain(Index).Exponent
			Dim b As Integer = _Gain(Index).BitLength
			Dim v As Short = PercentToQnFromat16(Value, x, b)

			Me.SetWriteParamGain(Index, v.ToString("X"))

		End Sub

		Public Overloads Sub SetWriteParamGain(ByVal Index As Axis, ByVal Value As String)
			Me.SetWriteParamGain(CType(Index, Integer), Value)
		End Sub

		Public Overloads Sub SetWriteParamGain(ByVal Index As Axis, ByVal Value As Integer)
			Me.SetWriteParamGain(CType(Index, Integer), Value.ToString("X"))
		End Sub

		Public Overloads Sub SetWriteParamGain(ByVal Index As Axis, ByVal Value As Double)
			Me.SetWriteParamGain(CType(Index, Integer), Value)
		End Sub

		Public Overloads Sub SetWriteParamAdjustZ(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.AdjustZ, Value, Int16Item.Length, False)
		End Sub

		Public Overloads Sub SetWriteParamAdjustZ(ByVal Value As Integer)
			Me.SetWriteParamAdjustZ(Value.ToString("X"))
		End Sub

		''' <param name="Value">Rate</param>
		Public Overloads Sub SetWriteParamAdjustZ(ByVal Value As Double)

			' Same conversion as for the gains, but it uses _AdjZ's format, which Clear sets to
			' Q11 rather than the gains' Q10.
			Dim x As Integer = _AdjZ.Exponent
			Dim b As Integer = _AdjZ.BitLength
			Dim v As Short = PercentToQnFromat16(Value, x, b)

			Me.SetWriteParamAdjustZ(v.ToString("X"))

		End Sub

		Public Overloads Sub SetWriteParamCurrentOffsetAxial(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.CurrentOffsetAxial, Value, Int16Item.Length, False)
		End Sub

		Public Overloads Sub SetWriteParamCurrentOffsetAxial(ByVal Value As Integer)
			Me.SetWriteParamCurrentOffsetAxial(Value.ToString("X"))
		End Sub

		Public Overloads Sub SetWriteParamCurrentOffsetRadial(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.CurrentOffsetRadial, Value, Int16Item.Length, False)
		End Sub

		Public Overloads Sub SetWriteParamCurrentOffsetRadial(ByVal Value As Integer)
			Me.SetWriteParamCurrentOffsetRadial(Value.ToString("X"))
		End Sub

		Public Overloads Sub SetWriteParamCurrentOffsetRadialH(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.CurrentOffsetRadialH, Value, Int16Item.Length, False)
		End Sub

		Public Overloads Sub SetWriteParamCurrentOffsetRadialH(ByVal Value As Integer)
			Me.SetWriteParamCurrentOffsetRadialH(Value.ToString("X"))
		End Sub

		Public Overloads Sub SetWriteParamCurrentOffsetRadialB(ByVal Value As String)
			Me.SetWriteParam(ParamIndex.CurrentOffsetRadialB, Value, Int16Item.Length, False)
		End Sub

		Public Overloads Sub SetWriteParamCurrentOffsetRadialB(ByVal Value As Integer)
			Me.SetWriteParamCurrentOffsetRadialB(Value.ToString("X"))
		End Sub

#End Region

#Region "SetReadReceived"

		''' <Summary>Set Message Received</Summary>
		Public Overrides Function SetReadReceived(ByVal Value As String _
													, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

			' The raw reply is stored before any check, so it is kept even when the reply is
			' empty, a NAK or too short.
			If (IsSetCommReceived) Then _CommRecv(0) = Value
			If (String.IsNullOrEmpty(Value)) Then Return False

			' A NAK sets _IsNakRes and leaves every item untouched.
			If (Value.StartsWith(Protocol.Base.CharCode.Nak)) Then
				Me._IsNakRes = True
				Return False
			End If

			Dim lenWrtCmd As Integer = WriteCommand.Length
			' Rejects a reply that is shorter than the echoed command plus 40 characters, or that
			' does not begin with StartWithReadCheck. Fields are then read from just past the
			' echo.
			If (Value.Length < (lenWrtCmd + _LEN_READ)) Then Return False
			If (Not Value.StartsWith(StartWithReadCheck)) Then Return False

			' Everything after the echo is kept, including any characters beyond the ten fields.
			_CommData(0) = Value.Substring(lenWrtCmd)

			Dim pos As Integer = lenWrtCmd

			' The reply holds the gains in frame order, so its second and third go to _Gain(2)
			' and _Gain(1): the same swap that SwitchAxisIndex makes for writes and CombinedData
			' on output.
			_Gain(0).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_Gain(2).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_Gain(1).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_Gain(3).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_Gain(4).Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_AdjZ.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_CrntOffsetAx.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_CrntOffsetRa.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_CrntOffsetRaH.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length
			_CrntOffsetRaB.Set(Value.Substring(pos, Int16Item.Length), True) : pos += Int16Item.Length

			Return True

		End Function

		''' <summary>
		''' Swaps indices 1 and 2 and passes every other index through unchanged, so applying it
		''' twice gives back the original index.
		''' </summary>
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

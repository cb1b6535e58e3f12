' Turns the bit positions of three command words into display text: an 8-bit output request, an
' 8-bit reboot request and a 16-bit reconfiguration request. Each class follows the same pattern.
' BitName fills a format template with an optional two-digit index, BitDescription returns what
' the bit's 1 and 0 states mean, and the enum overloads convert to Int32 and reuse the integer
' versions.
Namespace Defined
	''' <summary>
	''' In the output-request byte, bits 0–3 carry the on/off state of output devices 1–4 in order,
	''' bit 7 flags a forced request, and bits 4–6 are reserved.
	''' </summary>
	Public Class EtmsOutputRequest

		Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
			Get
				Dim r As String = String.Empty
				' "00  " pads the index to two digits and adds two spaces, so index 3 gives "03
				' Output Device 4". When WithIndex is False, the number is dropped.
				Dim i As String = If(WithIndex, Index.ToString("00  "), String.Empty)
				Select Case Index
					Case 7
						r = "{0}Forced"
					Case 6
						r = "*{0}Reserved"
					Case 5
						r = "*{0}Reserved"
					Case 4
						r = "*{0}Reserved"
					Case 3
						r = "{0}Output Device 4"
					Case 2
						r = "{0}Output Device 3"
					Case 1
						r = "{0}Output Device 2"
					Case 0
						r = "{0}Output Device 1"
					Case Else
						r = Text.Undefined(True)
				End Select
				' For reserved bits, the asterisk stays in front of the prefix, as in "*05
				' Reserved".
				Return String.Format(r, i)
			End Get
		End Property

		Public Shared ReadOnly Property BitName(ByVal Index As EtmsOutputRequestBit, ByVal WithIndex As Boolean) As String
			Get
				Return BitName(Convert.ToInt32(Index), WithIndex)
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
			Get
				Dim r As String = String.Empty
				Select Case Index
					Case 7 : r = "Forced Request  (1:Requested, 0:Not Requested)"
					Case 3 : r = "Output Device State 4  (1:ON, 0:OFF)"
					Case 2 : r = "Output Device State 3  (1:ON, 0:OFF)"
					Case 1 : r = "Output Device State 2  (1:ON, 0:OFF)"
					Case 0 : r = "Output Device State 1  (1:ON, 0:OFF)"
					' Reserved bits 4–6 exit with r still String.Empty. This separates them from
					' out-of-range indexes, which get the Text.Undefined result.
					Case 4 : Exit Select
					Case 5 : Exit Select
					Case 6 : Exit Select
					Case Else : r = Text.Undefined(True)
				End Select
				Return r
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As EtmsOutputRequestBit) As String
			Get
				Return BitDescription(Convert.ToInt32(Index))
			End Get
		End Property

	End Class

	''' <summary>
	''' In the reboot-request byte, bit 7 asks for a reboot and bit 0 selects LD or AP. Bits 1–6 are
	''' reserved.
	''' </summary>
	Public Class EtmsRebootRequest

		Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
			Get
				Dim r As String = String.Empty
				Dim i As String = If(WithIndex, Index.ToString("00  "), String.Empty)
				Select Case Index
					Case 7
						r = "{0}Reboot"
					Case 6
						r = "*{0}Reserved"
					Case 5
						r = "*{0}Reserved"
					Case 4
						r = "*{0}Reserved"
					Case 3
						r = "*{0}Reserved"
					Case 2
						r = "*{0}Reserved"
					Case 1
						r = "*{0}Reserved"
					Case 0
						r = "{0}Loader"
					Case Else
						r = Text.Undefined(True)
				End Select
				Return String.Format(r, i)
			End Get
		End Property

		Public Shared ReadOnly Property BitName(ByVal Index As EtmsRebootRequestBit, ByVal WithIndex As Boolean) As String
			Get
				Return BitName(Convert.ToInt32(Index), WithIndex)
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
			Get
				Dim r As String = String.Empty
				Select Case Index
					Case 7 : r = "Reboot Request  (1:Requested, 0:Not Requested)"
					Case 0 : r = "Loader Selection  (1:LD Reboot, 0:AP Reboot)"
					Case 1 : Exit Select
					Case 2 : Exit Select
					Case 3 : Exit Select
					Case 4 : Exit Select
					Case 5 : Exit Select
					Case 6 : Exit Select
					Case Else : r = Text.Undefined(True)
				End Select
				Return r
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As EtmsRebootRequestBit) As String
			Get
				Return BitDescription(Convert.ToInt32(Index))
			End Get
		End Property

	End Class

	''' <summary>
	''' This word spans 16 bits: bits 0–3 are output devices 1–4, bits 4–7 are input devices 1–4,
	''' bit 8 is the pump, bit 9 is TMS, and bits 10–15 are reserved. For example, input device 3 is
	''' bit 6.
	''' </summary>
	Public Class EtmsReconfigRequest

		Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
			Get
				Dim r As String = String.Empty
				' Indexes 10–15 already have two digits, so the prefix width stays the same, as in
				' "09  TMS" and "*12  Reserved".
				Dim i As String = If(WithIndex, Index.ToString("00  "), String.Empty)
				Select Case Index
					Case 15
						r = "*{0}Reserved"
					Case 14
						r = "*{0}Reserved"
					Case 13
						r = "*{0}Reserved"
					Case 12
						r = "*{0}Reserved"
					Case 11
						r = "*{0}Reserved"
					Case 10
						r = "*{0}Reserved"
					Case 9
						r = "{0}TMS"
					Case 8
						r = "{0}Pump"
					Case 7
						r = "{0}Input Device 4"
					Case 6
						r = "{0}Input Device 3"
					Case 5
						r = "{0}Input Device 2"
					Case 4
						r = "{0}Input Device 1"
					Case 3
						r = "{0}Output Device 4"
					Case 2
						r = "{0}Output Device 3"
					Case 1
						r = "{0}Output Device 2"
					Case 0
						r = "{0}Output Device 1"
					Case Else
						r = Text.Undefined(True)
				End Select
				Return String.Format(r, i)
			End Get
		End Property

		Public Shared ReadOnly Property BitName(ByVal Index As EtmsReconfigRequestBit, ByVal WithIndex As Boolean) As String
			Get
				Return BitName(Convert.ToInt32(Index), WithIndex)
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
			Get
				Dim r As String = String.Empty
				Select Case Index
					Case 9 : r = "TMS Config  (1:Requested, 0:Not Requested)"
					Case 8 : r = "Pump Config  (1:Requested, 0:Not Requested)"
					Case 7 : r = "Input Device Config 4  (1:Requested, 0:Not Requested)"
					Case 6 : r = "Input Device Config 3  (1:Requested, 0:Not Requested)"
					Case 5 : r = "Input Device Config 2  (1:Requested, 0:Not Requested)"
					Case 4 : r = "Input Device Config 1  (1:Requested, 0:Not Requested)"
					Case 3 : r = "Output Device Config 4  (1:Requested, 0:Not Requested)"
					Case 2 : r = "Output Device Config 3  (1:Requested, 0:Not Requested)"
					Case 1 : r = "Output Device Config 2  (1:Requested, 0:Not Requested)"
					Case 0 : r = "Output Device Config 1  (1:Requested, 0:Not Requested)"
					' Here 0–15 is the valid range, not 0–7 as in the byte-wide classes. Bits
					' 10–15 return String.Empty, while 16 and above, or negatives, reach Case
					' Else.
					Case 10 : Exit Select
					Case 11 : Exit Select
					Case 12 : Exit Select
					Case 13 : Exit Select
					Case 14 : Exit Select
					Case 15 : Exit Select
					Case Else : r = Text.Undefined(True)
				End Select
				Return r
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As EtmsReconfigRequestBit) As String
			Get
				Return BitDescription(Convert.ToInt32(Index))
			End Get
		End Property

	End Class

End Namespace

' Turns the bit positions of four 8-bit status flags into display text: sensor failures,
' low-temperature detection, high-temperature detection and other hardware faults. In each class,
' BitName builds a short label that can carry a zero-padded index prefix, and BitDescription
' explains what a 1 or a 0 on that bit means. The enum overloads convert their argument to Int32
' and reuse the integer versions, so each class keeps one mapping.
Namespace Defined
	''' <summary>
	''' In the sensor-fail byte, input device n sits on the even bit 2(n-1) and every odd bit is
	''' reserved. For example, device 4 is bit 6.
	''' </summary>
	Public Class EtmsSensorFailDetect

		Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
			Get
				Dim r As String = String.Empty
				' The custom format "00  " pads the index to two digits and adds two spaces, so
				' index 6 gives "06  Input Device 4". When WithIndex is False, the slot is filled
				' with nothing.
				Dim i As String = If(WithIndex, Index.ToString("00  "), String.Empty)
				Select Case Index
					Case 7
						' A leading asterisk marks a reserved bit and stays in front of the index
						' prefix, giving "*07  Reserved" or just "*Reserved".
						r = "*{0}Reserved"
					Case 6
						r = "{0}Input Device 4"
					Case 5
						r = "*{0}Reserved"
					Case 4
						r = "{0}Input Device 3"
					Case 3
						r = "*{0}Reserved"
					Case 2
						r = "{0}Input Device 2"
					Case 1
						r = "*{0}Reserved"
					Case 0
						r = "{0}Input Device 1"
					Case Else
						' Covers any index outside 0–7, negatives included. The result still goes
						' through String.Format below, with the index prefix as its argument.
						r = Text.Undefined(True)
				End Select
				Return String.Format(r, i)
			End Get
		End Property

		''' <summary>
		''' Convert.ToInt32 turns the enum member into its numeric value, so the label depends only
		''' on that value.
		''' </summary>
		Public Shared ReadOnly Property BitName(ByVal Index As EtmsSensorFailDetectBit, ByVal WithIndex As Boolean) As String
			Get
				Return BitName(Convert.ToInt32(Index), WithIndex)
			End Get
		End Property

		''' <summary>
		''' Returns the long text without any index prefix.
		''' </summary>
		Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
			Get
				Dim r As String = String.Empty
				Select Case Index
					Case 6 : r = "Input Device 4  (1:Disconnected or Shorted, 0:Not Detected)"
					Case 4 : r = "Input Device 3  (1:Disconnected or Shorted, 0:Not Detected)"
					Case 2 : r = "Input Device 2  (1:Disconnected or Shorted, 0:Not Detected)"
					Case 0 : r = "Input Device 1  (1:Disconnected or Shorted, 0:Not Detected)"
					' Reserved odd bits leave r as String.Empty. This lets callers tell a reserved
					' bit (empty description) from an index outside 0–7 (the Text.Undefined
					' result).
					Case 1 : Exit Select
					Case 3 : Exit Select
					Case 5 : Exit Select
					Case 7 : Exit Select
					Case Else : r = Text.Undefined(True)
				End Select
				Return r
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As EtmsSensorFailDetectBit) As String
			Get
				Return BitDescription(Convert.ToInt32(Index))
			End Get
		End Property

	End Class

	''' <summary>
	''' In the low-temperature byte, each input device owns two adjacent bits: the odd bit is
	''' pre-heating and the even bit is after heated. For example, device 3 uses bits 5 and 4. No
	''' index from 0 to 7 is reserved here.
	''' </summary>
	Public Class EtmsLowerTempDetect

		Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
			Get
				Dim r As String = String.Empty
				Dim i As String = If(WithIndex, Index.ToString("00  "), String.Empty)
				Select Case Index
					Case 7
						r = "{0}Pre-Heating 4"
					Case 6
						r = "{0}After Heated 4"
					Case 5
						r = "{0}Pre-Heating 3"
					Case 4
						r = "{0}After Heated 3"
					Case 3
						r = "{0}Pre-Heating 2"
					Case 2
						r = "{0}After Heated 2"
					Case 1
						r = "{0}Pre-Heating 1"
					Case 0
						r = "{0}After Heated 1"
					Case Else
						r = Text.Undefined(True)
				End Select
				Return String.Format(r, i)
			End Get
		End Property

		Public Shared ReadOnly Property BitName(ByVal Index As EtmsLowerTempDetectBit, ByVal WithIndex As Boolean) As String
			Get
				Return BitName(Convert.ToInt32(Index), WithIndex)
			End Get
		End Property

		''' <summary>
		''' Every index from 0 to 7 has a description, so only out-of-range indexes reach Case Else.
		''' </summary>
		Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
			Get
				Dim r As String = String.Empty
				Select Case Index
					Case 7 : r = "Input Device 4: Pre-Heating  (1:Detected, 0:Not Detected)"
					Case 6 : r = "Input Device 4: After Heated  (1:Detected, 0:Not Detected)"
					Case 5 : r = "Input Device 3: Pre-Heating  (1:Detected, 0:Not Detected)"
					Case 4 : r = "Input Device 3: After Heated  (1:Detected, 0:Not Detected)"
					Case 3 : r = "Input Device 2: Pre-Heating  (1:Detected, 0:Not Detected)"
					Case 2 : r = "Input Device 2: After Heated  (1:Detected, 0:Not Detected)"
					Case 1 : r = "Input Device 1: Pre-Heating  (1:Detected, 0:Not Detected)"
					Case 0 : r = "Input Device 1: After Heated  (1:Detected, 0:Not Detected)"
					Case Else : r = Text.Undefined(True)
				End Select
				Return r
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As EtmsLowerTempDetectBit) As String
			Get
				Return BitDescription(Convert.ToInt32(Index))
			End Get
		End Property

	End Class

	''' <summary>
	''' The high-temperature byte uses the same layout as the sensor-fail byte: device n is on bit
	''' 2(n-1), and the odd bits are reserved.
	''' </summary>
	Public Class EtmsHigherTempDetect

		Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
			Get
				Dim r As String = String.Empty
				Dim i As String = If(WithIndex, Index.ToString("00  "), String.Empty)
				Select Case Index
					Case 7
						r = "*{0}Reserved"
					Case 6
						r = "{0}Input Device 4"
					Case 5
						r = "*{0}Reserved"
					Case 4
						r = "{0}Input Device 3"
					Case 3
						r = "*{0}Reserved"
					Case 2
						r = "{0}Input Device 2"
					Case 1
						r = "*{0}Reserved"
					Case 0
						r = "{0}Input Device 1"
					Case Else
						r = Text.Undefined(True)
				End Select
				Return String.Format(r, i)
			End Get
		End Property

		Public Shared ReadOnly Property BitName(ByVal Index As EtmsHigherTempDetectBit, ByVal WithIndex As Boolean) As String
			Get
				Return BitName(Convert.ToInt32(Index), WithIndex)
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
			Get
				Dim r As String = String.Empty
				Select Case Index
					Case 6 : r = "Input Device 4  (1:Detected, 0:Not Detected)"
					Case 4 : r = "Input Device 3  (1:Detected, 0:Not Detected)"
					Case 2 : r = "Input Device 2  (1:Detected, 0:Not Detected)"
					Case 0 : r = "Input Device 1  (1:Detected, 0:Not Detected)"
					Case 1 : Exit Select
					Case 3 : Exit Select
					Case 5 : Exit Select
					Case 7 : Exit Select
					Case Else : r = Text.Undefined(True)
				End Select
				Return r
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As EtmsHigherTempDetectBit) As String
			Get
				Return BitDescription(Convert.ToInt32(Index))
			End Get
		End Property

	End Class

	''' <summary>
	''' This byte holds faults that are not tied to a device: bits 0–2 are RAM, 24V and 3.3V, bit 6
	''' is model mismatch, bit 7 is SCU communication, and bits 3–5 are reserved.
	''' </summary>
	Public Class EtmsOtherFailDetect

		Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
			Get
				Dim r As String = String.Empty
				Dim i As String = If(WithIndex, Index.ToString("00  "), String.Empty)
				Select Case Index
					Case 7
						r = "{0}SCU Comm Fail"
					Case 6
						r = "{0}Model Mismatch"
					Case 5
						r = "*{0}Reserved"
					Case 4
						r = "*{0}Reserved"
					Case 3
						r = "*{0}Reserved"
					Case 2
						r = "{0}3.3V Fail"
					Case 1
						r = "{0}24V Fail"
					Case 0
						r = "{0}RAM Fail"
					Case Else
						r = Text.Undefined(True)
				End Select
				Return String.Format(r, i)
			End Get
		End Property

		Public Shared ReadOnly Property BitName(ByVal Index As EtmsOtherFailDetectBit, ByVal WithIndex As Boolean) As String
			Get
				Return BitName(Convert.ToInt32(Index), WithIndex)
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
			Get
				Dim r As String = String.Empty
				Select Case Index
					Case 7 : r = "SCU Communication Failure  (1:Detected, 0:Not Detected)"
					Case 6 : r = "Model Mismatch  (1:Detected, 0:Not Detected)"
					Case 2 : r = "3.3V Failure  (1:Detected, 0:Not Detected)"
					Case 1 : r = "24V Failure  (1:Detected, 0:Not Detected)"
					Case 0 : r = "RAM Checksum Failure  (1:Detected, 0:Not Detected)"
					' Reserved bits 3–5 yield String.Empty. Select Case takes the first matching
					' clause, so listing these cases after the named ones does not change the
					' result.
					Case 3 : Exit Select
					Case 4 : Exit Select
					Case 5 : Exit Select
					Case Else : r = Text.Undefined(True)
				End Select
				Return r
			End Get
		End Property

		Public Shared ReadOnly Property BitDescription(ByVal Index As EtmsOtherFailDetectBit) As String
			Get
				Return BitDescription(Convert.ToInt32(Index))
			End Get
		End Property

	End Class

End Namespace

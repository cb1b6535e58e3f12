' Parses the "M" status reply into the pump operation mode plus a variable list of message codes
' held by the FailMessage base. SetReadReceived reads the mode and decodes its text through
' Defined.PumpOpMode. It then reads a count and that many codes, and hands them to
' DistributeMessageCode. IsRotated reads the mode item that this parse fills.
Imports Selronex.Stp.Common

Namespace Protocol.Char

	Public Class ModFonct
		Inherits Protocol.[Char].FailMessage

#Region "Fields"

		''' <summary>
		''' A lower bound only, since the reply grows with the number of message codes it carries.
		''' </summary>
		Private Const _LEN_READ_MIN As Integer = 68

		Protected _OpMode As Item.Int16Item

#End Region

#Region "Constructor"

		Public Sub New()

			MyBase.InitializeCommand("M")
			InitializeReadParamNum(0)
			InitializeWriteParamNum(0)

			Clear()

		End Sub

#End Region

#Region "Properties"

		''' <summary>Reading Message Minimum Length</summary>
		Public ReadOnly Property MinimumReadLength As Integer
			Get
				Return _LEN_READ_MIN
			End Get
		End Property

		''' <summary>OpMode</summary>
		Public ReadOnly Property PumpOperationMode As Item.Int16Item
			Get
				Return _OpMode
			End Get
		End Property

		''' <summary>If true, indicates that the rotor is rotated.</summary>
		Public ReadOnly Property IsRotated As Boolean
			Get

				' True when the mode equals Defined.PumpOpMode.Values(2), (3) or (4); every other
				' value gives False.
				Select Case _OpMode.Int32
					Case Defined.PumpOpMode.Values(2) _
						, Defined.PumpOpMode.Values(3) _
						, Defined.PumpOpMode.Values(4)
						Return True
					Case Else
						Return False
				End Select

			End Get
		End Property

#End Region

#Region "Methods"

		''' <Summary>Initialize</Summary>
		Public Overloads Sub Initialize()

			MyBase.Initialize()
			Clear()

		End Sub

		''' <Summary>Clear</Summary>
		Private Sub Clear()

			_OpMode = New Item.Int16Item(1)

		End Sub

#End Region

#Region "SetReadReceived"

		''' <Summary>Set Message Received</Summary>
		Public Overrides Function SetReadReceived(ByVal Value As String _
													, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

			If (IsSetCommReceived) Then _CommRecv(0) = Value
			If (String.IsNullOrEmpty(Value)) Then Return False

			If (Value.StartsWith(Protocol.Base.CharCode.Nak)) Then
				Me._IsNakRes = True
				Return False
			End If

			Dim lenWrtCmd As Integer = WriteCommand.Length
			If (Value.Length < (lenWrtCmd + _LEN_READ_MIN)) Then Return False
			If (Not Value.StartsWith(StartWithReadCheck)) Then Return False

			_CommData(0) = Value.Substring(lenWrtCmd)

			Dim pos As Integer = lenWrtCmd

			With _OpMode
				' The mode takes one Int08Item-width field even though it is kept in an Int16Item,
				' and its hex is decoded into ConvertedText right away.
				.Set(Value.Substring(pos, Item.Int08Item.Length), True)
				.ConvertedText = Defined.PumpOpMode.Decode(.Hex, False)
				pos += Item.Int08Item.Length
			End With

			_MsgNum.Set(Value.Substring(pos, Item.Int08Item.Length), True)
			pos += Item.Int08Item.Length
			' Reads _MsgNum.Unsigned codes back to back. With a count of zero the loop is skipped
			' and DistributeMessageCode still runs.
			For i As Integer = 0 To (_MsgNum.Unsigned - 1)
				_MsgCode(i).Set(Value.Substring(pos, Item.Int08Item.Length), True)
				pos += Item.Int08Item.Length
			Next i

			DistributeMessageCode()

			Return True

		End Function

#End Region

	End Class
End Namespace

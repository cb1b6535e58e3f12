' Holds one 16-character time record: a seconds count followed by two six-character minute
' counters. Initialize, which the constructor also runs, gives the three items fresh instances,
' and SetData stays unset until Set succeeds.
Namespace Protocol.N1

	Public Class AccelBrakeTimeItem

		Private Const _LEN_DATA As Integer = 16
		Private Const _LEN_MIN As Integer = 6
		Private _SetData As String
		Private _Sec As Item.Int16Item
		Private _PumpMin As Item.Min32Item
		Private _CtrlMin As Item.Min32Item

		Public Sub New()
			Initialize()
		End Sub

		Public Shared ReadOnly Property Length() As Integer
			Get
				Return _LEN_DATA
			End Get
		End Property
		Public ReadOnly Property SetData() As String
			Get
				Return _SetData
			End Get
		End Property

		Public ReadOnly Property Sec() As Item.Int16Item
			Get
				Return _Sec
			End Get
		End Property
		''' <summary>
		''' Minutes and leftover seconds are padded to widths 4 and 2, so 125 gives "   2m  5s".
		''' </summary>
		Public ReadOnly Property MinSec() As String
			Get
				Dim strTimeM As String = ( _Sec.UInt32 \ 60 ).ToString.PadLeft( 4 )
				Dim strTimeS As String = ( _Sec.UInt32 Mod 60 ).ToString.PadLeft( 2 )

				Return String.Format( "{0}m {1}s", strTimeM, strTimeS )
			End Get
		End Property
		Public ReadOnly Property PumpMinuteCounter() As Item.Min32Item
			Get
				Return _PumpMin
			End Get
		End Property

		Public ReadOnly Property CtrlMinuteCounter() As Item.Min32Item
			Get
				Return _CtrlMin
			End Get
		End Property

		Public Sub Initialize()
			_Sec = New Item.Int16Item( 1, Item.CalcIndex.None )
			_PumpMin = New Item.Min32Item( 1, Item.CalcIndex.None )
			_CtrlMin = New Item.Min32Item( 1, Item.CalcIndex.None )
		End Sub

		''' <summary>
		''' Input shorter than 16 characters is rejected. Longer input is accepted, SetData keeps
		''' all of it, and only the leading fields are parsed.
		''' </summary>
		Public Function [Set]( ByVal Value As String ) As Boolean
			If String.IsNullOrEmpty( Value ) OrElse Value.Length() < _LEN_DATA Then
				Return False
			End If

			Dim idxData As Integer = 0

			_SetData = Value.Substring( idxData )
			_Sec.Set( Value.Substring( idxData, Item.Int16Item.Length ), True )
			idxData += Item.Int16Item.Length
			_PumpMin.Set( Value.Substring( idxData, _LEN_MIN ), True )
			idxData += _LEN_MIN
			_CtrlMin.Set( Value.Substring( idxData, _LEN_MIN ), True )
			idxData += _LEN_MIN

			Return True
		End Function

	End Class

End Namespace

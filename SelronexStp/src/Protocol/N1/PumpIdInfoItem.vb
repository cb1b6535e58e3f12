' Holds a 20-character pump identification record: three Int16 items followed by an
' eight-character description. Set slices them from a string in that order, and CombinedData
' rebuilds a string in the same order from the items' Hex and the description. Initialize, which
' the constructor runs, renews the items and empties the description.
Namespace Protocol.N1

	Public Class PumpIdInfoItem
		Private Const _LEN_DATA As Integer = 20
		Private Const _LEN_DSCRP As Integer = 8

		Private _SetData As String
		Private _Center As Item.Int16Item
		Private _Lower As Item.Int16Item
		Private _Upper As Item.Int16Item
		Private _Dscrp As String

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

		Public ReadOnly Property CombinedData() As String
			Get
				Dim sbData As New System.Text.StringBuilder

				sbData.Append( _Center.Hex )
				sbData.Append( _Lower.Hex )
				sbData.Append( _Upper.Hex )
				' The description is left-padded with spaces to eight characters and cut to eight.
				' For example, "AB" becomes six spaces then "AB", and the empty description left
				' by Initialize yields eight spaces.
				sbData.Append( _Dscrp.PadLeft( _LEN_DSCRP, " "c ).Substring( 0, _LEN_DSCRP ) )

				Return sbData.ToString
			End Get
		End Property

		Public ReadOnly Property Center() As Item.Int16Item
			Get
				Return _Center
			End Get
		End Property

		Public ReadOnly Property LowerLimit() As Item.Int16Item
			Get
				Return _Lower
			End Get
		End Property

		Public ReadOnly Property UpperLimit() As Item.Int16Item
			Get
				Return _Upper
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return _Dscrp
			End Get
		End Property

		Public Sub Initialize()
			_Center = New Item.Int16Item( 1, Item.CalcIndex.None )
			_Lower = New Item.Int16Item( 1, Item.CalcIndex.None )
			_Upper = New Item.Int16Item( 1, Item.CalcIndex.None )
			_Dscrp = String.Empty
		End Sub

		Public Function [Set]( ByVal Value As String ) As Boolean
			' The 20-character minimum covers all four fields. Shorter input returns False and
			' leaves every field unchanged.
			If String.IsNullOrEmpty( Value ) OrElse Value.Length < _LEN_DATA Then
				Return False
			End If

			Dim idxData As Integer = 0

			_SetData = Value.Substring( idxData )
			_Center.Set( Value.Substring( idxData, Item.Int16Item.Length ), True )
			idxData += Item.Int16Item.Length
			_Lower.Set( Value.Substring( idxData, Item.Int16Item.Length ), True )
			idxData += Item.Int16Item.Length
			_Upper.Set( Value.Substring( idxData, Item.Int16Item.Length ), True )
			idxData += Item.Int16Item.Length
			' The description is stored exactly as received, spaces included. Being eight
			' characters already, it passes through CombinedData unchanged.
			_Dscrp = Value.Substring( idxData, _LEN_DSCRP )
			idxData += _LEN_DSCRP

			Return True
		End Function

	End Class

End Namespace

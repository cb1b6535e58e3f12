' Decodes the measurement reply for command "0002C" into typed items and can re-encode them as one
' hex string. The constructor sizes the six-entry and two-entry arrays, then Clear fills every
' slot. SetReadReceived checks a reply and walks a running offset past the echoed command, slicing
' fixed-width fields in a fixed order. CombinedReadData writes the items' Hex in that same order,
' and the state properties test bits of the output-state word.
Namespace Protocol.N0

	Public Class AtmsMeasure : Inherits Base.Frame

#Region " Constants "

	''' <summary>
	''' The loops in Clear, SetReadReceived and CombinedReadData take their bounds from the array
	''' lengths set from these counts.
	''' </summary>
	Private Const _NUM_DEV As Integer = 6
	Private Const _NUM_CTRL_TEMP As Integer = 2
		''' <summary>
		''' This is the minimum number of data characters required after the command echo. Parsing
		''' stays inside the string only while the summed field widths do not exceed it.
		''' </summary>
		Private Const _LEN_READ As Integer = 50
#End Region


#Region " Member Variables "

	Private _OutDevSt As Item.Int16Item
	Private _eTmsTemp() As Item.TempItem
	Private _RotTemp As Item.Int16Item
	Private _TmsTemp As Item.Int16Item
	Private _MtrTemp As Item.Int16Item
	Private _LinkVolt As Item.Int08Item
	Private _LinkCrnt As Item.Int08Item
	Private _SpdMtr As Item.SpeedItem
	Private _PumpId As Item.Int08Item
	Private _SpdSpv As Item.SpeedItem
	Private _CtrlTemp() As Item.Int16Item

#End Region


#Region " Constructor "

	Public Sub New()
		MyBase.InitializeCommand( "0002C" )
		InitializeReadParamNum( 0 )
		InitializeWriteParamNum( 0 )

		' Array.Resize creates the arrays here, and it must run before Clear, whose loops read
		' these lengths.
		Array.Resize( _eTmsTemp, _NUM_DEV )
		Array.Resize( _CtrlTemp, _NUM_CTRL_TEMP )

		Clear()
	End Sub

#End Region


#Region " Properties "

	Public Shared ReadOnly Property ReadLength() As Integer
		Get
			Return _LEN_READ
		End Get
	End Property
		''' <summary>
		''' Field order must mirror the parse order in SetReadReceived so that recombined data lays
		''' fields out in the received sequence.
		''' </summary>
		Public ReadOnly Property CombinedReadData() As String
			Get
				Dim sbData As New System.Text.StringBuilder

				sbData.Append( _OutDevSt.Hex )
				For i As Integer = 0 To _eTmsTemp.Length - 1 Step 1
					sbData.Append( _eTmsTemp( i ).Hex )
				Next
				sbData.Append( _RotTemp.Hex )
				sbData.Append( _TmsTemp.Hex )
				sbData.Append( _MtrTemp.Hex )
				sbData.Append( _LinkVolt.Hex )
				sbData.Append( _LinkCrnt.Hex )
				sbData.Append( _SpdMtr.Hex )
				sbData.Append( _PumpId.Hex )
				sbData.Append( _SpdSpv.Hex )
				For i As Integer = 0 To _CtrlTemp.Length - 1 Step 1
					sbData.Append( _CtrlTemp( i ).Hex )
				Next

				Return sbData.ToString
			End Get
		End Property
	Public ReadOnly Property OutputState() As Item.Int16Item
		Get
			Return _OutDevSt
		End Get
	End Property

	Public ReadOnly Property EtmsTemp() As Item.TempItem()
		Get
			Return _eTmsTemp
		End Get
	End Property

	Public ReadOnly Property RotorTemp() As Item.Int16Item
		Get
			Return _RotTemp
		End Get
	End Property

	Public ReadOnly Property InternalTmsTemp() As Item.Int16Item
		Get
			Return _TmsTemp
		End Get
	End Property

	Public ReadOnly Property MotorTemp() As Item.Int16Item
		Get
			Return _MtrTemp
		End Get
	End Property

	Public ReadOnly Property LinkVoltage() As Item.Int08Item
		Get
			Return _LinkVolt
		End Get
	End Property

	Public ReadOnly Property LinkCurrent() As Item.Int08Item
		Get
			Return _LinkCrnt
		End Get
	End Property

	Public ReadOnly Property SpeedMtr() As Item.SpeedItem
		Get
			Return _SpdMtr
		End Get
	End Property

	Public ReadOnly Property PumpId() As Item.Int08Item
		Get
			Return _PumpId
		End Get
	End Property

	Public ReadOnly Property SpeedSpv() As Item.SpeedItem
		Get
			Return _SpdSpv
		End Get
	End Property

	Public ReadOnly Property CtrlTemp() As Item.Int16Item()
		Get
			Return _CtrlTemp
		End Get
	End Property

	Public ReadOnly Property InternalHeatingState() As Boolean
		Get
					' Mask 1 tests bit 0, and mask 2 below tests bit 1, so a word of 3 reports
					' both heating and cooling on.
					Dim idxOutput As Integer = Convert.ToInt32( 1.0 )
			  Return ( _OutDevSt.Int32 And idxOutput ) > 0
		End Get
	End Property

	Public ReadOnly Property InternalCoolingState() As Boolean
		Get
					Dim idxOutput As Integer = Convert.ToInt32( 2.0 )
			  Return ( _OutDevSt.Int32 And idxOutput ) > 0
		End Get
	End Property

	Default Public ReadOnly Property ExternalOutputState( ByVal Index As Integer ) As Boolean
		Get
					' External outputs start at bit 8, so Index 0 tests mask 256 and Index 3 tests
					' 2048. From Index 23 up, 2^(8+Index) exceeds Int32 and Convert.ToInt32 throws
					' OverflowException.
					Dim idxBitShift As Integer = 8 + Index
					Dim idxOutput As Integer = Convert.ToInt32( 2 ^ idxBitShift )
					Return ( _OutDevSt.Int32 And idxOutput ) > 0
		End Get
	End Property

#End Region


#Region " Methods : Inherited "

	  ''' <summary>
	  ''' This is declared Shadows, so a call through a Base.Frame reference runs only the base
	  ''' Initialize and skips Clear.
	  ''' </summary>
	  Public Shadows Sub Initialize()
			MyBase.Initialize()

			Clear()
	  End Sub

	''' <summary>
	''' Each item is replaced with a new instance, so item references taken earlier from the
	''' properties keep their old values. The arrays themselves are reused.
	''' </summary>
	Private Sub Clear()
		  _OutDevSt = New Item.Int16Item( 1, Item.CalcIndex.None )
			For i As Integer = 0 To _eTmsTemp.Length - 1 Step 1
				_eTmsTemp( i ) = New Item.TempItem( 1, Item.CalcIndex.None )
			Next
			_RotTemp = New Item.Int16Item( 1, Item.CalcIndex.None )
			_TmsTemp = New Item.Int16Item( 1, Item.CalcIndex.None )
			_MtrTemp = New Item.Int16Item( 1, Item.CalcIndex.None )
			_LinkVolt = New Item.Int08Item( 1, Item.CalcIndex.None )
			' Link current is the only field built with 10 and CalcIndex.Divide.
			_LinkCrnt = New Item.Int08Item( 10, Item.CalcIndex.Divide )
			_SpdMtr = New Item.SpeedItem( 1, Item.CalcIndex.None )
			_PumpId = New Item.Int08Item( 1, Item.CalcIndex.None )
			_SpdSpv = New Item.SpeedItem( 1, Item.CalcIndex.None )
			For i As Integer = 0 To _CtrlTemp.Length - 1 Step 1
				_CtrlTemp( i ) = New Item.Int16Item( 1, Item.CalcIndex.None )
			Next
	End Sub

	  ''' <summary>
	  ''' Returns True only after every check passes and all fields are parsed. A NAK reply also
	  ''' sets _IsNakRes. When asked, the raw reply is stored before any check, even if it is then
	  ''' rejected.
	  ''' </summary>
	  Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
		  If IsSetCommReceived Then
				_CommRecv(0) = Value
			End If

		  If String.IsNullOrEmpty( Value ) Then
				Return False
			ElseIf Value.StartsWith(CType(Base.CharCode.Nak,String)) Then
				_IsNakRes = True
				Return False
			ElseIf Value.Length < WriteCommand.Length + _LEN_READ Then
                Return False
            ElseIf Not Value.StartsWith(MyBase.StartWithReadCheck) Then
				Return False
            End If

            ' _CommData(0) keeps everything after the echo, including characters past the parsed
            ' fields.
            Dim idxRecv As Integer = WriteCommand.Length
            _CommData(0) = Value.Substring(idxRecv)
			_OutDevSt.Set(Value.Substring(idxRecv, Item.Int16Item.Length), True)
			idxRecv += Item.Int16Item.Length
			For i As Integer = 0 To _eTmsTemp.Length - 1 Step 1
				_eTmsTemp(i).Set(Value.Substring(idxRecv, Item.Int08Item.Length), True)
				idxRecv += Item.Int08Item.Length
			Next
			_RotTemp.Set(Value.Substring(idxRecv, Item.Int16Item.Length), True)
			idxRecv += Item.Int16Item.Length
			_TmsTemp.Set(Value.Substring(idxRecv, Item.Int16Item.Length), True)
			idxRecv += Item.Int16Item.Length
			_MtrTemp.Set(Value.Substring(idxRecv, Item.Int16Item.Length), True)
			idxRecv += Item.Int16Item.Length
			_LinkVolt.Set(Value.Substring(idxRecv, Item.Int08Item.Length), True)
			idxRecv += Item.Int08Item.Length
			_LinkCrnt.Set(Value.Substring(idxRecv, Item.Int08Item.Length), True)
			idxRecv += Item.Int08Item.Length
			_SpdMtr.Set(Value.Substring(idxRecv, Item.Int16Item.Length), True)
			idxRecv += Item.Int16Item.Length
            _PumpId.Set(Value.Substring(idxRecv, Item.Int08Item.Length), True)
            idxRecv += Item.Int08Item.Length
			_SpdSpv.Set(Value.Substring(idxRecv, Item.Int16Item.Length), True)
			idxRecv += Item.Int16Item.Length
			For i As Integer = 0 To _CtrlTemp.Length - 1 Step 1
				_CtrlTemp(i).Set(Value.Substring(idxRecv, Item.Int16Item.Length), True)
				idxRecv += Item.Int16Item.Length
			Next

			Return True
	  End Function

#End Region

	End Class

End Namespace

Namespace Stp.Eeprom

	''' <summary>
	''' Eeprom addresss operation of STP protocol.
	''' </summary>
	Public Class Address

#Region "Fields(Literal)"
		Private Const _ADDR_TOP_EEP As UInt32 = &H0                       '0x00000000
		Private Const _ADDR_TOP_IMG As UInt32 = &H20010000                '0x20010000
		Private Const _ADDR_TOP_DIR As UInt32 = &HC00000                  '0x00C00000
		Private Const _RANGE As UInt32 = &H2000
#End Region

#Region "EEPROM Memory Map Properties(Shared)"
		''' <summary>
		''' First EEPROM Address.
		''' </summary>
		Public Shared ReadOnly Property EepromTop() As UInt32
			Get
				Return _ADDR_TOP_EEP
			End Get
		End Property

		''' <summary>
		''' Terminal EEPROM Address.
		''' </summary>
		Public Shared ReadOnly Property EepromEnd() As UInt32
			Get
				' Each region spans _RANGE = 0x2000 addresses, and the end is inclusive, so
				' EepromEnd is 0x1FFF.
				Return _ADDR_TOP_EEP + (_RANGE - 1)
			End Get
		End Property

		''' <summary>
		''' First Image EEPROM Address.
		''' </summary>
		Public Shared ReadOnly Property ImageTop() As UInt32
			Get
				Return _ADDR_TOP_IMG
			End Get
		End Property

		''' <summary>
		''' Terminal Image EEPROM Address.
		''' </summary>
		Public Shared ReadOnly Property ImageEnd() As UInt32
			Get
				' For example, ImageEnd is 0x20010000 + 0x1FFF = 0x20011FFF.
				Return _ADDR_TOP_IMG + (_RANGE - 1)
			End Get
		End Property

		''' <summary>
		''' First Direct EEPROM Address.
		''' </summary>
		Public Shared ReadOnly Property DirectTop() As UInt32
			Get
				Return _ADDR_TOP_DIR
			End Get
		End Property

		''' <summary>
		''' Terminal Direct EEPROM Address.
		''' </summary>
		Public Shared ReadOnly Property DirectEnd() As UInt32
			Get
				Return _ADDR_TOP_DIR + (_RANGE - 1)
			End Get
		End Property
#End Region

	End Class

	''' <summary>
	''' Calculation for EEPROM.
	''' </summary>
	Public Class Calc

#Region "Methods(Shared)"
		''' <summary>
		''' Calculates current-program checksum.
		''' </summary>
		''' <param name="s">String array of hex-string of EEPROM value.</param>
		''' <returns>Result value of calculation.
		'''   <para>Returns error message if test failed.</para>
		''' </returns>
		Public Shared Function Checksum(ByVal s() As String) As String

			' Only the first 254 entries are read and any extra ones are ignored. Every failure
			' returns "No Data" rather than throwing, so callers must check the returned text.
			Dim _Sum As Integer = 0       '演算結果.
			Dim _Low As Integer = 0       '下位バイト.
			Dim _Hgh As Integer = 0       '上位バイト.

			'引数チェック.
			If s Is Nothing OrElse s.Length < 254 Then Return "No Data"

			'254 words.
			For i As Integer = 0 To (254 - 1)
				'要素チェック.
				If String.IsNullOrEmpty(s(i)) OrElse s(i).Length <> Stp.Item.Int16Item.Length Then Return "No Data"
				'Hex-String to Number.
				If Int32.TryParse(s(i).Substring(0, 2), Globalization.NumberStyles.HexNumber, Nothing, _Low) = False Then Return "No Data"
				' Substring(2, 2) needs each entry to have at least four characters.
				If Int32.TryParse(s(i).Substring(2, 2), Globalization.NumberStyles.HexNumber, Nothing, _Hgh) = False Then Return "No Data"
				'加算.
				_Sum += (_Low + _Hgh)
			Next

			'結果.
			Return Convert.ToString(_Sum, 16).ToUpper().PadLeft(8, "0"c)

		End Function
#End Region

	End Class

	''' <summary>
	''' Store data for the item information.
	''' </summary>
	''' <remarks>Store file it require is created from Tool-Kit.</remarks>
	Public Class ItemInfo

#Region "Fields"
		Private _Addr() As UInt32   '先頭アドレス.
		Private _Name As String     '項目名称.
		Private _Unit As String     '単位.
		Private _Conv As Conv.TypeIndex     '変換方法.
		Private _IsSigned As Boolean   '符号付きか.
		Private _Max As Int32       '最大値.
		Private _Min As Int32       '最小値.
#End Region

#Region "Constructor"
		''' <summary>
		''' Initialize properites.
		''' </summary>
		Public Sub New()
			'0:EEPROM, 1:Image, 2:Direct.
			ReDim Preserve _Addr(System.Enum.GetValues(GetType(AddressIndex)).Length - 1)
			'初期値.
			Initialize()
		End Sub
#End Region

#Region "Properties"
		''' <summary>
		''' EEPROM address.
		''' </summary>
		Public Property AddressEeprom() As UInt32
			Get
				' Indices 0, 1 and 2 are fixed here, so _Addr needs at least three elements. The
				' constructor sizes it from the number of AddressIndex members.
				Return _Addr(0)
			End Get
			Set(ByVal value As UInt32)
				_Addr(0) = value
			End Set
		End Property

		''' <summary>
		''' Image address.
		''' </summary>
		Public Property AddressImage() As UInt32
			Get
				Return _Addr(1)
			End Get
			Set(ByVal value As UInt32)
				_Addr(1) = value
			End Set
		End Property

		''' <summary>
		''' Direct address.
		''' </summary>
		Public Property AddressDirect() As UInt32
			Get
				Return _Addr(2)
			End Get
			Set(ByVal value As UInt32)
				_Addr(2) = value
			End Set
		End Property

		''' <summary>
		''' Array of uint 1-Dimension.
		''' </summary>
		Public Property Address() As UInt32()
			Get
				Return _Addr
			End Get
			Set(ByVal value As UInt32())
				' This replaces the whole array, and Initialize then clears whatever length was
				' assigned.
				_Addr = value
			End Set
		End Property

		''' <summary>
		''' Name of item.
		''' </summary>
		Public Property Name() As String
			Get
				Return _Name
			End Get
			Set(ByVal value As String)
				_Name = value
			End Set
		End Property

		''' <summary>
		''' Unit of item.
		''' </summary>
		Public Property Unit() As String
			Get
				Return _Unit
			End Get
			Set(ByVal value As String)
				_Unit = value
			End Set
		End Property

		''' <summary>
		''' Convesion type. 
		''' </summary>
		Default Public Property ConvType(ByVal IsSetAuto As Boolean) As Conv.TypeIndex
			Get
				Return _Conv
			End Get
			Set(ByVal value As Conv.TypeIndex)
				' With IsSetAuto True, this also resets IsSigned and the range to -32768..32767 or
				' 0..65535. Set ConvType before Maximum and Minimum, or pass False, so custom
				' limits are kept.
				_Conv = value
				If IsSetAuto = True Then
					'符号付き.
					_IsSigned = Conv.Display.IsSigned(value)
					If _IsSigned = True Then
						_Max = Convert.ToInt32(Short.MaxValue)
						_Min = Convert.ToInt32(Short.MinValue)
					Else
						_Max = Convert.ToInt32(UInt16.MaxValue)
						_Min = Convert.ToInt32(UInt16.MinValue)
					End If
				End If
			End Set
		End Property

		''' <summary>
		''' If is value that contains minus symbol.
		''' </summary>
		Public Property IsSigned() As Boolean
			Get
				Return _IsSigned
			End Get
			Set(ByVal value As Boolean)
				_IsSigned = value
			End Set
		End Property

		''' <summary>
		''' Maximum value.
		''' </summary>
		Public Property Maximum() As Int32
			Get
				Return _Max
			End Get
			Set(ByVal value As Int32)
				_Max = value
			End Set
		End Property

		''' <summary>
		''' Minimum value.
		''' </summary>
		Public Property Minimum() As Int32
			Get
				Return _Min
			End Get
			Set(ByVal value As Int32)
				_Min = value
			End Set
		End Property
#End Region

#Region "Methods"
		''' <summary>
		'''  Initialize properites.
		''' </summary>
		Public Sub Initialize()
			Dim i As Integer = 0
			For i = 0 To _Addr.Length - 1
				_Addr(i) = &H0
			Next
			_Name = Stp.Defined.Text.Undefined(False)
			_Unit = String.Empty
			' These defaults match the signed 16-bit range that ConvType sets when IsSigned is
			' True.
			_Conv = CType(0, Conv.TypeIndex)
			_IsSigned = True
			_Max = Convert.ToInt32(Short.MaxValue)
			_Min = Convert.ToInt32(Short.MinValue)
		End Sub
#End Region

	End Class


End Namespace

' Models the ETMS device configuration frame. A fixed-layout read reply is split into two serial
' numbers, cycle timing, four output and four input device configurations, the mountable model
' text and a checksum, and each write parameter is staged by its own setter method. The
' constructor sizes the two device arrays before calling Clear, because Clear fills them element
' by element. Initialize resets the base frame and then rebuilds every item. SetReadReceived reads
' the items in the same order that CombinedReadData concatenates them, so the two must change
' together.
Imports System.Text


Namespace Protocol.N6

	''' <summary>
	''' ETMS デバイス関連
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class EtmsConfig
		Inherits Base.Frame


#Region "項目"

		''' <summary>
		''' パラメータ No.
		''' </summary>
		''' <remarks></remarks>
		Public Enum ParamIndex
			''' <summary>
			''' Members run from 0 to 14 in transmission order, which gives the 15 write slots
			''' reserved in the constructor; inserting or reordering a member shifts every later
			''' slot.
			''' </summary>
			SelronexSerialNumber = 0
			EmsSerialNumber
			CycleBaseTime
			CycleInputPeriod
			CycleOutputPeriod
			''' <summary>
			''' OutputDeviceConfig1 to 4 and InputDeviceConfig1 to 4 must stay consecutive, because
			''' the device setters reach them by adding an index to the first member.
			''' </summary>
			OutputDeviceConfig1
			OutputDeviceConfig2
			OutputDeviceConfig3
			OutputDeviceConfig4
			InputDeviceConfig1
			InputDeviceConfig2
			InputDeviceConfig3
			InputDeviceConfig4
			AvailableModel
			Checksum
		End Enum

		''' <summary>デバイス数</summary>
		Private Const _NUM_DEV As Integer = 4
		''' <summary>長さ: Selronexシリアル番号</summary>
		Private Const _LEN_EDW_SN As Integer = 20
		''' <summary>長さ: EMSシリアル番号</summary>
		Private Const _LEN_EMS_SN As Integer = 20
		''' <summary>長さ: 搭載可能モデル</summary>
		Private Const _LEN_MODEL As Integer = 40		' 40Byte
		''' <summary>長さ: パラメータ読込</summary>
		Private Const _LEN_READ As Integer = 544		' 544Byte
		''' <summary>長さ: パラメータ設定</summary>
		Private Const _LEN_WRITE As Integer = 544		' 544Byte


		''' <summary>項目: Selronexシリアル番号</summary>
		Private _SnEdw As Item.AsciiItem
		''' <summary>項目: EMSシリアル番号</summary>
		Private _SnEms As Item.AsciiItem
		''' <summary>項目: サイクルタイム基礎データ</summary>
		Private _CycleBase As Item.Int16Item
		''' <summary>項目: 入力デバイスの倍数</summary>
		Private _CycleInput As Item.Int08Item
		''' <summary>項目: 出力デバイスの倍数</summary>
		Private _CycleOutput As Item.Int08Item
		''' <summary>項目: 装着デバイス設定(出力×4)</summary>
		Private _OutDevCfg() As EtmsOutDevConfigItem
		''' <summary>項目: 装着デバイス設定(入力×4)</summary>
		Private _InDevCfg() As EtmsInDevConfigItem
		''' <summary>項目: 搭載可能モデル</summary>
		Private _Model As Item.AsciiItem
		''' <summary>項目: パラメータのチェックサム</summary>
		Private _Sum As Item.Int32Item	' 新規 2009-11-06

#End Region


#Region "プロパティ"

		''' <summary>パラメータ数 (パラメータ読込)</summary>
		Public Shared ReadOnly Property ReadLength() As Integer
			Get
				Return _LEN_READ
			End Get
		End Property

		''' <summary>パラメータ数 (パラメータ設定)</summary>
		Public Shared ReadOnly Property WriteLength() As Integer
			Get
				Return _LEN_WRITE
			End Get
		End Property


		''' <summary>データ内容全体を16進数文字列で取得する。(パラメータ読込)</summary>
		Public ReadOnly Property CombinedReadData() As String
			Get
				' Serial numbers and model text are appended as their raw strings, numeric items
				' as hex, and device blocks as their own CombinedData, in the order that
				' SetReadReceived parses them.
				Dim sb As New StringBuilder
				sb.Append(_SnEdw.Strings)			' Selronex シリアル番号
				sb.Append(_SnEms.Strings)			' EMS シリアル番号
				sb.Append(_CycleBase.Hex)			' サイクルタイム基礎データ
				sb.Append(_CycleInput.Hex)			' 入力デバイスの倍数
				sb.Append(_CycleOutput.Hex)			' 出力デバイスの倍数
				For i As Integer = 0 To _OutDevCfg.Length - 1
					sb.Append(_OutDevCfg(i).CombinedData)
				Next
				For i As Integer = 0 To _InDevCfg.Length - 1
					sb.Append(_InDevCfg(i).CombinedData)
				Next
				sb.Append(_Model.Strings)			' 搭載モデル
				sb.Append(_Sum.Hex)					' チェックサム
				Return sb.ToString()
			End Get
		End Property


		''' <summary>項目: Selronexシリアル番号</summary>
		Public ReadOnly Property SelronexSerialNumber() As Item.AsciiItem
			Get
				Return _SnEdw
			End Get
		End Property

		''' <summary>項目: EMSシリアル番号</summary>
		Public ReadOnly Property EmsSerialNumber() As Item.AsciiItem
			Get
				Return _SnEms
			End Get
		End Property

		''' <summary>項目: サイクルタイム基礎データ</summary>
		Public ReadOnly Property CycleBaseTime() As Item.Int16Item
			Get
				Return _CycleBase
			End Get
		End Property

		''' <summary>項目: 入力デバイスの倍数</summary>
		Public ReadOnly Property CycleInputPeriod() As Item.Int08Item
			Get
				Return _CycleInput
			End Get
		End Property

		''' <summary>項目: 出力デバイスの倍数</summary>
		Public ReadOnly Property CycleOutputPeriod() As Item.Int08Item
			Get
				Return _CycleOutput
			End Get
		End Property

		''' <summary>項目: 装着デバイス設定 (出力デバイス)</summary>
		Public ReadOnly Property OutputDeviceConfig() As EtmsOutDevConfigItem()
			Get
				Return _OutDevCfg
			End Get
		End Property

		''' <summary>項目: 装着デバイス設定 (入力デバイス)</summary>
		Public ReadOnly Property InputDeviceConfig() As EtmsInDevConfigItem()
			Get
				Return _InDevCfg
			End Get
		End Property

		''' <summary>項目: 搭載可能モデル</summary>
		Public ReadOnly Property AvailableModel() As Item.AsciiItem
			Get
				Return _Model
			End Get
		End Property

		''' <summary>項目: パラメータのチェックサム</summary>
		Public ReadOnly Property Checksum() As Item.Int32Item
			Get
				Return _Sum
			End Get
		End Property


		''' <summary>項目: 入力デバイスの周期 [秒]</summary>
		Public ReadOnly Property CycleInputPeriodSec() As Double
			Get
				' A base of zero or below falls back to 0.1, and a multiplier below 1 falls back
				' to 1, so an unset frame never yields a zero period; for example, base 0 with
				' input multiplier 5 gives 0.1 × 5 = 0.5 seconds.
				Dim dBase As Double = If(_CycleBase.Int32 < 1, 0.1, _CycleBase.SignedDivided)
				Dim iMulti As Integer = If(_CycleInput.Int32 < 1, 1, _CycleInput.Int32)
				Return dBase * iMulti
			End Get
		End Property

		''' <summary>項目: 出力デバイスの周期 [秒]</summary>
		Public ReadOnly Property CycleOutputPeriodSec() As Double
			Get
				' Same fallbacks as CycleInputPeriodSec but using the output multiplier; base 0
				' with output multiplier 0 gives 0.1 × 1 = 0.1 seconds.
				Dim dBase As Double = If(_CycleBase.Int32 < 1, 0.1, _CycleBase.SignedDivided)
				Dim iMulti As Integer = If(_CycleOutput.Int32 < 1, 1, _CycleOutput.Int32)
				Return dBase * iMulti
			End Get
		End Property

#End Region


#Region "関数・サブルーチン"

		''' <summary>初期化する。</summary>
		Sub New()
			' Registers the command code; no read parameters are sent, and the 15 write slots
			' match the ParamIndex members one for one.
			MyBase.InitializeCommand("61011")
			InitializeReadParamNum(0)
			InitializeWriteParamNum(15)
			' The arrays must be sized before Clear, whose loops run to Length - 1 and would fail
			' on an array that was never allocated.
			Array.Resize(_OutDevCfg, _NUM_DEV)
			Array.Resize(_InDevCfg, _NUM_DEV)
			' The checksum write slot starts at zero, sized as one Int32Item.
			SetWriteParam(ParamIndex.Checksum, 0, Item.Int32Item.Length)
			Clear()
		End Sub


		''' <summary>初期化する。</summary>
		Public Overloads Sub Initialize()
			' Resets the base frame first, then replaces every parsed item with a fresh default
			' instance.
			MyBase.Initialize()
			Me.Clear()
		End Sub


		''' <summary>領域を確保し、クリア (値を代入) する。</summary>
		Private Overloads Sub Clear()
			' Items are created new rather than reset, so references obtained earlier through the
			' read-only properties keep their old values after a Clear.
			_SnEdw = New Item.AsciiItem(_LEN_EDW_SN, " "c)
			_SnEms = New Item.AsciiItem(_LEN_EMS_SN, " "c)
			_CycleBase = New Item.Int16Item(10, Item.CalcIndex.Divide)
			_CycleInput = New Item.Int08Item(1, Item.CalcIndex.None)
			_CycleOutput = New Item.Int08Item(1, Item.CalcIndex.None)
			For i As Integer = 0 To _OutDevCfg.Length - 1
				_OutDevCfg(i) = New EtmsOutDevConfigItem()
			Next
			For i As Integer = 0 To _InDevCfg.Length - 1
				_InDevCfg(i) = New EtmsInDevConfigItem()
			Next
			_Model = New Item.AsciiItem(_LEN_MODEL, " "c)
			_Sum = New Item.Int32Item(1, Item.CalcIndex.None)

			_Sum.Set(0)		' 初期値
		End Sub


		''' <summary>Selronexシリアル番号を設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Sub SetWriteParamSelronexSerialNumber(ByVal Value As String)
			' P.139
			Value = Value.PadRight(10, " "c)
			' Input shorter than 10 characters, including an empty string, is space-padded before
			' StringToCharCode converts 10 characters; a null Value fails at PadRight.
			SetWriteParam(ParamIndex.SelronexSerialNumber, Conv.Strings.StringToCharCode(Value, 10, True), -1, False)
		End Sub


		''' <summary>EMSシリアル番号を設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Sub SetWriteParamEmsSerialNumber(ByVal Value As String)
			' P.139
			Value = Value.PadRight(10, " "c)
			' The same 10-character padding rule applies as for the Selronex serial number.
			SetWriteParam(ParamIndex.EmsSerialNumber, Conv.Strings.StringToCharCode(Value, 10, True), -1, False)
		End Sub


		''' <summary>サイクルタイム基礎データを設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Sub SetWriteParamCycleBaseTime(ByVal Value As Integer)
			' 0x27 0x10 = 10000 = 1秒
			SetWriteParam(ParamIndex.CycleBaseTime, Value, Item.Int16Item.Length)
		End Sub


		''' <summary>入力デバイスの倍数を設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Sub SetWriteParamCycleInputPeriod(ByVal Value As Integer)
			' The multiplier is stored at the width of one Int08Item; CycleInputPeriodSec treats a
			' value below 1 as 1 when reading it back.
			SetWriteParam(ParamIndex.CycleInputPeriod, Value, Item.Int08Item.Length)
		End Sub


		''' <summary>出力デバイスの倍数を設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Sub SetWriteParamCycleOutputPeriod(ByVal Value As Integer)
			SetWriteParam(ParamIndex.CycleOutputPeriod, Value, Item.Int08Item.Length)
		End Sub


		''' <summary>装着デバイス設定 (出力デバイス) を設定する。(パラメータ設定)</summary>
		''' <param name="Index">インデックス</param>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Sub SetWriteParamOutputDeviceConfig(ByVal Index As Integer, ByVal Value As String)
			' Index must be 0 to 3 to stay within the output slots; for example, Index 2 gives
			' OutputDeviceConfig1 + 2 = OutputDeviceConfig3, which is slot 7.
			SetWriteParam(ParamIndex.OutputDeviceConfig1 + Index, Value, EtmsOutDevConfigItem.Length, False)
		End Sub


		''' <summary>装着デバイス設定 (入力デバイス) を設定する。(パラメータ設定)</summary>
		''' <param name="Index">インデックス</param>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Sub SetWriteParamInputDeviceConfig(ByVal Index As Integer, ByVal Value As String)
			' Same mapping but starting from InputDeviceConfig1, which is slot 9, so Index 3
			' reaches slot 12.
			SetWriteParam(ParamIndex.InputDeviceConfig1 + Index, Value, EtmsInDevConfigItem.Length, False)
		End Sub


		''' <summary>搭載モデルを設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Sub SetWriteParamModel(ByVal Value As String)
			' Model text is space-padded to at least 20 characters and converted for 20
			' characters, the same scheme the serial-number setters use with 10.
			Value = Value.PadRight(20, " "c)
			SetWriteParam(ParamIndex.AvailableModel, Conv.Strings.StringToCharCode(Value, 20, True), -1, False)
		End Sub


		''' <summary>データを格納する。(パラメータ読込)</summary>
		''' <param name="Value">データ</param>
		''' <returns>判定 : True=正常/False=異常</returns>
		''' <remarks></remarks>
		Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
			' コマンド実行結果を保存 (解析なし)
			If IsSetCommReceived Then
				' The raw reply is recorded before any validation, so it is kept even when parsing
				' then fails.
				_CommRecv(0) = Value
			End If


			' 無効な場合はエラー
			If String.IsNullOrEmpty(Value) Then
				Return False
			End If

			' NAK
			If Value.StartsWith(CStr(Protocol.Base.CharCode.Nak)) Then
				' A reply starting with NAK sets the inherited NAK flag and leaves every item
				' untouched.
				_IsNakRes = True		' NAK Flag ON
				Return False			' 異常終了
			End If


			' 格納開始位置 (コマンド名分)
			Dim iOffset As Integer = Me.WriteCommand.Length

			' データ長さに満たない場合は処理中止
			If Value.Length < iOffset + _LEN_READ Then
				' A reply that is too short returns before any Substring call, so no item is
				' partly updated.
				Return False
			End If

			' データの長さをチェックする。(固定長のため)
			If Not Value.StartsWith(MyBase.StartWithReadCheck) Then
				' The reply must begin with the base class's expected read prefix; otherwise
				' nothing is stored.
				Return False
			End If


			' データを保存
			_CommData(0) = Value.Substring(iOffset)

			' Each field is taken at the current offset, and the offset is then advanced by that
			' field's length, so the statement order fixes the wire layout. The Selronex serial
			' number occupies the 20 characters right after the command name.
			_SnEdw.Set(Value.Substring(iOffset, _LEN_EDW_SN))		' Selronexシリアル番号
			iOffset += _LEN_EDW_SN
			_SnEms.Set(Value.Substring(iOffset, _LEN_EMS_SN))		' EMSシリアル番号
			iOffset += _LEN_EMS_SN
			_CycleBase.Set(Value.Substring(iOffset, Item.Int16Item.Length), True)	' サイクルタイム基礎データ
			iOffset += Item.Int16Item.Length
			_CycleInput.Set(Value.Substring(iOffset, Item.Int08Item.Length), True)	' 入力デバイスの倍数
			iOffset += Item.Int08Item.Length
			_CycleOutput.Set(Value.Substring(iOffset, Item.Int08Item.Length), True)	' 出力デバイスの倍数
			iOffset += Item.Int08Item.Length
			' Four output blocks follow back to back, then four input blocks, each at its item
			' type's fixed length.
			For i As Integer = 0 To _OutDevCfg.Length - 1							' 装着デバイス出力 x4
				_OutDevCfg(i).Set(Value.Substring(iOffset, EtmsOutDevConfigItem.Length))
				iOffset += EtmsOutDevConfigItem.Length
			Next
			For i As Integer = 0 To _InDevCfg.Length - 1							' 装着デバイス入力 x4
				_InDevCfg(i).Set(Value.Substring(iOffset, EtmsInDevConfigItem.Length))
				iOffset += EtmsInDevConfigItem.Length
			Next
			_Model.Set(Value.Substring(iOffset, _LEN_MODEL))						' 搭載可能モデル
			iOffset += _LEN_MODEL
			_Sum.Set(Value.Substring(iOffset, Item.Int32Item.Length), True)			' チェックサム
			iOffset += Item.Int32Item.Length

			' True is returned only after every field has been stored.
			Return True
		End Function

#End Region

	End Class

End Namespace

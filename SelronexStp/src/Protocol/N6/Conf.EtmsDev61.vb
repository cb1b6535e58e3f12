' Defines three ETMS command frames: one with no parameters in either direction, one that reads a
' single history record, and one that reads or writes the history control values (cycle number,
' start pointer and end pointer). The two data frames share one pattern. The constructor registers
' the command code and parameter counts and then calls Clear, which allocates new items.
' SetReadReceived validates the reply, stores the payload after the command name and fills the
' items in fixed order. CombinedReadData reassembles them as hex in that same order, so a layout
' change must be made in both places.
Imports System.Text


Namespace Protocol.N6

	''' <summary>
	''' ETMS デバイス関連
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class EtmsRomConfig
		Inherits Base.Command


#Region "関数・サブルーチン"

		''' <summary>初期化する。</summary>
		Sub New()
			' Command-only frame: zero read and zero write parameters, and no items to parse.
			MyBase.InitializeCommand("61012")
			InitializeReadParamNum(0)
			InitializeWriteParamNum(0)
		End Sub

#End Region

	End Class


	''' <summary>
	''' ETMS デバイス関連
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class EtmsHistoryInfo
		Inherits Base.Frame


#Region "項目"

		''' <summary>データ数 : パラメータ読込</summary>
		Private Const _LEN_READ As Integer = 144


		''' <summary>項目: 履歴インデックス</summary>
		Private _Index As Item.Int16Item
		''' <summary>項目: サイクル番号</summary>
		Private _Cycle As Item.Int32Item
		''' <summary>[ポンプのステータス]</summary>
		Private _Pump As EtmsPumpInfoItem
		''' <summary>[EMSのステータス]</summary>
		Private _Etms As EtmsStatusInfoItem

#End Region

#Region "プロパティ"

		''' <summary>パラメータ数 (パラメータ読込)</summary>
		Public Shared ReadOnly Property ReadLength() As Integer
			Get
				' Minimum payload length that SetReadReceived requires after the command name.
				Return _LEN_READ
			End Get
		End Property


		''' <summary>データ内容全体を16進数文字列で取得する。(パラメータ読込)</summary>
		Public ReadOnly Property CombinedReadData() As String
			Get
				' The index and cycle are appended as hex and the two status blocks as their own
				' combined text, in parse order.
				Dim sb As New StringBuilder
				sb.Append(_Index.Hex)			' 履歴インデックス
				sb.Append(_Cycle.Hex)			' サイクル番号
				sb.Append(_Pump.CombinedData)	' [ポンプのステータス]
				sb.Append(_Etms.CombinedData)	' [EMSのステータス]
				Return sb.ToString()
			End Get
		End Property


		''' <summary>項目: 履歴インデックス</summary>
		Public ReadOnly Property HistoryIndex() As Item.Int16Item
			Get
				Return _Index
			End Get
		End Property

		''' <summary>項目: サイクル番号</summary>
		Public ReadOnly Property Cycle() As Item.Int32Item
			Get
				Return _Cycle
			End Get
		End Property

		''' <summary>項目: [ポンプのステータス]</summary>
		Public ReadOnly Property Pump() As EtmsPumpInfoItem
			Get
				Return _Pump
			End Get
		End Property

		''' <summary>項目: [EMSのステータス]</summary>
		Public ReadOnly Property Etms() As EtmsStatusInfoItem
			Get
				Return _Etms
			End Get
		End Property

#End Region

#Region "関数・サブルーチン"

		''' <summary>初期化する。</summary>
		Sub New()
			' One read parameter and no write parameters; Clear must run here so the items exist
			' before a reply is parsed or CombinedReadData is read.
			MyBase.InitializeCommand("61021")
			InitializeReadParamNum(1)
			InitializeWriteParamNum(0)
			Clear()
		End Sub


		''' <summary>初期化する。</summary>
		Public Overloads Sub Initialize()
			MyBase.Initialize()
			Me.Clear()
		End Sub


		''' <summary>領域を確保し、クリア (値を代入) する。</summary>
		Private Overloads Sub Clear()
			' New instances replace the old ones, so item references returned earlier keep their
			' prior values.
			_Index = New Item.Int16Item(1, Item.CalcIndex.None)
			_Cycle = New Item.Int32Item(1, Item.CalcIndex.None)
			_Pump = New EtmsPumpInfoItem()
			_Etms = New EtmsStatusInfoItem()
		End Sub


		''' <summary>データを格納する。(パラメータ読込)</summary>
		''' <param name="Value">データ</param>
		''' <returns>判定 : True=正常/False=異常</returns>
		''' <remarks></remarks>
		Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
			' コマンド実行結果を保存 (解析なし)
			If IsSetCommReceived Then
				' The raw reply is recorded before validation and so survives a failed parse.
				_CommRecv(0) = Value
			End If


			' 無効な場合はエラー
			If String.IsNullOrEmpty(Value) Then
				Return False
			End If

			' NAK
			If Value.StartsWith(CStr(Protocol.Base.CharCode.Nak)) Then
				' A NAK reply sets the inherited flag and parses nothing.
				_IsNakRes = True		' NAK Flag ON
				Return False			' 異常終了
			End If


			' 格納開始位置 (コマンド名分)
			Dim iOffset As Integer = Me.WriteCommand.Length

			' データ長さに満たない場合は処理中止
			If Value.Length < iOffset + _LEN_READ Then
				' A short reply returns before any field is touched.
				Return False
			End If

			' データの長さをチェックする。(固定長のため)
			If Not Value.StartsWith(MyBase.StartWithReadCheck) Then
				Return False
			End If


			' データを保存
			_CommData(0) = Value.Substring(iOffset)

			' Fields are read in wire order (history index, cycle number, pump block, EMS status
			' block), each advancing the offset by its own length.
			_Index.Set(Value.Substring(iOffset, Item.Int16Item.Length), True)	' 履歴インデックス
			iOffset += (Item.Int16Item.Length)
			_Cycle.Set(Value.Substring(iOffset, Item.Int32Item.Length), True)	' サイクル番号
			iOffset += (Item.Int32Item.Length)
			_Pump.Set(Value.Substring(iOffset, EtmsPumpInfoItem.Length))		' [ポンプのステータス]
			iOffset += (EtmsPumpInfoItem.Length)
			_Etms.Set(Value.Substring(iOffset, EtmsStatusInfoItem.Length))		' [EMSのステータス]
			iOffset += (EtmsStatusInfoItem.Length)

			Return True
		End Function

#End Region

	End Class


	''' <summary>
	''' ETMS デバイス関連
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class EtmsHistoryControl
		Inherits Base.Frame


#Region "項目"

		''' <summary>パラメータ No.</summary>
		Public Enum ParamIndex
			''' <summary>
			''' Values 0 to 2 match the three write slots reserved in the constructor.
			''' </summary>
			Cycle = 0
			StartPointer
			EndPointer
		End Enum


		''' <summary>データ数 : パラメータ読込</summary>
		Private Const _LEN_READ As Integer = 16


		''' <summary>項目: サイクル番号</summary>
		Private _Cycle As Item.Int32Item

		''' <summary>項目: 開始分のデータのポインタ</summary>
		Private _PtrStart As Item.Int16Item

		''' <summary>項目: 末尾分のデータのポインタ</summary>
		Private _PtrEnd As Item.Int16Item

#End Region

#Region "プロパティ"

		''' <summary>パラメータ数 (パラメータ読込)</summary>
		Public Shared ReadOnly Property ReadLength() As Integer
			Get
				Return _LEN_READ
			End Get
		End Property


		''' <summary>データ内容全体を16進数文字列で取得する。(パラメータ読込)</summary>
		Public ReadOnly Property CombinedReadData() As String
			Get
				Dim sb As New StringBuilder
				sb.Append(_Cycle.Hex)			' サイクル番号
				sb.Append(_PtrStart.Hex)		' 開始分のデータのポインタ
				sb.Append(_PtrEnd.Hex)			' 末尾分のデータのポインタ
				Return sb.ToString()
			End Get
		End Property


		''' <summary>項目: サイクル番号</summary>
		Public ReadOnly Property Cycle() As Item.Int32Item
			Get
				Return _Cycle
			End Get
		End Property

		''' <summary>項目: 開始分のデータのポインタ</summary>
		Public ReadOnly Property StartPointer() As Item.Int16Item
			Get
				Return _PtrStart
			End Get
		End Property

		''' <summary>項目: 末尾分のデータのポインタ</summary>
		Public ReadOnly Property EndPointer() As Item.Int16Item
			Get
				Return _PtrEnd
			End Get
		End Property

#End Region

#Region "関数・サブルーチン"

		''' <summary>初期化する。</summary>
		Sub New()
			' No read parameters and three write slots, one for each ParamIndex member.
			MyBase.InitializeCommand("61022")
			InitializeReadParamNum(0)
			InitializeWriteParamNum(3)
			Clear()
		End Sub


		''' <summary>初期化する。</summary>
		Public Overloads Sub Initialize()
			MyBase.Initialize()
			Me.Clear()
		End Sub


		''' <summary>領域を確保し、クリア (値を代入) する。</summary>
		Private Overloads Sub Clear()
			_Cycle = New Item.Int32Item(1, Item.CalcIndex.None)
			_PtrStart = New Item.Int16Item(1, Item.CalcIndex.None)
			_PtrEnd = New Item.Int16Item(1, Item.CalcIndex.None)
		End Sub


		''' <summary>サイクル番号を設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値 (Hex)</param>
		''' <remarks></remarks>
		Public Overloads Sub SetWriteParamCycle(ByVal Value As String)
			' The text overload passes the value as given together with False, while the Integer
			' overload passes a number; both size it as one Int32Item.
			SetWriteParam(ParamIndex.Cycle, Value, Item.Int32Item.Length, False)
		End Sub

		''' <summary>サイクル番号を設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Overloads Sub SetWriteParamCycle(ByVal Value As Integer)
			SetWriteParam(ParamIndex.Cycle, Value, Item.Int32Item.Length)
		End Sub


		''' <summary>開始分のデータのポインタを設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値 (Hex)</param>
		''' <remarks></remarks>
		Public Overloads Sub SetWriteParamStartPointer(ByVal Value As String)
			SetWriteParam(ParamIndex.StartPointer, Value, Item.Int16Item.Length, False)
		End Sub

		''' <summary>開始分のデータのポインタを設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Overloads Sub SetWriteParamStartPointer(ByVal Value As Integer)
			SetWriteParam(ParamIndex.StartPointer, Value, Item.Int16Item.Length)
		End Sub


		''' <summary>末尾分のデータのポインタを設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値 (Hex)</param>
		''' <remarks></remarks>
		Public Overloads Sub SetWriteParamEndPointer(ByVal Value As String)
			SetWriteParam(ParamIndex.EndPointer, Value, Item.Int16Item.Length, False)
		End Sub

		''' <summary>末尾分のデータのポインタを設定する。(パラメータ設定)</summary>
		''' <param name="Value">設定値</param>
		''' <remarks></remarks>
		Public Overloads Sub SetWriteParamEndPointer(ByVal Value As Integer)
			SetWriteParam(ParamIndex.EndPointer, Value, Item.Int16Item.Length)
		End Sub


		''' <summary>履歴制御コマンドを「全クリア」にする。(パラメータ設定)</summary>
		''' <remarks></remarks>
		Public Sub SetWriteParamAllClear()
			' An all-clear is expressed as zero in all three slots, each written at its own item
			' width.
			SetWriteParam(ParamIndex.Cycle, 0, Item.Int32Item.Length)
			SetWriteParam(ParamIndex.StartPointer, 0, Item.Int16Item.Length)
			SetWriteParam(ParamIndex.EndPointer, 0, Item.Int16Item.Length)
		End Sub


		''' <summary>データを格納する。(パラメータ読込)</summary>
		''' <param name="Value">データ</param>
		''' <returns>判定 : True=正常/False=異常</returns>
		''' <remarks></remarks>
		Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
			' コマンド実行結果を保存 (解析なし)
			If IsSetCommReceived Then
				' The raw reply is kept before validation, even if the checks below reject it.
				_CommRecv(0) = Value
			End If


			' 無効な場合はエラー
			If String.IsNullOrEmpty(Value) Then
				Return False
			End If

			' NAK
			If Value.StartsWith(CStr(Protocol.Base.CharCode.Nak)) Then
				' A NAK reply sets the inherited flag and leaves the items unchanged.
				_IsNakRes = True		' NAK Flag ON
				Return False			' 異常終了
			End If


			' 格納開始位置 (コマンド名分)
			Dim iOffset As Integer = Me.WriteCommand.Length

			' データ長さに満たない場合は処理中止
			If Value.Length < iOffset + _LEN_READ Then
				' A reply shorter than the command name plus 16 characters is rejected before
				' parsing.
				Return False
			End If

			' データの長さをチェックする。(固定長のため)
			If Not Value.StartsWith(MyBase.StartWithReadCheck) Then
				Return False
			End If


			' データを保存
			_CommData(0) = Value.Substring(iOffset)

			' The reply layout is the cycle number followed by the start pointer and then the end
			' pointer.
			_Cycle.Set(Value.Substring(iOffset, Item.Int32Item.Length), True)		' サイクル番号
			iOffset += Item.Int32Item.Length
			_PtrStart.Set(Value.Substring(iOffset, Item.Int16Item.Length), True)	' 開始分のデータのポインタ
			iOffset += Item.Int16Item.Length
			_PtrEnd.Set(Value.Substring(iOffset, Item.Int16Item.Length), True)		' 末尾分のデータのポインタ
			iOffset += Item.Int16Item.Length

			Return True
		End Function

#End Region

	End Class

End Namespace

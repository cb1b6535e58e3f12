' Reads and writes the real-time clock over the "s" command. Nine parallel items hold year, month,
' day, battery, weekday, hour, minutes, seconds and century. SetReadReceived fills them from the
' reply in that order; the format properties join their Bcd text into date strings, and
' CombinedData joins their Hex text in the same order. The SetWriteParam methods fill the nine
' write slots, one per ParamIndex member, independently of the received items.
Imports System.Text

Namespace Protocol.Char
    ''' <summary>
    ''' リアルタイムクロック(detector)コマンド
    '''　コマンド「s」
    ''' </summary>
    ''' <remarks>フォーマット参照</remarks>
    Public Class Rtc
        Inherits Base.Frame

        ''' <summary>
        ''' Minimum payload length after the command echo; the seven Int08Item and two Int04Item
        ''' fields sliced in SetReadReceived must fit within it.
        ''' </summary>
        Private Const _LEN_READ As Integer = 16

        ''' <summary>
        ''' 受信アイテム定義(順に定義すること)
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ParamIndex
            ''' <summary>
            ''' Members are numbered 0 to 8 and used as write slot indexes, which is why the
            ''' constructor reserves nine write parameters; their order matches the order in which
            ''' fields are parsed from the reply.
            ''' </summary>
            Year
            Month
            Day
            Battery
            WeekDay
            Hour
            Minutes
            Seconds
            Century
        End Enum

        ''' <summary>
        ''' 年 (BCD)
        ''' </summary>
        Private _Year As Item.Int08Item

        ''' <summary>
        ''' 月 (BCD)
        ''' </summary>
        Private _Month As Item.Int08Item

        ''' <summary>
        ''' 日 (BCD)
        ''' </summary>
        Private _Day As Item.Int08Item

        ''' <summary>
        ''' Rtc電池で動作しているか (0-100%)
        ''' </summary>
        Private _Battery As Item.Int04Item

        ''' <summary>
        ''' 曜日 (sunday=1…Saturday=7)
        ''' </summary>
        Private _WeekDay As Item.Int04Item

        ''' <summary>
        ''' 時 (BCD)
        ''' </summary>
        Private _Hour As Item.Int08Item

        ''' <summary>
        ''' 分 00-60 (BCD)
        ''' </summary>
        Private _Minutes As Item.Int08Item

        ''' <summary>
        ''' 秒 00-60 (BCD)
        ''' </summary>
        Private _Seconds As Item.Int08Item

        ''' <summary>
        ''' 世紀 (BCD)
        ''' </summary>
        Private _Century As Item.Int08Item
#Region " コンストラクタ "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every item is created here, so the properties return objects even before any reply;
            ' Battery and WeekDay are Int04Item while the rest are Int08Item.
            MyBase.New()
            'Commnad名を設定
            InitializeCommand("s")
            '受信データ数の設定　READコマンドでは　0固定
            InitializeReadParamNum(0)
            '送信データ数の設定
            InitializeWriteParamNum(9)

            'インスタンスの作成
            _Year = New Item.Int08Item(1, Item.CalcIndex.None)
            _Month = New Item.Int08Item(1, Item.CalcIndex.None)
            _Day = New Item.Int08Item(1, Item.CalcIndex.None)
            _Battery = New Item.Int04Item(1, Item.CalcIndex.None)
            _WeekDay = New Item.Int04Item(1, Item.CalcIndex.None)
            _Hour = New Item.Int08Item(1, Item.CalcIndex.None)
            _Minutes = New Item.Int08Item(1, Item.CalcIndex.None)
            _Seconds = New Item.Int08Item(1, Item.CalcIndex.None)
            _Century = New Item.Int08Item(1, Item.CalcIndex.None)

        End Sub
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property Year() As Item.Int08Item
            Get
                Return _Year
            End Get
        End Property

        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property Month() As Item.Int08Item
            Get
                Return _Month
            End Get
        End Property

        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property Day() As Item.Int08Item
            Get
                Return _Day
            End Get
        End Property

        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property Battery() As Item.Int04Item
            Get
                Return _Battery
            End Get
        End Property

        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property WeekDay() As Item.Int04Item
            Get
                Return _WeekDay
            End Get
        End Property

        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property Hour() As Item.Int08Item
            Get
                Return _Hour
            End Get
        End Property

        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property Minutes() As Item.Int08Item
            Get
                Return _Minutes
            End Get
        End Property

        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property Seconds() As Item.Int08Item
            Get
                Return _Seconds
            End Get
        End Property

        ''' <summary>
        ''' 全領域固定長のため、Peekは-1をセットし、コマンド解析で長さを求める。
        ''' </summary>
        Public ReadOnly Property Century() As Item.Int08Item
            Get
                Return _Century
            End Get
        End Property

        ''' <summary>
        ''' 年月日時分の文字列。
        ''' </summary>
        Public ReadOnly Property RtcFormatYYYYMMDDHHMI() As String
            Get
                ' The year is the Century text followed directly by the Year text, with no
                ' separator; the YY variants below leave Century out.
                Return String.Format("{0}{1}/{2}/{3} {4}:{5}", _Century.Bcd, _Year.Bcd, _Month.Bcd, _Day.Bcd, _Hour.Bcd, _Minutes.Bcd)
            End Get
        End Property

        ''' <summary>
        ''' 年月日時分の文字列。
        ''' </summary>
        Public ReadOnly Property RtcFormatYYMMDDHHMI() As String
            Get
                Return String.Format("{0}/{1}/{2} {3}:{4}", _Year.Bcd, _Month.Bcd, _Day.Bcd, _Hour.Bcd, _Minutes.Bcd)
            End Get
        End Property

        ''' <summary>
        ''' 年月日時分秒の文字列。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property RtcFormatYYYYMMDDHHMISS() As String
            Get
                ' Same layout as RtcFormatYYYYMMDDHHMI, with Seconds appended after a colon.
                Return String.Format("{0}{1}/{2}/{3} {4}:{5}:{6}", _Century.Bcd, _Year.Bcd, _Month.Bcd, _Day.Bcd, _Hour.Bcd, _Minutes.Bcd, _Seconds.Bcd)
            End Get
        End Property

        ''' <summary>
        ''' 年月日時分秒の文字列。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property RtcFormatYYMMDDHHMISS() As String
            Get
                ' Two-digit-year layout with seconds; Century does not appear at all.
                Return String.Format("{0}/{1}/{2} {3}:{4}:{5}", _Year.Bcd, _Month.Bcd, _Day.Bcd, _Hour.Bcd, _Minutes.Bcd, _Seconds.Bcd)
            End Get
        End Property

        ''' <summary>
        ''' 受信データの連結。
        ''' </summary>
        Public ReadOnly Property CombinedData() As String
            Get
                Dim sb As New StringBuilder
                ' Appends the Hex text of each item in the same order the reply is parsed, Battery
                ' and WeekDay included, so the result follows the payload's field sequence.
                sb.Append(_Year.Hex)
                sb.Append(_Month.Hex)
                sb.Append(_Day.Hex)
                sb.Append(_Battery.Hex)
                sb.Append(_WeekDay.Hex)
                sb.Append(_Hour.Hex)
                sb.Append(_Minutes.Hex)
                sb.Append(_Seconds.Hex)
                sb.Append(_Century.Hex)
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamYear(ByVal Value As String)
            ' The caller supplies the value as text; the width argument matches the Int08Item
            ' field read back at the same position.
            SetWriteParam(ParamIndex.Year, Value, Item.Int08Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamMonth(ByVal Value As String)
            SetWriteParam(ParamIndex.Month, Value, Item.Int08Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamDay(ByVal Value As String)
            SetWriteParam(ParamIndex.Day, Value, Item.Int08Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamBattery(ByVal Value As String)
            ' Battery gets half of Int08Item.Length through integer division, unlike the
            ' full-width slots; this slot pairs with the Int04Item Battery field.
            SetWriteParam(ParamIndex.Battery, Value, Item.Int08Item.Length \ 2, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamWeekDay(ByVal Value As String)
            ' WeekDay uses the same half width as Battery.
            SetWriteParam(ParamIndex.WeekDay, Value, Item.Int08Item.Length \ 2, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamHour(ByVal Value As String)
            SetWriteParam(ParamIndex.Hour, Value, Item.Int08Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamMinutes(ByVal Value As String)
            SetWriteParam(ParamIndex.Minutes, Value, Item.Int08Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamSeconds(ByVal Value As String)
            SetWriteParam(ParamIndex.Seconds, Value, Item.Int08Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamCentury(ByVal Value As String)
            ' Century is the last slot, index 8, matching the last field parsed from the reply.
            SetWriteParam(ParamIndex.Century, Value, Item.Int08Item.Length, False)
        End Sub

#End Region

#Region " Sub\Function "
        ''' <summary>
        ''' 読込みデータをセットし、解析する。(POLLING用として、IsSetCommReceivedを用意)
        ''' </summary>
        ''' <param name="Value">読込みデータ</param>
        ''' <returns>解析結果</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            ' The raw reply is stored before any check when IsSetCommReceived is True, so a failed
            ' or empty reply still overwrites _CommRecv(0).
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then
                Return False
            End If

            ' NAK応答チェック
            If Value.StartsWith(Base.CharCode.Nak) Then
                ' A NAK is detected before the length check, so a short NAK reply sets _IsNakRes
                ' rather than being rejected as too short.
                _IsNakRes = True
                Return False
            End If

            Dim intStart As Integer

            'ストップからチェック開始
            intStart = WriteCommand.Length

            'プロトコル長を判定し、エラーなら異常
            If Value.Length < intStart + _LEN_READ Then
                ' Example: with a WriteCommand of 2 characters, the reply needs at least 18
                ' characters here; anything shorter fails before any item changes.
                Return False
            End If

            'ヘッダーを確認
            If Not Value.StartsWith(StartWithReadCheck) Then
                ' A failed header check also returns before _CommData or any item is touched, so
                ' the earlier values stay.
                Return False
            End If

            'Ｗｒｉｔｅコマンドを除いた受信データを保存するためのコード。
            _CommData(0) = Value.Substring(intStart)
            ' Fields are consumed in a fixed sequence, each Substring starting where the previous
            ' one ended; intStart advances by the width of the item just read.
            _Year.Set(Value.Substring(intStart, Item.Int08Item.Length), True)
            intStart += Item.Int08Item.Length

            _Month.Set(Value.Substring(intStart, Item.Int08Item.Length), True)
            intStart += Item.Int08Item.Length

            _Day.Set(Value.Substring(intStart, Item.Int08Item.Length), True)
            intStart += Item.Int08Item.Length

            ' Battery and WeekDay advance by Int04Item.Length rather than Int08Item.Length, so the
            ' offset of every later field depends on that narrower width.
            _Battery.Set(Value.Substring(intStart, Item.Int04Item.Length), True)
            intStart += Item.Int04Item.Length

            _WeekDay.Set(Value.Substring(intStart, Item.Int04Item.Length), True)
            intStart += Item.Int04Item.Length

            ' Hour, Minutes and Seconds follow the two narrow fields, each at full Int08Item
            ' width.
            _Hour.Set(Value.Substring(intStart, Item.Int08Item.Length), True)
            intStart += Item.Int08Item.Length

            _Minutes.Set(Value.Substring(intStart, Item.Int08Item.Length), True)
            intStart += Item.Int08Item.Length

            _Seconds.Set(Value.Substring(intStart, Item.Int08Item.Length), True)
            intStart += Item.Int08Item.Length

            ' Century is read last, even though it forms the leading part of the year in the
            ' format properties.
            _Century.Set(Value.Substring(intStart, Item.Int08Item.Length), True)
            intStart += Item.Int08Item.Length

            ' True means all nine items were set from this reply.
            Return True
        End Function
#End Region
    End Class
End Namespace

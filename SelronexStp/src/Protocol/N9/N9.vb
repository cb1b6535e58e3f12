' Defines the command frames whose codes start with "9", one class per command, each fixing its
' five-character command code in the constructor and declaring how many read and write parameters
' the base frame keeps. Each class resets its own data items through a private Clear, which both
' the constructor and Initialize call. Outgoing values are staged with the base SetReadParam or
' SetWriteParam helpers. Replies come back through SetReadReceived or SetWriteReceived, which
' store the raw text, flag a leading NAK, check length and header, then cut fixed-width hex fields
' from just after the header into Int08Item, Int16Item or CommCountItem members. Several classes
' only set a command code and take everything else from their base.
Option Strict On
Option Explicit On

Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item

Namespace Protocol.N9

    '#######################################################################
    ''' <summary>
    ''' 通信回数
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CommCount
        Inherits Protocol.Base.Frame

        '固有定数の宣言
        Private Const _LEN_READ_MIN As Integer = 4 'Readオペレーションのデータ最少長
        Private Const _LEN_WRITE As Integer = 2 'Writeオペレーションのデータ長

        ''' <summary>
        ''' Only sizes _Info before any reply has been parsed; a successful parse resizes it to
        ''' whatever channel count the device reports, and Clear brings it back to this size.
        ''' </summary>
        Private Const _DEF_NUM_CH As Integer = 4 'チャンネル数の規定値
        Private Const _CODE_ALL_CH As String = "FF" 'チャンネル指定は全てのチャンネルの場合のコード

        'データ項目とパラメータ長の宣言
        Private _ChAsk As Item.Int08Item '要求チャンネル
        Private _ChNum As Item.Int08Item 'チャンネル合計数
        ''' <summary>
        ''' One entry per channel in reply order; its length follows the last parsed channel count,
        ''' or 4 after Clear.
        ''' </summary>
        Private _Info() As CommCountItem 'チャンネルの通信回数

        'コンストラクタ
        Public Sub New()

            ' The code comes first, then the parameter counts: one read parameter
            ' (ParamIndex.ChAsk + 1 = 1), the channel to ask for, and no write parameters. Clear
            ' must run last because it builds the items the properties hand out.
            MyBase.InitializeCommand("9000A")

            'コマンドのパラメータ個数の指定
            MyBase.InitializeReadParamNum(ParamIndex.ChAsk + 1)
            MyBase.InitializeWriteParamNum(0)

            'メンバー変数の初期化
            Call Clear()

        End Sub

        ''' <summary>Readオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property ReadLength(Num As Integer) As Integer
            Get
                ' The reply length grows with the channel count: the 4 characters ahead of the
                ' per-channel blocks, plus one CommCountItem.Length per channel. For example, Num
                ' = 4 gives 4 + 4 × CommCountItem.Length. SetReadReceived checks the reported
                ' count against the same formula.
                Return _LEN_READ_MIN + (CommCountItem.Length * (Num)) 'チャンネル数によって変わる
            End Get
        End Property

        ''' <summary>Writeオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>読み込み時に常に一定の内容（ASCIIコード表記）</summary>
        Public Shadows ReadOnly Property StartWithReadCheck As String
            Get
                ' Declared Shadows, so SetReadReceived here compares the reply with element 1 of
                ' _CommCmd followed by the first character of read parameter 0. A caller holding a
                ' Protocol.Base.Frame reference gets the base version instead.
                Dim Buf As New System.Text.StringBuilder
                Buf.Append(_CommCmd(1)) 'ヘッダー
                Buf.Append(_CommParam(0)(0)) 'アスタリスク
                Return Buf.ToString
            End Get
        End Property

        ''' <summary>要求チャンネルがすべてのチャンネルか</summary>
        Public ReadOnly Property IsAllChannel As Boolean
            Get
                ' Compares the hex text of the parsed requested channel with the same code that
                ' SetReadParamChAskAll sends. It therefore reflects the last reply, not the
                ' request that is currently staged.
                Return _ChAsk.Hex = _CODE_ALL_CH
            End Get
        End Property
        ''' <summary>要求チャンネル【取得】</summary>
        Public ReadOnly Property AskedChannel As Item.Int08Item
            Get
                Return _ChAsk
            End Get
        End Property
        ''' <summary>チャンネル合計数【取得】</summary>
        Public ReadOnly Property ChannelNum As Item.Int08Item
            Get
                Return _ChNum
            End Get
        End Property
        ''' <summary>通信回数【取得】</summary>
        Public ReadOnly Property Info As CommCountItem()
            Get
                Return _Info
            End Get
        End Property

        ''' <summary>変数の初期化</summary>
        Public Shadows Sub Initialize()
            ' Declared Shadows, so Clear runs only when this is called through a CommCount
            ' reference; through a Protocol.Base.Frame reference only the base Initialize runs.
            MyBase.Initialize()
            Call Clear()
        End Sub
        ''' <summary>メンバー変数のクリア</summary>
        Private Sub Clear()
            '通信変数の初期化
            ReDim Preserve _Info(_DEF_NUM_CH - 1) 'ノーマルデフォルト

            _ChAsk = New Int08Item
            _ChNum = New Int08Item
            ' Every slot gets a fresh item, so values from an earlier reply, including any slots
            ' kept by ReDim Preserve, are discarded.
            For Ch As Integer = 0 To _Info.Length - 1
                _Info(Ch) = New CommCountItem
            Next
        End Sub

        ''' <summary>読み込み時パラメータの設定【読み込み】</summary>
        Public Sub SetReadParamChAsk(Value As Integer)
            ' Hands the channel number to the base helper with the Int08Item width;
            ' SetReadParamChAskAll passes the all-channels code as text instead.
            Call SetReadParam(ParamIndex.ChAsk, Value, Int08Item.Length)
        End Sub
        ''' <summary>読み込み時パラメータの設定【読み込み】</summary>
        Public Sub SetReadParamChAskAll()
            Call SetReadParam(ParamIndex.ChAsk, _CODE_ALL_CH, Int08Item.Length, False)
        End Sub

        ''' <summary>読み込み時の受信データからパラメータを設定する【読み込み】</summary>
        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            ' The raw reply is stored before any validation, so it is kept even when parsing fails
            ' below.
            If IsSetCommReceived Then _CommRecv(0) = Value

            If String.IsNullOrEmpty(Value) Then Return False
            ' A reply starting with NAK sets _IsNakRes and returns False before any data item is
            ' touched.
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'ヘッダー部分のデータ長分はある前提（すべてのコマンドに共通）
            Dim Ptr As Integer = WriteCommand.Length
            ' The length check runs before the header comparison and the Substring calls for the
            ' two fixed fields, so a reply shorter than header + 4 characters returns False
            ' without an exception.
            If Value.Length < (Ptr + _LEN_READ_MIN) Then Return False
            If Not Value.StartsWith(StartWithReadCheck) Then Return False

            '受信データ（コマンドコード含む）の保存
            _CommData(0) = Value.Substring(Ptr)

            '各データ項目のリードデータからの切り出しとパラメータ設定
            _ChAsk.Set(Value.Substring(Ptr, Int08Item.Length), True) : Ptr += Int08Item.Length
            _ChNum.Set(Value.Substring(Ptr, Int08Item.Length), True) : Ptr += Int08Item.Length

            ' The count comes from the device's reply, not from the request, so the second length
            ' check has to validate against this value.
            Dim Num As Integer = _ChNum.Int32
            ' If this returns False, _ChAsk and _ChNum already hold the new reply's values while
            ' _Info keeps its previous items. Example: Num = 2 needs at least WriteCommand.Length
            ' + 4 + 2 × CommCountItem.Length characters.
            If Value.Length < (WriteCommand.Length + _LEN_READ_MIN + (CommCountItem.Length * Num)) Then Return False

            ' Resizes only when the reported count differs; Num = 0 leaves an empty array. The
            ' loop below replaces every element, so nothing kept by Preserve survives.
            If _Info.Length <> Num Then ReDim Preserve _Info(Num - 1)
            For Ch As Integer = 0 To Num - 1
                _Info(Ch) = New CommCountItem
                ' Channels are consumed in order, so channel k starts k × CommCountItem.Length
                ' characters after the end of the two one-byte fields.
                _Info(Ch).Set(Value.Substring(Ptr, CommCountItem.Length)) : Ptr += CommCountItem.Length
            Next

            Return True
        End Function

        ''' <summary>
        ''' Gives the position of each read parameter in the base list; the constructor sizes that
        ''' list as ChAsk + 1.
        ''' </summary>
        Public Enum ParamIndex
            ChAsk = 0
        End Enum

    End Class
    '#######################################################################
    Public Class RemoteOutputTest : Inherits BaseOutputTest
        ''' <summary>
        ''' Only chooses the command code; parameters and reply handling all come from
        ''' BaseOutputTest, as in the other output-test classes below.
        ''' </summary>
        Public Sub New()
            MyBase.InitializeCommand("90010")
        End Sub
    End Class
    '#######################################################################
    Public Class RemoteInputTest : Inherits InputTestBase
        ''' <summary>
        ''' Only chooses the command code; the rest comes from InputTestBase, as in OptionInputTest.
        ''' </summary>
        Public Sub New()
            MyBase.InitializeCommand("90011")
        End Sub
    End Class
    '#######################################################################
    Public Class LedOutputTest : Inherits BaseOutputTest
        Public Sub New()
            MyBase.InitializeCommand("90012")
        End Sub
    End Class
    '#######################################################################
    Public Class TmsOutputTest : Inherits BaseOutputTest
        Public Sub New()
            MyBase.InitializeCommand("90014")
        End Sub
    End Class
    '#######################################################################
    Public Class OptionInputTest : Inherits InputTestBase
        Public Sub New()
            MyBase.InitializeCommand("90017")
        End Sub
    End Class
    '#######################################################################
    Public Class ServiceKey : Inherits Protocol.Base.Frame

        '固有定数の宣言
        Private Const _LEN_READ As Integer = 4 'Readオペレーションのデータ長
        Private Const _LEN_WRITE As Integer = 4 'Writeオペレーションのデータ長
        ''' <summary>
        ''' Both special codes are four hex characters, matching the 4-character write length used
        ''' when they are staged.
        ''' </summary>
        Private Const _CODE_EXIT As String = "0000" 'サービスプログラム終了時のキーコード
        Private Const _CODE_HW As String = "FFFF" 'ハードウェアリセット時のキーコード


        'データ項目とパラメータ長の宣言
        Private _Code As Item.Int16Item 'キーコード

        'コンストラクタ
        Public Sub New()

            ' No read parameters and one write parameter, the key code; the read reply returns a
            ' single Int16Item.
            MyBase.InitializeCommand("90100")

            'コマンドのパラメータ個数の指定
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(ParamIndex.Code + 1)

            'メンバー変数の初期化
            Call Clear()

        End Sub

        ''' <summary>Readオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>Writeオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>結合された受信データ【取得】</summary>
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Buf As New System.Text.StringBuilder
                Buf.Append(_Code.Hex) '(0)
                Return Buf.ToString
            End Get
        End Property

        ''' <summary>"0000":終了コード【読み込み】</summary>
        Public Shared ReadOnly Property ExitCode As String
            Get
                Return _CODE_EXIT
            End Get
        End Property
        ''' <summary>"FFFF"ハードウェアリセットコード【読み込み】</summary>
        Public Shared ReadOnly Property HardwareCode As String
            Get
                Return _CODE_HW
            End Get
        End Property

        ''' <summary>キーコード【取得】</summary>
        Public ReadOnly Property Code As Int16Item
            Get
                Return _Code
            End Get
        End Property

        ''' <summary>変数の初期化</summary>
        Public Overrides Sub Initialize()
            ' This one is Overrides, so resetting through a Protocol.Base.Frame reference also
            ' clears _Code.
            MyBase.Initialize()
            Call Clear()
        End Sub
        ''' <summary>メンバー変数のクリア</summary>
        Private Sub Clear()
            '通信変数の初期化
            _Code = New Int16Item
        End Sub

        ''' <summary>書き込み時パラメータの設定【書き込み】</summary>
        Public Sub SetWriteParamCode(Value As String)
            Call SetWriteParam(ParamIndex.Code, Value, Int16Item.Length, False)
        End Sub
        Public Sub SetWriteParamCodeMyself()
            ' Sends back the code parsed from the last read reply, or a fresh item's hex after
            ' Clear.
            Call SetWriteParam(ParamIndex.Code, _Code.Hex, Int16Item.Length, False)
        End Sub
        Public Sub SetWriteParamCodeExit()
            Call SetWriteParam(ParamIndex.Code, _CODE_EXIT, Int16Item.Length, False)
        End Sub
        Public Sub SetWriteParamCodeHardware()
            Call SetWriteParam(ParamIndex.Code, _CODE_HW, Int16Item.Length, False)
        End Sub

        ''' <summary>読み込み時の受信データからパラメータを設定する【読み込み】</summary>
        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If IsSetCommReceived Then _CommRecv(0) = Value

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'ヘッダー部分のデータ長分はある前提（すべてのコマンドに共通）
            Dim Ptr As Integer = WriteCommand.Length
            If Value.Length < (Ptr + _LEN_READ) Then Return False
            If Not Value.StartsWith(StartWithReadCheck) Then Return False

            '受信データ（コマンドコード含む）の保存
            _CommData(0) = Value.Substring(Ptr)

            ' The key code is cut from just after the header; _CommData(0) above keeps the whole
            ' tail, including any characters beyond it.
            _Code.Set(Value.Substring(Ptr, Int16Item.Length), True) : Ptr += Int16Item.Length

            Return True
        End Function

        ''' <summary>コマンドパラメータインデックス</summary>
        Public Enum ParamIndex
            Code = 0
        End Enum

    End Class
    '#######################################################################
    Public Class Generation : Inherits Protocol.Base.Frame

        '固有定数の宣言
        Private Const _LEN_READ As Integer = 2 'Readオペレーションのデータ長

        'データ項目とパラメータ長と単位の宣言
        Private _Info As Int08Item 'バージョン世代

        'コンストラクタ
        Public Sub New()

            ' A pure query: neither side has parameters, and the reply carries one Int08Item.
            MyBase.InitializeCommand("90200")

            'コマンドのパラメータ個数の指定
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(0)

            'メンバー変数の初期化
            Call Clear()

        End Sub

        ''' <summary>Readオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>結合された受信データ【取得】</summary>
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Buf As New System.Text.StringBuilder
                Buf.Append(_Info.Hex) '(0-1)
                Return Buf.ToString
            End Get
        End Property

        ''' <summary>世代情報【取得】</summary>
        Public ReadOnly Property Information As Int08Item
            Get
                Return _Info
            End Get
        End Property
        ''' <summary>世代【取得】</summary>
        Public ReadOnly Property Major As Integer
            Get
                Dim Ret As Integer = 0
                If Not String.IsNullOrEmpty(_Info.Hex) Then
                    ' Takes the first hex digit of the parsed value, so Hex "1A" gives Major 1. An
                    ' empty Hex skips parsing, and a non-hex digit makes TryParse leave Ret at 0.
                    Integer.TryParse(_Info.Hex.Substring(0, 1), Globalization.NumberStyles.HexNumber, Nothing, Ret)
                End If
                Return Ret
            End Get
        End Property
        ''' <summary>バージョン【取得】</summary>
        Public ReadOnly Property Minor As Integer
            Get
                Dim Ret As Integer = 0
                If Not String.IsNullOrEmpty(_Info.Hex) Then
                    ' Takes the second hex digit, so "1A" gives Minor 10; the zero fallbacks are
                    ' the same as in Major.
                    Integer.TryParse(_Info.Hex.Substring(1, 1), Globalization.NumberStyles.HexNumber, Nothing, Ret)
                End If
                Return Ret
            End Get
        End Property

        ''' <summary>変数の初期化</summary>
        Public Shadows Sub Initialize()
            ' Declared Shadows, so Clear is skipped when this is called through a
            ' Protocol.Base.Frame reference.
            MyBase.Initialize()
            Call Clear()
        End Sub
        ''' <summary>メンバー変数のクリア</summary>
        Private Sub Clear()
            '通信変数の初期化
            _Info = New Int08Item
        End Sub

        ''' <summary>読み込み時の受信データからパラメータを設定する【読み込み】</summary>
        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If IsSetCommReceived Then _CommRecv(0) = Value

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'ヘッダー部分のデータ長分はある前提（すべてのコマンドに共通）
            Dim Ptr As Integer = WriteCommand.Length
            If Value.Length < (Ptr + _LEN_READ) Then Return False
            If Not Value.StartsWith(StartWithReadCheck) Then Return False

            '受信データ（コマンドコード含む）の保存
            _CommData(0) = Value.Substring(Ptr)

            _Info.Set(Value.Substring(Ptr, Int08Item.Length), True) : Ptr += Int08Item.Length

            Return True
        End Function

    End Class
    '#######################################################################
    Public Class DebugModeSwitch : Inherits Protocol.Base.Frame

        '固有定数の宣言
        Private Const _LEN_READ As Integer = 4 'Readオペレーションのデータ長
        Private Const _LEN_WRITE As Integer = 4 'Writeオペレーションのデータ長

        'データ項目とパラメータ長の宣言
        Private _Mode As Int16Item 'デバッグモード

        'コンストラクタ
        Public Sub New()

            ' One write parameter, the mode, and none for reading; the read reply returns the
            ' current mode.
            MyBase.InitializeCommand("9F000")

            'コマンドのパラメータ個数の指定
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(ParamIndex.Mode + 1)

            'メンバー変数の初期化
            Call Clear()

        End Sub

        ''' <summary>Readオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>Writeオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>結合された受信データ【取得】</summary>
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Buf As New System.Text.StringBuilder
                Buf.Append(_Mode.Hex) '(0)
                Return Buf.ToString
            End Get
        End Property

        ''' <summary>"0000"デバッグモード無効【読み込み】</summary>
        Public Shared ReadOnly Property DisableCode As String
            Get
                ' Formats the enum's integer as four zero-padded uppercase hex digits, so a value
                ' of 255 becomes "00FF". The code thus tracks whatever DisableEnableIndex defines.
                Return Convert.ToInt32(DisableEnableIndex.Disable).ToString("X4")
            End Get
        End Property
        ''' <summary>"00FF"デバッグモード有効【読み込み】</summary>
        Public Shared ReadOnly Property EnableCode As String
            Get
                Return Convert.ToInt32(DisableEnableIndex.Enable).ToString("X4")
            End Get
        End Property

        ''' <summary>デバッグモード【取得】</summary>
        Public ReadOnly Property Mode As Int16Item
            Get
                Return _Mode
            End Get
        End Property

        ''' <summary>変数の初期化</summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Call Clear()
        End Sub
        ''' <summary>メンバー変数のクリア</summary>
        Private Sub Clear()
            '通信変数の初期化
            _Mode = New Int16Item
        End Sub

        ''' <summary>書き込み時パラメータの設定【書き込み】</summary>
        Public Sub SetWriteParamMode(Value As String)
            Call SetWriteParam(ParamIndex.Mode, Value, Int16Item.Length, False)
        End Sub
        ''' <summary>
        ''' Hands the enum value itself to the base helper with the Int16Item width; the Disable and
        ''' Enable helpers below do the same with fixed members.
        ''' </summary>
        Public Sub SetWriteParamMode(Index As DisableEnableIndex)
            Call SetWriteParam(ParamIndex.Mode, Index, Int16Item.Length)
        End Sub
        Public Sub SetWriteParamModeDisable()
            Dim Index As DisableEnableIndex = DisableEnableIndex.Disable
            Call SetWriteParam(ParamIndex.Mode, Index, Int16Item.Length)
        End Sub
        Public Sub SetWriteParamModeEnable()
            Dim Index As DisableEnableIndex = DisableEnableIndex.Enable
            Call SetWriteParam(ParamIndex.Mode, Index, Int16Item.Length)
        End Sub

        ''' <summary>読み込み時の受信データからパラメータを設定する【読み込み】</summary>
        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If IsSetCommReceived Then _CommRecv(0) = Value

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'ヘッダー部分のデータ長分はある前提（すべてのコマンドに共通）
            Dim Ptr As Integer = WriteCommand.Length
            If Value.Length < (Ptr + _LEN_READ) Then Return False
            If Not Value.StartsWith(StartWithReadCheck) Then Return False

            '受信データ（コマンドコード含む）の保存
            _CommData(0) = Value.Substring(Ptr)

            With _Mode
                .Set(Value.Substring(Ptr, Int16Item.Length), True)
                ' The raw hex stays as set above, and ConvertedText is added from
                ' EnableActive.Decode applied to the signed value with 255.
                .ConvertedText = EnableActive.Decode(.Signed, 255)
                Ptr += Int16Item.Length
            End With

            Return True
        End Function

        ''' <summary>コマンドパラメータインデックス</summary>
        Public Enum ParamIndex
            Mode = 0
        End Enum

    End Class
    '#######################################################################
    Public Class DebugGlobalVariableAccess : Inherits Protocol.Base.Frame

        '固有定数の宣言
        Private Const _LEN_READ As Integer = 4 * _NUM 'Readオペレーションのデータ長
        ''' <summary>
        ''' Both lengths resolve to 4 × _NUM = 64 characters even though _NUM is declared below
        ''' them; constants may refer forward.
        ''' </summary>
        Private Const _LEN_WRITE As Integer = 4 * _NUM 'Writeオペレーションのデータ長
        Private Const _NUM As Integer = 16 'デバッグ変数の要素数

        'データ項目とパラメータ長の宣言
        Private _Dbg() As Int16Item 'デバッグ変数
        ''' <summary>
        ''' Filled only by SetWriteReceived from the write reply, and kept apart from _Dbg so that a
        ''' read reply cannot overwrite it.
        ''' </summary>
        Private _Prev() As Int16Item '代入直前値

        'コンストラクタ
        Public Sub New()

            ' Sixteen write parameters, one per variable and indexed directly by variable number;
            ' there are no read parameters.
            MyBase.InitializeCommand("9F001")

            'コマンドのパラメータ個数の指定
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(_NUM)

            'メンバー変数の初期化
            ReDim Preserve _Dbg(_NUM - 1)
            ' Both arrays must be sized before Clear, whose loops run over their lengths and fill
            ' every slot.
            ReDim Preserve _Prev(_NUM - 1)
            Call Clear()

        End Sub

        ''' <summary>Readオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>Writeオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>結合された受信データ【取得】</summary>
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Buf As New System.Text.StringBuilder
                For Index As Integer = 0 To _Dbg.Length - 1
                    Buf.Append(_Dbg(Index).Hex)
                Next
                Return Buf.ToString
            End Get
        End Property

        ''' <summary>結合された書き込みデータ【取得】</summary>
        Public ReadOnly Property CombinedWriteData As String
            Get
                Dim Buf As New System.Text.StringBuilder
                For Index As Integer = 0 To _Dbg.Length - 1
                    ' Loops over _Dbg.Length but reads _Prev; both are sized to _NUM in the
                    ' constructor, so the indexes line up.
                    Buf.Append(_Prev(Index).Hex)
                Next
                Return Buf.ToString
            End Get
        End Property

        ''' <summary>デバッグ変数【取得】</summary>
        Public ReadOnly Property Debug As Int16Item()
            Get
                Return _Dbg
            End Get
        End Property

        ''' <summary>代入直前値</summary>
        Public ReadOnly Property Previous As Int16Item()
            Get
                Return _Prev
            End Get
        End Property

        ''' <summary>変数の初期化</summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Call Clear()
        End Sub
        ''' <summary>メンバー変数のクリア</summary>
        Private Sub Clear()
            '通信変数の初期化
            For Index As Integer = 0 To _Dbg.Length - 1
                _Dbg(Index) = New Int16Item
            Next
            For Index As Integer = 0 To _Prev.Length - 1
                _Prev(Index) = New Int16Item
            Next
        End Sub

        ''' <summary>書き込み時パラメータの設定【書き込み】</summary>
        Public Sub SetWriteParamDebug(Index As Integer, Value As String)
            ' Accepts indexes 0 to 15 only; any other index throws before anything is staged.
            If Index > -1 AndAlso Index < _NUM Then
                Call SetWriteParam(Index, Value, Int16Item.Length, False)
            Else
                Throw New Exception
            End If
        End Sub
        Public Sub SetWriteParamDebug(Value() As String)
            For Index As Integer = 0 To _NUM - 1 Step 1
                ' Stages the first min(Value.Length, 16) entries. A 3-element array sets
                ' parameters 0 to 2 and leaves 3 to 15 as they were, and elements past 16 are
                ' ignored. Value must not be Nothing.
                If Index < Value.Length Then Call SetWriteParamDebug(Index, Value(Index))
            Next
        End Sub

        ''' <summary>読み込み時の受信データからパラメータを設定する【読み込み】</summary>
        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If IsSetCommReceived Then _CommRecv(0) = Value

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'ヘッダー部分のデータ長分はある前提（すべてのコマンドに共通）
            Dim Ptr As Integer = WriteCommand.Length
            If Value.Length < (Ptr + _LEN_READ) Then Return False
            ' Uses the base header check, since this class defines no StartWithReadCheck of its
            ' own.
            If Not Value.StartsWith(MyBase.StartWithReadCheck) Then Return False

            '受信データ（コマンドコード含む）の保存
            _CommData(0) = Value.Substring(Ptr)

            For Index As Integer = 0 To _Dbg.Length - 1
                ' Sixteen consecutive Int16Item fields in variable order, so variable k starts k ×
                ' Int16Item.Length characters after the header.
                _Dbg(Index).Set(Value.Substring(Ptr, Int16Item.Length), True) : Ptr += Int16Item.Length
            Next

            Return True
        End Function
        ''' <summary>書き込み時の受信データからパラメータを設定する【書き込み】</summary>
        Public Overrides Function SetWriteReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            ' The write reply goes to slot 1 of _CommRecv and _CommData, leaving the read reply in
            ' slot 0.
            If IsSetCommReceived Then _CommRecv(1) = Value

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'ヘッダー部分のデータ長分はある前提（すべてのコマンドに共通）
            Dim Ptr As Integer = WriteCommand.Length
            If Value.Length < (Ptr + _LEN_WRITE) Then Return False
            ' The header must match the base write check, not the read check.
            If Not Value.StartsWith(MyBase.StartWithWriteCheck) Then Return False

            '受信データ（コマンドコード含む）の保存
            _CommData(1) = Value.Substring(Ptr)

            For Index As Integer = 0 To _Prev.Length - 1
                _Prev(Index).Set(Value.Substring(Ptr, Int16Item.Length), True) : Ptr += Int16Item.Length
            Next

            Return True
        End Function

    End Class
    '#######################################################################
    Public Class DebugWatchDogControl : Inherits Protocol.Base.Frame

        '固有定数の宣言
        Private Const _LEN_READ As Integer = 4 'Readオペレーションのデータ長
        Private Const _LEN_WRITE As Integer = 4 'Writeオペレーションのデータ長

        'データ項目とパラメータ長の宣言
        Private _Mode As Int16Item

        'コンストラクタ
        Public Sub New()

            ' One write parameter, the watchdog mode, and none for reading.
            MyBase.InitializeCommand("9F002")

            'コマンドのパラメータ個数の指定
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(ParamIndex.Mode + 1)

            'メンバー変数の初期化
            Call Clear()

        End Sub

        ''' <summary>Readオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>Writeオペレーションのデータ長【読み込み】</summary>
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>結合された受信データ【取得】</summary>
        Public ReadOnly Property CombinedReadData As String
            Get
                Dim Buf As New System.Text.StringBuilder
                Buf.Append(_Mode.Hex) '(0)
                Return Buf.ToString
            End Get
        End Property

        ''' <summary>"0000"取り込み停止【読み込み】</summary>
        Public Shared ReadOnly Property DisableCode As String
            Get
                Dim Index As Integer = DebugWatchDogModeIndex.Disable
                ' Looks up the mode value in DebugWatchDogMode.Values by the enum's index and
                ' formats it as four hex digits, so a value of 2 becomes "0002".
                Return DebugWatchDogMode.Values(Index).ToString("X4")
            End Get
        End Property
        ''' <summary>"0001"取り込み開始【読み込み】</summary>
        Public Shared ReadOnly Property EnableCode As String
            Get
                Dim Index As Integer = DebugWatchDogModeIndex.Enable
                Return DebugWatchDogMode.Values(Index).ToString("X4")
            End Get
        End Property
        ''' <summary>"0002"ハードウェアによるリセットの発生【読み込み】</summary>
        Public Shared ReadOnly Property RebootCode As String
            Get
                Dim Index As Integer = DebugWatchDogModeIndex.Reboot
                Return DebugWatchDogMode.Values(Index).ToString("X4")
            End Get
        End Property

        ''' <summary>ウォッチドッグ制御【取得】</summary>
        Public ReadOnly Property Mode As Int16Item
            Get
                Return _Mode
            End Get
        End Property

        ''' <summary>変数の初期化</summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Call Clear()
        End Sub
        ''' <summary>メンバー変数のクリア</summary>
        Private Sub Clear()
            '通信変数の初期化
            _Mode = New Int16Item
        End Sub

        ''' <summary>書き込み時パラメータの設定【書き込み】</summary>
        Public Sub SetWriteParamMode(Value As String)
            Call SetWriteParam(ParamIndex.Mode, Value, Int16Item.Length, False)
        End Sub
        Public Sub SetWriteParamMode(Index As Integer)
            ' Zero-pads the integer to four hex digits, so 1 becomes "0001", then stages it
            ' through the string overload.
            SetWriteParamMode(Index.ToString("X4"))
        End Sub
        Public Sub SetWriteParamMode(Index As DebugWatchDogModeIndex)
            ' Maps the enum through DebugWatchDogMode.Values before formatting, so the staged code
            ' is the table value rather than the enum's position.
            Dim i As Integer = DebugWatchDogMode.Values(Index)
            SetWriteParamMode(i.ToString("X4"))
        End Sub
        Public Sub SetWriteParamModeDisable()
            Dim i As Integer = DebugWatchDogModeIndex.Disable
            ' Formats the enum's own integer with "X", which adds no zero padding (1 gives "1")
            ' and does not go through DebugWatchDogMode.Values; the Enable and Reboot helpers
            ' below do the same.
            SetWriteParamMode(i.ToString("X"))
        End Sub
        Public Sub SetWriteParamModeEnable()
            Dim i As Integer = DebugWatchDogModeIndex.Enable
            SetWriteParamMode(i.ToString("X"))
        End Sub
        Public Sub SetWriteParamModeReboot()
            Dim i As Integer = DebugWatchDogModeIndex.Reboot
            SetWriteParamMode(i.ToString("X"))
        End Sub

        ''' <summary>読み込み時の受信データからパラメータを設定する【読み込み】</summary>
        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If IsSetCommReceived Then _CommRecv(0) = Value

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'ヘッダー部分のデータ長分はある前提（すべてのコマンドに共通）
            Dim Ptr As Integer = WriteCommand.Length
            If Value.Length < (Ptr + _LEN_READ) Then Return False
            If Not Value.StartsWith(MyBase.StartWithReadCheck) Then Return False

            '受信データ（コマンドコード含む）の保存
            _CommData(0) = Value.Substring(Ptr)

            With _Mode
                .Set(Value.Substring(Ptr, Int16Item.Length), True)
                ' ConvertedText is decoded from the received hex, while Hex keeps the raw
                ' characters.
                .ConvertedText = DebugWatchDogMode.Decode(.Hex)
                Ptr += Int16Item.Length
            End With

            Return True
        End Function

        ''' <summary>コマンドパラメータインデックス</summary>
        Public Enum ParamIndex
            Mode = 0
        End Enum

    End Class
    '#######################################################################
    Public Class ForcedReboot : Inherits Protocol.Base.Command
        Public Sub New()
            ' Built on Protocol.Base.Command rather than Frame and has no parameters in either
            ' direction, so it carries only its command code.
            MyBase.InitializeCommand("9FFFF")
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(0)
        End Sub
    End Class

End Namespace

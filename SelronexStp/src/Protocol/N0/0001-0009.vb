' Defines frame classes for a group of device commands whose replies arrive as fixed-width hex
' text; each class is built on Base.Frame. The constructor registers the command code and the
' number of read and write parameters. The SetWriteParam and SetReadParam helpers fill the base's
' parameter slots before a command goes out, and SetReadReceived parses the reply. Every class
' runs the same gate before parsing: it optionally records the raw reply, then rejects empty, NAK,
' too-short and wrongly prefixed replies. Only then does it slice fields in order from just after
' the command-length prefix into Item objects, which CombinedReadData joins back into hex and
' Initialize recreates through Clear.
Namespace Protocol.N0


    ''' <summary>
    ''' 2nd速度変更ｵﾌﾟｼｮﾝ ｺﾏﾝﾄﾞ:00014
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SecondSpeedOption
        Inherits Base.Frame

        ' ### 定数 ###
        ''' <summary>規格定数[ReadLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_READ As Integer = 12
        ''' <summary>規格定数[WriteLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_WRITE As Integer = 8

        ' ### 変数 ###
        ''' <summary>データ項目の設定値</summary>
        Private _Set As Item.SpeedItem
        ''' <summary>データ項目のｵﾌﾟｼｮﾝ</summary>
        Private _Opt As Item.EnableActive16Item
        ''' <summary>データ項目の現在値</summary>
        Private _Crnt As Item.SpeedItem


        ' ### コンストラクタ ###
        ''' <summary>
        ''' 2nd速度変更ｵﾌﾟｼｮﾝを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Registers command 00014 with no read parameters and two write parameters. The write
            ' slots are addressed by ParamIndex.Setting (0) and ParamIndex.Option (1), so adding a
            ' writable field means raising this count and adding an enum member together. Clear
            ' runs here so Setting, Option and Current return constructed items even before any
            ' reply has been parsed.
            MyBase.InitializeCommand("00014")
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(2)
            Clear()

        End Sub


        ' ### プロパティ ###

        ''' <summary> ﾘｰﾄﾞ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' Twelve characters is the minimum data length SetReadReceived demands after the
                ' command prefix. The parse consumes three Item.Int16Item.Length fields (setting,
                ' option, current), so this constant and that field count have to change together.
                Return _LEN_READ
            End Get
        End Property

        ''' <summary> ﾗｲﾄ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                ' Eight characters corresponds to the two write parameters, Setting and Option,
                ' each written with Item.Int16Item.Length. Current has no write slot.
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>
        ''' 結合されたﾘｰﾄﾞ通信ﾃﾞｰﾀを取得する(ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時に参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CombinedReadData() As String
            Get
                ' Rebuilds the data part in reply order from the parsed items, but only Setting
                ' and Option are appended, matching the two write parameters. Current, the third
                ' parsed field, is not part of this string. Before any parse it yields the hex of
                ' freshly constructed items.
                Dim ReadData As New System.Text.StringBuilder

                With ReadData
                    .Append(_Set.Hex)
                    .Append(_Opt.Hex)
                End With

                Return ReadData.ToString

            End Get
        End Property

        ''' <summary>データ項目の設定値を取得する</summary>
        Public ReadOnly Property Setting() As Item.SpeedItem
            Get
                Return _Set
            End Get
        End Property

        ''' <summary>データ項目のｵﾌﾟｼｮﾝを取得する</summary>
        Public ReadOnly Property [Option]() As Item.EnableActive16Item
            Get
                Return _Opt
            End Get
        End Property

        ''' <summary>データ項目の現在値を取得する</summary>
        Public ReadOnly Property Current() As Item.SpeedItem
            Get
                Return _Crnt
            End Get
        End Property

        ' ### メソッド ###
        ''' <summary>
        ''' 2nd速度変更ｵﾌﾟｼｮﾝのｲﾝｽﾀﾝｽ内容を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            ' Shadows hides the base Initialize rather than overriding it. This reset, including
            ' Clear, therefore runs only when the call is made through a SecondSpeedOption-typed
            ' reference; a call through a Base.Frame reference resets only the base state and
            ' keeps the old items.
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' 2nd速度変更ｵﾌﾟｼｮﾝのｲﾝｽﾀﾝｽ内容を消去する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            ' The items are replaced with new instances, not reset in place, so all three values
            ' from an earlier parse are dropped together.
            _Set = New Item.SpeedItem
            _Opt = New Item.EnableActive16Item
            _Crnt = New Item.SpeedItem

        End Sub

        ''' <summary>
        ''' 設定値のﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀを設定する
        ''' </summary>
        ''' <param name="Value">設定値</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamSetting(ByVal Value As Integer)

            ' ### 速度[rpm]
            MyBase.SetWriteParam(ParamIndex.Setting, Value, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' 設定値のﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀを設定する
        ''' </summary>
        ''' <param name="Value">設定値</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamSetting(ByVal Value As UInteger)

            ' ### 速度[rpm]
            MyBase.SetWriteParam(ParamIndex.Setting, Value, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' ｵﾌﾟｼｮﾝのﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀを設定する
        ''' </summary>
        ''' <param name="Value">OFF=0/ON=1</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamOption(ByVal Value As Integer)

            ' ### OFF=0/ON=1
            MyBase.SetWriteParam(ParamIndex.[Option], Value, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' ｵﾌﾟｼｮﾝのﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀを設定する
        ''' </summary>
        ''' <param name="Value">OFF=0/ON=1</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamOption(ByVal Value As Defined.DisableEnableIndex)

            ' ### OFF=0/ON=1
            SetWriteParamOption(Convert.ToInt32(Value))
        End Sub

        ''' <summary>
        ''' ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時、bus-FacilityからRS232Cを介して受信された応答ﾊﾞｲﾄ列をｲﾝｽﾀﾝｽ内で解析し、各変数へ分割し設定する
        ''' </summary>
        ''' <param name="Value">受信された応答ﾊﾞｲﾄ列</param>
        ''' <param name="IsSetCommReceived">値を「Receive通信データ項目」に設定する場合True</param>
        ''' <returns>解析の成功/失敗[boolean]</returns>
        ''' <remarks>解析に失敗した場合、内部で保持している値は変更しない</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' ### Receive通信データ項目ｾｯﾄ
            If IsSetCommReceived = True Then
                ' The raw reply is recorded before any validation. With IsSetCommReceived True,
                ' even an empty, NAK or malformed reply lands in slot 0 of _CommRecv, the index
                ' ParamIndex.Setting supplies here.
                _CommRecv(ParamIndex.Setting) = Value
            End If

            ' ### データ異常の場合、解析中断
            ' ### ------------------------
            If String.IsNullOrEmpty(Value) = True Then
                ' Nothing is caught at this point because the StartsWith calls below would throw
                ' on a Nothing reply. An empty string fails the same way, before any slicing.
                Return False
            End If

            ' ### [NAK]を受信した場合、解析中断
            ' ### ---------------------------
            If Value.StartsWith(Base.CharCode.Nak) = True Then
                ' The NAK test comes before the length test so that a short NAK reply still raises
                ' _IsNakRes instead of being rejected only as too short. No item is touched on
                ' this path.
                MyBase._IsNakRes = True
                Return False
            End If

            ' ### 受信データ が最低限必要な長さを受信していない場合、解析中断
            ' ### ------------------------------------------------------------
            Dim Recv As Integer = MyBase.WriteCommand.Length
            ' Recv starts at WriteCommand.Length, so field data is read from the character after
            ' that many leading characters. For example, with a 10-character WriteCommand the
            ' reply must be at least 10 + 12 = 22 characters long.
            If Value.Length < Recv + _LEN_READ Then
                Return False
            End If

            ' ### 受信された応答ﾊﾞｲﾄ列 が異常な場合、解析中断
            ' ### -----------------------------------------
            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                ' Both the length test and this prefix test must pass before _CommData or any item
                ' is written. That ordering is what keeps a rejected reply from altering
                ' previously parsed values.
                Return False
            End If


            ' ### 正常な応答ﾊﾞｲﾄ列 の場合のみ通信ﾃﾞｰﾀを解析する
            ' ### --------------------------------------------

            'データ部と末尾チェックサムを取り出し
            MyBase._CommData(ParamIndex.Setting) = Value.Substring(Recv)

            ' ### 設定
            _Set.Set(Value.Substring(Recv, Item.Int16Item.Length))
            ' Recv now points at the option field. Each advance equals the width just consumed, so
            ' the three slices sit back to back: setting at Recv0, option at Recv0 + L and current
            ' at Recv0 + 2L, with L = Item.Int16Item.Length.
            Recv += Item.Int16Item.Length

            ' ### ｵﾌﾟｼｮﾝ
            _Opt.Set(Value.Substring(Recv, Item.Int16Item.Length))
            ' ConvertedText is taken from the option's own State, so it must follow Set, which
            ' loads the value State is read from. No ConvertedText is assigned here to the setting
            ' or current items.
            _Opt.ConvertedText = _Opt.State
            Recv += Item.Int16Item.Length

            ' ### 現在値
            _Crnt.Set(Value.Substring(Recv, Item.Int16Item.Length))
            ' After this advance Recv sits past the current-value field. Characters beyond it,
            ' such as the tail kept in _CommData, are not parsed into items.
            Recv += Item.Int16Item.Length

            ' True means all three items were reloaded from this reply. This method makes no range
            ' check on the values themselves.
            Return True

        End Function

        ' ### 列挙定数 ###

        ''' <summary>ﾊﾟﾗﾒｰﾀｲﾝﾃﾞｯｸｽ定数 最大=MAX</summary>
        Public Enum ParamIndex
            ''' <summary>0=設定</summary>
            Setting = 0
            ''' <summary>1=ｵﾌﾟｼｮﾝ</summary>
            [Option] = 1
        End Enum

    End Class

    ''' <summary>
    ''' 速度未選択ｺﾏﾝﾄﾞ:00015
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SpeedSelection
        Inherits Base.Frame

        ' ### 定数 ###
        ''' <summary>規格定数[ReadLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_READ As Integer = 4
        ''' <summary>規格定数[WriteLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_WRITE As Integer = 4

        ' ### 変数 ###
        ''' <summary>データ項目の設定値</summary>
        Private _Index As Item.Int16Item


        ' ### コンストラクタ ###
        ''' <summary>
        ''' 速度未選択ｺﾏﾝﾄﾞを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' ### 速度未選択
            MyBase.InitializeCommand("00015")
            ' Command 00015 carries no read parameters and one write parameter, the selection
            ' index at ParamIndex.Index (0).
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(1)
            Clear()

        End Sub


        ' ### プロパティ ###

        ''' <summary> ﾘｰﾄﾞ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' Four characters: the single Item.Int16Item.Length field read by SetReadReceived.
                ' It is the same as the write length, because one index field travels in each
                ' direction.
                Return _LEN_READ
            End Get
        End Property

        ''' <summary> ﾗｲﾄ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>
        ''' 結合されたﾘｰﾄﾞ通信ﾃﾞｰﾀを取得する(ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時に参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CombinedReadData() As String
            Get
                ' Returns only the index hex, the single field that SetReadReceived loads; the
                ' decoded text is not included.
                Dim ReadData As New System.Text.StringBuilder

                With ReadData
                    .Append(_Index.Hex)
                End With

                Return ReadData.ToString

            End Get
        End Property

        ''' <summary>データ項目の設定値を取得する</summary>
        Public ReadOnly Property Index() As Item.Int16Item
            Get
                Return _Index
            End Get
        End Property

        ' ### メソッド ###
        ''' <summary>
        ''' 速度未選択のｲﾝｽﾀﾝｽ内容を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            ' As in the other frames here, Shadows means a call through a Base.Frame reference
            ' skips this Clear.
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' 速度未選択のｲﾝｽﾀﾝｽ内容を消去する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            ' Recreating the item discards both the parsed hex and the ConvertedText that
            ' Defined.SpeedSelection.Decode produced.
            _Index = New Item.Int16Item

        End Sub

        ''' <summary>
        ''' 設定値のﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀを設定する
        ''' </summary>
        ''' <param name="Index">速度選択ｲﾝﾃﾞｯｸｽ</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamIndex(ByVal Index As Integer)

            ' ### 速度選択
            MyBase.SetWriteParam(ParamIndex.Index, Index, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' 設定値のﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀを設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetWriteParamIndex(ByVal Index As Defined.SpeedSelectionIndex)

            ' ### 速度選択
            MyBase.SetWriteParam(ParamIndex.Index, CInt(Index), Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時、bus-FacilityからRS232Cを介して受信された応答ﾊﾞｲﾄ列をｲﾝｽﾀﾝｽ内で解析し、各変数へ分割し設定する
        ''' </summary>
        ''' <param name="Value">受信された応答ﾊﾞｲﾄ列</param>
        ''' <param name="IsSetCommReceived">値を「Receive通信データ項目」に設定する場合True</param>
        ''' <returns>解析の成功/失敗[boolean]</returns>
        ''' <remarks>解析に失敗した場合、内部で保持している値は変更しない</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' ### Receive通信データ項目ｾｯﾄ
            If IsSetCommReceived = True Then
                ' Slot 0 receives the raw reply whether or not it goes on to parse.
                _CommRecv(ParamIndex.Index) = Value
            End If

            ' ### データ異常の場合、解析中断
            ' ### ------------------------
            If String.IsNullOrEmpty(Value) = True Then
                Return False
            End If

            ' ### [NAK]を受信した場合、解析中断
            ' ### ---------------------------
            If Value.StartsWith(Base.CharCode.Nak) = True Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' ### 受信データ が最低限必要な長さを受信していない場合、解析中断
            ' ### ------------------------------------------------------------
            Dim Recv As Integer = MyBase.WriteCommand.Length
            ' With one field, the minimum is WriteCommand.Length + 4; for example, a 10-character
            ' WriteCommand needs a 14-character reply.
            If Value.Length < Recv + _LEN_READ Then
                Return False
            End If

            ' ### 受信された応答ﾊﾞｲﾄ列 が異常な場合、解析中断
            ' ### -----------------------------------------
            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                Return False
            End If


            ' ### 正常な応答ﾊﾞｲﾄ列 の場合のみ通信ﾃﾞｰﾀを解析する
            ' ### --------------------------------------------

            'データ部と末尾チェックサムを取り出し
            MyBase._CommData(ParamIndex.Index) = Value.Substring(Recv)

            ' ### 速度選択
            With _Index
                ' Decode is applied to the item's Hex after Set has loaded the slice, so the text
                ' follows the value just stored rather than the item's previous content.
                .Set(Value.Substring(Recv, Item.Int16Item.Length))
                .ConvertedText = Defined.SpeedSelection.Decode(.Hex)
                Recv += Item.Int16Item.Length
            End With

            ' True here means the index and its decoded text both come from this reply.
            Return True

        End Function

        ' ### 列挙定数 ###

        ''' <summary>ﾊﾟﾗﾒｰﾀｲﾝﾃﾞｯｸｽ定数 最大=MAX</summary>
        Public Enum ParamIndex
            ''' <summary>0=速度選択</summary>
            Index = 0
        End Enum

    End Class

    ''' <summary>
    ''' 実行速度ｺﾏﾝﾄﾞ:00016
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RuntimeSpeed
        Inherits Base.Frame

        ' ### 定数 ###
        ''' <summary>規格定数[ReadLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_READ As Integer = 16
        ''' <summary>規格定数[WriteLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_WRITE As Integer = 4

        ' ### 変数 ###
        ''' <summary>実行速度の設定値</summary>
        Private _Set As Item.SpeedItem
        ''' <summary>eepromの値(低速1)</summary>
        Private _Eep As Item.SpeedItem
        ''' <summary>上限(通信用)(低速0)</summary>
        Private _Upper As Item.SpeedItem
        ''' <summary>下限(通信用)(高速2)</summary>
        Private _Lower As Item.SpeedItem


        ' ### コンストラクタ ###
        ''' <summary>
        ''' 実行速度ｺﾏﾝﾄﾞを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' ### 実行速度
            MyBase.InitializeCommand("00016")
            ' Command 00016 has no read parameters and one write parameter, ParamIndex.Setting.
            ' Only the running-speed setting is writable, even though the reply carries four
            ' speeds.
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(1)
            Clear()

        End Sub


        ' ### プロパティ ###

        ''' <summary> ﾘｰﾄﾞ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' Sixteen characters covers the four speed fields parsed in order: setting, EEPROM
                ' value, upper limit and lower limit, each Item.Int16Item.Length wide.
                Return _LEN_READ
            End Get
        End Property

        ''' <summary> ﾗｲﾄ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>
        ''' 結合されたﾘｰﾄﾞ通信ﾃﾞｰﾀを取得する(ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時に参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CombinedReadData() As String
            Get
                ' Appends all four speeds in the order SetReadReceived slices them, so the string
                ' lines up field for field with the data part of the reply.
                Dim ReadData As New System.Text.StringBuilder

                With ReadData
                    .Append(_Set.Hex)
                    .Append(_Eep.Hex)
                    .Append(_Upper.Hex)
                    .Append(_Lower.Hex)
                End With

                Return ReadData.ToString

            End Get
        End Property

        ''' <summary>実行速度の設定値を取得する</summary>
        Public ReadOnly Property Setting() As Item.SpeedItem
            Get
                Return _Set
            End Get
        End Property

        ''' <summary>eepromの値(低速1)を取得する</summary>
        Public ReadOnly Property Eeprom() As Item.SpeedItem
            Get
                Return _Eep
            End Get
        End Property

        ''' <summary>上限(通信用)(低速0)を取得する</summary>
        Public ReadOnly Property UpperLimit() As Item.SpeedItem
            Get
                Return _Upper
            End Get
        End Property

        ''' <summary>下限(通信用)(高速2)を取得する</summary>
        Public ReadOnly Property LowerLimit() As Item.SpeedItem
            Get
                Return _Lower
            End Get
        End Property

        ' ### メソッド ###
        ''' <summary>
        ''' 実行速度のｲﾝｽﾀﾝｽ内容を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            ' Shadows again: only a call typed as RuntimeSpeed reaches Clear and drops the four
            ' speeds.
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' 実行速度のｲﾝｽﾀﾝｽ内容を消去する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            ' All four speed items are replaced together, so after Initialize no setting or limit
            ' from an earlier reply survives.
            _Set = New Item.SpeedItem()
            _Eep = New Item.SpeedItem()
            _Upper = New Item.SpeedItem()
            _Lower = New Item.SpeedItem()

        End Sub

        ''' <summary>
        ''' 設定値のﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀを設定する
        ''' </summary>
        ''' <param name="Value">設定値</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamSetting(ByVal Value As Integer)

            ' ### 速度[rpm]
            MyBase.SetWriteParam(ParamIndex.Setting, Value, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' 設定値のﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀを設定する
        ''' </summary>
        ''' <param name="Value">設定値</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamSetting(ByVal Value As UInteger)

            ' ### 速度[rpm]
            MyBase.SetWriteParam(ParamIndex.Setting, Value, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時、bus-FacilityからRS232Cを介して受信された応答ﾊﾞｲﾄ列をｲﾝｽﾀﾝｽ内で解析し、各変数へ分割し設定する
        ''' </summary>
        ''' <param name="Value">受信された応答ﾊﾞｲﾄ列</param>
        ''' <param name="IsSetCommReceived">値を「Receive通信データ項目」に設定する場合True</param>
        ''' <returns>解析の成功/失敗[boolean]</returns>
        ''' <remarks>解析に失敗した場合、内部で保持している値は変更しない</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' ### Receive通信データ項目ｾｯﾄ
            If IsSetCommReceived = True Then
                ' Slot 0 is recorded first, even for replies that fail the checks below.
                _CommRecv(ParamIndex.Setting) = Value
            End If

            ' ### データ異常の場合、解析中断
            ' ### ------------------------
            If String.IsNullOrEmpty(Value) = True Then
                Return False
            End If

            ' ### [NAK]を受信した場合、解析中断
            ' ### ---------------------------
            If Value.StartsWith(Base.CharCode.Nak) = True Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' ### 受信データ が最低限必要な長さを受信していない場合、解析中断
            ' ### ------------------------------------------------------------
            Dim Recv As Integer = MyBase.WriteCommand.Length
            ' A reply needs WriteCommand.Length + 16 characters to pass; for example, 10 + 16 =
            ' 26.
            If Value.Length < Recv + _LEN_READ Then
                Return False
            End If

            ' ### 受信された応答ﾊﾞｲﾄ列 が異常な場合、解析中断
            ' ### -----------------------------------------
            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                Return False
            End If


            ' ### 正常な応答ﾊﾞｲﾄ列 の場合のみ通信ﾃﾞｰﾀを解析する
            ' ### --------------------------------------------

            'データ部と末尾チェックサムを取り出し
            MyBase._CommData(ParamIndex.Setting) = Value.Substring(Recv)

            ' ### 実行速度の設定値
            _Set.Set(Value.Substring(Recv, Item.Int16Item.Length))
            ' The slices follow each other with no gap: setting at Recv0, EEPROM at Recv0 + L,
            ' upper limit at Recv0 + 2L and lower limit at Recv0 + 3L, with Recv0 =
            ' WriteCommand.Length and L = Item.Int16Item.Length.
            Recv += Item.Int16Item.Length

            ' ### eepromの値(低速1)
            _Eep.Set(Value.Substring(Recv, Item.Int16Item.Length))
            Recv += Item.Int16Item.Length

            ' ### 上限(通信用)(低速0)
            _Upper.Set(Value.Substring(Recv, Item.Int16Item.Length))
            Recv += Item.Int16Item.Length

            ' ### 下限(通信用)(高速2)
            _Lower.Set(Value.Substring(Recv, Item.Int16Item.Length))
            Recv += Item.Int16Item.Length

            ' Reached only after all four speeds were loaded from this reply.
            Return True

        End Function

        ' ### 列挙定数 ###

        ''' <summary>ﾊﾟﾗﾒｰﾀｲﾝﾃﾞｯｸｽ定数 最大=MAX</summary>
        Public Enum ParamIndex
            ''' <summary>0=設定</summary>
            Setting = 0
        End Enum

    End Class

	''' <summary>
	''' 振動値(+ピーク)ｺﾏﾝﾄﾞ:00018
	''' </summary>
	''' <remarks></remarks>
	Public Class VibrationWithPeak
        Inherits Base.Frame

        ' ### 定数 ###
        ''' <summary>規格定数[ReadLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_READ As Integer = 24

        ' ### 変数 ###
        ''' <summary>戻り値の配列変数</summary>
        Private _Vib() As Item.Int16Item
        ''' <summary>戻り値の配列変数</summary>
        Private _Peak() As Item.Int16Item


        ' ### コンストラクタ ###
        ''' <summary>
        ''' 振動値(+ピーク)ｺﾏﾝﾄﾞを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' ### 振動値(+ピーク)
            MyBase.InitializeCommand("00018")
            ' Command 00018 takes no parameters in either direction. That matches the class having
            ' no SetReadParam or SetWriteParam helper and no WriteLength property.
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(0)

            ' ### 内部変数を用意する
            ' ### ------------------
            Dim len As Integer = Item.Amb.Defined.NumVib
            ' Array.Resize on an array that is still Nothing creates a new one of length NumVib.
            ' Its elements stay Nothing until Clear fills them.
            Array.Resize(_Vib, len)  'サイズ変更
            Array.Resize(_Peak, len) 'サイズ変更
            ' Clear has to follow the two Resize calls. Its loops run over _Vib.Length and
            ' _Peak.Length, which would throw while the arrays are still Nothing.
            Clear()

        End Sub


        ' ### プロパティ ###

        ''' <summary> ﾘｰﾄﾞ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' 24 characters is the minimum checked before parsing, but the parse reads 2 ×
                ' NumVib fields of Item.Int16Item.Length each. NumVib and this constant must
                ' therefore agree, or Substring throws when the slices run past the end of a reply
                ' that only met the minimum.
                Return _LEN_READ
            End Get
        End Property


        ''' <summary>
        ''' 結合されたﾘｰﾄﾞ通信ﾃﾞｰﾀを取得する(ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時に参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CombinedReadData() As String
            Get
                ' All vibration values come first, then all peak values, the same order as the
                ' parse.
                Dim ReadData As New System.Text.StringBuilder

                With ReadData

                    ' ### 指定された数だけ
                    ' ### ---------------
                    For i As Integer = 0 To _Vib.Length - 1
                        .Append(_Vib(i).Hex)
                    Next

                    ' ### 指定された数だけ
                    ' ### ---------------
                    For i As Integer = 0 To _Peak.Length - 1
                        .Append(_Peak(i).Hex)
                    Next
                End With

                Return ReadData.ToString

            End Get
        End Property

        ''' <summary>戻り値の配列変数を取得する</summary>
        Public ReadOnly Property Vibration() As Item.Int16Item()
            Get
                ' The array object itself is returned. A caller holding it sees the new elements
                ' after Clear, because Clear fills the same array instead of reallocating it.
                Return _Vib
            End Get
        End Property

        ''' <summary>戻り値の配列変数を取得する</summary>
        Public ReadOnly Property Peak() As Item.Int16Item()
            Get
                Return _Peak
            End Get
        End Property


        ' ### メソッド ###
        ''' <summary>
        ''' 振動値(+ピーク)のｲﾝｽﾀﾝｽ内容を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            ' Shadows: reached only through a VibrationWithPeak-typed reference.
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' 振動値(+ピーク)のｲﾝｽﾀﾝｽ内容を消去する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            ' ### 指定された数だけ初期化する
            ' ### ------------------------
            For i As Integer = 0 To _Vib.Length - 1
                ' Elements are replaced in place, keeping the NumVib length set in the
                ' constructor. Each vibration element is built with 10 and Item.CalcIndex.Divide,
                ' the same construction the peak elements get.
                _Vib(i) = New Item.Int16Item(10, Item.CalcIndex.Divide)
            Next

            ' ### 指定された数だけ初期化する
            ' ### ------------------------
            For i As Integer = 0 To _Peak.Length - 1
                _Peak(i) = New Item.Int16Item(10, Item.CalcIndex.Divide)
            Next

        End Sub

        ''' <summary>
        ''' ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時、bus-FacilityからRS232Cを介して受信された応答ﾊﾞｲﾄ列をｲﾝｽﾀﾝｽ内で解析し、各変数へ分割し設定する
        ''' </summary>
        ''' <param name="Value">受信された応答ﾊﾞｲﾄ列</param>
        ''' <param name="IsSetCommReceived">値を「Receive通信データ項目」に設定する場合True</param>
        ''' <returns>解析の成功/失敗[boolean]</returns>
        ''' <remarks>解析に失敗した場合、内部で保持している値は変更しない</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' ### Receive通信データ項目ｾｯﾄ
            If IsSetCommReceived = True Then
                ' Slot 0 is used directly because this frame defines no ParamIndex enum.
                _CommRecv(0) = Value
            End If

            ' ### データ異常の場合、解析中断
            ' ### ------------------------
            If String.IsNullOrEmpty(Value) = True Then
                Return False
            End If

            ' ### [NAK]を受信した場合、解析中断
            ' ### ---------------------------
            If Value.StartsWith(Base.CharCode.Nak) = True Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' ### 受信データ が最低限必要な長さを受信していない場合、解析中断
            ' ### ------------------------------------------------------------
            Dim Recv As Integer = MyBase.WriteCommand.Length
            ' For example, a 10-character WriteCommand means the reply must be at least 34
            ' characters long.
            If Value.Length < Recv + _LEN_READ Then
                Return False
            End If

            ' ### 受信された応答ﾊﾞｲﾄ列 が異常な場合、解析中断
            ' ### -----------------------------------------
            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                Return False
            End If


            ' ### 正常な応答ﾊﾞｲﾄ列 の場合のみ通信ﾃﾞｰﾀを解析する
            ' ### --------------------------------------------

            'データ部と末尾チェックサムを取り出し
            MyBase._CommData(0) = Value.Substring(Recv)

            ' ### 指定された数だけ
            ' ### ---------------
            For i As Integer = 0 To _Vib.Length - 1
                ' The vibration loop finishes before the peak loop starts. Vibration i is
                ' therefore read at WriteCommand.Length + i × L and peak i at WriteCommand.Length
                ' + (NumVib + i) × L, with L = Item.Int16Item.Length.
                _Vib(i).Set(Value.Substring(Recv, Item.Int16Item.Length))
                Recv += Item.Int16Item.Length
            Next

            ' ### 指定された数だけ
            ' ### ---------------
            For i As Integer = 0 To _Peak.Length - 1
                _Peak(i).Set(Value.Substring(Recv, Item.Int16Item.Length))
                Recv += Item.Int16Item.Length
            Next

            ' True once every vibration and peak element has been reloaded.
            Return True

        End Function

    End Class

	''' <summary>
	''' ETMS出力機器設定ｺﾏﾝﾄﾞ:0001A
	''' </summary>
	''' <remarks></remarks>
	Public Class EtmsOutDevConfig
        Inherits Base.Frame

        ' ### 定数 ###
        ''' <summary>規格定数[機器数] 機器数</summary>
        Private Const _NUM_DEV As Integer = 4
        ''' <summary>規格定数[ReadLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_READ As Integer = 112

        ' ### 変数 ###
        ''' <summary>戻り値の配列変数</summary>
        Private _Cfg() As EtmsOutDevConfigItem


        ' ### コンストラクタ ###
        ''' <summary>
        ''' ETMS出力機器設定ｺﾏﾝﾄﾞを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' ### ETMS出力機器設定
            MyBase.InitializeCommand("0001A")
            ' Command 0001A is read-only, with no parameters in either direction.
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(0)

            ' ### 内部変数を用意する
            ' ### ------------------
            Array.Resize(_Cfg, _NUM_DEV) 'サイズ変更
            ' Clear follows the Resize to _NUM_DEV (4), so that each of the four slots holds an
            ' EtmsOutDevConfigItem before anything reads them.
            Clear()

        End Sub


        ' ### プロパティ ###

        ''' <summary> ﾘｰﾄﾞ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' 112 characters for four device blocks, each EtmsOutDevConfigItem.Length wide. A
                ' change to _NUM_DEV or to the item's width needs this constant updated to match.
                Return _LEN_READ
            End Get
        End Property


        ''' <summary>
        ''' 結合されたﾘｰﾄﾞ通信ﾃﾞｰﾀを取得する(ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時に参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim ReadData As New System.Text.StringBuilder

                With ReadData

                    ' ### 指定された数だけ
                    ' ### ---------------
                    For i As Integer = 0 To _Cfg.Length - 1
                        ' Each device contributes its item's CombinedData, in device order 0 to 3,
                        ' so the result mirrors the block order of the reply.
                        .Append(_Cfg(i).CombinedData)
                    Next
                End With

                Return ReadData.ToString

            End Get
        End Property

        ''' <summary>戻り値の配列変数を取得する</summary>
        Public ReadOnly Property Config() As EtmsOutDevConfigItem()
            Get
                ' Returns the array itself; Clear later replaces its elements in place.
                Return _Cfg
            End Get
        End Property


        ' ### メソッド ###
        ''' <summary>
        ''' ETMS出力機器設定のｲﾝｽﾀﾝｽ内容を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' ETMS出力機器設定のｲﾝｽﾀﾝｽ内容を消去する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            ' ### 指定された数だけ初期化する
            ' ### ------------------------
            For i As Integer = 0 To _Cfg.Length - 1
                ' A fresh item per device, so nothing from a previous reply remains in any block.
                _Cfg(i) = New EtmsOutDevConfigItem
            Next

        End Sub

        ''' <summary>
        ''' ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時、bus-FacilityからRS232Cを介して受信された応答ﾊﾞｲﾄ列をｲﾝｽﾀﾝｽ内で解析し、各変数へ分割し設定する
        ''' </summary>
        ''' <param name="Value">受信された応答ﾊﾞｲﾄ列</param>
        ''' <param name="IsSetCommReceived">値を「Receive通信データ項目」に設定する場合True</param>
        ''' <returns>解析の成功/失敗[boolean]</returns>
        ''' <remarks>解析に失敗した場合、内部で保持している値は変更しない</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' ### Receive通信データ項目ｾｯﾄ
            If IsSetCommReceived = True Then
                ' Raw reply into slot 0 before validation.
                _CommRecv(0) = Value
            End If

            ' ### データ異常の場合、解析中断
            ' ### ------------------------
            If String.IsNullOrEmpty(Value) = True Then
                Return False
            End If

            ' ### [NAK]を受信した場合、解析中断
            ' ### ---------------------------
            If Value.StartsWith(Base.CharCode.Nak) = True Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' ### 受信データ が最低限必要な長さを受信していない場合、解析中断
            ' ### ------------------------------------------------------------
            Dim Recv As Integer = MyBase.WriteCommand.Length
            ' For example, a 10-character WriteCommand requires at least 122 characters.
            If Value.Length < Recv + _LEN_READ Then
                Return False
            End If

            ' ### 受信された応答ﾊﾞｲﾄ列 が異常な場合、解析中断
            ' ### -----------------------------------------
            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                Return False
            End If


            ' ### 正常な応答ﾊﾞｲﾄ列 の場合のみ通信ﾃﾞｰﾀを解析する
            ' ### --------------------------------------------

            'データ部と末尾チェックサムを取り出し
            MyBase._CommData(0) = Value.Substring(Recv)

            ' ### 指定された数だけ
            ' ### ---------------
            For i As Integer = 0 To _Cfg.Length - 1
                ' Device i starts at WriteCommand.Length + i × EtmsOutDevConfigItem.Length.
                ' Splitting each block into its own fields is left to EtmsOutDevConfigItem.Set.
                _Cfg(i).Set(Value.Substring(Recv, EtmsOutDevConfigItem.Length))
                Recv += EtmsOutDevConfigItem.Length
            Next

            ' Returned only after all four device blocks were loaded.
            Return True

        End Function

    End Class

	''' <summary>
	''' ETMS測定ｺﾏﾝﾄﾞ:0001B
	''' </summary>
	''' <remarks></remarks>
	Public Class EtmsMeasure
        Inherits Base.Frame

        ' ### 定数 ###
        ''' <summary>規格定数[機器数] 機器数</summary>
        Private Const _NUM_DEV As Integer = 4
        ''' <summary>規格定数[ReadLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_READ As Integer = 34

        ' ### 変数 ###
        ''' <summary>戻り値の配列変数</summary>
        Private _EtmsTemp() As Item.TempItem
        ''' <summary>戻り値の配列変数</summary>
        Private _OutDevSt() As Item.Int08Item
        ''' <summary>戻り値の値</summary>
        Private _MtrTemp As Item.Int16Item
        ''' <summary>戻り値の値</summary>
        Private _LinkVolt As Item.Int08Item
        ''' <summary>戻り値の値</summary>
        Private _LinkCrnt As Item.Int08Item
        ''' <summary>戻り値の値</summary>
        Private _SpdMtr As Item.SpeedItem
        ''' <summary>戻り値の値</summary>
        Private _PumpId As Item.Int08Item
        ''' <summary>戻り値の値</summary>
        Private _SpdSpv As Item.SpeedItem


        ' ### コンストラクタ ###
        ''' <summary>
        ''' ETMS測定ｺﾏﾝﾄﾞを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' ### ETMS測定
            MyBase.InitializeCommand("0001B")
            ' Command 0001B takes no parameters in either direction.
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(0)

            ' ### 内部変数を用意する
            ' ### ------------------
            Array.Resize(_EtmsTemp, _NUM_DEV) 'サイズ変更
            Array.Resize(_OutDevSt, _NUM_DEV) 'サイズ変更
            ' Both arrays use _NUM_DEV (4): one temperature and one output state per device. Clear
            ' follows because its loops read these lengths.
            Clear()

        End Sub


        ' ### プロパティ ###

        ''' <summary> ﾘｰﾄﾞ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' 34 matches the parse below if Item.Int08Item.Length is 2 and
                ' Item.Int16Item.Length is 4. That gives 4 × 2 temperatures and 4 × 2 output
                ' states, then 4 + 2 + 2 + 4 + 2 + 4 for motor temperature, link voltage, link
                ' current, motor speed, pump ID and monitored speed.
                Return _LEN_READ
            End Get
        End Property


        ''' <summary>
        ''' 結合されたﾘｰﾄﾞ通信ﾃﾞｰﾀを取得する(ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時に参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim ReadData As New System.Text.StringBuilder

                With ReadData

                    ' ### 指定された数だけ
                    ' ### ---------------
                    For i As Integer = 0 To _EtmsTemp.Length - 1
                        ' Temperatures first, then output states, then the six single values, all
                        ' in parse order.
                        .Append(_EtmsTemp(i).Hex)
                    Next

                    ' ### 指定された数だけ
                    ' ### ---------------
                    For i As Integer = 0 To _OutDevSt.Length - 1
                        .Append(_OutDevSt(i).Hex)
                    Next
                    .Append(_MtrTemp.Hex)
                    .Append(_LinkVolt.Hex)
                    .Append(_LinkCrnt.Hex)
                    .Append(_SpdMtr.Hex)
                    .Append(_PumpId.Hex)
                    .Append(_SpdSpv.Hex)
                End With

                Return ReadData.ToString

            End Get
        End Property

        ''' <summary>戻り値の配列変数を取得する</summary>
        Public ReadOnly Property EtmsTemp() As Item.TempItem()
            Get
                Return _EtmsTemp
            End Get
        End Property

        ''' <summary>戻り値の配列変数を取得する</summary>
        Public ReadOnly Property OutputState() As Item.Int08Item()
            Get
                Return _OutDevSt
            End Get
        End Property

        ''' <summary>戻り値の値を取得する</summary>
        Public ReadOnly Property MotorTemp() As Item.Int16Item
            Get
                Return _MtrTemp
            End Get
        End Property

        ''' <summary>戻り値の値を取得する</summary>
        Public ReadOnly Property LinkVoltage() As Item.Int08Item
            Get
                Return _LinkVolt
            End Get
        End Property

        ''' <summary>戻り値の値を取得する</summary>
        Public ReadOnly Property LinkCurrent() As Item.Int08Item
            Get
                Return _LinkCrnt
            End Get
        End Property

        ''' <summary>戻り値の値を取得する</summary>
        Public ReadOnly Property SpeedMtr() As Item.SpeedItem
            Get
                Return _SpdMtr
            End Get
        End Property

        ''' <summary>戻り値の値を取得する</summary>
        Public ReadOnly Property PumpId() As Item.Int08Item
            Get
                Return _PumpId
            End Get
        End Property

        ''' <summary>戻り値の値を取得する</summary>
        Public ReadOnly Property SpeedSpv() As Item.SpeedItem
            Get
                Return _SpdSpv
            End Get
        End Property

        ''' <summary>指定された出力機器の無効信号状態を取得する</summary>
        Default Public ReadOnly Property IsOutput(ByVal Index As Integer) As Boolean
            Get
                ' Only indices at or beyond the end of _OutDevSt are screened here; for them the
                ' property reports False.
                If Index >= _OutDevSt.Length Then
                    Return False
                End If

                ' True when the state item's Int32 equals entry 1 of Defined.GeneralState.Values.
                ' As the Default property, it lets a caller write measure(i) for device i.
                Return _OutDevSt(Index).Int32 = Defined.GeneralState.Values(1)
            End Get
        End Property

        ' ### メソッド ###
        ''' <summary>
        ''' ETMS測定のｲﾝｽﾀﾝｽ内容を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            ' Shadows: through a Base.Frame reference, the measurement items are not recreated.
            Clear()
        End Sub

        ''' <summary>
        ''' ETMS測定のｲﾝｽﾀﾝｽ内容を消去する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            ' ### 指定された数だけ初期化する
            ' ### ------------------------
            For i As Integer = 0 To _EtmsTemp.Length - 1
                ' TempItem is built with no arguments, even though SetReadReceived slices its data
                ' with Item.Int08Item.Length.
                _EtmsTemp(i) = New Item.TempItem
            Next

            ' ### 指定された数だけ初期化する
            ' ### ------------------------
            For i As Integer = 0 To _OutDevSt.Length - 1
                _OutDevSt(i) = New Item.Int08Item
            Next
            _MtrTemp = New Item.Int16Item
            _LinkVolt = New Item.Int08Item
            ' Among the single values, only link current is constructed with 10 and
            ' Item.CalcIndex.Divide; the others use the default constructor.
            _LinkCrnt = New Item.Int08Item(10, Item.CalcIndex.Divide)
            _SpdMtr = New Item.SpeedItem
            _PumpId = New Item.Int08Item
            _SpdSpv = New Item.SpeedItem

        End Sub

        ''' <summary>
        ''' ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時、bus-FacilityからRS232Cを介して受信された応答ﾊﾞｲﾄ列をｲﾝｽﾀﾝｽ内で解析し、各変数へ分割し設定する
        ''' </summary>
        ''' <param name="Value">受信された応答ﾊﾞｲﾄ列</param>
        ''' <param name="IsSetCommReceived">値を「Receive通信データ項目」に設定する場合True</param>
        ''' <returns>解析の成功/失敗[boolean]</returns>
        ''' <remarks>解析に失敗した場合、内部で保持している値は変更しない</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' ### Receive通信データ項目ｾｯﾄ
            If IsSetCommReceived = True Then
                ' Slot 0 holds the raw reply regardless of the outcome below.
                _CommRecv(0) = Value
            End If

            ' ### データ異常の場合、解析中断
            ' ### ------------------------
            If String.IsNullOrEmpty(Value) = True Then
                Return False
            End If

            ' ### [NAK]を受信した場合、解析中断
            ' ### ---------------------------
            If Value.StartsWith(Base.CharCode.Nak) = True Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' ### 受信データ が最低限必要な長さを受信していない場合、解析中断
            ' ### ------------------------------------------------------------
            Dim Recv As Integer = MyBase.WriteCommand.Length
            ' For example, 10 + 34 = 44 characters is the minimum for a 10-character WriteCommand.
            If Value.Length < Recv + _LEN_READ Then
                Return False
            End If

            ' ### 受信された応答ﾊﾞｲﾄ列 が異常な場合、解析中断
            ' ### -----------------------------------------
            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                Return False
            End If


            ' ### 正常な応答ﾊﾞｲﾄ列 の場合のみ通信ﾃﾞｰﾀを解析する
            ' ### --------------------------------------------

            'データ部と末尾チェックサムを取り出し
            MyBase._CommData(0) = Value.Substring(Recv)

            ' ### 指定された数だけ
            ' ### ---------------
            For i As Integer = 0 To _EtmsTemp.Length - 1
                ' Temperatures are sliced with Item.Int08Item.Length, not a TempItem width, so
                ' each temperature occupies the same width as an output state.
                _EtmsTemp(i).Set(Value.Substring(Recv, Item.Int08Item.Length))
                Recv += Item.Int08Item.Length
            Next

            ' ### 指定された数だけ
            ' ### ---------------
            For i As Integer = 0 To _OutDevSt.Length - 1
                With _OutDevSt(i)
                    .Set(Value.Substring(Recv, Item.Int08Item.Length))
                    ' The decoded text is taken from .Hex after Set, so it reflects the state just
                    ' loaded for this device.
                    .ConvertedText = Defined.GeneralState.Decode(.Hex)
                    Recv += Item.Int08Item.Length
                End With
            Next

            ' ### モータの温度
            _MtrTemp.Set(Value.Substring(Recv, Item.Int16Item.Length))
            ' Motor temperature is the first double-width field, following the eight single-width
            ' device fields.
            Recv += Item.Int16Item.Length

            ' ### リンク電圧
            _LinkVolt.Set(Value.Substring(Recv, Item.Int08Item.Length))
            Recv += Item.Int08Item.Length

            ' ### リンク電流
            _LinkCrnt.Set(Value.Substring(Recv, Item.Int08Item.Length))
            Recv += Item.Int08Item.Length

            ' ### モータ速度
            _SpdMtr.Set(Value.Substring(Recv, Item.Int16Item.Length))
            Recv += Item.Int16Item.Length

            ' ### 真空ﾎﾟﾝﾌﾟ機種ID
            _PumpId.Set(Value.Substring(Recv, Item.Int08Item.Length))
            Recv += Item.Int08Item.Length

            ' ### 監視速度
            _SpdSpv.Set(Value.Substring(Recv, Item.Int16Item.Length))
            ' After the monitored speed, Recv has advanced through all fields; anything beyond it
            ' remains only in _CommData.
            Recv += Item.Int16Item.Length

            ' True once the arrays and all six single values come from this reply.
            Return True

        End Function

    End Class

	''' <summary>
	''' com端子設定ｺﾏﾝﾄﾞ:00020
	''' </summary>
	''' <remarks></remarks>
	Public Class ComPortSetting
        Inherits Base.Frame

        ' ### 定数 ###
        ''' <summary>規格定数[機器数] ポート数</summary>
        Private Const _NUM_PORT As Integer = 4
        ''' <summary>規格定数[ReadLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_READ As Integer = 24 * _NUM_PORT
        ''' <summary>規格定数[WriteLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_WRITE As Integer = 24 * _NUM_PORT

        ' ### 変数 ###
        ''' <summary>戻り値の配列変数</summary>
        Private _Ports() As ComPortSettingItem


        ' ### コンストラクタ ###
        ''' <summary>
        ''' com端子設定ｺﾏﾝﾄﾞを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' ### Com端子設定
            MyBase.InitializeCommand("00020")
            ' Command 00020 has no read parameters and one write parameter per port. _NUM_PORT (4)
            ' therefore sets the write slot count, both data lengths and the array size together.
            MyBase.InitializeReadParamNum(0)
            MyBase.InitializeWriteParamNum(_NUM_PORT)

            ' ### 内部変数を用意する
            ' ### ------------------
            Array.Resize(_Ports, _NUM_PORT) 'サイズ変更
            ' Clear fills the four port slots sized just above.
            Clear()

        End Sub


        ' ### プロパティ ###

        ''' <summary> ﾘｰﾄﾞ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' 24 × 4 = 96 characters, with each port taking ComPortSettingItem.Length in the
                ' parse.
                Return _LEN_READ
            End Get
        End Property

        ''' <summary> ﾗｲﾄ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                ' Also 96: a write carries all four port blocks, one per ParamIndex slot from Com1
                ' to Com4.
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>
        ''' 結合されたﾘｰﾄﾞ通信ﾃﾞｰﾀを取得する(ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時に参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim ReadData As New System.Text.StringBuilder

                With ReadData
                    ' ### 指定された数だけ
                    ' ### ---------------
                    For i As Integer = 0 To _Ports.Length - 1
                        ' Ports are appended from Com1 to Com4, matching the slice order.
                        .Append(_Ports(i).CombinedData)
                    Next
                End With

                Return ReadData.ToString

            End Get
        End Property

        ''' <summary>戻り値の配列変数を取得する</summary>
        Public ReadOnly Property Ports() As ComPortSettingItem()
            Get
                ' The array is shared with the caller, and Clear refills it in place.
                Return _Ports
            End Get
        End Property

        ' ### メソッド ###
        ''' <summary>
        ''' com端子設定のｲﾝｽﾀﾝｽ内容を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' com端子設定のｲﾝｽﾀﾝｽ内容を消去する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            ' ### 指定された数だけ初期化する
            ' ### ------------------------
            For i As Integer = 0 To _Ports.Length - 1
                ' A new item per port discards any settings parsed earlier.
                _Ports(i) = New ComPortSettingItem
            Next

        End Sub

        ''' <summary>
        ''' 指定されたPortの内容を設定値のﾗｲﾄｼﾞｪｸﾄやり取り時のﾊﾟﾗﾒｰﾀに設定する
        ''' </summary>
        ''' <param name="Index">ﾎﾟｰﾄｲﾝﾃﾞｯｸｽ</param>
        ''' <param name="Value">Name</param>
        ''' <remarks></remarks>
        Public Sub SetWriteParamPort(ByVal Index As Integer, ByVal Value As String)

            ' ### Com1～4
            Const Pos As Integer = ParamIndex.Com1
            ' Index is an offset from Com1 (0), so Index 0 to 3 fills write slots Com1 to Com4. No
            ' range check on Index is made here, and the string is passed with
            ' ComPortSettingItem.Length as its width.
            MyBase.SetWriteParam(Pos + Index, Value, ComPortSettingItem.Length, False)
        End Sub

        ''' <summary>
        ''' ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時、bus-FacilityからRS232Cを介して受信された応答ﾊﾞｲﾄ列をｲﾝｽﾀﾝｽ内で解析し、各変数へ分割し設定する
        ''' </summary>
        ''' <param name="Value">受信された応答ﾊﾞｲﾄ列</param>
        ''' <param name="IsSetCommReceived">値を「Receive通信データ項目」に設定する場合True</param>
        ''' <returns>解析の成功/失敗[boolean]</returns>
        ''' <remarks>解析に失敗した場合、内部で保持している値は変更しない</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' ### Receive通信データ項目ｾｯﾄ
            If IsSetCommReceived = True Then
                ' Raw reply into slot 0 before any check.
                _CommRecv(0) = Value
            End If

            ' ### データ異常の場合、解析中断
            ' ### ------------------------
            If String.IsNullOrEmpty(Value) = True Then
                Return False
            End If

            ' ### [NAK]を受信した場合、解析中断
            ' ### ---------------------------
            If Value.StartsWith(Base.CharCode.Nak) = True Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' ### 受信データ が最低限必要な長さを受信していない場合、解析中断
            ' ### ------------------------------------------------------------
            Dim Recv As Integer = MyBase.WriteCommand.Length
            ' For example, a 10-character WriteCommand needs 10 + 96 = 106 characters.
            If Value.Length < Recv + _LEN_READ Then
                Return False
            End If

            ' ### 受信された応答ﾊﾞｲﾄ列 が異常な場合、解析中断
            ' ### -----------------------------------------
            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                Return False
            End If


            ' ### 正常な応答ﾊﾞｲﾄ列 の場合のみ通信ﾃﾞｰﾀを解析する
            ' ### --------------------------------------------

            'データ部と末尾チェックサムを取り出し
            MyBase._CommData(0) = Value.Substring(Recv)

            ' ### 指定された数だけ
            ' ### ---------------
            For i As Integer = 0 To _Ports.Length - 1
                ' Port i is read at WriteCommand.Length + i × ComPortSettingItem.Length, the same
                ' order as the Com1 to Com4 write slots.
                _Ports(i).Set(Value.Substring(Recv, ComPortSettingItem.Length))
                Recv += ComPortSettingItem.Length
            Next

            ' Returned only after all four ports were loaded.
            Return True

        End Function

        ' ### 列挙定数 ###

        ''' <summary>ﾊﾟﾗﾒｰﾀｲﾝﾃﾞｯｸｽ定数 最大=MAX</summary>
        Public Enum ParamIndex
            ''' <summary>0=COM1</summary>
            Com1 = 0
            ''' <summary>1=COM2</summary>
            Com2 = 1
            ''' <summary>2=COM3</summary>
            Com3 = 2
            ''' <summary>3=COM4</summary>
            Com4 = 3
        End Enum

    End Class

	''' <summary>
	''' ATMS出力機器設定ｺﾏﾝﾄﾞ:0002A
	''' </summary>
	''' <remarks></remarks>
	Public Class AtmsOutDevConfig
        Inherits Base.Frame

        ' ### 定数 ###
        ''' <summary>規格定数[ReadLength] 通信ﾃﾞｰﾀ長[byte]</summary>
        Private Const _LEN_READ As Integer = 32

        ' ### 変数 ###
        ''' <summary>デバイスID引数のﾊﾟﾗﾒｰﾀ値</summary>
        Private _DevId As Item.Int16Item
        ''' <summary> RS上のﾊﾟﾗﾒｰﾀ値</summary>
        Private _Cfg As EtmsOutDevConfigItem


        ' ### コンストラクタ ###
        ''' <summary>
        ''' ATMS出力機器設定ｺﾏﾝﾄﾞを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' ### ATMS出力機器設定
            MyBase.InitializeCommand("0002A")
            ' Command 0002A is the only frame in this group with a read parameter: one slot,
            ' ParamIndex.DeviceId, set by SetReadParamDeviceId before the read. It has no write
            ' parameters.
            MyBase.InitializeReadParamNum(1)
            MyBase.InitializeWriteParamNum(0)
            Clear()

        End Sub


        ' ### プロパティ ###

        ''' <summary> ﾘｰﾄﾞ通信ﾃﾞｰﾀ長 </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' 32 characters: a device ID field of Item.Int16Item.Length followed by one
                ' EtmsOutDevConfigItem block.
                Return _LEN_READ
            End Get
        End Property


        ''' <summary>
        ''' 結合されたﾘｰﾄﾞ通信ﾃﾞｰﾀを取得する(ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時に参照)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim ReadData As New System.Text.StringBuilder

                With ReadData
                    ' Device ID first, then the configuration block, matching the parse.
                    .Append(_DevId.Hex)
                    .Append(_Cfg.CombinedData)
                End With

                Return ReadData.ToString

            End Get
        End Property

        ''' <summary>デバイスID引数のﾊﾟﾗﾒｰﾀ値を取得する</summary>
        Public ReadOnly Property DeviceId() As Item.Int16Item
            Get
                ' Holds the ID parsed from the reply, not the value passed to
                ' SetReadParamDeviceId.
                Return _DevId
            End Get
        End Property

        ''' <summary> RS上のﾊﾟﾗﾒｰﾀ値を取得する</summary>
        Public ReadOnly Property Config() As EtmsOutDevConfigItem
            Get
                Return _Cfg
            End Get
        End Property

        ' ### メソッド ###
        ''' <summary>
        ''' ATMS出力機器設定のｲﾝｽﾀﾝｽ内容を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        ''' <summary>
        ''' ATMS出力機器設定のｲﾝｽﾀﾝｽ内容を消去する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Clear()

            _DevId = New Item.Int16Item
            ' A single EtmsOutDevConfigItem, the same type EtmsOutDevConfig keeps four of.
            _Cfg = New EtmsOutDevConfigItem

        End Sub

        ''' <summary>
        ''' デバイスID引数のﾊﾟﾗﾒｰﾀ値を設定する
        ''' </summary>
        ''' <param name="Value">設定値</param>
        ''' <remarks></remarks>
        Public Sub SetReadParamDeviceId(ByVal Value As Integer)

            ' ### デバイスID引数
            MyBase.SetReadParam(ParamIndex.DeviceId, Value, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' デバイスID引数のﾊﾟﾗﾒｰﾀ値を設定する
        ''' </summary>
        ''' <param name="Value">設定値</param>
        ''' <remarks></remarks>
        Public Sub SetReadParamDeviceId(ByVal Value As UInteger)

            ' ### デバイスID引数
            MyBase.SetReadParam(ParamIndex.DeviceId, Value, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' デバイスID引数のﾊﾟﾗﾒｰﾀ値を設定する
        ''' </summary>
        ''' <param name="Value">設定値</param>
        ''' <remarks></remarks>
        Public Sub SetReadParamDeviceId(ByVal Value As Defined.AtmsOutDevIdIndex)

            ' ### デバイスID
            Dim Temp As Integer = Defined.AtmsOutDevId.Values(Value)
            ' This overload does not send the enum's numeric value. It looks the index up in
            ' Defined.AtmsOutDevId.Values and sends that table entry, unlike the Integer and
            ' UInteger overloads, which send the value as given.
            MyBase.SetReadParam(ParamIndex.DeviceId, Temp, Item.Int16Item.Length)
        End Sub

        ''' <summary>
        ''' ﾘｰﾄﾞｺﾏﾝﾄﾞ発行時、bus-FacilityからRS232Cを介して受信された応答ﾊﾞｲﾄ列をｲﾝｽﾀﾝｽ内で解析し、各変数へ分割し設定する
        ''' </summary>
        ''' <param name="Value">受信された応答ﾊﾞｲﾄ列</param>
        ''' <param name="IsSetCommReceived">値を「Receive通信データ項目」に設定する場合True</param>
        ''' <returns>解析の成功/失敗[boolean]</returns>
        ''' <remarks>解析に失敗した場合、内部で保持している値は変更しない</remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' ### Receive通信データ項目ｾｯﾄ
            If IsSetCommReceived = True Then
                ' ParamIndex.DeviceId supplies slot 0 for the raw reply.
                _CommRecv(ParamIndex.DeviceId) = Value
            End If

            ' ### データ異常の場合、解析中断
            ' ### ------------------------
            If String.IsNullOrEmpty(Value) = True Then
                Return False
            End If

            ' ### [NAK]を受信した場合、解析中断
            ' ### ---------------------------
            If Value.StartsWith(Base.CharCode.Nak) = True Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' ### 受信データ が最低限必要な長さを受信していない場合、解析中断
            ' ### ------------------------------------------------------------
            Dim Recv As Integer = MyBase.WriteCommand.Length
            ' For example, a 10-character WriteCommand requires at least 42 characters.
            If Value.Length < Recv + _LEN_READ Then
                Return False
            End If

            ' ### 受信された応答ﾊﾞｲﾄ列 が異常な場合、解析中断
            ' ### -----------------------------------------
            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                Return False
            End If


            ' ### 正常な応答ﾊﾞｲﾄ列 の場合のみ通信ﾃﾞｰﾀを解析する
            ' ### --------------------------------------------

            'データ部と末尾チェックサムを取り出し
            MyBase._CommData(ParamIndex.DeviceId) = Value.Substring(Recv)

            ' ### デバイスID
            With _DevId
                .Set(Value.Substring(Recv, Item.Int16Item.Length))
                ' Decode runs on .Hex after Set, using Defined.AtmsOutDevId, the same type whose
                ' Values table supplies the requested ID.
                .ConvertedText = Defined.AtmsOutDevId.Decode(.Hex)
                Recv += Item.Int16Item.Length
            End With

            ' ### RS上のﾊﾟﾗﾒｰﾀ値
            _Cfg.Set(Value.Substring(Recv, EtmsOutDevConfigItem.Length))
            ' The configuration block starts right after the ID field, at WriteCommand.Length +
            ' Item.Int16Item.Length.
            Recv += EtmsOutDevConfigItem.Length

            ' True once both the ID and the configuration block were loaded from this reply.
            Return True

        End Function

        ' ### 列挙定数 ###

        ''' <summary>ﾊﾟﾗﾒｰﾀｲﾝﾃﾞｯｸｽ定数 最大=MAX</summary>
        Public Enum ParamIndex
            ''' <summary>0=ﾃﾞﾊﾞｲｽID</summary>
            DeviceId = 0
        End Enum

    End Class

End Namespace

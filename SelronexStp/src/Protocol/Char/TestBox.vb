' Handles the "o" test-box command: nine 16-bit items are read from the reply, and nine matching
' write slots can be filled. SetReadReceived parses the reply in TestBoxIndex order into the
' items, and CombinedData rejoins their Hex text in that order. Each SetWriteParam method writes
' one slot whose index is the matching enum member. The first field is held in _Dummy and exposed
' as GainRa.
Namespace Protocol.Char
    ''' <summary>
    ''' ToolBoxテスト。(Commnad)(J-D-1)
    ''' </summary>
    Public Class TestBox
        Inherits Base.Frame

        ''' <summary>
        ''' Member values 0 to 8 are the write slot numbers and also the reply order. The names
        ''' after Dummy go in swapped pairs, so TestBoxSetting1 is slot 1 and TestBoxSetting0 is
        ''' slot 2; the digit in a name is not its position.
        ''' </summary>
        Public Enum TestBoxIndex
            Dummy           '0
            TestBoxSetting1
            TestBoxSetting0
            TestBoxSetting3
            TestBoxSetting2
            TestBoxSetting5
            TestBoxSetting4
            TestBoxSetting7
            TestBoxSetting6
        End Enum

        ''' <summary>
        ''' Minimum payload length after the command echo; it must cover the nine Int16Item fields
        ''' sliced in SetReadReceived.
        ''' </summary>
        Private Const _LEN_READ As Integer = 36

        'データクラス宣言
        Private _Dummy As Item.Int16Item
        Private _TestBoxSetting1 As Item.Int16Item
        Private _TestBoxSetting0 As Item.Int16Item
        Private _TestBoxSetting3 As Item.Int16Item
        Private _TestBoxSetting2 As Item.Int16Item
        Private _TestBoxSetting5 As Item.Int16Item
        Private _TestBoxSetting4 As Item.Int16Item
        Private _TestBoxSetting7 As Item.Int16Item
        Private _TestBoxSetting6 As Item.Int16Item

        ''' <summary>
        ''' Reserves nine write slots, one per TestBoxIndex member, and creates every item so the
        ''' properties never return Nothing before a reply.
        ''' </summary>
        Public Sub New()
            'Commnad名を設定
            InitializeCommand("o")
            '受信データ数の設定　READコマンドでは　0固定
            InitializeReadParamNum(0)
            '送信データ数の設定
            InitializeWriteParamNum(9)

            'インスタンスの作成
            _Dummy = New Item.Int16Item(1, Item.CalcIndex.None)
            _TestBoxSetting1 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TestBoxSetting0 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TestBoxSetting3 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TestBoxSetting2 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TestBoxSetting5 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TestBoxSetting4 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TestBoxSetting7 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TestBoxSetting6 = New Item.Int16Item(1, Item.CalcIndex.None)
        End Sub

        '変数定義
        Public ReadOnly Property GainRa() As Item.Int16Item
            Get
                ' GainRa returns the _Dummy item, the first field of the reply.
                Return _Dummy
            End Get
        End Property

        Public ReadOnly Property TestBoxSetting1() As Item.Int16Item
            Get
                Return _TestBoxSetting1
            End Get
        End Property

        Public ReadOnly Property TestBoxSetting0() As Item.Int16Item
            Get
                Return _TestBoxSetting0
            End Get
        End Property

        Public ReadOnly Property TestBoxSetting3() As Item.Int16Item
            Get
                Return _TestBoxSetting3
            End Get
        End Property

        Public ReadOnly Property TestBoxSetting2() As Item.Int16Item
            Get
                Return _TestBoxSetting2
            End Get
        End Property

        Public ReadOnly Property TestBoxSetting5() As Item.Int16Item
            Get
                Return _TestBoxSetting5
            End Get
        End Property

        Public ReadOnly Property TestBoxSetting4() As Item.Int16Item
            Get
                Return _TestBoxSetting4
            End Get
        End Property

        Public ReadOnly Property TestBoxSetting7() As Item.Int16Item
            Get
                Return _TestBoxSetting7
            End Get
        End Property

        Public ReadOnly Property TestBoxSetting6() As Item.Int16Item
            Get
                Return _TestBoxSetting6
            End Get
        End Property

        ''' <summary>
        ''' 受信データの連結。
        ''' </summary>
        Public ReadOnly Property CombinedData() As String
            Get
                Dim sb As New Text.StringBuilder
                ' Hex texts are appended in reply order, so the string keeps the same field
                ' sequence as the parsed payload, including the swapped setting pairs.
                sb.Append(_Dummy.Hex)
                sb.Append(_TestBoxSetting1.Hex)
                sb.Append(_TestBoxSetting0.Hex)
                sb.Append(_TestBoxSetting3.Hex)
                sb.Append(_TestBoxSetting2.Hex)
                sb.Append(_TestBoxSetting5.Hex)
                sb.Append(_TestBoxSetting4.Hex)
                sb.Append(_TestBoxSetting7.Hex)
                sb.Append(_TestBoxSetting6.Hex)
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamDummy(ByVal Value As String)
            ' Slot 0 with the Int16Item width; each setter below uses the same width and differs
            ' only in the slot index taken from TestBoxIndex.
            SetWriteParam(TestBoxIndex.Dummy, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamTestBoxSetting1(ByVal Value As String)
            SetWriteParam(TestBoxIndex.TestBoxSetting1, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamTestBoxSetting0(ByVal Value As String)
            ' TestBoxSetting0 goes to slot 2, after TestBoxSetting1, following the swapped enum
            ' order.
            SetWriteParam(TestBoxIndex.TestBoxSetting0, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamTestBoxSetting3(ByVal Value As String)
            ' TestBoxSetting3 is slot 3 and TestBoxSetting2 is slot 4; the same swap repeats for
            ' 5/4 and 7/6.
            SetWriteParam(TestBoxIndex.TestBoxSetting3, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamTestBoxSetting2(ByVal Value As String)
            SetWriteParam(TestBoxIndex.TestBoxSetting2, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamTestBoxSetting5(ByVal Value As String)
            SetWriteParam(TestBoxIndex.TestBoxSetting5, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamTestBoxSetting4(ByVal Value As String)
            SetWriteParam(TestBoxIndex.TestBoxSetting4, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamTestBoxSetting7(ByVal Value As String)
            SetWriteParam(TestBoxIndex.TestBoxSetting7, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 書込みパラメータの設定。
        ''' </summary>
        ''' <param name="Value">書込みパラメータ</param>
        Public Sub SetWriteParamTestBoxSetting6(ByVal Value As String)
            ' TestBoxSetting6 is the last slot, index 8.
            SetWriteParam(TestBoxIndex.TestBoxSetting6, Value, Item.Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' 読込みデータをセットし、解析する。(POLLING用として、IsSetCommReceivedを用意)
        ''' </summary>
        ''' <param name="Value">読込みデータ</param>
        ''' <returns>解析結果</returns>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            ' The raw reply is kept before validation when IsSetCommReceived is True, so even a
            ' rejected reply overwrites _CommRecv(0).
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then
                Return False
            End If

            ' NAK応答チェック
            If Value.StartsWith(Base.CharCode.Nak) Then
                ' NAK is tested before the length check, so a short NAK reply still sets
                ' _IsNakRes.
                _IsNakRes = True
                Return False
            End If

            Dim intStart As Integer

            'ストップからチェック開始
            intStart = WriteCommand.Length

            'プロトコル長を判定し、エラーなら異常
            If Value.Length < intStart + _LEN_READ Then
                ' Example: if WriteCommand were 2 characters, a reply under 38 characters fails
                ' here and no item changes.
                Return False
            End If

            'ヘッダーを確認
            If Not Value.StartsWith(StartWithReadCheck) Then
                ' The reply must start with StartWithReadCheck from the base Frame; failing this
                ' also leaves _CommData and the items as they were.
                Return False
            End If

            'Ｗｒｉｔｅコマンドを除いた受信データを保存するためのコード。
            _CommData(0) = Value.Substring(intStart)

            ' Each field takes Int16Item.Length characters from intStart, which then moves past
            ' it; the order must match TestBoxIndex so that CombinedData and the write slots line
            ' up with the reply.
            _Dummy.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            _TestBoxSetting1.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            ' The reply carries TestBoxSetting0 after TestBoxSetting1, the same swapped order as
            ' the enum.
            _TestBoxSetting0.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            _TestBoxSetting3.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            _TestBoxSetting2.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            _TestBoxSetting5.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            _TestBoxSetting4.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            _TestBoxSetting7.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            ' TestBoxSetting6 is the ninth and last field.
            _TestBoxSetting6.Set(Value.Substring(intStart, Item.Int16Item.Length), True)
            intStart += Item.Int16Item.Length

            ' True means all nine items now hold this reply's values.
            Return True
        End Function
    End Class
End Namespace

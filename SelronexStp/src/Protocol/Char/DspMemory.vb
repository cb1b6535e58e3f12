' Handles the "R" command, which reads memory from a start address and also holds size, address
' and data parameters for writing. The read and write setters store values in the base frame's
' parameter tables under the Size, Address and Data slots, and the integer size overloads replace
' out-of-range sizes. When a response arrives, SetReadReceived checks it for NAK, length and
' command prefix, then parses size, address and the data field into item fields. It decodes the
' same data characters as one 32-bit value, two 16-bit words and four bytes. Clear creates the
' items the parser fills, and Initialize replaces them with fresh ones.
Imports Selronex.Stp.Item

Namespace Protocol.Char

    ''' <summary>STPプロトコル　メモリの読み書きコマンド</summary>
    Public Class DspMemory
        Inherits Protocol.Base.Frame

        ' メッセージの長さ
        Protected Const _LEN_READ As Integer = 2 + 4 + 8 + 4
        ''' <summary>
        ''' Length of the write payload: 2 + 8 + 8 = 18.
        ''' </summary>
        Protected Const _LEN_WRITE As Integer = 2 + 8 + 8

        ' 読込サイズの最大数
        Protected Const _MAX_WORD As Integer = 2
        ''' <summary>
        ''' Counts of word and byte views taken from one data field; Clear sizes the arrays to these
        ''' counts and the parser loops up to them.
        ''' </summary>
        Protected Const _MAX_BYTE As Integer = 4

        '------------------------------
        ' メッセージ項目
        '------------------------------
        ''' <summary>読込むサイズ</summary>
        Protected _ReadSize As Item.Int08Item
        ''' <summary>読込む先頭アドレス</summary>
        Protected _ReadAddr As Item.Int32Item
        ''' <summary>読込んだデータ</summary>
        Protected _ReadData As Item.Int32Item

        ''' <summary>読込んだデータ (WORD指定) (1～2)</summary>
        Protected _ReadWordData() As Item.Int16Item
        ''' <summary>読込んだデータ (BYTE指定) (1～4)</summary>
        Protected _ReadByteData() As Item.Int08Item

#Region "Read Parameter Index Enum"

        ''' <summary>パラメータインデックス</summary>
        ''' <remarks>トークン(送受信項目)の識別子</remarks>
        Public Enum ParamIndex As Integer
            ''' <summary>
            ''' Slots shared by the read and write tables; the read setters use Size and Address,
            ''' and the write setters use all three.
            ''' </summary>
            Size = 0
            Address = 1
            Data = 2
        End Enum

#End Region

#Region "Initialize"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

            '-------------------------
            ' コマンドパラメータ値 

            ' コマンド設定
            MyBase.InitializeCommand("R")

            '-------------------------
            ' フレームへの値の登録

            ' 受信用の項目数
            MyBase.InitializeReadParamNum(2)

            ' 送信用の項目数
            MyBase.InitializeWriteParamNum(3)

            '-------------------------
            ' カレントデータ初期化

            Call Me.Clear()

        End Sub

        ''' <summary>項目値の初期化</summary>
        Public Overloads Sub Initialize()

            ' The base frame is reset first, then Clear creates new items, so item references
            ' taken earlier from the Read properties stop reflecting later responses.
            MyBase.Initialize()

            Call Me.Clear()

        End Sub

        ''' <summary>送受信項目の初期化</summary>
        Private Sub Clear()

            ' 読込みサイズ
            Me._ReadSize = New Int08Item(1, CalcIndex.None)
            Me._ReadAddr = New Int32Item(1, CalcIndex.None)
            Me._ReadData = New Int32Item(1, CalcIndex.None)

            ' Array.Resize allocates on the first call and keeps the length on later calls; the
            ' loops below then replace every element.
            Array.Resize(Me._ReadWordData, _MAX_WORD)
            Array.Resize(Me._ReadByteData, _MAX_BYTE)

            ' WORDデータ
            For i As Integer = 0 To _MAX_WORD - 1
                Me._ReadWordData(i) = New Int16Item(1, CalcIndex.None)
            Next

            ' BYTEデータ
            For i As Integer = 0 To _MAX_BYTE - 1
                Me._ReadByteData(i) = New Int08Item(1, CalcIndex.None)
            Next

        End Sub

        ''' <summary>読込要求パラメータ :データサイズ (送信)</summary>
        Public Sub SetReadParamSize(Value As String)
            Call MyBase.SetReadParam(ParamIndex.Size, Value, Int08Item.Length, False)
        End Sub

        ''' <summary>読込要求パラメータ :データサイズ (送信)</summary>
        Public Sub SetReadParamSize(Value As Integer)

            ' 値のチェック(不正な場合は補正)
            Select Case Value
                ' Sizes above 256 become 0 and sizes below 1 become 1, so 300 is sent as 0, -5 as
                ' 1, and 256 is kept as it is.
                Case Is > 256
                    Value = 0
                Case Is < 1
                    Value = 1
            End Select

            Call MyBase.SetReadParam(ParamIndex.Size, Value, Int08Item.Length)

        End Sub

        ''' <summary>読込要求パラメータ :開始アドレス (送信)</summary>
        Public Sub SetReadParamAddress(Value As String)
            Call MyBase.SetReadParam(ParamIndex.Address, Value, Int32Item.Length, False)
        End Sub

        ''' <summary>読込要求パラメータ :開始アドレス (送信)</summary>
        Public Sub SetReadParamAddress(Value As Integer)
            Call MyBase.SetReadParam(ParamIndex.Address, Value, Int32Item.Length)
        End Sub

        ''' <summary>読込要求パラメータ :開始アドレス (送信)</summary>
        Public Sub SetReadParamAddress(Value As UInteger)
            ' The UInteger overload lets addresses above Integer.MaxValue, such as &H80000000UI,
            ' be passed without first becoming a negative Integer.
            Call MyBase.SetReadParam(ParamIndex.Address, Value, Int32Item.Length)
        End Sub

        ''' <summary>書込要求パラメータ : データサイズ</summary>
        Public Sub SetWriteParamSize(Value As String)
            Call MyBase.SetWriteParam(ParamIndex.Size, Value, Int08Item.Length, False)
        End Sub

        ''' <summary>書込要求パラメータ : データサイズ</summary>
        Public Sub SetWriteParamSize(Value As Integer)
            ' 値のチェック(不正な場合は補正)
            Select Case Value
                ' Uses the same size correction as the read side: above 256 gives 0 and below 1
                ' gives 1.
                Case Is > 256
                    Value = 0
                Case Is < 1
                    Value = 1
            End Select

            MyBase.SetWriteParam(ParamIndex.Size, Value, Int08Item.Length)
        End Sub

        ''' <summary>書込要求パラメータ : 開始アドレス</summary>
        Public Sub SetWriteParamAddress(Value As String)
            Call MyBase.SetWriteParam(ParamIndex.Address, Value, Int32Item.Length, False)
        End Sub

        ''' <summary>書込要求パラメータ : 開始アドレス</summary>
        Public Sub SetWriteParamAddress(Value As Integer)
            Call MyBase.SetWriteParam(ParamIndex.Address, Value, Int32Item.Length)
        End Sub

        ''' <summary>書込要求パラメータ : 開始アドレス</summary>
        Public Sub SetWriteParamAddress(Value As UInteger)
            Call MyBase.SetWriteParam(ParamIndex.Address, Value, Int32Item.Length)
        End Sub

        ''' <summary>書込要求パラメータ : 書込データ</summary>
        Public Sub SetWriteParamData(Value As Integer)
            ' Data is accepted only as Integer and is written with the 32-bit item length.
            Call MyBase.SetWriteParam(ParamIndex.Data, Value, Int32Item.Length)
        End Sub

#End Region

#Region "Set Parameter Property"

#Region "Read Data"

        ''' <summary>読込データ項目 : サイズ</summary>
        Public ReadOnly Property ReadSize As Int08Item
            Get
                Return Me._ReadSize
            End Get
        End Property

        ''' <summary>読込データ項目 : アドレス</summary>
        Public ReadOnly Property ReadAddress As Int32Item
            Get
                Return Me._ReadAddr
            End Get
        End Property

        ''' <summary>読込データ項目 : 読込んだデータ</summary>
        Public ReadOnly Property ReadData As Int32Item
            Get
                Return Me._ReadData
            End Get
        End Property

        ''' <summary>読込データ項目 : データ (WORD指定)</summary>
        Public ReadOnly Property ReadWordData() As Int16Item()
            Get
                Return Me._ReadWordData
            End Get
        End Property

        ''' <summary>読込データ項目 : データ (BYTE指定)</summary>
        Public ReadOnly Property ReadByteData() As Int08Item()
            Get
                Return Me._ReadByteData
            End Get
        End Property

#End Region

        ''' <summary>書込データ設定項目 : サイズ</summary>
        Public ReadOnly Property WriteSize As String
            Get
                ' Reads the Size entry back from row 1 of the base frame's parameter table, the
                ' row these write accessors use.
                Return MyBase._CommParam(1)(ParamIndex.Size)
            End Get
        End Property

        ''' <summary>書込データ設定項目 : アドレス</summary>
        Public ReadOnly Property WriteAddress As String
            Get
                Return MyBase._CommParam(1)(ParamIndex.Address)
            End Get
        End Property

        ''' <summary>書込データ設定項目 : データ</summary>
        Public ReadOnly Property WriteData As String
            Get
                Return MyBase._CommParam(1)(ParamIndex.Data)
            End Get
        End Property

#End Region

#Region "Received"

        ''' <summary>読込要求(CharCode.R)の応答処理</summary>
        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            ' 受信したデータは先頭に保持

            ' コマンドレスポンスをセット
            If IsSetCommReceived Then
                ' The raw response is stored before any check, so empty or NAK replies are also
                ' recorded when requested.
                Me._CommRecv(0) = Value
            End If

            ' NAK受信
            If String.IsNullOrEmpty(Value) Then Return False

            ' A reply that starts with the NAK character sets the base NAK flag and stops parsing,
            ' leaving the item fields as they were.
            If Value.StartsWith(CStr(Protocol.Base.CharCode.Nak)) Then
                MyBase._IsNakRes = True
                Return False
            End If

            ' パラメータ項目数に満たない場合は終了
            Dim ptr As Integer = MyBase.WriteCommand.Length

            ' ptr skips as many characters as the write command text, and at least _LEN_READ = 2 +
            ' 4 + 8 + 4 = 18 characters must follow or nothing is parsed.
            If Value.Length < ptr + _LEN_READ Then
                Return False
            End If

            ' コマンドが不正の場合は終了
            If Not Value.StartsWith(MyBase.StartWithReadCheck) Then
                ' A prefix mismatch returns False before any item or _CommData is changed.
                Return False
            End If

            '-------------------------
            ' パラメータを分解

            ' 項目値を次の区切りまで抽出(コマンドの後から取り出し)
            ' 「送受信データ」
            MyBase._CommData(0) = Value.Substring(ptr)

            ' 読込みサイズ
            Me._ReadSize.Set(Value.Substring(ptr, Int08Item.Length), True)
            ptr += Int08Item.Length

            ' 読込先頭アドレス
            Me._ReadAddr.Set(Value.Substring(ptr, Int32Item.Length), True)
            ptr += Int32Item.Length

            ' ReadData is parsed without advancing ptr, so the word loop below starts on the same
            ' characters.
            Me._ReadData.Set(Value.Substring(ptr, Int32Item.Length), True)

            ' WORDデータ
            For i As Integer = 0 To _MAX_WORD - 1
                ' Two words are read back to back from the start of the data field.
                Me._ReadWordData(i).Set(Value.Substring(ptr, Int16Item.Length), True)
                ptr += Int16Item.Length
            Next

            ' 数値指定をBYTEデータとしてセット
            ' WORDデータの先頭に戻る
            ptr -= Int32Item.Length

            ' ptr was moved back by one 32-bit length after the words; this lands on the data
            ' start when Int32Item.Length equals twice Int16Item.Length, and the four bytes are
            ' read from there.
            For i As Integer = 0 To _MAX_BYTE - 1
                Me._ReadByteData(i).Set(Value.Substring(ptr, Int08Item.Length), True)
                ptr += Int08Item.Length

            Next

            ' True means every field was parsed and the items now hold this response's values.
            Return True

        End Function

#End Region

    End Class

End Namespace

Imports Selronex.Stp.Item

Namespace Protocol.AmbHandle
''' <summary>
''' AMBハンドル基底。コマンド "@A" でハンドルのブロックを読み書きします。
''' </summary>
''' <remarks>
''' 要求: "?@A" (読込み) / " @A" (書込み) + ハンドル[2] + パラメータワード[4 x n] + チェックサム[4]
''' 応答: " @A" + ハンドル[2] + エラー[2] + ワード[4 x 18] + チェックサム[4]
''' チェックサムは、ハンドルからチェックサム直前までの各バイト(16進2桁)の和の2の補数の下位バイトと "00" です。
''' ワード 0 と 17 はステータス、パラメータワードはワード 1 から送ります。
''' </remarks>
Public MustInherit Class Base
    Inherits Selronex.Stp.Protocol.Base.Frame

    ''' <summary>コマンド</summary>
    Private Const _CMD As String = "@A"
    ''' <summary>ブロックのワード数</summary>
    Private Const _NUM_WORD As Integer = 18
    ''' <summary>ハンドル・エラーの桁数</summary>
    Private Const _LEN_BYTE As Integer = 2
    ''' <summary>チェックサムの桁数</summary>
    Private Const _LEN_SUM As Integer = 4

    ''' <summary>ワードデータ (0:送信パラメータ, 1:受信データ)</summary>
    Protected _WordData()() As Int16Item
    ''' <summary>ハンドル (ArIndex.Read / ArIndex.Write)</summary>
    Private _Handle() As Byte
    ''' <summary>送信パラメータ文字列 (ArIndex.Read / ArIndex.Write)</summary>
    Private _ParamText() As String
    ''' <summary>受信ハンドルエラー</summary>
    Private _HandleErr As Byte
    ''' <summary>受信バイトデータ (0:ハンドル, 1:エラー, 2n+2/2n+3:ワード n の上位/下位)</summary>
    Private _ByteData() As Byte

    ''' <summary>コンストラクタ</summary>
    Public Sub New()
        ' Row 0 holds the words to send and row 1 the words received. ReDim with an upper bound of
        ' 1 gives two entries, and _Handle and _ParamText likewise get one slot per ArIndex value.
        ' All handles start at 0.
        ReDim _WordData(1)
        ReDim _Handle(1)
        ReDim _ParamText(1)
        For i As Integer = 0 To _WordData.Length - 1
            ' Each row gets 18 word slots, one per block word, and they stay Nothing until Clear
            ' fills them.
            ReDim _WordData(i)(_NUM_WORD - 1)
        Next
        InitializeCommand(_CMD)
        ' Clear must run after the arrays are sized, because it walks every row and slot and also
        ' sizes _ByteData.
        Clear()
    End Sub

    ''' <summary>受信ワードデータ</summary>
    Public ReadOnly Property ReceivedWordData() As Int16Item()
        Get
            ' Hands out the receive row itself, not a copy. Clear puts new items into this same
            ' array, so a reference a caller kept sees the new items.
            Return _WordData(1)
        End Get
    End Property

    ''' <summary>受信バイトデータ (0:ハンドル, 1:エラー, 2n+2/2n+3:ワード n の上位/下位)</summary>
    Public ReadOnly Property ReceivedByteData() As Byte()
        Get
            ' Clear re-creates this array with ReDim, so a reference taken before Clear keeps the
            ' old bytes.
            Return _ByteData
        End Get
    End Property

    ''' <summary>受信ハンドルエラー (ErrorBitIndex のビット)</summary>
    Public ReadOnly Property ReceivedHandleError() As Byte
        Get
            Return _HandleErr
        End Get
    End Property

    ''' <summary>読込みハンドル設定</summary>
    Protected Sub InitializeReadHandle(ByVal Handle As Byte)
        _Handle(ArIndex.Read) = Handle
    End Sub
    ''' <summary>書込みハンドル設定</summary>
    Protected Sub InitializeWriteHandle(ByVal Handle As Byte)
        ' A write handle left at 0 is what SetWriteParamHandle takes as a handle that is only
        ' read.
        _Handle(ArIndex.Write) = Handle
    End Sub

    ''' <summary>クリア</summary>
    Protected Shadows Sub Clear()
        MyBase.Clear()
        For i As Integer = 0 To _WordData.Length - 1
            For j As Integer = 0 To _WordData(i).Length - 1
                ' Every slot in both rows is replaced, so send parameters set before Clear are
                ' dropped too.
                _WordData(i)(j) = New Int16Item(1.0#, CalcIndex.None)
            Next
        Next
        For i As Integer = 0 To _ParamText.Length - 1
            _ParamText(i) = String.Empty
        Next
        _HandleErr = 0
        ' Handle, error and two bytes per word.
        ReDim _ByteData(2 + _NUM_WORD * 2 - 1)
    End Sub

    ''' <summary>パラメータワード設定</summary>
    Protected Sub SetParam(ByVal Index As Integer, ByVal Value As Int16)
        ' Index selects a word in the send row; by the block layout, parameters start at word 1.
        ' An index outside 0 to 17 throws.
        _WordData(0)(Index).Set(Value)
    End Sub

    ''' <summary>書込みパラメータ適用 (IndexBeginToBeWritten から NumWordsToBeWritten ワード)</summary>
    Public Sub ApplyWriteParam(ByVal IndexBeginToBeWritten As Integer, ByVal NumWordsToBeWritten As Integer)
        ' The text is only used by the next Write, through MakeRequest. Without this call the
        ' request carries just the handle and checksum.
        _ParamText(ArIndex.Write) = CombineWords(IndexBeginToBeWritten, NumWordsToBeWritten)
    End Sub
    ''' <summary>読込みパラメータ適用 (IndexBeginToBeRead から NumWordsToBeRead ワード)</summary>
    Public Sub ApplyReadParam(ByVal IndexBeginToBeRead As Integer, ByVal NumWordsToBeRead As Integer)
        _ParamText(ArIndex.Read) = CombineWords(IndexBeginToBeRead, NumWordsToBeRead)
    End Sub
    ''' <summary>書込みパラメータを16進文字列(ワード 1 から)で直接設定</summary>
    Public Sub SetWriteParamHandle(ByVal Value As String)
        _ParamText(ArIndex.Write) = Value
        ' A handle that is only read (Identification) sends this text with its read.
        If _Handle(ArIndex.Write) = 0 Then _ParamText(ArIndex.Read) = Value
    End Sub

    ''' <summary>読込み (ハンドルとパラメータから要求を組み立てて送信)</summary>
    Public Overrides Function Read(ByRef TransLayer As Transmission.Layer) As Boolean
        ' The request must be handed to the base before MyBase.Read, which sends what was set.
        SetReadParamDirect(MakeRequest(ArIndex.Read))
        Return MyBase.Read(TransLayer)
    End Function
    ''' <summary>書込み (ハンドルとパラメータから要求を組み立てて送信)</summary>
    Public Overrides Function Write(ByRef TransLayer As Transmission.Layer) As Boolean
        SetWriteParamDirect(MakeRequest(ArIndex.Write))
        Return MyBase.Write(TransLayer)
    End Function

    ''' <summary>値設定(Read完了時)</summary>
    Protected MustOverride Sub SetReadValues()

    ''' <summary>読込み応答解析 (チェックサム確認あり)</summary>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        Return SetReceived(ArIndex.Read, Value, IsSetCommReceived, True)
    End Function
    ''' <summary>読込み応答解析 (チェックサム確認なし)</summary>
    Public Function SetReadReceivedWithoutChecksum(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        Return SetReceived(ArIndex.Read, Value, IsSetCommReceived, False)
    End Function
    ''' <summary>書込み応答解析 (書込み後のブロックが返る)</summary>
    Public Overrides Function SetWriteReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        Return SetReceived(ArIndex.Write, Value, IsSetCommReceived, True)
    End Function

    ''' <summary>
    ''' 応答解析。エコーされたハンドルが要求のハンドルと一致し、長さ・チェックサムが正しい時にワードを設定します。
    ''' </summary>
    Private Function SetReceived(ByVal Direct As ArIndex, ByVal Value As String, ByVal IsSetCommReceived As Boolean, ByVal IsChecked As Boolean) As Boolean
        ' The raw reply is stored before any check, so it is kept even when parsing fails.
        If IsSetCommReceived Then _CommRecv(Direct) = Value
        If String.IsNullOrEmpty(Value) Then Return False
        ' A reply starting with NAK only raises _IsNakRes; no word or byte data is changed.
        If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
            _IsNakRes = True
            Return False
        End If
        If Not Value.StartsWith(StartWithReadCheck) Then Return False
        Dim Pos As Integer = StartWithReadCheck.Length
        ' Two digits of handle, two of error, then 18 words of Int16Item.Length characters each.
        Dim LenBlock As Integer = _LEN_BYTE * 2 + _NUM_WORD * Int16Item.Length
        ' The checksum digits are only required when they are checked, so
        ' SetReadReceivedWithoutChecksum accepts a reply that ends with the block.
        If Value.Length < Pos + LenBlock + If(IsChecked, _LEN_SUM, 0) Then Return False
        ' The echoed handle must equal the one set for this direction, compared as two hex digits
        ' without regard to case.
        If String.Compare(Value.Substring(Pos, _LEN_BYTE), _Handle(Direct).ToString("X2"), True) <> 0 Then Return False
        Dim Block As String = Value.Substring(Pos, LenBlock)
        If IsChecked Then
            Dim Sum As String = Value.Substring(Pos + LenBlock, _LEN_SUM)
            ' The checksum covers the whole block, handle and error included.
            If String.Compare(Sum, Checksum(Block), True) <> 0 Then Return False
            _CommSum(ArIndex.Write) = Sum
        End If
        For i As Integer = 0 To _ByteData.Length - 1
            _ByteData(i) = 0
            ' A pair that does not parse as hex leaves the byte at 0, since TryParse writes 0 on
            ' failure.
            Byte.TryParse(Block.Substring(i * 2, 2), Globalization.NumberStyles.HexNumber, Nothing, _ByteData(i))
        Next
        ' Byte 1 is the error field that follows the handle.
        _HandleErr = _ByteData(1)
        For i As Integer = 0 To _NUM_WORD - 1
            ' Words start after the four handle and error digits. Set gets ExceptionIgnored True,
            ' so a malformed word is passed to the conversion with exceptions ignored.
            _WordData(1)(i).Set(Block.Substring(_LEN_BYTE * 2 + i * Int16Item.Length, Int16Item.Length), True)
        Next
        ' Keeps the block and any checksum, without the leading prefix.
        _CommData(Direct) = Value.Substring(Pos)
        ' Runs only after every word is stored, for write replies as well as reads, so the derived
        ' class reads the fresh data.
        SetReadValues()
        Return True
    End Function

    ''' <summary>要求文字列 (ハンドル + パラメータ + チェックサム)</summary>
    Private Function MakeRequest(ByVal Direct As ArIndex) As String
        ' Example: handle &H27 with no parameter text gives "27", whose checksum makes the request
        ' "27D900".
        Dim Text As String = _Handle(Direct).ToString("X2") & _ParamText(Direct)
        Dim Sum As String = Checksum(Text)
        _CommSum(ArIndex.Read) = Sum
        Return Text & Sum
    End Function

    ''' <summary>ワードを16進文字列に連結</summary>
    Private Function CombineWords(ByVal IndexBegin As Integer, ByVal Num As Integer) As String
        Dim Builder As New System.Text.StringBuilder
        ' A range that reaches past word 17 throws, and a Num of 0 yields an empty string.
        For i As Integer = IndexBegin To IndexBegin + Num - 1
            ' A word never set is sent as 0.
            Dim Hex As String = _WordData(0)(i).Hex
            If String.IsNullOrEmpty(Hex) Then Hex = New String("0"c, Int16Item.Length)
            Builder.Append(Hex)
        Next
        Return Builder.ToString
    End Function

    ''' <summary>
    ''' チェックサム: 16進2桁ごとのバイトの和の2の補数の下位バイト + "00"。
    ''' 例: "27FF" の和 &amp;H126 から "DA00"。
    ''' </summary>
    Public Shared Function Checksum(ByVal Text As String) As String
        Dim Sum As Integer = 0
        ' Steps over two-digit pairs, so an odd trailing character is ignored. Empty text gives a
        ' sum of 0 and the result "0000".
        For i As Integer = 0 To Text.Length - 2 Step 2
            Dim b As Byte = 0
            ' A pair that is not hex adds 0 to the sum.
            Byte.TryParse(Text.Substring(i, 2), Globalization.NumberStyles.HexNumber, Nothing, b)
            Sum += b
        Next
        ' The outer Mod keeps a sum that is a multiple of 256 at "00" instead of "100". For
        ' example, "FF01" sums to 256, giving (256 - 0) Mod 256 = 0 and "0000".
        Return ((256 - (Sum Mod 256)) Mod 256).ToString("X2") & "00"
    End Function
End Class
End Namespace

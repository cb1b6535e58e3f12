' Defines two request/response frames built on Frame. Command 30015 reads and writes tuning
' values: a target tag, five gains and five adjustments, and on read also five movable ranges plus
' radial and axial full scales. Command 30018 fetches a scope setting, a scale, and up to four
' waveform data blocks. Callers choose the target tag, and for 30015 the gain and adjust words,
' through SetReadParam and SetWriteParam wrappers, then pass the reply string to SetReadReceived.
' SetReadReceived checks the reply against StartWithReadCheck and slices fixed-width hex fields
' into item objects. For 30018, a tag-0 reply should be parsed before data replies, because the
' expected data length comes from the parsed scope setting.
Option Strict On
Option Explicit On
Imports System.Text
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base
Imports Selronex.Stp.Defined

Namespace Protocol.N3

#Region " Command 30015 AmbTuningParameter "

''' <summary>
''' Frame for command 30015, which moves per-axis gain and adjustment words together with read-only
''' movable ranges and full scales.
''' </summary>
Public Class AmbTuningParameter
    Inherits Frame

#Region " Const "

    ''' <summary>
    ''' Read payload after the command echo is the target, five gains, five adjustments and five
    ''' movable ranges, then the radial and axial full scales, at 4 characters each: 4 + 20 + 20 +
    ''' 20 + 4 + 4 = 72. SetReadReceived steps by Int16Item.Length per field, so the two must agree.
    ''' </summary>
    Private Const _LEN_READ As Integer = 4 + (4 * 5) + (4 * 5) + (4 * 5) + 4 + 4
    ''' <summary>
    ''' Write payload holds only the target, gains and adjustments: 4 + 20 + 20 = 44 characters, the
    ''' layout CombinedReadData(True) produces.
    ''' </summary>
    Private Const _LEN_WRITE As Integer = 4 + (4 * 5) + (4 * 5)

#End Region ' Const

#Region " Enum "

    ''' <summary>
    ''' Write slots 0 to 10. Gains and adjustments are addressed as base slot plus axis index, so
    ''' each group of five must stay contiguous and in axis order.
    ''' </summary>
    Public Enum ParamIndex
        Target = 0
        GainXh = 1
        GainYh = 2
        GainXb = 3
        GainYb = 4
        GainZ = 5
        AdjustXh = 6
        AdjustYh = 7
        AdjustXb = 8
        AdjustYb = 9
        AdjustZ = 10
    End Enum

#End Region ' Enum

#Region " Var "

    ' Calculate with Points
    Private _Target As Int16Item  '30015 READ_PARAM_0 / WRITE_PARAM_0

    ' Calculate with Exponent
    Private _Gain() As QnFormat16Item   '30015 WRITE_PARAM_1,2,3,4,5
    Private _Adj() As QnFormat16Item    '30015 WRITE_PARAM_6,7,8,9,10

    ' Calculate with Bit Length
    Private _Mr() As FsvRequired16Item
    ''' <summary>
    ''' Full scales arrive last in a read reply; after parsing, they are copied into the Fsv of each
    ''' movable-range item.
    ''' </summary>
    Private _FsvRa As Int16Item
    Private _FsvAx As Int16Item

#End Region ' Var

#Region " Constructor "

    ''' <summary>
    ''' ComCmd 30015をインスタンス化します。
    ''' </summary>
    Public Sub New()

        MyBase.InitializeCommand("30015")

        ' One read parameter (the target) and eleven write parameters, matching ParamIndex slots 0
        ' to 10.
        InitializeReadParamNum(1)
        InitializeWriteParamNum(11)

        'Gain 毎の分割数保持
        ReDim Preserve Me._Gain(Amb.Defined.NumAxis - 1) 'Gain Xh,Yh,Xb,Yb,Z
        ReDim Preserve Me._Adj(Amb.Defined.NumAxis - 1) 'Adjust Xh,Yh,Xb,Yb,Z
        ReDim Preserve Me._Mr(Amb.Defined.NumAxis - 1) 'Movable Range Xh,Yh,Xb,Yb,Z

        ' Clear fills the arrays by their Length, so it must run after they are sized; before the
        ' ReDim they are Nothing.
        Me.Clear()

    End Sub

#End Region ' Constructor

#Region " Read Property "

#Region " Shared "

    Public Shared ReadOnly Property ReadLength() As Integer
        Get
            Return _LEN_READ
        End Get
    End Property

    Public Shared ReadOnly Property WriteLength() As Integer
        Get
            Return _LEN_WRITE
        End Get
    End Property

#End Region ' Shared

#Region " Instance "

    ''' <summary>
    ''' Rebuilds the payload from the items' current hex strings in wire order. With ForWrite True
    ''' it stops after the adjustments, giving the 44-character write layout. With False it appends
    ''' movable ranges and full scales for the 72-character read layout. As the default property, it
    ''' is reached as frame(True) or frame(False).
    ''' </summary>
    Default Public ReadOnly Property CombinedReadData(ByVal ForWrite As Boolean) As String
        Get
            Dim sb As New StringBuilder

            sb.Append(Me._Target.Hex)
            For i As Integer = 0 To Me._Gain.Length - 1
                sb.Append(Me._Gain(i).Hex)
            Next
            For i As Integer = 0 To Me._Adj.Length - 1
                sb.Append(Me._Adj(i).Hex)
            Next
            If ForWrite = False Then
                For i As Integer = 0 To Me._Mr.Length - 1
                    sb.Append(Me._Mr(i).Hex)
                Next
                sb.Append(Me._FsvRa.Hex)
                sb.Append(Me._FsvAx.Hex)
            End If

            Return sb.ToString()
        End Get
    End Property

#End Region ' Instance

#End Region ' Read Property

#Region " Read Item Property "
    Public ReadOnly Property Target() As Int16Item
        Get
            Return _Target
        End Get
    End Property

    Public ReadOnly Property Gain() As QnFormat16Item()
        Get
            Return _Gain
        End Get
    End Property

    Public ReadOnly Property Adjust() As QnFormat16Item()
        Get
            Return _Adj
        End Get
    End Property

    Public ReadOnly Property MovableRange() As FsvRequired16Item()
        Get
            Return _Mr
        End Get
    End Property

    Public ReadOnly Property FsvAmbPositionRadial() As Int16Item
        Get
            Return _FsvRa
        End Get
    End Property

    Public ReadOnly Property FsvAmbPositionAxial() As Int16Item
        Get
            Return _FsvAx
        End Get
    End Property

#End Region 'Read Item Property

    ''' <summary>
    ''' Expected prefix of a valid reply: the command text followed by the first element of
    ''' parameter 0. A reply that does not start with both is rejected by SetReadReceived.
    ''' </summary>
    Public Overrides ReadOnly Property StartWithReadCheck() As String
        Get
            Dim sb As New StringBuilder  ' #8281

            sb.Append(Me._CommCmd(CommItemIndex.Command))
            sb.Append(Me._CommParam(0)(0))

            Return sb.ToString
        End Get
    End Property

#Region " Initialize "

    ''' <summary>
    ''' Shadows, not Overrides. Called through a Frame-typed reference, only the base version runs
    ''' and the items are not rebuilt; called through this class, Clear also runs.
    ''' </summary>
    Public Shadows Sub Initialize()
        MyBase.Initialize()
        Me.Clear()
    End Sub

#End Region ' Initialize

#Region " Clear Code "

    ''' <summary>
    ''' Replaces every item with a new instance rather than resetting values. The Gain, Adjust and
    ''' MovableRange arrays themselves are kept, but any item reference taken earlier still points
    ''' at the old object. Gains are Q14 and adjustments Q15, both 16 bits wide; the Double setters
    ''' read these back.
    ''' </summary>
    Private Sub Clear()

        _Target = New Int16Item(1.0, CalcIndex.None)
        For i As Integer = 0 To _Gain.Length - 1
            _Gain(i) = New QnFormat16Item(QnFormatIndex.Q14, 16)
        Next
        For i As Integer = 0 To _Adj.Length - 1
            _Adj(i) = New QnFormat16Item(QnFormatIndex.Q15, 16)
        Next

        For i As Integer = 0 To _Mr.Length - 1
            ' Movable ranges start with full scale 0; the real value is assigned only when a read
            ' reply is parsed.
            _Mr(i) = New FsvRequired16Item(1.0, CalcIndex.None, 0)
        Next
        _FsvRa = New Int16Item(1.0, CalcIndex.None)
        _FsvAx = New Int16Item(1.0, CalcIndex.None)

    End Sub

#End Region ' Clear Code

#Region " Set Read Parameter "

#Region " Target "

    ''' <summary>タグ値[2 byte]を[hex]設定</summary>
    ''' <param name="Value">[2 byte hex]</param>
    Public Sub SetReadParamTarget(ByVal Value As String)
        Me.SetReadParam(ParamIndex.Target, Value, Int16Item.Length, False)
    End Sub

    ''' <summary>タグ値[2 byte]をhex変換し設定</summary>
    ''' <param name="Value">int変換可能な値[int]</param>
    Public Sub SetReadParamTarget(ByVal Value As Integer)
        ' Formats as uppercase hex without padding, e.g. 26 becomes "1A"; fitting it to
        ' Int16Item.Length is left to SetReadParam.
        Me.SetReadParamTarget(Value.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]をenum変換後16進数に変換し設定</summary>
    ''' <param name="Value">[enum]</param>
    Public Sub SetReadParamTarget(ByVal Value As TuningParamTargetIndex)
        ' Sends the enum's own numeric value. SetReadParamTargetAmb and SetReadParamTargetEeprom
        ' instead send the TuningParamTarget.Values entry at that enum's position.
        Me.SetReadParamTarget(Convert.ToInt32(Value).ToString("X"))
    End Sub

    ''' <summary>タグ値Ambientとして設定</summary>
    Public Sub SetReadParamTargetAmb()
        Dim index As Integer = CInt(TuningParamTargetIndex.Amb)
        Me.SetReadParamTarget(TuningParamTarget.Values(index).ToString("X"))
    End Sub

    ''' <summary>タグ値Eepromとして設定</summary>
    Public Sub SetReadParamTargetEeprom()
        Dim index As Integer = CInt(TuningParamTargetIndex.Eeprom)
        Me.SetReadParamTarget(TuningParamTarget.Values(index).ToString("X"))
    End Sub

#End Region ' Target

#End Region ' Set Read Parameter

#Region " Set Write Parameter "

#Region " Target "

    ''' <summary>タグ値[2 byte]を[hex]設定</summary>
    ''' <param name="Value">[2 byte hex]</param>
    Public Sub SetWriteParamTarget(ByVal Value As String)
        Me.SetWriteParam(ParamIndex.Target, Value, Int16Item.Length, False)
    End Sub

    ''' <summary>タグ値[2 byte]をhex変換し設定</summary>
    ''' <param name="Value">int変換可能な値[int]</param>
    Public Sub SetWriteParamTarget(ByVal Value As Integer)
        Me.SetWriteParamTarget(Value.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]をenum変換後16進数に変換し設定</summary>
    ''' <param name="Value">[enum]</param>
    Public Sub SetWriteParamTarget(ByVal Value As TuningParamTargetIndex)
        ' Same split as the read side: the enum's number here, the TuningParamTarget.Values entry
        ' in the named setters below.
        Me.SetWriteParamTarget(Convert.ToInt32(Value).ToString("X"))
    End Sub

    ''' <summary>タグ値Ambientとして設定</summary>
    Public Sub SetWriteParamTargetAmb()
        Dim index As Integer = CInt(TuningParamTargetIndex.Amb)
        Me.SetWriteParamTarget(TuningParamTarget.Values(index).ToString("X"))
    End Sub

    ''' <summary>タグ値Eepromとして設定</summary>
    Public Sub SetWriteParamTargetEeprom()
        Dim index As Integer = CInt(TuningParamTargetIndex.Eeprom)
        Me.SetWriteParamTarget(TuningParamTarget.Values(index).ToString("X"))
    End Sub

    ''' <summary>タグ値Bothとして設定</summary>
    Public Sub SetWriteParamTargetBoth()
        Dim index As Integer = CInt(TuningParamTargetIndex.Both)
        ' Both is offered only for write; the read side has no setter for it.
        Me.SetWriteParamTarget(TuningParamTarget.Values(index).ToString("X"))
    End Sub

#End Region ' Target

#Region " Gain 5items "

    ''' <summary>タグ値[2 byte]を[hex]設定</summary>
    ''' <param name="Index">[int]X-Y direction is less than 0 or more 4</param>
    ''' <param name="Value">[2 byte hex]</param>
    ''' <remarks>
    '''   Exception (X-Y direction is less than 0 or more 4)
    ''' </remarks>
    Public Sub SetWriteParamGain(ByVal Index As Integer, ByVal Value As String)
        ' Accepts axis indexes 0 to NumAxis - 1 and maps index i to write slot GainXh + i, e.g. 2
        ' goes to slot 3 (GainXb). Any other index throws a bare Exception.
        If Index > -1 AndAlso Index < Amb.Defined.NumAxis Then
            Me.SetWriteParam(CType(ParamIndex.GainXh + Index, Integer), Value, Int16Item.Length, False)
        Else
            Throw New Exception
        End If
    End Sub

    ''' <summary>タグ値[2 byte]をhex変換し設定</summary>
    ''' <param name="Index">[int]X-Y direction is less than 0 or more 4</param>
    ''' <param name="Value">int変換可能な値[int]</param>
    Public Sub SetWriteParamGain(ByVal Index As Integer, ByVal Value As Integer)
        Me.SetWriteParamGain(Index, Value.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]を16進数に変換し設定</summary>
    ''' <param name="Index">[int]X-Y direction is less than 0 or more 4</param>
    ''' <param name="Value">[実数]</param>
    Public Sub SetWriteParamGain(ByVal Index As Integer, ByVal Value As Double)
        ' Converts a percentage to a 16-bit Qn word using the exponent and bit length held by the
        ' current gain item. _Gain is indexed here before the range check in the String overload,
        ' so a bad index fails with the array's own IndexOutOfRangeException.
        Dim exp As Integer = Me._Gain(Index).Exponent
        Dim length As Integer = Me._Gain(Index).BitLength
        Dim q As Short = Conv.Calc.PercentToQnFromat16(Value, exp, length)

        ' A negative Short formats as four hex digits in two's complement, e.g. -1 gives "FFFF",
        ' while 4096 gives "1000".
        Me.SetWriteParamGain(Index, q.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]をindex[0-4]指定し[hex]設定</summary>
    ''' <param name="Index">[0-4]</param>
    ''' <param name="Value">[2 byte hex]</param>
    Public Sub SetWriteParamGain(ByVal Index As Amb.Axis, ByVal Value As String)
        Me.SetWriteParamGain(Convert.ToInt32(Index), Value)
    End Sub

    ''' <summary>タグ値[2 byte]をindex[0-4]指定し16進数に変換し設定</summary>
    ''' <param name="Index">[0-4]</param>
    ''' <param name="Value">int変換可能な値[int]</param>
    Public Sub SetWriteParamGain(ByVal Index As Amb.Axis, ByVal Value As Integer)
        Me.SetWriteParamGain(Convert.ToInt32(Index), Value.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]をindex[0-4]指定し16進数に変換し設定</summary>
    ''' <param name="Index">[0-4]</param>
    ''' <param name="Value">[実数]</param>
    Public Sub SetWriteParamGain(ByVal Index As Amb.Axis, ByVal Value As Double)
        Me.SetWriteParamGain(Convert.ToInt32(Index), Value)
    End Sub

#End Region ' Gain 5items

#Region " Adjust 5items "

    ''' <summary>タグ値[2 byte]を[hex]設定</summary>
    ''' <param name="Index">[int]X-Y direction is less than 0 or more 4</param>
    ''' <param name="Value">[2 byte hex]</param>
    Public Sub SetWriteParamAdjust(ByVal Index As Integer, ByVal Value As String)
        ' Index i maps to write slot AdjustXh + i, e.g. 0 goes to slot 6 and 4 to slot 10;
        ' out-of-range indexes throw.
        If Index > -1 AndAlso Index < Amb.Defined.NumAxis Then
            Me.SetWriteParam(CType(ParamIndex.AdjustXh + Index, Integer), Value, Int16Item.Length, False)
        Else
            Throw New Exception
        End If
    End Sub

    ''' <summary>タグ値[2 byte]をhex変換し設定</summary>
    ''' <param name="Index">[int]X-Y direction is less than 0 or more 4</param>
    ''' <param name="Value">int変換可能な値[int]</param>
    Public Sub SetWriteParamAdjust(ByVal Index As Integer, ByVal Value As Integer)
        Me.SetWriteParamAdjust(Index, Value.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]を16進数に変換し設定</summary>
    ''' <param name="Index">[int]X-Y direction is less than 0 or more 4</param>
    ''' <param name="Value">[実数]</param>
    Public Sub SetWriteParamAdjust(ByVal Index As Integer, ByVal Value As Double)
        ' Uses the adjustment item's Q15 exponent, so the same percentage yields a different word
        ' than it would for a gain.
        Dim exp As Integer = Me._Adj(Index).Exponent
        Dim length As Integer = Me._Adj(Index).BitLength
        Dim q As Short = Conv.Calc.PercentToQnFromat16(Value, exp, length)

        Me.SetWriteParamAdjust(Index, q.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]をindex[0-4]指定し[hex]設定</summary>
    ''' <param name="Index">[0-4]</param>
    ''' <param name="Value">[2 byte hex]</param>
    Public Sub SetWriteParamAdjust(ByVal Index As Amb.Axis, ByVal Value As String)
        Me.SetWriteParamAdjust(Convert.ToInt32(Index), Value)
    End Sub

    ''' <summary>タグ値[2 byte]をindex[0-4]指定し16進数に変換し設定</summary>
    ''' <param name="Index">[0-4]</param>
    ''' <param name="Value">int変換可能な値[int]</param>
    Public Sub SetWriteParamAdjust(ByVal Index As Amb.Axis, ByVal Value As Integer)
        Me.SetWriteParamAdjust(Convert.ToInt32(Index), Value.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]をindex[0-4]指定し16進数に変換し設定</summary>
    ''' <param name="Index">[0-4]</param>
    ''' <param name="Value">[実数]</param>
    Public Sub SetWriteParamAdjust(ByVal Index As Amb.Axis, ByVal Value As Double)
        Me.SetWriteParamAdjust(Convert.ToInt32(Index), Value)
    End Sub

#End Region ' Adjust 5items

#End Region ' Set Write Parameter

#Region " Set Received "

    ''' <summary>
    ''' 受信データを項目に設定します。
    ''' </summary>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

        ' Stored before any check, so an empty, NAK or rejected reply is still kept as the raw
        ' received text.
        If IsSetCommReceived = True Then Me._CommRecv(0) = Value

        ' 無応答
        If String.IsNullOrEmpty(Value) = True Then Return False

        ' 0x15(NAK; Negative Acknowledge)
        If Value.StartsWith(Base.CharCode.Nak) = True Then
            ' NAK is recorded for the caller and no item is changed.
            Me._IsNakRes = True
            Return False
        End If

        Dim pos As Integer = Me.WriteCommand.Length
        ' The full 72-character payload must follow the command echo; a shorter reply returns
        ' False before any item is touched, leaving previous values in place.
        If Value.Length < pos + _LEN_READ Then Return False
        If Value.StartsWith(Me.StartWithReadCheck) = False Then Return False

        ' Keeps the raw payload, including any characters past the 72 parsed.
        Me._CommData(0) = Value.Substring(pos)

        ' Target, gains, adjusts, movable ranges, then the radial and axial full scales.
        Me._Target.Set(Value.Substring(pos, Int16Item.Length), True)
        pos += Int16Item.Length
        For i As Integer = 0 To Me._Gain.Length - 1
            Me._Gain(i).Set(Value.Substring(pos, Int16Item.Length), True)
            pos += Int16Item.Length
        Next
        For i As Integer = 0 To Me._Adj.Length - 1
            Me._Adj(i).Set(Value.Substring(pos, Int16Item.Length), True)
            pos += Int16Item.Length
        Next
        For i As Integer = 0 To Me._Mr.Length - 1
            Me._Mr(i).Set(Value.Substring(pos, Int16Item.Length), True)
            pos += Int16Item.Length
        Next
        Me._FsvRa.Set(Value.Substring(pos, Int16Item.Length), True)
        pos += Int16Item.Length
        Me._FsvAx.Set(Value.Substring(pos, Int16Item.Length), True)

        ' Movable ranges scale with the full scale of their axis: Xh, Yh, Xb and Yb radial, Z axial.
        For i As Integer = 0 To Me._Mr.Length - 1
            ' Must run after both full scales are parsed, since they come after the movable ranges
            ' in the payload.
            Me._Mr(i).Fsv = If(i = Amb.Axis.Z, Me._FsvAx.Signed, Me._FsvRa.Signed)
        Next

        Return True

    End Function

#End Region ' Set Received

End Class

#End Region ' Command 30015 AmbTuningParameter

End Namespace ' Selronex.Stp.Protocol.N3

Namespace Protocol.N3

#Region " Command 30018 AmbScope89 "

''' <summary>
''' Frame for command 30018. The reply's tag selects the content: tag 0 carries scope setting plus
''' scale, and tags 1 to 4 each carry one waveform block stored in Data(tag - 1).
''' </summary>
Public Class AmbScope89
    Inherits Frame

#Region " Const "

    ''' <summary>
    ''' Reply prefix that SetReadReceived treats as "still collecting", returning False without
    ''' changing any item.
    ''' </summary>
    Private Const _COLLECTING As String = "!254"

    ' Number of data block
    Private Const _NUM_DATA_BLK As Integer = 4

    Private Const _LEN_READ_MIN As Integer = 2 + 2
    Private Const _LEN_SCOPE_SET As Integer = 64
    Private Const _LEN_SCALE As Integer = 64
    ''' <summary>
    ''' Largest data block accepted, 48 × 96 = 4608 characters. It caps the length derived from the
    ''' setting for tag 1 and is the fixed block size for tags 2 and up.
    ''' </summary>
    Private Const _LEN_DATA_MAX As Integer = 48 * 96

    Private Const _LEN_WRITE As Integer = 2 + 2

#End Region ' Const

#Region " Enum "

    Public Enum ParamIndex
        Target = 0
    End Enum

#End Region ' Enum

#Region " Var "

    Private _Target As Int16Item

    Private _Setting As Protocol.AmbHandle.ScopeSetting
    Private _Scale As Protocol.AmbHandle.Scale
    Private _Data() As String

#End Region ' Var

#Region " Constructor "

    ''' <summary>
    ''' ComCmd 30018をインスタンス化します。
    ''' </summary>
    Public Sub New()

        MyBase.InitializeCommand("30018")

        InitializeReadParamNum(1)
        InitializeWriteParamNum(1)

        ' Four blocks, one per data tag 1 to 4.
        ReDim Preserve _Data(4 - 1)

        Me.Clear()

    End Sub

#End Region ' Constructor

#Region " Read Property "

#Region " Shared "

    ''' <summary>設定[64byte]+スケール[64byte] Only</summary>
    Public Shared ReadOnly Property ReadSettingLength() As Integer
        Get
            ' 64 + 64 = 128 characters that a tag-0 reply must carry after the tag.
            Return _LEN_SCOPE_SET + _LEN_SCALE
        End Get
    End Property

    ''' <summary>書込データ長[4byte]</summary>
    Public Shared ReadOnly Property WriteLength() As Integer
        Get
            Return _LEN_WRITE
        End Get
    End Property

#End Region ' Shared

#End Region ' Read Property

#Region " Read Item Property "

    Public ReadOnly Property Target() As Int16Item
        Get
            Return _Target
        End Get
    End Property

    Public ReadOnly Property Setting() As Protocol.AmbHandle.ScopeSetting
        Get
            Return _Setting
        End Get
    End Property

    Public ReadOnly Property Scale() As Protocol.AmbHandle.Scale
        Get
            Return _Scale
        End Get
    End Property

    Public ReadOnly Property Data() As String()
        Get
            Return _Data
        End Get
    End Property

    ''' <summary>
    ''' スコープ作業データをコンバインした文字列を取得します。
    ''' </summary>
    Public ReadOnly Property CombinedScopeData() As String
        Get
            Dim sb As New StringBuilder

            For i As Integer = 0 To _Data.Length - 1
                sb.Append(_Data(i))
            Next

            Return sb.ToString
        End Get
    End Property

#End Region 'Read Item Property

    ''' <summary>
    ''' Shadows, so it is used only through an AmbScope89-typed reference, as in SetReadReceived. It
    ''' is built from WriteCommand and the first read parameter, so the reply must echo the target
    ''' that was requested.
    ''' </summary>
    Public Shadows ReadOnly Property StartWithReadCheck() As String
        Get
            Dim sb As New StringBuilder

            sb.Append(Me.WriteCommand)
            sb.Append(Me.ReadParameters(0))

            Return sb.ToString
        End Get
    End Property

#Region " Initialize "

    Public Shadows Sub Initialize()
        MyBase.Initialize()
        Me.Clear()
    End Sub

#End Region ' Initialize

#Region " Clear Code "

    Private Sub Clear()

        Me._Target = New Int16Item(1.0, CalcIndex.None)

        ' New setting and scale objects. Until a tag-0 reply is parsed, tag-1 replies are sized
        ' against whatever this fresh setting reports for TotalDataNum.
        Me._Setting = New Protocol.AmbHandle.ScopeSetting
        Me._Scale = New Protocol.AmbHandle.Scale
        Me.ClearScopeData()

    End Sub

    ''' <summary>
    ''' スコープ作業データをクリアします。
    ''' </summary>
    Public Sub ClearScopeData()

        ' Every block becomes empty, so CombinedScopeData returns an empty string until blocks
        ' arrive.
        For i As Integer = 0 To Me._Data.Length - 1
            Me._Data(i) = String.Empty
        Next

    End Sub

#End Region ' Clear Code

#Region " Set Read Parameter "

#Region " Target "

    ''' <summary>タグ値[2 byte]を[hex]設定</summary>
    ''' <param name="Value">[2 byte hex]</param>
    Public Sub SetReadParamTarget(ByVal Value As String)
        Me.SetReadParam(ParamIndex.Target, Value, Int16Item.Length, False)
    End Sub

    ''' <summary>タグ値[2 byte]をhex変換し設定</summary>
    ''' <param name="Value">int変換可能な値[int]</param>
    Public Sub SetReadParamTarget(ByVal Value As Integer)
        Me.SetReadParamTarget(Value.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]をenum変換後16進数に変換し設定</summary>
    ''' <param name="Value">[enum]</param>
    Public Sub SetReadParamTarget(ByVal Value As ScopeDataTargetIndex)
        ' Sends the enum's numeric value, whereas SetReadParamTargetSetting sends the
        ' ScopeDataTarget.Values entry.
        Me.SetReadParamTarget(Convert.ToInt32(Value).ToString("X"))
    End Sub

    ''' <summary>タグ値：スコープ設定</summary>
    Public Sub SetReadParamTargetSetting()
        Dim index As Integer = CInt(ScopeDataTargetIndex.Setting)
        Me.SetReadParamTarget(ScopeDataTarget.Values(index).ToString("X"))
    End Sub

    ''' <summary>
    ''' タグ値：スコープ波形データ1から4
    ''' </summary>
    ''' <param name="Value">0 - 3</param>
    Public Sub SetReadParamTargetData(ByVal Value As Integer)
        'タグ 00 設定
        'タグ 01 データ1
        'タグ 02 データ2
        'タグ 03 データ3
        'タグ 04 データ4
        Dim index As Integer = 1 + Value
        ' Value 0 to 3 selects table entries 1 to 4, e.g. Value 2 uses index 3; there is no range
        ' check before the lookup.
        Me.SetReadParamTarget(ScopeDataTarget.Values(index).ToString("X"))
    End Sub

#End Region ' Target

#End Region ' Set Read Parameter

#Region " Set Write Parameter "

#Region " Target "

    ''' <summary>タグ値[2 byte]を[hex]設定</summary>
    ''' <param name="Value">[2 byte hex]</param>
    Public Sub SetWriteParamTarget(ByVal Value As String)
        Me.SetWriteParam(ParamIndex.Target, Value, Int16Item.Length, False)
    End Sub

    ''' <summary>タグ値[2 byte]をhex変換し設定</summary>
    ''' <param name="Value">int変換可能な値[int]</param>
    Public Sub SetWriteParamTarget(ByVal Value As Integer)
        Me.SetWriteParamTarget(Value.ToString("X"))
    End Sub

    ''' <summary>タグ値[2 byte]をenum変換後16進数に変換し設定</summary>
    ''' <param name="Value">[enum]</param>
    Public Sub SetWriteParamTarget(ByVal Value As ScopeDataTargetIndex)
        Me.SetWriteParamTarget(Convert.ToInt32(Value).ToString("X"))
    End Sub

    ''' <summary>タグ値：スコープ設定</summary>
    Public Sub SetWriteParamTargetSetting()
        Dim index As Integer = CInt(ScopeDataTargetIndex.Setting)
        Me.SetWriteParamTarget(ScopeDataTarget.Values(index).ToString("X"))
    End Sub

#End Region ' Target

#End Region ' Set Write Parameter

#Region " Read Response receive Handle "

    ''' <summary>
    ''' 指定値を基に応答受信データへ変換し受信データ配列（通信応答受信データ）を設定します。
    ''' </summary>
    ''' <param name="Value">[byte] Value(Fix)</param>
    ''' <param name="IsSetCommReceived">初期：False(default) After read event Nothing received</param>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

        If IsSetCommReceived = True Then Me._CommRecv(0) = Value

        ' 無応答
        If String.IsNullOrEmpty(Value) = True Then
            Return False
        End If

        ' 繰り返し中
        If Value.StartsWith(_COLLECTING) = True Then
            Return False
        End If

        ' 0x15(NAK; Negative Acknowledge)
        If Value.StartsWith(CType(Base.CharCode.Nak, String)) = True Then
            ' #8666
            Me._IsNakRes = True
            Return False
        End If

        Dim range As Integer = Me.WriteCommand.Length

        ' Check Length
        If Value.Length < (range + 4) Then
            Return False
        End If

        If Value.StartsWith(Me.StartWithReadCheck) = False Then Return False    ' #8668

        ' 全体
        Me._CommData(0) = Value.Substring(range)

        ' Target
        Me._Target.Set(Value.Substring(range, Int16Item.Length), True)
        range += Int16Item.Length

        Dim isSetData As Boolean = False
        ' Dispatch on the tag parsed from the reply.
        Select Case Me._Target.Int32
            Case 0
                ' Setting と Scale
                If Value.Length >= (range + ReadSettingLength) Then
                    ' Setting is parsed before scale. If the setting fails, the scale is not
                    ' attempted and the reply returns False.
                    If Me.SetScopeSetting(Value.Substring(range, _LEN_SCOPE_SET)) = True Then
                        range += _LEN_SCOPE_SET
                        If Me.SetScale(Value.Substring(range, _LEN_SCALE)) = True Then
                            range += _LEN_SCALE

                            isSetData = True
                        End If
                    End If
                End If
            Case 1
                ' 個別データ（ただし残り全体とは限らず）
                Dim len As Integer = Me._Setting.TotalDataNum * Int16Item.Length
                len = Defined.Method.AdjustMinMax(len, 0, _LEN_DATA_MAX, False)

                If Value.Length >= (range + len) Then
                    ' Stores everything after the tag, which may be longer than the computed
                    ' length.
                    Me._Data(Me._Target.Int32 - 1) = Value.Substring(range) 'その位置からすべて
                    isSetData = True
                End If
            Case Else
                ' 個別データ （予定）
                If Me._Data.Length >= Me._Target.Int32 Then
                    If Value.Length >= (range + _LEN_DATA_MAX) Then
                        Me._Data(Me._Target.Int32 - 1) = Value.Substring(range, _LEN_DATA_MAX)
                        isSetData = True
                    End If
                End If
        End Select

        ' True only when a case stored data. A tag-0 reply with a failing setting or scale, or a
        ' block that is too short, gives False.
        Return isSetData

    End Function

#End Region ' Read Response receive Handle

#Region " Scope Setting Response receive Handle "

    ''' <summary>
    ''' 指定値を基に応答受信データへ変換し受信データ配列（通信応答受信データ）を設定します。
    ''' </summary>
    ''' <param name="Value">[byte] Value</param>
    Public Function SetScopeSetting(ByVal Value As String) As Boolean

        ' 無応答
        If String.IsNullOrEmpty(Value) = True Then
            Return False
        End If

        ' Check Length
        If Value.Length < _LEN_SCOPE_SET Then
            Return False
        End If

        ' StpSetStp89Scope # Common 0x00 0x00   Scope Setting
        ' @ A27FF00  00 DA        00 FF 00 03 ... 00 00 80 00 08 16 00 04 04 00 78 00 00  00 D8
        '            To  CRC TOTAL           Header                ...           Footer   CheckSum

        Dim d As String = String.Format(" @A27FF0000{0}0000D800", Value.Substring(0, _LEN_SCOPE_SET))

        ' Wraps the first 64 characters in a fixed frame so ScopeSetting's checksum-free reader
        ' can parse them with its own layout. Characters beyond 64 are dropped.
        If Me._Setting.SetReadReceivedWithoutChecksum(d, False) = False Then
            Return False
        End If

        Return True

    End Function

#End Region ' Scope Setting Response receive Handle

#Region " Scale Response receive Handle "

    ''' <summary>
    ''' 指定値を基に応答受信データへ変換し受信データ配列（通信応答受信データ）を設定します。
    ''' </summary>
    ''' <param name="Value">[byte] Value</param>
    Public Function SetScale(ByVal Value As String) As Boolean

        ' 無応答
        If String.IsNullOrEmpty(Value) = True Then
            Return False
        End If

        ' Check Length
        If Value.Length < _LEN_SCALE Then
            Return False
        End If

        Dim d As String = String.Format(" @A23FF0000{0}0000DC00", Value.Substring(0, _LEN_SCALE))

        ' Same wrapping for the scale, with its own fixed frame, parsed by Scale's checksum-free
        ' reader.
        If Me._Scale.SetReadReceivedWithoutChecksum(d, False) = False Then
            Return False
        End If

        Return True

    End Function

#End Region ' Scale Response receive Handle

End Class

#End Region ' Command 30018 AmbScope89

End Namespace ' Selronex.Stp.Protocol.N3

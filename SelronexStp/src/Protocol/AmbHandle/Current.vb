' Turns a 0x22 read response into status items and scaled current, speed and voltage items, and
' sends two command parameters through the 0xA2 write handle. SetReadValues copies raw signed
' words from _WordData(1) by ItemIndex position into the item objects. Each item's full-scale
' value comes from a SetFsv method, which falls back to Scale's defaults when given zero. Clear
' creates the items and the SetFsv methods then write into them, so the constructor and Initialize
' keep that order. CurrentSum reads the raw words directly rather than the items.
Imports Selronex.Stp.Item

Namespace Protocol.AmbHandle
''' <summary>Current読込みハンドル</summary>
Public Class Current
    Inherits Base

    ''' <summary>Status 数</summary>
    Private Const _NUM_ST As Integer = 4
    ''' <summary>コマンドパラメータ (inst/write/read) 最大数</summary>
    Private Const _MAX_NUM_CMD As Integer = 2
    
    ''' <summary>Current Full Scale Value</summary>
    Private _FsvCrnt As Int16
    ''' <summary>Speed Full Scale Value</summary>
    Private _FsvSpd As Int16
    ''' <summary>Voltage Full Scale Value</summary>
    Private _FsvVolt As Int16

    ' 項目
    ''' <summary>Status</summary>
    Private _St() As Int16Item
    ''' <summary>Current +</summary>
    Private _CrntP() As FsvRequired16Item
    ''' <summary>Current -</summary>
    Private _CrntM() As FsvRequired16Item
    ''' <summary>Speed</summary>
    Private _Spd As FsvRequiredSpeedItem
    ''' <summary>Voltage</summary>
    Private _Volt As FsvRequired16Item

    ''' <summary>Data Index</summary>
    Private Enum ItemIndex
        ' データ
        St0 = 0
        ''' <summary>
        ''' Positions continue from St0: the ten current words sit at 1 to 10 in plus/minus pairs,
        ''' Spd at 11 and Volt at 12. The reserved words are at 13 and 14, and the status words St2,
        ''' St3 and St1 are at 15, 16 and 17.
        ''' </summary>
        CrntXhP
        CrntXhM
        CrntYhP
        CrntYhM
        CrntXbP
        CrntXbM
        CrntYbP
        CrntYbM
        CrntZP
        CrntZM
        Spd
        Volt
        Rsrv0
        Rsrv1
        St2
        St3
        St1
        ' コマンドパラメータ
        Cmd0 = 1
        ''' <summary>
        ''' Cmd0 and Cmd1 restart at 1 and 2, sharing values with CrntXhP and CrntXhM. They are only
        ''' used with SetParam and ApplyWriteParam, never with _WordData.
        ''' </summary>
        Cmd1
    End Enum

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Read handle
        InitializeReadHandle(Convert.ToByte(&H22))
        'Write handle
        InitializeWriteHandle(Convert.ToByte(&HA2))

        ' サイズ変更
        Array.Resize(_St, _NUM_ST)
        Array.Resize(_CrntP, Item.Amb.Defined.NumAxis)
        Array.Resize(_CrntM, Item.Amb.Defined.NumAxis)

        ' 初期化
        Clear()
        ' These calls must follow Clear because they assign Fsv on the item objects Clear has just
        ' created; with no argument each one takes Scale's default.
        SetFsvCurrent()
        SetFsvSpeed()
        SetFsvVoltage()
    End Sub

    ' ========================================================================
    ' 項目
    ' ========================================================================

    ''' <summary>
    ''' Current Full Scale Value
    ''' </summary>
    Public ReadOnly Property FsvCurrent() As Int16
        Get
            Return _FsvCrnt
        End Get
    End Property

    ''' <summary>
    ''' Speed Full Scale Value
    ''' </summary>
    Public ReadOnly Property FsvSpeed() As Int16
        Get
            Return _FsvSpd
        End Get
    End Property

    ''' <summary>
    ''' Voltage Full Scale Value
    ''' </summary>
    Public ReadOnly Property FsvVoltage() As Int16
        Get
            Return _FsvVolt
        End Get
    End Property

    ''' <summary>
    ''' Status
    ''' </summary>
    Public ReadOnly Property Status() As Int16Item()
        Get
            Return _St
        End Get
    End Property

    ''' <summary>
    ''' Current +
    ''' </summary>
    Public ReadOnly Property CurrentPlus() As FsvRequired16Item()
        Get
            Return _CrntP
        End Get
    End Property

    ''' <summary>
    ''' Current -
    ''' </summary>
    Public ReadOnly Property CurrentMinus() As FsvRequired16Item()
        Get
            Return _CrntM
        End Get
    End Property

    ''' <summary>
    ''' Speed
    ''' </summary>
    Public ReadOnly Property Speed() As FsvRequiredSpeedItem
        Get
            Return _Spd
        End Get
    End Property

    ''' <summary>
    ''' Voltage
    ''' </summary>
    Public ReadOnly Property Voltage() As FsvRequired16Item
        Get
            Return _Volt
        End Get
    End Property

    ''' <summary>Reserved0</summary>
    Public ReadOnly Property Reserved0() As Int16Item
        Get
            ' Reserved words are returned straight from the read buffer, not copied in
            ' SetReadValues, so they show whatever response is in the buffer.
            Return _WordData(1)(ItemIndex.Rsrv0)
        End Get
    End Property

    ''' <summary>Reserved1</summary>
    Public ReadOnly Property Reserved1() As Int16Item
        Get
            Return _WordData(1)(ItemIndex.Rsrv1)
        End Get
    End Property

    ''' <summary>
    ''' Current Sum [A]
    ''' </summary>
    Public ReadOnly Property CurrentSum() As Double
        Get
            Dim a_sum As Double
            Dim i As Integer
            Dim a_max As Int16

            a_sum = 0.0#
            For i = 0 To (Item.Amb.Defined.NumAxis * 2 - 1)
                a_sum += _WordData(1)(ItemIndex.CrntXhP + i).Signed
            Next
            a_max = Int16.MaxValue
            ' Scales the raw sum to amperes as sum * FsvCrnt / (32767 * 1000). With the default
            ' FsvCrnt of 3000, a sum of 32767 gives 32767 * 3000 / 32767000 = 3.0. The 1000.0
            ' literal widens a_max to Double, so the product cannot overflow Int16.
            Return a_sum * _FsvCrnt / (a_max * 1000.0#)
        End Get
    End Property

    ''' <summary>
    ''' 初期化
    ''' </summary>
    Public Shadows Sub Initialize()
        ' Shadows, so this runs only through a Current-typed reference. It rebuilds the items and
        ' reapplies the default full-scale values, discarding any set earlier.
        MyBase.Initialize()
        Clear()
        SetFsvCurrent()
        SetFsvSpeed()
        SetFsvVoltage()
    End Sub

    ''' <summary>
    ''' クリア
    ''' </summary>
    Private Sub Clear()
        Dim ui As Integer

        MyBase.Clear()

        ' 項目
        For ui = 0 To _St.Length - 1
            _St(ui) = New Int16Item(1.0#, CalcIndex.None)
        Next
        For ui = 0 To _CrntP.Length - 1
            ' Current items get a factor of 1000 with CalcIndex.Divide, the same 1000 that
            ' CurrentSum divides by; their Fsv is left to SetFsvCurrent.
            _CrntP(ui) = New FsvRequired16Item(1000.0#, CalcIndex.Divide, 0)
        Next
        For ui = 0 To _CrntM.Length - 1
            _CrntM(ui) = New FsvRequired16Item(1000.0#, CalcIndex.Divide, 0)
        Next
        ' New Speed and Voltage objects replace the old ones, so references obtained before a
        ' Clear keep pointing at the discarded items.
        _Spd = New FsvRequiredSpeedItem(1.0#, CalcIndex.None, 0)
        _Volt = New FsvRequired16Item(1.0#, CalcIndex.None, 0)
    End Sub

    ''' <summary>
    ''' Current Full Scale Value 設定
    ''' </summary>
    ''' <param name="Fsv">Current Full Scale Value</param>
    Public Sub SetFsvCurrent(Optional ByVal Fsv As Int16 = 0)
        ' Zero, including an omitted argument, selects Scale.DefaultFsvCurrent (3000). Any other
        ' value, negative ones too, is stored as given and pushed to every plus and minus item.
        If Fsv = 0 Then
            Fsv = Scale.DefaultFsvCurrent
        End If
        _FsvCrnt = Fsv
        For i As Integer = 0 To _CrntP.Length - 1
            _CrntP(i).Fsv = _FsvCrnt
        Next
        For i As Integer = 0 To _CrntM.Length - 1
            _CrntM(i).Fsv = _FsvCrnt
        Next
    End Sub

    ''' <summary>
    ''' Speed Full Scale Value 設定
    ''' </summary>
    ''' <param name="Fsv">Speed Full Scale Value</param>
    Public Sub SetFsvSpeed(Optional ByVal Fsv As Int16 = 0)
        If Fsv = 0 Then
            Fsv = Scale.DefaultFsvSpeed
        End If
        _FsvSpd = Fsv
        _Spd.Fsv = _FsvSpd
    End Sub

    ''' <summary>
    ''' Voltage Full Scale Value 設定
    ''' </summary>
    ''' <param name="Fsv">Voltage Full Scale Value</param>
    Public Sub SetFsvVoltage(Optional ByVal Fsv As Int16 = 0)
        If Fsv = 0 Then
            Fsv = Scale.DefaultFsvVoltage
        End If
        _FsvVolt = Fsv
        _Volt.Fsv = _FsvVolt
    End Sub

    ' ========================================================================
    ' コマンドパラメータ
    ' ========================================================================
    ''' <summary>
    ''' 読込み項目号機変更 設定
    ''' </summary>
    ''' <param name="Index">Write先Index(0, 1)</param>
    ''' <param name="Value">書込み項目号機数値</param>
    Public Sub SetWriteParamCommand(ByVal Index As Integer, ByVal Value As Int16)
        ' Only indices 0 and 1 map to a parameter; any other index throws a plain Exception and
        ' stores nothing.
        Select Case Index
            Case 0
                SetParam(ItemIndex.Cmd0, Value)
            Case 1
                SetParam(ItemIndex.Cmd1, Value)
            Case Else
                Throw New Exception()
        End Select
    End Sub

    ''' <summary>
    ''' 読込み項目号機変更 設定
    ''' </summary>
    ''' <param name="Index">Write先Index(0, 1)</param>
    ''' <param name="Value">書込み項目号機数値(16進数string)</param>
    Public Sub SetWriteParamCommand(ByVal Index As Integer, ByVal Value As String)
        Dim i16 As Int16 = 0
        ' Parses Value as hex without a prefix. On failure TryParse leaves i16 at 0, so an
        ' unparsable string writes 0. For example, "1A" gives 26, and "FFFF" gives -1 because hex
        ' parsing fills the 16-bit pattern.
        Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16)
        Select Case Index
            Case 0
                SetParam(ItemIndex.Cmd0, i16)
            Case 1
                SetParam(ItemIndex.Cmd1, i16)
            Case Else
                Throw New Exception()
        End Select
    End Sub

    ''' <summary>
    ''' コマンドパラメータApply
    ''' </summary>
    Public Overloads Sub ApplyWriteParam()
        ApplyWriteParam(ItemIndex.Cmd0, ItemIndex.Cmd1)
    End Sub

    ' ========================================================================
    ' 値設定(Read完了時)
    ' ========================================================================
    ''' <summary>
    ''' 値設定(Read完了時)
    ''' </summary>
    ''' <remarks>Readパケット情報が入った状態で実行されます</remarks>
    Protected Overrides Sub SetReadValues()
        ' 項目
        _St(0).Set(_WordData(1)(ItemIndex.St0).Signed)
        ' Status words are not contiguous: Status(0) comes from word 0, while Status(1), (2) and
        ' (3) come from words 17, 15 and 16.
        _St(1).Set(_WordData(1)(ItemIndex.St1).Signed)
        _St(2).Set(_WordData(1)(ItemIndex.St2).Signed)
        _St(3).Set(_WordData(1)(ItemIndex.St3).Signed)
        For ii As Integer = 0 To Item.Amb.Defined.NumAxis - 1
            ' Plus and minus words are interleaved, so axis ii reads words 1 + 2*ii and 2 + 2*ii.
            ' For ii = 2 those are words 5 and 6, CrntXbP and CrntXbM.
            _CrntP(ii).Set(_WordData(1)(ItemIndex.CrntXhP + ii * 2).Signed, 0)
            _CrntM(ii).Set(_WordData(1)(ItemIndex.CrntXhM + ii * 2).Signed, 0)
        Next
        _Spd.Set(_WordData(1)(ItemIndex.Spd).Signed, 0)
        _Volt.Set(_WordData(1)(ItemIndex.Volt).Signed, 0)
    End Sub
End Class
End Namespace

' Builds request parameters for three controller frames and parses their text replies into typed
' items: the failure recorder (10109), block checksums (1010D) and autotest status (10110). Each
' class inherits Frame and sets its command code and parameter counts in its constructor. Each
' class overrides SetReadReceived, which rejects NAK, short or wrongly prefixed replies and then
' reads fixed-width fields starting just after the command prefix. Callers fill read or write
' parameters with the SetReadParam and SetWriteParam helpers, pass the reply to SetReadReceived,
' then read the parsed items through properties. Initialize resets the base frame and then
' recreates every item, so values from an earlier reply do not carry over.
Imports Selronex.Stp.Protocol.Base
Imports Selronex.Stp.Item

Namespace Protocol.N1

    '==================================================
    '  Failure Recorder (Form Bloack No.89)
    '  - Command    : 10109
    '  - Parameters : 5
    '==================================================
    Public Class FailureRecorder89
        Inherits Frame

#Region " Constant "

        ''' <summary>
        ''' Minimum reply lengths in characters after the command prefix. _LEN_READ_MIN applies to
        ''' every block; the other two are checked before the standard and advanced setting blocks
        ''' are parsed.
        ''' </summary>
        Private Const _LEN_READ_MIN As Integer = 6
        Private Const _LEN_READ_SET As Integer = 12
        Private Const _LEN_READ_ADV_SET As Integer = 20
        ''' <summary>
        ''' Reserved block numbers sent in place of a record index: FFFE asks for the recorder list,
        ''' FFFF for the standard settings and FFFD for the advanced settings. Any other block
        ''' number reads one stored record.
        ''' </summary>
        Private Const _CODE_LIST_BLK As String = "FFFE"
        Private Const _CODE_SET_BLK As String = "FFFF"
        Private Const _CODE_ADV_SET_BLK As String = "FFFD"

#End Region

#Region " Member "

        Private _BlockNo As Int16Item
        Private _ListNum As Int08Item
        ''' <summary>
        ''' Sized only by the count in the last accepted list-block reply.
        ''' </summary>
        Private _FailList() As FailRec89ListItem
        Private _Func As Int16Item
        Private _Remian As Int16Item
        ''' <summary>
        ''' Format code from the advanced block; it selects the record count, recording seconds and
        ''' per-record length through Defined.FailRecFormat.
        ''' </summary>
        Private _Fmt As Int16Item
        Private _Unrec As Int16Item
        ''' <summary>
        ''' One entry per record slot; the slot count comes from the format, and record block
        ''' numbers index this array directly.
        ''' </summary>
        Private _FailRec() As FailRec89Item

#End Region

#Region " Public [Enum] "

        ''' <summary>
        ''' Positions in the write parameter array; read requests use only BlockNo.
        ''' </summary>
        Public Enum ParamIndex As Integer
            BlockNo = 0
            Func = 1
            Remain = 2
            Format = 3
            Unrecord = 4
        End Enum

#End Region

#Region " Public [Property] "

        Public Shared ReadOnly Property ReadLengthSetting() As Integer
            Get
                Return _LEN_READ_SET
            End Get
        End Property
        Public Shared ReadOnly Property ReadLengthAdvancedSetting() As Integer
            Get
                Return _LEN_READ_ADV_SET
            End Get
        End Property
        ''' <summary>
        ''' Expected reply length for one failure record: the minimum header plus the record length,
        ''' using the default length or the length for a given format.
        ''' </summary>
        Public Shared ReadOnly Property ReadLengthRec() As Integer
            Get
                Return _LEN_READ_MIN + FailRec89Item.LengthRec()
            End Get
        End Property
        Public Shared ReadOnly Property ReadLengthRec(ByVal Index As Defined.FailRecFormatIndex) As Integer
            Get
                Return _LEN_READ_MIN + FailRec89Item.LengthRec(Index)
            End Get
        End Property
        Public Shared ReadOnly Property SettingBlockCode() As String
            Get
                Return _CODE_SET_BLK
            End Get
        End Property
        Public Shared ReadOnly Property AdvancedSettingBlockCode() As String
            Get
                Return _CODE_ADV_SET_BLK
            End Get
        End Property
        Public Shared ReadOnly Property ListBlockCode() As String
            Get
                Return _CODE_LIST_BLK
            End Get
        End Property

        Public ReadOnly Property BlockNo() As Int16Item
            Get
                Return _BlockNo
            End Get
        End Property
        Public ReadOnly Property ListNum() As Int08Item
            Get
                Return _ListNum
            End Get
        End Property
        Public ReadOnly Property FailureRecorderList() As FailRec89ListItem()
            Get
                Return _FailList
            End Get
        End Property

        Public ReadOnly Property FunctionSetting() As Int16Item
            Get
                Return _Func
            End Get
        End Property
        Public ReadOnly Property RemainTimeSetting() As Int16Item
            Get
                Return _Remian
            End Get
        End Property
        Public ReadOnly Property RecordFormatSetting() As Int16Item
            Get
                Return _Fmt
            End Get
        End Property
        ''' <summary>
        ''' Looks up the recording time for the current format code. RecordNumSetting looks up the
        ''' matching record count, which also sizes _FailRec.
        ''' </summary>
        Public ReadOnly Property RecordSecSetting() As Integer
            Get
                Return Defined.FailRecFormat.ValuesSec(_Fmt.Int32)
            End Get
        End Property
        Public ReadOnly Property RecordNumSetting() As Integer
            Get
                Return Defined.FailRecFormat.ValuesNum(_Fmt.Int32)
            End Get
        End Property
        Public ReadOnly Property UnrecordTimeSetting() As Int16Item
            Get
                Return _Unrec
            End Get
        End Property

        Public ReadOnly Property FailureRecord() As FailRec89Item()
            Get
                Return _FailRec
            End Get
        End Property

#End Region

#Region " Constractor "

        ''' <summary>
        ''' Index -1 gives a single record slot until a format is known. Any other value is a format
        ''' index whose record count sets the number of slots, and Clear then fills every slot with
        ''' an empty item.
        ''' </summary>
        Public Sub New(Optional ByVal Index As Integer = -1)
            MyBase.InitializeCommand("10109")
            Me.InitializeReadParamNum(1)
            Me.InitializeWriteParamNum(5)
            ' The list starts empty and grows only when a list-block reply is parsed.
            Array.Resize(_FailList, 0)
            If Index = -1 Then
                Array.Resize(_FailRec, 1)
            Else
                Array.Resize(_FailRec, Defined.FailRecFormat.ValuesNum(Index))
            End If
            Me.Clear()
        End Sub

#End Region

#Region " Public [Method] "

        Public Overrides Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
        End Sub
        ''' <summary>
        ''' Resizes _FailRec to the record count for the current _Fmt and replaces every entry with
        ''' a new empty record, so earlier records are dropped. Call it after an advanced-setting
        ''' read to match the device's format.
        ''' </summary>
        Public Sub InitializeRecordFormat()
            Array.Resize(_FailRec, Defined.FailRecFormat.ValuesNum(_Fmt.Int32))
            For i = 0 To _FailRec.Length - 1
                _FailRec(i) = New FailRec89Item()
            Next
        End Sub

        ' Read Param
        Public Sub SetReadParamBlockNo(ByVal Value As Integer)
            ' Record index to read; SetReadReceived rejects the reply unless the index lies within
            ' _FailRec.
            Me.SetReadParam(ParamIndex.BlockNo, Value, Int16Item.Length)
        End Sub
        Public Sub SetReadParamList()
            ' The reserved codes are passed as text, with the final False, instead of as numbers.
            Me.SetReadParam(ParamIndex.BlockNo, _CODE_LIST_BLK, Int16Item.Length, False)
        End Sub
        Public Sub SetReadParamSetting()
            Me.SetReadParam(ParamIndex.BlockNo, _CODE_SET_BLK, Int16Item.Length, False)
        End Sub
        Public Sub SetReadParamAdvancedSetting()
            Me.SetReadParam(ParamIndex.BlockNo, _CODE_ADV_SET_BLK, Int16Item.Length, False)
        End Sub

        ' Write Param (Block)
        Public Sub SetWriteParamClear()
            ' Clears the standard setting block: the function is set to the Clear code and the
            ' remain time to 0. Format and Unrecord are blanked with Nothing and length -1,
            ' because the standard block carries only function and remain time.
            Dim Func As Integer = Defined.FailRecFunction.Values(Defined.FailRecFunctionIndex.Clear)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Func, Func, Int16Item.Length)
            Me.SetWriteParam(ParamIndex.Remain, 0, Int16Item.Length)
            Me.SetWriteParam(ParamIndex.Format, Nothing, -1, False)
            Me.SetWriteParam(ParamIndex.Unrecord, Nothing, -1, False)
        End Sub

        ' Write Function
        Public Sub SetWriteParamFunction(ByVal Index As Defined.FailRecFunctionIndex)
            ' Unlike SetWriteParamClear, this leaves the remain-time parameter as an earlier call
            ' set it.
            Dim Func As Integer = Defined.FailRecFunction.Values(Index)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Func, Func, Int16Item.Length)
            Me.SetWriteParam(ParamIndex.Format, Nothing, -1, False)
            Me.SetWriteParam(ParamIndex.Unrecord, Nothing, -1, False)
        End Sub
        ''' <summary>
        ''' Same as the overload above, but takes the raw function code instead of looking it up.
        ''' </summary>
        Public Sub SetWriteParamFunction(ByVal Value As Integer)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Func, Value, Int16Item.Length)
            Me.SetWriteParam(ParamIndex.Format, Nothing, -1, False)
            Me.SetWriteParam(ParamIndex.Unrecord, Nothing, -1, False)
        End Sub
        ''' <summary>
        ''' Leaves the function parameter as an earlier call set it, so set function and remain
        ''' together when both must change.
        ''' </summary>
        Public Sub SetWriteParamRemain(ByVal Value As Integer)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Remain, Value, Int16Item.Length)
            Me.SetWriteParam(ParamIndex.Format, Nothing, -1, False)
            Me.SetWriteParam(ParamIndex.Unrecord, Nothing, -1, False)
        End Sub

        ' Write Param (Advanced Block)
        Public Sub SetWriteParamAdvancedClear()
            ' The advanced block carries all four fields, so the advanced clear writes each one as
            ' a number: the Clear function code, then 0 for remain, format and unrecorded time.
            Dim Func As Integer = Defined.FailRecFunction.Values(Defined.FailRecFunctionIndex.Clear)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_ADV_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Func, Func, Int16Item.Length)
            Me.SetWriteParam(ParamIndex.Remain, 0, Int16Item.Length)
            Me.SetWriteParam(ParamIndex.Format, 0, Int16Item.Length)
            Me.SetWriteParam(ParamIndex.Unrecord, 0, Int16Item.Length)
        End Sub

        ' Write Advanced Function
        Public Sub SetWriteParamAdvancedFunction(ByVal Index As Defined.FailRecFunctionIndex)
            ' Each advanced setter changes only the block code and one field. The other fields
            ' keep whatever an earlier call stored, so SetWriteParamAdvancedClear followed by
            ' individual setters gives defined values for all of them.
            Dim Func As Integer = Defined.FailRecFunction.Values(Index)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_ADV_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Func, Func, Int16Item.Length)
        End Sub
        Public Sub SetWriteParamAdvancedFunction(ByVal Value As Integer)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_ADV_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Func, Value, Int16Item.Length)
        End Sub
        Public Sub SetWriteParamAdvancedRemain(ByVal Value As Integer)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_ADV_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Remain, Value, Int16Item.Length)
        End Sub
        Public Sub SetWriteParamAdvancedFormat(ByVal Value As Integer)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_ADV_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Format, Value, Int16Item.Length)
        End Sub
        Public Sub SetWriteParamAdvancedUnrecord(ByVal Value As Integer)
            Me.SetWriteParam(ParamIndex.BlockNo, _CODE_ADV_SET_BLK, Int16Item.Length, False)
            Me.SetWriteParam(ParamIndex.Unrecord, Value, Int16Item.Length)
        End Sub

        ''' <summary>
        ''' Stores the raw reply when asked, then rejects empty and NAK replies, flagging NAK so
        ''' callers can tell a refused request from a malformed one. It then checks length and
        ''' prefix, copies the payload into _CommData and dispatches on the block number. It returns
        ''' False at the first failed check, and fields parsed before that point keep their new
        ''' values.
        ''' </summary>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            Dim pos As Integer = MyBase.WriteCommand.Length
            ' At least _LEN_READ_MIN characters must follow the prefix before any field is read.
            If Value.Length < pos + _LEN_READ_MIN Then Return False
            If Not Value.StartsWith(MyBase.StartWithReadCheck) Then Return False
            ' Payload is everything after the command prefix, saved before the fields are parsed.
            _CommData(0) = Value.Substring(pos)

            ' Block No.
            _BlockNo.Set(Value.Substring(pos, Int16Item.Length), True)
            pos += Int16Item.Length

            Dim WaitLength As Integer
            ' The block number decides the layout of the rest of the payload.
            Select Case _BlockNo.Hex
                Case _CODE_SET_BLK
                    ' Measured from the prefix length rather than from pos, so this limit includes
                    ' the block number already read.
                    If Value.Length < MyBase.WriteCommand.Length + _LEN_READ_SET Then Return False
                    With _Func
                        .Set(Value.Substring(pos, Int16Item.Length), True)
                        .ConvertedText = Defined.FailRecFunction.Decode(.Hex, True)
                        pos += Int16Item.Length
                    End With
                    ' Remain
                    _Remian.Set(Value.Substring(pos, Int16Item.Length), True)
                    pos += Int16Item.Length
                Case _CODE_ADV_SET_BLK
                    If Value.Length < MyBase.WriteCommand.Length + _LEN_READ_ADV_SET Then Return False
                    With _Func
                        .Set(Value.Substring(pos, Int16Item.Length), True)
                        .ConvertedText = Defined.FailRecFunction.Decode(.Hex, True)
                        pos += Int16Item.Length
                    End With
                    ' Remain
                    _Remian.Set(Value.Substring(pos, Int16Item.Length), True)
                    pos += Int16Item.Length
                    ' Format
                    With _Fmt
                        ' The old format is kept so _FailRec is resized only when the device
                        ' reports a different format. Array.Resize keeps existing entries up to
                        ' the new size, and InitializeRecordFormat recreates all of them.
                        Dim bak As Integer = _Fmt.Int32
                        .Set(Value.Substring(pos, Int16Item.Length), True)
                        .ConvertedText = Defined.FailRecFormat.Decode(.Hex)
                        If bak <> .Int32 Then
                            Array.Resize(_FailRec, Defined.FailRecFormat.ValuesNum(.Int32))
                        End If
                    End With
                    pos += Int16Item.Length
                    ' Unrecord Time
                    _Unrec.Set(Value.Substring(pos, Int16Item.Length), True)
                    pos += Int16Item.Length
                Case _CODE_LIST_BLK
                    ' List Number
                    Dim ListNum As New Int08Item(1, CalcIndex.None)
                    ListNum.Set(Value.Substring(pos, Int08Item.Length), True)
                    pos += Int08Item.Length
                    ' List
                    If Value.Length < pos + ListNum.Int32 * FailRec89ListItem.Length Then Return False
                    _ListNum.Set(ListNum.Hex, True)
                    Array.Resize(_FailList, _ListNum.Int32)
                    For i = 0 To _FailList.Length - 1
                        _FailList(i) = New FailRec89ListItem()
                        ' Each list entry is a fixed-width slice taken in order from the payload.
                        _FailList(i).Set(Value.Substring(pos, FailRec89ListItem.Length))
                        pos += FailRec89ListItem.Length
                    Next
                Case Else
                    ' Any other block number is a record index and must lie within 0 to
                    ' _FailRec.Length - 1. _BlockNo already holds it even when this range check
                    ' fails.
                    Dim BlkNo As Integer = _BlockNo.Int32
                    If BlkNo < 0 Then Return False
                    If BlkNo > _FailRec.Length - 1 Then Return False
                    ' A payload that starts with the no-failure marker stores just the marker in
                    ' that slot.
                    If Value.Substring(pos, FailRec89Item.CodeNoFail.Length) = FailRec89Item.CodeNoFail Then
                        If Not _FailRec(_BlockNo.Int32).Set(Value.Substring(pos, FailRec89Item.CodeNoFail.Length)) Then
                            Return False
                        End If
                    Else
                        ' A reply whose total length exactly matches the default record size is
                        ' read with the default record length.
                        If Value.Length = MyBase.WriteCommand.Length + 4 + FailRec89Item.LengthRec Then
                            If Not _FailRec(_BlockNo.Int32).Set(Value.Substring(pos, FailRec89Item.LengthRec)) Then
                                Return False
                            End If
                        Else
                            ' Any other length is read with the record length for the format last
                            ' parsed into _Fmt.
                            Dim wFormat As Defined.FailRecFormatIndex = CType(_Fmt.Int32, Defined.FailRecFormatIndex)
                            WaitLength = FailRec89Item.LengthRec(wFormat)
                            ' The reply must hold the whole record for that format, or it is
                            ' rejected before the slot changes.
                            If Value.Length < pos + WaitLength Then Return False
                            If Not _FailRec(_BlockNo.Int32).Set(Value.Substring(pos, WaitLength)) Then
                                Return False
                            End If
                        End If
                    End If
            End Select

            Return True
        End Function

#End Region

#Region " Private [Method] "

        ''' <summary>
        ''' Recreates every item and every entry of _FailList and _FailRec without changing the
        ''' array sizes.
        ''' </summary>
        Private Sub Clear()
            _BlockNo = New Int16Item(1, CalcIndex.None)
            _Func = New Int16Item(1, CalcIndex.None)
            _Remian = New Int16Item(1, CalcIndex.None)
            _Fmt = New Int16Item(1, CalcIndex.None)
            _Unrec = New Int16Item(1, CalcIndex.None)
            _ListNum = New Int08Item(1, CalcIndex.None)
            For i = 0 To _FailList.Length - 1
                _FailList(i) = New FailRec89ListItem()
            Next
            For i = 0 To _FailRec.Length - 1
                _FailRec(i) = New FailRec89Item()
            Next
        End Sub

#End Region

    End Class

    '==================================================
    '  Checksum
    '  - Command    : 1010D
    '  - Parameters : 1
    '==================================================
    Public Class ChecksumBlock
        Inherits Frame

#Region " Constant "

        ''' <summary>
        ''' The minimum covers only the block number; ReadLength adds the checksums on top.
        ''' </summary>
        Private Const _LEN_READ_MIN As Integer = 4
        Private Const _LEN_WRITE As Integer = 4
        ''' <summary>
        ''' Block number meaning all blocks; a reply for it carries a count before the checksums.
        ''' </summary>
        Private Const _CODE_ALL As String = "FFFF"

#End Region

#Region " Member "

        Private _BlkNo As Int16Item
        Private _Num As Int16Item
        Private _Sum As List(Of ChecksumItem)

#End Region

#Region " Public [Enum] "

        Public Enum ParamIndex As Integer
            BlockNo = 0
        End Enum

#End Region

#Region " Public [Property] "

        ''' <summary>
        ''' Expected reply length for Num checksums; for example, Num = 2 gives _LEN_READ_MIN + 2 ×
        ''' ChecksumItem.Length.
        ''' </summary>
        Public Shared ReadOnly Property ReadLength(ByVal Num As Integer) As Integer
            Get
                Return _LEN_READ_MIN + Num * ChecksumItem.Length
            End Get
        End Property
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        Public ReadOnly Property BlockNo() As Int16Item
            Get
                Return _BlkNo
            End Get
        End Property
        Public ReadOnly Property Num() As Int16Item
            Get
                Return _Num
            End Get
        End Property
        Public ReadOnly Property Sum() As List(Of ChecksumItem)
            Get
                Return _Sum
            End Get
        End Property

        ''' <summary>
        ''' Reflects the parsed reply's block number, not the request.
        ''' </summary>
        Public ReadOnly Property IsReadBlockAll() As Boolean
            Get
                Return (_BlkNo.Hex = _CODE_ALL)
            End Get
        End Property

        Public ReadOnly Property IsWriteBlockAll() As Boolean
            Get
                ' Reflects the stored write parameter text, so it is independent of any reply.
                Return (Me.WriteParameters(ParamIndex.BlockNo) = _CODE_ALL)
            End Get
        End Property

#End Region

#Region " Constractor "

        Public Sub New()
            MyBase.InitializeCommand("1010D")
            Me.InitializeReadParamNum(1)
            Me.InitializeWriteParamNum(1)
            Me.Clear()
        End Sub

#End Region

#Region " Public [Method] "

        Public Overrides Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
        End Sub

        Public Sub SetReadParamBlockNo(ByVal Value As Integer)
            MyBase.SetReadParam(ParamIndex.BlockNo, Value, Int16Item.Length)
        End Sub
        Public Sub SetReadParamBlockAll()
            MyBase.SetReadParam(ParamIndex.BlockNo, _CODE_ALL, Int16Item.Length, False)
        End Sub
        Public Sub SetWriteParamBlockNo(ByVal Value As Integer)
            MyBase.SetWriteParam(ParamIndex.BlockNo, Value, Int16Item.Length)
        End Sub
        Public Sub SetWriteParamBlockAll()
            MyBase.SetWriteParam(ParamIndex.BlockNo, _CODE_ALL, Int16Item.Length, False)
        End Sub

        ''' <summary>
        ''' After the shared NAK, length and prefix checks, it reads the block number. An all-blocks
        ''' reply carries a count followed by that many checksums, while any other block carries
        ''' exactly one checksum.
        ''' </summary>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            Dim pos As Integer = MyBase.WriteCommand.Length
            If Value.Length < pos + _LEN_READ_MIN Then Return False
            If Not Value.StartsWith(StartWithReadCheck) Then Return False
            _CommData(0) = Value.Substring(pos)

            ' Block No.
            _BlkNo.Set(Value.Substring(pos, Int16Item.Length), True)
            pos += Int16Item.Length
            ' The count goes into a temporary and is checked against the remaining length before
            ' _Num changes. For example, a count of 5 needs 5 × ChecksumItem.Length characters
            ' after it.
            If _BlkNo.Hex = _CODE_ALL Then
                ' BlockNo "FFFF" のとき
                ' Num
                Dim Num As New Int16Item(1, CalcIndex.None)
                Num.Set(Value.Substring(pos, Int16Item.Length), True)
                pos += Int16Item.Length
                If Value.Length < pos + Num.Int32 * ChecksumItem.Length Then Return False
                _Num.Set(Num.Hex, True)
            Else
                If Value.Length < pos + ChecksumItem.Length Then Return False
                ' A single block always yields exactly one checksum.
                _Num.Set(1)
            End If

            ' Checksums
            _Sum.Clear()
            For i As Integer = 0 To _Num.Int32 - 1
                _Sum.Add(New ChecksumItem)
                _Sum(i).Set(Value.Substring(pos, ChecksumItem.Length))
                pos += ChecksumItem.Length
            Next

            Return True
        End Function

#End Region

#Region " Private [Method] "

        Private Sub Clear()
            _BlkNo = New Int16Item(1, CalcIndex.None)
            _Num = New Int16Item(1, CalcIndex.None)
            _Sum = New List(Of ChecksumItem)
        End Sub

#End Region

    End Class

    '==================================================
    '  Autotest Status
    '  - Command    : 10110
    '  - Parameters : 0
    '==================================================
    Public Class AutotestStatus89
        Inherits Frame

#Region " Constant "

        ''' <summary>
        ''' _NUM_ST status words make up the fixed reply, and _LEN_READ is the whole payload length
        ''' checked before parsing.
        ''' </summary>
        Private Const _NUM_ST As Integer = 4
        Private Const _LEN_READ As Integer = 16

#End Region

#Region " Member "

        Private _St() As Int16Item

#End Region

#Region " Public [Property] "

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property
        Public ReadOnly Property Status() As Int16Item()
            Get
                Return _St
            End Get
        End Property

#End Region

#Region " Constractor "

        Public Sub New()
            MyBase.InitializeCommand("10110")
            Me.InitializeReadParamNum(0)
            Me.InitializeWriteParamNum(0)
            ' The array is sized once here; Clear only replaces its items.
            Array.Resize(_St, _NUM_ST)
            Me.Clear()
        End Sub

#End Region

#Region " Public [Method] "

        Public Overrides Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
        End Sub

        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            Dim pos As Integer = MyBase.WriteCommand.Length
            ' The reply is rejected unless the full fixed payload is present.
            If Value.Length < pos + _LEN_READ Then Return False
            If Not Value.StartsWith(MyBase.StartWithReadCheck) Then Return False
            _CommData(0) = Value.Substring(pos)

            ' Reads the status words one after another, starting just after the prefix.
            For i As Integer = 0 To _St.Length - 1
                _St(i).Set(Value.Substring(pos, Int16Item.Length), True)
                pos += Int16Item.Length
            Next

            Return True
        End Function

#End Region

#Region " Private [Method] "

        ''' <summary>
        ''' Replaces each status item with an empty one; the array size stays fixed.
        ''' </summary>
        Private Sub Clear()
            For i As Integer = 0 To _St.Length - 1
                _St(i) = New Int16Item(1, CalcIndex.None)
            Next
        End Sub

#End Region

    End Class

End Namespace

' Holds the 70013 warning settings: two function words, a pump runtime, current and speed rates
' with their durations, and a damage-limit option byte. The constructor registers the command and
' eight write slots, one per ParamIndex member, and creates the items through Clear.
' SetReadReceived fills the items in wire order, and CombinedReadData writes them back in the same
' order. The Boolean option properties read and change single bits of _WarnFunc0 in memory, while
' the SetWriteParam methods queue values for the write.
Namespace Protocol.N7
    ''' <summary>警告設定</summary>
    Public Class WarningSetting
        Inherits Protocol.Base.Frame

        ' 読込み:  0-33
        Private Const _LEN_READ As Integer = 34
        ' 書込み:  0-33
        Private Const _LEN_WRITE As Integer = 34
        '   -0:    0-1
        Private _WarnFunc0 As Stp.Item.Int16Item
        '   -1:    2-3
        Private _WarnFunc1 As Stp.Item.Int16Item
        '   -2:    4-7
        Private _Runtime As Stp.Item.Min32Item
        '   -3:    8-9
        Private _CrntRate As Stp.Item.Int16Item
        '   -4:    10-11
        Private _CrntTime As Stp.Item.Int16Item
        '   -5:    12-13
        Private _SpdRate As Stp.Item.Int16Item
        '   -6:    14-15
        Private _SpdTime As Stp.Item.Int16Item
        '   -7:    16-17
        Private _DmgOpt As Stp.Item.DisableActive08Item

        Public Sub New()
            InitializeCommand("70013")
            InitializeReadParamNum(0)
            ' The slot count follows the last enum member: DamageOption is 7, which gives 8. A
            ' member added after DamageOption is not covered unless this expression names it.
            InitializeWriteParamNum(ParamIndex.DamageOption + 1)
            Clear()
        End Sub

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

        ''' <summary>
        ''' The order here matches the parse order in SetReadReceived, so the result reproduces the
        ''' payload layout from the cached items.
        ''' </summary>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim Data As New System.Text.StringBuilder
                Data.Append(_WarnFunc0.Hex)
                Data.Append(_WarnFunc1.Hex)
                Data.Append(_Runtime.Hex)
                Data.Append(_CrntRate.Hex)
                Data.Append(_CrntTime.Hex)
                Data.Append(_SpdRate.Hex)
                Data.Append(_SpdTime.Hex)
                Data.Append(_DmgOpt.Hex)

                Return Data.ToString
            End Get
        End Property
        ''' <summary>
        ''' The raw function word whose bits 1 to 7 back the Boolean option properties below.
        ''' </summary>
        Public ReadOnly Property WarningFunction0() As Stp.Item.Int16Item
            Get
                Return _WarnFunc0
            End Get
        End Property
        Public ReadOnly Property WarningFunction1() As Stp.Item.Int16Item
            Get
                Return _WarnFunc1
            End Get
        End Property
        Public ReadOnly Property PumpRuntimeSetting() As Stp.Item.Min32Item
            Get
                Return _Runtime
            End Get
        End Property
        Public ReadOnly Property CurrentCeilingRate() As Stp.Item.Int16Item
            Get
                Return _CrntRate
            End Get
        End Property
        Public ReadOnly Property CurrentContinuousTime() As Stp.Item.Int16Item
            Get
                Return _CrntTime
            End Get
        End Property
        Public ReadOnly Property SpeedFloorRate() As Stp.Item.Int16Item
            Get
                Return _SpdRate
            End Get
        End Property
        Public ReadOnly Property SpeedContinuousTime() As Stp.Item.Int16Item
            Get
                Return _SpdTime
            End Get
        End Property
        Public ReadOnly Property DamageLimitFailureOption() As Stp.Item.DisableActive08Item
            Get
                Return _DmgOpt
            End Get
        End Property

        ''' <summary>
        ''' Bit 1 of _WarnFunc0. Like every bit property here, the setter only replaces the cached
        ''' item's value; nothing here queues a write parameter.
        ''' </summary>
        Public Property SecondDamageOption() As Boolean
            Get
                Const IND As Integer = 1
                Return Defined.Method.CheckBit(_WarnFunc0.Hex, IND, True)
            End Get
            Set(ByVal Value As Boolean)
                Const IND As Integer = 1
                _WarnFunc0.Set(Defined.Method.SetBit(_WarnFunc0.Hex, IND, Value))
            End Set
        End Property
        ''' <summary>
        ''' Bit 2 of _WarnFunc0.
        ''' </summary>
        Public Property FirstDamageOption() As Boolean
            Get
                Const IND As Integer = 2
                Return Defined.Method.CheckBit(_WarnFunc0.Int32, IND, True)
            End Get
            Set(ByVal Value As Boolean)
                Const IND As Integer = 2
                _WarnFunc0.Set(Defined.Method.SetBit(_WarnFunc0.Hex, IND, Value))
            End Set
        End Property
        ''' <summary>
        ''' True when any bit from 3 upward is set, checking one bit per member of the Item.Amb.Vib
        ''' enum, so its range follows that enum. The setter instead always uses the fixed mask 56.
        ''' </summary>
        Public Property ImbalanceOption() As Boolean
            Get
                Dim IND As Integer = 0
                For IND = 3 To 3 + [Enum].GetValues(GetType(Item.Amb.Vib)).Length - 1
                    If Defined.Method.CheckBit(_WarnFunc0.Int32, IND, True) Then Return True
                Next
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' 56 is binary 111000, meaning bits 3, 4 and 5, the indexes the H, B and Z options
                ' use. For example, 65 becomes 121 when set, and 121 goes back to 65 when cleared.
                ' Other bits are kept.
                Dim val As Integer = Convert.ToInt32(56.0R)
                Dim curr As Integer = _WarnFunc0.Int32
                If (value) Then
                    curr = curr Or val
                Else
                    curr = curr And Not val
                End If
                ' Writes the whole word back as an Integer, replacing the cached item's value in
                ' one step.
                _WarnFunc0.Set(curr)
            End Set
        End Property
        ''' <summary>
        ''' Bits 3, 4 and 5 each have their own property, and the combined ImbalanceOption reads and
        ''' writes them together.
        ''' </summary>
        Public Property ImbalanceHOption() As Boolean
            Get
                Const IND As Integer = 3
                Return Defined.Method.CheckBit(_WarnFunc0.Int32, IND, True)
            End Get
            Set(ByVal Value As Boolean)
                Const IND As Integer = 3
                _WarnFunc0.Set(Defined.Method.SetBit(_WarnFunc0.Hex, IND, Value))
            End Set
        End Property
        Public Property ImbalanceBOption() As Boolean
            Get
                Const IND As Integer = 4
                Return Defined.Method.CheckBit(_WarnFunc0.Int32, IND, True)
            End Get
            Set(ByVal Value As Boolean)
                Const IND As Integer = 4
                _WarnFunc0.Set(Defined.Method.SetBit(_WarnFunc0.Hex, IND, Value))
            End Set
        End Property
        Public Property ImbalanceZOption() As Boolean
            Get
                Const IND As Integer = 5
                Return Defined.Method.CheckBit(_WarnFunc0.Int32, IND, True)
            End Get
            Set(ByVal Value As Boolean)
                Const IND As Integer = 5
                _WarnFunc0.Set(Defined.Method.SetBit(_WarnFunc0.Hex, IND, Value))
            End Set
        End Property
        ''' <summary>
        ''' Bits 6 and 7 follow the imbalance group. Bit 0 and all of _WarnFunc1 have no property
        ''' here.
        ''' </summary>
        Public Property PumpRuntimeOverOption() As Boolean
            Get
                Const IND As Integer = 6
                Return Defined.Method.CheckBit(_WarnFunc0.Int32, IND, True)
            End Get
            Set(ByVal Value As Boolean)
                Const IND As Integer = 6
                _WarnFunc0.Set(Defined.Method.SetBit(_WarnFunc0.Hex, IND, Value))
            End Set
        End Property
        Public Property PumpOverloadOption() As Boolean
            Get
                Const IND As Integer = 7
                Return Defined.Method.CheckBit(_WarnFunc0.Int32, IND, True)
            End Get
            Set(ByVal Value As Boolean)
                Const IND As Integer = 7
                _WarnFunc0.Set(Defined.Method.SetBit(_WarnFunc0.Hex, IND, Value))
            End Set
        End Property

        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub
        Private Sub Clear()
            ' Initialize recreates every item, so references taken earlier from the read-only
            ' properties keep pointing at the old objects.
            _WarnFunc0 = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            _WarnFunc1 = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            _Runtime = New Stp.Item.Min32Item(1.0R, Item.CalcIndex.None)
            ' The two rate items use factor 10 with Divide; all other numeric items use 1 with
            ' None.
            _CrntRate = New Stp.Item.Int16Item(10.0R, Item.CalcIndex.Divide)
            _CrntTime = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            _SpdRate = New Stp.Item.Int16Item(10.0R, Item.CalcIndex.Divide)
            _SpdTime = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            _DmgOpt = New Stp.Item.DisableActive08Item(0, 255)
        End Sub

        ''' <summary>
        ''' Each function word has a String overload, passed on with False, and an Integer overload
        ''' that uses SetWriteParam's default for that argument.
        ''' </summary>
        Public Sub SetWriteParamWarningFunction0(ByVal Value As String)
            SetWriteParam(ParamIndex.WarningFunc0, Value, Item.Int16Item.Length, False)
        End Sub
        Public Sub SetWriteParamWarningFunction0(ByVal Value As Integer)
            SetWriteParam(ParamIndex.WarningFunc0, Value, Item.Int16Item.Length)
        End Sub
        Public Sub SetWriteParamWarningFunction1(ByVal Value As String)
            SetWriteParam(ParamIndex.WarningFunc1, Value, Item.Int16Item.Length, False)
        End Sub
        Public Sub SetWriteParamWarningFunction1(ByVal Value As Integer)
            SetWriteParam(ParamIndex.WarningFunc1, Value, Item.Int16Item.Length)
        End Sub
        ''' <summary>
        ''' The runtime slot is sized by Int32Item.Length, the same width SetReadReceived reads for
        ''' the Min32Item field.
        ''' </summary>
        Public Sub SetWriteParamPumpRunTime(ByVal Value As Integer)
            SetWriteParam(ParamIndex.Runtime, Value, Item.Int32Item.Length)
        End Sub
        Public Sub SetWriteParamCurrentCeilingRate(ByVal Value As Integer)
            SetWriteParam(ParamIndex.CurrentRate, Value, Item.Int16Item.Length)
        End Sub
        Public Sub SetWriteParamCurrentContinuousTime(ByVal Value As Integer)
            SetWriteParam(ParamIndex.CurrentTime, Value, Item.Int16Item.Length)
        End Sub
        Public Sub SetWriteParamSpeedFloorRate(ByVal Value As Integer)
            SetWriteParam(ParamIndex.SpeedRate, Value, Item.Int16Item.Length)
        End Sub
        Public Sub SetWriteParamSpeedContinuousTime(ByVal Value As Integer)
            SetWriteParam(ParamIndex.SpeedTime, Value, Item.Int16Item.Length)
        End Sub
        Public Sub SetWriteParamDamageLimitOption(ByVal Value As String)
            SetWriteParam(ParamIndex.DamageOption, Value, Item.Int08Item.Length, False)
        End Sub
        ''' <summary>
        ''' Sends the enum's underlying integer in the one-byte damage option slot.
        ''' </summary>
        Public Sub SetWriteParamDamageLimitOption(ByVal Index As Defined.DisableEnableIndex)
            Dim Val As Integer = Convert.ToInt32(Index)
            SetWriteParam(ParamIndex.DamageOption, Val, Item.Int08Item.Length)
        End Sub

        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If (IsSetCommReceived) Then
                _CommRecv(0) = Value
            End If
            If (String.IsNullOrEmpty(Value)) Then Return False
            ' A NAK reply sets _IsNakRes and returns False without touching any item. The raw
            ' reply has already been stored when requested.
            If (Value.StartsWith(CStr(Protocol.Base.CharCode.Nak))) Then
                _IsNakRes = True
                Return False
            End If

            ' コマンド以降の長さをチェック
            Dim offset As Integer
            offset = WriteCommand.Length
            ' At least 34 characters must follow the command. A shorter or wrongly prefixed reply
            ' returns False with all items unchanged.
            If (Value.Length < offset + _LEN_READ) Then Return False
            If (Not Value.StartsWith(StartWithReadCheck)) Then Return False


            ' Keeps everything after the command, including anything past the 34 parsed
            ' characters.
            _CommData(0) = Value.Substring(offset)
            ' Fields are taken back to back using the Int16Item, Int32Item and Int08Item lengths
            ' in ParamIndex order. Set results are ignored, so a reply of the right size and
            ' prefix always returns True.
            _WarnFunc0.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _WarnFunc1.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _Runtime.Set(Value.Substring(offset, Item.Int32Item.Length), True)
            offset += Item.Int32Item.Length
            _CrntRate.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _CrntTime.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _SpdRate.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _SpdTime.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _DmgOpt.Set(Value.Substring(offset, Item.Int08Item.Length), True)
            offset += Item.Int08Item.Length

            Return True
        End Function

        ''' <summary>パラメータインデックス</summary>
        Public Enum ParamIndex
            ''' <summary>
            ''' These values double as write slot numbers, and their order matches the read layout.
            ''' </summary>
            WarningFunc0 = 0
            WarningFunc1 = 1
            Runtime = 2
            CurrentRate = 3
            CurrentTime = 4
            SpeedRate = 5
            SpeedTime = 6
            DamageOption = 7
        End Enum
    End Class
End Namespace

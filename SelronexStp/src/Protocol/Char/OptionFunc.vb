' Holds one option-settings frame, sent with command "=", as typed items. It builds write requests
' one field at a time and decodes a read reply into those items. The constructor and Initialize
' reset every item through Clear. Each setter passes its value and item width to the base frame's
' SetWriteParam, keyed by ParamIndex. SetReadReceived walks the reply from left to right, moving
' an offset forward by each item's width. ParamIndex order, parse order and CombinedData's
' concatenation order all follow one field sequence, so adding or moving a field means changing
' all three together.
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.Char
Public Class OptionFunc
    Inherits Base.Frame

    ''' <summary>
    ''' Minimum count of characters that must follow the offset in a read reply. The parser takes 13
    ''' Int08Item widths, 4 Int16Item widths, 1 Int32Item width and _LEN_RSRVD from that span, so
    ''' those widths together must not exceed this value.
    ''' </summary>
    Private Const _LEN_READ As Integer = 68
    ''' <summary>
    ''' Only exposed through WriteLength; nothing in this class checks a write request against it.
    ''' </summary>
    Private Const _LEN_WRITE As Integer = 68
    ''' <summary>
    ''' Width of the trailing reserved block, which is kept as raw text rather than as an item and
    ''' is both read and written with this width.
    ''' </summary>
    Private Const _LEN_RSRVD As Integer = 18

    Private _OpPort As Item.Int08Item                   ' Comm Param
    Private _TmsOpt As Item.Int08Item
    Private _InhOpt As Item.Int08Item
    Private _ValveOpt As Item.Int08Item
    Private _ValveSpd As Item.Int08Item
    Private _ValvePeriod As Item.Int16Item
    Private _FanOpt As Item.Int08Item
    Private _2ndDmgFailOpt As Item.Int08Item
    Private _1stDmgWarnOpt As Item.Int08Item
    Private _RunTimeOpt As Item.Int08Item
    ''' <summary>
    ''' Declared as a Min32Item, but both the read parse and SetWriteParamPumpRuntimeSetting use
    ''' Int32Item.Length as its width.
    ''' </summary>
    Private _RuntimeSet As Item.Min32Item               ' [min] -> [h]
    Private _ImbOpt As Item.Int08Item
    Private _PumpOverloadOpt As Item.Int08Item
    Private _CrntRate As Item.Int16Item
    Private _SpeedRate As Item.Int16Item
    Private _SerialTimeout As Item.Int16Item
    Private _ProgOut As Item.Int08Item
    Private _ProgIn As Item.Int08Item
    ''' <summary>
    ''' Raw reserved characters from the last parsed reply; String.Empty after Clear.
    ''' </summary>
    Private _Reserved As String
    '
    ' Enumerations ****************************************************************************************************
    '
    Public Enum ParamIndex
        ''' <summary>
        ''' Members are zero-based indexes into the base frame's parameter slots, listed in wire
        ''' order. Reserved must stay last, because the constructor sizes the slots as Reserved + 1.
        ''' </summary>
        OperationPort
        TmsOption
        InhibitOption
        VentValveOption
        VentValveSpeedRate
        VentValvePeriod
        FanOption
        SecondDamageFailureOption
        FirstDamageWarningOption
        RuntimeOption
        RuntimeSetting
        ImbalanceOption
        PumpOverloadOption
        CurrentRate
        SpeedRate
        SerialTimeout
        ProgOut
        ProgIn
        Reserved
    End Enum


    ' Properties ******************************************************************************************************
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
    Public ReadOnly Property OperationPort() As Item.Int08Item
        Get
            Return _OpPort
        End Get
    End Property
    Public ReadOnly Property TmsOption() As Item.Int08Item
        Get
            Return _TmsOpt
        End Get
    End Property
    Public ReadOnly Property InhibitOption() As Item.Int08Item
        Get
            Return _InhOpt
        End Get
    End Property
    Public ReadOnly Property VentValveOption() As Item.Int08Item
        Get
            Return _ValveOpt
        End Get
    End Property
    Public ReadOnly Property VentValveSpeedRate() As Item.Int08Item
        Get
            Return _ValveSpd
        End Get
    End Property
    Public ReadOnly Property VentValvePeriod() As Item.Int16Item
        Get
            Return _ValvePeriod
        End Get
    End Property
    Public ReadOnly Property CoolingFanOption() As Item.Int08Item
        Get
            Return _FanOpt
        End Get
    End Property
    Public ReadOnly Property SecondDamageFailureOption() As Item.Int08Item
        Get
            Return _2ndDmgFailOpt
        End Get
    End Property
    Public ReadOnly Property WarningFirstDamageOption() As Item.Int08Item
        Get
            Return _1stDmgWarnOpt
        End Get
    End Property
    Public ReadOnly Property WarningPumpRuntimeOverOption() As Item.Int08Item
        Get
            Return _RunTimeOpt
        End Get
    End Property
    Public ReadOnly Property WarningPumpRuntimeSetting() As Item.Min32Item
        Get
            Return _RuntimeSet
        End Get
    End Property
    Public ReadOnly Property WarningImbalanceOption() As Item.Int08Item
        Get
            Return _ImbOpt
        End Get
    End Property
    Public ReadOnly Property WarningPumpOverloadOption() As Item.Int08Item
        Get
            Return _PumpOverloadOpt
        End Get
    End Property
    Public ReadOnly Property WarningCurrentCeilingRate() As Item.Int16Item
        Get
            Return _CrntRate
        End Get
    End Property
    Public ReadOnly Property WarningSpeedFloorRate() As Item.Int16Item
        Get
            Return _SpeedRate
        End Get
    End Property
    Public ReadOnly Property SerialCommTimeout() As Item.Int16Item
        Get
            Return _SerialTimeout
        End Get
    End Property
    Public ReadOnly Property ProgOut() As Item.Int08Item
        Get
            Return _ProgOut
        End Get
    End Property
    Public ReadOnly Property ProgIn() As Item.Int08Item
        Get
            Return _ProgIn
        End Get
    End Property
    Public ReadOnly Property Reserved() As String
        Get
            Return _Reserved
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the data field by joining each item's Hex in the same order SetReadReceived parsed
    ''' them, then the raw reserved text. Right after Clear, the last part is an empty string.
    ''' </summary>
    Public ReadOnly Property CombinedData() As String
        Get
            Dim sb As New System.Text.StringBuilder
            sb.Append(_OpPort.Hex)
            sb.Append(_TmsOpt.Hex)
            sb.Append(_InhOpt.Hex)
            sb.Append(_ValveOpt.Hex)
            sb.Append(_ValveSpd.Hex)
            sb.Append(_ValvePeriod.Hex)
            sb.Append(_FanOpt.Hex)
            sb.Append(_2ndDmgFailOpt.Hex)
            sb.Append(_1stDmgWarnOpt.Hex)
            sb.Append(_RunTimeOpt.Hex)
            sb.Append(_RuntimeSet.Hex)
            sb.Append(_ImbOpt.Hex)
            sb.Append(_PumpOverloadOpt.Hex)
            sb.Append(_CrntRate.Hex)
            sb.Append(_SpeedRate.Hex)
            sb.Append(_SerialTimeout.Hex)
            sb.Append(_ProgOut.Hex)
            sb.Append(_ProgIn.Hex)
            sb.Append(_Reserved)
            Return sb.ToString()
        End Get
    End Property


    ' Methods *********************************************************************************************************
    Public Sub New()
        ' Sets the command before anything else, since the base frame uses it when building
        ' requests and checking replies.
        InitializeCommand("=")
        ' Reserved is the 19th member with value 18, so 18 + 1 = 19 slots are reserved for both
        ' read and write. An enum member added after Reserved would fall outside these slots.
        InitializeReadParamNum(ParamIndex.Reserved + 1)
        InitializeWriteParamNum(ParamIndex.Reserved + 1)
        ' Every item field is Nothing until Clear runs, so properties and CombinedData would fail
        ' on a frame built without this call.
        Clear()
    End Sub
    '
    Public Overloads Sub Initialize()
        ' Commands
        MyBase.Initialize()
        '
        Clear()
    End Sub
    ''' <summary>
    ''' Replaces every item with a new instance instead of resetting the old ones. Any item
    ''' reference a caller got earlier from a property keeps its old values and no longer belongs to
    ''' this frame.
    ''' </summary>
    Private Sub Clear()
        _OpPort = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _TmsOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _InhOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _ValveOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _ValveSpd = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _ValvePeriod = New Item.Int16Item(1.0, Item.CalcIndex.None)
        _FanOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _2ndDmgFailOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _1stDmgWarnOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _RunTimeOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _RuntimeSet = New Item.Min32Item(1.0, Item.CalcIndex.None)
        _ImbOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _PumpOverloadOpt = New Item.Int08Item(1.0, Item.CalcIndex.None)
        ' Only the current rate and speed rate use a factor of 10.0 with CalcIndex.Divide; every
        ' other item uses 1.0 with None.
        _CrntRate = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
        _SpeedRate = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
        _SerialTimeout = New Item.Int16Item(1.0, Item.CalcIndex.None)
        ' ProgIn is created before ProgOut here, which has no effect: on the wire and in
        ' CombinedData, ProgOut comes first.
        _ProgIn = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _ProgOut = New Item.Int08Item(1.0, Item.CalcIndex.None)
        _Reserved = String.Empty
    End Sub


    ' Methods==========================================================================================================
    '
    Public Sub SetWriteParamOperationPort(ByVal Value As String)
        ' The string overload passes False as the fourth argument and sends the value as text. The
        ' Integer overload below relies on SetWriteParam's default for that argument.
        SetWriteParam(ParamIndex.OperationPort, Value, Item.Int08Item.Length, False)
    End Sub
    Public Sub SetWriteParamOperationPort(ByVal Value As Integer)
        SetWriteParam(ParamIndex.OperationPort, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamTmsOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.TmsOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamInhibitOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.InhibitOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamVentValveOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.VentValveOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamVentValveSpeedRate(ByVal Value As Integer)
        SetWriteParam(ParamIndex.VentValveSpeedRate, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamVentValvePeriod(ByVal Value As Integer)
        SetWriteParam(ParamIndex.VentValvePeriod, Value, Item.Int16Item.Length)
    End Sub
    Public Sub SetWriteParamFanOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.FanOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamSecondDamageFailureOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.SecondDamageFailureOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamFirstDamageWarinigOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.FirstDamageWarningOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamPumpRuntimeOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.RuntimeOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamPumpRuntimeSetting(ByVal Value As Integer)
        ' Uses Int32Item.Length, the same width the read parse uses for this Min32Item field.
        SetWriteParam(ParamIndex.RuntimeSetting, Value, Item.Int32Item.Length)
    End Sub
    Public Sub SetWriteParamImbalanceOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.ImbalanceOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamPumpOverloadOption(ByVal Value As Integer)
        SetWriteParam(ParamIndex.PumpOverloadOption, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamCurrentCeilingRate(ByVal Value As Integer)
        ' The integer is passed as given, while the item read back for this field was built with a
        ' divide-by-10.0 conversion, so callers must supply the value in the same units the device
        ' expects on the wire.
        SetWriteParam(ParamIndex.CurrentRate, Value, Item.Int16Item.Length)
    End Sub
    Public Sub SetWriteParamSpeedFloorRate(ByVal Value As Integer)
        SetWriteParam(ParamIndex.SpeedRate, Value, Item.Int16Item.Length)
    End Sub
    Public Sub SetWriteParamSerialTimeout(ByVal Value As Integer)
        SetWriteParam(ParamIndex.SerialTimeout, Value, Item.Int16Item.Length)
    End Sub
    Public Sub SetWriteParamProgOut(ByVal Value As Integer)
        SetWriteParam(ParamIndex.ProgOut, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamProgIn(ByVal Value As Integer)
        SetWriteParam(ParamIndex.ProgIn, Value, Item.Int08Item.Length)
    End Sub
    Public Sub SetWriteParamReserved(ByVal Value As String)
        ' Reserved text is written with width _LEN_RSRVD and the same False flag as the string
        ' OperationPort overload.
        SetWriteParam(ParamIndex.Reserved, Value, _LEN_RSRVD, False)
    End Sub
    '
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        '
        If IsSetCommReceived Then
            ' The raw reply is stored in slot 0 before any validation, so empty, NAK and too-short
            ' replies are still recorded when the caller asks for it.
            _CommRecv(ParamIndex.OperationPort) = Value
        End If
        '
        If String.IsNullOrEmpty(Value) Then
            ' Null or empty input returns False without touching any item, so values from the
            ' previous successful parse stay in place.
            Return False
        ElseIf Value.StartsWith(CharCode.Nak) Then
            ' A reply starting with NAK raises the flag and returns False, leaving all items
            ' unchanged.
            _IsNakRes = True
            Return False
        End If
        '
        ' Get Data Field
        Dim Offset As Integer = WriteCommand.Length
        ' The data field starts after a prefix as long as WriteCommand. For example, a 2-character
        ' prefix means the reply needs at least 2 + 68 = 70 characters, or it is rejected before
        ' any Substring runs.
        If Value.Length < Offset + _LEN_READ Then
            Return False
        ElseIf Not Value.StartsWith(StartWithReadCheck) Then
            Return False
        End If
        ' Stores everything after the prefix in slot 0, including any characters beyond _LEN_READ.
        _CommData(ParamIndex.OperationPort) = Value.Substring(Offset)
        '
        With _OpPort
            ' From here each field is read at the current offset, and the offset then moves
            ' forward by that item's width. Items are filled one by one, so every Substring stays
            ' in range only while the widths used so far total no more than _LEN_READ.
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        With _TmsOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            ' EnableActive.Decode converts the item's Hex into display text. This is done for the
            ' nine enable-style option fields only; speed, period, runtime setting, rates, timeout
            ' and ProgOut/ProgIn keep just the value from Set.
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        With _InhOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        With _ValveOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        _ValveSpd.Set(Value.Substring(Offset, Item.Int08Item.Length), True)
        ' The valve speed is a plain value with no ConvertedText, unlike the option fields around
        ' it.
        Offset = Offset + Item.Int08Item.Length
        '
        _ValvePeriod.Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        With _FanOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        With _2ndDmgFailOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        With _1stDmgWarnOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        With _RunTimeOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        _RuntimeSet.Set(Value.Substring(Offset, Item.Int32Item.Length), True)
        ' The runtime setting takes an Int32Item width, the only 32-bit field in the frame.
        Offset = Offset + Item.Int32Item.Length
        '
        With _ImbOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        With _PumpOverloadOpt
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = Defined.EnableActive.Decode(.Hex, 0)
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        _CrntRate.Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        ' The raw current rate is stored; any scaling comes from the divide-by-10.0 item built in
        ' Clear, not from this method.
        Offset = Offset + Item.Int16Item.Length
        '
        _SpeedRate.Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        _SerialTimeout.Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        _ProgOut.Set(Value.Substring(Offset, Item.Int08Item.Length), True)
        Offset = Offset + Item.Int08Item.Length
        '
        _ProgIn.Set(Value.Substring(Offset, Item.Int08Item.Length), True)
        ' ProgOut and ProgIn sit just before the reserved block, in that order.
        Offset = Offset + Item.Int08Item.Length
        '
        _Reserved = Value.Substring(Offset, _LEN_RSRVD)
        ' The offset now lies _LEN_READ characters past the prefix when the item widths fill the
        ' read length exactly; it is not used after this point.
        Offset = Offset + _LEN_RSRVD
        '
        Return True
    End Function
End Class
End Namespace

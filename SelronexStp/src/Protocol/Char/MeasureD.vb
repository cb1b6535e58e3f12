' Parses the reply to command "D" into two temperatures, link voltage and current, two speeds and
' a pump ID resistor value. The constructor sizes three two-element arrays, Clear fills them with
' fresh items, and SetReadReceived slices the reply in a fixed order with a running offset. The
' read-only properties index those arrays through ItemIndex, so they return whichever instance
' Clear last created.
Namespace Protocol.Char
''' <summary>
''' Measurement: D.
''' </summary>
Public Class MeasureD
    Inherits Base.Frame

#Region "Constant"

    ''' <summary>
    ''' Must cover the five 8-bit and two 16-bit fields read below.
    ''' </summary>
    Private Const _LEN_READ As Integer = 18

    ''' <summary>
    ''' Item index.
    ''' </summary>
    Private Enum ItemIndex
        ''' <summary>
        ''' Values repeat because each pair indexes its own two-element array: 0 and 1 within _Temp,
        ''' _Link and _Spd.
        ''' </summary>
        TempTms = 0
        TempMtr = 1
        LinkVolt = 0
        LinkCrnt = 1
        SpdMtr = 0
        SpdSpv = 1
    End Enum

#End Region

#Region "Member"

    Private _Temp() As Item.Int08Item       ' Temperature: Tms, Motor
    Private _Link() As Item.Int08Item       ' Link: Voltage, Current
    Private _Spd() As Item.SpeedItem        ' Speed: Motor Driver, Supervisor
    Private _PumpIdRes As Item.Int08Item    ' PumpIdResistor

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New()
        InitializeCommand("D")
        InitializeReadParamNum(CInt(Base.ParamNum.None))
        InitializeWriteParamNum(CInt(Base.ParamNum.None))
        ' The arrays must be sized before Clear fills them by index.
        Array.Resize(_Temp, 2)
        Array.Resize(_Link, 2)
        Array.Resize(_Spd, 2)
        Call Clear()
    End Sub

#End Region

#Region "Property"

    Public ReadOnly Property TempTms() As Item.Int08Item
        Get
            Return _Temp(ItemIndex.TempTms)
        End Get
    End Property

    Public ReadOnly Property TempMotor() As Item.Int08Item
        Get
            Return _Temp(ItemIndex.TempMtr)
        End Get
    End Property

    Public ReadOnly Property LinkVoltage() As Item.Int08Item
        Get
            Return _Link(ItemIndex.LinkVolt)
        End Get
    End Property

    Public ReadOnly Property LinkCurrent() As Item.Int08Item
        Get
            Return _Link(ItemIndex.LinkCrnt)
        End Get
    End Property

    Public ReadOnly Property SpeedMotorDriver() As Item.SpeedItem
        Get
            Return _Spd(ItemIndex.SpdMtr)
        End Get
    End Property

    Public ReadOnly Property SpeedSupervisor() As Item.SpeedItem
        Get
            Return _Spd(ItemIndex.SpdSpv)
        End Get
    End Property

    Public ReadOnly Property PumpIdResistor() As Item.Int08Item
        Get
            Return _PumpIdRes
        End Get
    End Property

#End Region

#Region "Public Method"

    ''' <summary>
    ''' Initialize.
    ''' </summary>
    Public Overrides Sub Initialize()
        ' Overrides, so a call through a Base.Frame reference also clears the items.
        Call MyBase.Initialize()
        Call Clear()
    End Sub

    Private Sub Clear()
        For i As Integer = 0 To _Temp.Length - 1
            _Temp(i) = New Item.Int08Item()
        Next
        _Link(0) = New Item.Int08Item()
        ' Only the link current item gets these constructor arguments; link voltage uses the
        ' default item.
        _Link(1) = New Item.Int08Item(10, Item.CalcIndex.Divide)
        For i As Integer = 0 To _Spd.Length - 1
            _Spd(i) = New Item.SpeedItem()
        Next
        _PumpIdRes = New Item.Int08Item()
    End Sub

    ''' <summary>
    ''' Set read command received.
    ''' </summary>
    ''' <param name="Value">Read command received.</param>
    ''' <param name="IsSetCommReceived">Is set communication receive value?</param>
    ''' <returns>Is setted?</returns>
    Public Overrides Function SetReadReceived( _
        ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

        If IsSetCommReceived Then
            _CommRecv(0) = Value
        End If

        Dim ret As Boolean
        If String.IsNullOrEmpty(Value) Then
            ret = False
            GoTo Jump
        End If
        ' NAK replies set the base flag and leave every item unchanged.
        If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
            _IsNakRes = True
            ret = False
            GoTo Jump
        End If

        Dim len As Integer = WriteCommand.Length
        If Value.Length < len + _LEN_READ Then
            ret = False
            GoTo Jump
        End If

        If Value.StartsWith(StartWithReadCheck) = False Then
            ret = False
            GoTo Jump
        End If

        ' _CommData(0) gets everything after the prefix, including any characters beyond the
        ' parsed fields.
        _CommData(0) = Value.Substring(len)

        _Temp(ItemIndex.TempTms).Set(Value.Substring(len, Item.Int08Item.Length), True)
        len += Item.Int08Item.Length
        _Temp(ItemIndex.TempMtr).Set(Value.Substring(len, Item.Int08Item.Length), True)
        len += Item.Int08Item.Length
        _Link(ItemIndex.LinkVolt).Set(Value.Substring(len, Item.Int08Item.Length), True)
        len += Item.Int08Item.Length
        _Link(ItemIndex.LinkCrnt).Set(Value.Substring(len, Item.Int08Item.Length), True)
        len += Item.Int08Item.Length
        ' The speed fields are 16 bits wide, unlike the others, so the offset grows by
        ' Item.Int16Item.Length here.
        _Spd(ItemIndex.SpdMtr).Set(Value.Substring(len, Item.Int16Item.Length), True)
        len += Item.Int16Item.Length
        ' The pump ID resistor field lies between the two speeds in the reply, so reordering these
        ' lines changes which field each item receives.
        _PumpIdRes.Set(Value.Substring(len, Item.Int08Item.Length), True)
        len += Item.Int08Item.Length
        _Spd(ItemIndex.SpdSpv).Set(Value.Substring(len, Item.Int16Item.Length), True)
        len += Item.Int16Item.Length

        ret = True

Jump:
        Return ret

    End Function

#End Region

End Class
End Namespace

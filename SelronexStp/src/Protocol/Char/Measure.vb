Imports Selronex.Stp.Conv
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.Char
''' <summary>
''' Read-only measurement frame, command "[". It has no write parameters.
''' </summary>
Public Class Measure
    Inherits Base.Frame

    ''' <summary>
    ''' Number of characters that must follow the command header in a reply. SetReadReceived uses it
    ''' in its length check, and the shared ReadLength property exposes it.
    ''' </summary>
    Private Const _LEN_READ As Integer = 68

    ''' <summary>
    ''' Radial, axial and current sensitivities, indexed by the Sens* members of ItemIndex.
    ''' SetReadReceived decodes them before anything else because the peak and current conversions
    ''' depend on them.
    ''' </summary>
    Private _Sens() As Item.Int16Item
    Private _AmbPeak() As Item.Int08Item
    ''' <summary>
    ''' Ambient plus and minus currents, one item per axis. During parsing each item's Fsv is set to
    ''' the current sensitivity it was converted with.
    ''' </summary>
    Private _AmbCrntP() As Item.FsvRequired08Item
    Private _AmbCrntM() As Item.FsvRequired08Item
    Private _Temp() As Item.Int16Item
    Private _Link() As Item.Int08Item
    Private _Spd() As Item.SpeedItem
    Private _PumpIdRes As Item.Int08Item
    '
    ' Enumerations ****************************************************************************************************
    '
    Private Enum ItemIndex
        ''' <summary>
        ''' The values repeat across groups. Each group indexes only its own array (_Temp, _Link,
        ''' _Spd or _Sens), so a value is meaningful only with its matching array.
        ''' </summary>
        TempTms = 0
        TempMtr = 1
        TempCtrl = 2
        LinkVolt = 0
        LinkCrnt = 1
        SpdMtr = 0
        SpdSpv = 1
        SensPosRa = 0
        SensPosAx = 1
        SensCrnt = 2
    End Enum
    '
    ' Properties ******************************************************************************************************
    Public Shared ReadOnly Property ReadLength() As Integer
        Get
            ' Shared, so a caller can know the needed reply length without creating a frame.
            Return _LEN_READ
        End Get
    End Property
    ''' <summary>
    ''' Returns the array itself, not a copy. Clear puts new items into these same arrays, so a held
    ''' array sees the fresh items, but a held item reference goes stale after Initialize.
    ''' </summary>
    Public ReadOnly Property AmbPeak() As Item.Int08Item()
        Get
            Return _AmbPeak
        End Get
    End Property
    Public ReadOnly Property AmbCurrentPlus() As Item.FsvRequired08Item()
        Get
            Return _AmbCrntP
        End Get
    End Property
    Public ReadOnly Property AmbCurrentMinus() As Item.FsvRequired08Item()
        Get
            Return _AmbCrntM
        End Get
    End Property
    ''' <summary>
    ''' Like the other single-item getters, this looks up the current array element on every call,
    ''' so it always reflects the latest Clear.
    ''' </summary>
    Public ReadOnly Property TempTms() As Item.Int16Item
        Get
            Return _Temp(ItemIndex.TempTms)
        End Get
    End Property
    Public ReadOnly Property TempMotor() As Item.Int16Item
        Get
            Return _Temp(ItemIndex.TempMtr)
        End Get
    End Property
    Public ReadOnly Property TempCtrl() As Item.Int16Item
        Get
            Return _Temp(ItemIndex.TempCtrl)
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
    Public ReadOnly Property SensitivityRadial() As Item.Int16Item
        Get
            Return _Sens(ItemIndex.SensPosRa)
        End Get
    End Property
    Public ReadOnly Property SensitivityAxial() As Item.Int16Item
        Get
            Return _Sens(ItemIndex.SensPosAx)
        End Get
    End Property
    Public ReadOnly Property SensitivityCurrent() As Item.Int16Item
        Get
            Return _Sens(ItemIndex.SensCrnt)
        End Get
    End Property

    '
    ' Methods *********************************************************************************************************
    Public Sub New()
        InitializeCommand("[")

        ' No read or write parameters are declared. The whole reply is decoded by fixed offsets in
        ' SetReadReceived instead.
        InitializeReadParamNum(0)
        InitializeWriteParamNum(0)

        ' The ambient arrays are sized per axis. Clear fills every slot.
        Array.Resize(_AmbPeak, Item.Amb.Defined.NumAxis)
        Array.Resize(_AmbCrntP, Item.Amb.Defined.NumAxis)
        Array.Resize(_AmbCrntM, Item.Amb.Defined.NumAxis)
        ' These sizes must cover the highest ItemIndex in each group: 3 temperatures, 2 link
        ' values, 2 speeds and 3 sensitivities.
        Array.Resize(_Temp, 3)
        Array.Resize(_Link, 2)
        Array.Resize(_Spd, 2)
        Array.Resize(_Sens, 3)

        ' Must run after the resizes. Until then every slot is Nothing, and SetReadReceived would
        ' fail on the first Set call.
        Clear()
    End Sub
    '
    Public Overloads Overrides Sub Initialize()
        ' Commands
        MyBase.Initialize()
        '
        Clear()
    End Sub
    ''' <summary>
    ''' Replaces every item with a new one, setting each item's factor and calculation mode. All
    ''' values read earlier are lost. It runs from New and from Initialize.
    ''' </summary>
    Private Sub Clear()
        For Index As Integer = 0 To _AmbPeak.Length - 1
            _AmbPeak(Index) = New Item.Int08Item(1.0, Item.CalcIndex.None)
        Next Index
        For Index As Integer = 0 To _AmbCrntP.Length - 1
            ' Ambient currents use a factor of 10 with Divide, the same as the current sensitivity
            ' in _Sens(2).
            _AmbCrntP(Index) = New Item.FsvRequired08Item(10.0, Item.CalcIndex.Divide, 0)
        Next Index
        For Index As Integer = 0 To _AmbCrntM.Length - 1
            _AmbCrntM(Index) = New Item.FsvRequired08Item(10.0, Item.CalcIndex.Divide, 0)
        Next Index
        For Index As Integer = 0 To _Temp.Length - 1
            _Temp(Index) = New Item.Int16Item(1.0, Item.CalcIndex.None)
        Next Index
        _Link(ItemIndex.LinkVolt) = New Item.Int08Item(1.0, Item.CalcIndex.None)
        ' Link current is the only link value with a factor of 10 with Divide.
        _Link(ItemIndex.LinkCrnt) = New Item.Int08Item(10.0, Item.CalcIndex.Divide)
        For Index As Integer = 0 To _Spd.Length - 1
            _Spd(Index) = New Item.SpeedItem(1.0, Item.CalcIndex.None)
        Next Index
        _PumpIdRes = New Item.Int08Item(1.0, Item.CalcIndex.None)
        ' The literal indices 0, 1 and 2 match SensPosRa, SensPosAx and SensCrnt. Only the current
        ' sensitivity is scaled by 10 with Divide.
        _Sens(0) = New Item.Int16Item(1.0, Item.CalcIndex.None)
        _Sens(1) = New Item.Int16Item(1.0, Item.CalcIndex.None)
        _Sens(2) = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
    End Sub

    ''' <summary>
    ''' Returns False on an empty reply, a NAK, a short reply or a wrong header. Items are only
    ''' updated once all checks pass.
    ''' </summary>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        '
        If IsSetCommReceived Then
            ' The raw reply is stored before any check, so even a rejected reply is kept when this
            ' flag is set.
            _CommRecv(0) = Value
        End If
        '
        If String.IsNullOrEmpty(Value) Then
            Return False
        ElseIf Value.StartsWith(CharCode.Nak) Then
            ' Records the NAK so a caller can tell it apart from the other False cases.
            _IsNakRes = True
            Return False
        End If
        '
        Dim Offset As Integer = 0
        ' At least header + 68 characters are required, so every Substring below stays in range.
        If Value.Length < WriteCommand.Length + _LEN_READ Then
            ' No item has been changed yet, so a rejected reply leaves the previous values intact.
            Return False
        ElseIf Not Value.StartsWith(StartWithReadCheck) Then
            Return False
        End If
        ' The payload without its header is kept. Decoding then jumps 52 characters past the
        ' header to read the three sensitivities first, and later goes back to the start of the
        ' payload.
        _CommData(0) = Value.Substring(WriteCommand.Length)
        '
        ' Read Param 
        Offset = WriteCommand.Length + 52
        '
        ' Get FSV
        '
        _Sens(0).Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        _Sens(1).Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        _Sens(2).Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        Dim Sens0 As Integer = _Sens(0).Int32
        Dim Sens1 As Integer = _Sens(1).Int32
        Dim Sens2 As Integer = _Sens(2).Int32
        '
        Offset = WriteCommand.Length
        '
        For Index As Integer = 0 To _AmbPeak.Length - 2
            With _AmbPeak(Index)
                .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
                .ConvertedText = System.Math.Truncate(Calc.MicronS2M(.Int32, Sens0, True)).ToString()
                Offset = Offset + Item.Int08Item.Length
            End With
        Next Index
        '
        With _AmbPeak(4)
            .Set(Value.Substring(Offset, Item.Int08Item.Length), True)
            .ConvertedText = System.Math.Truncate(Calc.MicronS2M(.Int32, Sens1, True)).ToString()
            Offset = Offset + Item.Int08Item.Length
        End With
        '
        For Index As Integer = 0 To Item.Amb.Defined.NumAxis - 1
            ' Plus and minus currents alternate per axis in the reply: plus 0, minus 0, plus 1,
            ' minus 1, and so on.
            With _AmbCrntP(Index)
                .Set(Value.Substring(Offset, Item.Int08Item.Length), True, 0)
                ' Each current item keeps the sensitivity it was converted with. Its text has two
                ' decimals, so 1.5 shows as "1.50".
                .Fsv = Sens2
                .ConvertedText = Calc.AmbCurrent(.Int32, Sens2, True).ToString("F2")
                Offset = Offset + Item.Int08Item.Length
            End With
            With _AmbCrntM(Index)
                .Set(Value.Substring(Offset, Item.Int08Item.Length), True, 0)
                .Fsv = Sens2
                .ConvertedText = Calc.AmbCurrent(.Int32, Sens2, True).ToString("F2")
                Offset = Offset + Item.Int08Item.Length
            End With
        Next Index
        '
        _Temp(ItemIndex.TempTms).Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        ' After the currents the wire order is: TMS temperature, motor temperature, link voltage,
        ' link current, motor-driver speed, pump ID, supervisor speed, three sensitivities, and
        ' controller temperature. This differs from the ItemIndex order.
        Offset = Offset + Item.Int16Item.Length
        '
        _Temp(ItemIndex.TempMtr).Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        _Link(ItemIndex.LinkVolt).Set(Value.Substring(Offset, Item.Int08Item.Length), True)
        Offset = Offset + Item.Int08Item.Length
        '
        _Link(ItemIndex.LinkCrnt).Set(Value.Substring(Offset, Item.Int08Item.Length), True)
        Offset = Offset + Item.Int08Item.Length
        '
        _Spd(ItemIndex.SpdMtr).Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        ' The speed fields are taken as Int16Item.Length characters wide.
        Offset = Offset + Item.Int16Item.Length
        '
        _PumpIdRes.Set(Value.Substring(Offset, Item.Int08Item.Length), True)
        ' The pump ID sits between the two speed fields.
        Offset = Offset + Item.Int08Item.Length
        '
        _Spd(ItemIndex.SpdSpv).Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        ' The three sensitivities read above lie between the supervisor speed and the controller
        ' temperature.
        Offset = Offset + Item.Int16Item.Length
        Offset = Offset + Item.Int16Item.Length
        Offset = Offset + Item.Int16Item.Length

        ' The controller temperature is the last field decoded. Offset is not used after it.
        _Temp(ItemIndex.TempCtrl).Set(Value.Substring(Offset, Item.Int16Item.Length), True)
        Offset = Offset + Item.Int16Item.Length
        '
        Return True
    End Function


End Class
End Namespace

' Decodes the fixed-layout reply to command "10104" into typed items for the Amb, Mtr and Spv
' groups and exposes them as read-only properties. The constructor sizes every array and then
' calls Clear, which builds fresh item objects. SetReadReceived validates a reply and walks it
' with a single character cursor, filling each item in wire order. It then derives extra values:
' vibration magnitudes and angles, scale values copied into per-axis items, and sub-fields
' unpacked from the reserved word blocks. Bit-flag properties test the stored words on every call,
' so they reflect only the last accepted reply. IsAmbAngle360 must be set before a reply is parsed
' for it to affect that reply's angles.
Namespace Protocol.N1
''' <summary>
''' Relies on Base.Frame for the command text, the NAK flag and the _CommRecv and _CommData buffers
''' that SetReadReceived fills.
''' </summary>
Public Class RunInfo89 : Inherits Base.Frame

  ''' <summary>
  ''' Array sizes for the fixed-count blocks. Each element consumes one 16-bit field in the reply,
  ''' so changing a count shifts every later field and must be matched by a change to _LEN_READ.
  ''' </summary>
  Private Const _NUM_AMB_ST As Integer = 4
  Private Const _NUM_AMB_RSRVD As Integer = 2
  Private Const _NUM_MTR_ST As Integer = 8
  ''' <summary>
  ''' After parsing, the first eight reserved Mtr words (1 + _NUM_MTR_ROT + _NUM_MTR_TMS + 1) are
  ''' re-read into named items, so this count must stay at least that large.
  ''' </summary>
  Private Const _NUM_MTR_RSRVD As Integer = 13
  Private Const _NUM_MTR_ROT As Integer = 2
  ''' <summary>
  ''' Also sizes _TmsInDev and _TmsOutDev, one element per hex character of a status word. The
  ''' unpacking reads characters 0 to 3 by fixed index, so this cannot grow past four without
  ''' changing that code.
  ''' </summary>
  Private Const _NUM_MTR_TMS As Integer = 4
  ''' <summary>
  ''' _MtrCmd plus three single words are taken from the start of _SpvRsrvd, so _NUM_SPV_RSRVD must
  ''' be at least _NUM_MTR_CMD + 3.
  ''' </summary>
  Private Const _NUM_MTR_CMD As Integer = 3
  Private Const _NUM_SPV_RSRVD As Integer = 11

  ''' <summary>
  ''' Number of characters after the command echo that a reply must contain. SetReadReceived rejects
  ''' shorter replies. This must equal the total width consumed by the field sequence, or the
  ''' Substring calls near the end of the parse could run past the string.
  ''' </summary>
  Private Const _LEN_READ As Integer = 404

  ' Amb
  Private _AmbFsvPosRa As Item.Int16Item
  ''' <summary>
  ''' Scale words read first in each reply. SetReadReceived copies their Signed values into the Fsv
  ''' of the matching per-axis items and passes the position scales to the vibration calculation.
  ''' </summary>
  Private _AmbFsvPosAx As Item.Int16Item
  Private _AmbFsvCrnt As Item.Int16Item
  Private _AmbFsvSpd As Item.Int16Item
  Private _AmbFsvPeriod As Item.Int16Item
  Private _AmbFsvVolt As Item.Int16Item
  Private _AmbFsvAngle As Item.Int16Item
  ''' <summary>
  ''' _AmbSt holds raw status words. Each FsvRequired16Item array below takes its Fsv from one of
  ''' the scale words above.
  ''' </summary>
  Private _AmbSt() As Item.Int16Item
  Private _AmbPos() As Item.FsvRequired16Item
  Private _AmbPeak() As Item.FsvRequired16Item
  Private _AmbVibR() As Item.FsvRequired16Item
  Private _AmbVibQ() As Item.FsvRequired16Item
  Private _AmbCrntP() As Item.FsvRequired16Item
  Private _AmbCrntM() As Item.FsvRequired16Item
  ''' <summary>
  ''' _AmbSpd is the only speed item that also takes a scale word, from _AmbFsvSpd.
  ''' </summary>
  Private _AmbSpd As Item.FsvRequiredSpeedItem
  Private _AmbVolt As Item.FsvRequired16Item
  Private _AmbRsrvd() As Item.FsvRequired16Item

  ' Mtr
  Private _MtrSt() As Item.Int16Item
  Private _MtrSpd As Item.SpeedItem
  Private _MtrLinkCrnt As Item.Int16Item
  Private _MtrLinkVolt As Item.Int16Item
  Private _MtrLinkPwr As Item.Int16Item
  Private _MtrPhCrnt() As Item.Int16Item
  Private _MtrMtrTemp As Item.Int16Item
  Private _MtrCtrlTemp As Item.Int16Item
  Private _MtrBaseTemp As Item.Int16Item
  Private _MtrPumpIdRes As Item.Int16Item
  ''' <summary>
  ''' Keeps every reserved Mtr word as received. The fields under the next heading are copies
  ''' decoded from its leading elements.
  ''' </summary>
  Private _MtrRsrvd() As Item.Int16Item

  ' Spv (part of MtrRsrvd)
  Private _MtrDcInVolt As Item.Int16Item
  Private _MtrRotTemp() As Item.Int16Item
  Private _MtrTmsTemp() As Item.Int16Item
  Private _MtrMtrPwr As Item.Int16Item
  Private _MtrCmd() As Item.Int16Item

  ' Spv
  Private _SpvPumpCnt As Item.Min32Item
  ''' <summary>
  ''' The two Min32Item counters are the only fields read with Int32Item.Length instead of the
  ''' 16-bit width.
  ''' </summary>
  Private _SpvCtrlCnt As Item.Min32Item
  Private _SpvHwDswIn As Item.Int16Item
  Private _SpvLedOut As Item.Int16Item
  Private _SpvRemIn As Item.Int16Item
  Private _SpvRemOut As Item.Int16Item
  Private _SpvOptIn As Item.Int16Item
  Private _SpvOpPort As Item.Int16Item
  ''' <summary>
  ''' Both Spv speed items are built with factor 10 and Divide in Clear, the same configuration as
  ''' _MtrSpd.
  ''' </summary>
  Private _SpvCrntSpdSet As Item.SpeedItem
  Private _SpvCrntSpd As Item.SpeedItem
  Private _SpvActSetting As Item.Int16Item
  Private _SpvActFunc As Item.Int16Item
  Private _SpvDmgTd As Item.Int16Item
  Private _SpvDmgAir As Item.Int16Item
  Private _SpvCommTout As Item.Int16Item
  ''' <summary>
  ''' Keeps the reserved Spv words as received. _MtrCmd and the three fields below are copied from
  ''' its elements 0-2, 3, 4 and 5.
  ''' </summary>
  Private _SpvRsrvd() As Item.Int16Item

  ' Spv (part of SpvRsrvd)
  Private _SpvRotTemp As Item.Int16Item
  Private _SpvTmsInDevSt As Item.Int16Item
  Private _SpvTmsOutDevSt As Item.Int16Item

  ''' <summary>
  ''' Values derived in SetReadReceived rather than parsed. There is one result per vibration
  ''' channel, computed from that channel's R and Q pair.
  ''' </summary>
  Private _AmbVib() As Double
  Private _AmbAngle() As Double
  ''' <summary>
  ''' Angle range flag passed to Conv.Calc.Angle. Clear resets it to False, so callers must set it
  ''' again after Initialize.
  ''' </summary>
  Private _IsAmbAngle360 As Boolean
  ''' <summary>
  ''' One element per hex character of the TMS in/out status words, with the last character at index
  ''' 0.
  ''' </summary>
  Private _TmsInDev() As Item.Int04Item
  Private _TmsOutDev() As Item.Int04Item

  Public Sub New()
    ' Registers command "10104" with no read or write parameters. Array.Resize on an unassigned
    ' array creates it, so the calls below allocate the arrays that Clear fills. Clear must come
    ' last because its loops run over these lengths.
    MyBase.InitializeCommand("10104")
    MyBase.InitializeReadParamNum(0)
    MyBase.InitializeWriteParamNum(0)

    ' Amb
    Array.Resize(_AmbSt, _NUM_AMB_ST)
    Array.Resize(_AmbPos, Item.Amb.Defined.NumAxis)
    Array.Resize(_AmbPeak, Item.Amb.Defined.NumAxis)
    Array.Resize(_AmbCrntP, Item.Amb.Defined.NumAxis)
    Array.Resize(_AmbCrntM, Item.Amb.Defined.NumAxis)
    Array.Resize(_AmbVibR, Item.Amb.Defined.NumVib)
    Array.Resize(_AmbVibQ, Item.Amb.Defined.NumVib)
    Array.Resize(_AmbVib, Item.Amb.Defined.NumVib)
    Array.Resize(_AmbAngle, Item.Amb.Defined.NumVib)
    Array.Resize(_AmbRsrvd, _NUM_AMB_RSRVD)

    ' Mtr
    Array.Resize(_MtrSt, _NUM_MTR_ST)
    Array.Resize(_MtrPhCrnt, Item.Motor.Defined.NumPhase)
    Array.Resize(_MtrRsrvd, _NUM_MTR_RSRVD)

    ' Spv (part of MtrRsrvd)
    Array.Resize(_MtrRotTemp, _NUM_MTR_ROT)
    Array.Resize(_MtrTmsTemp, _NUM_MTR_TMS)
    Array.Resize(_MtrCmd, _NUM_MTR_CMD)

    ' Spv
    Array.Resize(_SpvRsrvd, _NUM_SPV_RSRVD)

    ' Spv (part of SpvRsrvd)
    Array.Resize(_TmsInDev, _NUM_MTR_TMS)
    Array.Resize(_TmsOutDev, _NUM_MTR_TMS)

    ' 初期化
    Me.Clear()
  End Sub

  Public Shared ReadOnly Property ReadLength() As Integer
    Get
      ' Shared, so the expected payload length is available without an instance.
      Return _LEN_READ
    End Get
  End Property

  ' Amb
  Public ReadOnly Property AmbScalePositionRadial() As Item.Int16Item
    Get
      ' Properties return the stored item objects themselves. A caller holding one sees later
      ' parses through it, until Clear replaces that object.
      Return _AmbFsvPosRa
    End Get
  End Property
  Public ReadOnly Property AmbScalePositionAxial() As Item.Int16Item
    Get
      Return _AmbFsvPosAx
    End Get
  End Property
  Public ReadOnly Property AmbScaleCurrent() As Item.Int16Item
    Get
      Return _AmbFsvCrnt
    End Get
  End Property
  Public ReadOnly Property AmbScaleSpeed() As Item.Int16Item
    Get
      Return _AmbFsvSpd
    End Get
  End Property
  Public ReadOnly Property AmbScaleSamplePeriod() As Item.Int16Item
    Get
      Return _AmbFsvPeriod
    End Get
  End Property
  Public ReadOnly Property AmbScaleVoltage() As Item.Int16Item
    Get
      Return _AmbFsvVolt
    End Get
  End Property
  Public ReadOnly Property AmbScaleAngle() As Item.Int16Item
    Get
      Return _AmbFsvAngle
    End Get
  End Property
  Public ReadOnly Property AmbStatus() As Item.Int16Item()
    Get
      Return _AmbSt
    End Get
  End Property
  Public ReadOnly Property AmbPos() As Item.FsvRequired16Item()
    Get
      Return _AmbPos
    End Get
  End Property
  Public ReadOnly Property AmbPeak() As Item.FsvRequired16Item()
    Get
      Return _AmbPeak
    End Get
  End Property
  Public ReadOnly Property AmbVibR() As Item.FsvRequired16Item()
    Get
      Return _AmbVibR
    End Get
  End Property
  Public ReadOnly Property AmbVibQ() As Item.FsvRequired16Item()
    Get
      Return _AmbVibQ
    End Get
  End Property
  Public ReadOnly Property AmbCurrentPlus() As Item.FsvRequired16Item()
    Get
      Return _AmbCrntP
    End Get
  End Property
  Public ReadOnly Property AmbCurrentMinus() As Item.FsvRequired16Item()
    Get
      Return _AmbCrntM
    End Get
  End Property
  Public ReadOnly Property AmbSpeed() As Item.FsvRequiredSpeedItem
    Get
      Return _AmbSpd
    End Get
  End Property
  Public ReadOnly Property AmbVoltage() As Item.FsvRequired16Item
    Get
      Return _AmbVolt
    End Get
  End Property
  Public ReadOnly Property AmbReserved() As Item.Int16Item()
    Get
      Return _AmbRsrvd
    End Get
  End Property

  ''' <summary>
  ''' The returned arrays are the live buffers whose elements are reassigned on each accepted reply,
  ''' so a kept reference shows the next frame's values.
  ''' </summary>
  Public ReadOnly Property AmbVibration() As Double()
    Get
      Return _AmbVib
    End Get
  End Property
  Public ReadOnly Property AmbAngle() As Double()
    Get
      Return _AmbAngle
    End Get
  End Property
  ''' <summary>
  ''' Changing this does not recompute _AmbAngle. It only affects replies parsed afterwards.
  ''' </summary>
  Public Property IsAmbAngle360() As Boolean
    Get
      Return _IsAmbAngle360
    End Get
    Set(ByVal value As Boolean)
      _IsAmbAngle360 = value
    End Set
  End Property
  Public ReadOnly Property AmbCurrentSum() As Double
    Get
      ' Adds the raw Signed values of every plus and minus current item across all axes, then
      ' multiplies by the current scale word's Signed value and divides by 32767 * 1000. For
      ' example, if the raw values total 16384 and the scale word's Signed is 2000, the result is
      ' 16384 * 2000 / 32767000, about 1.0. The items' own factor of 1000 plays no part, because
      ' only Signed is used.
      Dim sum As Double = 0

      ' Loops over NumAxis rather than the array lengths. The two agree because the constructor
      ' sizes both arrays with NumAxis.
      For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
        sum += Convert.ToDouble(_AmbCrntP(i).Signed)
        sum += Convert.ToDouble(_AmbCrntM(i).Signed)
      Next

      ' CShort(32767) is converted back to Double, so the divisor is the Double 32767000 and the
      ' arithmetic cannot overflow an integer type.
      Return sum * Convert.ToDouble(_AmbFsvCrnt.Signed) _
        / (Convert.ToDouble(CShort(32767)) * 1000)
    End Get
  End Property

  ' Mtr
  Public ReadOnly Property MtrStatus() As Item.Int16Item()
    Get
      Return _MtrSt
    End Get
  End Property
  Public ReadOnly Property MtrSpeed() As Item.SpeedItem
    Get
      Return _MtrSpd
    End Get
  End Property
  Public ReadOnly Property MtrLinkCurrent() As Item.Int16Item
    Get
      Return _MtrLinkCrnt
    End Get
  End Property
  Public ReadOnly Property MtrLinkVoltage() As Item.Int16Item
    Get
      Return _MtrLinkVolt
    End Get
  End Property
  Public ReadOnly Property MtrLinkPower() As Item.Int16Item
    Get
      Return _MtrLinkPwr
    End Get
  End Property
  Public ReadOnly Property MtrPhaseCurrent() As Item.Int16Item()
    Get
      Return _MtrPhCrnt
    End Get
  End Property
  Public ReadOnly Property MtrMotorTemp() As Item.Int16Item
    Get
      Return _MtrMtrTemp
    End Get
  End Property
  Public ReadOnly Property MtrCtrlTemp() As Item.Int16Item
    Get
      Return _MtrCtrlTemp
    End Get
  End Property
  Public ReadOnly Property MtrBaseTemp() As Item.Int16Item
    Get
      Return _MtrBaseTemp
    End Get
  End Property
  Public ReadOnly Property MtrPumpIdResistor() As Item.Int16Item
    Get
      Return _MtrPumpIdRes
    End Get
  End Property
  Public ReadOnly Property MtrReserved() As Item.Int16Item()
    Get
      Return _MtrRsrvd
    End Get
  End Property

  ' Spv (part of MtrRsrvd)
  Public ReadOnly Property MtrDcInputVoltage() As Item.Int16Item
    Get
      Return _MtrDcInVolt
    End Get
  End Property
  Public ReadOnly Property MtrRotorTempReception() As Item.Int16Item
    Get
      ' Element 0 of _MtrRotTemp, which SetReadReceived copies from _MtrRsrvd(1). MtrRotorTempBase
      ' returns element 1, copied from _MtrRsrvd(2).
      Return _MtrRotTemp(0)
    End Get
  End Property
  Public ReadOnly Property MtrRotorTempBase() As Item.Int16Item
    Get
      Return _MtrRotTemp(1)
    End Get
  End Property
  Public ReadOnly Property MtrTmsTemp() As Item.Int16Item()
    Get
      Return _MtrTmsTemp
    End Get
  End Property
  Public ReadOnly Property MtrMotorPower() As Item.Int16Item
    Get
      Return _MtrMtrPwr
    End Get
  End Property
  Public ReadOnly Property MtrCommand() As Item.Int16Item()
    Get
      Return _MtrCmd
    End Get
  End Property

  ' Spv
  Public ReadOnly Property SpvPumpRunning() As Item.Min32Item
    Get
      Return _SpvPumpCnt
    End Get
  End Property
  Public ReadOnly Property SpvCtrlRunning() As Item.Min32Item
    Get
      Return _SpvCtrlCnt
    End Get
  End Property
  Public ReadOnly Property SpvHwDswInput() As Item.Int16Item
    Get
      Return _SpvHwDswIn
    End Get
  End Property
  Public ReadOnly Property SpvLedOutput() As Item.Int16Item
    Get
      Return _SpvLedOut
    End Get
  End Property
  Public ReadOnly Property SpvRemoteInput() As Item.Int16Item
    Get
      Return _SpvRemIn
    End Get
  End Property
  Public ReadOnly Property SpvRemoteOutput() As Item.Int16Item
    Get
      Return _SpvRemOut
    End Get
  End Property
  Public ReadOnly Property SpvOptionInput() As Item.Int16Item
    Get
      Return _SpvOptIn
    End Get
  End Property
  Public ReadOnly Property SpvOperationPort() As Item.Int16Item
    Get
      Return _SpvOpPort
    End Get
  End Property
  Public ReadOnly Property SpvCurrentSpeedSetting() As Item.SpeedItem
    Get
      Return _SpvCrntSpdSet
    End Get
  End Property
  Public ReadOnly Property SpvCurrentSpeed() As Item.SpeedItem
    Get
      Return _SpvCrntSpd
    End Get
  End Property
  Public ReadOnly Property SpvActivatedSetting() As Item.Int16Item
    Get
      Return _SpvActSetting
    End Get
  End Property
  Public ReadOnly Property SpvActivatedFunction() As Item.Int16Item
    Get
      Return _SpvActFunc
    End Get
  End Property
  Public ReadOnly Property SpvDamageTd() As Item.Int16Item
    Get
      Return _SpvDmgTd
    End Get
  End Property
  Public ReadOnly Property SpvDamageAir() As Item.Int16Item
    Get
      Return _SpvDmgAir
    End Get
  End Property
  Public ReadOnly Property SpvSerialCommTimeout() As Item.Int16Item
    Get
      Return _SpvCommTout
    End Get
  End Property
  Public ReadOnly Property SpvReserved() As Item.Int16Item()
    Get
      Return _SpvRsrvd
    End Get
  End Property

  ' Spv (part of SpvRsrvd)
  Public ReadOnly Property SpvRotorTempCalc() As Item.Int16Item
    Get
      Return _SpvRotTemp
    End Get
  End Property
  Public ReadOnly Property SpvTmsInDevStatus() As Item.Int16Item
    Get
      Return _SpvTmsInDevSt
    End Get
  End Property
  Public ReadOnly Property SpvTmsOutDevStatus() As Item.Int16Item
    Get
      Return _SpvTmsOutDevSt
    End Get
  End Property
  Public ReadOnly Property TmsInDev() As Item.Int04Item()
    Get
      Return _TmsInDev
    End Get
  End Property
  Public ReadOnly Property TmsOutDev() As Item.Int04Item()
    Get
      Return _TmsOutDev
    End Get
  End Property

  ' Bit
  Public ReadOnly Property IsSecondSpeedEnabled() As Boolean
    Get
      Dim bit As Integer = &H0
      ' Each flag shifts the stored word right by its bit number and tests the lowest bit. For
      ' example, with _SpvActSetting.Int32 = &HA (binary 1010), IsOperatablePort (bit 1) and
      ' IsRotorTempVisible (bit 3) are True, while IsSecondSpeedEnabled and IsTmsEnabled are
      ' False.
      Return ((Me._SpvActSetting.Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsOperatablePort() As Boolean
    Get
      Dim bit As Integer = &H1
      Return ((Me._SpvActSetting.Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsTmsEnabled() As Boolean
    Get
      Dim bit As Integer = &H2
      Return ((Me._SpvActSetting.Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsRotorTempVisible() As Boolean
    Get
      Dim bit As Integer = &H3
      Return ((Me._SpvActSetting.Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsBreakingResistorActivated() As Boolean
    Get
      Dim bit As Integer = &H6
      ' Reads bit 6 of the third motor status word. For example, _MtrSt(2).Int32 = &H0040 gives
      ' True, and &H0030 gives False.
      Return ((Me._MtrSt(2).Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsSecondSpeedSelected() As Boolean
    Get
      Dim bit As Integer = &H0
      ' This flag and the four after it read _SpvActFunc instead of _SpvActSetting, at bits 0 to
      ' 4.
      Return ((Me._SpvActFunc.Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsCommTimeoutWorking() As Boolean
    Get
      Dim bit As Integer = &H1
      Return ((Me._SpvActFunc.Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsServiceModeWorking() As Boolean
    Get
      Dim bit As Integer = &H2
      Return ((Me._SpvActFunc.Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsScopeCollecting() As Boolean
    Get
      Dim bit As Integer = &H3
      Return ((Me._SpvActFunc.Int32 >> bit) And &H1) = &H1
    End Get
  End Property
  Public ReadOnly Property IsEepromWriteDisabled() As Boolean
    Get
      Dim bit As Integer = &H4
      Return ((Me._SpvActFunc.Int32 >> bit) And &H1) = &H1
    End Get
  End Property

  ''' <summary>
  ''' Resets the base frame first and then rebuilds every item. This also resets IsAmbAngle360 to
  ''' False and zeroes the derived arrays.
  ''' </summary>
  Public Overloads Sub Initialize()
    ' フレームの初期化
    MyBase.Initialize()
    ' 値の初期化
    Me.Clear()
  End Sub
  ''' <summary>
  ''' Creates new item objects for every scalar field and every array element, giving each a factor
  ''' and a CalcIndex mode. The arrays themselves are kept, so array references obtained earlier
  ''' stay valid. A scalar item reference fetched before Clear, however, still points at the old
  ''' object and no longer receives parsed values.
  ''' </summary>
  Private Sub Clear()
    ' Amb
    _AmbFsvPosRa = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _AmbFsvPosAx = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    ' The current scale and the plus/minus current items use factor 1000 with Divide.
    ' AmbCurrentSum bypasses this and works from Signed.
    _AmbFsvCrnt = New Item.Int16Item _
      ( _
      CDbl(1000), _
      Item.CalcIndex.Divide _
      )
    _AmbFsvSpd = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _AmbFsvPeriod = New Item.Int16Item _
      ( _
      CDbl(100), _
      Item.CalcIndex.Divide _
      )
    _AmbFsvVolt = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _AmbFsvAngle = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    For Index As Integer = 0 To _AmbSt.Length - 1
      _AmbSt(Index) = New Item.Int16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next
    For Index As Integer = 0 To _AmbPos.Length - 1
      _AmbPos(Index) = New Item.FsvRequired16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None, _
        0 _
        )
    Next
    For Index As Integer = 0 To _AmbPeak.Length - 1
      _AmbPeak(Index) = New Item.FsvRequired16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None, _
        0 _
        )
    Next
    For Index As Integer = 0 To _AmbVibR.Length - 1
      _AmbVibR(Index) = New Item.FsvRequired16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None, _
        0 _
        )
    Next
    For Index As Integer = 0 To _AmbVibQ.Length - 1
      _AmbVibQ(Index) = New Item.FsvRequired16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None, _
        0 _
        )
    Next
    For Index As Integer = 0 To _AmbCrntP.Length - 1
      _AmbCrntP(Index) = New Item.FsvRequired16Item _
        ( _
        CDbl(1000), _
        Item.CalcIndex.Divide, _
        0 _
        )
    Next
    For Index As Integer = 0 To _AmbCrntM.Length - 1
      _AmbCrntM(Index) = New Item.FsvRequired16Item _
        ( _
        CDbl(1000), _
        Item.CalcIndex.Divide, _
        0 _
        )
    Next
    _AmbSpd = New Item.FsvRequiredSpeedItem _
      ( _
      CDbl(1), _
      Item.CalcIndex.Divide, _
      0 _
      )
    _AmbVolt = New Item.FsvRequired16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None, _
      0 _
      )
    For Index As Integer = 0 To _AmbRsrvd.Length - 1
      _AmbRsrvd(Index) = New Item.FsvRequired16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None, _
        0 _
        )
    Next

    ' Mtr
    For Index As Integer = 0 To _MtrSt.Length - 1
      _MtrSt(Index) = New Item.Int16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next
    ' Motor speed, link current, link voltage and phase currents use factor 10 with Divide, unlike
    ' the factor-1 items around them.
    _MtrSpd = New Item.SpeedItem _
      ( _
      CDbl(10), _
      Item.CalcIndex.Divide _
      )
    _MtrLinkCrnt = New Item.Int16Item _
      ( _
      CDbl(10), _
      Item.CalcIndex.Divide _
      )
    _MtrLinkVolt = New Item.Int16Item _
      ( _
      CDbl(10), _
      Item.CalcIndex.Divide _
      )
    _MtrLinkPwr = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    For Index As Integer = 0 To _MtrPhCrnt.Length - 1
      _MtrPhCrnt(Index) = New Item.Int16Item _
        ( _
        CDbl(10), _
        Item.CalcIndex.Divide _
        )
    Next
    _MtrMtrTemp = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _MtrCtrlTemp = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _MtrBaseTemp = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _MtrPumpIdRes = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    For Index As Integer = 0 To _MtrRsrvd.Length - 1
      _MtrRsrvd(Index) = New Item.Int16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next

    ' Spv (part of MtrRsrvd)
    _MtrDcInVolt = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    For Index As Integer = 0 To _MtrRotTemp.Length - 1
      _MtrRotTemp(Index) = New Item.Int16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next
    For Index As Integer = 0 To _MtrTmsTemp.Length - 1
      _MtrTmsTemp(Index) = New Item.Int16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next
    _MtrMtrPwr = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    For Index As Integer = 0 To _MtrCmd.Length - 1
      _MtrCmd(Index) = New Item.Int16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next

    ' Spv
    _SpvPumpCnt = New Item.Min32Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvCtrlCnt = New Item.Min32Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvHwDswIn = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvLedOut = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvRemIn = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvRemOut = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvOptIn = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvOpPort = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvCrntSpdSet = New Item.SpeedItem _
      ( _
      CDbl(10), _
      Item.CalcIndex.Divide _
      )
    _SpvCrntSpd = New Item.SpeedItem _
      ( _
      CDbl(10), _
      Item.CalcIndex.Divide _
      )
    _SpvActSetting = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvActFunc = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvDmgTd = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvDmgAir = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvCommTout = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    For Index As Integer = 0 To _SpvRsrvd.Length - 1
      _SpvRsrvd(Index) = New Item.Int16Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next

    ' Spv (part of SpvRsrvd)
    _SpvRotTemp = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvTmsInDevSt = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    _SpvTmsOutDevSt = New Item.Int16Item _
      ( _
      CDbl(1), _
      Item.CalcIndex.None _
      )
    For Index As Integer = 0 To _TmsInDev.Length - 1
      _TmsInDev(Index) = New Item.Int04Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next
    For Index As Integer = 0 To _TmsOutDev.Length - 1
      _TmsOutDev(Index) = New Item.Int04Item _
        ( _
        CDbl(1), _
        Item.CalcIndex.None _
        )
    Next

    ' The derived arrays and the nibble items are zeroed explicitly, so properties read before any
    ' reply return zero.
    For Index As Integer = 0 To _AmbVib.Length - 1
      _AmbVib(Index) = 0R
    Next
    For Index As Integer = 0 To _AmbAngle.Length - 1
      _AmbAngle(Index) = 0R
    Next
    _IsAmbAngle360 = False
    For Index As Integer = 0 To _TmsInDev.Length - 1
      _TmsInDev(Index).Set(0)
    Next
    For Index As Integer = 0 To _TmsOutDev.Length - 1
      _TmsOutDev(Index).Set(0)
    Next
  End Sub
  ''' <summary>
  ''' Returns True only when a reply passes every check and has been fully decoded. On every False
  ''' path, previously parsed values are left as they were. When IsSetCommReceived is True, the raw
  ''' reply is stored before validation, so even a rejected reply is recorded.
  ''' </summary>
  Public Overrides Function SetReadReceived( _
    ByVal Value As String _
    , Optional ByVal IsSetCommReceived As Boolean = False _
    ) As Boolean
    '==============================
    ' レシーブ情報を保存 
    '==============================
    If IsSetCommReceived Then
      _CommRecv(0) = Value
    End If

    '==============================
    ' 入出力パラメータの設定 
    '==============================
    ' パラメータ数0のため未実行 

    '==============================
    ' レシーブ情報の入力処理 
    '==============================
    If String.IsNullOrEmpty(Value) Then
      ' データがない場合
      Return False
    ElseIf Value.StartsWith(CType(Base.CharCode.Nak, String)) Then
      ' 受信データの頭がNakの場合
      _IsNakRes = True
      ' The NAK test runs before the length test, so even a short NAK reply sets _IsNakRes.
      ' Nothing here clears that flag.
      Return False
    End If

    ' The reply is expected to echo the command at its start, so the payload begins at the
    ' command's length, and parsing starts at that offset.
    Dim no_pos As Integer = Me.WriteCommand.Length

    ' 受信データがコマンド名以下の場合
    If Value.Length < no_pos + _LEN_READ Then
      ' The test uses <, so a longer reply is accepted and any characters beyond the last field
      ' are ignored.
      Return False
    End If
    ' 受信データの頭がコマンド名でない場合
    If Not Value.StartsWith(Me.StartWithReadCheck) Then
      ' Both the length check and the prefix check must pass before any item is overwritten.
      Return False
    End If

    ' コマンドから後ろの受信データを退避
    _CommData(0) = Value.Substring(no_pos)

    ' データの抽出 
    ' Amb
    _AmbFsvPosRa.Set(Value.Substring(no_pos, Item.Int16Item.Length), True)
    ' Every field is read the same way: take a fixed-width slice at no_pos, Set the item with
    ' True, then advance no_pos by that width. The order of these calls is therefore the wire
    ' layout, and reordering them misreads every later field.
    no_pos += Item.Int16Item.Length
    _AmbFsvPosAx.Set(Value.Substring(no_pos, Item.Int16Item.Length), True)
    no_pos += Item.Int16Item.Length
    _AmbFsvCrnt.Set(Value.Substring(no_pos, Item.Int16Item.Length), True)
    no_pos += Item.Int16Item.Length
    _AmbFsvSpd.Set(Value.Substring(no_pos, Item.Int16Item.Length), True)
    no_pos += Item.Int16Item.Length
    _AmbFsvPeriod.Set(Value.Substring(no_pos, Item.Int16Item.Length), True)
    no_pos += Item.Int16Item.Length
    _AmbFsvVolt.Set(Value.Substring(no_pos, Item.Int16Item.Length), True)
    no_pos += Item.Int16Item.Length
    _AmbFsvAngle.Set(Value.Substring(no_pos, Item.Int16Item.Length), True)
    no_pos += Item.Int16Item.Length
    ' Scale words are copied into the per-axis items before those items are Set, so each Set call
    ' runs with this frame's Fsv rather than the previous one. These loops stop one short of the
    ' end, so every element except the last takes the radial scale.
    For i As Integer = 0 To Item.Amb.Defined.NumAxis - 2
      _AmbPos(i).Fsv = _AmbFsvPosRa.Signed
      _AmbPeak(i).Fsv = _AmbFsvPosRa.Signed
    Next
    For i As Integer = 0 To Item.Amb.Defined.NumVib - 2
      _AmbVibR(i).Fsv = _AmbFsvPosRa.Signed
      _AmbVibQ(i).Fsv = _AmbFsvPosRa.Signed
    Next
    ' Indexes 4 and 2 are the last elements only when NumAxis is 5 and NumVib is 3. If those
    ' counts change, these fixed indexes no longer line up with the loops above.
    _AmbPos(4).Fsv = _AmbFsvPosAx.Signed
    _AmbPeak(4).Fsv = _AmbFsvPosAx.Signed
    _AmbVibR(2).Fsv = _AmbFsvPosAx.Signed
    _AmbVibQ(2).Fsv = _AmbFsvPosAx.Signed
    ' All plus and minus current items share the single current scale, with no radial/axial split.
    For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
      _AmbCrntP(i).Fsv = _AmbFsvCrnt.Signed
      _AmbCrntM(i).Fsv = _AmbFsvCrnt.Signed
    Next
    _AmbSpd.Fsv = _AmbFsvSpd.Signed
    _AmbVolt.Fsv = _AmbFsvVolt.Signed
    For i As Integer = 0 To _AmbSt.Length - 1
      _AmbSt(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True _
        )
      no_pos += Item.Int16Item.Length
    Next
    For i As Integer = 0 To _AmbPos.Length - 1
      _AmbPos(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True, _
        0 _
        )
      no_pos += Item.Int16Item.Length
    Next
    For i As Integer = 0 To _AmbPeak.Length - 1
      _AmbPeak(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True, _
        0 _
        )
      no_pos += Item.Int16Item.Length
    Next
    ' R and Q are interleaved per vibration channel in the reply, R first, unlike the separate Pos
    ' and Peak blocks above.
    For i As Integer = 0 To Item.Amb.Defined.NumVib - 1
      _AmbVibR(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True, _
        0 _
        )
      no_pos += Item.Int16Item.Length
      _AmbVibQ(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True, _
        0 _
        )
      no_pos += Item.Int16Item.Length
    Next
    ' Plus and minus currents are likewise interleaved per axis, plus first.
    For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
      _AmbCrntP(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True, _
        0 _
        )
      no_pos += Item.Int16Item.Length
      _AmbCrntM(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True, _
        0 _
        )
      no_pos += Item.Int16Item.Length
    Next
    ' Read with the 16-bit width even though it is a speed item.
    _AmbSpd.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True, _
      0 _
      )
    no_pos += Item.Int16Item.Length
    _AmbVolt.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True, _
      0 _
      )
    no_pos += Item.Int16Item.Length
    For i As Integer = 0 To _AmbRsrvd.Length - 1
      _AmbRsrvd(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True, _
        0 _
        )
      no_pos += Item.Int16Item.Length
    Next

    ' Amb Vibration, Angle(From Vib/Ang)
    _AmbVib(0) _
      = Conv.Calc.Vibration(_AmbVibR(0).Hex, _AmbVibQ(0).Hex, _AmbFsvPosRa.Signed, True)
    ' Vibration uses the Hex text of each R and Q pair and the scale word for that channel: radial
    ' for channels 0 and 1 and axial for channel 2, mirroring the Fsv assignment above.
    _AmbVib(1) _
      = Conv.Calc.Vibration(_AmbVibR(1).Hex, _AmbVibQ(1).Hex, _AmbFsvPosRa.Signed, True)
    _AmbVib(2) _
      = Conv.Calc.Vibration(_AmbVibR(2).Hex, _AmbVibQ(2).Hex, _AmbFsvPosAx.Signed, True)
    ' Angles use the Signed values of the same R and Q items together with the current
    ' _IsAmbAngle360.
    _AmbAngle(0) = Conv.Calc.Angle(_AmbVibR(0).Signed, _AmbVibQ(0).Signed, _IsAmbAngle360)
    _AmbAngle(1) = Conv.Calc.Angle(_AmbVibR(1).Signed, _AmbVibQ(1).Signed, _IsAmbAngle360)
    _AmbAngle(2) = Conv.Calc.Angle(_AmbVibR(2).Signed, _AmbVibQ(2).Signed, _IsAmbAngle360)

    ' Mtr
    For i As Integer = 0 To _MtrSt.Length - 1
      ' Mtr items take no scale word, so their Set calls pass only the slice and True.
      _MtrSt(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True _
        )
      no_pos += Item.Int16Item.Length
    Next
    _MtrSpd.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _MtrLinkCrnt.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _MtrLinkVolt.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _MtrLinkPwr.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    For i As Integer = 0 To _MtrPhCrnt.Length - 1
      _MtrPhCrnt(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True _
        )
      no_pos += Item.Int16Item.Length
    Next
    _MtrMtrTemp.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _MtrCtrlTemp.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _MtrBaseTemp.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _MtrPumpIdRes.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    For i As Integer = 0 To _MtrRsrvd.Length - 1
      _MtrRsrvd(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True _
        )
      no_pos += Item.Int16Item.Length
    Next

    ' Spv
    _SpvPumpCnt.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int32Item.Length _
      ), _
      True _
      )
    ' The cursor advances by the wider 32-bit width for both running counters.
    no_pos += Item.Int32Item.Length
    _SpvCtrlCnt.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int32Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int32Item.Length
    _SpvHwDswIn.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvLedOut.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvRemIn.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvRemOut.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvOptIn.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    With _SpvOpPort
      .Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True _
        )
      ' Also stores ConvertedText, decoded from the Hex just set by the OpPort decoder. It sits
      ' inside the With so it sees this reply's value.
      .ConvertedText = Selronex.Stp.Defined.OpPort.Decode(.Hex)
    End With
    no_pos += Item.Int16Item.Length
    _SpvCrntSpdSet.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvCrntSpd.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvActSetting.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvActFunc.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvDmgTd.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvDmgAir.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    _SpvCommTout.Set _
      ( _
      Value.Substring _
      ( _
      no_pos, _
      Item.Int16Item.Length _
      ), _
      True _
      )
    no_pos += Item.Int16Item.Length
    For i As Integer = 0 To _SpvRsrvd.Length - 1
      _SpvRsrvd(i).Set _
        ( _
        Value.Substring _
        ( _
        no_pos, _
        Item.Int16Item.Length _
        ), _
        True _
        )
      no_pos += Item.Int16Item.Length
    Next

    ' The cursor is reused as an index into _MtrRsrvd. Element 0 goes to _MtrDcInVolt, elements
    ' 1-2 to _MtrRotTemp, 3-6 to _MtrTmsTemp and 7 to _MtrMtrPwr, each re-parsed from the stored
    ' Hex. Elements from 8 onward exist only in _MtrRsrvd.
    no_pos = 0
    ' No.89TMSコマンドの設定
    _MtrDcInVolt.Set(_MtrRsrvd(no_pos).Hex, True)
    no_pos += 1
    For i As Integer = 0 To _MtrRotTemp.Length - 1
      ' i + no_pos offsets past the words already consumed. With no_pos = 1, the two rotor values
      ' come from elements 1 and 2.
      _MtrRotTemp(i).Set(_MtrRsrvd(i + no_pos).Hex, True)
    Next
    no_pos += _MtrRotTemp.Length
    For i As Integer = 0 To _MtrTmsTemp.Length - 1
      _MtrTmsTemp(i).Set(_MtrRsrvd(i + no_pos).Hex, True)
    Next
    no_pos += _MtrTmsTemp.Length
    _MtrMtrPwr.Set(_MtrRsrvd(no_pos).Hex, True)
    no_pos += 1

    ' Mtrコマンドデータ 
    no_pos = 0
    ' The cursor is reused the same way for _SpvRsrvd. Elements 0-2 become _MtrCmd, then elements
    ' 3, 4 and 5 become the rotor temperature and the two TMS status words.
    For i As Integer = 0 To _MtrCmd.Length - 1
      _MtrCmd(i).Set(_SpvRsrvd(i + no_pos).Hex, True)
    Next
    no_pos += _MtrCmd.Length

    _SpvRotTemp.Set(_SpvRsrvd(no_pos).Hex, True)
    no_pos += 1
    With _SpvTmsInDevSt
      .Set(_SpvRsrvd(no_pos).Hex, True)
      ' Each hex character of the status word becomes one nibble item, in reverse order, so the
      ' last character goes to index 0. For Hex "1234", _TmsInDev(0) through _TmsInDev(3) receive
      ' "4", "3", "2" and "1". This requires Hex to have at least four characters.
      _TmsInDev(0).Set(.Hex.Substring(3, 1), True)
      _TmsInDev(1).Set(.Hex.Substring(2, 1), True)
      _TmsInDev(2).Set(.Hex.Substring(1, 1), True)
      _TmsInDev(3).Set(.Hex.Substring(0, 1), True)
    End With
    no_pos += 1
    With _SpvTmsOutDevSt
      .Set(_SpvRsrvd(no_pos).Hex, True)
      ' The same reversed split of characters 3 down to 0 fills _TmsOutDev from the outgoing
      ' status word.
      _TmsOutDev(0).Set(.Hex.Substring(3, 1), True)
      _TmsOutDev(1).Set(.Hex.Substring(2, 1), True)
      _TmsOutDev(2).Set(.Hex.Substring(1, 1), True)
      _TmsOutDev(3).Set(.Hex.Substring(0, 1), True)
    End With
    no_pos += 1

    ' 成功したことを返す
    Return True
  End Function

End Class
End Namespace

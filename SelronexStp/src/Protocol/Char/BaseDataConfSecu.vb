' Holds one configuration and counter record as a set of typed items. It fills them by parsing a
' read response and can render them back as one string. The constructor sizes the item arrays and
' then calls Clear, which creates every item; Initialize repeats Clear after the base frame
' resets. SetReadReceived checks the response and skips the echoed command prefix. It then moves a
' running index through fixed-width slices, assigning one slice to each item in frame order.
' CombinedData appends the items in that same order, so the two member sequences have to be
' changed together.
Imports System.Math
Imports System.Text

Imports Selronex.Stp.Item
Imports Selronex.Stp.Conv


Namespace Protocol.Char

  ''' <summary>
  ''' Uses Frame members such as WriteCommand, StartWithReadCheck, _CommRecv, _CommData and
  ''' _IsNakRes for the response prefix, for storing the raw and payload text and for flagging a NAK
  ''' reply.
  ''' </summary>
  Public Class BaseDataConfSecu
    Inherits Selronex.Stp.Protocol.Base.Frame

    ''' <summary>
    ''' Minimum payload length after the command prefix. SetReadReceived consumes 58
    ''' Int16Item.Length slots, 4 Int32Item.Length slots, 2 × _LEN_SN characters and _NUM_REC
    ''' Int08Item.Length slots. The length check only keeps every Substring in range while 324
    ''' covers that total; for instance, slots of 4, 8 and 2 characters give 232 + 32 + 40 + 20 =
    ''' 324.
    ''' </summary>
    Private Const _LEN_READ As Integer = 324
    Private Const _LEN_WRITE As Integer = 324

    ''' <summary>
    ''' Width in characters of each serial number. The same constant sizes the AsciiItem, cuts the
    ''' slice and advances the index, so all three stay in step.
    ''' </summary>
    Private Const _LEN_SN As Integer = 20
    ''' <summary>
    ''' Fixes the length of _Hist. SetReadReceived and CombinedData walk all of these entries
    ''' whatever value _NumHist holds.
    ''' </summary>
    Private Const _NUM_REC As Integer = 10

#Region "Private Properties"

    Private _Dummy As Int16Item

    Private _PumpId As Int16Item

    Private _PumpIdVolt As Int16Item

    Private _RatingSpdMax As SpeedItem
    Private _RatingSpdMin As SpeedItem
    Private _ThrMtrOH As Int16Item
    Private _SpdSet As SpeedItem
    Private _MtrCrnt() As Int16Item
    ''' <summary>
    ''' The member count sizes _MtrCrnt, so adding a member grows the array. Acc sits early in the
    ''' frame, while Brk and Nor come near its end.
    ''' </summary>
    Private Enum MtrCrntItemIndex As Integer
      Acc
      Brk
      Nor
    End Enum
    Private _VoltSet As Int16Item
    Private _ThrOvs As SpeedItem

    Private _Sens() As Int16Item
    ''' <summary>
    ''' Sizes _Sens to three. PosRa and PosAx are the sensitivities SetReadReceived uses to build
    ''' the converted text of the _ThrDist items, although most code indexes _Sens with the literals
    ''' 0, 1 and 2.
    ''' </summary>
    Private Enum SensItemIndex As Integer
      PosRa
      PosAx
      Crnt
    End Enum
    ''' <summary>
    ''' Indexed 0 to 2, but the frame stores these thresholds in the order 2, 0, 1.
    ''' </summary>
    Private _ThrDist() As Int16Item

    Private _CrntOffsetRa As Int16Item
    Private _CrntOffsetAx As Int16Item

    Private _SpdAbs As SpeedItem
    Private _TmsSet As Int16Item
    Private _ThrUV As Int16Item
    Private _SpdMin As SpeedItem
    Private _ThrDmgWarn As Int16Item
    Private _ThrDmgFail As Int16Item
    Private _Opt() As EnableActive16Item
    ''' <summary>
    ''' Sizes _Opt to five. The code indexes it with literals 0 to 4 in this member order, so Vnt is
    ''' 0 and Spd is 4.
    ''' </summary>
    Private Enum OptItemIndex As Integer
      Vnt
      Tms
      Inh
      Amp
      Spd
    End Enum
    Private _OpPort As Int16Item
    ''' <summary>
    ''' Its baud rate, data bits, stop bits and parity are contiguous in the frame, but the driver
    ''' type and RS485Id sit in separate places further on.
    ''' </summary>
    Private _Com1 As N0.ComPortSettingItem
    Private _MrZ As Int16Item
    Private _AdjZ As Int16Item
    Private _GainZ As Int16Item
    Private _GainMinPos As Int16Item
    Private _GainMaxPos As Int16Item
    ''' <summary>
    ''' Serial numbers travel as plain characters, not as numeric slots.
    ''' </summary>
    Private _SnPump As AsciiItem
    Private _SnCtrl As AsciiItem
    ''' <summary>
    ''' Held in index order, but the frame stores them as 0, 2, 1, 3.
    ''' </summary>
    Private _GainRa() As QnFormat16Item
    Private _SpdLow As SpeedItem
    Private _DrvP As Int16Item
    Private _DrvI As Int16Item
    Private _OptDmg As DisableActive16Item
    Private _Rsrvd05 As Int16Item
    ''' <summary>
    ''' Takes an Int32-wide slot in the middle of the frame, between _Rsrvd05 and _NorRatio.
    ''' </summary>
    Private _Sum As Int32Item
    Private _NorRatio As Int16Item
    Private _SpdSet2nd As SpeedItem
    Private _CntDist As Int16Item
    Private _CntDmg As Int16Item
    Private _CntPf As Int16Item
    Private _CntStart As Int32Item
    ''' <summary>
    ''' These two counters are read from Int32Item.Length slots even though their type is Min32Item.
    ''' </summary>
    Private _CntPump As Min32Item
    Private _CntCtrl As Min32Item
    Private _NumHist As Int16Item
    Private _Hist() As Int08Item

#End Region

#Region "Constructor"

    Public Sub New()
      MyBase.InitializeReadParamNum(0)
      MyBase.InitializeWriteParamNum(0)

      ' Each array is sized from its enum's member count: three currents, five options and three
      ' sensitivities. This has to happen before Clear, which fills the elements by index.
      Array.Resize(Me._MtrCrnt, [Enum].GetValues(GetType(BaseDataConfSecu.MtrCrntItemIndex)).Length)
      Array.Resize(Me._Opt, [Enum].GetValues(GetType(BaseDataConfSecu.OptItemIndex)).Length)
      Array.Resize(Me._Sens, [Enum].GetValues(GetType(BaseDataConfSecu.SensItemIndex)).Length)
      ' Indices 0 to 2 are used, so NumVib must give at least three elements.
      Array.Resize(Me._ThrDist, Selronex.Stp.Item.Amb.Defined.NumVib)

      ' Array.Resize takes an element count, so this yields NumAxis - 1 elements. Indices 0 to 3
      ' are used throughout, so that count must be at least four.
      Array.Resize(Me._GainRa, Selronex.Stp.Item.Amb.Defined.NumAxis - 1)

      Array.Resize(Me._Hist, _NUM_REC)

      ' Creates every item only after all arrays have their final size.
      Clear()
    End Sub

#End Region


#Region "Protected Methods"

    ''' <summary>
    ''' Appends each item's Hex text in the order SetReadReceived reads the frame, including the 2,
    ''' 0, 1 threshold order and the 0, 2, 1, 3 gain order. Before any successful read, it renders
    ''' the items exactly as Clear created them.
    ''' </summary>
    Public ReadOnly Property CombinedData As String
      Get
        Dim Buffer As New StringBuilder

        Buffer.Append(Me._Dummy.Hex)

        Buffer.Append(Me._PumpId.Hex)

        Buffer.Append(Me._PumpIdVolt.Hex)

        Buffer.Append(Me._RatingSpdMax.Hex)

        Buffer.Append(Me._RatingSpdMin.Hex)
        Buffer.Append(Me._ThrMtrOH.Hex)
        Buffer.Append(Me._SpdSet.Hex)
        Buffer.Append(Me._MtrCrnt(MtrCrntItemIndex.Acc).Hex)
        Buffer.Append(Me._VoltSet.Hex)
        Buffer.Append(Me._ThrOvs.Hex)

        Buffer.Append(Me._Sens(0).Hex)
        Buffer.Append(Me._Sens(1).Hex)

        ' Mirrors the frame order of the thresholds, not their index order.
        Buffer.Append(Me._ThrDist(2).Hex)
        Buffer.Append(Me._ThrDist(0).Hex)
        Buffer.Append(Me._ThrDist(1).Hex)

        Buffer.Append(Me._Sens(2).Hex)
        Buffer.Append(Me._CrntOffsetRa.Hex)
        Buffer.Append(Me._CrntOffsetAx.Hex)

        Buffer.Append(Me._SpdAbs.Hex)
        Buffer.Append(Me._TmsSet.Hex)
        Buffer.Append(Me._ThrUV.Hex)
        Buffer.Append(Me._SpdMin.Hex)
        Buffer.Append(Me._ThrDmgWarn.Hex)
        Buffer.Append(Me._ThrDmgFail.Hex)

        Buffer.Append(Me._Opt(0).Hex)

        Buffer.Append(Me._OpPort.Hex)

        Buffer.Append(Me._Com1.BaudRate.Hex)
        Buffer.Append(Me._Com1.DataBits.Hex)
        Buffer.Append(Me._Com1.StopBits.Hex)
        Buffer.Append(Me._Com1.Parity.Hex)

        Buffer.Append(Me._MrZ.Hex)

        Buffer.Append(Me._AdjZ.Hex)
        Buffer.Append(Me._GainZ.Hex)
        Buffer.Append(Me._GainMinPos.Hex)
        Buffer.Append(Me._GainMaxPos.Hex)

        ' Serial numbers are appended as their character text rather than as Hex, matching how
        ' they are sliced on reading.
        Buffer.Append(Me._SnPump.Strings)
        Buffer.Append(Me._SnCtrl.Strings)

        Buffer.Append(Me._Com1.DriverType.Hex)
        Buffer.Append(Me._Opt(1).Hex)
        ' Mirrors the frame order 0, 2, 1, 3 used when reading.
        Buffer.Append(Me._GainRa(0).Hex)
        Buffer.Append(Me._GainRa(2).Hex)
        Buffer.Append(Me._GainRa(1).Hex)
        Buffer.Append(Me._GainRa(3).Hex)

        Buffer.Append(Me._Opt(2).Hex)

        Buffer.Append(Me._SpdLow.Hex)

        Buffer.Append(Me._Opt(3).Hex)

        Buffer.Append(Me._MtrCrnt(MtrCrntItemIndex.Brk).Hex)

        Buffer.Append(Me._DrvP.Hex)
        Buffer.Append(Me._DrvI.Hex)

        Buffer.Append(Me._OptDmg.Hex)
        Buffer.Append(Me._Rsrvd05.Hex)
        Buffer.Append(Me._Sum.Hex)

        Buffer.Append(Me._NorRatio.Hex)
        Buffer.Append(Me._MtrCrnt(MtrCrntItemIndex.Nor).Hex)

        Buffer.Append(Me._Com1.RS485Id.Hex)
        Buffer.Append(Me._SpdSet2nd.Hex)
        Buffer.Append(Me._Opt(4).Hex)

        Buffer.Append(Me._CntDist.Hex)
        Buffer.Append(Me._CntDmg.Hex)
        Buffer.Append(Me._CntPf.Hex)

        Buffer.Append(Me._CntStart.Hex)
        Buffer.Append(Me._CntPump.Hex)
        Buffer.Append(Me._CntCtrl.Hex)

        Buffer.Append(Me._NumHist.Hex)

        ' Emits every history entry up to _NUM_REC, regardless of _NumHist.
        For i As Integer = 0 To Me._Hist.Length - 1
          Buffer.Append(Me._Hist(i).Hex)
        Next

        Return Buffer.ToString
      End Get
    End Property

#End Region

#Region "Public Properties"

    Public ReadOnly Property Dummy As Int16Item
      Get
        Return Me._Dummy
      End Get
    End Property

    Public ReadOnly Property PumpID As Int16Item
      Get
        Return Me._PumpId
      End Get
    End Property

    Public ReadOnly Property PumpIdVoltage As Int16Item
      Get
        Return Me._PumpIdVolt
      End Get
    End Property

    Public ReadOnly Property RatingMaximumSpeed As SpeedItem
      Get
        Return Me._RatingSpdMax
      End Get
    End Property

    Public ReadOnly Property RatingMinimumSpeed As SpeedItem
      Get
        Return Me._RatingSpdMin
      End Get
    End Property

    Public ReadOnly Property MotorOverheatThreshold As Int16Item
      Get
        Return Me._ThrMtrOH
      End Get
    End Property

    Public ReadOnly Property SpeedSetPoint As SpeedItem
      Get
        Return Me._SpdSet
      End Get
    End Property

    Public ReadOnly Property AccelCurrent As Int16Item
      Get
        Return Me._MtrCrnt(MtrCrntItemIndex.Acc)
      End Get
    End Property

    Public ReadOnly Property VoltageSetPoint As Int16Item
      Get
        Return Me._VoltSet
      End Get
    End Property

    Public ReadOnly Property OverSpeedSetPoint As SpeedItem
      Get
        Return Me._ThrOvs
      End Get
    End Property

    ''' <summary>
    ''' This is _Sens(PosRa), the sensitivity SetReadReceived applies to thresholds 0 and 1.
    ''' </summary>
    Public ReadOnly Property RadialSensitivity As Int16Item
      Get
        Return Me._Sens(0)
      End Get
    End Property

    ''' <summary>
    ''' This is _Sens(PosAx), the sensitivity SetReadReceived applies to threshold 2.
    ''' </summary>
    Public ReadOnly Property AxialSensitivity As Int16Item
      Get
        Return Me._Sens(1)
      End Get
    End Property

    ''' <summary>
    ''' Returns the internal array itself, so a caller assigning an element replaces this frame's
    ''' item.
    ''' </summary>
    Public ReadOnly Property DistThreshold() As Int16Item()
      Get
        Return Me._ThrDist
      End Get
    End Property

    Public ReadOnly Property RadialCurrentOffset As Int16Item
      Get
        Return Me._CrntOffsetRa
      End Get
    End Property

    Public ReadOnly Property AxialCurrentOffset As Int16Item
      Get
        Return Me._CrntOffsetAx
      End Get
    End Property

    ''' <summary>
    ''' Built with factor 10 and CalcIndex.Divide, like the motor currents, unlike the other two
    ''' sensitivities.
    ''' </summary>
    Public ReadOnly Property CurrentSensitivity As Int16Item
      Get
        Return Me._Sens(2)
      End Get
    End Property

    Public ReadOnly Property AbsSetPoint As SpeedItem
      Get
        Return Me._SpdAbs
      End Get
    End Property

    Public ReadOnly Property TmsSetPoint As Int16Item
      Get
        Return Me._TmsSet
      End Get
    End Property

    Public ReadOnly Property UnderVoltagePoint As Int16Item
      Get
        Return Me._ThrUV
      End Get
    End Property

    Public ReadOnly Property SpeedMin As SpeedItem
      Get
        Return Me._SpdMin
      End Get
    End Property

    Public ReadOnly Property DamageWarningThreshold As Int16Item
      Get
        Return Me._ThrDmgWarn
      End Get
    End Property

    Public ReadOnly Property DamageLimitFailure As Int16Item
      Get
        Return Me._ThrDmgFail
      End Get
    End Property

    Public ReadOnly Property VentValveOption As EnableActive16Item
      Get
        Return Me._Opt(0)
      End Get
    End Property

    Public ReadOnly Property OperationPort As Int16Item
      Get
        Return Me._OpPort
      End Get
    End Property

    Public ReadOnly Property COM1 As N0.ComPortSettingItem
      Get
        Return Me._Com1
      End Get
    End Property

    Public ReadOnly Property MovableRange As Int16Item
      Get
        Return Me._MrZ
      End Get
    End Property

    Public ReadOnly Property AdjustZ As Int16Item
      Get
        Return Me._AdjZ
      End Get
    End Property

    Public ReadOnly Property GainZ As Int16Item
      Get
        Return Me._GainZ
      End Get
    End Property

    Public ReadOnly Property GainMinPosition As Int16Item
      Get
        Return Me._GainMinPos
      End Get
    End Property

    Public ReadOnly Property GainMaxPosition As Int16Item
      Get
        Return Me._GainMaxPos
      End Get
    End Property

    Public ReadOnly Property PumpSerialNumber As AsciiItem
      Get
        Return Me._SnPump
      End Get
    End Property

    Public ReadOnly Property CtrlSerialNumber As AsciiItem
      Get
        Return Me._SnCtrl
      End Get
    End Property

    Public ReadOnly Property TmsOption As EnableActive16Item
      Get
        Return Me._Opt(1)
      End Get
    End Property

    ''' <summary>
    ''' Returns the internal array itself; its elements are in index order, not frame order.
    ''' </summary>
    Public ReadOnly Property GainRa() As QnFormat16Item()
      Get
        Return Me._GainRa
      End Get
    End Property

    Public ReadOnly Property InhibitOption As EnableActive16Item
      Get
        Return Me._Opt(2)
      End Get
    End Property

    Public ReadOnly Property LowSpeed As SpeedItem
      Get
        Return Me._SpdLow
      End Get
    End Property

    Public ReadOnly Property TempAmpliOption As EnableActive16Item
      Get
        Return Me._Opt(3)
      End Get
    End Property

    Public ReadOnly Property BrakeCurrent As Int16Item
      Get
        Return Me._MtrCrnt(MtrCrntItemIndex.Brk)
      End Get
    End Property

    Public ReadOnly Property DriverPValue As Int16Item
      Get
        Return Me._DrvP
      End Get
    End Property

    Public ReadOnly Property DriverIValue As Int16Item
      Get
        Return Me._DrvI
      End Get
    End Property

    Public ReadOnly Property DamageFailureOption As DisableActive16Item
      Get
        Return Me._OptDmg
      End Get
    End Property

    Public ReadOnly Property Reserved5 As Int16Item
      Get
        Return Me._Rsrvd05
      End Get
    End Property

    Public ReadOnly Property CheckSum As Int32Item
      Get
        Return Me._Sum
      End Get
    End Property

    Public ReadOnly Property NormalSpeedRatio As Int16Item
      Get
        Return Me._NorRatio
      End Get
    End Property

    Public ReadOnly Property NormalCurrent As Int16Item
      Get
        Return Me._MtrCrnt(MtrCrntItemIndex.Nor)
      End Get
    End Property

    Public ReadOnly Property SecondSpeedSetPoint As SpeedItem
      Get
        Return Me._SpdSet2nd
      End Get
    End Property

    Public ReadOnly Property SecondSpeedOption As EnableActive16Item
      Get
        Return Me._Opt(4)
      End Get
    End Property

    Public ReadOnly Property DisturbanceCount As Int16Item
      Get
        Return Me._CntDist
      End Get
    End Property

    Public ReadOnly Property DamagePoint As Int16Item
      Get
        Return Me._CntDmg
      End Get
    End Property

    Public ReadOnly Property PowerFailCount As Int16Item
      Get
        Return Me._CntPf
      End Get
    End Property

    Public ReadOnly Property StartCount As Int32Item
      Get
        Return Me._CntStart
      End Get
    End Property

    Public ReadOnly Property PumpRunningCount As Min32Item
      Get
        Return Me._CntPump
      End Get
    End Property

    Public ReadOnly Property CtrlRunningCount As Min32Item
      Get
        Return Me._CntCtrl
      End Get
    End Property

    Public ReadOnly Property HistoryNum As Int16Item
      Get
        Return Me._NumHist
      End Get
    End Property

    ''' <summary>
    ''' Returns the internal array of all _NUM_REC entries; _NumHist is not used to trim it.
    ''' </summary>
    Public ReadOnly Property HistoryRecords() As Int08Item()
      Get
        Return Me._Hist
      End Get
    End Property

    ''' <summary>
    ''' Resets the base frame first, then recreates every item so values match a newly constructed
    ''' instance.
    ''' </summary>
    Public Overrides Sub Initialize()

      MyBase.Initialize()

      Me.Clear()
    End Sub

#Region "Private Methods"

    ''' <summary>
    ''' Replaces every item with a new instance. The arrays themselves are kept and only their
    ''' elements are reassigned.
    ''' </summary>
    Private Sub Clear()

      Me._Dummy = New Int16Item(1, CalcIndex.None)

      Me._PumpId = New Int16Item(1, CalcIndex.None)

      Me._PumpIdVolt = New Int16Item(1, CalcIndex.None)

      Me._RatingSpdMax = New SpeedItem(1, CalcIndex.None)
      Me._RatingSpdMin = New SpeedItem(1, CalcIndex.None)
      Me._ThrMtrOH = New Int16Item(1, CalcIndex.None)
      Me._SpdSet   = New SpeedItem(1, CalcIndex.None)
      For i As Integer = 0 To Me._MtrCrnt.Length - 1
        ' All three motor currents use factor 10 with CalcIndex.Divide instead of the 1 and None
        ' used by most fields.
        Me._MtrCrnt(i) = New Int16Item(10, CalcIndex.Divide)
      Next
      Me._VoltSet  = New Int16Item(1, CalcIndex.None)
      Me._ThrOvs   = New SpeedItem(1, CalcIndex.None)

      Me._Sens(0)  = New Int16Item(1, CalcIndex.None)
      Me._Sens(1)  = New Int16Item(1, CalcIndex.None)

      For i As Integer = 0 To Me._ThrDist.Length - 1
        Me._ThrDist(i) = New Int16Item(1, CalcIndex.None)
      Next

      Me._Sens(2)  = New Int16Item(10, CalcIndex.Divide)
      Me._CrntOffsetRa = New Int16Item(1, CalcIndex.None)
      Me._CrntOffsetAx = New Int16Item(1, CalcIndex.None)

      Me._SpdAbs   = New SpeedItem(1, CalcIndex.None)
      Me._TmsSet   = New Int16Item(1, CalcIndex.None)
      Me._ThrUV    = New Int16Item(1, CalcIndex.None)
      Me._SpdMin   = New SpeedItem(1, CalcIndex.None)
      Me._ThrDmgWarn = New Int16Item(1, CalcIndex.None)
      Me._ThrDmgFail = New Int16Item(1, CalcIndex.None)
      ' The option items take different constructor arguments per option. Keep each one's pair
      ' when editing, since the values are not interchangeable here.
      Me._Opt(0)   = New EnableActive16Item(1, 0)

      Me._OpPort   = New Int16Item(1, CalcIndex.None)
      Me._Com1 = New N0.ComPortSettingItem

      Me._MrZ   = New Int16Item(1, CalcIndex.None)

      Me._AdjZ    = New Int16Item(1, CalcIndex.None)
      Me._GainZ    = New Int16Item(1, CalcIndex.None)
      Me._GainMinPos = New Int16Item(1, CalcIndex.None)
      Me._GainMaxPos = New Int16Item(1, CalcIndex.None)
      ' Sized to _LEN_SN, with the space character code as the second argument.
      Me._SnPump  = New AsciiItem(_LEN_SN, Defined.CharCode.Space)
      Me._SnCtrl = New AsciiItem(_LEN_SN, Defined.CharCode.Space)

      Me._Opt(2)   = New EnableActive16Item(0, 255)
      Me._Opt(3)   = New EnableActive16Item(0, 255)
      Me._Opt(1)   = New EnableActive16Item(0, 255)
      For i As Integer = 0 To Me._GainRa.Length - 1
        ' Every gain element is created with QnFormatIndex.Q14 and 16.
        Me._GainRa(i) = New QnFormat16Item(QnFormatIndex.Q14, 16)
      Next

      Me._SpdLow  = New SpeedItem(1, CalcIndex.None)
      Me._DrvP = New Int16Item(1, CalcIndex.None)
      Me._DrvI = New Int16Item(1, CalcIndex.None)
      Me._OptDmg = New DisableActive16Item(0, 255)
      Me._Rsrvd05 = New Int16Item(1, CalcIndex.None)
      Me._Sum = New Int32Item(1, CalcIndex.None)

      Me._NorRatio  = New Int16Item(1, CalcIndex.None)
      Me._SpdSet2nd = New SpeedItem(1, CalcIndex.None)
      Me._Opt(4)    = New EnableActive16Item(21930, 0)

      Me._CntDist   = New Int16Item(1, CalcIndex.None)
      Me._CntDmg    = New Int16Item(1, CalcIndex.None)
      Me._CntPf     = New Int16Item(1, CalcIndex.None)

      Me._CntStart  = New Int32Item(1, CalcIndex.None)
      Me._CntPump   = New Min32Item(1, CalcIndex.None)
      Me._CntCtrl   = New Min32Item(1, CalcIndex.None)

      Me._NumHist = New Int16Item(1, CalcIndex.None)
      For i As Integer = 0 To Me._Hist.Length - 1
        Me._Hist(i) = New Int08Item(1, CalcIndex.None)
      Next

    End Sub

    ''' <summary>
    ''' Returns True only when a whole record has been parsed into the items. A null, empty, NAK,
    ''' too-short or wrongly prefixed response returns False.
    ''' </summary>
    Public Overrides Function SetReadReceived( _
        ByVal Value As String, _
        Optional ByVal IsSetCommReceived As Boolean = False _
        ) As Boolean

      ' The raw text is stored before any check, so empty and NAK replies are recorded too when
      ' requested.
      If IsSetCommReceived Then
        Me._CommRecv(0) = Value
      End If
    
      If String.IsNullOrEmpty(Value) Then
        Return False
      End If
      
      ' A reply that begins with the NAK code sets _IsNakRes and stops before any item is touched.
      If Value.StartsWith(Base.CharCode.Nak) Then
        Me._IsNakRes = True
        Return False
      End If

      ' The response echoes the write command, so parsing starts right after it. For example, a
      ' 6-character command with the 324-character payload needs at least 330 characters.
      Dim ix As Integer = Me.WriteCommand.Length

      If Value.Length < (ix + _LEN_READ) Then
        GoTo EndProcess
      End If

      ' Rejects a response whose prefix is not the expected read reply, leaving all items as they
      ' were.
      If Not Value.StartsWith(Me.StartWithReadCheck) Then
        GoTo EndProcess
      End If

      ' Everything after the prefix is kept, including any characters beyond the 324 that are
      ' parsed.
      Me._CommData(0) = Value.Substring(ix)

      ' From here on, every field takes the next slice at ix and then moves ix past it. Reordering
      ' or dropping one line shifts all later fields onto the wrong characters.
      Me._Dummy.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._PumpId.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._PumpIdVolt.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._RatingSpdMax.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._RatingSpdMin.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._ThrMtrOH.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._SpdSet.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._MtrCrnt(MtrCrntItemIndex.Acc).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._VoltSet.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._ThrOvs.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._Sens(0).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Sens(1).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      ' Threshold 2 is converted with the axial sensitivity and thresholds 0 and 1 with the radial
      ' one. Both sensitivities are parsed just above, so the conversion uses this frame's values.
      ' Truncate drops the fraction toward zero, so 12.9 becomes 12.
      With Me._ThrDist(2)
        .Set(Value.Substring(ix, Int16Item.Length), True)
        .ConvertedText = Truncate(Calc.MicronS2M( _
                                    .UInt08, Me._Sens(SensItemIndex.PosAx).Int32, True)).ToString

        ix += Int16Item.Length
      End With

      ' Uses _Sens(0), the radial sensitivity, for this threshold.
      With Me._ThrDist(0)
        .Set(Value.Substring(ix, Int16Item.Length), True)
        .ConvertedText = Truncate(Calc.MicronS2M( _
                                    .UInt08, Me._Sens(0).Int32, True)).ToString

        ix += Int16Item.Length
      End With

      With Me._ThrDist(1)
        .Set(Value.Substring(ix, Int16Item.Length), True)
        .ConvertedText = Truncate(Calc.MicronS2M( _
                                    .UInt08, Me._Sens(0).Int32, True)).ToString

        ix += Int16Item.Length
      End With

      Me._Sens(2).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._CrntOffsetRa.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._CrntOffsetAx.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length


      Me._SpdAbs.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._TmsSet.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._ThrUV.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._SpdMin.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._ThrDmgWarn.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._ThrDmgFail.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Opt(0).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._OpPort.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Com1.BaudRate.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Com1.DataBits.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Com1.StopBits.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Com1.Parity.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._MrZ.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._AdjZ.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._GainZ.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._GainMinPos.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._GainMaxPos.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      ' Serial numbers take _LEN_SN characters each, so ix advances by that width instead of a
      ' numeric slot width.
      Me._SnPump.Set(Value.Substring(ix, _LEN_SN))
      ix += _LEN_SN
      Me._SnCtrl.Set(Value.Substring(ix, _LEN_SN))
      ix += _LEN_SN
      Me._Com1.DriverType.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Opt(1).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      ' Gains arrive in the order 0, 2, 1, 3 and are stored by index.
      Me._GainRa(0).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._GainRa(2).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._GainRa(1).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._GainRa(3).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Opt(2).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._SpdLow.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._Opt(3).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._MtrCrnt(MtrCrntItemIndex.Brk).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._DrvP.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._DrvI.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      ' Besides the raw value, this item gets a decoded text from Defined.DisableActive based on
      ' its Int32 value.
      With Me._OptDmg
        .Set(Value.Substring(ix, Int16Item.Length), True)
        .ConvertedText = Defined.DisableActive.Decode(.Int32, 0)
        ix += Int16Item.Length
      End With

      Me._Rsrvd05.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      ' The sum is 32 bits wide, so both the slice and the step use Int32Item.Length.
      Me._Sum.Set(Value.Substring(ix, Int32Item.Length), True)
      ix += Int32Item.Length

      Me._NorRatio.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._MtrCrnt(MtrCrntItemIndex.Nor).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._Com1.RS485Id.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._SpdSet2nd.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._Opt(4).Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._CntDist.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._CntDmg.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      Me._CntPf.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length

      Me._CntStart.Set(Value.Substring(ix, Int32Item.Length), True)
      ix += Int32Item.Length
      ' These Min32Item counters are sliced with Int32Item.Length, the same width as the start
      ' count.
      Me._CntPump.Set(Value.Substring(ix, Int32Item.Length), True)
      ix += Int32Item.Length
      Me._CntCtrl.Set(Value.Substring(ix, Int32Item.Length), True)
      ix += Int32Item.Length

      Me._NumHist.Set(Value.Substring(ix, Int16Item.Length), True)
      ix += Int16Item.Length
      ' Always reads _NUM_REC one-byte-wide entries; the _NumHist value just read does not limit
      ' the loop.
      For i As Integer = 0 To Me._Hist.Length - 1
        Me._Hist(i).Set(Value.Substring(ix, Int08Item.Length), True)
        ix += Int08Item.Length
      Next

      ' Reached only after every slice has been assigned.
      Return True

' Reached on a short or wrongly prefixed response: _CommData and the items keep their earlier
' contents.
EndProcess:
      Return False

    End Function

#End Region

#End Region

  End Class

End Namespace

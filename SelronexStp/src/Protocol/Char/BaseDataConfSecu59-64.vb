' Parses and rebuilds three fixed-layout character replies. The first is a warning configuration
' with serial-port settings. The second is a larger block with vent valve settings, counters, a
' 20-entry event history and per-axis arrays. The third is a ten-record list followed by one of
' two trailers. Each class derives from Base.Frame, creates its items in a private Clear, and
' fills them in SetReadReceived by moving a character cursor from the end of the echoed header
' through the payload in a fixed order. CombinedData appends the items' text in that same order,
' so moving a field means editing both members together.
Imports System.Text
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item

Namespace Protocol.Char
#Region "Data Conf Secu 59"
  ''' <summary> Base class of DataConfSecu </summary>
  Public Class BaseDataConfSecu59
    Inherits Base.Frame

    ''' <summary>
    ''' Payload width after the header, &amp;H2C = 44 characters, which SetReadReceived requires as
    ''' a minimum. It equals nine Int16Item widths plus one Int32Item width when those widths are 4
    ''' and 8, so adding or removing a field means updating this constant.
    ''' </summary>
    Private Const _LEN_READ As Integer = &H2C

    ''' <summary> 78-80% diag </summary>
    Private _WarningFunction As Item.Int16Item
    ''' <summary> 98-100% diag  </summary>
    Private _WarningRunTime As Item.Min32Item
    ''' <summary> Warning normal level </summary>
    Private _WarningNormalCurrent As Item.Int16Item
    ''' <summary> Warning under speed security active</summary>
    Private _WarningNormalSpeed As Item.Int16Item
    ''' <summary> Baud rate</summary>
    Private _COM2BaudRate As Item.Int16Item
    ''' <summary> Bit length</summary>
    Private _COM2BitLength As Item.Int16Item
    ''' <summary> Stop bit</summary>
    Private _COM2StopBit As Item.Int16Item
    ''' <summary> Parity</summary>
    Private _COM2Parity As Item.Int16Item
    ''' <summary> Driver type</summary>
    Private _COM2DriverType As Item.Int16Item
    ''' <summary> Rs485Id</summary>
    Private _COM2Rs485Id As Item.Int16Item

    ''' <summary>
    ''' Zero read and write parameter numbers are registered with the base before Clear creates the
    ''' items, so every property returns a live item as soon as the object exists.
    ''' </summary>
    Public Sub New()
      MyBase.InitializeReadParamNum(0)
      MyBase.InitializeWriteParamNum(0)
      Me.Clear()
    End Sub

    ''' <summary> param 26 bit 0-2 </summary>
    Public ReadOnly Property WarningFunction() As Item.Int16Item
      Get
        Return Me._WarningFunction
      End Get
    End Property
    ''' <summary> param 42 bit 0-2 </summary>
    Public ReadOnly Property WarningRunTime() As Item.Min32Item
      Get
        ' This item is parsed from an Int32Item-wide slice even though its type is Min32Item.
        Return Me._WarningRunTime
      End Get
    End Property
    Public ReadOnly Property WarningNormalCurrent() As Item.Int16Item
      Get
        Return Me._WarningNormalCurrent
      End Get
    End Property
    Public ReadOnly Property WarningNormalSpeed() As Item.Int16Item
      Get
        Return Me._WarningNormalSpeed
      End Get
    End Property
    Public ReadOnly Property COM2BaudRate() As Item.Int16Item
      Get
        Return Me._COM2BaudRate
      End Get
    End Property
    Public ReadOnly Property COM2BitLength() As Item.Int16Item
      Get
        Return Me._COM2BitLength
      End Get
    End Property
    Public ReadOnly Property COM2StopBit() As Item.Int16Item
      Get
        Return Me._COM2StopBit
      End Get
    End Property
    Public ReadOnly Property COM2Parity() As Item.Int16Item
      Get
        Return Me._COM2Parity
      End Get
    End Property
    Public ReadOnly Property COM2DriverType() As Item.Int16Item
      Get
        Return Me._COM2DriverType
      End Get
    End Property
    Public ReadOnly Property COM2Rs485Id() As Item.Int16Item
      Get
        Return Me._COM2Rs485Id
      End Get
    End Property

    ''' <summary> 78-80% diag (bit 1-2) </summary>
    Public ReadOnly Property IsOpt1stDmgLmt() As Boolean
      Get
        ' Both bits 1 and 2 (mask &H6) must be set. Comparing the masked value with the whole mask
        ' makes a partial match False: &H02 gives False, while &H06 or &H0F gives True.
        Return (Me._WarningFunction.Int32 And &H6) = &H6
      End Get
    End Property
    ''' <summary> T-current difference diag (bit 3-5) </summary>
    Public ReadOnly Property IsOptImbalance() As Boolean
      Get
        ' All three bits 3-5 (&H38) must be set. For example, &H18 masks to &H18, not &H38, so it
        ' yields False.
        Return (Me._WarningFunction.Int32 And &H38) = &H38
      End Get
    End Property
    ''' <summary> Online Overload diag (bit 6) </summary>
    Public ReadOnly Property IsOptPumpOverLoad() As Boolean
      Get
        ' Single bit 6 (&H40), so a value such as &H40 or &HC0 gives True.
        Return (Me._WarningFunction.Int32 And &H40) = &H40
      End Get
    End Property
    ''' <summary> 98-100% diag (bit 7) </summary>
    Public ReadOnly Property IsOptPumpRTimeOver() As Boolean
      Get
        ' Bit 7 (&H80). Each flag is tested independently, so a value of &HFF makes all four
        ' option flags True.
        Return (Me._WarningFunction.Int32 And &H80) = &H80
      End Get
    End Property

    Public ReadOnly Property CombinedData() As String
      Get
        ' Rebuilds the payload by appending each item's Hex in exactly the order SetReadReceived
        ' reads them. StopBit, Parity and DriverType contribute their raw hex, not the decoded
        ' ConvertedText.
        Dim cmd As New StringBuilder
        With Me
          cmd.Append(._WarningFunction.Hex)
          cmd.Append(._WarningRunTime.Hex)
          cmd.Append(._WarningNormalCurrent.Hex)
          cmd.Append(._WarningNormalSpeed.Hex)
          cmd.Append(._COM2BaudRate.Hex)
          cmd.Append(._COM2BitLength.Hex)
          cmd.Append(._COM2StopBit.Hex)
          cmd.Append(._COM2Parity.Hex)
          cmd.Append(._COM2DriverType.Hex)
          cmd.Append(._COM2Rs485Id.Hex)
        End With
        Return cmd.ToString
      End Get
    End Property

    ''' <summary>
    ''' Clear replaces every item with a new instance rather than resetting it. Item references a
    ''' caller took from the properties before Initialize therefore no longer see later parses.
    ''' </summary>
    Public Overrides Sub Initialize()
      MyBase.Initialize()
      Me.Clear()
    End Sub

    Private Sub Clear()
      ' Every item gets the same (1.0, CalcIndex.None) arguments. This one allocation routine
      ' serves both the constructor and Initialize.
      Me._WarningFunction = New Item.Int16Item(1.0, CalcIndex.None)
      Me._WarningRunTime = New Item.Min32Item(1.0, CalcIndex.None)
      Me._WarningNormalCurrent = New Item.Int16Item(1.0, CalcIndex.None)
      Me._WarningNormalSpeed = New Item.Int16Item(1.0, CalcIndex.None)
      Me._COM2BaudRate = New Item.Int16Item(1.0, CalcIndex.None)
      Me._COM2BitLength = New Item.Int16Item(1.0, CalcIndex.None)
      Me._COM2StopBit = New Item.Int16Item(1.0, CalcIndex.None)
      Me._COM2Parity = New Item.Int16Item(1.0, CalcIndex.None)
      Me._COM2DriverType = New Item.Int16Item(1.0, CalcIndex.None)
      Me._COM2Rs485Id = New Item.Int16Item(1.0, CalcIndex.None)
    End Sub

    ''' <summary>
    ''' Validates and parses a reply of the form header plus payload. With IsSetCommReceived, the
    ''' raw text goes into _CommRecv(0) first, even if it is then rejected. Returns False for null
    ''' or empty input, a NAK reply, a reply shorter than the header plus 44 characters, or one not
    ''' starting with StartWithReadCheck. Items are only touched after all checks pass.
    ''' </summary>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
      If IsSetCommReceived Then
        Me._CommRecv(0) = Value
      End If
      If String.IsNullOrEmpty(Value) Then Return False
      ' _IsNakRes is only ever set to True in this method. On a NAK, the items keep the values
      ' from the last accepted reply.
      If Value.StartsWith(Base.CharCode.Nak) Then
        Me._IsNakRes = True
        Return False
      End If
      ' The header length is taken from WriteCommand, so the reply is expected to echo a prefix of
      ' that length before the payload.
      Dim p As Integer = Me.WriteCommand.Length
      ' Only a minimum length is enforced. Extra trailing characters pass, are copied into
      ' _CommData(0) below, and are ignored by the field walk.
      If Value.Length < p + _LEN_READ Then Return False
      If Not Value.StartsWith(Me.StartWithReadCheck) Then Return False

      ' Stores everything after the header, before the fields are split out.
      Me._CommData(0) = Value.Substring(p)

      ' The cursor starts at the payload. Each field takes a slice of its item width and the
      ' cursor then advances by that same width, so every Substring width must match the matching
      ' advance.
      p = Me.WriteCommand.Length
      Me._WarningFunction.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._WarningRunTime.Set(Value.Substring(p, Item.Int32Item.Length), True)
      p += Item.Int32Item.Length
      Me._WarningNormalCurrent.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._WarningNormalSpeed.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._COM2BaudRate.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._COM2BitLength.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      ' StopBit, Parity and DriverType also get ConvertedText decoded from their fresh hex right
      ' after Set, so the text follows each accepted parse.
      With Me._COM2StopBit
        .Set(Value.Substring(p, Item.Int16Item.Length), True)
        .ConvertedText = StopBits.Decode(.Hex)
      End With
      p += Item.Int16Item.Length

      With Me._COM2Parity
        .Set(Value.Substring(p, Item.Int16Item.Length), True)
        .ConvertedText = Parity.Decode(.Hex)
      End With
      p += Item.Int16Item.Length

      With Me._COM2DriverType
        .Set(Value.Substring(p, Item.Int16Item.Length), True)
        .ConvertedText = DriverType.Decode(.Hex, 255)
      End With
      p += Item.Int16Item.Length

      Me._COM2Rs485Id.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length

      Return True
    End Function

  End Class
#End Region

#Region "Data Conf Secu 8 bit"
  ''' <summary>
  ''' Holds a 524-character block made of nine leading 16-bit fields, two 32-bit counters, a
  ''' 20-entry event history, two reserved words, three arrays sized by Amb.Defined.NumAxis, and a
  ''' final reserved word.
  ''' </summary>
  Public Class BaseDataConfSecu64
    Inherits Base.Frame

    ''' <summary>
    ''' Read and write payloads are both &amp;H20C = 524 characters. The parse loops depend on
    ''' NumAxis and the history count, but this constant does not, so a change to either must be
    ''' matched here.
    ''' </summary>
    Private Const _LEN_READ As Integer = &H20C
    Private Const _LEN_WRITE As Integer = &H20C

    ''' <summary>
    ''' Sizes _Hist once in the constructor; every loop after that uses _Hist.Length.
    ''' </summary>
    Private Const _NUM_HIST As Integer = 20

    Private _Timeout As Item.Int16Item
    Private _VentOpt As Item.EnableActive16Item
    Private _ValveSpd As Item.Int16Item
    Private _ValvePrd As Item.Int16Item
    Private _Rsrvd00 As Item.Int16Item
    Private _Rsrvd01 As Item.Int16Item
    Private _Rsrvd02 As Item.Int16Item
    Private _Rsrvd03 As Item.Int16Item
    Private _Ptr As Item.Int16Item
    Private _CntPump As Item.Min32Item
    Private _CntCtrl As Item.Min32Item
    Private _Hist() As History64Item
    Private _Rsrvd04 As Item.Int16Item
    Private _Rsrvd05 As Item.Int16Item
    Private _DistMask() As Item.Int16Item
    Private _DistWin() As Item.Int16Item
    Private _DistNum() As Item.Int16Item
    Private _Rsrvd06 As Item.Int16Item

    ''' <summary>
    ''' The arrays are sized before Clear because Clear fills them element by element. Array.Resize
    ''' on an array still set to Nothing creates a new one of the requested length. The write side
    ''' registers 49 parameters; the read side registers none.
    ''' </summary>
    Public Sub New()
      Me.InitializeReadParamNum(0)
      Me.InitializeWriteParamNum(49)
      Array.Resize(Me._Hist, _NUM_HIST)
      Array.Resize(Me._DistMask, Amb.Defined.NumAxis)
      Array.Resize(Me._DistWin, Amb.Defined.NumAxis)
      Array.Resize(Me._DistNum, Amb.Defined.NumAxis)
      Me.Clear()
    End Sub

    ''' <summary>
    ''' Shared, so the length is available without an instance.
    ''' </summary>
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
    ''' Follows the SetReadReceived order. Each history entry contributes Code, Concurrent,
    ''' PumpRunning and CtrlRunning. The three per-axis arrays then follow each other whole rather
    ''' than interleaved: with two axes the order is Mask0, Mask1, Win0, Win1, Num0, Num1.
    ''' </summary>
    Public ReadOnly Property CombinedData() As String
      Get
        Dim cmd As New StringBuilder
        With Me
          cmd.Append(._Timeout.Hex)
          cmd.Append(._VentOpt.Hex)
          cmd.Append(._ValveSpd.Hex)
          cmd.Append(._ValvePrd.Hex)
          cmd.Append(._Rsrvd00.Hex)
          cmd.Append(._Rsrvd01.Hex)
          cmd.Append(._Rsrvd02.Hex)
          cmd.Append(._Rsrvd03.Hex)
          cmd.Append(._Ptr.Hex)
          cmd.Append(._CntPump.Hex)
          cmd.Append(._CntCtrl.Hex)
          For i As Integer = 0 To ._Hist.Length - 1
            With ._Hist(i)
              cmd.Append(.Code.Hex)
              cmd.Append(.Concurrent.Hex)
              cmd.Append(.PumpRunning.Hex)
              cmd.Append(.CtrlRunning.Hex)
            End With
          Next
          cmd.Append(._Rsrvd04.Hex)
          cmd.Append(._Rsrvd05.Hex)
          For i As Integer = 0 To ._DistMask.Length - 1
            cmd.Append(._DistMask(i).Hex)
          Next
          For i As Integer = 0 To ._DistWin.Length - 1
            cmd.Append(._DistWin(i).Hex)
          Next
          For i As Integer = 0 To ._DistNum.Length - 1
            cmd.Append(._DistNum(i).Hex)
          Next
          cmd.Append(._Rsrvd06.Hex)
        End With
        Return cmd.ToString
      End Get
    End Property

    ''' <summary> Time Out </summary>
    Public ReadOnly Property SerialCommTimeout() As Item.Int16Item
      Get
        Return Me._Timeout
      End Get
    End Property
    ''' <summary> Vent Valve Option </summary>
    Public ReadOnly Property VentValveOption() As Item.EnableActive16Item
      Get
        Return Me._VentOpt
      End Get
    End Property
    ''' <summary> Valve Speed rate </summary>
    Public ReadOnly Property VentValveSpeedRate() As Item.Int16Item
      Get
        Return Me._ValveSpd
      End Get
    End Property
    ''' <summary> Valve Period </summary>
    Public ReadOnly Property VentValvePeriod() As Item.Int16Item
      Get
        Return Me._ValvePrd
      End Get
    End Property
    ''' <summary> Reserved 00 </summary>
    Public ReadOnly Property Reserved00() As Item.Int16Item
      Get
        Return Me._Rsrvd00
      End Get
    End Property
    ''' <summary> Reserved 01  </summary>
    Public ReadOnly Property Reserved01() As Item.Int16Item
      Get
        Return Me._Rsrvd01
      End Get
    End Property
    ''' <summary> Reserved 02  </summary>
    Public ReadOnly Property Reserved02() As Item.Int16Item
      Get
        Return Me._Rsrvd02
      End Get
    End Property
    ''' <summary> Reserved 03  </summary>
    Public ReadOnly Property Reserved03() As Item.Int16Item
      Get
        Return Me._Rsrvd03
      End Get
    End Property
    ''' <summary> Event Pointer  </summary>
    Public ReadOnly Property EventPointer() As Item.Int16Item
      Get
        Return Me._Ptr
      End Get
    End Property
    ''' <summary> Pump Counter  </summary>
    Public ReadOnly Property PumpCounter() As Item.Min32Item
      Get
        Return Me._CntPump
      End Get
    End Property
    ''' <summary> Control Counter  </summary>
    Public ReadOnly Property CtrlCounter() As Item.Min32Item
      Get
        Return Me._CntCtrl
      End Get
    End Property
    ''' <summary> Event History Buffer  </summary>
    Public ReadOnly Property History() As History64Item()
      Get
        ' Returns the internal array itself. Initialize keeps this array object but replaces its
        ' elements, so element references taken earlier go stale.
        Return Me._Hist
      End Get
    End Property
    ''' <summary> Reserved 04  </summary>
    Public ReadOnly Property Reserved04() As Item.Int16Item
      Get
        Return Me._Rsrvd04
      End Get
    End Property
    ''' <summary> Reserved 05  </summary>
    Public ReadOnly Property Reserved05() As Item.Int16Item
      Get
        Return Me._Rsrvd05
      End Get
    End Property
    Public ReadOnly Property DistMask() As Item.Int16Item()
      Get
        Return Me._DistMask
      End Get
    End Property
    Public ReadOnly Property DistWindow() As Item.Int16Item()
      Get
        Return Me._DistWin
      End Get
    End Property
    Public ReadOnly Property DistStep() As Item.Int16Item()
      Get
        Return Me._DistNum
      End Get
    End Property
    Public ReadOnly Property Reserved06() As Item.Int16Item
      Get
        Return Me._Rsrvd06
      End Get
    End Property

    ''' <summary>
    ''' The base reset runs first. Clear then rebuilds every item inside the existing arrays and
    ''' clears the base read and write received strings.
    ''' </summary>
    Public Overrides Sub Initialize()
      MyBase.Initialize()

      Me.Clear()
    End Sub

    Private Sub Clear()
      Me._Timeout = New Item.Int16Item(1.0, CalcIndex.None)
      ' VentOpt is the only EnableActive16Item here and is built with (0, 255). It is still parsed
      ' from a 16-bit-wide slice like its neighbours.
      Me._VentOpt = New Item.EnableActive16Item(0, 255)
      Me._ValveSpd = New Item.Int16Item(1.0, CalcIndex.None)
      Me._ValvePrd = New Item.Int16Item(1.0, CalcIndex.None)
      Me._Rsrvd00 = New Item.Int16Item(1.0, CalcIndex.None)
      Me._Rsrvd01 = New Item.Int16Item(1.0, CalcIndex.None)
      Me._Rsrvd02 = New Item.Int16Item(1.0, CalcIndex.None)
      Me._Rsrvd03 = New Item.Int16Item(1.0, CalcIndex.None)
      Me._Ptr = New Item.Int16Item(1.0, CalcIndex.None)
      Me._CntPump = New Item.Min32Item(1.0, CalcIndex.None)
      Me._CntCtrl = New Item.Min32Item(1.0, CalcIndex.None)
      For i As Integer = 0 To Me._Hist.Length - 1
        Me._Hist(i) = New History64Item
      Next
      Me._Rsrvd04 = New Item.Int16Item(1.0, CalcIndex.None)
      Me._Rsrvd05 = New Item.Int16Item(1.0, CalcIndex.None)
      For i As Integer = 0 To Me._DistMask.Length - 1
        Me._DistMask(i) = New Item.Int16Item(1.0, CalcIndex.None)
      Next
      For i As Integer = 0 To Me._DistWin.Length - 1
        Me._DistWin(i) = New Item.Int16Item(1.0, CalcIndex.None)
      Next
      For i As Integer = 0 To Me._DistNum.Length - 1
        Me._DistNum(i) = New Item.Int16Item(1.0, CalcIndex.None)
      Next
      Me._Rsrvd06 = New Item.Int16Item(1.0, CalcIndex.None)

      Me.ClearReadReceivedStrings(False)
      Me.ClearWriteReceivedStrings(False)
    End Sub

    ''' <summary>
    ''' Uses the same checks as BaseDataConfSecu59.SetReadReceived, but with a 524-character minimum
    ''' payload. Substring raises ArgumentOutOfRangeException if the walk passes the end of Value,
    ''' so the constant and the layout must stay in step.
    ''' </summary>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
      If IsSetCommReceived Then
        Me._CommRecv(0) = Value
      End If
      If String.IsNullOrEmpty(Value) Then Return False
      If Value.StartsWith(Base.CharCode.Nak) Then
        Me._IsNakRes = True
        Return False
      End If
      Dim p As Integer = Me.WriteCommand.Length
      If Value.Length < p + _LEN_READ Then Return False
      If Not Value.StartsWith(Me.StartWithReadCheck) Then Return False

      ' Since only a minimum length is checked, this holds the payload plus any trailing
      ' characters.
      Me._CommData(0) = Value.Substring(p)

      Me._Timeout.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._VentOpt.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._ValveSpd.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._ValvePrd.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._Rsrvd00.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._Rsrvd01.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._Rsrvd02.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._Rsrvd03.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._Ptr.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._CntPump.Set(Value.Substring(p, Item.Int32Item.Length), True)
      p += Item.Int32Item.Length
      Me._CntCtrl.Set(Value.Substring(p, Item.Int32Item.Length), True)
      p += Item.Int32Item.Length
      ' Each history entry is two 8-bit-wide fields followed by two 32-bit-wide fields. With
      ' widths of 2 and 8 that is 20 characters per entry, or 400 for all twenty.
      For i As Integer = 0 To Me._Hist.Length - 1
        With Me._Hist(i)
          .Code.Set(Value.Substring(p, Item.Int08Item.Length), True)
          p += Item.Int08Item.Length
          .Concurrent.Set(Value.Substring(p, Item.Int08Item.Length), True)
          p += Item.Int08Item.Length
          .PumpRunning.Set(Value.Substring(p, Item.Int32Item.Length), True)
          p += Item.Int32Item.Length
          .CtrlRunning.Set(Value.Substring(p, Item.Int32Item.Length), True)
          p += Item.Int32Item.Length
        End With
      Next
      Me._Rsrvd04.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      Me._Rsrvd05.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length
      ' All DistMask values come first, then all DistWin, then all DistNum, with one 16-bit-wide
      ' field per axis in each.
      For i As Integer = 0 To Me._DistMask.Length - 1
        Me._DistMask(i).Set(Value.Substring(p, Item.Int16Item.Length), True)
        p += Item.Int16Item.Length
      Next
      For i As Integer = 0 To Me._DistWin.Length - 1
        Me._DistWin(i).Set(Value.Substring(p, Item.Int16Item.Length), True)
        p += Item.Int16Item.Length
      Next
      For i As Integer = 0 To Me._DistNum.Length - 1
        Me._DistNum(i).Set(Value.Substring(p, Item.Int16Item.Length), True)
        p += Item.Int16Item.Length
      Next
      ' Final reserved word. Nothing after it is read, so characters beyond the layout end up only
      ' in _CommData(0).
      Me._Rsrvd06.Set(Value.Substring(p, Item.Int16Item.Length), True)
      p += Item.Int16Item.Length

      Return True
    End Function

  End Class
#End Region

#Region "Param 225 Record Ex"

  ''' <summary>
  ''' Parses ten fixed 56-character History59Item records followed by one of two trailers, chosen by
  ''' IsP049RecType. The P049 trailer is a 36-character block with pump ID, serial number, date-time
  ''' bytes and pointer; the other is a 4-character block with a stored count and pointer.
  ''' </summary>
  Public Class BaseRecordEx
    Inherits Base.Frame
    ''' <summary>
    ''' TargetDevice takes the value 1 by implicit increment.
    ''' </summary>
    Public Enum ItemIndex As Integer
      ControlCode = 0
      TargetDevice
    End Enum


    ''' <summary>
    ''' Payload lengths for the two trailer variants: 10 × 56 = 560 record characters, plus 4 (564)
    ''' or 36 (596).
    ''' </summary>
    Private Const _LEN_READ_76 As Integer = 564
    Private Const _LEN_READ_49 As Integer = 596
    Private Const _NUM_HIST As Integer = 10
    ''' <summary>
    ''' Width handed to each History59Item.Set, giving 10 records × 56 = 560 characters.
    ''' </summary>
    Private Const _HIST_LEN As Integer = 56
    ''' <summary>
    ''' Serial number width for P049PumpSn. The 36-character P049 trailer is these 20 characters
    ''' plus the ID and six 8-bit fields, for example 4 + 20 + 6 × 2 = 36 when those widths are 4
    ''' and 2.
    ''' </summary>
    Private Const _LEN_SN As Integer = 20

    ''' <summary>
    ''' Selects which trailer SetReadReceived expects and CombinedData emits. Clear sets it to True,
    ''' and in this class Clear runs only from the constructor, so the value otherwise stays as last
    ''' assigned.
    ''' </summary>
    Private _IsP049RecType As Boolean


    Private _RecordEx() As History59Item
    Private _P049PumpID As Item.Int16Item
    Private _P049PumpSn As Item.AsciiItem
    Private _P049RecordPointer As Item.Int08Item
    Private _P049Year As Item.Int08Item
    Private _P049Month As Item.Int08Item
    Private _P049Day As Item.Int08Item
    Private _P049Hour As Item.Int08Item
    Private _P049Min As Item.Int08Item
    Private _P076NbStored As Item.Int08Item
    Private _P076Pointer As Item.Int08Item

    ''' <summary>
    ''' Sizes the ten-slot record array before Clear fills it.
    ''' </summary>
    Public Sub New()
      Me.InitializeReadParamNum(0)
      Me.InitializeWriteParamNum(0)
      Array.Resize(Me._RecordEx, _NUM_HIST)
      Me.Clear()
    End Sub

    ''' <summary>
    ''' Must match the incoming reply before SetReadReceived is called, because the length check is
    ''' exact for each mode.
    ''' </summary>
    Public Property IsP049RecType() As Boolean
      Get
        Return Me._IsP049RecType
      End Get
      Set(ByVal value As Boolean)
        Me._IsP049RecType = value
      End Set
    End Property

    Public ReadOnly Property RecordEx() As History59Item()
      Get
        Return Me._RecordEx
      End Get
    End Property

    Public ReadOnly Property P049PumpID() As Item.Int16Item
      Get
        Return Me._P049PumpID
      End Get
    End Property
    Public ReadOnly Property P049PumpSerialNumber() As Item.AsciiItem
      Get
        Return Me._P049PumpSn
      End Get
    End Property
    Public ReadOnly Property P049RecordPointer() As Item.Int08Item
      Get
        Return Me._P049RecordPointer
      End Get
    End Property
    Public ReadOnly Property P049Year() As Item.Int08Item
      Get
        Return Me._P049Year
      End Get
    End Property
    Public ReadOnly Property P049Month() As Item.Int08Item
      Get
        Return Me._P049Month
      End Get
    End Property
    Public ReadOnly Property P049Day() As Item.Int08Item
      Get
        Return Me._P049Day
      End Get
    End Property
    Public ReadOnly Property P049Hour() As Item.Int08Item
      Get
        Return Me._P049Hour
      End Get
    End Property
    Public ReadOnly Property P049Min() As Item.Int08Item
      Get
        Return Me._P049Min
      End Get
    End Property
    Public ReadOnly Property P076NbStored() As Item.Int08Item
      Get
        Return Me._P076NbStored
      End Get
    End Property
    Public ReadOnly Property P076Pointer() As Item.Int08Item
      Get
        Return Me._P076Pointer
      End Get
    End Property

    Public ReadOnly Property CombinedData() As String
      Get
        Dim cmd As New StringBuilder
        With Me

          ' The hard-coded 0 To 9 matches _NUM_HIST - 1 for the current ten records. Serial
          ' numbers contribute their Strings text and the clock contributes its own CombinedData,
          ' not hex.
          For i As Integer = 0 To 9
            cmd.Append(._RecordEx(i).PumpID.Hex)
            cmd.Append(._RecordEx(i).PumpSerialNumber.Strings)
            cmd.Append(._RecordEx(i).CtrlSerialNumber.Strings)
            cmd.Append(._RecordEx(i).Clock.CombinedData)
            cmd.Append(._RecordEx(i).Code.Hex)
          Next

          ' Only the active trailer is appended. The P049 fields follow parse order, with
          ' RecordPointer last.
          If ._IsP049RecType Then
            cmd.Append(._P049PumpID.Hex)
            cmd.Append(._P049PumpSn.Strings)
            cmd.Append(._P049Year.Hex)
            cmd.Append(._P049Month.Hex)
            cmd.Append(._P049Day.Hex)
            cmd.Append(._P049Hour.Hex)
            cmd.Append(._P049Min.Hex)
            cmd.Append(._P049RecordPointer.Hex)
          Else
            cmd.Append(._P076NbStored.Hex)
            cmd.Append(._P076Pointer.Hex)
          End If
        End With
        Return cmd.ToString
      End Get
    End Property

    Private Sub Clear()
      For i As Integer = 0 To Me._RecordEx.Length - 1
        Me._RecordEx(i) = New History59Item
      Next

      ' New instances default to expecting the P049 trailer.
      Me._IsP049RecType = True
      Me._P049PumpID = New Item.Int16Item(1.0, CalcIndex.None)
      Me._P049PumpSn = New Item.AsciiItem(0, " "c)
      Me._P049RecordPointer = New Item.Int08Item(1.0, CalcIndex.None)
      Me._P049Year = New Item.Int08Item(1.0, CalcIndex.None)
      Me._P049Month = New Item.Int08Item(1.0, CalcIndex.None)
      Me._P049Day = New Item.Int08Item(1.0, CalcIndex.None)
      Me._P049Hour = New Item.Int08Item(1.0, CalcIndex.None)
      Me._P049Min = New Item.Int08Item(1.0, CalcIndex.None)
      Me._P076NbStored = New Item.Int08Item(1.0, CalcIndex.None)
      Me._P076Pointer = New Item.Int08Item(1.0, CalcIndex.None)

    End Sub


    ''' <summary>
    ''' Unlike the other two classes, the payload length must match exactly. It is first checked to
    ''' be at least 564, then exactly 596 in P049 mode or exactly 564 otherwise. For example, a
    ''' 564-character payload with IsP049RecType True returns False, as does any reply with trailing
    ''' characters.
    ''' </summary>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
      If IsSetCommReceived Then
        Me._CommRecv(0) = Value
      End If
      If String.IsNullOrEmpty(Value) Then Return False
      If Value.StartsWith(Base.CharCode.Nak) Then
        Me._IsNakRes = True
        Return False
      End If
      Dim p As Integer = Me.WriteCommand.Length
      If Value.Length < p + _LEN_READ_76 Then Return False
      If Me._IsP049RecType Then
        If Value.Length <> p + _LEN_READ_49 Then Return False
      Else
        If Value.Length <> p + _LEN_READ_76 Then Return False
      End If
      If Not Value.StartsWith(Me.StartWithReadCheck) Then Return False

      Me._CommData(0) = Value.Substring(p)

      ' Each History59Item parses its own 56-character slice; the layout inside that slice belongs
      ' to the item.
      For i As Integer = 0 To _NUM_HIST - 1
        Me._RecordEx(i).Set(Value.Substring(p, _HIST_LEN))
        p += _HIST_LEN
      Next
      ' Reads exactly the fields CombinedData writes for the same mode, in the same order.
      If Me._IsP049RecType Then
        Me._P049PumpID.Set(Value.Substring(p, Item.Int16Item.Length), True)
        p += Item.Int16Item.Length
        Me._P049PumpSn.Set(Value.Substring(p, _LEN_SN))
        p += _LEN_SN
        Me._P049Year.Set(Value.Substring(p, Item.Int08Item.Length), True)
        p += Item.Int08Item.Length
        Me._P049Month.Set(Value.Substring(p, Item.Int08Item.Length), True)
        p += Item.Int08Item.Length
        Me._P049Day.Set(Value.Substring(p, Item.Int08Item.Length), True)
        p += Item.Int08Item.Length
        Me._P049Hour.Set(Value.Substring(p, Item.Int08Item.Length), True)
        p += Item.Int08Item.Length
        Me._P049Min.Set(Value.Substring(p, Item.Int08Item.Length), True)
        p += Item.Int08Item.Length
        Me._P049RecordPointer.Set(Value.Substring(p, Item.Int08Item.Length), True)
        p += Item.Int08Item.Length
      Else
        ' The 564 - 560 = 4 remaining characters are read as NbStored, then Pointer.
        Me._P076NbStored.Set(Value.Substring(p, Item.Int08Item.Length), True)
        p += Item.Int08Item.Length
        Me._P076Pointer.Set(Value.Substring(p, Item.Int08Item.Length), True)
        p += Item.Int08Item.Length
      End If

      Return True
    End Function

  End Class
#End Region

End Namespace

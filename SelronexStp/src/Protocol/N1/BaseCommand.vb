' Defines N1 protocol frames, each bound to a fixed command code, that turn a reply string into
' typed item fields. Each reading class follows one pattern: the constructor sets the command code
' and parameter counts, sizes any arrays and calls Clear. SetReadReceived then checks the reply
' and slices fixed-width fields starting just past WriteCommand. Initialize resets the base frame
' and calls Clear again, which swaps in fresh item objects. The two checksum classes differ from
' BaseChecksum only in their command code.
Namespace Protocol.N1

  ''' <summary>
  ''' Everything except the command code is inherited from BaseChecksum.
  ''' </summary>
  Public Class Checksum0
    Inherits BaseChecksum

    Public Sub New()
      InitializeCommand("10002")
    End Sub

  End Class   ' class Checksum0

  ''' <summary>
  ''' Reads three acceleration and three brake time entries from one reply and reports the longest
  ''' of them.
  ''' </summary>
  Public Class AccelBrakeTime
    Inherits Protocol.Base.Frame

    Private Const _NUM_AR = 3
    ''' <summary>
    ''' Minimum payload length past the command prefix, checked before any field is sliced and
    ''' published through ReadLength.
    ''' </summary>
    Private Const _LEN_READ As Integer = 96

    Private _Acc() As AccelBrakeTimeItem
    Private _Brk() As AccelBrakeTimeItem

#Region "READ Command"
    Public Sub New()
      MyBase.New()

      InitializeCommand("10004")

      InitializeReadParamNum(0)
      InitializeWriteParamNum(0)

      ' The arrays start unallocated, so this just creates slots 0 to 2 holding Nothing; Clear
      ' must run next or the properties expose null entries.
      ReDim Preserve _Acc(_NUM_AR - 1)
      ReDim Preserve _Brk(_NUM_AR - 1)

      Clear()
    End Sub

    Public Shared ReadOnly Property ReadLength() As Integer
      Get
        Return _LEN_READ
      End Get
    End Property

    Public ReadOnly Property AccelTime() As AccelBrakeTimeItem()
      Get
        Return _Acc
      End Get
    End Property

    Public ReadOnly Property BrakeTime() As AccelBrakeTimeItem()
      Get
        Return _Brk
      End Get
    End Property

    ''' <summary>
    ''' Scans all six entries and keeps the largest seconds value; because the scan starts at 0, the
    ''' result is never negative.
    ''' </summary>
    Public ReadOnly Property LongestTime() As Integer
      Get
        Dim longest As Integer = 0

        For ii As Integer = 0 To _NUM_AR - 1
          If _Acc(ii).Sec.Int32 > longest Then
            longest = _Acc(ii).Sec.Int32
          End If

          If _Brk(ii).Sec.UInt16 > longest Then
            longest = _Brk(ii).Sec.Int32
          End If
        Next ii

        Return longest
      End Get
    End Property

    ''' <summary>
    ''' Clear fills the same arrays with new items, so callers holding the arrays see the reset, but
    ''' callers holding individual items keep the old ones.
    ''' </summary>
    Public Overrides Sub Initialize()
      MyBase.Initialize()

      Clear()
    End Sub

    Private Sub Clear()
      For ii As Integer = 0 To _NUM_AR - 1
        _Acc(ii) = New AccelBrakeTimeItem
        _Brk(ii) = New AccelBrakeTimeItem
      Next ii

      ' For Read Only
    End Sub

    ''' <summary>
    ''' Stores the raw reply on request, rejects empty, NAK, short or wrongly prefixed replies, and
    ''' then parses the accel entries followed by the brake entries.
    ''' </summary>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
      If IsSetCommReceived = True Then
        ' Runs before any check, so the raw reply is kept even when it is rejected.
        _CommRecv(0) = Value
      End If

      If String.IsNullOrEmpty(Value) = True Then
        Return False
      End If

      ' A NAK reply sets the flag and reports failure without touching the parsed items.
      If Value.StartsWith(Selronex.Stp.Protocol.Base.CharCode.Nak) = True Then
        ' Process NAK trapped by Base.Frame.
        _IsNakRes = True
        Return (False)
      End If

      ' The payload begins right after the command text, so its length is the first field offset.
      Dim ret_ind As Integer = Me.WriteCommand.Length

      If Value.Length < (ret_ind + _LEN_READ) Then
        Return (False)
      End If

      If Value.StartsWith(Me.StartWithReadCheck) = False Then
        Return (False)
      End If

      ' Keeps the whole payload, even though the loops below read only a fixed part of it.
      _CommData(0) = Value.Substring(ret_ind)

      ' Accel Time
      For ii As Integer = 0 To _Acc.Length - 1
        ' A failing item stops the parse with False, and items already set in this call keep their
        ' new values.
        If _Acc(ii).Set(Value.Substring(ret_ind, AccelBrakeTimeItem.Length)) = False Then
          Return (False)
        End If

        ret_ind += AccelBrakeTimeItem.Length
      Next ii

      ' Brake Time
      For ii As Integer = 0 To _Brk.Length - 1
        If _Brk(ii).Set(Value.Substring(ret_ind, AccelBrakeTimeItem.Length)) = False Then
          Return (False)
        End If

        ret_ind += AccelBrakeTimeItem.Length
      Next ii

      Return True
    End Function

#End Region

  End Class  ' class AccelBrakeTime

  ''' <summary>
  ''' Reads one block of history records per request, selected by the BlockNo read parameter, into
  ''' fixed 40-slot regions of two parallel arrays.
  ''' </summary>
  Public Class HistoryWithInfo
    Inherits Protocol.Base.Frame

    ' Three blocks of up to 40 records each (block 2 fills slots 80 to 119).
    Private Const _NUM_HIST = 120

    ''' <summary>
    ''' Minimum payload length, checked before the block number and the record count are sliced.
    ''' </summary>
    Private Const _LEN_READ_MIN As Integer = 8

    Private _BlkNo As Stp.Item.Int16Item
    ''' <summary>
    ''' One record count per block, indexed by block number.
    ''' </summary>
    Private _Num() As Stp.Item.Int16Item
    ''' <summary>
    ''' Each record is decoded twice, once as an 89 item and once as a 91 item, into the same slot
    ''' index.
    ''' </summary>
    Private _Hist89() As HistoryWithInfo89Item
    Private _Hist91() As HistoryWithInfo91Item

#Region "READ Command"
    Public Enum ParamIndex As Integer
      BlockNo
    End Enum

    Public Sub New()
      MyBase.New()

      InitializeCommand("1000A")

      InitializeReadParamNum(1)
      InitializeWriteParamNum(0)

      ReDim Preserve _Hist89(_NUM_HIST - 1)
      ReDim Preserve _Hist91(_NUM_HIST - 1)
      ReDim Preserve _Num(2)

      Clear()
    End Sub

    Public Shared ReadOnly Property ReadLength() As Integer
      Get
        ' Payload header minimum plus the size of one 89 record.
        Return (_LEN_READ_MIN + HistoryWithInfo89Item.Length)
      End Get
    End Property

    Public ReadOnly Property History89() As HistoryWithInfo89Item()
      Get
        Return _Hist89
      End Get
    End Property

    Public ReadOnly Property History91() As HistoryWithInfo91Item()
      Get
        Return _Hist91
      End Get
    End Property

    ''' <summary>
    ''' Sums the counts of all three blocks, so it covers the whole history only after each block
    ''' has been read; a block that was not read keeps whatever count it last held.
    ''' </summary>
    Public ReadOnly Property HistoryNum() As Integer
      Get
        Return (_Num(0).Int32 + _Num(1).Int32 + _Num(2).Int32)
      End Get
    End Property

    Public ReadOnly Property BlockNo() As Stp.Item.Int16Item
      Get
        Return _BlkNo
      End Get
    End Property

    Public Overrides Sub Initialize()
      MyBase.Initialize()

      Clear()
    End Sub

    Private Sub Clear()
      _BlkNo = New Stp.Item.Int16Item(1, Stp.Item.CalcIndex.None)

      _Num(0) = New Stp.Item.Int16Item(1, Stp.Item.CalcIndex.None)
      _Num(1) = New Stp.Item.Int16Item(1, Stp.Item.CalcIndex.None)
      _Num(2) = New Stp.Item.Int16Item(1, Stp.Item.CalcIndex.None)

      For ii As Integer = 0 To _Hist89.Length - 1
        _Hist89(ii) = New HistoryWithInfo89Item
      Next ii

      For ii As Integer = 0 To _Hist91.Length - 1
        _Hist91(ii) = New HistoryWithInfo91Item
      Next ii

      ' For Read Only
    End Sub


    ''' <summary>
    ''' Sends the block number as an Int16-width field; replies are accepted only for blocks 0 to 2.
    ''' </summary>
    Public Sub SetReadParamBlockNo(ByVal Value As Integer)
      SetReadParam(ParamIndex.BlockNo, Value, Stp.Item.Int16Item.Length)
    End Sub


    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
      If IsSetCommReceived = True Then
        _CommRecv(0) = Value
      End If

      If String.IsNullOrEmpty(Value) = True Then
        Return False
      End If

      If Value.StartsWith(Selronex.Stp.Protocol.Base.CharCode.Nak) = True Then
        ' Process NAK trapped by Base.Frame.
        _IsNakRes = True
        Return (False)
      End If

      Dim ret_ind As Integer = Me.WriteCommand.Length

      If Value.Length < (ret_ind + _LEN_READ_MIN) Then
        Return (False)
      End If

      If Value.StartsWith(Me.StartWithReadCheck) = False Then
        Return (False)
      End If

      _CommData(0) = Value.Substring(ret_ind)

      _BlkNo.Set(Value.Substring(ret_ind, Stp.Item.Int16Item.Length), True)
      ret_ind += Stp.Item.Int16Item.Length

      ' Checked before _Num is indexed, because _Num has only three entries.
      Select Case _BlkNo.Int32
        Case 0 To 2
        Case Else
          Return (False)
      End Select

      _Num(_BlkNo.Int32).Set(Value.Substring(ret_ind, Stp.Item.Int16Item.Length), True)
      ret_ind += Stp.Item.Int16Item.Length

      Dim start_ret_ind As Integer

      ' Capping the count at 40 keeps every slot index inside the 120-slot arrays.
      Select Case _Num(_BlkNo.Int32).Int32
        Case 0 To 40
        Case Else
          Return (False)
      End Select

      ' Recomputed from WriteCommand.Length because ret_ind has already moved; for example, a
      ' count of 5 needs the prefix length plus 8 plus five 89 record lengths.
      If Value.Length < (Me.WriteCommand.Length + _LEN_READ_MIN + _Num(_BlkNo.Int32).Int32 * HistoryWithInfo89Item.Length) Then
        Return (False)
      End If


      ' The block picks the first slot: block 1 with a count of 5 fills slots 40 to 44 and leaves
      ' the other slots as they were.
      start_ret_ind = _BlkNo.Int32 * 40

      For ii As Integer = 0 To _Num(_BlkNo.Int32).Int32 - 1
        If _Hist89(start_ret_ind + ii).Set(Value.Substring(ret_ind, HistoryWithInfo89Item.Length)) = False Then
          Return (False)
        End If

        ' Reads from the same start as the 89 record, while the offset below advances only by the
        ' 89 record length.
        If _Hist91(start_ret_ind + ii).Set(Value.Substring(ret_ind, HistoryWithInfo91Item.Length)) = False Then
          Return (False)
        End If

        ret_ind += HistoryWithInfo89Item.Length
      Next ii

      Return (True)
    End Function

#End Region

  End Class  ' class HistoryWithInfo

  ''' <summary>
  ''' Reads four Int16 identification values and writes a single pump ID parameter.
  ''' </summary>
  Public Class PumpIdentification
    Inherits Protocol.Base.Frame

    Private Const _LEN_READ As Integer = 16
    ''' <summary>
    ''' Length of the one write parameter, published through WriteLength.
    ''' </summary>
    Private Const _LEN_WRITE As Integer = 4

    Private _Recognized As Stp.Item.Int16Item
    Private _Eeprom As Stp.Item.Int16Item
    Private _Amb As Stp.Item.Int16Item
    Private _Measured As Stp.Item.Int16Item

#Region "READ Command"
    Public Enum ParamIndex As Integer
      PumpId
    End Enum

    Public Sub New()
      MyBase.New()

      InitializeCommand("1000B")

      InitializeReadParamNum(0)
      InitializeWriteParamNum(1)

      Clear()
    End Sub

#Region "New Command Function"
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

    Public ReadOnly Property InitCodeWithCurrentId() As String
      Get
        Return String.Empty
      End Get
    End Property
#End Region

    Public ReadOnly Property Recognized() As Stp.Item.Int16Item
      Get
        Return _Recognized
      End Get
    End Property

    Public ReadOnly Property Eeprom() As Stp.Item.Int16Item
      Get
        Return _Eeprom
      End Get
    End Property

    Public ReadOnly Property Amb() As Stp.Item.Int16Item
      Get
        Return _Amb
      End Get
    End Property

    Public ReadOnly Property Measured() As Stp.Item.Int16Item
      Get
        Return _Measured
      End Get
    End Property

    Public Overrides Sub Initialize()
      MyBase.Initialize()

      Clear()
    End Sub

    Private Sub Clear()
      _Recognized = New Stp.Item.Int16Item(1, Stp.Item.CalcIndex.None)
      _Eeprom = New Stp.Item.Int16Item(1, Stp.Item.CalcIndex.None)
      _Amb = New Stp.Item.Int16Item(1, Stp.Item.CalcIndex.None)
      _Measured = New Stp.Item.Int16Item(1, Stp.Item.CalcIndex.None)

      ' For Read Only
    End Sub

    ''' <summary>
    ''' Writes the given numeric ID into the single write parameter slot at Int16 width.
    ''' </summary>
    Public Sub SetWriteParamPumpId(ByVal Value As Integer)
      SetWriteParam(ParamIndex.PumpId, Value, Stp.Item.Int16Item.Length)
    End Sub

    ''' <summary>
    ''' Passes the InitCodeWithCurrentId text as the parameter instead of a number.
    ''' </summary>
    Public Sub SetWriteParamPumpIdMyself()
      SetWriteParam(ParamIndex.PumpId, InitCodeWithCurrentId, Stp.Item.Int16Item.Length, False)
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
      If IsSetCommReceived = True Then
        _CommRecv(0) = Value
      End If

      If String.IsNullOrEmpty(Value) = True Then
        Return False
      End If

      If Value.StartsWith(Selronex.Stp.Protocol.Base.CharCode.Nak) = True Then
        ' Process NAK trapped by Base.Frame.
        _IsNakRes = True
        Return (False)
      End If

      Dim ret_ind As Integer = Me.WriteCommand.Length

      If Value.Length < (ret_ind + _LEN_READ) Then
        Return (False)
      End If

      If Value.StartsWith(Me.StartWithReadCheck) = False Then
        Return (False)
      End If

      _CommData(0) = Value.Substring(ret_ind)

      ' The four fields are read in a fixed order, Recognized, Eeprom, Amb and Measured; the
      ' results of Set are ignored, so only the prefix and length checks can reject a reply.
      _Recognized.Set(Value.Substring(ret_ind, Stp.Item.Int16Item.Length), True)
      ret_ind += Stp.Item.Int16Item.Length

      _Eeprom.Set(Value.Substring(ret_ind, Stp.Item.Int16Item.Length), True)
      ret_ind += Stp.Item.Int16Item.Length

      _Amb.Set(Value.Substring(ret_ind, Stp.Item.Int16Item.Length), True)
      ret_ind += Stp.Item.Int16Item.Length

      _Measured.Set(Value.Substring(ret_ind, Stp.Item.Int16Item.Length), True)
      ret_ind += Stp.Item.Int16Item.Length

      Return True
    End Function
#End Region
  End Class  ' class PumpIdentification

  ''' <summary>
  ''' Reads four 8-bit autotest status values from one reply.
  ''' </summary>
  Public Class AutotestStatus
    Inherits Protocol.Base.Frame

    Private Const _NUM_ST = 4
    Private Const _LEN_READ As Integer = 8

    Private _St() As Stp.Item.Int08Item

#Region "READ Command"
    Public Sub New()
      MyBase.New()

      InitializeCommand("10010")

      InitializeReadParamNum(0)
      InitializeWriteParamNum(0)

      ReDim Preserve _St(_NUM_ST - 1)

      Clear()
    End Sub

    ''' <summary>
    ''' Copies both received strings from the source and builds a new item from each source status,
    ''' so the copy and the source do not share the array or its items.
    ''' </summary>
    Public Sub New(ByVal Src As AutotestStatus)
      With Src
        _CommRecv(0) = .ReadReceived
        _CommRecv(1) = .WriteReceived

        ' Sizes the array from the source rather than from _NUM_ST.
        ReDim Preserve _St(.Status.Length - 1)
        For ii As Integer = 0 To _St.Length - 1
          _St(ii) = New Stp.Item.Int08Item(.Status(ii))
        Next ii
      End With
    End Sub

    Public Shared ReadOnly Property ReadLength() As Integer
      Get
        Return _LEN_READ
      End Get
    End Property

    Public ReadOnly Property Status() As Stp.Item.Int08Item()
      Get
        Return _St
      End Get
    End Property

    Public Overrides Sub Initialize()
      MyBase.Initialize()

      Clear()
    End Sub

    Private Sub Clear()
      For ii As Integer = 0 To _St.Length - 1
        _St(ii) = New Stp.Item.Int08Item(1, Stp.Item.CalcIndex.None)
      Next ii

      ' For Read Only
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
      If IsSetCommReceived = True Then
        _CommRecv(0) = Value
      End If

      If String.IsNullOrEmpty(Value) = True Then
        Return False
      End If

      If Value.StartsWith(Selronex.Stp.Protocol.Base.CharCode.Nak) = True Then
        ' Process NAK trapped by Base.Frame.
        _IsNakRes = True
        Return (False)
      End If

      Dim ret_ind As Integer = Me.WriteCommand.Length

      If Value.Length < (ret_ind + _LEN_READ) Then
        Return (False)
      End If

      If Value.StartsWith(Me.StartWithReadCheck) = False Then
        Return (False)
      End If

      _CommData(0) = Value.Substring(ret_ind)

      ' Status
      For ii As Integer = 0 To _St.Length - 1
        ' Fills the statuses in order from the payload start; the results of Set are ignored.
        _St(ii).Set(Value.Substring(ret_ind, Stp.Item.Int08Item.Length), True)
        ret_ind += Stp.Item.Int08Item.Length
      Next ii
      Return (True)
    End Function
#End Region
  End Class ' class AutotestStatus

  ''' <summary>
  ''' Like Checksum0, it differs from BaseChecksum only in the command code.
  ''' </summary>
  Public Class Checksum1
    Inherits BaseChecksum

    Public Sub New()
      InitializeCommand("10102")
    End Sub
  End Class  ' Checksum1
End Namespace

' Parses one fixed-width text record of at least 128 characters into the typed fields of a pump
' failure record, and writes those fields back out as delimited rows of names, units or values.
' The constructor sizes the per-axis arrays from Amb.Defined and calls Initialize, which creates
' every item with its scale factor. Set then slices the input field by field in record order,
' advancing one running offset by Int08Item.Length or Int16Item.Length. GetItemName and
' GetItemUnit emit 33 columns, and GetItemValue fills 33 slots in the same order, so a name row, a
' unit row and value rows line up as a table.
Imports Selronex.Stp.Item
Imports Selronex.Stp.Defined

Namespace Protocol.N1
Public Class FailRec89DataItem

#Region "Constants"

    ''' <summary>
    ''' Count of reserved 16-bit items near the end of the record. The constructor sizes _Rsrvd from
    ''' it, but GetItemName and GetItemUnit hard-code two reserved columns and GetItemValue has a
    ''' fixed 33-slot array, so changing it means changing those too.
    ''' </summary>
    Private Const _NUM_RSRVD As Integer = 2             ' Number of Reserved Items

    ''' <summary>
    ''' Set checks the input only against this length. If the widths that Set consumes add up to
    ''' more than this, an input of exactly this length makes Substring throw
    ''' ArgumentOutOfRangeException partway through parsing.
    ''' </summary>
    Private Const _LEN_DATA As Integer = 128            ' Data Length

#End Region

#Region "Variable"

    ''' <summary>
    ''' Holds the whole string last accepted by Set, including any characters beyond the parsed
    ''' ones. It stays Nothing until Set passes its length checks.
    ''' </summary>
    Private _SetData As String                          ' Setted Data

    Private _PumpStSpv As Int08Item                     ' Operation Mode Supervisor
    Private _PumpStMtr As Int08Item                     ' Operation Mode Motor Driver
    ''' <summary>
    ''' Lengths come from Amb.Defined in the constructor. Set and GetItemValue walk these arrays in
    ''' this order: peaks, vibrations, then plus and minus currents interleaved by axis.
    ''' </summary>
    Private _AmbPeak() As Int16Item                     ' Peak To Peak
    Private _AmbVib() As Int16Item                      ' Vibration
    Private _AmbCrntP() As Int16Item                    ' Positive Electric Current
    Private _AmbCrntM() As Int16Item                    ' Negative Electric Current
    Private _SpdAmb As SpeedItem                        ' AMB Speed
    Private _SpdMtr As SpeedItem                        ' Motor Speed
    Private _LinkCrnt As Int16Item                      ' DC-Link Current
    Private _LinkVolt As Int16Item                      ' DC-Link Voltage
    Private _TempMtr As Int16Item                       ' Pump Tempurature
    Private _TempCtrl As Int16Item                      ' Control Tempurature
    Private _TempBase As Int16Item                      ' Base Plate Temporature
    Private _DswIn As Int08Item                         ' DIP-SW Input Information
    Private _RemIn As Int08Item                         ' Remote Input Information
    Private _OptIn As Int16Item                         ' Option Input & Status Information
    Private _Rsrvd() As Int16Item                       ' Reserved
    Private _RemainSec As Int16Item                     ' The Remaining Seconds
    Private _Cnt100ms As Int16Item                      ' The Counter of 100ms

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The arrays must be sized before Initialize runs, because Initialize fills each slot by
    ''' looping over the array's current length. Array.Resize on a Nothing array allocates a new one
    ''' of the requested size.
    ''' </summary>
    Public Sub New()

        ' Make the number of elements candidates
        Array.Resize(Me._AmbPeak, Amb.Defined.NumAxis)
        Array.Resize(Me._AmbVib, Amb.Defined.NumVib)
        Array.Resize(Me._AmbCrntP, Amb.Defined.NumAxis)
        Array.Resize(Me._AmbCrntM, Amb.Defined.NumAxis)
        ' Make the number of elements candidates
        Array.Resize(Me._Rsrvd, _NUM_RSRVD)

        ' Populates every item so that Set can call into them straight after construction.
        Me.Initialize()
    End Sub

#End Region

#Region "Length"

    ''' <summary>
    ''' Shared, so callers can split a buffer into records before any instance exists.
    ''' </summary>
    Public Shared ReadOnly Property Length() As Integer
        Get
            Length = FailRec89DataItem._LEN_DATA
        End Get
    End Property

#End Region

#Region "Property"

    '----------------------------------------
    ' Setted Data
    '----------------------------------------
    Public ReadOnly Property SetData() As String
        Get
            SetData = Me._SetData
        End Get
    End Property

    '----------------------------------------
    ' Operation Mode Supervisor
    '----------------------------------------
    Public ReadOnly Property PumpStSpv() As Int08Item
        Get
            PumpStSpv = Me._PumpStSpv
        End Get
    End Property

    '----------------------------------------
    ' Operation Mode Motor Driver
    '----------------------------------------
    Public ReadOnly Property PumpStMtr() As Int08Item
        Get
            PumpStMtr = Me._PumpStMtr
        End Get
    End Property

    '----------------------------------------
    ' AMB Peak
    '----------------------------------------
    Public ReadOnly Property AmbPeak() As Int16Item()
        Get
            ' Returns the array itself rather than a copy, so a caller that replaces an element
            ' changes what GetItemValue later reports.
            AmbPeak = Me._AmbPeak
        End Get
    End Property

    '----------------------------------------
    ' AMB Vibration
    '----------------------------------------
    Public ReadOnly Property AmbVibration() As Int16Item()
        Get
            AmbVibration = Me._AmbVib
        End Get
    End Property

    '----------------------------------------
    ' AMB Positive Current
    '----------------------------------------
    Public ReadOnly Property AmbCurrentPlus() As Int16Item()
        Get
            AmbCurrentPlus = Me._AmbCrntP
        End Get
    End Property

    '----------------------------------------
    ' AMB Negative Current
    '----------------------------------------
    Public ReadOnly Property AmbCurrentMinus() As Int16Item()
        Get
            AmbCurrentMinus = Me._AmbCrntM
        End Get
    End Property

    '----------------------------------------
    ' AMB Speed
    '----------------------------------------
    Public ReadOnly Property SpeedAmb() As SpeedItem
        Get
            SpeedAmb = Me._SpdAmb
        End Get
    End Property

    '----------------------------------------
    ' Motor Speed
    '----------------------------------------
    Public ReadOnly Property SpeedMtr() As SpeedItem
        Get
            SpeedMtr = Me._SpdMtr
        End Get
    End Property

    '----------------------------------------
    ' DC-Link Voltage
    '----------------------------------------
    Public ReadOnly Property LinkVoltage() As Int16Item
        Get
            LinkVoltage = Me._LinkVolt
        End Get
    End Property

    '----------------------------------------
    ' DC-Link Current
    '----------------------------------------
    Public ReadOnly Property LinkCurrent() As Int16Item
        Get
            LinkCurrent = Me._LinkCrnt
        End Get
    End Property

    '----------------------------------------
    ' Pump Temp
    '----------------------------------------
    Public ReadOnly Property TempMotor() As Int16Item
        Get
            TempMotor = Me._TempMtr
        End Get
    End Property

    '----------------------------------------
    ' Ctrl Temp
    '----------------------------------------
    Public ReadOnly Property TempCtrl() As Int16Item
        Get
            TempCtrl = Me._TempCtrl
        End Get
    End Property

    '----------------------------------------
    ' Base Plate Temp
    '----------------------------------------
    Public ReadOnly Property TempBase() As Int16Item
        Get
            TempBase = Me._TempBase
        End Get
    End Property

    '----------------------------------------
    ' Relay Info
    '----------------------------------------
    Public ReadOnly Property DswInput() As Int08Item
        Get
            DswInput = Me._DswIn
        End Get
    End Property

    '----------------------------------------
    ' Relay Info
    '----------------------------------------
    Public ReadOnly Property RemoteInput() As Int08Item
        Get
            RemoteInput = Me._RemIn
        End Get
    End Property

    '----------------------------------------
    ' Option
    '----------------------------------------
    Public ReadOnly Property OptionInput() As Int16Item
        Get
            OptionInput = Me._OptIn
        End Get
    End Property

    '----------------------------------------
    ' Reserved
    '----------------------------------------
    Public ReadOnly Property Reserved() As Int16Item()
        Get
            Reserved = Me._Rsrvd
        End Get
    End Property

    '----------------------------------------
    ' Remain Sec Count
    '----------------------------------------
    Public ReadOnly Property RemainSec() As Int16Item
        Get
            RemainSec = Me._RemainSec
        End Get
    End Property

    '----------------------------------------
    ' 100ms Count
    '----------------------------------------
    Public ReadOnly Property Count100ms() As Int16Item
        Get
            Count100ms = Me._Cnt100ms
        End Get
    End Property

#End Region

#Region "Method"

    ' ========================================================================
    ' Initialize
    ' ========================================================================
    Public Overridable Sub Initialize()

        ' Creates fresh items on every call and discards any values parsed earlier. GetItemValue
        ' reads the items built with CalcIndex.Divide through SignedDivided or UnsignedDivided,
        ' and the other items it reports through Signed or Unsigned.
        Me._PumpStSpv = New Int08Item(1, CalcIndex.None)
        Me._PumpStMtr = New Int08Item(1, CalcIndex.None)
        For If_Count As Int32 = 0 To Me._AmbPeak.Length - 1
            Me._AmbPeak(If_Count) = New Int16Item(10, CalcIndex.Divide)
        Next
        For If_AxisCount As Int32 = 0 To Me._AmbCrntP.Length - 1
            ' Currents get 1000 instead of 10, and GetItemValue prints them with two decimals (F2)
            ' rather than one.
            Me._AmbCrntP(If_AxisCount) = New Int16Item(1000, CalcIndex.Divide)
        Next
        For If_AxisCount As Int32 = 0 To Me._AmbCrntM.Length - 1
            Me._AmbCrntM(If_AxisCount) = New Int16Item(1000, CalcIndex.Divide)
        Next
        For If_Count As Int32 = 0 To Me._AmbVib.Length - 1
            Me._AmbVib(If_Count) = New Int16Item(10, CalcIndex.Divide)
        Next
        ' Speeds are SpeedItem rather than Int16Item, yet Set still gives each of them
        ' Int16Item.Length characters.
        Me._SpdAmb = New SpeedItem(10, CalcIndex.Divide)
        Me._SpdMtr = New SpeedItem(10, CalcIndex.Divide)
        Me._LinkCrnt = New Int16Item(10, CalcIndex.Divide)
        Me._LinkVolt = New Int16Item(10, CalcIndex.Divide)
        ' Temperatures use factor 1 with CalcIndex.None, and GetItemValue prints them through
        ' Signed with default formatting.
        Me._TempMtr = New Int16Item(1, CalcIndex.None)
        Me._TempCtrl = New Int16Item(1, CalcIndex.None)
        Me._TempBase = New Int16Item(1, CalcIndex.None)
        Me._DswIn = New Int08Item(1, CalcIndex.None)
        Me._RemIn = New Int08Item(1, CalcIndex.None)
        Me._OptIn = New Int16Item(1, CalcIndex.None)
        For If_Count As Int32 = 0 To Me._Rsrvd.Length - 1
            Me._Rsrvd(If_Count) = New Int16Item(1, CalcIndex.None)
        Next
        Me._RemainSec = New Int16Item(1, CalcIndex.None)
        Me._Cnt100ms = New Int16Item(1, CalcIndex.None)


    End Sub

    ' ========================================================================
    ' Set the Data
    ' ========================================================================
    Public Overridable Function [Set](ByVal Value As String) As Boolean
        ' Both rejections return False before any field or _SetData is touched, so a rejected
        ' input leaves the previous parse intact.
        If String.IsNullOrEmpty(Value) Then
            Return False
        ElseIf Value.Length < FailRec89DataItem._LEN_DATA Then
            Return False
        End If

        ' Running character offset into Value. Each field reads from it and then advances it by
        ' its own width, so the order of the statements below is the record layout.
        Dim If_StartOfValue As Int32 = 0

        ' Substring from index 0 copies the whole input, so _SetData keeps characters past the
        ' parsed length. It is stored before parsing, so it still changes if a later Substring
        ' throws.
        Me._SetData = Value.Substring(If_StartOfValue)

        ' The two 8-bit mode fields come first, so after them the offset equals 2 ×
        ' Int08Item.Length.
        Me._PumpStSpv.Set(Value.Substring(If_StartOfValue, Int08Item.Length), True)     ' Operation Mode Supervisor
        If_StartOfValue += Int08Item.Length

        Me._PumpStMtr.Set(Value.Substring(If_StartOfValue, Int08Item.Length), True)     ' Operatation Mode Motor Driver
        If_StartOfValue += Int08Item.Length

        ' Peaks and then vibrations each take one Int16Item.Length slot per element, with the
        ' count taken from the array length. Resizing an array in the constructor therefore shifts
        ' every field after it.
        For If_Count As Int32 = 0 To Me._AmbPeak.Length - 1
            Me._AmbPeak(If_Count).Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)
            If_StartOfValue += Int16Item.Length
        Next

        For If_Count As Int32 = 0 To Me._AmbVib.Length - 1
            Me._AmbVib(If_Count).Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)
            If_StartOfValue += Int16Item.Length
        Next

        ' Currents alternate per axis: plus for axis 0, minus for axis 0, plus for axis 1, and so
        ' on. With five axes they fill ten consecutive slots, and the loop bound is the same
        ' NumAxis both arrays were sized with.
        For If_AxisCount As Int32 = 0 To Amb.Defined.NumAxis - 1
            Me._AmbCrntP(If_AxisCount).Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)
            If_StartOfValue += Int16Item.Length
            Me._AmbCrntM(If_AxisCount).Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)
            If_StartOfValue += Int16Item.Length
        Next

        Me._SpdAmb.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)	' AMB Speed
        If_StartOfValue += Int16Item.Length

        Me._SpdMtr.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)	' MTR Speed
        If_StartOfValue += Int16Item.Length

        Me._LinkCrnt.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)  ' DC-Link Current
        If_StartOfValue += Int16Item.Length

        Me._LinkVolt.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)  ' DC-Link Voltage
        If_StartOfValue += Int16Item.Length

        Me._TempMtr.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)   ' Pump Temperatura
        If_StartOfValue += Int16Item.Length

        Me._TempCtrl.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)  ' Control Temp.
        If_StartOfValue += Int16Item.Length

        Me._TempBase.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)  ' Base Plate Temp.
        If_StartOfValue += Int16Item.Length

        ' Two 8-bit input fields sit between the temperatures and the option word, so here the
        ' offset moves by Int08Item.Length, not Int16Item.Length.
        Me._DswIn.Set(Value.Substring(If_StartOfValue, Int08Item.Length), True)     ' 7SEG & DIPSW Input
        If_StartOfValue += Int08Item.Length

        Me._RemIn.Set(Value.Substring(If_StartOfValue, Int08Item.Length), True)     ' Remote Input
        If_StartOfValue += Int08Item.Length

        Me._OptIn.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)     ' Option Input
        If_StartOfValue += Int16Item.Length

        ' Reserved words are parsed like any other field, so that the offset reaches RemainSec and
        ' Cnt100ms, which end the record.
        For If_Count As Int32 = 0 To Me._Rsrvd.Length - 1
            Me._Rsrvd(If_Count).Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)
            If_StartOfValue += Int16Item.Length
        Next

        Me._RemainSec.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)  ' The remaining seconds
        If_StartOfValue += Int16Item.Length

        Me._Cnt100ms.Set(Value.Substring(If_StartOfValue, Int16Item.Length), True)  ' The counter of 100ms
        If_StartOfValue += Int16Item.Length

        ' By now the offset equals 4 × Int08Item.Length + (3 × NumAxis + NumVib + 12) ×
        ' Int16Item.Length. With five axes and three vibration items, the layout the name list
        ' describes, that is 4 eight-bit and 30 sixteen-bit fields, all of which had to fit inside
        ' Value.
        Return True
    End Function

    ' ========================================================================
    ' Get the Item Name
    ' ========================================================================
    Public Shared Function GetItemName(ByVal Delimiter As Char) As String
        ' Builds the header row: 33 names in the column order of GetItemValue, joined by
        ' Delimiter. Being Shared, it can write a header before any record is parsed.
        Dim str As New System.Text.StringBuilder

        str.Append("Operation Mode Supervisor")
        str.Append(Delimiter)
        str.Append("Operation Mode Motor Driver")
        str.Append(Delimiter)
        ' The five peak names, and later the ten current names (two per axis), are written out by
        ' hand. This list does not read Amb.Defined, so it assumes the axis order and counts the
        ' arrays were sized with.
        str.Append("AMB Peak Xh")
        str.Append(Delimiter)
        str.Append("AMB Peak Yh")
        str.Append(Delimiter)
        str.Append("AMB Peak Xb")
        str.Append(Delimiter)
        str.Append("AMB Peak Yb")
        str.Append(Delimiter)
        str.Append("AMB Peak Z")
        str.Append(Delimiter)
        str.Append("AMB Vibration H")
        str.Append(Delimiter)
        str.Append("AMB Vibration B")
        str.Append(Delimiter)
        str.Append("AMB Vibration Z")
        str.Append(Delimiter)
        str.Append("AMB Current Xh+")
        str.Append(Delimiter)
        str.Append("AMB Current Xh-")
        str.Append(Delimiter)
        str.Append("AMB Current Yh+")
        str.Append(Delimiter)
        str.Append("AMB Current Yh-")
        str.Append(Delimiter)
        str.Append("AMB Current Xb+")
        str.Append(Delimiter)
        str.Append("AMB Current Xb-")
        str.Append(Delimiter)
        str.Append("AMB Current Yb+")
        str.Append(Delimiter)
        str.Append("AMB Current Yb-")
        str.Append(Delimiter)
        str.Append("AMB Current Z+")
        str.Append(Delimiter)
        str.Append("AMB Current Z-")
        str.Append(Delimiter)
        str.Append("AMB Speed")
        str.Append(Delimiter)
        str.Append("Motor Speed")
        str.Append(Delimiter)
        str.Append("DC-Link Current")
        str.Append(Delimiter)
        str.Append("DC-Link Voltage")
        str.Append(Delimiter)
        str.Append("Pump Temp")
        str.Append(Delimiter)
        str.Append("Ctrl Temp")
        str.Append(Delimiter)
        str.Append("Base Plate Temp")
        str.Append(Delimiter)
        ' This single column pairs with slot 27 of GetItemValue, which holds the remote input.
        str.Append("Relay Info")
        str.Append(Delimiter)
        str.Append("Option")
        str.Append(Delimiter)
        str.Append("Reserved0")
        str.Append(Delimiter)
        str.Append("Reserved1")
        str.Append(Delimiter)
        str.Append("Remain Sec Count")
        str.Append(Delimiter)
        ' No delimiter follows the last name, which matches GetItemValue once it strips its own
        ' trailing delimiter.
        str.Append("100ms Count")

        Return str.ToString
    End Function

    ' ========================================================================
    ' Get the Item Unit
    ' ========================================================================
    Public Shared Function GetItemUnit(ByVal Delimiter As Char) As String
        ' Builds the unit row in the same 33-column order. Columns without a unit get an empty
        ' string, so the row still holds exactly 32 delimiters and stays aligned with the names.
        Dim str As New System.Text.StringBuilder

        str.Append("")
        str.Append(Delimiter)
        str.Append("")
        str.Append(Delimiter)
        str.Append("[micro m 0-p]")
        str.Append(Delimiter)
        str.Append("[micro m 0-p]")
        str.Append(Delimiter)
        str.Append("[micro m 0-p]")
        str.Append(Delimiter)
        str.Append("[micro m 0-p]")
        str.Append(Delimiter)
        str.Append("[micro m 0-p]")
        str.Append(Delimiter)
        str.Append("[micro m p-p]")
        str.Append(Delimiter)
        str.Append("[micro m p-p]")
        str.Append(Delimiter)
        str.Append("[micro m p-p]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[Hz]")
        str.Append(Delimiter)
        str.Append("[Hz]")
        str.Append(Delimiter)
        str.Append("[A]")
        str.Append(Delimiter)
        str.Append("[V]")
        str.Append(Delimiter)
        str.Append("[deg.C]")
        str.Append(Delimiter)
        str.Append("[deg.C]")
        str.Append(Delimiter)
        str.Append("[deg.C]")
        str.Append(Delimiter)
        ' The last six columns (relay info, option, two reserved, remaining seconds, 100 ms count)
        ' carry no unit.
        str.Append("")
        str.Append(Delimiter)
        str.Append("")
        str.Append(Delimiter)
        str.Append("")
        str.Append(Delimiter)
        str.Append("")
        str.Append(Delimiter)
        str.Append("")
        str.Append(Delimiter)
        str.Append("")

        Return str.ToString
    End Function

    ' ========================================================================
    ' Get the Item Value
    ' ========================================================================
    Public Function GetItemValue(ByVal Delimiter As Char) As String
        '       Name                    Unit
        '   0:  PumpStSpv               N/A 
        '   1:  PumpStMtr               N/A
        '   2:  AmbPeak(0)              [micro m 0-p]
        '   3:  AmbPeak(1)              [micro m 0-p]
        '   4:  AmbPeak(2)              [micro m 0-p]
        '   5:  AmbPeak(3)              [micro m 0-p]
        '   6:  AmbPeak(4)              [micro m 0-p]
        '   7:  AmbVib(0)               [micro m p-p]   
        '   8:  AmbVib(1)               [micro m p-p]
        '   9:  AmbVib(2)               [micro m p-p]
        '  10~19:  AmbCurrent(0~4 Plus / Minus)   [A]
        '  20:  SpdAmb                  [Hz]
        '  21:  SpdMtr                  [Hz]
        '  22:  CrntDcLink              [A]
        '  23:  VoltDcLink              [V]
        '  24:  TemperaturePump         [deg.C]
        '  25:  TemperatureCtrl         [deg.C]
        '  26:  TemperatureBase         [deg.C]
        '  27:  InputRemote             N/A
        '  28:  InputOption             N/A
        '  29~30:  Reserved(0~1)        N/A
        '  31:  RemainSec               N/A
        '  32:  Cnt100ms                N/A

        Dim If_Count As Int32 = 0
        ' VB sizes an array by its upper bound, so str(32) gives 33 slots, indices 0 to 32, one
        ' per column. The fills below land exactly on 33 only while 3 × NumAxis + NumVib equals
        ' 18, as with five axes and three vibration items.
        Dim str(32) As String
        Dim buf As New System.Text.StringBuilder

        ' If_Count is the next free slot. Each write is followed by an increment, so the slots
        ' fill contiguously in column order.
        str(If_Count) = Me._PumpStSpv.Unsigned.ToString             ' 0: PumpStSpv
        If_Count += 1
        str(If_Count) = Me._PumpStMtr.Unsigned.ToString             ' 1: PumpStMtr
        If_Count += 1
        For If_arrayCountAmbPeak As Int32 = 0 To Me._AmbPeak.Length - 1
            ' Peaks and vibrations print with one decimal, for example a SignedDivided value of
            ' 12.34 becomes "12.3".
            str(If_Count) = Me._AmbPeak(If_arrayCountAmbPeak).SignedDivided.ToString("F1")  ' 2~6: AmbPeak
            If_Count += 1
        Next
        For If_arrayCountAmbVib As Int32 = 0 To Me._AmbVib.Length - 1
            str(If_Count) = Me._AmbVib(If_arrayCountAmbVib).SignedDivided.ToString("F1")      ' 7~(7+AMBVIB): AmbVib
            If_Count += 1
        Next
        ' Plus and minus currents interleave per axis with two decimals, matching the Xh+, Xh-,
        ' Yh+ order of the name row.
        For If_arrayCountcrnt As Int32 = 0 To Amb.Defined.NumAxis - 1
            str(If_Count) = Me._AmbCrntP(If_arrayCountcrnt).SignedDivided.ToString("F2")
            If_Count += 1
            str(If_Count) = Me._AmbCrntM(If_arrayCountcrnt).SignedDivided.ToString("F2")
            If_Count += 1
        Next
        ' Speeds and DC-link values use the unsigned divided reading with one decimal.
        str(If_Count) = Me._SpdAmb.UnsignedDivided.ToString("F1")      ' 20: SpdAmb
        If_Count += 1
        str(If_Count) = Me._SpdMtr.UnsignedDivided.ToString("F1")      ' 21: SpdMtr
        If_Count += 1
        str(If_Count) = Me._LinkCrnt.UnsignedDivided.ToString("F1")     ' 22: CrntDcLink
        If_Count += 1
        str(If_Count) = Me._LinkVolt.UnsignedDivided.ToString("F1")     ' 23: VoltDcLink
        If_Count += 1
        ' Temperatures use the plain signed reading, with no divisor and no format string.
        str(If_Count) = Me._TempMtr.Signed.ToString               ' 24: TemperaturePump
        If_Count += 1
        str(If_Count) = Me._TempCtrl.Signed.ToString              ' 25: TemperatureCtrl
        If_Count += 1
        str(If_Count) = Me._TempBase.Signed.ToString              ' 26: TemperatureBase
        If_Count += 1
        ' Slot 27 takes the remote input and fills the name row's Relay Info column.
        str(If_Count) = Me._RemIn.Unsigned.ToString               ' 27: InputRemote
        If_Count += 1
        str(If_Count) = Me._OptIn.Unsigned.ToString               ' 28: InputOption
        If_Count += 1
        ' Reserved and counter fields print as unsigned whole numbers.
        For If_arrayCountRsrvd As Int32 = 0 To Me._Rsrvd.Length - 1
            str(If_Count) = Me._Rsrvd(If_arrayCountRsrvd).Unsigned.ToString       ' 29 ~: Reserved
            If_Count += 1
        Next
        str(If_Count) = Me._RemainSec.Unsigned.ToString           ' 31: RemainSec
        If_Count += 1
        str(If_Count) = Me._Cnt100ms.Unsigned.ToString            ' 32: 100ms Count
        If_Count += 1

        buf.Clear()
        For If_Count = 0 To str.Length - 1
            ' ToString("F1") and ToString("F2") use the current culture, which may write a comma
            ' as the decimal separator. When the delimiter is CharCode.Comma, each CharCode.Comma
            ' inside a value becomes CharCode.Period so that one value never splits into two
            ' columns, for example "12,3" becomes "12.3". Other delimiters leave values unchanged.
            If Delimiter = CharCode.Comma Then
                str(If_Count) = str(If_Count).Replace(CharCode.Comma, CharCode.Period)
            End If
            ' Every value, including the last, is followed by Delimiter; the trailing one is cut
            ' below.
            buf.Append(str(If_Count))
            buf.Append(Delimiter)
        Next
        ' After 33 appended delimiters the builder holds at least 33 characters, so this removes
        ' exactly the final delimiter, for example "1;2;" becomes "1;2".
        If 1 < buf.Length Then
            buf.Remove(buf.Length - 1, 1)
        End If

        Return buf.ToString
    End Function

#End Region

End Class
End Namespace

' Holds one failure record that arrives as a fixed-layout hexadecimal text string and exposes each
' recorded value as a typed item object. Set walks the string from offset zero and hands
' consecutive fixed-width slices to the items in a fixed order. CombinedData rebuilds a string by
' appending each item's Hex in that same order. GetItemName and GetItemValue produce a matching
' header row and value row, joined by a caller-chosen delimiter, for tabular export. The
' constructor sizes the arrays before Initialize fills them, so every item exists before Set or
' any reader touches it.
Namespace Protocol.N1
Public Class FailRec91DataItem

#Region "Variables"

  ''' <summary>
  ''' Element count of the reserved block; it sizes _Rsrvd and matches the three "Reserved" header
  ''' columns.
  ''' </summary>
  Private Const _NUM_RSRVD As Integer = 3
  ''' <summary>
  ''' Minimum number of characters Set accepts, also published through the shared Length property.
  ''' </summary>
  Private Const _LEN_DATA As Integer = 128

  ''' <summary>
  ''' Raw string from the most recent Set call that passed the length checks, kept in full including
  ''' any characters past the parsed fields.
  ''' </summary>
  Private _SetData As String

  Private _PumpStSpv As Item.Int08Item
  Private _PumpStMtr As Item.Int08Item
  ''' <summary>
  ''' The per-element arrays start as Nothing and are sized in the constructor; each element is
  ''' created in Initialize.
  ''' </summary>
  Private _AmbPeak() As Item.Int16Item
  Private _AmbVib() As Item.Int16Item
  Private _AmbCrntP() As Item.Int08Item
  Private _AmbCrntM() As Item.Int08Item
  Private _SpdAmb As Item.SpeedItem
  Private _SpdMtr As Item.SpeedItem
  Private _LinkCrnt As Item.Int08Item
  Private _LinkVolt As Item.Int08Item
  Private _TempMtr As Item.TempItem
  Private _TempCtrl As Item.TempItem
  Private _TempBase As Item.TempItem
  Private _TempRotor() As Item.TempItem
  Private _TempTms() As Item.TempItem
  Private _DswIn As Item.Int08Item
  Private _RemIn As Item.Int08Item
  Private _RemOut As Item.Int08Item
  Private _TmsOut As Item.Int08Item
  Private _SetAct As Item.Int16Item
  Private _FuncAct As Item.Int16Item
  ''' <summary>
  ''' Sized from _NUM_RSRVD; every loop over it uses its Length, so changing the constant alone
  ''' resizes parsing, rebuilding and export.
  ''' </summary>
  Private _Rsrvd() As Item.Int16Item
  Private _Cnt100ms As Item.Int16Item
  Private _RemainSec As Item.Int16Item
  Private _CntWr As Item.Int16Item

#End Region

#Region "Contructor"

  ''' <summary>
  ''' Arrays must be allocated before Initialize runs, because Initialize loops over their lengths
  ''' to create the elements.
  ''' </summary>
  Public Sub New()
    ' The arrays are still Nothing here, so Preserve has nothing to keep; each ReDim just
    ' allocates an array whose upper bound is the count minus one, giving NumAxis, NumVib,
    ' NumAxis, NumAxis, 3, 4 and _NUM_RSRVD elements.
    ReDim Preserve _AmbPeak(Item.Amb.Defined.NumAxis - 1)
    ReDim Preserve _AmbVib(Item.Amb.Defined.NumVib - 1)
    ReDim Preserve _AmbCrntP(Item.Amb.Defined.NumAxis - 1)
    ReDim Preserve _AmbCrntM(Item.Amb.Defined.NumAxis - 1)
    ' Three rotor and four TMS temperatures; GetItemValue indexes these elements directly (0..2
    ' and 0..3), so resizing them also requires editing that method and the header names.
    ReDim Preserve _TempRotor(3 - 1)
    ReDim Preserve _TempTms(4 - 1)
    ReDim Preserve _Rsrvd(_NUM_RSRVD - 1)
    ' Initialize is Overridable, so an override in a derived class runs here, before that derived
    ' class's own constructor body.
    Initialize()
  End Sub

#End Region

#Region "Constant Property"

  ''' <summary>
  ''' Shared, so callers can check a candidate string's length before creating a record.
  ''' </summary>
  Public Shared ReadOnly Property Length() As Integer
    Get
      Length = _LEN_DATA
    End Get
  End Property

#End Region

#Region "Property"

  ''' <summary>
  ''' Assigned at the start of Set, before any field is parsed, so it reflects the last accepted
  ''' input even if parsing stopped partway.
  ''' </summary>
  Public ReadOnly Property SetData() As String
    Get
      SetData = _SetData
    End Get
  End Property

  ''' <summary>
  ''' Built fresh on every read by appending each item's Hex in exactly the order Set consumes
  ''' slices, so the field layout stays the same in both directions.
  ''' </summary>
  Public ReadOnly Property CombinedData() As String
    Get
      Dim oData As New System.Text.StringBuilder
      Dim nCnt As Integer

      oData.Append(_PumpStSpv.Hex)
      oData.Append(_PumpStMtr.Hex)

      For nCnt = 0 To _AmbPeak.Length - 1
        oData.Append(_AmbPeak(nCnt).Hex)
      Next

      For nCnt = 0 To _AmbVib.Length - 1
        oData.Append(_AmbVib(nCnt).Hex)
      Next

      ' Plus and minus currents are interleaved per axis (P0, M0, P1, M1, ...), the same pairing
      ' Set reads and GetItemValue writes.
      For nCnt = 0 To Item.Amb.Defined.NumAxis - 1
        oData.Append(_AmbCrntP(nCnt).Hex)
        oData.Append(_AmbCrntM(nCnt).Hex)
      Next

      oData.Append(_SpdAmb.Hex)
      oData.Append(_SpdMtr.Hex)
      oData.Append(_LinkCrnt.Hex)
      oData.Append(_LinkVolt.Hex)
      oData.Append(_TempMtr.Hex)
      oData.Append(_TempCtrl.Hex)
      oData.Append(_TempBase.Hex)

      For nCnt = 0 To _TempRotor.Length - 1
        oData.Append(_TempRotor(nCnt).Hex)
      Next

      For nCnt = 0 To _TempTms.Length - 1
        oData.Append(_TempTms(nCnt).Hex)
      Next

      oData.Append(_DswIn.Hex)
      oData.Append(_RemIn.Hex)
      oData.Append(_RemOut.Hex)
      oData.Append(_TmsOut.Hex)
      oData.Append(_SetAct.Hex)
      oData.Append(_FuncAct.Hex)

      For nCnt = 0 To _Rsrvd.Length - 1
        oData.Append(_Rsrvd(nCnt).Hex)
      Next

      oData.Append(_Cnt100ms.Hex)
      oData.Append(_RemainSec.Hex)
      oData.Append(_CntWr.Hex)

      CombinedData = oData.ToString()
    End Get
  End Property

#Region "Failure Record"

  Public ReadOnly Property PumpStSpv() As Item.Int08Item
    Get
      PumpStSpv = _PumpStSpv
    End Get
  End Property

  Public ReadOnly Property PumpStMtr() As Item.Int08Item
    Get
      PumpStMtr = _PumpStMtr
    End Get
  End Property

  ''' <summary>
  ''' Array properties hand out the internal array reference, so a caller that replaces an element
  ''' changes this record's contents.
  ''' </summary>
  Public ReadOnly Property AmbPeak() As Item.Int16Item()
    Get
      AmbPeak = _AmbPeak
    End Get
  End Property

  Public ReadOnly Property AmbVibration() As Item.Int16Item()
    Get
      AmbVibration = _AmbVib
    End Get
  End Property

  Public ReadOnly Property AmbCurrentPlus() As Item.Int08Item()
    Get
      AmbCurrentPlus = _AmbCrntP
    End Get
  End Property

  Public ReadOnly Property AmbCurrentMinus() As Item.Int08Item()
    Get
      AmbCurrentMinus = _AmbCrntM
    End Get
  End Property

  Public ReadOnly Property SpeedAmb() As Item.SpeedItem
    Get
      SpeedAmb = _SpdAmb
    End Get
  End Property

  Public ReadOnly Property SpeedMtr() As Item.SpeedItem
    Get
      SpeedMtr = _SpdMtr
    End Get
  End Property

  Public ReadOnly Property LinkVoltage() As Item.Int08Item
    Get
      LinkVoltage = _LinkVolt
    End Get
  End Property

  Public ReadOnly Property LinkCurrent() As Item.Int08Item
    Get
      LinkCurrent = _LinkCrnt
    End Get
  End Property

  Public ReadOnly Property TempMotor() As Item.TempItem
    Get
      TempMotor = _TempMtr
    End Get
  End Property

  Public ReadOnly Property TempCtrl() As Item.TempItem
    Get
      TempCtrl = _TempCtrl
    End Get
  End Property

  Public ReadOnly Property TempBase() As Item.TempItem
    Get
      TempBase = _TempBase
    End Get
  End Property

  Public ReadOnly Property TempRotor() As Item.TempItem()
    Get
      TempRotor = _TempRotor
    End Get
  End Property

  Public ReadOnly Property TempTms() As Item.TempItem()
    Get
      TempTms = _TempTms
    End Get
  End Property

  Public ReadOnly Property DswInput() As Item.Int08Item
    Get
      DswInput = _DswIn
    End Get
  End Property

  Public ReadOnly Property RemoteInput() As Item.Int08Item
    Get
      RemoteInput = _RemIn
    End Get
  End Property

  Public ReadOnly Property RemoteOutput() As Item.Int08Item
    Get
      RemoteOutput = _RemOut
    End Get
  End Property

  Public ReadOnly Property TmsOutput() As Item.Int08Item
    Get
      TmsOutput = _TmsOut
    End Get
  End Property

  Public ReadOnly Property SettingActivation() As Item.Int16Item
    Get
      SettingActivation = _SetAct
    End Get
  End Property

  Public ReadOnly Property FunctionActivation() As Item.Int16Item
    Get
      FunctionActivation = _FuncAct
    End Get
  End Property

  Public ReadOnly Property Reserved() As Item.Int16Item()
    Get
      Reserved = _Rsrvd
    End Get
  End Property

  Public ReadOnly Property Count100ms() As Item.Int16Item
    Get
      Count100ms = _Cnt100ms
    End Get
  End Property

  Public ReadOnly Property RemainSec() As Item.Int16Item
    Get
      RemainSec = _RemainSec
    End Get
  End Property

  Public ReadOnly Property CountWrite() As Item.Int16Item
    Get
      CountWrite = _CntWr
    End Get
  End Property

#End Region

#End Region

#Region "Public Method"

  ''' <summary>
  ''' Replaces every item with a new instance, discarding any parsed values. Callers can use it to
  ''' reset a record, and it must run after the arrays are sized.
  ''' </summary>
  Public Overridable Sub Initialize()
    ' Status, digital input/output, activation, reserved and counter items use factor 1 with
    ' CalcIndex.None; GetItemValue prints them as raw whole numbers.
    _PumpStSpv = New Item.Int08Item(1, Item.CalcIndex.None)
    _PumpStMtr = New Item.Int08Item(1, Item.CalcIndex.None)

    For nCnt As Integer = 0 To _AmbPeak.Length - 1
      ' Measurement items use factor 10 with CalcIndex.Divide; GetItemValue reads them through the
      ' Divided or Hz accessors and formats them with one decimal place.
      _AmbPeak(nCnt) = New Item.Int16Item(10, Item.CalcIndex.Divide)
    Next

    For nCnt As Integer = 0 To _AmbVib.Length - 1
      _AmbVib(nCnt) = New Item.Int16Item(10, Item.CalcIndex.Divide)
    Next

    For nCnt As Integer = 0 To Item.Amb.Defined.NumAxis - 1
      _AmbCrntP(nCnt) = New Item.Int08Item(10, Item.CalcIndex.Divide)
      _AmbCrntM(nCnt) = New Item.Int08Item(10, Item.CalcIndex.Divide)
    Next

    _SpdAmb = New Item.SpeedItem(10, Item.CalcIndex.Divide)
    _SpdMtr = New Item.SpeedItem(10, Item.CalcIndex.Divide)
    _LinkCrnt = New Item.Int08Item(10, Item.CalcIndex.Divide)
    _LinkVolt = New Item.Int08Item(10, Item.CalcIndex.Divide)
    ' Temperatures use TempItem with factor 1 and no calculation, and are exported through their
    ' Signed value.
    _TempMtr = New Item.TempItem(1, Item.CalcIndex.None)
    _TempCtrl = New Item.TempItem(1, Item.CalcIndex.None)
    _TempBase = New Item.TempItem(1, Item.CalcIndex.None)

    For nCnt As Integer = 0 To _TempRotor.Length - 1
      _TempRotor(nCnt) = New Item.TempItem(1, Item.CalcIndex.None)
    Next

    For nCnt As Integer = 0 To _TempTms.Length - 1
      _TempTms(nCnt) = New Item.TempItem(1, Item.CalcIndex.None)
    Next

    _DswIn = New Item.Int08Item(1, Item.CalcIndex.None)
    _RemIn = New Item.Int08Item(1, Item.CalcIndex.None)
    _RemOut = New Item.Int08Item(1, Item.CalcIndex.None)
    _TmsOut = New Item.Int08Item(1, Item.CalcIndex.None)
    _SetAct = New Item.Int16Item(1, Item.CalcIndex.None)
    _FuncAct = New Item.Int16Item(1, Item.CalcIndex.None)

    For nCnt As Integer = 0 To _Rsrvd.Length - 1
      _Rsrvd(nCnt) = New Item.Int16Item(1, Item.CalcIndex.None)
    Next

    _Cnt100ms = New Item.Int16Item(1, Item.CalcIndex.None)
    _RemainSec = New Item.Int16Item(1, Item.CalcIndex.None)
    _CntWr = New Item.Int16Item(1, Item.CalcIndex.None)

  End Sub

  ''' <summary>
  ''' Parses Value into every item in layout order and returns True; returns False without changing
  ''' any state when Value is null, empty or shorter than _LEN_DATA.
  ''' </summary>
  Public Overridable Function [Set](Value As String) As Boolean
    If String.IsNullOrEmpty(Value) Then Return False
    ' Only the minimum length is checked; the sum of all field widths must not run past Value's
    ' end, or Substring throws ArgumentOutOfRangeException after the earlier fields have already
    ' been updated.
    If Value.Length < _LEN_DATA Then Return False

    Dim nIndex As Integer

    nIndex = 0

    ' Substring(0) returns the whole of Value, so any trailing characters beyond the parsed fields
    ' are kept in SetData.
    _SetData = Value.Substring(nIndex)


    ' nIndex is a running character offset that is advanced by each field's width right after the
    ' field is read; after the two status fields it equals 2 × Int08Item.Length.
    _PumpStSpv.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    _PumpStMtr.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    ' Loop bounds come from the array lengths set in the constructor, so the number of slices
    ' consumed here follows Item.Amb.Defined.NumAxis and NumVib.
    For nCnt As Integer = 0 To _AmbPeak.Length - 1
      _AmbPeak(nCnt).Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
      nIndex += Item.Int16Item.Length
    Next

    For nCnt As Integer = 0 To _AmbVib.Length - 1
      _AmbVib(nCnt).Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
      nIndex += Item.Int16Item.Length
    Next

    ' Consumes two 8-bit slices per axis, plus first then minus, matching the interleaving in
    ' CombinedData.
    For nCnt As Integer = 0 To Item.Amb.Defined.NumAxis - 1
      _AmbCrntP(nCnt).Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
      nIndex += Item.Int08Item.Length
      _AmbCrntM(nCnt).Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
      nIndex += Item.Int08Item.Length
    Next

    _SpdAmb.Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
    nIndex += Item.Int16Item.Length

    _SpdMtr.Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
    nIndex += Item.Int16Item.Length

    _LinkCrnt.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    _LinkVolt.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    ' The temperature fields, including the rotor and TMS arrays, are sliced with the Int08Item
    ' width even though they are stored in TempItem objects.
    _TempMtr.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    _TempCtrl.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    _TempBase.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    For nCnt As Integer = 0 To _TempRotor.Length - 1
      _TempRotor(nCnt).Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
      nIndex += Item.Int08Item.Length
    Next

    For nCnt As Integer = 0 To _TempTms.Length - 1
      _TempTms(nCnt).Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
      nIndex += Item.Int08Item.Length
    Next

    _DswIn.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    _RemIn.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    _RemOut.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    _TmsOut.Set(Value.Substring(nIndex, Item.Int08Item.Length), True)
    nIndex += Item.Int08Item.Length

    _SetAct.Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
    nIndex += Item.Int16Item.Length

    _FuncAct.Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
    nIndex += Item.Int16Item.Length

    ' After the reserved block come the three trailing counters; each is a 16-bit slice.
    For nCnt As Integer = 0 To _Rsrvd.Length - 1
      _Rsrvd(nCnt).Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
      nIndex += Item.Int16Item.Length
    Next

    _Cnt100ms.Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
    nIndex += Item.Int16Item.Length

    _RemainSec.Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
    nIndex += Item.Int16Item.Length

    _CntWr.Set(Value.Substring(nIndex, Item.Int16Item.Length), True)
    nIndex += Item.Int16Item.Length

    ' Returns True once every field has been assigned; the final nIndex is not compared with
    ' Value.Length, so extra input is accepted silently.
    Return True
  End Function

  ''' <summary>
  ''' Column order here must match GetItemValue one for one, because the two rows are meant to be
  ''' written as header and data of the same table.
  ''' </summary>
  Public Overloads Shared Function GetItemName(Delimiter As Char) As String
    Dim oItem As New System.Text.StringBuilder

    oItem.Append("Pump Operation Mode") : oItem.Append(Delimiter)
    oItem.Append("MD_ST") : oItem.Append(Delimiter)
    ' ChrW(&H3BC) is the Greek small letter mu, giving the unit label "μm".
    oItem.Append("AMB Peak Xh [" & ChrW(&H3BC) & "m 0-p]") : oItem.Append(Delimiter)
    oItem.Append("AMB Peak Yh [" & ChrW(&H3BC) & "m 0-p]") : oItem.Append(Delimiter)
    oItem.Append("AMB Peak Xb [" & ChrW(&H3BC) & "m 0-p]") : oItem.Append(Delimiter)
    oItem.Append("AMB Peak Yb [" & ChrW(&H3BC) & "m 0-p]") : oItem.Append(Delimiter)
    ' Five peak, three vibration and ten current labels are hard-coded, so the header lines up
    ' with the value row only while NumAxis and NumVib yield those counts.
    oItem.Append("AMB Peak Z [" & ChrW(&H3BC) & "m 0-p]") : oItem.Append(Delimiter)
    oItem.Append("AMB Vibration H [" & ChrW(&H3BC) & "m p-p]") : oItem.Append(Delimiter)
    oItem.Append("AMB Vibration B [" & ChrW(&H3BC) & "m p-p]") : oItem.Append(Delimiter)
    oItem.Append("AMB Vibration Z [" & ChrW(&H3BC) & "m p-p]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Xh+[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Xh-[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Yh+[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Yh-[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Xb+[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Xb-[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Yb+[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Yb-[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Z+[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Current Z-[A]") : oItem.Append(Delimiter)
    oItem.Append("AMB Speed [Hz]") : oItem.Append(Delimiter)
    oItem.Append("Motor Speed [Hz]") : oItem.Append(Delimiter)
    oItem.Append("DC-Link Current [A]") : oItem.Append(Delimiter)
    oItem.Append("DC-Link Voltage [V]") : oItem.Append(Delimiter)
    oItem.Append("Pump Temp [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("Ctrl Temp [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("Base Temp [deg.C]") : oItem.Append(Delimiter)
    ' Three rotor and four TMS labels correspond to the fixed indexes GetItemValue reads.
    oItem.Append("Rotor Temp Calc [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("Rotor Temp Main [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("Rotor Temp Adjust [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("TMS Temp 0 [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("TMS Temp 1 [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("TMS Temp 2 [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("TMS Temp 3 [deg.C]") : oItem.Append(Delimiter)
    oItem.Append("Dipswitch Input") : oItem.Append(Delimiter)
    oItem.Append("Remote Input") : oItem.Append(Delimiter)
    oItem.Append("Remote Output") : oItem.Append(Delimiter)
    oItem.Append("TMS Output") : oItem.Append(Delimiter)
    oItem.Append("Activated Setting") : oItem.Append(Delimiter)
    oItem.Append("Activated Function") : oItem.Append(Delimiter)
    oItem.Append("Reserved0") : oItem.Append(Delimiter)
    oItem.Append("Reserved1") : oItem.Append(Delimiter)
    oItem.Append("Reserved2") : oItem.Append(Delimiter)
    oItem.Append("100ms Count") : oItem.Append(Delimiter)
    oItem.Append("Remain Sec Count") : oItem.Append(Delimiter)
    ' No delimiter after the last name, so splitting the row on Delimiter gives exactly one entry
    ' per column.
    oItem.Append("Write Count")

    GetItemName = oItem.ToString()

  End Function

  ''' <summary>
  ''' Builds the value row in the same column order as GetItemName. Each item is shown through the
  ''' accessor that fits its role: Unsigned for status and counters, SignedDivided or Hz with one
  ''' decimal for measurements, Signed for temperatures.
  ''' </summary>
  Public Overloads Function GetItemValue(Delimiter As Char) As String
    Dim oItem As New System.Text.StringBuilder
    Dim nCnt As Integer

    oItem.Append(_PumpStSpv.Unsigned.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_PumpStMtr.Unsigned.ToString()) : oItem.Append(Delimiter)

    For nCnt = 0 To _AmbPeak.Length - 1
      ' "F1" formatting follows the current culture, so the decimal separator can be a comma; a
      ' comma Delimiter would then be ambiguous in the output.
      oItem.Append(_AmbPeak(nCnt).SignedDivided.ToString("F1")) : oItem.Append(Delimiter)
    Next

    For nCnt = 0 To _AmbVib.Length - 1
      oItem.Append(_AmbVib(nCnt).SignedDivided.ToString("F1")) : oItem.Append(Delimiter)
    Next

    For nCnt = 0 To Item.Amb.Defined.NumAxis - 1
      oItem.Append(_AmbCrntP(nCnt).SignedDivided.ToString("F1")) : oItem.Append(Delimiter)
      oItem.Append(_AmbCrntM(nCnt).SignedDivided.ToString("F1")) : oItem.Append(Delimiter)
    Next

    ' Both speeds are shown through the SpeedItem Hz accessor, matching the "[Hz]" header units.
    oItem.Append(_SpdAmb.Hz.ToString("F1")) : oItem.Append(Delimiter)
    oItem.Append(_SpdMtr.Hz.ToString("F1")) : oItem.Append(Delimiter)
    oItem.Append(_LinkCrnt.UnsignedDivided.ToString("F1")) : oItem.Append(Delimiter)
    oItem.Append(_LinkVolt.Unsigned.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TempMtr.Signed.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TempCtrl.Signed.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TempBase.Signed.ToString()) : oItem.Append(Delimiter)

    ' Rotor and TMS temperatures are indexed explicitly rather than looped, so their array sizes
    ' must stay at three and four.
    oItem.Append(_TempRotor(0).Signed.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TempRotor(1).Signed.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TempRotor(2).Signed.ToString()) : oItem.Append(Delimiter)

    oItem.Append(_TempTms(0).Signed.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TempTms(1).Signed.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TempTms(2).Signed.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TempTms(3).Signed.ToString()) : oItem.Append(Delimiter)

    oItem.Append(_DswIn.Unsigned.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_RemIn.Unsigned.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_RemOut.Unsigned.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_TmsOut.Unsigned.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_SetAct.Unsigned.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_FuncAct.Unsigned.ToString()) : oItem.Append(Delimiter)

    For nCnt = 0 To _Rsrvd.Length - 1
      oItem.Append(_Rsrvd(nCnt).Unsigned.ToString()) : oItem.Append(Delimiter)
    Next

    oItem.Append(_Cnt100ms.Unsigned.ToString()) : oItem.Append(Delimiter)
    oItem.Append(_RemainSec.Unsigned.ToString()) : oItem.Append(Delimiter)
    ' Like the header, the last value has no trailing delimiter, which keeps the field count equal
    ' to the column count.
    oItem.Append(_CntWr.Unsigned.ToString())

    GetItemValue = oItem.ToString()

  End Function

#End Region

End Class
End Namespace

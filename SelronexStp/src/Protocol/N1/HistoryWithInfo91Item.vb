' Parses a fixed-layout text record of at least 128 characters into items: codes and modes, AMB
' peak, vibration and current readings, speeds, DC-link values, temperatures, input/output values,
' activation words and two minute counters. The constructor sizes the arrays and then calls
' Initialize, which creates every item. Set walks the string with one running offset. CombinedData
' concatenates the items' Hex text, GetItemNames emits column headers and GetItemValues emits
' formatted values, all in the same order that Set fills the items. Keeping those four sequences
' aligned lets a names line and a values line be written as matching delimited columns.
Imports Selronex.Stp.Item

Namespace Protocol.N1
Public Class HistoryWithInfo91Item
    ''' <summary>
    ''' Set refuses shorter input, but it reads by item Lengths. This check protects the reads only
    ''' while those Lengths add up to no more than 128; otherwise Substring throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Const _LEN_DATA As Integer = 128
    ''' <summary>
    ''' The column count reported by Num. Counted from GetItemNames: 4 codes + 5 peaks + 3
    ''' vibrations + 10 currents + 2 speeds + 2 DC-link + 3 temps + 3 rotor + 4 TMS + 4 I/O + 3
    ''' words + 2 counters = 45. It is not derived from the array sizes, so changing one means
    ''' updating this by hand.
    ''' </summary>
    Private Const _NUM_ITEM As Integer = 45
    Private _SetData As String
    Private _Code As Int08Item
    Private _Conc As Int08Item
    Private _PumpStSpv As Int08Item
    Private _PumpStMtr As Int08Item
    ''' <summary>
    ''' The array fields stay Nothing until the constructor sizes them.
    ''' </summary>
    Private _AmbPeak() As Int16Item
    Private _AmbVib() As Int16Item
    Private _AmbCrntP() As Int08Item
    Private _AmbCrntM() As Int08Item
    Private _SpdAmb As SpeedItem
    Private _SpdMtr As SpeedItem
    Private _LinkCrnt As Int08Item
    Private _LinkVolt As Int08Item
    Private _TempMtr As TempItem
    Private _TempCtrl As TempItem
    Private _TempBase As TempItem
    Private _TempRotor() As TempItem
    Private _TempTms() As TempItem
    Private _DswIn As Int08Item
    Private _RemIn As Int08Item
    Private _RemOut As Int08Item
    Private _TmsOut As Int08Item
    Private _SetAct As Int16Item
    Private _FuncAct As Int16Item
    Private _Rsrvd As Int16Item
    Private _CntPump As Min32Item
    Private _CntCtrl As Min32Item

    Public Sub New()
        ' The arrays must exist before Initialize runs, because Initialize fills each slot by
        ' looping over the array's current length. Array.Resize on a Nothing array creates a new
        ' one of the given size.
        Array.Resize(_AmbPeak, Amb.Defined.NumAxis)
        Array.Resize(_AmbVib, Amb.Defined.NumVib)
        Array.Resize(_AmbCrntP, Amb.Defined.NumAxis)
        Array.Resize(_AmbCrntM, Amb.Defined.NumAxis)
        ' The rotor and TMS counts are literal 3 and 4 here. GetItemNames names exactly that many
        ' and GetItemValues indexes exactly that many, so these three places must change together.
        Array.Resize(_TempRotor, 3)
        Array.Resize(_TempTms, 4)
        Initialize()
    End Sub

    ''' <summary>読み込みデータ長 (byte)</summary>
    Public Shared ReadOnly Property Length() As Integer
        Get
            Return _LEN_DATA
        End Get
    End Property

    ''' <summary>アイテム数</summary>
    Public Shared ReadOnly Property Num() As Integer
        Get
            Return _NUM_ITEM
        End Get
    End Property

    ''' <summary>文字列</summary>
    Public ReadOnly Property SetData() As String
        Get
            Return _SetData
        End Get
    End Property

    ''' <summary>
    ''' Builds a string from each item's Hex text in the order Set reads the items. It differs from
    ''' SetData, which is the raw input including any characters past the parsed fields.
    ''' </summary>
    Public ReadOnly Property CombinedData() As String
        Get
            Dim sb As New System.Text.StringBuilder
            sb.Append(_Code.Hex)
            sb.Append(_Conc.Hex)
            sb.Append(_PumpStSpv.Hex)
            sb.Append(_PumpStMtr.Hex)
            For i As Integer = 0 To _AmbPeak.Length - 1
                sb.Append(_AmbPeak(i).Hex)
            Next i
            For i As Integer = 0 To _AmbVib.Length - 1
                sb.Append(_AmbVib(i).Hex)
            Next i
            ' Plus and minus currents are interleaved per axis (P0, M0, P1, M1, ...). This matches
            ' the order in which Set reads them and GetItemNames lists them (Xh+, Xh-, Yh+, ...).
            For i As Integer = 0 To Amb.Defined.NumAxis - 1
                sb.Append(_AmbCrntP(i).Hex)
                sb.Append(_AmbCrntM(i).Hex)
            Next i
            sb.Append(_SpdAmb.Hex)
            sb.Append(_SpdMtr.Hex)
            sb.Append(_LinkCrnt.Hex)
            sb.Append(_LinkVolt.Hex)
            sb.Append(_TempMtr.Hex)
            sb.Append(_TempCtrl.Hex)
            sb.Append(_TempBase.Hex)
            For i As Integer = 0 To _TempRotor.Length - 1
                sb.Append(_TempRotor(i).Hex)
            Next i
            For i As Integer = 0 To _TempTms.Length - 1
                sb.Append(_TempTms(i).Hex)
            Next i
            sb.Append(_DswIn.Hex)
            sb.Append(_RemIn.Hex)
            sb.Append(_RemOut.Hex)
            sb.Append(_TmsOut.Hex)
            sb.Append(_SetAct.Hex)
            sb.Append(_FuncAct.Hex)
            sb.Append(_Rsrvd.Hex)
            sb.Append(_CntPump.Hex)
            sb.Append(_CntCtrl.Hex)
            Return sb.ToString()
        End Get
    End Property

    ''' <summary>code</summary>
    Public ReadOnly Property Code() As Int08Item
        Get
            Return _Code
        End Get
    End Property
    ''' <summary>Concurrent</summary>
    Public ReadOnly Property Concurrent() As Int08Item
        Get
            Return _Conc
        End Get
    End Property
    ''' <summary>Pump Operation Mode 指令値</summary>
    Public ReadOnly Property PumpStSpv() As Int08Item
        Get
            Return _PumpStSpv
        End Get
    End Property
    ''' <summary>Pump Operation Mode 実測値</summary>
    Public ReadOnly Property PumpStMtr() As Int08Item
        Get
            Return _PumpStMtr
        End Get
    End Property
    ''' <summary>AMB Peak [micro m]</summary>
    Public ReadOnly Property AmbPeak() As Int16Item()
        Get
            Return _AmbPeak
        End Get
    End Property
    ''' <summary>AMB Vibration [micro m]</summary>
    Public ReadOnly Property AmbVibration() As Int16Item()
        Get
            Return _AmbVib
        End Get
    End Property
    ''' <summary>AMB Current +[A]</summary>
    Public ReadOnly Property AmbCurrentPlus() As Int08Item()
        Get
            Return _AmbCrntP
        End Get
    End Property
    ''' <summary>AMB Current -[A]</summary>
    Public ReadOnly Property AmbCurrentMinus() As Int08Item()
        Get
            Return _AmbCrntM
        End Get
    End Property
    ''' <summary>AMB Speed [Hz]</summary>
    Public ReadOnly Property SpeedAmb() As SpeedItem
        Get
            Return _SpdAmb
        End Get
    End Property
    ''' <summary>Motor Speed [Hz]</summary>
    Public ReadOnly Property SpeedMtr() As SpeedItem
        Get
            Return _SpdMtr
        End Get
    End Property
    ''' <summary>Link Voltage [V] DC-Link Voltage</summary>
    Public ReadOnly Property LinkVoltage() As Int08Item
        Get
            Return _LinkVolt
        End Get
    End Property
    ''' <summary>Link Current [A] DC Link Current</summary>
    Public ReadOnly Property LinkCurrent() As Int08Item
        Get
            Return _LinkCrnt
        End Get
    End Property
    ''' <summary>Motor temperature sensor</summary>
    Public ReadOnly Property TempMotor() As TempItem
        Get
            Return _TempMtr
        End Get
    End Property
    ''' <summary>Ctrl Temperature</summary>
    Public ReadOnly Property TempCtrl() As TempItem
        Get
            Return _TempCtrl
        End Get
    End Property
    ''' <summary>Base Temperature</summary>
    Public ReadOnly Property TempBase() As TempItem
        Get
            Return _TempBase
        End Get
    End Property
    ''' <summary>Rotor Temperature Input values</summary>
    Public ReadOnly Property TempRotor() As TempItem()
        Get
            Return _TempRotor
        End Get
    End Property
    ''' <summary>TMS Temperature</summary>
    Public ReadOnly Property TempTms() As TempItem()
        Get
            Return _TempTms
        End Get
    End Property
    ''' <summary>Dipswitch Input</summary>
    Public ReadOnly Property DswInput() As Int08Item
        Get
            Return _DswIn
        End Get
    End Property
    ''' <summary>Remote Input</summary>
    Public ReadOnly Property RemoteInput() As Int08Item
        Get
            Return _RemIn
        End Get
    End Property
    ''' <summary>Remote Output</summary>
    Public ReadOnly Property RemoteOutput() As Int08Item
        Get
            Return _RemOut
        End Get
    End Property
    ''' <summary>TMS Output</summary>
    Public ReadOnly Property TmsOutput() As Int08Item
        Get
            Return _TmsOut
        End Get
    End Property
    ''' <summary>Activated Setting</summary>
    Public ReadOnly Property SettingActivation() As Int16Item
        Get
            Return _SetAct
        End Get
    End Property
    ''' <summary>Activated Function</summary>
    Public ReadOnly Property FunctionActivation() As Int16Item
        Get
            Return _FuncAct
        End Get
    End Property
    ''' <summary>Reserved</summary>
    Public ReadOnly Property Reserved() As Int16Item
        Get
            Return _Rsrvd
        End Get
    End Property
    ''' <summary>Pump Running time [min]</summary>
    Public ReadOnly Property PumpRunning() As Min32Item
        Get
            Return _CntPump
        End Get
    End Property
    ''' <summary>Ctrl Running time [min]</summary>
    Public ReadOnly Property CtrlRunning() As Min32Item
        Get
            Return _CntCtrl
        End Get
    End Property
    ''' <summary>処理前の初期化</summary>
    Public Sub Initialize()
        _Code = New Int08Item(1, CalcIndex.None)
        _Conc = New Int08Item(1, CalcIndex.None)
        _PumpStSpv = New Int08Item(1, CalcIndex.None)
        _PumpStMtr = New Int08Item(1, CalcIndex.None)
        For i As Integer = 0 To _AmbPeak.Length - 1
            ' The AMB peak, vibration and current items, the speeds and the DC-link items are
            ' built with 10 and CalcIndex.Divide; all other items use 1 and CalcIndex.None. Most
            ' of the Divide items are printed by GetItemValues through their divided or Hz values
            ' with one decimal place.
            _AmbPeak(i) = New Int16Item(10, CalcIndex.Divide)
        Next i
        For i As Integer = 0 To _AmbVib.Length - 1
            _AmbVib(i) = New Int16Item(10, CalcIndex.Divide)
        Next i
        For i As Integer = 0 To Amb.Defined.NumAxis - 1
            _AmbCrntP(i) = New Int08Item(10, CalcIndex.Divide)
            _AmbCrntM(i) = New Int08Item(10, CalcIndex.Divide)
        Next i
        _SpdAmb = New SpeedItem(10, CalcIndex.Divide)
        _SpdMtr = New SpeedItem(10, CalcIndex.Divide)
        _LinkCrnt = New Int08Item(10, CalcIndex.Divide)
        _LinkVolt = New Int08Item(10, CalcIndex.Divide)
        _TempMtr = New TempItem(1, CalcIndex.None)
        _TempCtrl = New TempItem(1, CalcIndex.None)
        _TempBase = New TempItem(1, CalcIndex.None)
        For i As Integer = 0 To _TempRotor.Length - 1
            _TempRotor(i) = New TempItem(1, CalcIndex.None)
        Next i
        For i As Integer = 0 To _TempTms.Length - 1
            _TempTms(i) = New TempItem(1, CalcIndex.None)
        Next i
        _DswIn = New Int08Item(1, CalcIndex.None)
        _RemIn = New Int08Item(1, CalcIndex.None)
        _RemOut = New Int08Item(1, CalcIndex.None)
        _TmsOut = New Int08Item(1, CalcIndex.None)
        _SetAct = New Int16Item(1, CalcIndex.None)
        _FuncAct = New Int16Item(1, CalcIndex.None)
        _Rsrvd = New Int16Item(1, CalcIndex.None)
        _CntPump = New Min32Item(1, CalcIndex.None)
        _CntCtrl = New Min32Item(1, CalcIndex.None)
    End Sub
    ''' <summary>文字列を読み込む</summary>
    Public Function [Set](ByVal Value As String) As Boolean
        Dim success As Boolean

        ' On failure, every item and _SetData keep what the last successful Set, or the
        ' constructor, left in them.
        If String.IsNullOrEmpty(Value) = True Then 'データが無効な場合
            success = False
        ElseIf Value.Length < _LEN_DATA Then
            success = False
        Else
            ' Holds the running offset. Each read advances it by the width of the type used for
            ' that read. Adding a field means placing both its read and its advance at the right
            ' spot, and placing it at the same position in CombinedData, GetItemNames,
            ' GetItemValues and _NUM_ITEM.
            Dim i As Integer
            i = 0
            ' Keeps the whole input, including anything beyond the fields that are read.
            _SetData = Value.Substring(i)
            _Code.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _Conc.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _PumpStSpv.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _PumpStMtr.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            ' The AMB loops run over the array lengths, so the characters they take follow
            ' Amb.Defined.NumAxis and NumVib. For example, peaks consume AmbPeak.Length ×
            ' Int16Item.Length characters starting at offset 4 × Int08Item.Length.
            For j As Integer = 0 To _AmbPeak.Length - 1
                _AmbPeak(j).Set((Value.Substring(i, Int16Item.Length)), True)
                i += Int16Item.Length
            Next j
            For j As Integer = 0 To _AmbVib.Length - 1
                _AmbVib(j).Set((Value.Substring(i, Int16Item.Length)), True)
                i += Int16Item.Length
            Next j
            For j As Integer = 0 To Amb.Defined.NumAxis - 1
                _AmbCrntP(j).Set((Value.Substring(i, Int08Item.Length)), True)
                i += Int08Item.Length
                _AmbCrntM(j).Set((Value.Substring(i, Int08Item.Length)), True)
                i += Int08Item.Length
            Next j
            ' Speeds are SpeedItem objects that each take Int16Item.Length characters. The
            ' temperatures that follow are TempItem objects that each take Int08Item.Length
            ' characters.
            _SpdAmb.Set((Value.Substring(i, Int16Item.Length)), True)
            i += Int16Item.Length
            _SpdMtr.Set((Value.Substring(i, Int16Item.Length)), True)
            i += Int16Item.Length
            _LinkCrnt.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _LinkVolt.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _TempMtr.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _TempCtrl.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _TempBase.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            For j As Integer = 0 To _TempRotor.Length - 1
                _TempRotor(j).Set((Value.Substring(i, Int08Item.Length)), True)
                i += Int08Item.Length
            Next j
            For j As Integer = 0 To _TempTms.Length - 1
                _TempTms(j).Set((Value.Substring(i, Int08Item.Length)), True)
                i += Int08Item.Length
            Next j
            _DswIn.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _RemIn.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _RemOut.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _TmsOut.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _SetAct.Set((Value.Substring(i, Int16Item.Length)), True)
            i += Int16Item.Length
            _FuncAct.Set((Value.Substring(i, Int16Item.Length)), True)
            i += Int16Item.Length
            _Rsrvd.Set((Value.Substring(i, Int16Item.Length)), True)
            i += Int16Item.Length
            ' The two minute counters take Int32Item.Length characters each and are the last
            ' fields read.
            _CntPump.Set((Value.Substring(i, Int32Item.Length)), True)
            i += Int32Item.Length
            _CntCtrl.Set((Value.Substring(i, Int32Item.Length)), True)
            i += Int32Item.Length

            success = True
        End If

        Return success
    End Function

    ''' <summary>アイテム名 をカンマで連結した文字列を取得</summary>
    Public Shared Function GetItemNames(ByVal Delimiter As Char) As String
        Dim sb As New System.Text.StringBuilder

        sb.Append("Code") : sb.Append(Delimiter) '0
        sb.Append("Concurrent") : sb.Append(Delimiter)
        ' "Pump Operation Mode" heads the PumpStSpv column, and "MD_ST" heads the PumpStMtr
        ' column.
        sb.Append("Pump Operation Mode") : sb.Append(Delimiter)
        sb.Append("MD_ST") : sb.Append(Delimiter)
        ' The counts of these headers (five peaks, three vibrations, ten currents) line up with
        ' the values only while Amb.Defined.NumAxis and NumVib give arrays of those sizes.
        sb.Append("AMB Peak Xh [micro m 0-p]") : sb.Append(Delimiter) '4
        sb.Append("AMB Peak Yh [micro m 0-p]") : sb.Append(Delimiter)
        sb.Append("AMB Peak Xb [micro m 0-p]") : sb.Append(Delimiter)
        sb.Append("AMB Peak Yb [micro m 0-p]") : sb.Append(Delimiter)
        sb.Append("AMB Peak Z [micro m 0-p]") : sb.Append(Delimiter) '8
        sb.Append("AMB Vibration H [micro m p-p]") : sb.Append(Delimiter)
        sb.Append("AMB Vibration B [micro m p-p]") : sb.Append(Delimiter)
        sb.Append("AMB Vibration Z [micro m p-p]") : sb.Append(Delimiter) '11
        sb.Append("AMB Current Xh+[A]") : sb.Append(Delimiter) '12
        sb.Append("AMB Current Xh-[A]") : sb.Append(Delimiter)
        sb.Append("AMB Current Yh+[A]") : sb.Append(Delimiter)
        sb.Append("AMB Current Yh-[A]") : sb.Append(Delimiter)
        sb.Append("AMB Current Xb+[A]") : sb.Append(Delimiter)
        sb.Append("AMB Current Xb-[A]") : sb.Append(Delimiter)
        sb.Append("AMB Current Yb+[A]") : sb.Append(Delimiter)
        sb.Append("AMB Current Yb-[A]") : sb.Append(Delimiter)
        sb.Append("AMB Current Z+[A]") : sb.Append(Delimiter)
        sb.Append("AMB Current Z-[A]") : sb.Append(Delimiter) '21
        sb.Append("AMB Speed [Hz]") : sb.Append(Delimiter)
        sb.Append("Motor Speed [Hz]") : sb.Append(Delimiter)
        ' Current comes before voltage here, matching Set's read order, even though the properties
        ' are declared in the other order.
        sb.Append("DC-Link Current [A]") : sb.Append(Delimiter) '24
        sb.Append("DC-Link Voltage [V]") : sb.Append(Delimiter)
        ' "Pump Temp" is the column for the _TempMtr item.
        sb.Append("Pump Temp [deg.C]") : sb.Append(Delimiter)
        sb.Append("Ctrl Temp [deg.C]") : sb.Append(Delimiter)
        sb.Append("Base Temp [deg.C]") : sb.Append(Delimiter)
        ' These three rotor headers correspond to _TempRotor(0), (1) and (2) in that order.
        sb.Append("Rotor Temp Calc [deg.C]") : sb.Append(Delimiter)
        sb.Append("Rotor Temp Reception [deg.C]") : sb.Append(Delimiter)
        sb.Append("Rotor Temp Base [deg.C]") : sb.Append(Delimiter) '31
        sb.Append("TMS Temp 1 [deg.C]") : sb.Append(Delimiter)
        sb.Append("TMS Temp 2 [deg.C]") : sb.Append(Delimiter)
        sb.Append("TMS Temp 3 [deg.C]") : sb.Append(Delimiter)
        sb.Append("TMS Temp 4 [deg.C]") : sb.Append(Delimiter)
        sb.Append("Dipswitch Input") : sb.Append(Delimiter) '36
        sb.Append("Remote Input") : sb.Append(Delimiter)
        sb.Append("Remote Output") : sb.Append(Delimiter)
        sb.Append("TMS Output") : sb.Append(Delimiter) '39
        sb.Append("Activated Setting") : sb.Append(Delimiter) '40
        sb.Append("Activated Function") : sb.Append(Delimiter)
        sb.Append("Reserved") : sb.Append(Delimiter) '42
        sb.Append("Pump Running [min]") : sb.Append(Delimiter) '43
        sb.Append("Ctrl Running [min]") '44

        Return sb.ToString()
    End Function
    ''' <summary>設定値  文字列をカンマで連結した文字列を取得</summary>
    Public Function GetItemValues(ByVal Delimiter As Char) As String
        Dim sb As New System.Text.StringBuilder

        sb.Append(_Code.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_Conc.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_PumpStSpv.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_PumpStMtr.Unsigned.ToString()) : sb.Append(Delimiter)
        For i As Integer = 0 To _AmbPeak.Length - 1
            ' The AMB readings go through SignedDivided, so they can be negative.
            sb.Append(_AmbPeak(i).SignedDivided.ToString("F1")) : sb.Append(Delimiter)
        Next i
        For i As Integer = 0 To _AmbVib.Length - 1
            sb.Append(_AmbVib(i).SignedDivided.ToString("F1")) : sb.Append(Delimiter)
        Next i
        For i As Integer = 0 To Amb.Defined.NumAxis - 1
            sb.Append(_AmbCrntP(i).SignedDivided.ToString("F1")) : sb.Append(Delimiter)
            sb.Append(_AmbCrntM(i).SignedDivided.ToString("F1")) : sb.Append(Delimiter)
        Next i

        sb.Append(_SpdAmb.Hz.ToString("F1")) : sb.Append(Delimiter)
        sb.Append(_SpdMtr.Hz.ToString("F1")) : sb.Append(Delimiter)
        ' DC-link current is printed divided, with one decimal place. DC-link voltage on the next
        ' line is printed as the plain unsigned value.
        sb.Append(_LinkCrnt.UnsignedDivided.ToString("F1")) : sb.Append(Delimiter)
        sb.Append(_LinkVolt.Unsigned.ToString()) : sb.Append(Delimiter)
        ' Temperatures are printed as signed integers without a decimal.
        sb.Append(_TempMtr.Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_TempCtrl.Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_TempBase.Signed.ToString()) : sb.Append(Delimiter)
        ' These fixed indices rely on the constructor having sized _TempRotor to 3 and _TempTms to
        ' 4.
        sb.Append(_TempRotor(0).Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_TempRotor(1).Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_TempRotor(2).Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_TempTms(0).Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_TempTms(1).Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_TempTms(2).Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_TempTms(3).Signed.ToString()) : sb.Append(Delimiter)
        sb.Append(_DswIn.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_RemIn.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_RemOut.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_TmsOut.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_SetAct.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_FuncAct.Unsigned.ToString()) : sb.Append(Delimiter)
        sb.Append(_Rsrvd.Unsigned.ToString()) : sb.Append(Delimiter)
        ' The counters are printed through Min, and the last one ends the line without a
        ' delimiter.
        sb.Append(_CntPump.Min.ToString()) : sb.Append(Delimiter)
        sb.Append(_CntCtrl.Min.ToString())

        Return sb.ToString()
    End Function


End Class
End Namespace

' Decodes one fixed-layout record of the 89h sampling-history reply into typed item objects and
' turns it back into text. Set walks an offset through the input string and hands each slice to
' the matching item. CombinedData re-emits the items' Hex text in that same field order, and
' GetItemValue formats the items as delimited display values. The shared GetItemName and
' GetItemUnit build header rows whose columns line up with GetItemValue, so all three can be
' written as aligned rows. The constructor must size the four axis arrays before Initialize
' creates every item with its factor and CalcIndex; Set then only loads text into those prepared
' items.
Imports System.Text
Imports Selronex.Tookit
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Item.Amb

Namespace Protocol.N1

    '*********************************************************************************
    'Class Name 	:HistoryWithInfo89Item
    'Process 	    :
    'Remarks 	    :89h Read sampling-history with additional information
    '*********************************************************************************
    Public Class HistoryWithInfo89Item

        '******************************************************************************
        'Define
        '******************************************************************************
        Private Const _LEN_DATA As Integer = 128
        ''' <summary>
        ''' Column count of the name, unit and value rows; GetItemValue sizes its array with it, so
        ''' it must equal 15 + 3 × NumAxis + NumVib (four leading bytes, peaks, vibrations, paired
        ''' currents, two speeds, two DC-link, three temperatures, two inputs, two counters); with
        ''' the five axis and three vibration labels in GetItemName that gives 15 + 15 + 3 = 33.
        ''' </summary>
        Private Const _NUM_ITEM As Integer = 33

        '******************************************************************************
        'Local Data
        '******************************************************************************
        Private _SetData As String

        ''' <summary>
        ''' Each field holds one parsed record field and is read and written in wire order, except
        ''' that the plus and minus current arrays are interleaved per axis on the wire.
        ''' </summary>
        Private _Code As Int08Item
        Private _Conc As Int08Item
        Private _PumpStSpv As Int08Item
        Private _PumpStMtr As Int08Item
        ''' <summary>
        ''' The four arrays start as Nothing and get their sizes only in the constructor, so
        ''' Initialize, Set and every formatter depend on the constructor having run.
        ''' </summary>
        Private _AmbPeak() As Int16Item
        Private _AmbVib() As Int16Item
        Private _AmbCrntP() As Int16Item
        Private _AmbCrntM() As Int16Item
        Private _SpdAmb As SpeedItem
        Private _SpdMtr As SpeedItem
        Private _LinkCrnt As Int16Item
        Private _LinkVolt As Int16Item
        Private _TempMtr As Int16Item
        Private _TempCtrl As Int16Item
        Private _TempBase As Int16Item
        Private _DswIn As Int08Item
        Private _RemIn As Int08Item
        ''' <summary>
        ''' The running-time counters are Min32Item, but Set slices them with Int32Item.Length, so
        ''' that length fixes their width in the record.
        ''' </summary>
        Private _CntPump As Min32Item
        Private _CntCtrl As Min32Item

        '******************************************************************************
        'Constructor
        '******************************************************************************
        Sub New()

            ' Array.Resize on a Nothing array creates a new array of the requested length with
            ' every slot Nothing; Initialize fills those slots, which is why it must follow these
            ' calls. Peaks and both current arrays use NumAxis, vibration uses NumVib.
            Call System.Array.Resize(Of Int16Item)(_AmbPeak, Item.Amb.Defined.NumAxis)
            Call System.Array.Resize(Of Int16Item)(_AmbVib, Item.Amb.Defined.NumVib)
            Call System.Array.Resize(Of Int16Item)(_AmbCrntP, Item.Amb.Defined.NumAxis)
            Call System.Array.Resize(Of Int16Item)(_AmbCrntM, Item.Amb.Defined.NumAxis)

            ' Creates every item, so no property returns a Nothing item or array slot on a new
            ' instance, even before Set is called.
            Call Initialize()

        End Sub

        '******************************************************************************
        'Property (Define)
        '******************************************************************************
        '****************************************************************************************
        Public Shared ReadOnly Property Length() As Integer
            Get
                ' Shared, so callers can check or cut a record to this length without an instance;
                ' it is the minimum length Set accepts.
                Return _LEN_DATA
            End Get
        End Property

        '******************************************************************************
        Public Shared ReadOnly Property Num() As Integer
            Get
                ' Number of columns in the rows from GetItemName, GetItemUnit and GetItemValue.
                Return _NUM_ITEM
            End Get
        End Property

        '******************************************************************************
        'Property (Local Data)
        '******************************************************************************
        '****************************************************************************************
        Public ReadOnly Property SetData() As String
            Get
                ' Whole string from the last successful Set, including any characters past
                ' _LEN_DATA; Nothing until the first successful Set, and a rejected Set leaves it
                ' unchanged.
                Return _SetData
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property CombinedData() As String
            Get

                ' Rebuilt on each read from the current items, not from _SetData, so it drops any
                ' characters past the parsed fields. Its order must stay identical to Set: bytes,
                ' peaks, vibrations, plus and minus current alternating per axis, speeds, DC-link,
                ' temperatures, inputs, counters.
                Dim retvalue As New StringBuilder

                retvalue.Append(_Code.Hex)
                retvalue.Append(_Conc.Hex)
                retvalue.Append(_PumpStSpv.Hex)
                retvalue.Append(_PumpStMtr.Hex)
                For i As Integer = 0 To _AmbPeak.Length - 1
                    retvalue.Append(_AmbPeak(i).Hex)
                Next
                For i As Integer = 0 To _AmbVib.Length - 1
                    retvalue.Append(_AmbVib(i).Hex)
                Next
                ' Uses NumAxis instead of an array length because both current arrays share that
                ' size; plus comes before minus for each axis, as in Set.
                For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                    retvalue.Append(_AmbCrntP(i).Hex)
                    retvalue.Append(_AmbCrntM(i).Hex)
                Next
                retvalue.Append(_SpdAmb.Hex)
                retvalue.Append(_SpdMtr.Hex)
                retvalue.Append(_LinkCrnt.Hex)
                retvalue.Append(_LinkVolt.Hex)
                retvalue.Append(_TempMtr.Hex)
                retvalue.Append(_TempCtrl.Hex)
                retvalue.Append(_TempBase.Hex)
                retvalue.Append(_DswIn.Hex)
                retvalue.Append(_RemIn.Hex)
                retvalue.Append(_CntPump.Hex)
                retvalue.Append(_CntCtrl.Hex)

                Return retvalue.ToString

            End Get
        End Property

        '**************************************************
        Public ReadOnly Property Code() As Int08Item
            Get
                Return _Code
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property Concurrent() As Int08Item
            Get
                Return _Conc
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property PumpStSpv() As Int08Item
            Get
                Return _PumpStSpv
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property PumpStMtr() As Int08Item
            Get
                Return _PumpStMtr
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property AmbPeak() As Int16Item()
            Get
                ' Returns the array itself, so a caller that changes its slots changes what
                ' CombinedData and GetItemValue produce for this instance.
                Return _AmbPeak
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property AmbVibration() As Int16Item()
            Get
                Return _AmbVib
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property AmbCurrentPlus() As Int16Item()
            Get
                Return _AmbCrntP
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property AmbCurrentMinus() As Int16Item()
            Get
                Return _AmbCrntM
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property SpeedAmb() As SpeedItem
            Get
                Return _SpdAmb
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property SpeedMtr() As SpeedItem
            Get
                Return _SpdMtr
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property LinkVoltage() As Int16Item
            Get
                Return _LinkVolt
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property LinkCurrent() As Int16Item
            Get
                Return _LinkCrnt
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property TempMotor() As Int16Item
            Get
                Return _TempMtr
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property TempCtrl() As Int16Item
            Get
                Return _TempCtrl
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property TempBase() As Int16Item
            Get
                Return _TempBase
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property DswInput() As Int08Item
            Get
                Return _DswIn
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property RemoteInput() As Int08Item
            Get
                Return _RemIn
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property PumpRunning() As Min32Item
            Get
                ' These two counters are printed through their Min property under the [min] unit
                ' in the header rows.
                Return _CntPump
            End Get
        End Property

        '**************************************************
        Public ReadOnly Property CtrlRunning() As Min32Item
            Get
                Return _CntCtrl
            End Get
        End Property

        '******************************************************************************
        'Public Method
        '******************************************************************************
        '**************************************************
        Public Sub Initialize()

            'Code
            _Code = New Int08Item(1, CalcIndex.None)

            'Concurrent
            _Conc = New Int08Item(1, CalcIndex.None)

            'Pump Operation Mode
            _PumpStSpv = New Int08Item(1, CalcIndex.None)
            ' Initialize does not touch _SetData, so after a call SetData can still show the last
            ' accepted string while the items no longer hold its values.
            _PumpStMtr = New Int08Item(1, CalcIndex.None)

            'AMB Peak
            For i As Integer = 0 To _AmbPeak.Length - 1
                ' Peaks and vibrations are built with 10 and CalcIndex.Divide and the currents
                ' with 1000; GetItemValue prints their SignedDivided values with F1 and F2, so a
                ' change of factor here may need a matching format change there.
                _AmbPeak(i) = New Int16Item(10, CalcIndex.Divide)
            Next

            'AMB Vibration
            For i As Integer = 0 To _AmbVib.Length - 1
                _AmbVib(i) = New Int16Item(10, CalcIndex.Divide)
            Next

            'AMB Current
            For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                ' Filled in one loop because both current arrays have NumAxis slots.
                _AmbCrntP(i) = New Int16Item(1000, CalcIndex.Divide)
                _AmbCrntM(i) = New Int16Item(1000, CalcIndex.Divide)
            Next

            'AMB & Motor Speed
            _SpdAmb = New SpeedItem(1, CalcIndex.None)
            ' Built as SpeedItem, yet Set slices them with Int16Item.Length and GetItemValue
            ' prints their UnsignedDivided value with one decimal.
            _SpdMtr = New SpeedItem(1, CalcIndex.None)

            'DC-Link
            _LinkCrnt = New Int16Item(10, CalcIndex.Divide)
            ' DC-link current and voltage share factor 10 with CalcIndex.Divide and are printed
            ' with one decimal through UnsignedDivided, unlike the signed AMB values.
            _LinkVolt = New Int16Item(10, CalcIndex.Divide)

            'TEMP
            _TempMtr = New Int16Item(1, CalcIndex.None)
            ' Temperatures use factor 1 with CalcIndex.None and are printed as whole Signed
            ' values, so readings below zero keep their minus sign.
            _TempCtrl = New Int16Item(1, CalcIndex.None)
            _TempBase = New Int16Item(1, CalcIndex.None)

            'I/O
            _DswIn = New Int08Item(1, CalcIndex.None)
            ' Both inputs are printed as Unsigned whole numbers.
            _RemIn = New Int08Item(1, CalcIndex.None)

            'Running Time
            _CntPump = New Min32Item(1, CalcIndex.None)
            ' Both counters use factor 1 with CalcIndex.None.
            _CntCtrl = New Min32Item(1, CalcIndex.None)

        End Sub

        '**************************************************
        Public Function [Set](ByVal Value As String) As Boolean

            ' Rejects Nothing, empty and any string shorter than _LEN_DATA before touching a
            ' field, so a False return leaves every item and _SetData unchanged. Longer strings
            ' are accepted and only the leading slices are parsed; _LEN_DATA must cover the sum of
            ' all slice widths, since no later length check guards the Substring calls.
            If String.IsNullOrEmpty(Value) Then
                Return False
            ElseIf Value.Length < _LEN_DATA Then
                Return False
            End If

            ' ptr is the running offset: each field reads a fixed-width slice at ptr and then
            ' advances ptr by that same width. Inserting, removing or reordering a field therefore
            ' shifts every later slice and must be mirrored in CombinedData.
            Dim ptr As Integer = 0
            ' Substring from offset 0 keeps the whole input, including any characters past the
            ' parsed fields.
            _SetData = Value.Substring(ptr)

            'Code
            _Code.Set(Value.Substring(ptr, Int08Item.Length), True)
            ptr += Int08Item.Length

            'Concurrent
            _Conc.Set(Value.Substring(ptr, Int08Item.Length), True)
            ptr += Int08Item.Length

            'Pump Operation Mode
            _PumpStSpv.Set(Value.Substring(ptr, Int08Item.Length), True)
            ptr += Int08Item.Length
            _PumpStMtr.Set(Value.Substring(ptr, Int08Item.Length), True)
            ptr += Int08Item.Length

            'AMB Peak
            For i As Integer = 0 To _AmbPeak.Length - 1
                _AmbPeak(i).Set(Value.Substring(ptr, Int16Item.Length), True)
                ptr += Int16Item.Length
            Next

            'AMB Vibration
            For i As Integer = 0 To _AmbVib.Length - 1
                _AmbVib(i).Set(Value.Substring(ptr, Int16Item.Length), True)
                ptr += Int16Item.Length
            Next

            'AMB Current
            For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                ' Plus and minus currents alternate per axis: with two axes the slices run P0, M0,
                ' P1, M1, never all plus values first.
                _AmbCrntP(i).Set(Value.Substring(ptr, Int16Item.Length), True)
                ptr += Int16Item.Length
                _AmbCrntM(i).Set(Value.Substring(ptr, Int16Item.Length), True)
                ptr += Int16Item.Length
            Next

            'AMB & Motor Speed
            _SpdAmb.Set(Value.Substring(ptr, Int16Item.Length), True)
            ptr += Int16Item.Length
            _SpdMtr.Set(Value.Substring(ptr, Int16Item.Length), True)
            ptr += Int16Item.Length

            'DC-Link
            _LinkCrnt.Set(Value.Substring(ptr, Int16Item.Length), True)
            ptr += Int16Item.Length
            _LinkVolt.Set(Value.Substring(ptr, Int16Item.Length), True)
            ptr += Int16Item.Length

            'TEMP
            _TempMtr.Set(Value.Substring(ptr, Int16Item.Length), True)
            ptr += Int16Item.Length
            _TempCtrl.Set(Value.Substring(ptr, Int16Item.Length), True)
            ptr += Int16Item.Length
            _TempBase.Set(Value.Substring(ptr, Int16Item.Length), True)
            ptr += Int16Item.Length

            'I/O
            _DswIn.Set(Value.Substring(ptr, Int08Item.Length), True)
            ptr += Int08Item.Length
            _RemIn.Set(Value.Substring(ptr, Int08Item.Length), True)
            ptr += Int08Item.Length

            'Runnning Time
            _CntPump.Set(Value.Substring(ptr, Int32Item.Length), True)
            ptr += Int32Item.Length
            _CntCtrl.Set(Value.Substring(ptr, Int32Item.Length), True)
            ptr += Int32Item.Length

            ' The items' own Set results are not checked, so True only means the input passed the
            ' null and length test.
            Return True

        End Function

        '******************************************************************************
        Public Shared Function GetItemName(ByVal Delimiter As Char) As String

            ' Header text in GetItemValue's column order, with one delimiter between names and
            ' none after the last, giving 33 names. The peak and current labels name five axes and
            ' the vibration labels three, so they must change together with NumAxis and NumVib.
            Dim ItemName As New StringBuilder

            'Code
            ItemName.Append("Code")
            ItemName.Append(Delimiter)
            'Concurrent
            ItemName.Append("Concurrent")
            ItemName.Append(Delimiter)
            'Pump Operation Mode
            ItemName.Append("Pump Operation Mode")
            ItemName.Append(Delimiter)
            ' Second pump-mode column, aligned with _PumpStMtr.
            ItemName.Append("MD_ST")
            ItemName.Append(Delimiter)
            'AMB Peak
            ItemName.Append("AMB Peak Xh")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Peak Yh")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Peak Xb")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Peak Yb")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Peak Z")
            ItemName.Append(Delimiter)
            'AMB Vibration
            ItemName.Append("AMB Vibration H")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Vibration B")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Vibration Z")
            ItemName.Append(Delimiter)
            'AMB Current
            ItemName.Append("AMB Current Xh+")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Xh-")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Yh+")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Yh-")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Xb+")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Xb-")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Yb+")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Yb-")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Z+")
            ItemName.Append(Delimiter)
            ItemName.Append("AMB Current Z-")
            ItemName.Append(Delimiter)
            'AMB & Motor Speed
            ItemName.Append("AMB Speed")
            ItemName.Append(Delimiter)
            ItemName.Append("Motor Speed")
            ItemName.Append(Delimiter)
            'DC-Link
            ItemName.Append("DC-Link Current")
            ItemName.Append(Delimiter)
            ItemName.Append("DC-Link Voltage")
            ItemName.Append(Delimiter)
            'TEMP
            ItemName.Append("Pump Temp")
            ItemName.Append(Delimiter)
            ItemName.Append("Ctrl Temp")
            ItemName.Append(Delimiter)
            ItemName.Append("Base Temp")
            ItemName.Append(Delimiter)
            'I/O
            ItemName.Append("Dipswitch Input")
            ItemName.Append(Delimiter)
            ItemName.Append("Remote Input")
            ItemName.Append(Delimiter)
            'Running Time
            ItemName.Append("Pump Running")
            ItemName.Append(Delimiter)
            ' No delimiter follows the last name, so the row has 32 delimiters, the same as
            ' GetItemValue after its trailing one is stripped.
            ItemName.Append("Ctrl Running")

            Return ItemName.ToString

        End Function

        '******************************************************************************
        Public Shared Function GetItemUnit(ByVal Delimiter As Char) As String

            ' Unit row aligned column by column with GetItemName; columns without a unit stay
            ' empty, so with a comma delimiter the row starts ",,,,[micro m 0-p]".
            Dim ItemUnit As New StringBuilder

            'Code
            ItemUnit.Append("")
            ItemUnit.Append(Delimiter)
            'Concurrent
            ItemUnit.Append("")
            ItemUnit.Append(Delimiter)
            'Pump Operation Mode
            ItemUnit.Append("")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("")
            ItemUnit.Append(Delimiter)
            'AMB Peak
            ItemUnit.Append("[micro m 0-p]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[micro m 0-p]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[micro m 0-p]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[micro m 0-p]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[micro m 0-p]")
            ItemUnit.Append(Delimiter)
            'AMB Vibration
            ItemUnit.Append("[micro m p-p]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[micro m p-p]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[micro m p-p]")
            ItemUnit.Append(Delimiter)
            'AMB Current
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            'AMB & Motor Speed
            ItemUnit.Append("[Hz]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[Hz]")
            ItemUnit.Append(Delimiter)
            'DC- Link
            ItemUnit.Append("[A]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[V]")
            ItemUnit.Append(Delimiter)
            'TEMP
            ItemUnit.Append("[deg.C]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[deg.C]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[deg.C]")
            ItemUnit.Append(Delimiter)
            'I/O
            ItemUnit.Append("")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("")
            ItemUnit.Append(Delimiter)
            'Runnning Time
            ItemUnit.Append("[min]")
            ItemUnit.Append(Delimiter)
            ItemUnit.Append("[min]")

            Return ItemUnit.ToString

        End Function

        '**************************************************
        Public Function GetItemValue(ByVal Delimiter As Char) As String

            ' idx walks Value in the same order as GetItemName; the array has exactly _NUM_ITEM
            ' slots, so the item counts taken from the arrays and NumAxis must total that number.
            Dim idx As Integer = 0
            Dim Value(_NUM_ITEM - 1) As String
            Dim RetValue As New StringBuilder

            ' Byte fields are printed as unsigned whole numbers with no scaling.
            Value(idx) = _Code.Unsigned.ToString
            idx += 1
            Value(idx) = _Conc.Unsigned.ToString
            idx += 1

            Value(idx) = _PumpStSpv.Unsigned.ToString
            idx += 1
            Value(idx) = _PumpStMtr.Unsigned.ToString
            idx += 1

            For i As Integer = 0 To _AmbPeak.Length - 1
                ' ToString("F1") keeps one decimal and uses the current culture, so 12.34 prints
                ' as 12.3 and the decimal separator can differ by culture; the final loop deals
                ' with that for one delimiter.
                Value(idx) = _AmbPeak(i).SignedDivided.ToString("F1")
                idx += 1
            Next

            For i As Integer = 0 To _AmbVib.Length - 1
                Value(idx) = _AmbVib(i).SignedDivided.ToString("F1")
                idx += 1
            Next

            For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                ' F2 keeps two decimals for the currents; for example a SignedDivided value of
                ' -1.236 prints as -1.24.
                Value(idx) = _AmbCrntP(i).SignedDivided.ToString("F2")
                idx += 1
                Value(idx) = _AmbCrntM(i).SignedDivided.ToString("F2")
                idx += 1
            Next
            Value(idx) = _SpdAmb.UnsignedDivided.ToString("F1")
            idx += 1
            Value(idx) = _SpdMtr.UnsignedDivided.ToString("F1")
            idx += 1

            ' DC-link values use UnsignedDivided, so they are printed without a sign.
            Value(idx) = _LinkCrnt.UnsignedDivided.ToString("F1")
            idx += 1
            Value(idx) = _LinkVolt.UnsignedDivided.ToString("F1")
            idx += 1

            ' Temperatures print the Signed value with no decimals.
            Value(idx) = _TempMtr.Signed.ToString
            idx += 1
            Value(idx) = _TempCtrl.Signed.ToString
            idx += 1
            Value(idx) = _TempBase.Signed.ToString
            idx += 1

            Value(idx) = _DswIn.Unsigned.ToString
            idx += 1
            Value(idx) = _RemIn.Unsigned.ToString
            idx += 1

            ' Counters print their Min value as a whole number.
            Value(idx) = _CntPump.Min.ToString
            idx += 1
            Value(idx) = _CntCtrl.Min.ToString
            idx += 1

            RetValue.Clear()
            For i As Integer = 0 To Value.Length - 1
                ' When the delimiter equals CharCode.Comma, each CharCode.Comma inside a value
                ' becomes CharCode.Period so a culture-formatted decimal cannot split one value
                ' into two fields; other delimiters leave values as formatted.
                If Delimiter = CharCode.Comma Then
                    Value(i) = Value(i).Replace(CharCode.Comma, CharCode.Period)
                End If
                RetValue.Append(Value(i))
                RetValue.Append(Delimiter)
            Next
            ' Strips the one delimiter the loop leaves after the last value; for example values 1,
            ' 2, 3 with ';' build "1;2;3;" and end as "1;2;3".
            If RetValue.Length > 1 Then
                Call RetValue.Remove(RetValue.Length - 1, 1)
            End If

            Return RetValue.ToString

        End Function

    End Class

End Namespace

' Splits fixed-width text records into typed sub-items and can rebuild the text from them. The two
' version items keep a fixed-length string through StringsItem and read hex digits at fixed
' positions. Each history item's Set checks a minimum length and stores the whole input in
' SetData. It then cuts consecutive fields using each item type's shared Length, moving an index
' forward. CombinedData appends the fields back in that same order, so reading and rebuilding must
' change together. Every constructor that has an Initialize calls it first, because that method
' creates the sub-items Set and CombinedData use, and Autotest89Item only maps status bit indices
' to text.
Imports System.Text
Imports Selronex.Stp.Item

Namespace Protocol.Char

    ''' <summary>
    ''' Holds a 4-character version field: characters 0–1 are the major number in hex, character 2
    ''' the minor and character 3 the revision.
    ''' </summary>
    Public Class UserVersionItem : Inherits StringsItem
        Private Const _LEN_DATA As Integer = 4

        Private _Prefix As String

        Public Sub New(Optional ByVal PreFix As String = Nothing)
            ' The base is built with length 0, and Initialize right after resizes it to _LEN_DATA
            ' with a '0' fill, so a new item reads as version 0.0.
            MyBase.New(0, " "c)
            Call Me.Initialize(PreFix)
        End Sub

        ''' <summary>
        ''' Shared and Overloads so callers can get the field width from the type, without an
        ''' instance, when slicing a longer record.
        ''' </summary>
        Public Overloads Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        Public Property Prefix As String
            Get
                Return Me._Prefix
            End Get
            Set(ByVal value As String)
                Me._Prefix = value
            End Set
        End Property

        ''' <summary>
        ''' Example: Strings "1A23" gives major 0x1A = 26, minor 2 and revision 3, so the result is
        ''' "26.2", or "26.2.3" with WithRevision. A null or empty Strings gives "0.0". A non-empty
        ''' Strings shorter than 4 characters makes Substring throw.
        ''' </summary>
        Public ReadOnly Property Version(Optional ByVal WithRevision As Boolean = False) As String
            Get
                Dim major As Byte = 0
                Dim minor As Byte = 0
                Dim revision As Byte = 0
                Dim prev As String = Me.Strings

                If Not String.IsNullOrEmpty(prev) Then
                    ' TryParse sets the output to 0 when parsing fails, so a non-hex character
                    ' shows as 0 instead of raising an error.
                    Byte.TryParse(prev.Substring(0, 2), Globalization.NumberStyles.HexNumber, Nothing, major)
                    Byte.TryParse(prev.Substring(2, 1), Globalization.NumberStyles.HexNumber, Nothing, minor)
                    Byte.TryParse(prev.Substring(3, 1), Globalization.NumberStyles.HexNumber, Nothing, revision)
                End If

                If WithRevision = True Then
                    Return String.Format("{0}.{1}.{2}", major, minor, revision)
                Else
                    Return String.Format("{0}.{1}", major, minor)
                End If
            End Get
        End Property
        Public ReadOnly Property VersionWithPrefix(Optional ByVal WithRevision As Boolean = False) As String
            Get
                ' String.Format turns a Nothing prefix into an empty string, so without a prefix
                ' this is just Version.
                Return String.Format("{0}{1}", Me._Prefix, Me.Version(WithRevision))
            End Get
        End Property

        Public Sub Initialize(Optional ByVal PreFix As String = Nothing)
            MyBase.Initialize(_LEN_DATA, "0"c)

            Me._Prefix = PreFix
        End Sub
    End Class

    ''' <summary>
    ''' Holds a 6-character service version: characters 0–1 are the pump type, character 2 the spec
    ''' and characters 3–5 a hex number. It starts filled with spaces.
    ''' </summary>
    Public Class ServiceVersionItem : Inherits StringsItem
        Private Const _LEN_DATA As Integer = 6

        Private _Prefix As String

        Public Sub New(Optional ByVal PreFix As String = Nothing)
            MyBase.New(0, " "c)
            Call Me.Initialize(PreFix)
        End Sub

        Public Overloads Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        Public Property Prefix As String
            Get
                Return Me._Prefix
            End Get
            Set(ByVal value As String)
                Me._Prefix = value
            End Set
        End Property
        Public ReadOnly Property Version() As String
            Get
                ' Returns the raw base string with no parsing, unlike UserVersionItem.Version.
                Return Me._Str
            End Get
        End Property
        Public ReadOnly Property VersionWithPrefix() As String
            Get
                Return String.Format("{0}{1}", Me._Prefix, Me._Str)
            End Get
        End Property
        Public ReadOnly Property PumpType() As String
            Get
                ' PumpType, Spec and Number cut fixed positions out of _Str, so they depend on
                ' _Str keeping its 6-character width.
                Return Me._Str.Substring(0, 2)
            End Get
        End Property
        Public ReadOnly Property Spec() As String
            Get
                Return Me._Str.Substring(2, 1)
            End Get
        End Property
        Public ReadOnly Property Number() As Integer
            Get
                Dim databyte As Integer = 0

                ' Three hex digits give 0 to 4095, for example "0FF" gives 255. The all-space
                ' initial fill has no digits, so it returns -1.
                If Int32.TryParse(Me._Str.Substring(3, 3), Globalization.NumberStyles.HexNumber, Nothing, databyte) = True Then
                    Return databyte
                Else
                    Return -1
                End If
            End Get
        End Property

        Public Sub Initialize(Optional ByVal PreFix As String = Nothing)
            Call MyBase.Initialize(_LEN_DATA, " "c)

            Me._Prefix = PreFix
        End Sub
    End Class

    ''' <summary>
    ''' Static lookups for status bits 0 to 15. Every bit has a name with a two-digit prefix, but
    ''' only bits 0 to 5 have a failure description.
    ''' </summary>
    Public Class Autotest89Item
        Public Shared ReadOnly Property StatusBitName(ByVal Index As Integer) As String
            Get
                Dim Bname As String = String.Empty

                Select Case Index
                    Case 15 : Bname = "15  Autotest Discontinue"
                    Case 14 : Bname = "14  Tuning Complete"
                    Case 13 : Bname = "13  Tuning Start"
                    Case 12 : Bname = "12  EEPROM Retry"
                    Case 11 : Bname = "11  Rotation"
                    Case 10 : Bname = "10  EEPROM Init"
                    Case 9 : Bname = "09  Levitation OK"
                    Case 8 : Bname = "08  Levitation Start"
                    Case 7 : Bname = "07  Pump ID OK"
                    Case 6 : Bname = "06  Pump ID R"
                    Case 5 : Bname = "05  Pump ID Voltage"
                    Case 4 : Bname = "04  Checksum1 OK"
                    Case 3 : Bname = "03  Checksum0 OK"
                    Case 2 : Bname = "02  EEPROM Copy"
                    Case 1 : Bname = "01  AMB ID Read"
                    Case 0 : Bname = "00  AMB Init"
                    ' Any index outside 0 to 15 gets the shared undefined text instead of an empty
                    ' string.
                    Case Else : Bname = Defined.Text.Undefined
                End Select

                Return Bname
            End Get
        End Property
        Public Shared ReadOnly Property StatusBitDescription(ByVal Index As Integer) As String
            Get
                Dim Bdesc As String = String.Empty

                Select Case Index
                    Case 5 : Bdesc = "Incorrect EEPROM Checksum1"
                    Case 4 : Bdesc = "Incorrect EEPROM Checksum0"
                    Case 3 : Bdesc = "EEPROM Initialization Failure Occurred"
                    Case 2 : Bdesc = "EEPROM Access Failure Occurred"
                    Case 1 : Bdesc = "AMB Control Initialization Failure Occurred"
                    Case 0 : Bdesc = "Motor Dirver Initialization Failure Occurred"
                    ' This case matches but assigns nothing, so bits 6 to 15 return String.Empty
                    ' rather than the undefined text.
                    Case 6, 7, 8, 9, 10, 11, 12, 13, 14, 15 ' data not changed in the 89 log data
                    Case Else : Bdesc = Defined.Text.Undefined
                End Select

                Return Bdesc
            End Get
        End Property

        Public Sub New()

        End Sub
    End Class

    ''' <summary>
    ''' A 56-character record made of a pump ID, a 20-character pump serial, a 20-character
    ''' controller serial, a clock and a one-field code, in that order.
    ''' </summary>
    Public Class History59Item
        Private Const _LEN_SN As Integer = 20
        Private Const _LEN_DATA As Integer = 56

        Private _SetData As String

        'Data
        Private _PumpId As Int16Item

        Private _PumpSn As AsciiItem
        Private _CtrlSn As AsciiItem

        Private _Clock As ClockItem

        Private _Code As Int08Item

        Public Sub New()
            Call Me.Initialize()
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property
        ''' <summary>
        ''' Appends the same fields in the same order that Set reads them, so a record read by Set
        ''' can be rebuilt here.
        ''' </summary>
        Public ReadOnly Property CombinedData As String
            Get
                Dim asbData As New System.Text.StringBuilder

                asbData.Append(Me._PumpId.Hex)
                asbData.Append(Me._PumpSn.Strings)
                asbData.Append(Me._CtrlSn.Strings)

                asbData.Append(Me._Clock.CombinedData)

                asbData.Append(Me._Code.Hex)

                Return asbData.ToString
            End Get
        End Property
        Public ReadOnly Property SetData() As String
            Get
                Return Me._SetData
            End Get
        End Property

        Public ReadOnly Property PumpID() As Int16Item
            Get
                Return Me._PumpId
            End Get
        End Property
        Public ReadOnly Property PumpSerialNumber() As AsciiItem
            Get
                Return Me._PumpSn
            End Get
        End Property
        Public ReadOnly Property CtrlSerialNumber() As AsciiItem
            Get
                Return Me._CtrlSn
            End Get
        End Property

        Public ReadOnly Property Clock() As ClockItem
            Get
                Return Me._Clock
            End Get
        End Property

        Public ReadOnly Property Code() As Int08Item
            Get
                Return Me._Code
            End Get
        End Property

        Public Sub Initialize()
            Me._PumpId = New Int16Item(1, CalcIndex.None)
            ' Both serial numbers are ASCII items _LEN_SN wide and filled with spaces, matching
            ' the 20-character slices that Set takes.
            Me._CtrlSn = New AsciiItem(_LEN_SN, " "c)
            Me._PumpSn = New AsciiItem(_LEN_SN, " "c)

            Me._Clock = New ClockItem

            Me._Code = New Int08Item(1, CalcIndex.None)

            ' set
            Me._SetData = String.Empty
        End Sub

        ''' <summary>
        ''' Returns False, leaving every field unchanged, for null or empty input or input shorter
        ''' than 56 characters. Longer input is accepted and SetData keeps all of it, including
        ''' characters past the record. The sub-items' own Set results are ignored, so any input
        ''' long enough returns True.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            If String.IsNullOrEmpty(Value) = True Then Return False
            If Value.Length < _LEN_DATA Then Return False

            Dim idx As Integer = 0

            Me._SetData = Value.Substring(idx)

            Call Me._PumpId.Set(Value.Substring(idx, Int16Item.Length), True)
            idx += Int16Item.Length

            Call Me._PumpSn.Set(Value.Substring(idx, _LEN_SN))
            idx += _LEN_SN

            Call Me._CtrlSn.Set(Value.Substring(idx, _LEN_SN))
            idx += _LEN_SN

            Call Me._Clock.Set(Value.Substring(idx, ClockItem.Length))
            idx += ClockItem.Length

            With Me._Code
                Call .Set(Value.Substring(idx, Int08Item.Length), True)
                ' ConvertedText is decoded from the code's Int32 value, so this must run after the
                ' Set above or it would use the old value.
                .ConvertedText = Defined.Failure.Decode(.Int32, _LEN_SN)
            End With
            idx += Int08Item.Length

            Return True
        End Function
    End Class

    ''' <summary>
    ''' An 8-character timestamp record holding month, day, hour and minute. It reuses ClockItem but
    ''' only fills those four fields.
    ''' </summary>
    Public Class History49Item
        Private Const _LEN_DATA As Integer = 8

        Private _SetData As String

        Private _Clock As ClockItem

        Public Sub New()
            Call Me.Initialize()
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property
        ''' <summary>
        ''' Builds the text only from the four fields that Set fills, not from
        ''' ClockItem.CombinedData, which History59Item uses for a full clock.
        ''' </summary>
        Public ReadOnly Property CombinedData As String
            Get
                Dim asbData As New System.Text.StringBuilder

                With Me._Clock
                    asbData.Append(.Month.Hex)

                    asbData.Append(.Day.Hex)

                    asbData.Append(.Hour.Hex)
                    asbData.Append(.Minute.Hex)
                End With

                Return asbData.ToString
            End Get
        End Property
        Public ReadOnly Property SetData() As String
            Get
                Return Me._SetData
            End Get
        End Property

        Public ReadOnly Property Month() As Int08Item
            Get
                Return Me._Clock.Month
            End Get
        End Property
        Public ReadOnly Property Day() As Int08Item
            Get
                Return Me._Clock.Day
            End Get
        End Property
        Public ReadOnly Property Hour() As Int08Item
            Get
                Return Me._Clock.Hour
            End Get
        End Property
        Public ReadOnly Property Min() As Int08Item
            Get
                Return Me._Clock.Minute
            End Get
        End Property

        ''' <summary>
        ''' Month and day are joined by Delimiter, and hour and minute by a colon. For example, Bcd
        ''' values 12, 05, 08 and 30 give "12/05 08:30".
        ''' </summary>
        Public ReadOnly Property Time(Optional ByVal Delimiter As Char = "/"c) As String
            Get
                Dim d As String = String.Format("{1}{0}{2}", Delimiter, Me._Clock.Month.Bcd, Me._Clock.Day.Bcd)
                Dim t As String = String.Format("{0}:{1}", Me._Clock.Hour.Bcd, Me._Clock.Minute.Bcd)

                Return String.Format("{0} {1}", d, t)
            End Get
        End Property

        Public Sub Initialize()
            Me._Clock = New ClockItem

            ' set
            Me._SetData = String.Empty
        End Sub

        ''' <summary>
        ''' Follows the same rules as History59Item.Set: no change and False for null, empty or
        ''' too-short input, otherwise True. Each field is cut at Int08Item.Length.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            If String.IsNullOrEmpty(Value) = True Then Return False
            If Value.Length < _LEN_DATA Then Return False

            Dim idx As Integer = 0

            Me._SetData = Value.Substring(idx)

            With Me._Clock
                Call .Month.Set(Value.Substring(idx, Int08Item.Length), True)
                idx += Int08Item.Length

                Call .Day.Set(Value.Substring(idx, Int08Item.Length), True)
                idx += Int08Item.Length

                Call .Hour.Set(Value.Substring(idx, Int08Item.Length), True)
                idx += Int08Item.Length

                Call .Minute.Set(Value.Substring(idx, Int08Item.Length), True)
                idx += Int08Item.Length
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' A 20-character record of a code, a concurrent value and two running counts, one for the pump
    ''' and one for the controller.
    ''' </summary>
    Public Class History64Item
        Private Const _LEN_DATA As Integer = 20

        Private _SetData As String

        'Data
        Protected _Code As Int08Item
        Private _Conc As Int08Item

        Private _CntPump As Min32Item
        Private _CntCtrl As Min32Item

        Public Sub New()
            Call Me.Initialize()
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property
        Public ReadOnly Property CombinedData As String
            Get
                Dim asbData As New System.Text.StringBuilder

                asbData.Append(Me._Code.Hex)
                asbData.Append(Me._Conc.Hex)

                asbData.Append(Me._CntPump.Hex)
                asbData.Append(Me._CntCtrl.Hex)

                Return asbData.ToString
            End Get
        End Property
        Public ReadOnly Property SetData() As String
            Get
                Return Me._SetData
            End Get
        End Property

        Public ReadOnly Property Code() As Int08Item
            Get
                Return Me._Code
            End Get
        End Property

        Public ReadOnly Property Concurrent() As Int08Item
            Get
                Return Me._Conc
            End Get
        End Property

        Public ReadOnly Property PumpRunning() As Min32Item
            Get
                Return Me._CntPump
            End Get
        End Property
        Public ReadOnly Property CtrlRunning() As Min32Item
            Get
                Return Me._CntCtrl
            End Get
        End Property

        Public Sub Initialize()
            Me._Code = New Int08Item(1, CalcIndex.None)
            Me._Conc = New Int08Item(1, CalcIndex.None)

            ' The running counts are Min32Item, but Set slices them using Int32Item.Length. Both
            ' types must keep the same width, or the slicing would go out of step.
            Me._CntPump = New Min32Item(1, CalcIndex.None)
            Me._CntCtrl = New Min32Item(1, CalcIndex.None)

            'set
            Me._SetData = String.Empty
        End Sub

        ''' <summary>
        ''' Reads the fields in the same order CombinedData writes them. Null, empty or too-short
        ''' input returns False and leaves every field unchanged.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean
            If String.IsNullOrEmpty(Value) = True Then Return False
            If Value.Length < _LEN_DATA Then Return False

            Dim idx As Integer = 0

            Me._SetData = Value.Substring(idx)

            Call Me._Code.Set(Value.Substring(idx, Int08Item.Length), True)
            idx += Int08Item.Length

            Call Me._Conc.Set(Value.Substring(idx, Int08Item.Length), True)
            idx += Int08Item.Length

            Call Me._CntPump.Set(Value.Substring(idx, Int32Item.Length), True)
            idx += Int32Item.Length

            Call Me._CntCtrl.Set(Value.Substring(idx, Int32Item.Length), True)
            idx += Int32Item.Length

            Return True
        End Function
    End Class

End Namespace

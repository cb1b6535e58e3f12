' Parses a fixed ten-character text record into five Int08Item fields, read in the order year,
' month, day, hour and minute. It turns them back into hex text, a date-and-time string or a
' multi-line dump. Initialize creates fresh fields and clears the raw text, and Set fills them;
' every formatting member reads whatever Set last stored. The fields are protected so that RtcItem
' can reuse them with its own longer layout.
Imports System.Text

Namespace Item
    Public Class ClockItem

        Private Const _LEN_DATA As Integer = 10
        ''' <summary>
        ''' Raw input as last accepted by Set, kept whole, including any characters past the ten
        ''' that are parsed; it stays empty until Set succeeds.
        ''' </summary>
        Protected _SetData As String
        Protected _Year As Int08Item    ' BCD 0x00 to 0x99: 2000 to 2099 
        Protected _Month As Int08Item   ' BCD 0x01 to 0x12: 1:Jan. 2:Feb. 3:Mar. 4:April 5:May 6:June 
        ' 0x01 to 0x12: 7:July 8:Aug. 9:Sep. 10:Oct. 11:Nov. 12:Dec. 
        Protected _Day As Int08Item     ' BCD 0x01 to 0x31: 01 to 31 days of month. 
        Protected _Hour As Int08Item    ' BCD 0x00 to 0x23: 00 to 23 hours 
        Protected _Min As Int08Item     ' BCD 0x00 to 0x59: 00 to 59 minutes

        Public Sub New()
            Initialize()
        End Sub

        ''' <summary>
        ''' Copies by reparsing the source's raw text. If the source never accepted a record, Set
        ''' gets an empty string and returns False, and the copy keeps its freshly initialized
        ''' fields.
        ''' </summary>
        Public Sub New(Src As ClockItem)
            Initialize()
            [Set](Src.SetData)
        End Sub

        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds only the parsed fields, in parse order, from each field's Hex text, so any
        ''' extra characters held in SetData are dropped.
        ''' </summary>
        Public ReadOnly Property CombinedData As String
            Get
                Dim Builder As New StringBuilder
                Builder.Append(_Year.Hex)
                Builder.Append(_Month.Hex)
                Builder.Append(_Day.Hex)
                Builder.Append(_Hour.Hex)
                Builder.Append(_Min.Hex)
                Return Builder.ToString
            End Get
        End Property


        Public ReadOnly Property SetData As String
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property Year As Int08Item
            Get
                Return _Year
            End Get
        End Property

        Public ReadOnly Property Month As Int08Item
            Get
                Return _Month
            End Get
        End Property

        Public ReadOnly Property Day As Int08Item
            Get
                Return _Day
            End Get
        End Property

        Public ReadOnly Property Hour As Int08Item
            Get
                Return _Hour
            End Get
        End Property

        Public ReadOnly Property Minute As Int08Item
            Get
                Return _Min
            End Get
        End Property

        ''' <summary>
        ''' Months outside 1 to 12, zero included, map to three question marks.
        ''' </summary>
        Public Shared ReadOnly Property MonthAbbrStrings(Month As Integer) As String
            Get
                Dim ReturnValue As String = String.Empty
                Select Case Month
                    Case 1
                        ReturnValue = "Jan"
                    Case 2
                        ReturnValue = "Feb"
                    Case 3
                        ReturnValue = "Mar"
                    Case 4
                        ReturnValue = "Apr"
                    Case 5
                        ReturnValue = "May"
                    Case 6
                        ReturnValue = "Jun"
                    Case 7
                        ReturnValue = "Jul"
                    Case 8
                        ReturnValue = "Aug"
                    Case 9
                        ReturnValue = "Sep"
                    Case 10
                        ReturnValue = "Oct"
                    Case 11
                        ReturnValue = "Nov"
                    Case 12
                        ReturnValue = "Dec"
                    Case Else
                        ReturnValue = "???"
                End Select
                Return ReturnValue
            End Get
        End Property

        ''' <summary>
        ''' Default property, so indexing an instance with a character returns this text. The year
        ''' is printed from its Bcd text alone, without the century prefix that Set puts only into
        ''' ConvertedText.
        ''' </summary>
        Default Public ReadOnly Property Time(Delimiter As Char) As String
            Get
                Dim ReturnValue As String = String.Empty
                ' Placeholder 0 is the delimiter and appears twice, between year, month and day.
                ' The time part always uses a colon, whatever delimiter is given.
                Dim TextDate As String = String.Format("{1}{0}{2}{0}{3}", Delimiter, _Year.Bcd, _Month.Bcd, _Day.Bcd)
                Dim TextTime As String = String.Format("{0}:{1}", _Hour.Bcd, _Min.Bcd)
                ReturnValue = String.Format("{0} {1}", TextDate, TextTime)
                Return ReturnValue
            End Get
        End Property

        Public ReadOnly Property Info As String
            Get
                Dim Buffer As New StringBuilder
                Buffer.AppendLine(_SetData)
                Buffer.AppendLine(Time("/"c))
                Buffer.AppendLine()
                Buffer.AppendLine(String.Format("Year: {0}", _Year.Bcd))
                Buffer.AppendLine(String.Format("Month: {0}", _Month.Bcd))
                Buffer.AppendLine(String.Format("Day: {0}", _Day.Bcd))
                Buffer.AppendLine(String.Format("Hour: {0}", _Hour.Bcd))
                Buffer.AppendLine(String.Format("Min: {0}", _Min.Bcd))
                Return Buffer.ToString
            End Get
        End Property

        ''' <summary>
        ''' Replaces each field with a new object instead of clearing it, so field references
        ''' obtained earlier through Year or Minute keep their old values.
        ''' </summary>
        Public Sub Initialize()
            _Year = New Int08Item(1.0, CalcIndex.None)
            _Month = New Int08Item(1.0, CalcIndex.None)
            _Day = New Int08Item(1.0, CalcIndex.None)
            _Hour = New Int08Item(1.0, CalcIndex.None)
            _Min = New Int08Item(1.0, CalcIndex.None)
            _SetData = String.Empty
        End Sub

        ''' <summary>
        ''' Rejects null, empty or short input before touching any field, so a failed call leaves
        ''' the previous fields and raw text intact. After that it reads fixed-width slices from the
        ''' front.
        ''' </summary>
        Public Function [Set](Value As String) As Boolean
            If String.IsNullOrEmpty(Value) Then
                Return False
            End If
            Dim NewIndex As Integer = 0
            ' NewIndex is still zero here, so this is a plain check that at least ten characters
            ' are present.
            If Value.Length < NewIndex + _LEN_DATA Then
                Return False
            End If
            _SetData = Value.Substring(NewIndex)

            ' Year
            With _Year
                .Set(Value.Substring(NewIndex, Int08Item.Length), True)
                ' The year text becomes 20 followed by the field's hex, so hex 25 gives 2025.
                .ConvertedText = String.Format("20{0}", .Hex)
            End With
            NewIndex += Int08Item.Length

            ' Month
            With _Month
                .Set(Value.Substring(NewIndex, Int08Item.Length), True)
                ' The month label comes from the field's integer value; a value outside 1 to 12
                ' gives three question marks.
                .ConvertedText = MonthAbbrStrings(.Int32)
            End With
            NewIndex += Int08Item.Length

            ' Day
            _Day.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length

            ' Hour
            _Hour.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length

            ' Min
            _Min.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length


            ' This method checks only the length, so True does not mean the parsed date and time
            ' are valid.
            Return True
        End Function
    End Class
End Namespace

' Extends the clock record to a sixteen-character layout that adds a battery flag nibble, a
' weekday nibble, seconds and century. Fields are parsed in the order year, month, day, battery,
' weekday, hour, minute, second, century. Its Length, CombinedData, Info, Initialize and Set hide
' the base members rather than override them, so a RtcItem held through a ClockItem reference uses
' the base ten-character versions. Initialize calls the base version before adding its own four
' fields.
Imports System.Text

Namespace Item
    Public Class RtcItem
        Inherits ClockItem

        Private Const _LEN_DATA As Integer = 16

        ''' <summary>
        ''' IsLowBattery reads only bit 3 of this nibble as the low-battery flag and ignores the
        ''' other bits.
        ''' </summary>
        Private _Batt As Int04Item   ' BCD 0b1xxx: Low Battery 
        Private _Week As Int04Item   ' BCD 0x01 to 0x07: 1:Sun. 2:Mon. 3:Tues. 4:Wed. 
        ' BCD 0x01 to 0x07: 5:Thurs. 6:Fri. 7:Sat.
        Private _Sec As Int08Item    ' BCD 0x00 to 0x59: 00 to 59 seconds 
        Private _Cen As Int08Item    ' BCD 0x00 to 0x99: 00 to 99 centuries

        ''' <summary>
        ''' The implicit base constructor has already run ClockItem.Initialize. This call repeats it
        ''' and then creates the four extra fields, which would otherwise stay Nothing.
        ''' </summary>
        Public Sub New()
            Initialize()
        End Sub

        ''' <summary>
        ''' Copies by reparsing the source's raw text through the sixteen-character Set. A source
        ''' that never accepted a record gives an empty string, so Set returns False and the copy
        ''' stays initialized.
        ''' </summary>
        Public Sub New(Src As RtcItem)
            Initialize()
            [Set](Src.SetData)
        End Sub

        ''' <summary>
        ''' Shadows the base value, so ClockItem.Length stays 10, and TimeInfoItem slices RTC
        ''' records using this 16.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Follows the same field order Set reads, and drops any characters kept in SetData beyond
        ''' the parsed ones.
        ''' </summary>
        Public Overloads ReadOnly Property CombinedData As String
            Get
                Dim Builder As New StringBuilder
                Builder.Append(_Year.Hex)
                Builder.Append(_Month.Hex)
                Builder.Append(_Day.Hex)
                Builder.Append(_Batt.Hex)
                Builder.Append(_Week.Hex)
                Builder.Append(_Hour.Hex)
                Builder.Append(_Min.Hex)
                Builder.Append(_Sec.Hex)
                Builder.Append(_Cen.Hex)
                Return Builder.ToString
            End Get
        End Property

        Public ReadOnly Property Battery As Int04Item
            Get
                Return _Batt
            End Get
        End Property

        Public ReadOnly Property Weekday As Int04Item
            Get
                Return _Week
            End Get
        End Property

        Public ReadOnly Property Second As Int08Item
            Get
                Return _Sec
            End Get
        End Property

        Public ReadOnly Property Century As Int08Item
            Get
                Return _Cen
            End Get
        End Property

        Public ReadOnly Property IsLowBattery As Boolean
            Get
                Return GetBatteryLevel(_Batt.Int32)
            End Get
        End Property


        ''' <summary>
        ''' Returns Low when bit 3 is set: 8 (binary 1000) and 9 give Low, while 7 (binary 0111)
        ''' gives Fine.
        ''' </summary>
        Public Shared ReadOnly Property BattryLevelStrings(State As Integer) As String
            Get
                If GetBatteryLevel(State) Then
                    Return "Low"
                End If
                Return "Fine"
            End Get
        End Property

        ''' <summary>
        ''' Gives full weekday names for 1 to 7 and Undefined otherwise. Set labels the weekday with
        ''' WeekdayAbbrStrings instead.
        ''' </summary>
        Public Shared ReadOnly Property WeekdayStrings(Weekday As Integer) As String
            Get
                Dim ReturnValue As String = String.Empty
                Select Case Weekday
                    Case 1
                        ReturnValue = "Sunday"
                    Case 2
                        ReturnValue = "Monday"
                    Case 3
                        ReturnValue = "Tuesday"
                    Case 4
                        ReturnValue = "Wednesday"
                    Case 5
                        ReturnValue = "Thursday"
                    Case 6
                        ReturnValue = "Friday"
                    Case 7
                        ReturnValue = "Saturday"
                    Case Else
                        ReturnValue = "Undefined"
                End Select
                Return ReturnValue
            End Get
        End Property

        ''' <summary>
        ''' Values outside 1 to 7 give three question marks. This is the label Set stores in the
        ''' weekday's ConvertedText.
        ''' </summary>
        Public Shared ReadOnly Property WeekdayAbbrStrings(Weekday As Integer) As String
            Get
                Dim ReturnValue As String = String.Empty
                Select Case Weekday
                    Case 1
                        ReturnValue = "Sun"
                    Case 2
                        ReturnValue = "Mon"
                    Case 3
                        ReturnValue = "Tue"
                    Case 4
                        ReturnValue = "Wed"
                    Case 5
                        ReturnValue = "Thu"
                    Case 6
                        ReturnValue = "Fri"
                    Case 7
                        ReturnValue = "Sat"
                    Case Else
                        ReturnValue = "???"
                End Select
                Return ReturnValue
            End Get
        End Property

        ''' <summary>
        ''' Default property taking a Boolean. The century and year texts are joined with no
        ''' delimiter between them, then month and day follow, each preceded by the delimiter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Time(WithSec As Boolean, Optional Delimiter As Char = "/"c) As String
            Get
                Dim ReturnValue As String = String.Empty
                Dim TextDate As String = String.Format("{1}{2}{0}{3}{0}{4}", Delimiter, _Cen.Bcd, _Year.Bcd, _Month.Bcd, _Day.Bcd)
                Dim TextTime As String = String.Empty
                ' Seconds are added only on request, so False gives the same hour:minute form as
                ' the base Time.
                If WithSec Then
                    TextTime = String.Format("{0}:{1}:{2}", _Hour.Bcd, _Min.Bcd, _Sec.Bcd)
                Else
                    TextTime = String.Format("{0}:{1}", _Hour.Bcd, _Min.Bcd)
                End If
                ReturnValue = String.Format("{0} {1}", TextDate, TextTime)
                Return ReturnValue
            End Get
        End Property

        ''' <summary>
        ''' Adds century and seconds, plus weekday and battery lines that each show the BCD text
        ''' followed by the ConvertedText label set during Set.
        ''' </summary>
        Public Overloads ReadOnly Property Info As String
            Get
                Dim Buffer As New StringBuilder
                Buffer.AppendLine(_SetData)
                Buffer.AppendLine(Time(True, "/"c))
                Buffer.AppendLine()
                Buffer.AppendLine(String.Format("Century: {0}", _Cen.Bcd))
                Buffer.AppendLine(String.Format("Year: {0}", _Year.Bcd))
                Buffer.AppendLine(String.Format("Month: {0}", _Month.Bcd))
                Buffer.AppendLine(String.Format("Day: {0}", _Day.Bcd))
                Buffer.AppendLine(String.Format("Hour: {0}", _Hour.Bcd))
                Buffer.AppendLine(String.Format("Min: {0}", _Min.Bcd))
                Buffer.AppendLine(String.Format("Sec: {0}", _Sec.Bcd))
                Buffer.AppendLine(String.Format("Weekday: {0}:{1}", _Week.Bcd, _Week.ConvertedText))
                Buffer.AppendLine(String.Format("Battery: {0}:{1}", _Batt.Bcd, _Batt.ConvertedText))
                Return Buffer.ToString
            End Get
        End Property

        ''' <summary>
        ''' Hides the base Initialize, so the base constructor runs only the ClockItem version.
        ''' Calling MyBase first recreates the five shared fields along with the four added here.
        ''' </summary>
        Public Overloads Sub Initialize()
            MyBase.Initialize()
            _Batt = New Int04Item(1.0, CalcIndex.None)
            _Week = New Int04Item(1.0, CalcIndex.None)
            _Sec = New Int08Item(1.0, CalcIndex.None)
            _Cen = New Int08Item(1.0, CalcIndex.None)
        End Sub

        ''' <summary>
        ''' Uses the same guards as the base Set but needs sixteen characters. Unlike the base, it
        ''' never assigns the year's ConvertedText.
        ''' </summary>
        Public Overloads Function [Set](Value As String) As Boolean
            If String.IsNullOrEmpty(Value) Then
                Return False
            End If
            Dim NewIndex As Integer = 0
            If Value.Length < NewIndex + _LEN_DATA Then
                Return False
            End If
            _SetData = Value.Substring(NewIndex)

            ' Year
            _Year.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length

            ' Month
            With _Month
                .Set(Value.Substring(NewIndex, Int08Item.Length), True)
                .ConvertedText = MonthAbbrStrings(.Int32)
            End With
            NewIndex += Int08Item.Length

            ' Day
            _Day.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length

            ' Battery
            With _Batt
                .Set(Value.Substring(NewIndex, Int04Item.Length), True)
                ' The battery label is Low or Fine, taken from bit 3 of the nibble's integer
                ' value.
                .ConvertedText = BattryLevelStrings(.Int32)
            End With
            NewIndex += Int04Item.Length

            ' Weekday
            With _Week
                .Set(Value.Substring(NewIndex, Int04Item.Length), True)
                ' The weekday label is the three-letter abbreviation for 1 to 7, or question marks
                ' otherwise.
                .ConvertedText = WeekdayAbbrStrings(.Int32)
            End With
            NewIndex += Int04Item.Length

            ' Hour
            _Hour.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length

            ' Min
            _Min.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length

            ' Sec
            _Sec.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length

            ' Century
            _Cen.Set(Value.Substring(NewIndex, Int08Item.Length), True)
            NewIndex += Int08Item.Length

            Return True
        End Function

        ''' <summary>
        ''' Shifts the flag bit down to position 0 and masks it. For example, 10 (binary 1010)
        ''' shifts to 1, giving True, and 4 (binary 0100) shifts to 0, giving False.
        ''' </summary>
        Private Shared Function GetBatteryLevel(Value As Integer) As Boolean
            Return ((Value >> 3) And &H1) = 1
        End Function
    End Class
End Namespace

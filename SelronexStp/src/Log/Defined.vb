' Gathers shared logging constants and formatting helpers: bounds for the log count and interval,
' zero-padded date and time text, and the delimiter and file extension for comma- and
' tab-separated output.
Imports System.Text

Namespace Log
    Public Class Defined
        Public Shared ReadOnly Property MaximumLogNum As Integer
            Get
                ' UserConfig starts its log count at this upper bound.
                Return 43200
            End Get
        End Property

        Public Shared ReadOnly Property MinimumLogNum As Integer
            Get
                Return 1
            End Get
        End Property

        Public Shared ReadOnly Property MaximumLogInterval As Integer
            Get
                Return 59
            End Get
        End Property

        Public Shared ReadOnly Property MinimumLogInterval As Integer
            Get
                ' UserConfig starts its interval at this lower bound, with seconds as the default
                ' unit.
                Return 1
            End Get
        End Property

        ''' <summary>
        ''' Pads the year to four digits and the month and day to two, so month 3 becomes 03. The
        ''' delimiter goes between the three parts.
        ''' </summary>
        Public Shared ReadOnly Property NormalizedDate(dt As DateTime, Optional DateDelimiter As String = "/") As String
            Get
                Dim Text As New StringBuilder
                Text.Append(dt.Year.ToString("0000"))
                Text.Append(DateDelimiter)
                Text.Append(dt.Month.ToString("00"))
                Text.Append(DateDelimiter)
                Text.Append(dt.Day.ToString("00"))
                Return Text.ToString
            End Get
        End Property

        ''' <summary>
        ''' Each part is padded to two digits. With WithMsec, 9 h 5 min 3 s and 42 ms give
        ''' 09:05:03.042; the millisecond part always follows a dot, whatever the delimiter.
        ''' </summary>
        Public Shared ReadOnly Property NormalizedTime(dt As DateTime, WithMsec As Boolean, Optional TimeDelimiter As String = ":") As String
            Get
                Dim Text As New StringBuilder
                Text.Append(dt.Hour.ToString("00"))
                Text.Append(TimeDelimiter)
                Text.Append(dt.Minute.ToString("00"))
                Text.Append(TimeDelimiter)
                Text.Append(dt.Second.ToString("00"))
                If WithMsec Then
                    Text.Append("."c)
                    Text.Append(dt.Millisecond.ToString("000"))
                End If
                Return Text.ToString
            End Get
        End Property

        ''' <summary>
        ''' Joins the date and time with an underscore, independent of both delimiters.
        ''' </summary>
        Public Shared ReadOnly Property NormalizedDateTime(dt As DateTime, WithMsec As Boolean, Optional DateDelimiter As String = "/", Optional TimeDelimiter As String = ":") As String
            Get
                Dim Text As New StringBuilder
                Text.Append(NormalizedDate(dt, DateDelimiter))
                Text.Append("_"c)
                Text.Append(NormalizedTime(dt, WithMsec, TimeDelimiter))
                Return Text.ToString
            End Get
        End Property

        Public Shared ReadOnly Property DelimiterCsv As Char
            Get
                ' Character code 0x2C is the comma; code 0x9 below is the tab.
                Return Convert.ToChar(&H2C)
            End Get
        End Property

        Public Shared ReadOnly Property DelimiterTsv As Char
            Get
                Return Convert.ToChar(&H9)
            End Get
        End Property

        Public Shared ReadOnly Property FileExtensionCsv As String
            Get
                Return ".csv"
            End Get
        End Property

        Public Shared ReadOnly Property FileExtensionTsv As String
            Get
                Return ".tsv"
            End Get
        End Property
    End Class
End Namespace

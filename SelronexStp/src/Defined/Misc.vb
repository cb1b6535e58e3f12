Imports System
Imports System.Text
Imports System.Diagnostics

Namespace Defined
Public Class Misc

    Public Shared ReadOnly Property Version(
        ByVal WithRevision As Boolean,
        Optional ByVal Prefix As String = Nothing) As String

        Get
            Dim sb As New StringBuilder
            If String.IsNullOrEmpty(Prefix) = False Then
                sb.Append(String.Format("{0}", Prefix))
            End If

            Dim v As System.Version = My.Application.Info.Version

            sb.Append(String.Format("{0}.{1}", v.Major, v.Minor))

            If WithRevision = True Then
                sb.Append(String.Format(".{0}", v.Revision))
            End If

            v = Nothing

            Return sb.ToString

        End Get

    End Property

    ''' <summary>
    ''' Uses the same layout as Version, but reads the file version resource of the file at Path:
    ''' FileMajorPart, FileMinorPart and the fourth part, FilePrivatePart. GetVersionInfo throws
    ''' FileNotFoundException when no such file exists.
    ''' </summary>
    Public Shared ReadOnly Property VersionFile(
        ByVal Path As String,
        ByVal WithRevision As Boolean,
        Optional ByVal Prefix As String = Nothing) As String

        Get

            Dim sb As New StringBuilder
            If String.IsNullOrEmpty(Prefix) = False Then
                sb.Append(String.Format("{0}", Prefix))
            End If

            Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path)

            sb.Append(String.Format("{0}.{1}", info.FileMajorPart, info.FileMinorPart))

            If WithRevision = True Then
                sb.Append(String.Format(".{0}", info.FilePrivatePart))
            End If

            info = Nothing

            Return sb.ToString

        End Get

    End Property

    ''' <summary>
    ''' Builds a fixed-layout stamp from the numeric date parts, yyyy/MM/dd_HH:mm:ss with an
    ''' optional .fff, unaffected by the current culture's date format. Hours are 24-hour. Empty
    ''' delimiters give a compact form such as yyyyMMdd_HHmmss, while the underscore between date
    ''' and time always stays.
    ''' </summary>
    Public Shared ReadOnly Property NormalizedDateTime(
        ByVal dt As DateTime,
        ByVal WithMilliseconds As Boolean,
        Optional ByVal DateDelimiter As String = "/",
        Optional ByVal TimeDelimiter As String = ":") As String

        Get
            Dim sb As New StringBuilder

            sb.Append(dt.Year.ToString("0000"))
            sb.Append(DateDelimiter)
            sb.Append(dt.Month.ToString("00"))
            sb.Append(DateDelimiter)
            sb.Append(dt.Day.ToString("00"))
            sb.Append("_"c)
            sb.Append(dt.Hour.ToString("00"))
            sb.Append(TimeDelimiter)
            sb.Append(dt.Minute.ToString("00"))
            sb.Append(TimeDelimiter)
            sb.Append(dt.Second.ToString("00"))

            If WithMilliseconds = True Then
                sb.Append("."c)
                sb.Append(dt.Millisecond.ToString("000"))
            End If

            Return sb.ToString

        End Get

    End Property

    ''' <summary>
    ''' Returns only the date part, with the same zero-padded four-two-two layout and delimiter
    ''' handling as NormalizedDateTime.
    ''' </summary>
    Public Shared ReadOnly Property NormalizedDate(ByVal dt As DateTime, Optional ByVal Delimiter As String = "/") As String

        Get
            Dim sb As New StringBuilder
            sb.Append(dt.Year.ToString("0000"))
            sb.Append(Delimiter)
            sb.Append(dt.Month.ToString("00"))
            sb.Append(Delimiter)
            sb.Append(dt.Day.ToString("00"))
            Return sb.ToString
        End Get

    End Property

    ''' <summary>
    ''' Returns only the time part, 24-hour with zero padding. Milliseconds are always three digits
    ''' after a fixed period, whatever Delimiter is.
    ''' </summary>
    Public Shared ReadOnly Property NormalizedTime(ByVal dt As DateTime, ByVal WithMilliseconds As Boolean, Optional ByVal Delimiter As String = ":") As String

        Get
            Dim sb As New StringBuilder
            sb.Append(dt.Hour.ToString("00"))
            sb.Append(Delimiter)
            sb.Append(dt.Minute.ToString("00"))
            sb.Append(Delimiter)
            sb.Append(dt.Second.ToString("00"))

            If WithMilliseconds = True Then
                sb.Append("."c)
                sb.Append(dt.Millisecond.ToString("000"))
            End If

            Return sb.ToString
        End Get

    End Property

    ''' <summary>
    ''' Returns fixed English three-letter abbreviations for month numbers 1 to 12, independent of
    ''' culture. Any other number, including 0, gives "???" instead of throwing.
    ''' </summary>
    Public Shared ReadOnly Property MonthAbbrStrings(ByVal Month As Integer) As String
        Get
            Dim Str As String = String.Empty
            Select Case Month
                Case 1
                    Str = "Jan"
                Case 2
                    Str = "Feb"
                Case 3
                    Str = "Mar"
                Case 4
                    Str = "Apr"
                Case 5
                    Str = "May"
                Case 6
                    Str = "Jun"
                Case 7
                    Str = "Jul"
                Case 8
                    Str = "Aug"
                Case 9
                    Str = "Sep"
                Case 10
                    Str = "Oct"
                Case 11
                    Str = "Nov"
                Case 12
                    Str = "Dec"
                Case Else
                    Str = "???"
            End Select
            Return Str
        End Get
    End Property

    ''' <summary>
    ''' Starts the Control Panel host with the Device Manager canonical name. It returns at once,
    ''' without waiting for the window or checking that it opened.
    ''' </summary>
    Public Shared Sub OpenDeviceManager()
        System.Diagnostics.Process.Start("control.exe", "/name Microsoft.DeviceManager")
    End Sub

End Class
End Namespace

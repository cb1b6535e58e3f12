' Holds the real-time clock exchanged by the "l" command. Reading parses six one-byte date and
' time items; writing fills parameter slots named by ParamIndex. The received payload runs day,
' month, year, hour, minutes, seconds, while ParamIndex, the formatted strings and CombinedData
' all put the year first. Each formatting property joins the items' Bcd text and CombinedData
' joins their Hex text, so both show whatever the items hold at that moment.
Imports Selronex.Stp.Item

Namespace Protocol.Char

Public Class Rtc_S2M
    Inherits Base.Frame
    ' ========================================================================================================================================
#Region "Enums"
    ' ========================================================================================================================================
    Public Enum ParamIndex
        Year
        Month
        Day
        Hour
        Minutes
        Seconds
    End Enum
#End Region

    ' ========================================================================================================================================
#Region "Fields"
    ' ========================================================================================================================================
    Private Const _LEN_READ As Integer = 12

    Private _Year As Int08Item
    Private _Month As Int08Item
    Private _Day As Int08Item
    Private _Hour As Int08Item
    Private _Minutes As Int08Item
    Private _Seconds As Int08Item
#End Region

    ' ========================================================================================================================================
#Region "Constructors"
    ' ========================================================================================================================================
    Public Sub New()
        MyBase.InitializeCommand("l")
        InitializeReadParamNum(0)
        ' ParamIndex names only slots 0 to 5 of the nine reserved here.
        InitializeWriteParamNum(9)
        ' This class has no Clear or Initialize override, so the items are created once here and
        ' only overwritten by later accepted reads.
        _Year = New Int08Item
        _Month = New Int08Item
        _Day = New Int08Item
        _Hour = New Int08Item
        _Minutes = New Int08Item
        _Seconds = New Int08Item
    End Sub
#End Region

    ' ========================================================================================================================================
#Region "Properties"
    ' ========================================================================================================================================
    Public ReadOnly Property Year() As Int08Item
        Get
            Return _Year
        End Get
    End Property

    Public ReadOnly Property Month() As Int08Item
        Get
            Return _Month
        End Get
    End Property

    Public ReadOnly Property Day() As Int08Item
        Get
            Return _Day
        End Get
    End Property

    Public ReadOnly Property Hour() As Int08Item
        Get
            Return _Hour
        End Get
    End Property

    Public ReadOnly Property Minutes() As Int08Item
        Get
            Return _Minutes
        End Get
    End Property

    Public ReadOnly Property Seconds() As Int08Item
        Get
            Return _Seconds
        End Get
    End Property

    ''' <summary>
    ''' Puts "20" in front of the year's Bcd text, so Bcd values YY, MM, DD, HH and MI give
    ''' "20YY/MM/DD HH:MI", with seconds left out.
    ''' </summary>
    Public ReadOnly Property RtcFormatYYYYMMDDHHMI() As String
        Get
            Return String.Format("{0}{1}/{2}/{3} {4}:{5}", _
                                 "20", _Year.Bcd, _
                                 _Month.Bcd, _
                                 _Day.Bcd, _
                                 _Hour.Bcd, _
                                 _Minutes.Bcd)
        End Get
    End Property

    ''' <summary>
    ''' Same layout without the "20" prefix, giving "YY/MM/DD HH:MI".
    ''' </summary>
    Public ReadOnly Property RtcFormatYYMMDDHHMI() As String
        Get
            Return String.Format("{0}/{1}/{2} {3}:{4}", _Year.Bcd, _Month.Bcd, _Day.Bcd, _Hour.Bcd, _Minutes.Bcd)
        End Get
    End Property

    ''' <summary>
    ''' Adds seconds to the prefixed form, giving "20YY/MM/DD HH:MI:SS".
    ''' </summary>
    Public ReadOnly Property RtcFormatYYYYMMDDHHMISS() As String
        Get
            Return String.Format("{0}{1}/{2}/{3} {4}:{5}:{6}", "20", _Year.Bcd, _Month.Bcd, _Day.Bcd, _Hour.Bcd, _Minutes.Bcd, _Seconds.Bcd)
        End Get
    End Property

    ''' <summary>
    ''' Unprefixed form with seconds, giving "YY/MM/DD HH:MI:SS".
    ''' </summary>
    Public ReadOnly Property RtcFormatYYMMDDHHMISS() As String
        Get
            Return String.Format("{0}/{1}/{2} {3}:{4}:{5}", _Year.Bcd, _Month.Bcd, _Day.Bcd, _Hour.Bcd, _Minutes.Bcd, _Seconds.Bcd)
        End Get
    End Property

    ''' <summary>
    ''' Joins the Hex text of all six items, year first, with no separators. Day and year are
    ''' swapped relative to the order in which a reply is read.
    ''' </summary>
    Public ReadOnly Property CombinedData() As String
        Get
            Dim sb As New System.Text.StringBuilder()
            sb.Append(_Year.Hex) : sb.Append(_Month.Hex) : sb.Append(_Day.Hex)
            sb.Append(_Hour.Hex) : sb.Append(_Minutes.Hex) : sb.Append(_Seconds.Hex)
            Return sb.ToString()
        End Get
    End Property
#End Region

    ' ========================================================================================================================================
#Region "Methods"
    ' ========================================================================================================================================
    Public Sub SetWriteParamYear(ByVal Value As String)
        SetWriteParam(ParamIndex.Year, Value, Int08Item.Length, False)
    End Sub

    Public Sub SetWriteParamMonth(ByVal Value As String)
        SetWriteParam(ParamIndex.Month, Value, Int08Item.Length, False)
    End Sub

    Public Sub SetWriteParamDay(ByVal Value As String)
        SetWriteParam(ParamIndex.Day, Value, Int08Item.Length, False)
    End Sub

    Public Sub SetWriteParamHour(ByVal Value As String)
        SetWriteParam(ParamIndex.Hour, Value, Int08Item.Length, False)
    End Sub

    Public Sub SetWriteParamMinutes(ByVal Value As String)
        SetWriteParam(ParamIndex.Minutes, Value, Int08Item.Length, False)
    End Sub

    Public Sub SetWriteParamSeconds(ByVal Value As String)
        SetWriteParam(ParamIndex.Seconds, Value, Int08Item.Length, False)
    End Sub

    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        ' The raw reply is kept before validation. A False return leaves the six items holding
        ' their previous values.
        If (IsSetCommReceived) Then _CommRecv(0) = Value
        If (String.IsNullOrEmpty(Value)) Then Return False
        If (Value.StartsWith(Base.CharCode.Nak)) Then
            _IsNakRes = True
            Return False
        End If

        Dim Pos As Integer = Me.WriteCommand.Length
        ' The guard uses the fixed _LEN_READ, so it must stay at six times Int08Item.Length for
        ' the six reads below.
        If (Value.Length < Pos + _LEN_READ) Then Return False
        If (Not Value.StartsWith(StartWithReadCheck)) Then Return False
        _CommData(0) = Value.Substring(Pos)
        ' The reply is read day first, so _Day takes the first Int08Item-wide field and _Year the
        ' third. Reordering these lines would silently mix up the date.
        _Day.Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        _Month.Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        _Year.Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        _Hour.Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        _Minutes.Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        _Seconds.Set(Value.Substring(Pos, Int08Item.Length)) : Pos += Int08Item.Length
        Return True
    End Function
#End Region

End Class

End Namespace

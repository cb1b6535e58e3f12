Imports System.Text
Imports Selronex.Stp.Item
Imports Selronex.Stp.Defined

Namespace Protocol.N6

#Region " Sub item 2 "

''' <summary>
''' Pump information decoded from hex text in byte order: unused byte, time information, then
''' operating mode through the configuration request.
''' </summary>
Public Class EtmsPumpInfoItem

#Region " Const "

    ''' <summary>
    ''' The minimum is checked against this fixed 44, not against the sum of the field lengths
    ''' parsed in Set.
    ''' </summary>
    Private Const _LEN_DATA As Integer = 44

#End Region ' Const

#Region " Var "

    Private _SetData As String

    Private _NotUsed As Int08Item                   ' Byte 0= 0x00 (Not used)
    Private _TimeInfo As TimeInfoItem               ' Byte 1-6 Time information(sec.)
    'Byte 7-28(IPC info.)=30084 General status

    Private _OpMode As Int08Item                    ' Byte 7 Operating mode
    Private _Fail As Int08Item                      ' Byte 8 Failure detection
    Private _TmsOpt As Int08Item                    ' Byte 9	TMS option 
    Private _LinkCrnt As Int08Item                  ' Byte 10 Link current
    Private _Spd As SpeedItem                       ' Byte 11-12 Speed 
    Private _MtrTemp As Int16Item                   ' Byte 13-14 Motor temp. 
    ''' <summary>
    ''' Only 00h or 01h are expected for this and the reboot request.
    ''' </summary>
    Private _ReqOut As Int08Item                    ' Byte 15 Output reqest ('00h' or '01h')
    Private _ReqRbt As Int08Item                    ' Byte 16 Reboot reqest ('00h' or '01h')
    Private _ReqCfg As Int16Item                    ' Byte 17-18 Pump configuration reqest ('0000h' or '0001h')

#End Region ' Var

#Region " Constructor "

    Public Sub New()
        Me.Initialize()
    End Sub

#End Region ' Constructor

#Region " Property "

#Region " Shared Property "

    Public Shared ReadOnly Property Length() As Integer
        Get
            Return _LEN_DATA
        End Get
    End Property

#End Region ' Shared Property

#Region " Instance Property "

    Public ReadOnly Property CombinedData() As String
        Get
            Dim sb As New StringBuilder

            sb.Append(Me._NotUsed.Hex)

            ' TimeInfo contributes its own combined text. The field order matches Set, so
            ' CombinedData rebuilds the layout that was parsed.
            sb.Append(Me._TimeInfo.CombinedData)

            sb.Append(Me._OpMode.Hex)
            sb.Append(Me._Fail.Hex)
            sb.Append(Me._TmsOpt.Hex)
            sb.Append(Me._LinkCrnt.Hex)
            sb.Append(Me._Spd.Hex)
            sb.Append(Me._MtrTemp.Hex)
            sb.Append(Me._ReqOut.Hex)
            sb.Append(Me._ReqRbt.Hex)
            sb.Append(Me._ReqCfg.Hex)

            Return sb.ToString
        End Get
    End Property

    Public ReadOnly Property SetData() As String
        Get
            Return Me._SetData
        End Get
    End Property

#End Region ' Instance Property

#End Region ' Property

#Region " Read Item Property "

#Region " Function Pump information part "

    Public ReadOnly Property NotUsed() As Int08Item
        Get
            Return Me._NotUsed
        End Get
    End Property

    Public ReadOnly Property TimeInfo() As TimeInfoItem
        Get
            Return Me._TimeInfo
        End Get
    End Property

    Public ReadOnly Property OpMode() As Int08Item
        Get
            Return Me._OpMode
        End Get
    End Property

    Public ReadOnly Property FailureDetection() As Int08Item
        Get
            Return Me._Fail
        End Get
    End Property

    Public ReadOnly Property TmsOption() As Int08Item
        Get
            Return Me._TmsOpt
        End Get
    End Property

    Public ReadOnly Property LinkCurrent() As Int08Item
        Get
            Return Me._LinkCrnt
        End Get
    End Property

#End Region ' Function Pump information part

#Region " Setting Pump information part "

    Public ReadOnly Property Speed() As SpeedItem
        Get
            Return Me._Spd
        End Get
    End Property

    Public ReadOnly Property MotorTemp() As Int16Item
        Get
            Return Me._MtrTemp
        End Get
    End Property

#End Region ' Setting Pump information part

#Region " Control Pump information part "

    Public ReadOnly Property OutputRequest() As Int08Item
        Get
            Return Me._ReqOut
        End Get
    End Property

    Public ReadOnly Property RebootRequest() As Int08Item
        Get
            Return Me._ReqRbt
        End Get
    End Property

    Public ReadOnly Property ReconfigRequest() As Int16Item
        Get
            Return Me._ReqCfg
        End Get
    End Property

#End Region ' Control Pump information part

#End Region 'Read Item Property

#Region " Initialize "

    Public Sub Initialize()

        'Byte 0 Not used(SBNV)
        'Byte 1-6 Time information(sec.)
        'Byte 7-28(IPC info.)=30084 General status

        'Byte 7 Operating mode(SBNV)
        'Byte 8 Failure detection(SBNV)
        'Byte 9	TMS option (SBNV)
        'Byte 10 Link current(SBNV)
        'Byte 11-12 Speed (integer SBNV)
        'Byte 13-14 Motor temp. (SBNV)
        'Byte 15 Output reqest ('00h' or '01h')(BNV)
        'Byte 16 Reboot reqest ('00h' or '01h')(BNV)
        'Byte 17-18 Pump configuration reqest ('0000h' or '0001h')(SBNV)

        Me._NotUsed = New Int08Item(1.0, CalcIndex.None)
        Me._TimeInfo = New TimeInfoItem

        Me._OpMode = New Int08Item(1.0, CalcIndex.None)
        Me._Fail = New Int08Item(1.0, CalcIndex.None)
        Me._TmsOpt = New Int08Item(1.0, CalcIndex.None)
        ' Link current and motor temperature are divided by 10, so a raw 253 reads as 25.3. Speed
        ' and the rest are taken unscaled.
        Me._LinkCrnt = New Int08Item(10.0, CalcIndex.Divide)
        Me._Spd = New SpeedItem(1.0, CalcIndex.None) ' Patch 20130808
        Me._MtrTemp = New Int16Item(10.0, CalcIndex.Divide)
        Me._ReqOut = New Int08Item(1.0, CalcIndex.None)
        Me._ReqRbt = New Int08Item(1.0, CalcIndex.None)
        Me._ReqCfg = New Int16Item(1.0, CalcIndex.None)

        Me._SetData = String.Empty

    End Sub

#End Region ' Initialize

#Region " Set Parameter "

    ' Format 1
    '   Interprocessor Communication Corrosion Cmd 30078, Subframe number 02
    '
    ' Format 2
    '   Set data from Communication Common Command 30081.

    Public Function [Set](ByVal Value As String) As Boolean

        If String.IsNullOrEmpty(Value) = True Then
            Return False
        End If

        If Value.Length < _LEN_DATA Then
            Return False
        End If

        Dim range As Integer = 0

        ' Keeps the whole input, including any characters past the last parsed field.
        Me._SetData = Value.Substring(range)
        Me._NotUsed.Set(Value.Substring(range, Int08Item.Length), True) ' S-BCD Non-visible
        range += Int08Item.Length

        ' Patch 20130808
        Me._TimeInfo.Set(Value.Substring(range, TimeInfoItem.Length))
        ' TimeInfoItem sets its own width, so the offset advances by TimeInfoItem.Length rather
        ' than a byte count.
        range += TimeInfoItem.Length

        With Me._OpMode
            .Set(Value.Substring(range, Int08Item.Length), True) ' S-BCD Non-visible

            ' ConvertedText is decoded from Hex right after Set, so the text always matches the
            ' value just read.
            .ConvertedText = PumpOpMode.Decode(.Hex, False)
        End With
        range += Int08Item.Length

        With Me._Fail
            .Set(Value.Substring(range, Int08Item.Length), True) ' S-BCD Non-visible

            .ConvertedText = EtmsPumpFailDetect.Decode(.Hex)
        End With
        range += Int08Item.Length

        With Me._TmsOpt
            .Set(Value.Substring(range, Int08Item.Length), True) ' S-BCD Non-visible

            .ConvertedText = EtmsPumpTmsOption.Decode(.Hex)
        End With
        range += Int08Item.Length

        Me._LinkCrnt.Set(Value.Substring(range, Int08Item.Length), True) ' S-BCD Non-visible
        range += Int08Item.Length

        ' SpeedItem is read with the Int16Item width for bytes 11-12.
        Me._Spd.Set(Value.Substring(range, Int16Item.Length), True) ' S-BCD Non-visible
        range += Int16Item.Length

        Me._MtrTemp.Set(Value.Substring(range, Int16Item.Length), True) ' S-BCD Non-visible
        range += Int16Item.Length

        Me._ReqOut.Set(Value.Substring(range, Int08Item.Length), True)
        range += Int08Item.Length

        Me._ReqRbt.Set(Value.Substring(range, Int08Item.Length), True)
        range += Int08Item.Length

        Me._ReqCfg.Set(Value.Substring(range, Int16Item.Length), True)
        range += Int16Item.Length

        ' Each field's offset depends on the ones before it, so the parse order must follow the
        ' byte layout.
        Return True

    End Function

#End Region ' Set Parameter

End Class

#End Region ' Sub item 2

End Namespace ' Selronex.Stp.Protocol.N6

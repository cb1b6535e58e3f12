' Holds 25 Int16Item fields for one character-based frame, fills them from a read reply, and joins
' them back into one hex string. SetReadReceived checks the reply: it must not be empty, must not
' start with a NAK, must be long enough and must carry the expected prefix. It then keeps the
' payload that follows the command prefix and sets each field from consecutive fixed-width slices.
' CombinedData emits the same 25 fields in the same order, so both lists must be edited together.
' Clear builds fresh items and is run by both the constructor and Initialize, so no field is
' Nothing when read.
Imports System.Text
Imports Selronex.Stp.Item
Namespace Protocol.Char
''' <summary>
'''   Confidential security data
''' </summary>
Public Class BaseDataConfSecu35
    Inherits Base.Frame

    ''' <summary>
    ''' Minimum number of payload characters required after the command prefix before any field is
    ''' sliced. The parser below takes 25 slices of Int16Item.Length each from that payload.
    ''' </summary>
    Private Const _LEN_READ As Integer = 100

#Region "IBaseDataConfSecu_Char"
    ''' <summary>
    ''' Fields in this region are parsed first, in the order declared here. Their order matches the
    ''' Set calls in SetReadReceived and the appends in CombinedData.
    ''' </summary>
    Private _RaBWarnSetPoint As Int16Item
    Private _RaHWarnSetPoint As Int16Item
    Private _AxZWarnSetPoint As Int16Item
    Private _SecuRotorTemp As Int16Item
    Private _SecuAmpliTemp As Int16Item
    Private _Driver_ID As Int16Item
    Private _DSP_Id As Int16Item
    Private _RTMP_EnableDisable As Int16Item
    Private _CautionDistHSetReset As Int16Item
    Private _CautionDistBSetReset As Int16Item
    Private _CautionDistZSetReset As Int16Item
    Private _SpeedSensorID As Int16Item
    Private _S2MDspID As Int16Item
    Private _GainSchedule1 As Int16Item
    Private _GainSchedule2 As Int16Item
    Private _AVRSetPoint As Int16Item
    Private _P031dDetected As Int16Item
    Private _SoftwareDipSwitch As Int16Item
#End Region


#Region "V_150_STP_BaseDataConfSecu35_Char"
    ''' <summary>
    ''' These seven fields follow the first eighteen in the payload and in CombinedData, giving 25
    ''' in all, the same count passed to InitializeWriteParamNum.
    ''' </summary>
    Private _NeverUse As Int16Item
    Private _DamageLimitCounter2 As Int16Item
    Private _DamageLimitWarning2 As Int16Item
    Private _DamageLimitFailure2 As Int16Item
    Private _CautionTMSSelect As Int16Item
    Private _WarningCtrlMotorTemp As Int16Item
    Private _Reserved20 As Int16Item
#End Region
    ''' <summary>
    '''   constructor
    ''' </summary>
    Public Sub New()
        ' Zero read parameters are declared, yet SetReadReceived still writes index 0 of _CommRecv
        ' and _CommData.
        InitializeReadParamNum(0)
        ' Twenty-five matches the number of Int16Item fields declared and appended in
        ' CombinedData.
        InitializeWriteParamNum(25)      ' writes up to 25 parameters
        ' Runs after the base setup so every backing field holds an item before any property or
        ' CombinedData dereferences it; without it, reading .Hex would throw a
        ' NullReferenceException.
        Clear()
    End Sub


#Region "IBaseDataConfSecu_Char"
    ''' <summary>
    ''' Each getter returns the current item reference. Clear replaces the instances, so a reference
    ''' taken before Initialize is not updated by later parses.
    ''' </summary>
    Public ReadOnly Property RaBWarnSetPoint As Int16Item
        Get
            Return _RaBWarnSetPoint
        End Get
    End Property
    Public ReadOnly Property RaHWarnSetPoint As Int16Item
        Get
            Return _RaHWarnSetPoint
        End Get
    End Property
    Public ReadOnly Property AxZWarnSetPoint As Int16Item
        Get
            Return _AxZWarnSetPoint
        End Get
    End Property
    Public ReadOnly Property SecuRotorTemp As Int16Item
        Get
            Return _SecuRotorTemp
        End Get
    End Property
    Public ReadOnly Property SecuAmpliTemp As Int16Item
        Get
            Return _SecuAmpliTemp
        End Get
    End Property
    Public ReadOnly Property Driver_ID As Int16Item
        Get
            Return _Driver_ID
        End Get
    End Property

    Public ReadOnly Property DSP_Id As Int16Item
        Get
            Return _DSP_Id
        End Get
    End Property
    Public ReadOnly Property RTMP_EnableDisable As Int16Item
        Get
            Return _RTMP_EnableDisable
        End Get
    End Property
    Public ReadOnly Property CautionDistHSetReset As Int16Item
        Get
            Return _CautionDistHSetReset
        End Get
    End Property
    Public ReadOnly Property CautionDistBSetReset As Int16Item
        Get
            Return _CautionDistBSetReset
        End Get
    End Property
    Public ReadOnly Property CautionDistZSetReset As Int16Item
        Get
            Return _CautionDistZSetReset
        End Get
    End Property
    Public ReadOnly Property SpeedSensorID As Int16Item
        Get
            Return _SpeedSensorID
        End Get
    End Property
    Public ReadOnly Property S2MDspID As Int16Item
        Get
            Return _S2MDspID
        End Get
    End Property
    Public ReadOnly Property GainSchedule1 As Int16Item
        Get
            Return _GainSchedule1
        End Get
    End Property

    Public ReadOnly Property GainSchedule2 As Int16Item
        Get
            Return _GainSchedule2
        End Get
    End Property

    Public ReadOnly Property AVRSetPoint As Int16Item
        Get
            Return _AVRSetPoint
        End Get
    End Property

    Public ReadOnly Property P031dDetected As Int16Item
        Get
            Return _P031dDetected
        End Get
    End Property

    Public ReadOnly Property SoftwareDipSwitch As Int16Item
        Get
            Return _SoftwareDipSwitch
        End Get
    End Property
#End Region

#Region "V_150_STP_BaseDataConfSecu35_Char"
    ''' <summary>
    ''' Parsed and emitted like every other field even though it is named NeverUse, so removing it
    ''' would shift every later field by one slice.
    ''' </summary>
    Public ReadOnly Property NeverUse As Int16Item
        Get
            Return _NeverUse
        End Get
    End Property
    Public ReadOnly Property DamageLimitCounter2 As Int16Item
        Get
            Return _DamageLimitCounter2
        End Get
    End Property
    Public ReadOnly Property DamageLimitWarning2 As Int16Item
        Get
            Return _DamageLimitWarning2
        End Get
    End Property
    Public ReadOnly Property DamageLimitFailure2 As Int16Item
        Get
            Return _DamageLimitFailure2
        End Get
    End Property
    Public ReadOnly Property CautionTMSSelect As Int16Item
        Get
            Return _CautionTMSSelect
        End Get
    End Property
    Public ReadOnly Property WarningCtrlMotorTemp As Int16Item
        Get
            Return _WarningCtrlMotorTemp
        End Get
    End Property

    Public ReadOnly Property Reserved20 As Int16Item
        Get
            Return _Reserved20
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Builds the payload text by appending each item's Hex in the same order that SetReadReceived
    ''' reads them. Reordering any line here, or in the parser, would make the output disagree with
    ''' the reply layout.
    ''' </summary>
    Public ReadOnly Property CombinedData As String
        Get
            ' The StringBuilder starts empty, so the result is only the concatenated Hex values,
            ' with no separators or prefix.
            Dim SB As New StringBuilder

            ' The first eighteen appends cover the first region.
            SB.Append(_RaBWarnSetPoint.Hex)
            SB.Append(_RaHWarnSetPoint.Hex)
            SB.Append(_AxZWarnSetPoint.Hex)
            SB.Append(_SecuRotorTemp.Hex)
            SB.Append(_SecuAmpliTemp.Hex)
            SB.Append(_Driver_ID.Hex)
            SB.Append(_DSP_Id.Hex)
            SB.Append(_RTMP_EnableDisable.Hex)
            SB.Append(_CautionDistHSetReset.Hex)
            SB.Append(_CautionDistBSetReset.Hex)
            SB.Append(_CautionDistZSetReset.Hex)
            SB.Append(_SpeedSensorID.Hex)
            SB.Append(_S2MDspID.Hex)

            SB.Append(_GainSchedule1.Hex)
            SB.Append(_GainSchedule2.Hex)
            SB.Append(_AVRSetPoint.Hex)
            SB.Append(_P031dDetected.Hex)
            SB.Append(_SoftwareDipSwitch.Hex)
            ' The last seven appends cover the second region, ending with Reserved20, which is
            ' also the last slice parsed.
            SB.Append(_NeverUse.Hex)
            SB.Append(_DamageLimitCounter2.Hex)
            SB.Append(_DamageLimitWarning2.Hex)
            SB.Append(_DamageLimitFailure2.Hex)
            SB.Append(_CautionTMSSelect.Hex)
            SB.Append(_WarningCtrlMotorTemp.Hex)
            SB.Append(_Reserved20.Hex)

            ' The result is built fresh on each call, so it reflects whatever values the items
            ' hold at that moment.
            Return SB.ToString
        End Get
    End Property
    ''' <summary>
    '''   Initialize
    ''' </summary>
    Public Overrides Sub Initialize()
        ' Base state is reset first. Clear then replaces all 25 items with new ones, dropping any
        ' values parsed earlier.
        MyBase.Initialize()
        ' After this call, items obtained from the properties before Initialize are detached from
        ' the frame.
        Clear()
    End Sub

    ''' <summary>
    '''   Initialize the data
    ''' </summary>
    Private Sub Clear()
        ' Each item is built with the same arguments, so every field starts in the same initial
        ' state until a reply is parsed.
        _RaBWarnSetPoint = New Int16Item(1, CalcIndex.None)
        _RaHWarnSetPoint = New Int16Item(1, CalcIndex.None)
        _AxZWarnSetPoint = New Int16Item(1, CalcIndex.None)
        _SecuRotorTemp = New Int16Item(1, CalcIndex.None)
        _SecuAmpliTemp = New Int16Item(1, CalcIndex.None)
        _Driver_ID = New Int16Item(1, CalcIndex.None)
        _DSP_Id = New Int16Item(1, CalcIndex.None)
        _RTMP_EnableDisable = New Int16Item(1, CalcIndex.None)
        _CautionDistHSetReset = New Int16Item(1, CalcIndex.None)
        _CautionDistBSetReset = New Int16Item(1, CalcIndex.None)
        _CautionDistZSetReset = New Int16Item(1, CalcIndex.None)
        _SpeedSensorID = New Int16Item(1, CalcIndex.None)
        _S2MDspID = New Int16Item(1, CalcIndex.None)

        _GainSchedule1 = New Int16Item(1, CalcIndex.None)
        _GainSchedule2 = New Int16Item(1, CalcIndex.None)
        _AVRSetPoint = New Int16Item(1, CalcIndex.None)
        _P031dDetected = New Int16Item(1, CalcIndex.None)
        _SoftwareDipSwitch = New Int16Item(1, CalcIndex.None)


        ' The second region is reset the same way, keeping all 25 fields non-null for
        ' CombinedData.
        _NeverUse = New Int16Item(1, CalcIndex.None)
        _DamageLimitCounter2 = New Int16Item(1, CalcIndex.None)
        _DamageLimitWarning2 = New Int16Item(1, CalcIndex.None)
        _DamageLimitFailure2 = New Int16Item(1, CalcIndex.None)
        _CautionTMSSelect = New Int16Item(1, CalcIndex.None)
        _WarningCtrlMotorTemp = New Int16Item(1, CalcIndex.None)
        _Reserved20 = New Int16Item(1, CalcIndex.None)
    End Sub

    ''' <summary>
    '''   parse the received read response
    ''' </summary>
    ''' <param name="Value">received string</param>
    ''' <param name="IsSetCommReceived">True to store the received string</param>
    ''' <returns>True if the received string was parsed.</returns>
    Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
        ' The raw reply is stored before any validation, so even an empty, NAK or malformed reply
        ' is kept when this flag is True.
        If IsSetCommReceived Then
            _CommRecv(0) = Value
        End If

        ' A Nothing or empty reply fails without changing _IsNakRes or any field, so the items
        ' keep their previous values.
        If String.IsNullOrEmpty(Value) Then
            Return False
        ElseIf Value.StartsWith(Base.CharCode.Nak) Then
            ' Only set to True here. A later good reply does not clear it in this method.
            _IsNakRes = True

            Return False
        End If

        '--- チェック
        Dim Index As Integer = WriteCommand.Length
        ' The payload starts right after a prefix as long as WriteCommand. For example, with a
        ' 6-character command the reply needs at least 106 characters, or the method returns False
        ' before any slicing.
        If Value.Length < (Index + _LEN_READ) Then
            Return False
        End If

        ' The prefix check runs after the length check, so a long reply with the wrong prefix is
        ' still rejected and no field is touched.
        If Not Value.StartsWith(Me.StartWithReadCheck) Then
            Return False
        End If

        '--- 文字列設定 
        _CommData(0) = Value.Substring(Index)

#Region "IBaseDataConfSecu_Char"
        ' - [RaBWarnSetPoint]
        _RaBWarnSetPoint.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [RaHWarnSetPoint]
        _RaHWarnSetPoint.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [AxZWarnSetPoint]
        _AxZWarnSetPoint.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [SecuRotorTemp]
        _SecuRotorTemp.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [SecuAmpliTemp]
        _SecuAmpliTemp.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [Driver_ID]
        _Driver_ID.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [DSP_Id]
        _DSP_Id.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [RTMP_EnableDisable]
        _RTMP_EnableDisable.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [CautionDistHSetReset]
        _CautionDistHSetReset.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [CautionDistBSetReset]
        _CautionDistBSetReset.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [CautionDistZSetReset]
        _CautionDistZSetReset.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [SpeedSensorID]
        _SpeedSensorID.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [S2MDspID]
        _S2MDspID.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length

        ' - [GainSchedule1]
        _GainSchedule1.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [GainSchedule2]
        _GainSchedule2.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [AVRSetPoint]
        _AVRSetPoint.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [P031dDetected]
        _P031dDetected.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [SoftwareDipSwitch]
        _SoftwareDipSwitch.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length

        ' - [NeverUse]
        _NeverUse.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [DamageLimitCounter2]
        _DamageLimitCounter2.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [DamageLimitWarning2]
        _DamageLimitWarning2.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [DamageLimitFailure2]
        _DamageLimitFailure2.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [CautionTMSSelect]
        _CautionTMSSelect.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' - [WarningCtrlMotorTemp]
        _WarningCtrlMotorTemp.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
        ' -[Reserved20]
        _Reserved20.Set(Value.Substring(Index, Int16Item.Length), True) : Index += Int16Item.Length
#End Region

        ' True means the payload was stored and all 25 fields were set in order. Each False path
        ' above returns before any field is changed.
        Return True
    End Function
End Class

End Namespace

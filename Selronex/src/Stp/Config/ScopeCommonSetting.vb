' Holds the common oscilloscope capture settings: sample multiplier, trigger level, hysteresis,
' source and polarity, channel configuration, packet quantity, averaging, and the time-division
' and maximum-frequency indices. It derives time and frequency scales from these settings and has
' no load or save methods of its own. The sample period is set only in SetDefault. The derived
' properties multiply it by Multiple and by data counts looked up in AmbHandle tables selected by
' the channel-config and packet-quantity indices. The two display indices pass through
' Method.AdjustMinMax with their table's range on every set, including the sets made during
' deserialization.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol

Namespace Stp.Config

#Disable Warning BC42104
#Disable Warning BC42105

    <Serializable()> _
    Public Class ScopeCommonSetting

        Private Const _DEF_MULTI As Integer = 1
        Private Const _DEF_TRG_PERCENT As Integer = 0
        Private Const _DEF_TRG_SRC As AmbHandle.TriggerSourceIndex = AmbHandle.TriggerSourceIndex.Start
        Private Const _DEF_TRG_POL As AmbHandle.TriggerPolarityIndex = AmbHandle.TriggerPolarityIndex.Plus
        Private Const _DEF_CH_CONF As AmbHandle.ChannelConfigIndex = AmbHandle.ChannelConfigIndex.Ch1Data12
        Private Const _DEF_PKT_QTY As AmbHandle.PacketQtyIndex = AmbHandle.PacketQtyIndex.P096
        Private Const _DEF_AVG_NUM As Integer = 1
        ''' <summary>
        ''' Only used by SetDefault to fill _MaxNumDivFrq, which no property exposes or serializes.
        ''' </summary>
        Private Const _DEF_MAX_DIV_FRQ As Integer = 10

        Private Const _DEF_INDEX_TIME As Integer = 4
        Private Const _DEF_INDEX_FRQ As Integer = 4

        Private _Multiple As Integer

        Private _TrgLv As Integer
        Private _TrgHyst As Integer
        Private _TrgSrcIndex As AmbHandle.TriggerSourceIndex
        Private _TrgPol As AmbHandle.TriggerPolarityIndex
        Private _ChConfIndex As AmbHandle.ChannelConfigIndex
        Private _PktQtyIndex As AmbHandle.PacketQtyIndex
        Private _AvgNum As Integer

        ''' <summary>
        ''' Private with no property, so it is never serialized. Every derived time and frequency
        ''' value scales with it.
        ''' </summary>
        Private _Period As Double

        Private _TimeDivIndex As Integer
        Private _MaxFrqIndex As Integer
        Private _MaxNumDivFrq As Integer

        Public Sub New()
            SetDefault()
        End Sub

        <DefaultValue(_DEF_MULTI)> _
        Public Property Multiple() As Integer
            Get
                Return _Multiple
            End Get
            Set(ByVal value As Integer)
                _Multiple = value
            End Set
        End Property

        <DefaultValue(_DEF_TRG_PERCENT)> _
        Public Property TriggerLevel() As Integer
            Get
                Return _TrgLv
            End Get
            Set(ByVal value As Integer)
                _TrgLv = value
            End Set
        End Property

        <DefaultValue(_DEF_TRG_PERCENT)> _
        Public Property TriggerHysteresis() As Integer
            Get
                Return _TrgHyst
            End Get
            Set(ByVal value As Integer)
                _TrgHyst = value
            End Set
        End Property

        <DefaultValue(_DEF_TRG_SRC)> _
        Public Property TriggerSourceIndex() As AmbHandle.TriggerSourceIndex
            Get
                Return _TrgSrcIndex
            End Get
            Set(ByVal value As AmbHandle.TriggerSourceIndex)
                _TrgSrcIndex = value
            End Set
        End Property

        <DefaultValue(_DEF_TRG_POL)> _
        Public Property TriggerPolarityIndex() As AmbHandle.TriggerPolarityIndex
            Get
                Return _TrgPol
            End Get
            Set(ByVal value As AmbHandle.TriggerPolarityIndex)
                _TrgPol = value
            End Set
        End Property

        <DefaultValue(_DEF_CH_CONF)> _
        Public Property ChannelConfigIndex() As AmbHandle.ChannelConfigIndex
            Get
                Return _ChConfIndex
            End Get
            Set(ByVal value As AmbHandle.ChannelConfigIndex)
                _ChConfIndex = value
            End Set
        End Property

        <DefaultValue(_DEF_PKT_QTY)> _
        Public Property PacketQtyIndex() As AmbHandle.PacketQtyIndex
            Get
                Return _PktQtyIndex
            End Get
            Set(ByVal value As AmbHandle.PacketQtyIndex)
                _PktQtyIndex = value
            End Set
        End Property

        <DefaultValue(_DEF_AVG_NUM)> _
        Public Property AverageNum() As Integer
            Get
                Return _AvgNum
            End Get
            Set(ByVal value As Integer)
                _AvgNum = value
            End Set
        End Property

        <DefaultValue(_DEF_INDEX_TIME)> _
        Public Property TimeDivIndex() As Integer
            Get
                Return _TimeDivIndex
            End Get
            Set(ByVal value As Integer)
                ' AdjustMinMax receives the valid index range 0 to TimeDiv.Values.Length - 1.
                ' XmlSerializer also assigns loaded values through this setter.
                _TimeDivIndex = _
                Method.AdjustMinMax(value, 0, TimeDiv.Values.Length - 1, False)
            End Set
        End Property

        <DefaultValue(_DEF_INDEX_FRQ)> _
        Public Property MaxFrqIndex() As Integer
            Get
                Return _MaxFrqIndex
            End Get
            Set(ByVal value As Integer)
                ' Same handling as TimeDivIndex, against the length of MaximumFrequency.Values.
                _MaxFrqIndex = _
                Method.AdjustMinMax(value, 0, MaximumFrequency.Values.Length - 1, False)
            End Set
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property TimeDivValue() As Double
            Get
                ' Indexes the table with the stored index. SetDefault writes _TimeDivIndex
                ' directly, bypassing the setter, so _DEF_INDEX_TIME has to be a valid index for
                ' TimeDiv.Values; the same holds for _DEF_INDEX_FRQ below.
                Return TimeDiv.Values(_TimeDivIndex)
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property MaxFrqValue() As Double
            Get
                Return MaximumFrequency.Values(_MaxFrqIndex)
            End Get
        End Property

        ''' <summary>
        ''' Samples per channel in one capture: the packet count from PacketQty.Values times the
        ''' per-packet count from ChannelConfig.ValuesDataNum, each indexed by the enum's integer
        ''' value. For example, 8 packets of 10 give 80. Being read-only, it is skipped by
        ''' XmlSerializer.
        ''' </summary>
        Public ReadOnly Property EachChannelDataNumWaveform() As Integer
            Get
                Dim EachDataNum As Integer
                EachDataNum = _
                AmbHandle.ChannelConfig.ValuesDataNum(CInt(_ChConfIndex))
                Return AmbHandle.PacketQty.Values(CInt(_PktQtyIndex)) * _
                EachDataNum
            End Get
        End Property

        Public ReadOnly Property EachChannelDataNumSpectrum() As Integer
            Get
                ' The FFT point count is derived from the waveform sample count by
                ' FftDataSize.GetFftDataNum, and ResolutionFrq uses the same call.
                Return FftDataSize.GetFftDataNum(Me.EachChannelDataNumWaveform)
            End Get
        End Property

        Public ReadOnly Property ResolutionTime() As Double
            Get
                ' Time between kept samples: for example, a period of 1e-5 with Multiple 2 gives
                ' 2e-5.
                Return _Period * _Multiple
            End Get
        End Property

        Public ReadOnly Property ResolutionFrq() As Double
            Get
                Dim ReduceSize As Integer
                ReduceSize = _
                FftDataSize.GetFftDataNum(Me.EachChannelDataNumWaveform)

                ' Bin width, equal to 1 / (ResolutionTime × FFT point count); for example, 1 /
                ' (2e-5 × 64) = 781.25. Because the division is in Double, a zero product gives
                ' Infinity rather than an exception.
                Return 1 / (_Period * _Multiple * ReduceSize)
            End Get
        End Property

        Public ReadOnly Property RangeTime() As Double
            Get
                ' Total captured span: for example, 2e-5 × 80 samples = 1.6e-3.
                Return _Period * _Multiple * Me.EachChannelDataNumWaveform
            End Get
        End Property

        Public ReadOnly Property RangeFrq() As Double
            Get
                ' Half the effective sample rate: a period of 1e-5 with Multiple 1 gives 1 / 2e-5
                ' = 50000.
                Return 1 / (2 * _Period * _Multiple)
            End Get
        End Property

        Public Sub SetDefault()
            _Multiple = _DEF_MULTI

            _TrgLv = _DEF_TRG_PERCENT
            _TrgHyst = _DEF_TRG_PERCENT
            _TrgSrcIndex = _DEF_TRG_SRC
            _TrgPol = _DEF_TRG_POL
            _ChConfIndex = _DEF_CH_CONF
            _PktQtyIndex = _DEF_PKT_QTY
            _AvgNum = _DEF_AVG_NUM

            ' The only assignment of _Period: AmbHandle's default sample period scaled by
            ' DivisorPeriodToSec.
            _Period = _
            AmbHandle.Scale.DefaultSamplePeriod / AmbHandle.Scale.DivisorPeriodToSec

            _TimeDivIndex = _DEF_INDEX_TIME
            _MaxFrqIndex = _DEF_INDEX_FRQ
            _MaxNumDivFrq = _DEF_MAX_DIV_FRQ
        End Sub

    End Class

End Namespace

#Enable Warning BC42104
#Enable Warning BC42105

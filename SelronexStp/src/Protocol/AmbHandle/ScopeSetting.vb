Imports Selronex.Stp.Item

Namespace Protocol.AmbHandle
''' <summary>Scope Setting読込み/書込みハンドル</summary>
''' <remarks>
''' ワード 1:コマンド(0000で停止) 2:サンプル倍率 3:トリガレベル 4:トリガヒステリシス
''' 5:ScopeSetting0 (ScopeScopeSetting0BitIndex) 7～12:チャンネル 1～6 のアドレス (ChannelAddressIndex)
''' </remarks>
Public Class ScopeSetting
    Inherits Base

    ''' <summary>最大チャンネル数</summary>
    Private Const _MAX_CH As Integer = 6
    ''' <summary>停止コマンド</summary>
    Private Const _STOP_CODE As String = "0000"

    ''' <summary>
    ''' These are word positions within _WordData(1). ChannelAddressTop is the word for the first
    ''' channel, and the other channels follow in order.
    ''' </summary>
    Private Enum ItemIndex
        St0 = 0
        Command = 1
        SampleMultiple = 2
        TriggerLevel = 3
        TriggerHysteresis = 4
        ScopeSetting0 = 5
        ChannelAddressTop = 7
        St1 = 17
    End Enum

    ''' <summary>コンストラクタ</summary>
    Public Sub New()
        ' Read handle
        InitializeReadHandle(Convert.ToByte(HandleIndex.ReadScopeSetting))
        ' Write handle
        InitializeWriteHandle(Convert.ToByte(HandleIndex.WriteScopeSetting))
    End Sub

    ''' <summary>最大チャンネル数</summary>
    Public Shared ReadOnly Property MaxChannelNum() As Integer
        Get
            Return _MAX_CH
        End Get
    End Property

    ''' <summary>停止コマンド (書込みパラメータ)</summary>
    Public Shared ReadOnly Property ScopeStopCode() As String
        Get
            Return _STOP_CODE
        End Get
    End Property

    ''' <summary>チャンネルのアドレス (ChannelAddressIndex の値)</summary>
    Public ReadOnly Property ChannelSettingAddress(ByVal Index As Integer) As Integer
        Get
            ' Index is zero-based: 0 reads word 7, and 5 reads word 12, the last of the
            ' MaxChannelNum channels.
            Return _WordData(1)(ItemIndex.ChannelAddressTop + Index).Int32
        End Get
    End Property

    ''' <summary>サンプル倍率</summary>
    Public ReadOnly Property SampleMultiple() As Int16Item
        Get
            Return _WordData(1)(ItemIndex.SampleMultiple)
        End Get
    End Property

    ''' <summary>トリガレベル</summary>
    Public ReadOnly Property TriggerLevel() As Int16Item
        Get
            Return _WordData(1)(ItemIndex.TriggerLevel)
        End Get
    End Property

    ''' <summary>トリガヒステリシス</summary>
    Public ReadOnly Property TriggerHysteresis() As Int16Item
        Get
            Return _WordData(1)(ItemIndex.TriggerHysteresis)
        End Get
    End Property

    ''' <summary>トリガソース (ScopeSetting0 ビット 0～3)</summary>
    Public ReadOnly Property ScopeSetting0TriggerSource() As TriggerSourceIndex
        Get
            ' The four-bit field maps straight onto TriggerSourceIndex: a field value of 3 gives
            ' Ch3, and 8 gives TestBox.
            Return CType(GetBits(ScopeScopeSetting0BitIndex.TriggerSourceB00, 4), TriggerSourceIndex)
        End Get
    End Property

    ''' <summary>トリガ極性 (ScopeSetting0 ビット 4、TriggerPolarityIndex の値)</summary>
    Public ReadOnly Property ScopeSetting0TriggerPolality() As Integer
        Get
            Return GetBits(ScopeScopeSetting0BitIndex.TriggerPolality, 1)
        End Get
    End Property

    ''' <summary>チャンネル構成 (ScopeSetting0 ビット 5～6、ChannelConfigIndex の値)</summary>
    Public ReadOnly Property ScopeSetting0ChannelConfig() As Integer
        Get
            ' This two-bit code indexes ChannelConfig.ValuesDataNum in ChannelNum and
            ' WaveformDataNum.
            Return GetBits(ScopeScopeSetting0BitIndex.ChannelConfigB00, 2)
        End Get
    End Property

    ''' <summary>パケット数 (ScopeSetting0 ビット 7～9、PacketQtyIndex の値)</summary>
    Public ReadOnly Property ScopeSetting0PacketQuantity() As Integer
        Get
            ' Three bits give 0 to 7, exactly the eight PacketQty.Values entries that
            ' PacketQuantity looks up.
            Return GetBits(ScopeScopeSetting0BitIndex.PacketQuantityB00, 3)
        End Get
    End Property

    ''' <summary>平均回数 - 1 (ScopeSetting0 ビット 10～13)</summary>
    Public ReadOnly Property ScopeSetting0AverageNum() As Integer
        Get
            ' The field holds the count minus one, so values 0 to 15 stand for 1 to 16; it is
            ' returned unadjusted.
            Return GetBits(ScopeScopeSetting0BitIndex.AverageNumB00, 4)
        End Get
    End Property

    ''' <summary>チャンネル数</summary>
    Public ReadOnly Property ChannelNum() As Integer
        Get
            ' Integer division of the per-packet data count by the values each channel takes in
            ' one packet. With code 1 (6 values), the result is the packet size divided by 6, and
            ' any remainder is dropped.
            Return ScopeData.EachPacketDataNum \ ChannelConfig.ValuesDataNum(ScopeSetting0ChannelConfig)
        End Get
    End Property

    ''' <summary>パケット数</summary>
    Public ReadOnly Property PacketQuantity() As Integer
        Get
            ' Maps the code to a count; code 3 gives 32 packets.
            Return PacketQty.Values(ScopeSetting0PacketQuantity)
        End Get
    End Property

    ''' <summary>チャンネル毎の波形データ数</summary>
    Public ReadOnly Property WaveformDataNum() As Integer
        Get
            ' Example: 32 packets at code 1 (6 values per packet) give 192 values per channel.
            Return PacketQuantity * ChannelConfig.ValuesDataNum(ScopeSetting0ChannelConfig)
        End Get
    End Property

    ''' <summary>全データ数 (全チャンネル)</summary>
    Public ReadOnly Property TotalDataNum() As Integer
        Get
            ' Counts the data of every channel, unlike WaveformDataNum, which counts one channel.
            Return PacketQuantity * ScopeData.EachPacketDataNum
        End Get
    End Property

    ''' <summary>時間分解能 [s] (既定のサンプル周期 × サンプル倍率)</summary>
    Public ReadOnly Property ResolutionTime() As Double
        Get
            ' Dividing by DivisorPeriodToSec turns the default period into seconds before the
            ' sample multiple is applied, so doubling SampleMultiple doubles the result.
            Return Scale.DefaultSamplePeriod / Scale.DivisorPeriodToSec * SampleMultiple.Int32
        End Get
    End Property

    ''' <summary>周波数分解能 [Hz] (1 / (時間分解能 × FFTデータ数))</summary>
    Public ReadOnly Property ResolutionFrq() As Double
        Get
            ' The FFT length comes from WaveformDataNum through GetFftDataNum. A SampleMultiple of
            ' 0 makes the product 0, and Double division then returns Infinity instead of
            ' throwing.
            Return 1 / (ResolutionTime * Defined.FftDataSize.GetFftDataNum(WaveformDataNum))
        End Get
    End Property

    ''' <summary>ScopeSetting0 のビット列</summary>
    Private Function GetBits(ByVal Bit As ScopeScopeSetting0BitIndex, ByVal Num As Integer) As Integer
        ' Shifts the field down to bit 0 and masks Num bits. With Num 3 the mask is 7, so for a
        ' field at bits 7 to 9 a word of &H0180 yields 3.
        Return (_WordData(1)(ItemIndex.ScopeSetting0).Int32 >> Bit) And ((1 << Num) - 1)
    End Function

    ''' <summary>
    ''' Nothing to do here, because every property reads _WordData(1) directly each time it is
    ''' called.
    ''' </summary>
    Protected Overrides Sub SetReadValues()
        Return
    End Sub
End Class
End Namespace

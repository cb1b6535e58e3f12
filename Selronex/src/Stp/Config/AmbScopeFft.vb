' Holds the saved settings for the FFT view of a two-channel synchroscope and reads and writes
' them as XML with XmlSerializer. The settings are file locations, per-channel and
' per-spectrum-graph axis indexes, gains and timing factors. The parameterless constructor sizes
' the arrays and the channel list and then calls SetDefault. Because of this, every deserialized
' object starts from defaults, and the XML overwrites only the members it contains. Indexed
' properties are excluded from the XML and saved through flattened per-slot properties. Read-only
' properties combine Period, Multiple, PacketNum and lookup tables into times and frequencies, and
' MtrDrvDefault maps motor-driver measurement items to fixed limits.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Serialization

Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Storage
Imports Selronex.Stp.Storage.Setting

Namespace Stp.Config

    ' 実データを使ってFFT演算を行うファンクション発生器のシンクロスコープ設定項目です
    <Serializable(), _
    System.ComponentModel.TypeConverter(GetType(Selronex.Stp.Custom.PropertyDisplayConverter))> _
    Public Class AmbScopeFft


#Region "Declaration constants"

        'Option count
        Private Const _NUM_DB_ITEM As Integer = 4

        ' Default values
        Private Const _DEF_PATH_TEST_BOX As String = "%CONFIG%"
        ''' <summary>
        ''' Both path defaults are the same text, stored as-is; it also serves as the DefaultValue
        ''' of TestBoxFilePath and DataFolderPath.
        ''' </summary>
        Private Const _DEF_PATH_DATA As String = "%CONFIG%"

        ''' <summary>
        ''' ListIndex starts at 9, and the same constant is its DefaultValue, so an unchanged index
        ''' is not written to the XML.
        ''' </summary>
        Private Const _DEF_LIST_IDX As Integer = 9
        Private Const _DEF_HANDLE_USED As Boolean = False

        ''' <summary>
        ''' Shared by TimeDivIndex and axis slot 0 (AxisFrq). SetDefault writes 9 to both directly,
        ''' without the clamp in the TimeDivIndex setter.
        ''' </summary>
        Private Const _DEF_TIME_DIV As Integer = 9

        ''' <summary>
        ''' Used for every channel's magnitude index and as the DefaultValue of MagDivIndexChA and
        ''' MagDivIndexChB.
        ''' </summary>
        Private Const _DEF_MAG_DIV As Integer = 0

        ''' <summary>
        ''' Starting index into the maximum-frequency tables. SetDefault assigns it directly,
        ''' bypassing the MaxFrequencyIndex clamp.
        ''' </summary>
        Private Const _DEF_MAX_FRQ As Integer = 4

        ''' <summary>
        ''' Default for all four dB-division slots, and the DefaultValue of DbDivIndex0 to
        ''' DbDivIndex3.
        ''' </summary>
        Private Const _DEF_DB_DIV As Integer = 3

        ''' <summary>
        ''' Default for all four dB-offset slots; 2 lies inside the -5..5 range that the
        ''' DbOffsetIndex setter enforces.
        ''' </summary>
        Private Const _DEF_DB_OFS As Integer = 2

        ''' <summary>
        ''' Exposed only through DefaultPacketNumFrq; SetDefault itself starts PacketNum at 1.
        ''' </summary>
        Private Const _DEF_PKT_NUM_FRQ As Integer = 192

        ''' <summary>
        ''' Exposed through DefaultPeriodFrq. SetDefault also halves it with integer division for
        ''' gain slot 1: 6 \ 2 = 3, stored as 3.0, which equals GainCtrl's DefaultValue.
        ''' </summary>
        Private Const _DEF_PERIOD_FRQ As Integer = 6

        ''' <summary>
        ''' Gain slot 0 default, shared with GainFrq's DefaultValue and DefaultGainFrq.
        ''' </summary>
        Private Const _DEF_GAIN_FRQ As Double = 10.0R

#End Region

#Region " Declaration Variable "

        'Data save address setting
        Private _PathMy As String

        'Output data save address setting
        Private _PathTestBox As String

        'Input data save address setting
        Private _PathData As String

        'Selected tab index
        Private _ListIndex As Integer

        'File read flag
        Private _IsHandleUsed As Boolean

        ' Time displaying
        Private _TimeDivIndex As Integer

        ' Magnification of vertical axis of Channel.
        Private _MagDivIndex() As Integer

        ' Maximum frequency
        Private _MaxFrqIndex As Integer

        ' db divisions of spectre graph
        Private _DbDivIndex() As Integer

        ' db offset of spectre graph
        Private _DbOfsIndex() As Integer

        'drawing area setting
        Private _Ch As List(Of ScopeChannelSetting)

        'period multiple
        Private _Multiple As Integer

        'packet number
        Private _PktNum As Integer

        'gain
        Private _Gain() As Double

        'division
        Private _Axis() As Integer

        'measurement period
        Private _Period As Double

        'test current
        Private _TestCrnt As Double

        'movable range cycle
        Private _MrCycle As Double

        Private _MaxNumDivFrq As Integer

#End Region

#Region " Declaration Index "

        ' Define of Channel type.
        Private Enum ChannelIndex
            ''' <summary>
            ''' A is 0 and B is 1. The member count, 2, sizes _MagDivIndex and the _Ch list, and the
            ''' ChA/ChB properties use these values as array indexes.
            ''' </summary>
            A
            B
        End Enum

#End Region

        ''' <summary>
        ''' XmlSerializer also goes through this constructor, so a loaded object first receives
        ''' every SetDefault value and then the XML values on top.
        ''' </summary>
        Public Sub New()

            ' The array fields start as Nothing, so ReDim Preserve here only allocates: 2 slots
            ' for the channels and 4 for each spectrum-graph array.
            ReDim Preserve _MagDivIndex([Enum].GetValues(GetType(ChannelIndex)).Length - 1)
            ReDim Preserve _DbDivIndex(_NUM_DB_ITEM - 1)
            ReDim Preserve _DbOfsIndex(_NUM_DB_ITEM - 1)
            ReDim Preserve _Gain(_NUM_DB_ITEM - 1)
            ReDim Preserve _Axis(_NUM_DB_ITEM - 1)

            ' One ScopeChannelSetting is added per ChannelIndex member, in the same order as
            ' _MagDivIndex, so slot i of both describes the same channel.
            _Ch = New List(Of ScopeChannelSetting)
            For scopeCh As Integer = 0 To [Enum].GetValues(GetType(ChannelIndex)).Length - 1
                Me._Ch.Add(New ScopeChannelSetting)
            Next

            ' Must come after the allocations above, because SetDefault writes into every array
            ' and the channel list by index.
            Call SetDefault()
        End Sub

        Public Shared ReadOnly Property DefaultPacketNumFrq() As Integer
            Get
                Return _DEF_PKT_NUM_FRQ
            End Get
        End Property

        ''' <summary>
        ''' Exposes the period constant, 6, to callers; inside this class it is used only to derive
        ''' gain slot 1.
        ''' </summary>
        Public Shared ReadOnly Property DefaultPeriodFrq() As Integer
            Get
                Return _DEF_PERIOD_FRQ
            End Get
        End Property

        ''' <summary>
        ''' Exposes the same 10.0 that SetDefault puts into gain slot 0.
        ''' </summary>
        Public Shared ReadOnly Property DefaultGainFrq() As Double
            Get
                Return _DEF_GAIN_FRQ
            End Get
        End Property


#Region " Parameter setup "

        ''' <summary>
        ''' Not written to the XML, so a file never records its own location. SetDefault fills it
        ''' with Config.Path.PathAmbScopeFft, and Initialize overwrites it with the path actually
        ''' used.
        ''' </summary>
        <XmlIgnore(), _
        System.ComponentModel.Browsable(False)> _
        Public Property PathMy() As String
            Get
                Return _PathMy
            End Get
            Set(value As String)
                _PathMy = value
            End Set
        End Property


        ''' <summary>
        ''' XmlSerializer leaves out a member whose value equals its DefaultValue attribute. An
        ''' unchanged path is therefore absent from the file and comes back from SetDefault on load.
        ''' </summary>
        <System.ComponentModel.DefaultValue(_DEF_PATH_TEST_BOX)> _
        Public Property TestBoxFilePath() As String
            Get
                Return _PathTestBox
            End Get
            Set(value As String)
                _PathTestBox = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_PATH_DATA)> _
        Public Property DataFolderPath() As String
            Get
                Return _PathData
            End Get
            Set(value As String)
                _PathData = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_LIST_IDX)> _
        Public Property ListIndex() As Integer
            Get
                Return _ListIndex
            End Get
            Set(value As Integer)
                _ListIndex = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_HANDLE_USED)> _
        Public Property IsHandleUsed() As Boolean
            Get
                Return _IsHandleUsed
            End Get
            Set(value As Boolean)
                _IsHandleUsed = value
            End Set
        End Property

        ''' <summary>
        ''' Out-of-range input is clamped, not rejected, to 0 through the number of
        ''' Defined.TimeDivIndex members minus 1. For example, with 12 members, 20 is stored as 11
        ''' and -3 as 0.
        ''' </summary>
        <System.ComponentModel.DefaultValue(_DEF_TIME_DIV)> _
        Public Property TimeDivIndex() As Integer
            Get
                Return _TimeDivIndex
            End Get
            Set(value As Integer)
                Dim minIndex As Integer = 0
                ' The upper bound follows the enum's member count, so adding a time-division
                ' member widens the accepted range automatically.
                Dim maxIndex As Integer = [Enum].GetValues(GetType(Defined.TimeDivIndex)).Length - 1

                If (value < minIndex) Then
                    value = minIndex
                ElseIf (value > maxIndex) Then
                    value = maxIndex
                End If

                _TimeDivIndex = value
            End Set
        End Property

        ''' <summary>
        ''' Declared Default, so instance(i) reads or writes channel i's magnitude index. It is
        ''' excluded from the XML; the values are saved through MagDivIndexChA and MagDivIndexChB.
        ''' </summary>
        <XmlIgnore()> _
        Default Public Property MagDivIndex(ByVal Index As Integer) As Integer
            Get
                Dim value As Integer = 0
                ' When the index is at or past the array length, the read is skipped and the
                ' getter returns 0.
                If (Index < Me._MagDivIndex.Length) Then
                    value = _MagDivIndex(Index)
                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "MagDivIndex", "Get"))
                End If
                Return value
            End Get
            Set(value As Integer)
                Dim minIndex As Integer = 0
                ' The clamp range is the length of DecibelDiv.Values, the same table that bounds
                ' the spectrum dB divisions. For a table of n entries, 99 becomes n - 1 and -1
                ' becomes 0.
                Dim maxIndex As Integer = DecibelDiv.Values.Length - 1

                If (value < minIndex) Then
                    value = minIndex
                ElseIf (value > maxIndex) Then
                    value = maxIndex
                End If

                ' Writes both the array and the matching ScopeChannelSetting so the two stay
                ' equal. An index at or past the length stores nothing.
                If (Index < Me._MagDivIndex.Length) Then
                    Me._MagDivIndex(Index) = value

                    Me._Ch(Index).MagnitudeIndex = value

                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "MagDivIndex", "Set"))
                End If

            End Set
        End Property


        <System.ComponentModel.DefaultValue(_DEF_MAG_DIV)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property MagDivIndexChA() As Integer
            Get
                ' ChannelIndex.A converts to 0 for the array index.
                Return _MagDivIndex(ChannelIndex.A)
            End Get
            Set(value As Integer)
                ' This writes the array directly, without the clamping that the indexed
                ' MagDivIndex setter does, and keeps the channel setting in step. XmlSerializer stores the values
                ' through these flattened properties because the indexed one is ignored.
                Me._MagDivIndex(ChannelIndex.A) = value
                Me._Ch(ChannelIndex.A).MagnitudeIndex = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_MAG_DIV)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property MagDivIndexChB() As Integer
            Get
                ' Channel B counterpart of MagDivIndexChA: it reads slot 1, and its setter makes
                ' the same unclamped write plus the channel update.
                Return _MagDivIndex(ChannelIndex.B)
            End Get
            Set(value As Integer)
                Me._MagDivIndex(ChannelIndex.B) = value
                Me._Ch(ChannelIndex.B).MagnitudeIndex = value
            End Set
        End Property

        ''' <summary>
        ''' Clamped to 0 through the number of MaximumFrequencyIndex members minus 1. This bounds
        ''' the index that MaxFrequencyText and MaxFrequencyValue use.
        ''' </summary>
        <System.ComponentModel.DefaultValue(_DEF_MAX_FRQ)> _
        Public Property MaxFrequencyIndex() As Integer
            Get
                Return _MaxFrqIndex
            End Get
            Set(value As Integer)
                Dim minIndex As Integer = 0
                Dim maxIndex As Integer = [Enum].GetValues(GetType(MaximumFrequencyIndex)).Length - 1

                If (value < minIndex) Then
                    value = minIndex
                ElseIf (value > maxIndex) Then
                    value = maxIndex
                End If

                _MaxFrqIndex = value
            End Set
        End Property

        ''' <summary>
        ''' Four dB-division slots, 0 to 3, excluded from the XML and saved through DbDivIndex0 to
        ''' DbDivIndex3. Reading index 4 or higher returns 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DbDivIndex(Index As Integer) As Integer
            Get
                Dim value As Integer = 0
                If (Index < Me._DbDivIndex.Length) Then
                    value = Me._DbDivIndex(Index)
                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "DbDivIndex", "Get"))
                End If
                Return value
            End Get
            Set(value As Integer)
                ' The value is clamped into the DecibelDiv.Values range before the index is
                ' checked, so DbDivValue can look up any value stored through this setter.
                Dim minIndex As Integer = 0
                Dim maxIndex As Integer = DecibelDiv.Values.Length - 1

                If (value < minIndex) Then
                    value = minIndex
                ElseIf (value > maxIndex) Then
                    value = maxIndex
                End If

                ' Index 4 or higher stores nothing.
                If (Index < Me._DbDivIndex.Length) Then
                    Me._DbDivIndex(Index) = value
                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "DbDivIndex", "Set"))
                End If

            End Set
        End Property

        ''' <summary>
        ''' Flattened slot 0 for the XML. Like slots 1 to 3, it writes the array without the
        ''' DbDivIndex clamp, so a hand-edited file can place any integer here.
        ''' </summary>
        <System.ComponentModel.DefaultValue(_DEF_DB_DIV)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property DbDivIndex0() As Integer
            Get
                Return Me._DbDivIndex(0)
            End Get
            Set(value As Integer)
                Me._DbDivIndex(0) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_DB_DIV)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property DbDivIndex1() As Integer
            Get
                Return Me._DbDivIndex(1)
            End Get
            Set(value As Integer)
                Me._DbDivIndex(1) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_DB_DIV)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property DbDivIndex2() As Integer
            Get
                Return Me._DbDivIndex(2)
            End Get
            Set(value As Integer)
                Me._DbDivIndex(2) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_DB_DIV)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property DbDivIndex3() As Integer
            Get
                Return Me._DbDivIndex(3)
            End Get
            Set(value As Integer)
                Me._DbDivIndex(3) = value
            End Set
        End Property

        ''' <summary>
        ''' Per-slot dB offset, excluded from the XML and saved through DbOffsetIndex0 to
        ''' DbOffsetIndex3. Reading index 4 or higher returns 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DbOffsetIndex(Index As Integer) As Integer
            Get
                Dim value As Integer = 0
                If (Index < Me._DbOfsIndex.Length) Then
                    value = Me._DbOfsIndex(Index)
                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "DbOffsetIndex", "Get"))
                End If
                Return value
            End Get
            Set(value As Integer)
                ' A fixed -5..5 range, independent of any table. For example, 8 is stored as 5 and
                ' -9 as -5.
                Dim minIndex As Integer = -5
                Dim maxIndex As Integer = 5

                If (value < minIndex) Then
                    value = minIndex
                ElseIf (value > maxIndex) Then
                    value = maxIndex
                End If

                If (Index < Me._DbOfsIndex.Length) Then
                    Me._DbOfsIndex(Index) = value
                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "DbOffsetIndex", "Set"))
                End If

            End Set
        End Property

        ''' <summary>
        ''' Flattened slot 0 for the XML. Slots 0 to 3 are all written without the -5..5 clamp.
        ''' </summary>
        <System.ComponentModel.DefaultValue(_DEF_DB_OFS)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property DbOffsetIndex0() As Integer
            Get
                Return Me._DbOfsIndex(0)
            End Get
            Set(value As Integer)
                Me._DbOfsIndex(0) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_DB_OFS)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property DbOffsetIndex1() As Integer
            Get
                Return Me._DbOfsIndex(1)
            End Get
            Set(value As Integer)
                Me._DbOfsIndex(1) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_DB_OFS)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property DbOffsetIndex2() As Integer
            Get
                Return Me._DbOfsIndex(2)
            End Get
            Set(value As Integer)
                Me._DbOfsIndex(2) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_DB_OFS)> _
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
        Public Property DbOffsetIndex3() As Integer
            Get
                Return Me._DbOfsIndex(3)
            End Get
            Set(value As Integer)
                Me._DbOfsIndex(3) = value
            End Set
        End Property

        ''' <summary>
        ''' Has no DefaultValue attribute, so it is always written to the XML. It multiplies Period
        ''' in ResolutionTime and ResolutionFrequency.
        ''' </summary>
        Public Property Multiple() As Integer
            Get
                Return _Multiple
            End Get
            Set(value As Integer)
                _Multiple = value
            End Set
        End Property

        ''' <summary>
        ''' Always written to the XML. It scales WaveformDataNum, and through it TotalTime and
        ''' FftDataNum.
        ''' </summary>
        Public Property PacketNum() As Integer
            Get
                Return _PktNum
            End Get
            Set(value As Integer)
                _PktNum = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the field's array itself, so a caller writing into it changes these settings
        ''' directly. The four slots are saved through AxisFrq, AxisCtrl, AxisAmp and AxisMr.
        ''' </summary>
        Public ReadOnly Property Axis() As Integer()
            Get
                Return _Axis
            End Get
        End Property

        <System.ComponentModel.DefaultValue(_DEF_TIME_DIV)> _
        Public Property AxisFrq() As Integer
            Get
                ' Slot 0 shares the time-division default, 9, with SetDefault and its own
                ' DefaultValue.
                Return _Axis(0)
            End Get
            Set(value As Integer)
                _Axis(0) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property AxisCtrl() As Integer
            Get
                Return _Axis(1)
            End Get
            Set(value As Integer)
                _Axis(1) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property AxisAmp() As Integer
            Get
                Return _Axis(2)
            End Get
            Set(value As Integer)
                _Axis(2) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0)> _
        Public Property AxisMr() As Integer
            Get
                Return _Axis(3)
            End Get
            Set(value As Integer)
                _Axis(3) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the array itself, like Axis. Slots 0 to 3 are saved through GainFrq, GainCtrl,
        ''' GainAmp and GainMr.
        ''' </summary>
        Public ReadOnly Property Gain() As Double()
            Get
                Return _Gain
            End Get
        End Property

        <System.ComponentModel.DefaultValue(_DEF_GAIN_FRQ)> _
        Public Property GainFrq() As Double
            Get
                ' Slot 0 defaults to 10.0.
                Return _Gain(0)
            End Get
            Set(value As Double)
                _Gain(0) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(3.0R)> _
        Public Property GainCtrl() As Double
            Get
                ' Slot 1, set to 3.0 by SetDefault.
                Return _Gain(1)
            End Get
            Set(value As Double)
                _Gain(1) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(5.0R)> _
        Public Property GainAmp() As Double
            Get
                Return _Gain(2)
            End Get
            Set(value As Double)
                _Gain(2) = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(25.0R)> _
        Public Property GainMr() As Double
            Get
                Return _Gain(3)
            End Get
            Set(value As Double)
                _Gain(3) = value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from the XML, so after a load it keeps the value SetDefault computed in the
        ''' constructor.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Period() As Double
            Get
                Return _Period
            End Get
            Set(value As Double)
                _Period = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(0.5R)> _
        Public Property TestCurrent() As Double
            Get
                Return _TestCrnt
            End Get
            Set(value As Double)
                _TestCrnt = value
            End Set
        End Property

        ''' <summary>
        ''' Default 1.0, set in SetDefault and matching the DefaultValue attribute.
        ''' </summary>
        <System.ComponentModel.DefaultValue(1.0R)> _
        Public Property MovableRangeCycle() As Double
            Get
                Return _MrCycle
            End Get
            Set(value As Double)
                _MrCycle = value
            End Set
        End Property

#End Region

#Region " methid definition "

        ''' <summary>
        ''' Returns the stored ScopeChannelSetting object, so changes made to it are visible here.
        ''' An index at or past the count returns Nothing, and a set there stores nothing.
        ''' </summary>
        Public Property Ch(Index As Integer) As ScopeChannelSetting
            Get
                Dim value As ScopeChannelSetting = Nothing
                If (Index < Me._Ch.Count) Then
                    value = Me._Ch(Index)
                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "Ch", "Get"))
                End If
                Return value
            End Get
            Set(value As ScopeChannelSetting)
                If (Index < Me._Ch.Count) Then
                    Me._Ch(Index) = value
                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "Ch", "Set"))
                End If
            End Set
        End Property

        Public ReadOnly Property ChannelConfig() As AmbHandle.ChannelConfigIndex
            Get
                ' This is always the two-channel FFT configuration (Ch2Data06) for this settings class.
                Return AmbHandle.ChannelConfigIndex.Ch2Data06
            End Get
        End Property

        Public ReadOnly Property TimeDivText() As String
            Get
                ' Indexes TimeDiv.Strings with the current time-division index.
                Return TimeDiv.Strings(_TimeDivIndex)
            End Get
        End Property


        Public ReadOnly Property TimeDivValue() As Double
            Get
                ' Same index as TimeDivText, applied to TimeDiv.Values.
                Return TimeDiv.Values(_TimeDivIndex)
            End Get
        End Property

        Public ReadOnly Property ResolutionTime() As Double
            Get
                ' Sample interval times the period multiple; for example, Period 0.001 and
                ' Multiple 4 give 0.004.
                Return (_Period * _Multiple)
            End Get
        End Property

        Public ReadOnly Property TotalTime() As Double
            Get
                ' One ResolutionTime step per waveform sample; for example, 0.004 with 1000
                ' samples gives 4.
                Return (Me.ResolutionTime * Me.WaveformDataNum)
            End Get
        End Property

        Public ReadOnly Property MaxFrequencyText() As String
            Get
                Return MaximumFrequency.Strings(_MaxFrqIndex)
            End Get
        End Property


        Public ReadOnly Property MaxFrequencyValue() As Double
            Get
                ' Same index as MaxFrequencyText, applied to MaximumFrequency.Values.
                Return MaximumFrequency.Values(_MaxFrqIndex)
            End Get
        End Property

        Public ReadOnly Property FrequencyDivValue() As Double
            Get

                ' Splits the maximum frequency into 12 equal steps; for example, a maximum of 600
                ' gives 50.
                Return (Me.MaxFrequencyValue / 12)
            End Get

        End Property

        Public ReadOnly Property MaxNumDivFrq() As Integer
            Get
                Return _MaxNumDivFrq
            End Get
        End Property

        Public ReadOnly Property ResolutionFrequency() As Double
            Get
                ' Computes 2 / (Period × Multiple × FftDataNum); for example, 0.001 × 1 × 1000
                ' gives 2 / 1 = 2. The product is a Double, so a zero Multiple or FftDataNum
                ' yields infinity rather than an exception.
                Return 2 / (_Period * _Multiple * FftDataNum)
            End Get
        End Property

        <XmlIgnoreAttribute()> _
        Public ReadOnly Property DbDivValue(Index As Integer) As Integer
            Get
                Dim value As Integer = 0
                If (Index < Me._DbDivIndex.Length) Then
                    ' Uses the stored index as a position in DecibelDiv.Values, and
                    ' Convert.ToInt32 turns the entry into an Integer. The DbDivIndex setter keeps
                    ' that index inside the table.
                    value = Convert.ToInt32(DecibelDiv.Values(Me._DbDivIndex(Index)))
                Else
                    Dim message As New StringBuilder
                    message.AppendLine("System.IndexOutOfRangeException")
                    message.AppendLine(String.Format(" [Class] {0}", Me.GetType().FullName))
                    message.AppendLine(String.Format(" [Property] {0} ({1})", "DbDivValue", "Get"))
                End If
                Return value
            End Get
        End Property

        Public ReadOnly Property WaveformDataNum() As Integer
            Get
                ' PacketNum times the per-packet sample count from AmbHandle.ScopeData. With the
                ' default PacketNum of 1, it equals that count.
                Return _PktNum * AmbHandle.ScopeData.EachPacketDataNum
            End Get
        End Property

        Public ReadOnly Property FftDataNum() As Integer
            Get
                ' The FFT length is derived from the waveform length by FftDataSize.GetFftDataNum,
                ' and ResolutionFrequency divides by it.
                Return FftDataSize.GetFftDataNum(Me.WaveformDataNum)
            End Get
        End Property

#Region "Load/Save is read from file."

        ''' <summary>
        ''' Initialize from path.
        ''' </summary>
        ''' <param name="Instance">Setting of sinchroscope</param>
        ''' <param name="Path">Xml File path</param>
        Public Sub Initialize(ByRef Instance As AmbScopeFft, Optional ByVal Path As String = Nothing)
            ' A null or empty path falls back to _PathMy.
            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            ' If the first load fails for any reason, such as a missing or malformed file, the
            ' current Instance is written to Path and read back. The caller then ends with a file
            ' on disk and an object loaded from it. An exception in the retry propagates to the
            ' caller.
            Try
                LoadXml(Instance, Path)
            Catch ex As Exception
                SaveXml(Instance, Path)
                LoadXml(Instance, Path)
            End Try

            ' The path is remembered on Me and on the object that LoadXml put into Instance.
            Me._PathMy = Path
            ' Needed because _PathMy is excluded from the XML, so the freshly deserialized object
            ' holds the SetDefault path instead of the one used.
            Instance._PathMy = Path
        End Sub

        ''' <summary>
        ''' Resets every stored setting. Because the constructor calls it, it must touch only
        ''' members the constructor has already allocated.
        ''' </summary>
        Public Sub SetDefault()

            ' This is the path that LoadXml, SaveXml and Initialize fall back to when given none.
            _PathMy = Config.Path.PathAmbScopeFft

            'Output data save address setting
            _PathTestBox = _DEF_PATH_TEST_BOX

            'Input data save address setting
            _PathData = _DEF_PATH_DATA

            'Selected tab index
            _ListIndex = _DEF_LIST_IDX

            ' Time displaying
            _TimeDivIndex = _DEF_TIME_DIV

            ' Magnification of vertical axis of Channel.
            For i As Integer = 0 To _MagDivIndex.Length - 1
                _MagDivIndex(i) = _DEF_MAG_DIV
                ' Keeps each ScopeChannelSetting's magnitude equal to the array slot, as the
                ' MagDivIndex setter does. This relies on _Ch having as many entries as
                ' _MagDivIndex.
                _Ch(i).MagnitudeIndex = _MagDivIndex(i)
            Next

            ' Maximum frequency
            _MaxFrqIndex = _DEF_MAX_FRQ

            ' db divisions of spectre graph
            For i As Integer = 0 To _DbDivIndex.Length - 1
                ' All four dB-division slots get index 3.
                _DbDivIndex(i) = _DEF_DB_DIV
            Next

            ' db offset of spectre graph
            For i As Integer = 0 To _DbOfsIndex.Length - 1
                ' All four dB-offset slots get 2.
                _DbOfsIndex(i) = _DEF_DB_OFS
            Next

            'drawing area setting
            For i As Integer = 0 To _Ch.Count - 1
                With Me._Ch(i)
                    .MagnitudeIndex = _DEF_MAG_DIV
                    ' DrawingAreaIndex follows list position, so channel A draws in area 0 and
                    ' channel B in area 1, both visible.
                    .DrawingAreaIndex = i
                    .Visible = True
                End With
            Next

            'period multiple
            Me._Multiple = 1
            ' packet num
            Me._PktNum = 1

            'measurement period
            Me._Period = AmbHandle.Scale.DefaultSamplePeriod * (10 ^ -8)

            'Gain
            Me._Gain(0) = _DEF_GAIN_FRQ
            ' Integer division of the period constant: 6 \ 2 = 3, widened to 3.0.
            Me._Gain(1) = _DEF_PERIOD_FRQ \ 2
            Me._Gain(2) = 5.0R
            Me._Gain(3) = 25.0R

            'Time division
            Me._Axis(0) = _DEF_TIME_DIV
            ' Axis slots 1 to 3 start at 0, matching their DefaultValue attributes.
            Me._Axis(1) = 0
            Me._Axis(2) = 0
            Me._Axis(3) = 0

            'movable range cycle
            Me._MrCycle = 1.0R

            'test current
            Me._TestCrnt = 0.5R

        End Sub

        ''' <summary>
        ''' Load setting from specific xml file.
        ''' </summary>
        ''' <param name="Instance">Setting of sinchroscope</param>
        ''' <param name="Path">Xml File path</param>
        Public Sub LoadXml(ByRef Instance As AmbScopeFft, Optional ByVal Path As String = Nothing)
            ' Same fallback to _PathMy as Initialize.
            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            ' Folder.Create is called with the file path before the file is opened.
            Folder.Create(Path, Nothing)

            ' Reads as UTF-8. The serializer builds a new object through the parameterless
            ' constructor, so members missing from the XML keep SetDefault values. Because
            ' Instance is ByRef, the caller's variable is replaced by that new object.
            Using reader As StreamReader = New StreamReader(Path, New UTF8Encoding(False))
                ' A new serializer for this type is created on each call.
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(AmbScopeFft))
                Instance = DirectCast(serializer.Deserialize(reader), AmbScopeFft)
            End Using


        End Sub

        ''' <summary>
        ''' Save setting to xml file.
        ''' </summary>
        ''' <param name="Instance">Setting of sinchroscope</param>
        ''' <param name="Path">Xml File path</param>
        Public Sub SaveXml(ByVal Instance As AmbScopeFft, Optional ByVal Path As String = Nothing)
            ' Same fallback to _PathMy as LoadXml.
            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Folder.Create(Path, Nothing)

            ' Append is False, so an existing file is overwritten. The encoding writes UTF-8
            ' without a byte-order mark.
            Using writer As New StreamWriter(Path, False, New UTF8Encoding(False))
                Dim serializer As New XmlSerializer(GetType(AmbScopeFft))
                ' Members marked XmlIgnore are not written, and members equal to their
                ' DefaultValue are omitted.
                serializer.Serialize(writer, Instance)
            End Using

        End Sub

#End Region

#End Region

    End Class

    ''' <summary>
    ''' Fixed motor-driver limits: maximum, failure, warning and axis-division constants, plus
    ''' shared lookups that map a SharedMemory measurement item to its constant.
    ''' </summary>
    Public Class MtrDrvDefault
        ''' <summary>
        ''' The constant expression evaluates to -0.01.
        ''' </summary>
        Public Const Disable As Double = -1 / 100
        Public Const DisableCurrent As Double = 100.0R
        Public Const MaximumSpeed As Double = 700.0R
        Public Const MaximumLinkCurrent As Double = 25.0R
        Public Const MaximumLinkVoltage As Double = 70.0R
        Public Const MaximumLinkPower As Double = 1000.0R
        Public Const MaximumPhaseCurrent As Double = 25.0R
        Public Const MaximumTemp As Double = 150.0R
        Public Const MaximumPumpIdResistor As Double = 1023.0R
        Public Const MaximumReserved As Double = 100.0R
        Public Const FailureSpeed As Double = 683.0R
        Public Const FailureLinkCurrent As Double = 100.0R
        Public Const FailureLinkVoltageHigher As Double = 63.0R
        Public Const FailureLinkVoltageLower As Double = 30.0R
        Public Const FailureLinkPower As Double = 1000.0R
        Public Const FailurePhaseCurrent As Double = 100.0R
        Public Const FailureTempMotor As Double = 120.0R
        Public Const FailureTempCtrl As Double = 75.0R
        Public Const FailureTempBase As Double = 95.0R
        Public Const FailurePumpIdResistor As Double = 1023.0R
        Public Const FailureReserved As Double = 100.0R
        Public Const WarningSpeed As Double = 650.0R
        Public Const WarningLinkCurrent As Double = 100.0R
        Public Const WarningLinkVoltageHigher As Double = 60.0R
        Public Const WarningLinkVoltageLower As Double = 45.0R
        Public Const WarningLinkPower As Double = 1000.0R
        Public Const WarningPhaseCurrent As Double = 100.0R
        Public Const WarningTempMotor As Double = 110.0R
        Public Const WarningTempCtrl As Double = 70.0R
        Public Const WarningTempBase As Double = 90.0R
        Public Const WarningPumpIdResistor As Double = 1023.0R
        Public Const WarningReserved As Double = 100.0R

        ''' <summary>
        ''' Axis division steps per measurement item, returned by Division.
        ''' </summary>
        Public Const DivisionSpeed As Integer = 100
        Public Const DivisionLinkCurrent As Integer = 5
        Public Const DivisionLinkVoltage As Integer = 10
        Public Const DivisionLinkPower As Integer = 200
        Public Const DivisionPhaseCurrent As Integer = 5
        Public Const DivisionTemp As Integer = 25
        Public Const DivisionPumpIdResistor As Integer = 200
        Public Const DivisionReserved As Integer = 25

        ''' <summary>
        ''' Phase currents U, V and W share MaximumPhaseCurrent (25), and the three temperatures
        ''' share MaximumTemp (150). Any item not listed gets 100.
        ''' </summary>
        Public Shared ReadOnly Property Maximum(Index As SharedMemory.MeasurementItemIndex) As Double
            Get
                Dim value As Double = 0.0R

                Select Case (Index)
                    Case SharedMemory.MeasurementItemIndex.DriverSpeed
                        value = MtrDrvDefault.MaximumSpeed
                    Case SharedMemory.MeasurementItemIndex.LinkCurrent
                        value = MtrDrvDefault.MaximumLinkCurrent
                    Case SharedMemory.MeasurementItemIndex.LinkVoltage
                        value = MtrDrvDefault.MaximumLinkVoltage
                    Case SharedMemory.MeasurementItemIndex.LinkPower
                        value = MtrDrvDefault.MaximumLinkPower
                    Case SharedMemory.MeasurementItemIndex.PhaseCurrentU, _
                         SharedMemory.MeasurementItemIndex.PhaseCurrentV, _
                         SharedMemory.MeasurementItemIndex.PhaseCurrentW
                        value = MtrDrvDefault.MaximumPhaseCurrent
                    Case SharedMemory.MeasurementItemIndex.MotorTemp, _
                         SharedMemory.MeasurementItemIndex.CtrlTemp, _
                         SharedMemory.MeasurementItemIndex.BaseTemp
                        value = MtrDrvDefault.MaximumTemp
                    Case SharedMemory.MeasurementItemIndex.PumpIdResistor
                        value = MtrDrvDefault.MaximumPumpIdResistor
                    Case Else
                        value = 100.0R
                End Select

                Return value
            End Get
        End Property

        ''' <summary>
        ''' Unlike Maximum, each temperature has its own limit: motor 120, control 75, base 95.
        ''' LinkVoltage returns the higher limit, 63; the lower one, 30, is not returned here.
        ''' Unlisted items get 100.
        ''' </summary>
        Public Shared ReadOnly Property Failure(Index As SharedMemory.MeasurementItemIndex) As Double
            Get
                Dim value As Double = 0.0R

                Select Case (Index)
                    Case SharedMemory.MeasurementItemIndex.DriverSpeed
                        value = MtrDrvDefault.FailureSpeed
                    Case SharedMemory.MeasurementItemIndex.LinkCurrent
                        value = MtrDrvDefault.FailureLinkCurrent
                    Case SharedMemory.MeasurementItemIndex.LinkVoltage
                        value = MtrDrvDefault.FailureLinkVoltageHigher
                    Case SharedMemory.MeasurementItemIndex.LinkPower
                        value = MtrDrvDefault.FailureLinkPower
                    Case SharedMemory.MeasurementItemIndex.PhaseCurrentU, _
                         SharedMemory.MeasurementItemIndex.PhaseCurrentV, _
                         SharedMemory.MeasurementItemIndex.PhaseCurrentW
                        value = MtrDrvDefault.FailurePhaseCurrent
                    Case SharedMemory.MeasurementItemIndex.MotorTemp
                        value = MtrDrvDefault.FailureTempMotor
                    Case SharedMemory.MeasurementItemIndex.CtrlTemp
                        value = MtrDrvDefault.FailureTempCtrl
                    Case SharedMemory.MeasurementItemIndex.BaseTemp
                        value = MtrDrvDefault.FailureTempBase
                    Case SharedMemory.MeasurementItemIndex.PumpIdResistor
                        value = MtrDrvDefault.FailurePumpIdResistor
                    Case Else
                        value = 100.0R
                End Select

                Return value
            End Get
        End Property

        ''' <summary>
        ''' Same layout as Failure: LinkVoltage gives the higher warning, 60, and the motor, control
        ''' and base temperatures give 110, 70 and 90. Unlisted items get 100.
        ''' </summary>
        Public Shared ReadOnly Property Warning(Index As SharedMemory.MeasurementItemIndex) As Double
            Get
                Dim value As Double = 0.0R

                Select Case (Index)
                    Case SharedMemory.MeasurementItemIndex.DriverSpeed
                        value = MtrDrvDefault.WarningSpeed
                    Case SharedMemory.MeasurementItemIndex.LinkCurrent
                        value = MtrDrvDefault.WarningLinkCurrent
                    Case SharedMemory.MeasurementItemIndex.LinkVoltage
                        value = MtrDrvDefault.WarningLinkVoltageHigher
                    Case SharedMemory.MeasurementItemIndex.LinkPower
                        value = MtrDrvDefault.WarningLinkPower
                    Case SharedMemory.MeasurementItemIndex.PhaseCurrentU, _
                         SharedMemory.MeasurementItemIndex.PhaseCurrentV, _
                         SharedMemory.MeasurementItemIndex.PhaseCurrentW
                        value = MtrDrvDefault.WarningPhaseCurrent
                    Case SharedMemory.MeasurementItemIndex.MotorTemp
                        value = MtrDrvDefault.WarningTempMotor
                    Case SharedMemory.MeasurementItemIndex.CtrlTemp
                        value = MtrDrvDefault.WarningTempCtrl
                    Case SharedMemory.MeasurementItemIndex.BaseTemp
                        value = MtrDrvDefault.WarningTempBase
                    Case SharedMemory.MeasurementItemIndex.PumpIdResistor
                        value = MtrDrvDefault.WarningPumpIdResistor
                    Case Else
                        value = 100.0R
                End Select

                Return value
            End Get
        End Property

        ''' <summary>
        ''' The Integer constants are widened to Double. The three temperatures share 25, and
        ''' unlisted items also fall back to 25.0.
        ''' </summary>
        Public Shared ReadOnly Property Division(Index As SharedMemory.MeasurementItemIndex) As Double
            Get
                Dim value As Double = 0.0R

                Select Case (Index)
                    Case SharedMemory.MeasurementItemIndex.DriverSpeed
                        value = MtrDrvDefault.DivisionSpeed
                    Case SharedMemory.MeasurementItemIndex.LinkCurrent
                        value = MtrDrvDefault.DivisionLinkCurrent
                    Case SharedMemory.MeasurementItemIndex.LinkVoltage
                        value = MtrDrvDefault.DivisionLinkVoltage
                    Case SharedMemory.MeasurementItemIndex.LinkPower
                        value = MtrDrvDefault.DivisionLinkPower
                    Case SharedMemory.MeasurementItemIndex.PhaseCurrentU, _
                         SharedMemory.MeasurementItemIndex.PhaseCurrentV, _
                         SharedMemory.MeasurementItemIndex.PhaseCurrentW
                        value = MtrDrvDefault.DivisionPhaseCurrent
                    Case SharedMemory.MeasurementItemIndex.MotorTemp, _
                         SharedMemory.MeasurementItemIndex.CtrlTemp, _
                         SharedMemory.MeasurementItemIndex.BaseTemp
                        value = MtrDrvDefault.DivisionTemp
                    Case SharedMemory.MeasurementItemIndex.PumpIdResistor
                        value = MtrDrvDefault.DivisionPumpIdResistor
                    Case Else
                        value = 25.0R
                End Select

                Return value
            End Get
        End Property

    End Class

End Namespace

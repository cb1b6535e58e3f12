' Holds the persisted settings of a time-series chart: time-axis values (time range, sampling
' interval, grid divisions, cursors) plus one ChartItemSetting per measurement item, kept in a
' 16-slot array. The constructor builds that array and then applies defaults through SetDefault.
' The Color, Max and Min properties are thin views onto the array, keyed by MeasurementItemIndex,
' so a property grid can edit each item under its own category. Persistence goes through
' XmlSerializer: Initialize loads the file at a path, and when loading throws it writes the given
' instance out and reloads it. LoadXml replaces the caller's reference with a freshly deserialized
' object rather than filling the existing one.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Selronex.Stp.Custom
Imports Selronex.Stp.Storage
Imports Selronex.Stp.UI
Imports Selronex.Stp.SharedMemory

Namespace Stp.Config

    ''' <summary>
    ''' Serializable marks the type for runtime serialization, while XmlSerializer, used below, only
    ''' needs the public parameterless constructor and public read/write members. DefaultProperty
    ''' makes TimeRange the property a property grid selects first. PropertyDisplayConverter is
    ''' applied at class level alongside the PropertyDisplayName attributes used on the members.
    ''' </summary>
    <Serializable()>
    <DefaultProperty("TimeRange")>
    <TypeConverter(GetType(PropertyDisplayConverter))>
    Public Class MtrDrvChart

#Region "Field"

        ''' <summary>
        ''' The two-digit prefixes keep the categories in this order when a property grid sorts
        ''' category names alphabetically, so a new category needs a prefix that sorts into the
        ''' wanted place.
        ''' </summary>
        Const _CAT_DATA As String = "01. Data"                      ' Category name of data related
        Const _CAT_SPD As String = "02. Speed"                      ' Category name of speed
        Const _CAT_LINK_CRNT As String = "03. Link Current"         ' Category name of link current
        Const _CAT_LINK_VOLT As String = "04. Link Voltage"         ' Category name of link voltage
        Const _CAT_LINK_PWR As String = "05. Link Power"            ' Category name of link power
        Const _CAT_PH_CRNT_U As String = "06. Phase Current U"      ' Category name of phase current U 
        Const _CAT_PH_CRNT_V As String = "07. Phase Current V"      ' Category name of phase current V
        Const _CAT_PH_CRNT_W As String = "08. Phase Current W"      ' Category name of phase current W
        Const _CAT_TEMP_MTR As String = "09. Motor Temperature"     ' Category name of Motor Temperature
        Const _CAT_TEMP_CTRL As String = "10. Ctrl Temperature"     ' Category name of Controller Temperature
        Const _CAT_TEMP_BASE As String = "11. Base Temperature"     ' Category name of Base Temperature
        Const _CAT_PUMP_ID As String = "12. Pump ID Resistor"       ' Category name of Pump ID    
        Const _CAT_RSRVD_11 As String = "13. Reserved 11"           ' Category name of reserved 11 
        Const _CAT_RSRVD_12 As String = "14. Reserved 12"           ' Category name of reserved 12
        Const _CAT_RSRVD_13 As String = "15. Reserved 13"           ' Category name of reserved 13
        Const _CAT_RSRVD_14 As String = "16. Reserved 14"           ' Category name of reserved 14
        Const _CAT_RSRVD_15 As String = "17. Reserved 15"           ' Category name of reserved 15

        ''' <summary>
        ''' The letter prefixes order entries inside one category. The Color, Maximum and Minimum
        ''' names are reused by every per-item category, so each item shows the same three rows.
        ''' </summary>
        Const _NAME_TIME As String = "a) Time Range [min]"
        Const _NAME_INTERVAL As String = "b) Interval [ms]"
        Const _NAME_DIV_TIME As String = "c) Number Of Time Division"
        Const _NAME_DIV_PERCENT As String = "d) Number Of Percent Division"
        Const _NAME_COLOR As String = "a) Color"
        Const _NAME_MAX As String = "b) Maximum"
        Const _NAME_MIN As String = "c) Minimum"

        ''' <summary>
        ''' These constants feed both the DefaultValue attributes on the properties and SetDefault.
        ''' Editing one here therefore keeps the grid's notion of "default" and the value applied at
        ''' construction in step.
        ''' </summary>
        Const _DEF_CUR_VISIBLE As Boolean = False
        Const _DEF_CUR_INDEX As Integer = 0
        Const _DEF_RANGE As Integer = 10 ' min
        Const _DEF_INTERVAL As Integer = 1000 ' 1000 ms
        Const _DEF_DIV_TIME As Integer = 10
        Const _DEF_DIV_PERCENT As Integer = 4

        ''' <summary>
        ''' File path used by Initialize, LoadXml and SaveXml whenever they are called without a
        ''' path. It is excluded from XML, so a loaded object gets it from its own constructor.
        ''' </summary>
        Private _PathMy As String
        Private _IsVisibleCur As Boolean
        Private _DivNumTime As Integer
        Private _DivNumPercent As Integer
        ''' <summary>
        ''' Cursor positions for cursors A and B. Both start at _DEF_CUR_INDEX and carry no range
        ''' check in this class.
        ''' </summary>
        Private _CurIndexA As Integer
        Private _CurIndexB As Integer
        ''' <summary>
        ''' Time span shown on the chart, in minutes. It is kept at 1 or more when set through
        ''' TimeRange.
        ''' </summary>
        Private _Range As Integer
        ''' <summary>
        ''' Sampling interval in milliseconds. It is the divisor in DataNum and is kept positive by
        ''' the Interval setter.
        ''' </summary>
        Private _Interval As Integer
        ''' <summary>
        ''' One ChartItemSetting per measurement item, sized to 16 slots (0 to 15) by the
        ''' constructor and indexed by MeasurementItemIndex values. Every Color, Max, Min and
        ''' SettingNN property reads or writes through this array.
        ''' </summary>
        Private _Settings() As ChartItemSetting

#End Region

#Region "Instance"

        ''' <summary>
        ''' Builds a fully populated object. The array and its entries must exist before SetDefault
        ''' runs, because SetDefault writes into each entry. XmlSerializer calls this constructor
        ''' too, so values absent from a file keep these defaults.
        ''' </summary>
        Public Sub New()

            ' _Settings is Nothing at this point, so ReDim Preserve simply allocates a 16-element
            ' array with upper bound 15; there is nothing to preserve.
            ReDim Preserve _Settings(15)

            ' Each slot gets its own ChartItemSetting instance. Without this loop every slot would
            ' be Nothing, and SetDefault's With block would throw.
            For Index As Integer = 0 To _Settings.Length - 1

                _Settings(Index) = New ChartItemSetting

            Next

            ' Runs last so that the defaults land on the entries just created.
            SetDefault()

        End Sub

#End Region

#Region "Property"

        ''' <summary>
        ''' Current path for file operations. It is hidden from the grid and not written to XML.
        ''' </summary>
        <XmlIgnore(), Browsable(False)>
        Public Property PathMy() As String
            Get
                Return _PathMy
            End Get
            Set(ByVal value As String)
                _PathMy = value
            End Set
        End Property

        ''' <summary>
        ''' Number of divisions along the time axis. Unlike TimeRange and Interval, it is stored as
        ''' given, so zero or negative values pass through unchanged.
        ''' </summary>
        <Category(_CAT_DATA), PropertyDisplayName(_NAME_DIV_TIME), DefaultValue(_DEF_DIV_TIME)>
        Public Property DivNumTime As Integer
            Get
                Return _DivNumTime
            End Get
            Set(ByVal value As Integer)
                _DivNumTime = value
            End Set
        End Property

        ''' <summary>
        ''' Number of divisions along the percent axis. Like DivNumTime, it has no bounds check.
        ''' </summary>
        <Category(_CAT_DATA), PropertyDisplayName(_NAME_DIV_PERCENT), DefaultValue(_DEF_DIV_PERCENT)>
        Public Property DivNumPercent As Integer
            Get
                Return _DivNumPercent
            End Get
            Set(ByVal value As Integer)
                _DivNumPercent = value
            End Set
        End Property

        ''' <summary>
        ''' Whether cursors are shown. It is hidden from the grid, but because it lacks XmlIgnore it
        ''' is still saved to and loaded from XML.
        ''' </summary>
        <Browsable(False), DefaultValue(_DEF_CUR_VISIBLE)>
        Public Property VisibleCursor() As Boolean
            Get
                Return _IsVisibleCur
            End Get
            Set(ByVal value As Boolean)
                _IsVisibleCur = value
            End Set
        End Property

        ''' <summary>
        ''' Position of cursor A. Browsable(False) keeps it out of the grid while XmlSerializer
        ''' still persists it. Nothing here checks it against DataNum.
        ''' </summary>
        <Browsable(False), DefaultValue(_DEF_CUR_INDEX)>
        Public Property CursorIndexA() As Integer
            Get
                Return _CurIndexA
            End Get
            Set(ByVal value As Integer)
                _CurIndexA = value
            End Set
        End Property

        ''' <summary>
        ''' Position of cursor B, handled the same way as CursorIndexA. Nothing here orders A
        ''' relative to B.
        ''' </summary>
        <Browsable(False), DefaultValue(_DEF_CUR_INDEX)>
        Public Property CursorIndexB() As Integer
            Get
                Return _CurIndexB
            End Get
            Set(ByVal value As Integer)
                _CurIndexB = value
            End Set
        End Property

        ''' <summary>
        ''' Time span in minutes, one of the two inputs to DataNum. The grid shows it first because
        ''' of the class-level DefaultProperty.
        ''' </summary>
        <Category(_CAT_DATA), PropertyDisplayName(_NAME_TIME), DefaultValue(_DEF_RANGE)>
        Public Property TimeRange() As Integer
            Get
                Return _Range
            End Get
            Set(ByVal value As Integer)
                ' Zero or negative input becomes 1, so setting -5 stores 1 and DataNum cannot
                ' reach zero or below through this setter. Values read during XML deserialization
                ' pass through here as well.
                If value <= 0 Then
                    value = 1
                End If
                _Range = value
            End Set
        End Property

        ''' <summary>
        ''' Sampling interval in milliseconds, which feeds both ResolutionTime and DataNum.
        ''' </summary>
        <Category(_CAT_DATA), PropertyDisplayName(_NAME_INTERVAL), DefaultValue(_DEF_INTERVAL)>
        Public Property Interval() As Integer
            Get
                Return _Interval
            End Get
            Set(ByVal value As Integer)
                ' Zero or negative input becomes 1 ms, which keeps the division in DataNum from
                ' dividing by zero.
                If value <= 0 Then
                    value = 1
                End If
                _Interval = value
            End Set
        End Property

        ''' <summary>
        ''' The interval expressed in seconds. It is computed on every read and never stored in XML.
        ''' </summary>
        <Browsable(False), XmlIgnore()>
        Public ReadOnly Property ResolutionTime() As Double
            Get
                ' Multiplying by 0.001 converts milliseconds to seconds: 1000 ms gives 1.0 and 250
                ' ms gives 0.25.
                Return _Interval * 0.001
            End Get
        End Property

        ''' <summary>
        ''' Number of samples needed to fill the time range at the current interval, computed on
        ''' every read.
        ''' </summary>
        <Browsable(False), XmlIgnore()>
        Public ReadOnly Property DataNum() As Integer
            Get
                ' VB's / operator is floating-point, so 1000 / _Interval gives samples per second,
                ' and multiplying by _Range * 60 seconds gives the count. Defaults of 1000 ms and
                ' 10 min give 1 * 600 = 600; 250 ms and 10 min give 4 * 600 = 2400; 7 ms and 1 min
                ' give about 8571.43, which rounds to 8571. Convert.ToInt32 rounds to nearest
                ' (halves to even) and throws OverflowException past Int32.MaxValue, for example
                ' with a 1 ms interval and a range of 35792 minutes.
                Return Convert.ToInt32(1000 / _Interval * _Range * 60)
            End Get
        End Property

        ''' <summary>
        ''' Returns the live array itself, so a caller that changes an element or entry changes this
        ''' object. XmlIgnore leaves persistence of the slots to Setting00 through Setting15.
        ''' </summary>
        <Browsable(False), XmlIgnore()>
        Public ReadOnly Property Settings() As ChartItemSetting()
            Get
                Return _Settings
            End Get
        End Property

        ''' <summary>
        ''' Color of the speed item, read from and written to its _Settings slot, so the grid and
        ''' code using Settings see the same value. EditorBrowsable(Never) only hides it from
        ''' IntelliSense; it stays visible in the property grid under category 02.
        ''' </summary>
        <Category(_CAT_SPD), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorSpd() As Color
            Get
                ' The enum value is used directly as the array index through implicit conversion
                ' to Integer. Every MeasurementItemIndex used this way must therefore lie in
                ' 0..15, or the access throws IndexOutOfRangeException.
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.DriverSpeed
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.DriverSpeed
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the LinkCurrent slot, shown in category 03 next to that item's maximum
        ''' and minimum.
        ''' </summary>
        <Category(_CAT_LINK_CRNT), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorLinkCrnt() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkCurrent
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkCurrent
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the LinkVoltage slot, shown in category 04.
        ''' </summary>
        <Category(_CAT_LINK_VOLT), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorLinkVolt() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkVoltage
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkVoltage
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the LinkPower slot, shown in category 05.
        ''' </summary>
        <Category(_CAT_LINK_PWR), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorLinkPwr() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkPower
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkPower
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the PhaseCurrentU slot, shown in category 06.
        ''' </summary>
        <Category(_CAT_PH_CRNT_U), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorPhCrntU() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentU
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentU
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the PhaseCurrentV slot, shown in category 07.
        ''' </summary>
        <Category(_CAT_PH_CRNT_V), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorPhCrntV() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentV
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentV
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the PhaseCurrentW slot, shown in category 08.
        ''' </summary>
        <Category(_CAT_PH_CRNT_W), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorPhCrntW() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentW
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentW
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the MotorTemp slot, shown in category 09.
        ''' </summary>
        <Category(_CAT_TEMP_MTR), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorTempMtr() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.MotorTemp
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.MotorTemp
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the CtrlTemp slot, shown in category 10.
        ''' </summary>
        <Category(_CAT_TEMP_CTRL), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorTempCtrl() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.CtrlTemp
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.CtrlTemp
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the BaseTemp slot. The property name has no Base qualifier, but the
        ''' index and category 11 select the base temperature entry.
        ''' </summary>
        <Category(_CAT_TEMP_BASE), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorTemp() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.BaseTemp
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.BaseTemp
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the PumpIdResistor slot, shown in category 12.
        ''' </summary>
        <Category(_CAT_PUMP_ID), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorPumpID() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PumpIdResistor
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PumpIdResistor
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the Reserved11 slot, shown in category 13. It is persisted and editable
        ''' exactly like the named items.
        ''' </summary>
        <Category(_CAT_RSRVD_11), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorRsrvd11() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved11
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved11
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the Reserved12 slot, shown in category 14.
        ''' </summary>
        <Category(_CAT_RSRVD_12), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorRsrvd12() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved12
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved12
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the Reserved13 slot, shown in category 15.
        ''' </summary>
        <Category(_CAT_RSRVD_13), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorRsrvd13() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved13
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved13
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the Reserved14 slot, shown in category 16.
        ''' </summary>
        <Category(_CAT_RSRVD_14), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorRsrvd14() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved14
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved14
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing color of the Reserved15 slot, shown in category 17.
        ''' </summary>
        <Category(_CAT_RSRVD_15), PropertyDisplayName(_NAME_COLOR), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property ColorRsrvd15() As Color
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved15
                Return _Settings(Index).DrawingColor
            End Get
            Set(ByVal value As Color)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved15
                _Settings(Index).DrawingColor = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for the speed item. DefaultValue(700.0) is what the grid treats as
        ''' default (bold when different, the target of Reset) and what XmlSerializer omits when
        ''' equal. The value actually set at construction comes from MtrDrvDefault.Maximum in
        ''' SetDefault. No check keeps this value above MinSpd.
        ''' </summary>
        <Category(_CAT_SPD), PropertyDisplayName(_NAME_MAX), DefaultValue(700.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxSpd() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.DriverSpeed
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.DriverSpeed
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for link current. The attribute's 25.0 and the MtrDrvDefault.Maximum
        ''' value applied by SetDefault are kept in two places.
        ''' </summary>
        <Category(_CAT_LINK_CRNT), PropertyDisplayName(_NAME_MAX), DefaultValue(25.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxLinkCrnt() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkCurrent
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkCurrent
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for link voltage, stored in that slot's MaximumScale.
        ''' </summary>
        <Category(_CAT_LINK_VOLT), PropertyDisplayName(_NAME_MAX), DefaultValue(70.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxLinkVolt() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkVoltage
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkVoltage
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for link power, stored in that slot's MaximumScale.
        ''' </summary>
        <Category(_CAT_LINK_PWR), PropertyDisplayName(_NAME_MAX), DefaultValue(1000.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxLinkPwr() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkPower
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkPower
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for phase current U. It shares the 25.0 attribute default with the
        ''' other current items.
        ''' </summary>
        <Category(_CAT_PH_CRNT_U), PropertyDisplayName(_NAME_MAX), DefaultValue(25.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxPhCrntU() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentU
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentU
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for phase current V, in the PhaseCurrentV slot.
        ''' </summary>
        <Category(_CAT_PH_CRNT_V), PropertyDisplayName(_NAME_MAX), DefaultValue(25.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxPhCrntV() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentV
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentV
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for phase current W, in the PhaseCurrentW slot.
        ''' </summary>
        <Category(_CAT_PH_CRNT_W), PropertyDisplayName(_NAME_MAX), DefaultValue(25.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxPhCrntW() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentW
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentW
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for motor temperature. The three temperature items share the 150.0
        ''' attribute default.
        ''' </summary>
        <Category(_CAT_TEMP_MTR), PropertyDisplayName(_NAME_MAX), DefaultValue(150.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxTempMtr() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.MotorTemp
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.MotorTemp
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for controller temperature, in the CtrlTemp slot.
        ''' </summary>
        <Category(_CAT_TEMP_CTRL), PropertyDisplayName(_NAME_MAX), DefaultValue(150.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxTempCtrl() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.CtrlTemp
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.CtrlTemp
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for the BaseTemp slot, despite the unqualified name.
        ''' </summary>
        <Category(_CAT_TEMP_BASE), PropertyDisplayName(_NAME_MAX), DefaultValue(150.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxTemp() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.BaseTemp
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.BaseTemp
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for the PumpIdResistor slot.
        ''' </summary>
        <Category(_CAT_PUMP_ID), PropertyDisplayName(_NAME_MAX), DefaultValue(1023.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxPumpID() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PumpIdResistor
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PumpIdResistor
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for Reserved11. Every reserved slot has 100.0 as its attribute
        ''' default.
        ''' </summary>
        <Category(_CAT_RSRVD_11), PropertyDisplayName(_NAME_MAX), DefaultValue(100.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxRsrvd11() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved11
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved11
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for the Reserved12 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_12), PropertyDisplayName(_NAME_MAX), DefaultValue(100.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxRsrvd12() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved12
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved12
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for the Reserved13 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_13), PropertyDisplayName(_NAME_MAX), DefaultValue(100.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxRsrvd13() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved13
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved13
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for the Reserved14 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_14), PropertyDisplayName(_NAME_MAX), DefaultValue(100.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxRsrvd14() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved14
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved14
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Upper scale bound for the Reserved15 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_15), PropertyDisplayName(_NAME_MAX), DefaultValue(100.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MaxRsrvd15() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved15
                Return _Settings(Index).MaximumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved15
                _Settings(Index).MaximumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the speed item. DefaultValue(0.0) equals the 0 that SetDefault
        ''' writes to every MinimumScale, so on a fresh object this property is left out of the XML.
        ''' </summary>
        <Category(_CAT_SPD), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinSpd() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.DriverSpeed
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.DriverSpeed
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for link current. Nothing here keeps it below MaxLinkCrnt.
        ''' </summary>
        <Category(_CAT_LINK_CRNT), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinLinkCrnt() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkCurrent
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkCurrent
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the LinkVoltage slot.
        ''' </summary>
        <Category(_CAT_LINK_VOLT), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinLinkVolt() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkVoltage
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkVoltage
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the LinkPower slot.
        ''' </summary>
        <Category(_CAT_LINK_PWR), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinLinkPwr() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkPower
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.LinkPower
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the PhaseCurrentU slot.
        ''' </summary>
        <Category(_CAT_PH_CRNT_U), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinPhCrntU() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentU
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentU
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the PhaseCurrentV slot.
        ''' </summary>
        <Category(_CAT_PH_CRNT_V), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinPhCrntV() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentV
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentV
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the PhaseCurrentW slot.
        ''' </summary>
        <Category(_CAT_PH_CRNT_W), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinPhCrntW() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentW
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PhaseCurrentW
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the MotorTemp slot.
        ''' </summary>
        <Category(_CAT_TEMP_MTR), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinTempMtr() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.MotorTemp
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.MotorTemp
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the CtrlTemp slot.
        ''' </summary>
        <Category(_CAT_TEMP_CTRL), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinTempCtrl() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.CtrlTemp
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.CtrlTemp
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the BaseTemp slot.
        ''' </summary>
        <Category(_CAT_TEMP_BASE), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinTemp() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.BaseTemp
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.BaseTemp
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the PumpIdResistor slot.
        ''' </summary>
        <Category(_CAT_PUMP_ID), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinPumpID() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PumpIdResistor
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.PumpIdResistor
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the Reserved11 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_11), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinRsrvd11() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved11
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved11
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the Reserved12 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_12), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinRsrvd12() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved12
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved12
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the Reserved13 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_13), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinRsrvd13() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved13
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved13
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the Reserved14 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_14), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinRsrvd14() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved14
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved14
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Lower scale bound for the Reserved15 slot.
        ''' </summary>
        <Category(_CAT_RSRVD_15), PropertyDisplayName(_NAME_MIN), DefaultValue(0.0), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property MinRsrvd15() As Double
            Get
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved15
                Return _Settings(Index).MinimumScale
            End Get
            Set(ByVal value As Double)
                Dim Index As MeasurementItemIndex = MeasurementItemIndex.Reserved15
                _Settings(Index).MinimumScale = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes slot 0 of _Settings as a whole object, so XmlSerializer can write and read item
        ''' settings that the XmlIgnore on Settings otherwise leaves out. The setter replaces the
        ''' entry outright: values put onto the previous object through the Color, Max or Min
        ''' properties are not carried over. Assigning Nothing leaves the slot empty, after which
        ''' those accessors throw NullReferenceException.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting00() As ChartItemSetting
            Get
                Return _Settings(0)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(0) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 1 of _Settings, exposed for XML persistence. The setter follows the same
        ''' replace-the-entry rule as Setting00.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting01() As ChartItemSetting
            Get
                Return _Settings(1)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(1) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 2 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting02() As ChartItemSetting
            Get
                Return _Settings(2)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(2) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 3 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting03() As ChartItemSetting
            Get
                Return _Settings(3)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(3) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 4 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting04() As ChartItemSetting
            Get
                Return _Settings(4)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(4) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 5 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting05() As ChartItemSetting
            Get
                Return _Settings(5)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(5) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 6 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting06() As ChartItemSetting
            Get
                Return _Settings(6)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(6) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 7 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting07() As ChartItemSetting
            Get
                Return _Settings(7)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(7) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 8 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting08() As ChartItemSetting
            Get
                Return _Settings(8)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(8) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 9 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting09() As ChartItemSetting
            Get
                Return _Settings(9)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(9) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 10 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting10() As ChartItemSetting
            Get
                Return _Settings(10)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(10) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 11 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting11() As ChartItemSetting
            Get
                Return _Settings(11)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(11) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 12 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting12() As ChartItemSetting
            Get
                Return _Settings(12)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(12) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 13 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting13() As ChartItemSetting
            Get
                Return _Settings(13)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(13) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 14 of _Settings, exposed for XML persistence. The setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting14() As ChartItemSetting
            Get
                Return _Settings(14)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(14) = value
            End Set
        End Property

        ''' <summary>
        ''' Slot 15, the last index the 16-slot array allows, exposed for XML persistence. The
        ''' setter replaces the whole entry.
        ''' </summary>
        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Property Setting15() As ChartItemSetting
            Get
                Return _Settings(15)
            End Get
            Set(ByVal value As ChartItemSetting)
                _Settings(15) = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' Loads settings from Path into Instance, falling back to _PathMy when Path is Nothing or
        ''' empty. Instance is ByRef because LoadXml replaces the caller's object with the
        ''' deserialized one.
        ''' </summary>
        Public Sub Initialize(ByRef Instance As MtrDrvChart, Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            ' Any exception from the first load, such as a missing file or malformed XML, switches
            ' to recovery: Instance is written to the path as it currently stands and then read
            ' back, so the file exists afterwards. An exception from that save or the second load
            ' propagates to the caller.
            Try
                LoadXml(Instance, Path)
            Catch ex As Exception
                SaveXml(Instance, Path)
                LoadXml(Instance, Path)
            End Try

            ' The path is recorded on the object this method was called on. If that is not the
            ' object LoadXml placed into Instance, the new instance keeps the path its own
            ' constructor set.
            _PathMy = Path

        End Sub

        ''' <summary>
        ''' Restores every value to its default, including the file path. The constructor calls it
        ''' too, so the entries in _Settings must already exist.
        ''' </summary>
        Public Sub SetDefault()

            ' Resetting also points file operations back at the default location, so a later
            ' SaveXml or LoadXml without a path uses it.
            _PathMy = Path.PathMtrDrvChart
            ' Fields are assigned directly, bypassing the clamping setters. The values given to
            ' _Range and _Interval (10 and 1000) satisfy the setters' positive rule anyway.
            _DivNumTime = _DEF_DIV_TIME
            _DivNumPercent = _DEF_DIV_PERCENT
            _IsVisibleCur = _DEF_CUR_VISIBLE
            _CurIndexA = _DEF_CUR_INDEX
            _CurIndexB = _DEF_CUR_INDEX
            _Range = _DEF_RANGE
            _Interval = _DEF_INTERVAL

            ' Index serves both as the slot number and, cast to MeasurementItemIndex, as the key
            ' for the per-item maximum, so slot i receives the defaults of item i.
            For Index As Integer = 0 To _Settings.Length - 1

                With _Settings(Index)

                    .Visible = True
                    ' The color is set through Argb, using a per-slot value from
                    ' ChartItemSetting.DefaultArgb, rather than through DrawingColor.
                    .Argb = ChartItemSetting.DefaultArgb(Index)
                    .MaximumScale = MtrDrvDefault.Maximum(CType(Index, MeasurementItemIndex))
                    ' Zero matches the DefaultValue(0.0) on every Min property.
                    .MinimumScale = 0

                End With

            Next

        End Sub

        ''' <summary>
        ''' Deserializes the file at Path, or _PathMy when Path is empty, into a new MtrDrvChart and
        ''' stores it in Instance, replacing the caller's reference. The object the method is called
        ''' on is not filled in. Errors from opening or parsing propagate, which is what triggers
        ''' Initialize's recovery.
        ''' </summary>
        Public Sub LoadXml(ByRef Instance As MtrDrvChart, Optional ByVal Path As String = Nothing)

            ' If Path is empty, then load same path
            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            ' Create if folder does not exist
            Folder.Create(Path, Nothing)

            ' Start Load
            Using sr As New IO.StreamReader(Path, New System.Text.UTF8Encoding(False))

                ' XmlSerializer builds the object with the parameterless constructor, so defaults
                ' are applied first. Each element present in the file then overwrites its property
                ' through the setter, including the clamping in TimeRange and Interval.
                ' Deserialize returns Object, so the assignment relies on an implicit narrowing
                ' conversion.
                Dim Xml As New XmlSerializer(GetType(MtrDrvChart))
                Instance = Xml.Deserialize(sr)

            End Using

        End Sub

        ''' <summary>
        ''' Writes Instance to Path, or _PathMy when Path is empty, as UTF-8 XML without a byte
        ''' order mark. Append is False, so any existing file is overwritten. Instance is ByVal
        ''' because nothing is replaced.
        ''' </summary>
        Public Sub SaveXml(ByVal Instance As MtrDrvChart, Optional ByVal Path As String = Nothing)

            ' If Path is empty, then save to same path
            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            ' Create if folder does not exist
            Folder.Create(Path, Nothing)

            ' Start save
            Using sw As New IO.StreamWriter(Path, False, New System.Text.UTF8Encoding(False))

                ' Serialization writes members that are public, read/write and not XmlIgnore,
                ' including Setting00 through Setting15. PathMy, ResolutionTime, DataNum and
                ' Settings are left out, as are values equal to their DefaultValue.
                Dim Xml As New XmlSerializer(GetType(MtrDrvChart))
                Xml.Serialize(sw, Instance)

            End Using

        End Sub

#End Region

    End Class

End Namespace

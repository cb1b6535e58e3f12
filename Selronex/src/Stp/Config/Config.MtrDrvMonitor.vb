' Holds display settings for a set of motor-drive measurement items, one UI.DrawingConfig per
' MeasurementItemIndex value, and exposes them to a property grid and to XML storage. The
' constructor builds the array and fills it through SetDefault. Each typed property reads or
' writes one field of a fixed array slot, and the phase-current setters copy one value to every
' phase slot. Initialize loads the XML file into the caller's variable; if that fails, it rewrites
' the file from that variable and loads again. Only the typed properties and the two flags reach
' the XML.
Imports System.ComponentModel
Imports Selronex.Stp.SharedMemory
Imports Selronex.Stp.Item.Motor


Namespace Stp.Config
   ''' <summary>
   ''' Display Data Features
   ''' </summary>
   <Serializable()> _
   <TypeConverter(GetType(Custom.PropertyDisplayConverter))> _
   <DefaultProperty("MaxSpd")> _
   Public Class MtrDrvMonitor
#Region " Member "
      ' Category 
      Private Const _CAT_SPD As String = "01. Speed"
      ''' <summary>
      ''' The two-digit prefixes keep these categories in the listed order when names are sorted as
      ''' text. From 10 on, a Reserved category's number is one below its suffix. So "10. Reserved
      ''' 11" groups the properties that address array index 11, and "22. Reserved 23" those for
      ''' index 23.
      ''' </summary>
      Private Const _CAT_LINK_CRNT As String = "02. Link Current"
      Private Const _CAT_LINK_VOLT As String = "03. Link Voltage"
      Private Const _CAT_LINK_PWR As String = "04. Link Power"
      Private Const _CAT_PH_CRNT As String = "05. Phase Current (U/V/W)"
      Private Const _CAT_TEMP_MTR As String = "06. Motor Temperature"
      Private Const _CAT_TEMP_CTRL As String = "07. Ctrl Temperature"
      Private Const _CAT_TEMP_BASE As String = "08. Base Temperature"
      Private Const _CAT_PUMP_ID As String = "09. Pump ID Resistor"
      ''' <summary>
      ''' The thirteen Reserved categories match the thirteen slots, 11 through 23, that the
      ''' reserved loop in SetDefault fills. Adding a category means adding a slot, a region of
      ''' properties and a larger loop bound together.
      ''' </summary>
      Private Const _CAT_RSRVD_11 As String = "10. Reserved 11"
      Private Const _CAT_RSRVD_12 As String = "11. Reserved 12"
      Private Const _CAT_RSRVD_13 As String = "12. Reserved 13"
      Private Const _CAT_RSRVD_14 As String = "13. Reserved 14"
      Private Const _CAT_RSRVD_15 As String = "14. Reserved 15"
      Private Const _CAT_RSRVD_16 As String = "15. Reserved 16"
      Private Const _CAT_RSRVD_17 As String = "16. Reserved 17"
      Private Const _CAT_RSRVD_18 As String = "17. Reserved 18"
      Private Const _CAT_RSRVD_19 As String = "18. Reserved 19"
      Private Const _CAT_RSRVD_20 As String = "19. Reserved 20"
      Private Const _CAT_RSRVD_21 As String = "20. Reserved 21"
      Private Const _CAT_RSRVD_22 As String = "21. Reserved 22"
      Private Const _CAT_RSRVD_23 As String = "22. Reserved 23"
      ' Disp Name 
      Private Const _NAME_MAX As String = "a) Maximum"
      ''' <summary>
      ''' The letter prefixes keep the four entries of every category in the same order when sorted
      ''' as text: maximum, failure, warning, division. Every category uses these same four strings,
      ''' so two entries with the same label are told apart only by their category.
      ''' </summary>
      Private Const _NAME_FAIL As String = "b) Failure Threshold"
      Private Const _NAME_WARN As String = "c) Warning Threshold"
      ''' <summary>
      ''' Every division entry is exposed as an Integer but kept as a Double in
      ''' DrawingConfig.ScaleSmallDivided, so each Div property converts in both directions.
      ''' </summary>
      Private Const _NAME_DIV As String = "d) Number Of Division"
      ' My Files Path
      Private _PathMy As String
      '==============================================================================
      '  testing[Start]
      '==============================================================================
      ' Item Setting
      Private _Item() As UI.DrawingConfig
      ' Command Display 
      Private _IsShowCmd As Boolean
      ' Reserved Display 
      Private _IsShowRsrvd As Boolean
      '==============================================================================
      '  testing[End]
      '==============================================================================
#End Region

#Region " Constructor "
      ''' <summary>
      ''' Builds one DrawingConfig per MeasurementItemIndex value and then applies the defaults.
      ''' XmlSerializer runs this same constructor before it copies saved properties in. So anything
      ''' the file lacks, and every field with no property of its own, keeps the value set here.
      ''' </summary>
      Public Sub New()
         MyBase.New()
         '==============================================================================
         '  testing[Start]
         '==============================================================================
         ' Array Size
         Dim Md As Integer = [Enum].GetValues(GetType(MeasurementItemIndex)).Length
         ' Resize
         Array.Resize(_Item, Md)
         ' Create
         For ItemIdx As Integer = 0 To _Item.Length - 1
            ' Each slot needs an object before SetDefault runs, since SetDefault and all typed
            ' properties write into slot fields and an empty slot throws NullReferenceException.
            ' Sizing by the count of enum values only fits the fixed indices below if the values
            ' run from 0 without gaps and there are at least 24 of them, 23 being the highest
            ' index used.
            _Item(ItemIdx) = New UI.DrawingConfig
         Next ItemIdx
         ' SET DEFAULT
         SetDefault()
         '==============================================================================
         '  testing[End]
         '==============================================================================
      End Sub

#End Region

#Region " Property "
#Region " Path My "
      ''' <summary>
      ''' Hidden from the grid and left out of the XML. LoadXml, SaveXml and Initialize fall back to
      ''' this path when given none. A freshly deserialized object holds the SetDefault path until
      ''' Initialize overwrites it.
      ''' </summary>
      <Browsable(False)> _
      <Xml.Serialization.XmlIgnore()> _
      Public Property PathMy() As String
         Get
            ' Returns whatever was last stored, which after construction is the path set in
            ' SetDefault.
            Return _PathMy
         End Get
         Set(ByVal value As String)
            ' Stored as given with no check; a Nothing or empty value is later handed to the file
            ' methods as their fallback path.
            _PathMy = value
         End Set
      End Property
#End Region

      '==============================================================================
      '  testing[Start]
      '==============================================================================
#Region " Item Setting "
      ''' <summary>
      ''' Item Setting
      ''' </summary>
      <Browsable(False)> _
      <Xml.Serialization.XmlIgnore()> _
      Public Property Item() As UI.DrawingConfig()
         Get
            ' Returns the live array itself, so a change to an element through this property is
            ' what every typed property then reads and what SaveXml writes.
            Return _Item
         End Get
         Set(ByVal value As UI.DrawingConfig())
            ' Replacing the array points all typed properties at the new one. It needs at least 24
            ' entries, each holding an object, because the properties index up to 23 with no
            ' bounds or Nothing check.
            _Item = value
         End Set
      End Property
#End Region
      '==============================================================================
      '  testing[End]
      '==============================================================================

#Region " Speed "
      ''' <summary>
      ''' Speed
      ''' </summary>
      <Category(_CAT_SPD)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(700.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxSpd() As Double
         Get
            ' Index 0 has to stay equal to MeasurementItemIndex.DriverSpeed, the slot SetDefault
            ' fills for speed. If the two drift apart, the grid edits one item while the defaults
            ' land in another.
            Dim Idx As Integer = 0
            ' The DefaultValue attribute is never applied to the value; the starting value comes
            ' from MtrDrvDefault in SetDefault. The attribute only serves comparisons.
            ' XmlSerializer leaves out a property equal to it, and such a property then loads with
            ' the SetDefault value rather than 700.
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 0
            ' Written straight into slot 0 with no range check, so this class keeps no order
            ' between the maximum and the two thresholds.
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Speed
      ''' </summary>
      <Category(_CAT_SPD)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(683.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailSpd() As Double
         Get
            Dim Idx As Integer = 0
            ' Only the upper failure threshold is exposed. The two lower thresholds are set once
            ' in SetDefault and have no property here, so they are neither edited in the grid nor
            ' saved.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 0
            ' Like every setter here, it changes one field of slot 0 and leaves the other seven
            ' fields that SetDefault wrote as they were.
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property

      ''' <summary>
      ''' Speed
      ''' </summary>
      <Category(_CAT_SPD)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(650.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnSpd() As Double
         Get
            Dim Idx As Integer = 0
            ' With the attribute values, warning 650 sits below failure 683, which sits below
            ' maximum 700; the class itself does not hold that order.
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 0
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Speed
      ''' </summary>
      <Category(_CAT_SPD)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(100)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivSpd() As Integer
         Get
            Dim Idx As Integer = 0
            ' CInt rounds to the nearest whole number, with halves going to the even one: a stored
            ' 2.5 reads as 2 and 3.5 as 4. A stored value beyond the Integer range makes this
            ' getter raise OverflowException.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 0
            ' Widening an Integer to Double loses nothing, so a value set here reads back
            ' unchanged. Only a Double written through Item can come back rounded.
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Link Current "
      ''' <summary>
      ''' Link Current
      ''' </summary>
      <Category(_CAT_LINK_CRNT)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(25.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxLinkCrnt() As Double
         Get
            ' Index 1 pairs with MeasurementItemIndex.LinkCurrent in SetDefault; all four
            ' properties of this category use that same slot.
            Dim Idx As Integer = 1
            ' Returns slot 1's scale maximum as stored; this class converts no units.
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 1
            ' The new maximum goes to slot 1 only; the link voltage and link power slots keep
            ' their own scales.
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Link Current
      ''' </summary>
      <Category(_CAT_LINK_CRNT)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailLinkCrnt() As Double
         Get
            Dim Idx As Integer = 1
            ' Here the failure and warning attributes, both 100.0, exceed the maximum attribute of
            ' 25.0. These numbers only decide what XmlSerializer leaves out and what the grid
            ' treats as default; the running values come from MtrDrvDefault.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 1
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property

      ''' <summary>
      ''' Link Current
      ''' </summary>
      <Category(_CAT_LINK_CRNT)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnLinkCrnt() As Double
         Get
            Dim Idx As Integer = 1
            ' Reads the upper warning threshold of slot 1; the lower warning threshold of the same
            ' slot has no property.
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 1
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Link Current
      ''' </summary>
      <Category(_CAT_LINK_CRNT)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(5)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivLinkCrnt() As Integer
         Get
            Dim Idx As Integer = 1
            ' The attribute 5 is compared against the rounded Integer. A stored division of 5.4
            ' reads as 5, equals the default, and so XmlSerializer writes nothing for it; on load
            ' the slot keeps the MtrDrvDefault division.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 1
            ' Any Integer is accepted, zero and negatives included; this class never checks the
            ' division against the maximum.
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property
#End Region

#Region " Link Voltage "
      ''' <summary>
      ''' Link Voltage
      ''' </summary>
      <Category(_CAT_LINK_VOLT)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(70.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxLinkVolt() As Double
         Get
            ' Index 2 pairs with MeasurementItemIndex.LinkVoltage. The attributes give maximum
            ' 70.0, failure 63.0, warning 60.0 and division 10 for this category.
            Dim Idx As Integer = 2
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 2
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Link Voltage
      ''' </summary>
      <Category(_CAT_LINK_VOLT)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(63.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailLinkVolt() As Double
         Get
            Dim Idx As Integer = 2
            ' Reads slot 2's upper failure threshold, the value compared with the 63.0 attribute
            ' when saving.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 2
            ' Set without looking at the warning value, so a failure threshold below the warning
            ' is stored as it is.
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property

      ''' <summary>
      ''' Link Voltage
      ''' </summary>
      <Category(_CAT_LINK_VOLT)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(60.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnLinkVolt() As Double
         Get
            Dim Idx As Integer = 2
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 2
            ' Writes slot 2's upper warning threshold alone; the failure value set through
            ' FailLinkVolt is not compared.
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Link Voltage
      ''' </summary>
      <Category(_CAT_LINK_VOLT)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(10)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivLinkVolt() As Integer
         Get
            Dim Idx As Integer = 2
            ' Read back as an Integer through CInt, like every Div getter.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 2
            ' CDbl turns the Integer into the Double that ScaleSmallDivided holds.
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property
#End Region

#Region " Link Power "
      ''' <summary>
      ''' Link Power
      ''' </summary>
      <Category(_CAT_LINK_PWR)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(1000.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxLinkPwr() As Double
         Get
            ' Index 3 pairs with MeasurementItemIndex.LinkPower; the maximum, failure and warning
            ' attributes here are all 1000.0.
            Dim Idx As Integer = 3
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 3
            ' Stores slot 3's maximum. Since all three attributes in this category are 1000.0, a
            ' value of exactly 1000.0 in any of them is left out of the XML.
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Link Power
      ''' </summary>
      <Category(_CAT_LINK_PWR)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(1000.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailLinkPwr() As Double
         Get
            Dim Idx As Integer = 3
            ' Returns slot 3's upper failure threshold; with the attribute values it equals the
            ' maximum.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 3
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property

      ''' <summary>
      ''' Link Power
      ''' </summary>
      <Category(_CAT_LINK_PWR)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(1000.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnLinkPwr() As Double
         Get
            Dim Idx As Integer = 3
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 3
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Link Power
      ''' </summary>
      <Category(_CAT_LINK_PWR)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(200)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivLinkPwr() As Integer
         Get
            Dim Idx As Integer = 3
            ' The division attribute for link power is 200, so a stored division that rounds to
            ' 200 is not written on save.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 3
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Phase Current U/V/W "
      ''' <summary>
      ''' Phase Current U/V/W
      ''' </summary>
      <Category(_CAT_PH_CRNT)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(25.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxPhCrnt() As Double
         Get
            ' The getter reads only the first phase slot, index 4, while the setter writes every
            ' phase. If the phase slots are changed one by one through Item, the grid and the XML
            ' show only this slot's value.
            Dim Idx As Integer = 4
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 4
            ' Copies one value to NumPhase consecutive slots starting at 4; if NumPhase were 3,
            ' slots 4, 5 and 6 would change. A NumPhase of 0 or less runs no pass and changes
            ' nothing.
            For Ph As Integer = 0 To Stp.Item.Motor.Defined.NumPhase - 1
               ' Idx + Ph must stay inside the array. The phase items must also be adjacent in
               ' MeasurementItemIndex, starting at PhaseCurrentU, for this to reach the slots
               ' SetDefault fills with Md + Ph.
               _Item(Idx + Ph).ScaleMaximum = value
            Next Ph
         End Set
      End Property

      ''' <summary>
      ''' Phase Current U/V/W
      ''' </summary>
      <Category(_CAT_PH_CRNT)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailPhCrnt() As Double
         Get
            ' Index 4 is the slot SetDefault fills as MeasurementItemIndex.PhaseCurrentU.
            Dim Idx As Integer = 4
            ' Returns slot 4 only; the other phase slots match it as long as they are changed only
            ' through this category's setters.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 4
            ' During an XML load this setter runs once with the saved value, so every phase leaves
            ' the load with the same failure threshold, whatever it held before.
            For Ph As Integer = 0 To Stp.Item.Motor.Defined.NumPhase - 1
               _Item(Idx + Ph).ThresholdUpperFailure = value
            Next Ph
         End Set
      End Property

      ''' <summary>
      ''' Phase Current U/V/W
      ''' </summary>
      <Category(_CAT_PH_CRNT)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnPhCrnt() As Double
         Get
            Dim Idx As Integer = 4
            ' Like the other phase getters, reads index 4 alone.
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 4
            ' One assignment here sets the warning threshold of every phase; the failure and
            ' maximum fields of those slots are not touched.
            For Ph As Integer = 0 To Stp.Item.Motor.Defined.NumPhase - 1
               _Item(Idx + Ph).ThresholdUpperWarning = value
            Next Ph
         End Set
      End Property

      ''' <summary>
      ''' Phase Current U/V/W
      ''' </summary>
      <Category(_CAT_PH_CRNT)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(5)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivPhCrnt() As Integer
         Get
            Dim Idx As Integer = 4
            ' Rounded by CInt from slot 4 only, like the other phase getters.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 4
            ' CDbl is applied to the same Integer on each pass, so every phase slot receives an
            ' identical Double.
            For Ph As Integer = 0 To Stp.Item.Motor.Defined.NumPhase - 1
               _Item(Idx + Ph).ScaleSmallDivided = CDbl(value)
            Next Ph
         End Set
      End Property
#End Region

#Region " Motor Temperature "
      ''' <summary>
      ''' Motor Temperature
      ''' </summary>
      <Category(_CAT_TEMP_MTR)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(150.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxTempMtr() As Double
         Get
            ' Index 7 pairs with MeasurementItemIndex.MotorTemp. No property in this class
            ' addresses index 5 or 6 by a literal; only the phase setters' Idx + Ph can reach
            ' them.
            Dim Idx As Integer = 7
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 7
            ' Sets motor temperature's maximum in slot 7 only; the control and base temperature
            ' scales are separate slots.
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Motor Temperature
      ''' </summary>
      <Category(_CAT_TEMP_MTR)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(120.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailTempMtr() As Double
         Get
            Dim Idx As Integer = 7
            ' The failure attribute of 120.0 and the warning attribute of 110.0 sit below the
            ' maximum attribute of 150.0 in this category.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 7
            ' Slot 7's upper failure threshold is stored without any comparison to the warning
            ' threshold.
            _Item(Idx).ThresholdUpperFailure = value

         End Set
      End Property

      ''' <summary>
      ''' Motor Temperature
      ''' </summary>
      <Category(_CAT_TEMP_MTR)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(110.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnTemp() As Double
         Get
            ' XmlSerializer names each element after its property, so files store this value under
            ' WarnTemp. Renaming the property leaves existing files with an element that nothing
            ' reads, and the slot then keeps its SetDefault value.
            Dim Idx As Integer = 7
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 7
            ' WarnTemp writes slot 7 like the other motor-temperature properties, despite lacking
            ' their Mtr suffix.
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Motor Temperature
      ''' </summary>
      <Category(_CAT_TEMP_MTR)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivTempMtr() As Integer
         Get
            Dim Idx As Integer = 7
            ' Division attribute 25, read through CInt from slot 7.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 7
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property
#End Region

#Region " Ctrl Temperature "
      ''' <summary>
      ''' Ctrl Temperature
      ''' </summary>
      <Category(_CAT_TEMP_CTRL)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(150.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxTempCtrl() As Double
         Get
            ' Index 8 pairs with MeasurementItemIndex.CtrlTemp; its failure attribute is 75.0 and
            ' its warning attribute 70.0.
            Dim Idx As Integer = 8
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 8
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Ctrl Temperature
      ''' </summary>
      <Category(_CAT_TEMP_CTRL)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(75.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailTempCtrl() As Double
         Get
            Dim Idx As Integer = 8
            ' Reads slot 8's upper failure threshold; a value other than 75.0 counts as changed
            ' and is written to the XML.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 8
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property

      ''' <summary>
      ''' Ctrl Temperature
      ''' </summary>
      <Category(_CAT_TEMP_CTRL)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(70.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnTempCtrl() As Double
         Get
            Dim Idx As Integer = 8
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 8
            ' Stores the control warning threshold in slot 8; a value of 70.0 is left out on save.
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Ctrl Temperature
      ''' </summary>
      <Category(_CAT_TEMP_CTRL)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivTempCtrl() As Integer
         Get
            Dim Idx As Integer = 8
            ' Division for slot 8, compared as an Integer with the attribute 25.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 8
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property
#End Region

#Region " Base Temperature "
      ''' <summary>
      ''' Base Temperature
      ''' </summary>
      <Category(_CAT_TEMP_BASE)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(150.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxTemp() As Double
         Get
            ' Despite the names MaxTemp and DivTemp, these act on base temperature at index 9, the
            ' slot SetDefault fills for MeasurementItemIndex.BaseTemp. The names are also XML
            ' element names, so changing them breaks reading existing files.
            Dim Idx As Integer = 9
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 9
            ' Slot 9's maximum; the name lacks Base, but the slot is the base temperature one.
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Base Temperature
      ''' </summary>
      <Category(_CAT_TEMP_BASE)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(95.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailTempBase() As Double
         Get
            Dim Idx As Integer = 9
            ' Failure attribute 95.0 against warning attribute 90.0 for base temperature.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 9
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property

      ''' <summary>
      ''' Base Temperature
      ''' </summary>
      <Category(_CAT_TEMP_BASE)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(90.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnTempBase() As Double
         Get
            Dim Idx As Integer = 9
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 9
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Base Temperature
      ''' </summary>
      <Category(_CAT_TEMP_BASE)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivTemp() As Integer
         Get
            Dim Idx As Integer = 9
            ' Division for slot 9, read through CInt; the attribute is 25.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 9
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property
#End Region

#Region " Pump ID Resistor "
      ''' <summary>
      ''' Pump ID Resistor
      ''' </summary>
      <Category(_CAT_PUMP_ID)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(1023.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxPumpID() As Double
         Get
            ' Index 10 pairs with MeasurementItemIndex.PumpIdResistor. The maximum, failure and
            ' warning attributes are all 1023.0, and the division attribute is 200.
            Dim Idx As Integer = 10
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 10
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Pump ID Resistor
      ''' </summary>
      <Category(_CAT_PUMP_ID)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(1023.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailPumpID() As Double
         Get
            Dim Idx As Integer = 10
            ' Reads slot 10's upper failure threshold, which shares the 1023.0 attribute with the
            ' maximum and warning.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 10
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Pump ID Resistor
      ''' </summary>
      <Category(_CAT_PUMP_ID)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(1023.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnPumpID() As Double
         Get
            Dim Idx As Integer = 10
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 10
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Pump ID Resistor
      ''' </summary>
      <Category(_CAT_PUMP_ID)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(200)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivPumpID() As Integer
         Get
            Dim Idx As Integer = 10
            ' Division for the pump ID slot, compared with the attribute 200 when saving.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 10
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property
#End Region

#Region " Reserved 11 "
      ''' <summary>
      ''' Reserved 11
      ''' </summary>
      <Category(_CAT_RSRVD_11)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd11() As Double
         Get
            ' Index 11 is the first of the thirteen reserved slots, pairing with
            ' MeasurementItemIndex.Reserved11. Every reserved region repeats this layout with the
            ' index and category moved by one. Nothing in this class reads IsShowReserved to hide
            ' them.
            Dim Idx As Integer = 11
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 11
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 11
      ''' </summary>
      <Category(_CAT_RSRVD_11)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd11() As Double
         Get
            Dim Idx As Integer = 11
            ' All reserved regions carry attributes of 100.0 for maximum, failure and warning and
            ' 25 for division, whatever MtrDrvDefault gives Reserved11.
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 11
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 11
      ''' </summary>
      <Category(_CAT_RSRVD_11)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd11() As Double
         Get
            Dim Idx As Integer = 11
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 11
            ' Writing one reserved warning threshold changes only slot 11; the other reserved
            ' slots keep their own copies.
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 11
      ''' </summary>
      <Category(_CAT_RSRVD_11)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd11() As Integer
         Get
            Dim Idx As Integer = 11
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 11
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 12 "
      ''' <summary>
      ''' Reserved 12
      ''' </summary>
      <Category(_CAT_RSRVD_12)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd12() As Double
         Get
            ' Index 12 is the second reserved slot; SetDefault reaches it as Reserved11 + 1 and
            ' gives it Reserved11's defaults.
            Dim Idx As Integer = 12
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 12
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 12
      ''' </summary>
      <Category(_CAT_RSRVD_12)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd12() As Double
         Get
            Dim Idx As Integer = 12
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 12
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 12
      ''' </summary>
      <Category(_CAT_RSRVD_12)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd12() As Double
         Get
            Dim Idx As Integer = 12
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 12
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 12
      ''' </summary>
      <Category(_CAT_RSRVD_12)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd12() As Integer
         Get
            Dim Idx As Integer = 12
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 12
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 13 "
      ''' <summary>
      ''' Reserved 13
      ''' </summary>
      <Category(_CAT_RSRVD_13)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd13() As Double
         Get
            ' Index 13, reached in SetDefault as Reserved11 + 2.
            Dim Idx As Integer = 13
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 13
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 13
      ''' </summary>
      <Category(_CAT_RSRVD_13)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd13() As Double
         Get
            Dim Idx As Integer = 13
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 13
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 13
      ''' </summary>
      <Category(_CAT_RSRVD_13)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd13() As Double
         Get
            Dim Idx As Integer = 13
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 13
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 13
      ''' </summary>
      <Category(_CAT_RSRVD_13)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd13() As Integer
         Get
            Dim Idx As Integer = 13
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 13
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 14 "
      ''' <summary>
      ''' Reserved 14
      ''' </summary>
      <Category(_CAT_RSRVD_14)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd14() As Double
         Get
            ' Index 14, reached in SetDefault as Reserved11 + 3.
            Dim Idx As Integer = 14
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 14
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 14
      ''' </summary>
      <Category(_CAT_RSRVD_14)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd14() As Double
         Get
            Dim Idx As Integer = 14
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 14
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 14
      ''' </summary>
      <Category(_CAT_RSRVD_14)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd14() As Double
         Get
            Dim Idx As Integer = 14
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 14
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 14
      ''' </summary>
      <Category(_CAT_RSRVD_14)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd14() As Integer
         Get
            Dim Idx As Integer = 14
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 14
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 15 "
      ''' <summary>
      ''' Reserved 15
      ''' </summary>
      <Category(_CAT_RSRVD_15)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd15() As Double
         Get
            ' Index 15, reached in SetDefault as Reserved11 + 4.
            Dim Idx As Integer = 15
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 15
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 15
      ''' </summary>
      <Category(_CAT_RSRVD_15)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd15() As Double
         Get
            Dim Idx As Integer = 15
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 15
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 15
      ''' </summary>
      <Category(_CAT_RSRVD_15)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd15() As Double
         Get
            Dim Idx As Integer = 15
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 15
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 15
      ''' </summary>
      <Category(_CAT_RSRVD_15)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd15() As Integer
         Get
            Dim Idx As Integer = 15
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 15
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 16 "
      ''' <summary>
      ''' Reserved 16
      ''' </summary>
      <Category(_CAT_RSRVD_16)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd16() As Double
         Get
            ' Index 16, reached in SetDefault as Reserved11 + 5.
            Dim Idx As Integer = 16
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 16
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 16
      ''' </summary>
      <Category(_CAT_RSRVD_16)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd16() As Double
         Get
            Dim Idx As Integer = 16
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 16
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 16
      ''' </summary>
      <Category(_CAT_RSRVD_16)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd16() As Double
         Get
            Dim Idx As Integer = 16
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 16
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 16
      ''' </summary>
      <Category(_CAT_RSRVD_16)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd16() As Integer
         Get
            Dim Idx As Integer = 16
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 16
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 17 "
      ''' <summary>
      ''' Reserved 17
      ''' </summary>
      <Category(_CAT_RSRVD_17)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd17() As Double
         Get
            ' Index 17, reached in SetDefault as Reserved11 + 6.
            Dim Idx As Integer = 17
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 17
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 17
      ''' </summary>
      <Category(_CAT_RSRVD_17)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd17() As Double
         Get
            Dim Idx As Integer = 17
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 17
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 17
      ''' </summary>
      <Category(_CAT_RSRVD_17)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd17() As Double
         Get
            Dim Idx As Integer = 17
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 17
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 17
      ''' </summary>
      <Category(_CAT_RSRVD_17)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd17() As Integer
         Get
            Dim Idx As Integer = 17
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 17
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 18 "
      ''' <summary>
      ''' Reserved 18
      ''' </summary>
      <Category(_CAT_RSRVD_18)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd18() As Double
         Get
            ' Index 18, reached in SetDefault as Reserved11 + 7.
            Dim Idx As Integer = 18
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 18
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 18
      ''' </summary>
      <Category(_CAT_RSRVD_18)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd18() As Double
         Get
            Dim Idx As Integer = 18
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 18
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 18
      ''' </summary>
      <Category(_CAT_RSRVD_18)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd18() As Double
         Get
            Dim Idx As Integer = 18
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 18
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 18
      ''' </summary>
      <Category(_CAT_RSRVD_18)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd18() As Integer
         Get
            Dim Idx As Integer = 18
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 18
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 19 "
      ''' <summary>
      ''' Reserved 19
      ''' </summary>
      <Category(_CAT_RSRVD_19)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd19() As Double
         Get
            ' Index 19, reached in SetDefault as Reserved11 + 8.
            Dim Idx As Integer = 19
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 19
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 19
      ''' </summary>
      <Category(_CAT_RSRVD_19)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd19() As Double
         Get
            Dim Idx As Integer = 19
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 19
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 19
      ''' </summary>
      <Category(_CAT_RSRVD_19)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd19() As Double
         Get
            Dim Idx As Integer = 19
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 19
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 19
      ''' </summary>
      <Category(_CAT_RSRVD_19)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd19() As Integer
         Get
            Dim Idx As Integer = 19
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 19
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 20 "
      ''' <summary>
      ''' Reserved 20
      ''' </summary>
      <Category(_CAT_RSRVD_20)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd20() As Double
         Get
            ' Index 20, reached in SetDefault as Reserved11 + 9.
            Dim Idx As Integer = 20
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 20
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 20
      ''' </summary>
      <Category(_CAT_RSRVD_20)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd20() As Double
         Get
            Dim Idx As Integer = 20
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 20
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 20
      ''' </summary>
      <Category(_CAT_RSRVD_20)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd20() As Double
         Get
            Dim Idx As Integer = 20
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 20
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 20
      ''' </summary>
      <Category(_CAT_RSRVD_20)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd20() As Integer
         Get
            Dim Idx As Integer = 20
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 20
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 21 "
      ''' <summary>
      ''' Reserved 21
      ''' </summary>
      <Category(_CAT_RSRVD_21)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd21() As Double
         Get
            ' Index 21, reached in SetDefault as Reserved11 + 10.
            Dim Idx As Integer = 21
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 21
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 21
      ''' </summary>
      <Category(_CAT_RSRVD_21)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd21() As Double
         Get
            Dim Idx As Integer = 21
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 21
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 21
      ''' </summary>
      <Category(_CAT_RSRVD_21)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd21() As Double
         Get
            Dim Idx As Integer = 21
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 21
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 21
      ''' </summary>
      <Category(_CAT_RSRVD_21)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd21() As Integer
         Get
            Dim Idx As Integer = 21
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 21
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 22 "
      ''' <summary>
      ''' Reserved 22
      ''' </summary>
      <Category(_CAT_RSRVD_22)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd22() As Double
         Get
            ' Index 22, reached in SetDefault as Reserved11 + 11.
            Dim Idx As Integer = 22
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 22
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 22
      ''' </summary>
      <Category(_CAT_RSRVD_22)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd22() As Double
         Get
            Dim Idx As Integer = 22
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 22
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 22
      ''' </summary>
      <Category(_CAT_RSRVD_22)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd22() As Double
         Get
            Dim Idx As Integer = 22
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 22
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 22
      ''' </summary>
      <Category(_CAT_RSRVD_22)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd22() As Integer
         Get
            Dim Idx As Integer = 22
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 22
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

#Region " Reserved 23 "
      ''' <summary>
      ''' Reserved 23
      ''' </summary>
      <Category(_CAT_RSRVD_23)> _
      <Custom.PropertyDisplayName(_NAME_MAX)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property MaxRsrvd23() As Double
         Get
            ' Index 23 is the last slot the reserved loop touches, at Idx = 12, and the highest
            ' index any property in this class uses.
            Dim Idx As Integer = 23
            Return _Item(Idx).ScaleMaximum
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 23
            _Item(Idx).ScaleMaximum = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 23
      ''' </summary>
      <Category(_CAT_RSRVD_23)> _
      <Custom.PropertyDisplayName(_NAME_FAIL)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property FailRsrvd23() As Double
         Get
            Dim Idx As Integer = 23
            Return _Item(Idx).ThresholdUpperFailure
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 23
            _Item(Idx).ThresholdUpperFailure = value
         End Set
      End Property


      ''' <summary>
      ''' Reserved 23
      ''' </summary>
      <Category(_CAT_RSRVD_23)> _
      <Custom.PropertyDisplayName(_NAME_WARN)> _
      <System.ComponentModel.DefaultValue(100.0)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property WarnRsrvd23() As Double
         Get
            Dim Idx As Integer = 23
            Return _Item(Idx).ThresholdUpperWarning
         End Get
         Set(ByVal value As Double)
            Dim Idx As Integer = 23
            _Item(Idx).ThresholdUpperWarning = value
         End Set
      End Property

      ''' <summary>
      ''' Reserved 23
      ''' </summary>
      <Category(_CAT_RSRVD_23)> _
      <Custom.PropertyDisplayName(_NAME_DIV)> _
      <System.ComponentModel.DefaultValue(25)> _
      <EditorBrowsable(EditorBrowsableState.Never)> _
      Public Property DivRsrvd23() As Integer
         Get
            Dim Idx As Integer = 23
            ' Like every Div getter, this rounds slot 23's stored Double through CInt and can
            ' raise OverflowException for a value outside the Integer range.
            Return CInt(_Item(Idx).ScaleSmallDivided)
         End Get
         Set(ByVal value As Integer)
            Dim Idx As Integer = 23
            _Item(Idx).ScaleSmallDivided = CDbl(value)
         End Set
      End Property

#End Region

      ''' <summary>
      ''' Show Commands
      ''' </summary>
      <Browsable(False)> _
      <DefaultValue(False)> _
      Public Property IsShowCommand() As Boolean
         Get
            ' Hidden from the grid but not from the XML, so the flag is saved and loaded; False
            ' equals its DefaultValue and is left out of the file.
            Return _IsShowCmd
         End Get
         Set(ByVal value As Boolean)
            _IsShowCmd = value
         End Set
      End Property

      ''' <summary>
      ''' Show Reserved
      ''' </summary>
      <Browsable(False)> _
      <DefaultValue(False)> _
      Public Property IsShowReserved() As Boolean
         Get
            ' Stored and saved like IsShowCommand; nothing in this class reads it to hide the
            ' Reserved categories.
            Return _IsShowRsrvd
         End Get
         Set(ByVal value As Boolean)
            _IsShowRsrvd = value
         End Set
      End Property

#End Region

#Region " Private Function "

#End Region

#Region " Public Function "
      ''' <summary>
      ''' File Exists Save/Load
      ''' </summary>
      Public Sub Initialize(ByRef Instance As MtrDrvMonitor, Optional ByVal Path As String = Nothing)
         ' Path Open
         If (String.IsNullOrEmpty(Path)) Then
            ' Loads the file into the caller's variable, recreates the file from that variable
            ' when the load fails, and records the path used in both objects. An empty or Nothing
            ' path falls back to _PathMy, which the constructor sets through SetDefault.
            Path = _PathMy
         End If
         ' Any exception from LoadXml lands in the catch: a missing file or folder, a DOCTYPE
         ' refused by the reader, or XML that does not fit this class. On a first run,
         ' StreamReader throws FileNotFoundException, SaveXml writes the caller's current values,
         ' and LoadXml reads them back.
         Try
            ' FileExists Load
            LoadXml(Instance, Path)

         Catch ex As Exception
            ' File Renew
            SaveXml(Instance, Path)
            ' A file that exists but cannot be read as this class is overwritten by the save. If
            ' the save or the second load throws, the exception leaves Initialize, and neither
            ' _PathMy nor Instance.PathMy is updated.
            LoadXml(Instance, Path)
         End Try
         ' Path Save
         _PathMy = Path
         ' PathMy is left out of the XML, so the freshly loaded Instance would otherwise keep the
         ' SetDefault path instead of the one just used. The _PathMy assignment above updates the
         ' object Initialize was called on, which after the load is a different object from
         ' Instance.
         Instance.PathMy = Path

      End Sub

      ''' <summary>
      ''' Set Default at Construct
      ''' </summary>
      Public Sub SetDefault()
         ' Path
         _PathMy = Path.PathMtrDrvMonitor
         ' Resets the fallback path and every slot from MtrDrvDefault. Each enum value is used
         ' directly as an array index, so it must equal the literal index that the matching typed
         ' property uses, for example DriverSpeed with 0 and BaseTemp with 9. The constructor
         ' calls this before an XML load sets anything.
         Dim Md As MeasurementItemIndex = MeasurementItemIndex.DriverSpeed
         ' Speed
         Md = MeasurementItemIndex.DriverSpeed
         ' Every item gets the same eight fields in the same order: offset 5.0 and minimum 0;
         ' maximum and division from MtrDrvDefault; both lower thresholds set to
         ' MtrDrvDefault.Disable; then the upper warning and failure values.
         With _Item(Md)
            ' ScaleOffset and ScaleMinimum have no typed property, so they are set only here or
            ' through Item. Since Item is left out of the XML, they are never saved and a load
            ' cannot change them.
            .ScaleOffset = 5.0
            .ScaleMinimum = 0
            .ScaleMaximum = MtrDrvDefault.Maximum(Md)
            .ScaleSmallDivided = MtrDrvDefault.Division(Md)
            ' The lower thresholds likewise have no property and are not saved, so after a load
            ' they still hold MtrDrvDefault.Disable from the constructor's call.
            .ThresholdLowerFailure = MtrDrvDefault.Disable
            .ThresholdLowerWarning = MtrDrvDefault.Disable
            .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
            .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
         End With
         ' Link Current
         Md = MeasurementItemIndex.LinkCurrent
         ' Link current repeats the speed block with Md moved to LinkCurrent, which must match
         ' literal index 1 in its properties.
         With _Item(Md)
            .ScaleOffset = 5.0
            .ScaleMinimum = 0
            .ScaleMaximum = MtrDrvDefault.Maximum(Md)
            .ScaleSmallDivided = MtrDrvDefault.Division(Md)
            .ThresholdLowerFailure = MtrDrvDefault.Disable
            .ThresholdLowerWarning = MtrDrvDefault.Disable
            .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
            .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
         End With
         ' Link Voltage
         Md = MeasurementItemIndex.LinkVoltage
         ' LinkVoltage here must match literal index 2 in the link voltage properties.
         With _Item(Md)
            .ScaleOffset = 5.0
            .ScaleMinimum = 0
            .ScaleMaximum = MtrDrvDefault.Maximum(Md)
            .ScaleSmallDivided = MtrDrvDefault.Division(Md)
            .ThresholdLowerFailure = MtrDrvDefault.Disable
            .ThresholdLowerWarning = MtrDrvDefault.Disable
            .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
            .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
         End With
         ' Link Power
         Md = MeasurementItemIndex.LinkPower
         ' LinkPower here must match literal index 3 in the link power properties.
         With _Item(Md)
            .ScaleOffset = 5.0
            .ScaleMinimum = 0
            .ScaleMaximum = MtrDrvDefault.Maximum(Md)
            .ScaleSmallDivided = MtrDrvDefault.Division(Md)
            .ThresholdLowerFailure = MtrDrvDefault.Disable
            .ThresholdLowerWarning = MtrDrvDefault.Disable
            .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
            .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
         End With
         ' Phase Current U/V/W (Ph)
         Md = MeasurementItemIndex.PhaseCurrentU
         ' Md stays at PhaseCurrentU, so every phase slot takes the U defaults; only the slot, Md
         ' + Ph, moves. Using the same NumPhase bound as the phase setters keeps the loop and the
         ' setters over the same slots.
         For Ph As Integer = 0 To Stp.Item.Motor.Defined.NumPhase - 1
            With _Item(Md + Ph)
               .ScaleOffset = 5.0
               .ScaleMinimum = 0
               .ScaleMaximum = MtrDrvDefault.Maximum(Md)
               .ScaleSmallDivided = MtrDrvDefault.Division(Md)
               .ThresholdLowerFailure = MtrDrvDefault.Disable
               .ThresholdLowerWarning = MtrDrvDefault.Disable
               .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
               .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
            End With
         Next Ph
         ' Motor Temperature
         Md = MeasurementItemIndex.MotorTemp
         ' MotorTemp must line up with literal index 7 in the motor temperature properties.
         With _Item(Md)
            .ScaleOffset = 5.0
            .ScaleMinimum = 0
            .ScaleMaximum = MtrDrvDefault.Maximum(Md)
            .ScaleSmallDivided = MtrDrvDefault.Division(Md)
            .ThresholdLowerFailure = MtrDrvDefault.Disable
            .ThresholdLowerWarning = MtrDrvDefault.Disable
            .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
            .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
         End With
         ' Control Temperature
         Md = MeasurementItemIndex.CtrlTemp
         ' CtrlTemp must line up with literal index 8.
         With _Item(Md)
            .ScaleOffset = 5.0
            .ScaleMinimum = 0
            .ScaleMaximum = MtrDrvDefault.Maximum(Md)
            .ScaleSmallDivided = MtrDrvDefault.Division(Md)
            .ThresholdLowerFailure = MtrDrvDefault.Disable
            .ThresholdLowerWarning = MtrDrvDefault.Disable
            .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
            .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
         End With
         ' Base Temperature
         Md = MeasurementItemIndex.BaseTemp
         ' BaseTemp must line up with literal index 9, the slot used by MaxTemp and DivTemp.
         With _Item(Md)
            .ScaleOffset = 5.0
            .ScaleMinimum = 0
            .ScaleMaximum = MtrDrvDefault.Maximum(Md)
            .ScaleSmallDivided = MtrDrvDefault.Division(Md)
            .ThresholdLowerFailure = MtrDrvDefault.Disable
            .ThresholdLowerWarning = MtrDrvDefault.Disable
            .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
            .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
         End With
         ' Pump ID Resistor
         Md = MeasurementItemIndex.PumpIdResistor
         ' PumpIdResistor must line up with literal index 10.
         With _Item(Md)
            .ScaleOffset = 5.0
            .ScaleMinimum = 0
            .ScaleMaximum = MtrDrvDefault.Maximum(Md)
            .ScaleSmallDivided = MtrDrvDefault.Division(Md)
            .ThresholdLowerFailure = MtrDrvDefault.Disable
            .ThresholdLowerWarning = MtrDrvDefault.Disable
            .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
            .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
         End With
         ' Reserved 11 ~ 23
         Md = MeasurementItemIndex.Reserved11

         ' 0 To 12 covers thirteen slots, Reserved11 through Reserved11 + 12, matching the
         ' reserved properties at indices 11 to 23. Growing the reserved range means raising this
         ' bound along with the enum and the properties.
         For Idx As Integer = 0 To 12
            With _Item(Md + Idx)
               .ScaleOffset = 5.0
               .ScaleMinimum = 0
               ' Md is not advanced inside the loop, so all thirteen reserved slots receive the
               ' maximum, division, warning and failure stored for Reserved11.
               .ScaleMaximum = MtrDrvDefault.Maximum(Md)
               .ScaleSmallDivided = MtrDrvDefault.Division(Md)
               .ThresholdLowerFailure = MtrDrvDefault.Disable
               .ThresholdLowerWarning = MtrDrvDefault.Disable
               .ThresholdUpperWarning = MtrDrvDefault.Warning(Md)
               .ThresholdUpperFailure = MtrDrvDefault.Failure(Md)
            End With
         Next Idx
         ' Show Commands
         _IsShowCmd = False
         ' Show Reserved
         _IsShowRsrvd = False

      End Sub


      ''' <summary>
      ''' XML Load
      ''' </summary>
      Public Sub LoadXml(ByRef Instance As MtrDrvMonitor, Optional ByVal Path As String = Nothing)
         ' Path Open
         If (String.IsNullOrEmpty(Path)) Then
            ' An empty or Nothing path falls back to _PathMy, the same rule as in Initialize and
            ' SaveXml.
            Path = _PathMy
         End If
         ' Folder starts as the full file path and Ext as Nothing; both are handed to
         ' Storage.Folder.Create before the file is opened.
         Dim Folder As String = Path
         Dim Ext As String = Nothing
         ' Folder Create
         Storage.Folder.Create(Folder, Ext)
         ' StreamReader throws FileNotFoundException or DirectoryNotFoundException when the file
         ' is absent, which Initialize takes as its cue to write one. UTF8Encoding(False) is the
         ' fallback encoding; a byte order mark in the file is still detected.
         Using Sr As New System.IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
            ' A fresh serializer on each call. Deserialize builds a new MtrDrvMonitor through the
            ' constructor, so SetDefault runs first, and then sets each saved public property over
            ' those defaults.
            Dim Xs As New Xml.Serialization.XmlSerializer(GetType(MtrDrvMonitor))
            Dim Settings As New Xml.XmlReaderSettings()
            ' Prohibit makes the reader throw XmlException on any DOCTYPE, and a Nothing resolver
            ' keeps it from fetching anything outside the stream. Either failure reaches
            ' Initialize's catch, and the file is rewritten.
            Settings.DtdProcessing = Xml.DtdProcessing.Prohibit
            Settings.XmlResolver = Nothing
            Using Xr As Xml.XmlReader = Xml.XmlReader.Create(Sr, Settings)
               ' Only the caller's variable is replaced; the object LoadXml was called on keeps
               ' its own slots. If Deserialize throws, an InvalidOperationException reaches the
               ' caller and Instance is left as it was.
               Instance = CType(Xs.Deserialize(Xr), MtrDrvMonitor)
            End Using
         End Using
      End Sub

      ''' <summary>
      ''' XML Renew
      ''' </summary>
      Public Sub SaveXml(ByVal Instance As MtrDrvMonitor, Optional ByVal Path As String = Nothing)
         ' Path Open
         If (String.IsNullOrEmpty(Path)) Then
            ' An empty or Nothing path falls back to _PathMy.
            Path = _PathMy
         End If
         ' The same Storage.Folder.Create call as in LoadXml runs before the writer opens the
         ' file.
         Dim Folder As String = Path
         Dim Ext As String = Nothing
         ' Folder Create
         Storage.Folder.Create(Folder, Ext)
         ' False overwrites the whole file instead of appending, and UTF8Encoding(False) writes no
         ' byte order mark; LoadXml reads the result back with the same encoding.
         Using Sw As New System.IO.StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
            Dim Xs As New Xml.Serialization.XmlSerializer(GetType(MtrDrvMonitor))
            ' Only public read-write properties without XmlIgnore are written: the typed values
            ' and the two flags, each under its property name. Phase values are written once, from
            ' slot 4. Any value equal to its DefaultValue attribute is left out, so on load it
            ' takes the SetDefault value instead.
            Xs.Serialize(Sw, Instance)
         End Using
      End Sub


#End Region

   End Class
End Namespace

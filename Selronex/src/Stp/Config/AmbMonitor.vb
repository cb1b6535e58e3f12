' Holds display settings for seven measurement channels, each a DrawingConfig with scale,
' threshold and color values, and saves and loads them as XML. The DrawingConfig objects
' themselves are XmlIgnore. What reaches the file is the flat Max, Fail, Warn and Div properties
' plus IsVisibleReserved, which read and write straight through to the array, so property grids
' and the serializer see plain numbers grouped by category. The constructor fills the array and
' calls SetDefault, and loading relies on that: every value not in the file, including each color,
' scale minimum and lower threshold, comes from SetDefault.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Selronex.Stp.Custom
Imports Selronex.Stp.Storage.Folder
Imports Selronex.Stp.UI

Namespace Stp.Config

  ''' <summary>
  ''' MaxPos is the property a property grid selects first when it shows this object.
  ''' </summary>
  <DefaultProperty("MaxPos")> _
  <TypeConverter(GetType(Stp.Custom.PropertyDisplayConverter))> _
  <Serializable()> _
  Public Class AmbMonitor

#Region "Constant"
    ''' <summary>
    ''' The numeric prefixes make an alphabetically sorted grid list the categories in this order,
    ''' with the two reserved channels last.
    ''' </summary>
    Private Const _CAT_POS As String = "01.Position / Vibration Component"
    Private Const _CAT_VIB As String = "02.Vibration"
    Private Const _CAT_CRNT As String = "03.Current"
    Private Const _CAT_SPD As String = "04.Speed"
    Private Const _CAT_VOLT As String = "05.Voltage"
    Private Const _CAT_RSRVD_0 As String = "06.Reserved 00"
    Private Const _CAT_RSRVD_1 As String = "07.Reserved 01"
#End Region
#Region "Constant (Display Name)"
    ''' <summary>
    ''' The letter prefixes likewise order the four settings inside each category: maximum, failure
    ''' threshold, warning threshold, then divisions.
    ''' </summary>
    Private Const _NAME_MAX As String = "a) Maximum"
    Private Const _NAME_FAIL As String = "b) Failure Threshold"
    Private Const _NAME_WARN As String = "c) Warning Threshold"
    Private Const _NAME_DIV As String = "d) Number Of Division"
#End Region
#Region "Constant (Member Default)"
    ''' <summary>
    ''' Shared by all seven channels as ScaleMinimum and both lower thresholds. No property exposes
    ''' those three, so they are never saved and always come from this constant after a load.
    ''' </summary>
    Private Const _DEF_MIN As Double = -0.01
    Private Const _DEF_MAX_POS As Double = 100.0
    Private Const _DEF_MAX_VIB As Double = 200.0
    Private Const _DEF_MAX_CRNT As Double = 3.0
    Private Const _DEF_MAX_SPD As Double = 1000.0
    Private Const _DEF_MAX_VOLT As Double = 100.0
    Private Const _DEF_MAX_RSRVD As Double = 32767
    Private Const _DEF_FAIL_POS As Double = 100.0
    Private Const _DEF_FAIL_VIB As Double = 200.0
    Private Const _DEF_FAIL_CRNT As Double = 3.0
    Private Const _DEF_FAIL_SPD As Double = 1000.0
    Private Const _DEF_FAIL_VOLT As Double = 100.0
    Private Const _DEF_FAIL_RSRVD As Double = 32767
    Private Const _DEF_WARN_POS As Double = 80.01
    Private Const _DEF_WARN_VIB As Double = 80.01
    Private Const _DEF_WARN_CRNT As Double = 2.7
    Private Const _DEF_WARN_SPD As Double = 1000.0
    Private Const _DEF_WARN_VOLT As Double = 100.0
    Private Const _DEF_WARN_RSRVD As Double = 32767
    ''' <summary>
    ''' Number of large scale divisions per channel, kept in ScaleLargeDivided through the Div
    ''' properties; Position defaults to 0.
    ''' </summary>
    Private Const _DEF_DIV_POS As Integer = 0
    Private Const _DEF_DIV_VIB As Integer = 4
    Private Const _DEF_DIV_CRNT As Integer = 3
    Private Const _DEF_DIV_SPD As Integer = 4
    Private Const _DEF_DIV_VOLT As Integer = 4
    Private Const _DEF_DIV_RSRVD As Integer = 4
#End Region

    ''' <summary>
    ''' Not serialized. SetDefault and Initialize set it, and Initialize, LoadXml and SaveXml fall
    ''' back to it when no path is passed.
    ''' </summary>
    Private _PathMy As String
#Region "Configuration"
    ''' <summary>
    ''' Each member's value is its slot in _DrawingConf, and the member count, seven, sets the array
    ''' length in the constructor. A new channel needs a member here plus its accessors and a block
    ''' in SetDefault.
    ''' </summary>
    Private Enum ItemIndex
      Pos
      Vib
      Crnt
      Spd
      Volt
      Rsrvd0
      Rsrvd1
    End Enum
    ''' <summary>
    ''' Every flat property and SetDefault dereference these entries without a null check, so each
    ''' slot must hold a DrawingConfig from construction on.
    ''' </summary>
    Private _DrawingConf() As DrawingConfig = Nothing
#End Region
    Private _IsVisibleRsrvd As Boolean

    ''' <summary>
    ''' ReDim Preserve on the Nothing array simply allocates seven slots. They are filled before
    ''' SetDefault runs because its With blocks write into each entry and would fail on Nothing.
    ''' </summary>
    Public Sub New()
      ReDim Preserve _DrawingConf([Enum].GetValues(GetType(ItemIndex)).Length - 1)
      For cnt As Integer = 0 To _DrawingConf.Length - 1
        _DrawingConf(cnt) = New DrawingConfig
      Next
      SetDefault()
    End Sub

    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property PathMy() As String
      Get
        Return _PathMy
      End Get
      Set(ByVal value As String)
        _PathMy = value
      End Set
    End Property
    ''' <summary>
    ''' Returns the array entry itself, so changes made through it show up in MaxPos, FailPos and
    ''' the other Pos properties, and the reverse. Assigning Nothing makes those properties throw
    ''' NullReferenceException. Being XmlIgnore, the object is never written to XML as a whole.
    ''' </summary>
    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property Position() As DrawingConfig
      Get
        Return _DrawingConf(CInt(ItemIndex.Pos))
      End Get
      Set(ByVal value As DrawingConfig)
        _DrawingConf(CInt(ItemIndex.Pos)) = value
      End Set
    End Property
    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property Vibration() As DrawingConfig
      Get
        Return _DrawingConf(CInt(ItemIndex.Vib))
      End Get
      Set(ByVal value As DrawingConfig)
        _DrawingConf(CInt(ItemIndex.Vib)) = value
      End Set
    End Property
    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property Current() As DrawingConfig
      Get
        Return _DrawingConf(CInt(ItemIndex.Crnt))
      End Get
      Set(ByVal value As DrawingConfig)
        _DrawingConf(CInt(ItemIndex.Crnt)) = value
      End Set
    End Property
    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property Speed() As DrawingConfig
      Get
        Return _DrawingConf(CInt(ItemIndex.Spd))
      End Get
      Set(ByVal value As DrawingConfig)
        _DrawingConf(CInt(ItemIndex.Spd)) = value
      End Set
    End Property
    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property Voltage() As DrawingConfig
      Get
        Return _DrawingConf(CInt(ItemIndex.Volt))
      End Get
      Set(ByVal value As DrawingConfig)
        _DrawingConf(CInt(ItemIndex.Volt)) = value
      End Set
    End Property
    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property Reserved0() As DrawingConfig
      Get
        Return _DrawingConf(CInt(ItemIndex.Rsrvd0))
      End Get
      Set(ByVal value As DrawingConfig)
        _DrawingConf(CInt(ItemIndex.Rsrvd0)) = value
      End Set
    End Property
    <XmlIgnore()> _
    <Browsable(False)> _
    Public Property Reserved1() As DrawingConfig
      Get
        Return _DrawingConf(CInt(ItemIndex.Rsrvd1))
      End Get
      Set(ByVal value As DrawingConfig)
        _DrawingConf(CInt(ItemIndex.Rsrvd1)) = value
      End Set
    End Property

    ''' <summary>
    ''' The flat properties are what XmlSerializer writes, while EditorBrowsable Never keeps them
    ''' out of IntelliSense. An element is omitted when its value equals the DefaultValue. For
    ''' example, MaxPos at 100 is not written, while MaxPos at 120 is written and, on load,
    ''' overwrites the 100 that the constructor's SetDefault put in.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_MAX_POS)> _
    <Category(_CAT_POS)> _
    <PropertyDisplayName(_NAME_MAX)> _
    Public Property MaxPos() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Pos)).ScaleMaximum
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Pos)).ScaleMaximum = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_MAX_VIB)> _
    <Category(_CAT_VIB)> _
    <PropertyDisplayName(_NAME_MAX)> _
    Public Property MaxVib() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Vib)).ScaleMaximum
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Vib)).ScaleMaximum = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_MAX_CRNT)> _
    <Category(_CAT_CRNT)> _
    <PropertyDisplayName(_NAME_MAX)> _
    Public Property MaxCrnt() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Crnt)).ScaleMaximum
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Crnt)).ScaleMaximum = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_MAX_SPD)> _
    <Category(_CAT_SPD)> _
    <PropertyDisplayName(_NAME_MAX)> _
    Public Property MaxSpd() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Spd)).ScaleMaximum
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Spd)).ScaleMaximum = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_MAX_VOLT)> _
    <Category(_CAT_VOLT)> _
    <PropertyDisplayName(_NAME_MAX)> _
    Public Property MaxVolt() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Volt)).ScaleMaximum
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Volt)).ScaleMaximum = value
      End Set
    End Property
    ''' <summary>
    ''' Both reserved channels share one set of default constants and differ only in category.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_MAX_RSRVD)> _
    <Category(_CAT_RSRVD_0)> _
    <PropertyDisplayName(_NAME_MAX)> _
    Public Property MaxRsrvd0() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Rsrvd0)).ScaleMaximum
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Rsrvd0)).ScaleMaximum = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_MAX_RSRVD)> _
    <Category(_CAT_RSRVD_1)> _
    <PropertyDisplayName(_NAME_MAX)> _
    Public Property MaxRsrvd1() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Rsrvd1)).ScaleMaximum
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Rsrvd1)).ScaleMaximum = value
      End Set
    End Property
    ''' <summary>
    ''' Fail properties map to each channel's ThresholdUpperFailure. Nothing here compares them with
    ''' the Max or Warn values, so any ordering of the three can be stored and reloaded.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_FAIL_POS)> _
    <Category(_CAT_POS)> _
    <PropertyDisplayName(_NAME_FAIL)> _
    Public Property FailPos() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Pos)).ThresholdUpperFailure
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Pos)).ThresholdUpperFailure = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_FAIL_VIB)> _
    <Category(_CAT_VIB)> _
    <PropertyDisplayName(_NAME_FAIL)> _
    Public Property FailVib() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Vib)).ThresholdUpperFailure
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Vib)).ThresholdUpperFailure = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_FAIL_CRNT)> _
    <Category(_CAT_CRNT)> _
    <PropertyDisplayName(_NAME_FAIL)> _
    Public Property FailCrnt() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Crnt)).ThresholdUpperFailure
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Crnt)).ThresholdUpperFailure = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_FAIL_SPD)> _
    <Category(_CAT_SPD)> _
    <PropertyDisplayName(_NAME_FAIL)> _
    Public Property FailSpd() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Spd)).ThresholdUpperFailure
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Spd)).ThresholdUpperFailure = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_FAIL_VOLT)> _
    <Category(_CAT_VOLT)> _
    <PropertyDisplayName(_NAME_FAIL)> _
    Public Property FailVolt() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Volt)).ThresholdUpperFailure
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Volt)).ThresholdUpperFailure = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_FAIL_RSRVD)> _
    <Category(_CAT_RSRVD_0)> _
    <PropertyDisplayName(_NAME_FAIL)> _
    Public Property FailRsrvd0() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Rsrvd0)).ThresholdUpperFailure
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Rsrvd0)).ThresholdUpperFailure = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_FAIL_RSRVD)> _
    <Category(_CAT_RSRVD_1)> _
    <PropertyDisplayName(_NAME_FAIL)> _
    Public Property FailRsrvd1() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Rsrvd1)).ThresholdUpperFailure
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Rsrvd1)).ThresholdUpperFailure = value
      End Set
    End Property
    ''' <summary>
    ''' Warn properties map to ThresholdUpperWarning. Property names are the XML element names, so
    ''' renaming any of these, WarnlPos and WarnlVib included, stops files written earlier from
    ''' supplying that value: XmlSerializer skips the unknown element and the SetDefault value
    ''' stays.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_WARN_POS)> _
    <Category(_CAT_POS)> _
    <PropertyDisplayName(_NAME_WARN)> _
    Public Property WarnlPos() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Pos)).ThresholdUpperWarning
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Pos)).ThresholdUpperWarning = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_WARN_VIB)> _
    <Category(_CAT_VIB)> _
    <PropertyDisplayName(_NAME_WARN)> _
    Public Property WarnlVib() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Vib)).ThresholdUpperWarning
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Vib)).ThresholdUpperWarning = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_WARN_CRNT)> _
    <Category(_CAT_CRNT)> _
    <PropertyDisplayName(_NAME_WARN)> _
    Public Property WarnCrnt() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Crnt)).ThresholdUpperWarning
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Crnt)).ThresholdUpperWarning = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_WARN_SPD)> _
    <Category(_CAT_SPD)> _
    <PropertyDisplayName(_NAME_WARN)> _
    Public Property WarnSpd() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Spd)).ThresholdUpperWarning
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Spd)).ThresholdUpperWarning = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_WARN_VOLT)> _
    <Category(_CAT_VOLT)> _
    <PropertyDisplayName(_NAME_WARN)> _
    Public Property WarnVolt() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Volt)).ThresholdUpperWarning
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Volt)).ThresholdUpperWarning = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_WARN_RSRVD)> _
    <Category(_CAT_RSRVD_0)> _
    <PropertyDisplayName(_NAME_WARN)> _
    Public Property WarnRsrvd0() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Rsrvd0)).ThresholdUpperWarning
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Rsrvd0)).ThresholdUpperWarning = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_WARN_RSRVD)> _
    <Category(_CAT_RSRVD_1)> _
    <PropertyDisplayName(_NAME_WARN)> _
    Public Property WarnRsrvd1() As Double
      Get
        Return _DrawingConf(CInt(ItemIndex.Rsrvd1)).ThresholdUpperWarning
      End Get
      Set(ByVal value As Double)
        _DrawingConf(CInt(ItemIndex.Rsrvd1)).ThresholdUpperWarning = value
      End Set
    End Property
    ''' <summary>
    ''' Browsable(False) hides DivPos from property grids, but with no XmlIgnore it is still
    ''' serialized like the other Div properties.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <DefaultValue(_DEF_DIV_POS)> _
    <Category(_CAT_POS)> _
    <PropertyDisplayName(_NAME_DIV)> _
    Public Property DivPos() As Integer
      Get
        ' CInt rounds a fractional ScaleLargeDivided to the nearest whole number with ties to
        ' even, so 2.5 reads back as 2 and 3.5 as 4.
        Return CInt(_DrawingConf(CInt(ItemIndex.Pos)).ScaleLargeDivided)
      End Get
      Set(ByVal value As Integer)
        _DrawingConf(CInt(ItemIndex.Pos)).ScaleLargeDivided = CDbl(value)
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_DIV_VIB)> _
    <Category(_CAT_VIB)> _
    <PropertyDisplayName(_NAME_DIV)> _
    Public Property DivVib() As Integer
      Get
        Return CInt(_DrawingConf(CInt(ItemIndex.Vib)).ScaleLargeDivided)
      End Get
      Set(ByVal value As Integer)
        _DrawingConf(CInt(ItemIndex.Vib)).ScaleLargeDivided = Value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_DIV_CRNT)> _
    <Category(_CAT_CRNT)> _
    <PropertyDisplayName(_NAME_DIV)> _
    Public Property DivCrnt() As Integer
      Get
        Return CInt(_DrawingConf(CInt(ItemIndex.Crnt)).ScaleLargeDivided)
      End Get
      Set(ByVal value As Integer)
        _DrawingConf(CInt(ItemIndex.Crnt)).ScaleLargeDivided = Value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_DIV_SPD)> _
    <Category(_CAT_SPD)> _
    <PropertyDisplayName(_NAME_DIV)> _
    Public Property DivSpd() As Integer
      Get
        Return CInt(_DrawingConf(CInt(ItemIndex.Spd)).ScaleLargeDivided)
      End Get
      Set(ByVal value As Integer)
        _DrawingConf(CInt(ItemIndex.Spd)).ScaleLargeDivided = Value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_DIV_VOLT)> _
    <Category(_CAT_VOLT)> _
    <PropertyDisplayName(_NAME_DIV)> _
    Public Property DivVolt() As Integer
      Get
        Return CInt(_DrawingConf(CInt(ItemIndex.Volt)).ScaleLargeDivided)
      End Get
      Set(ByVal value As Integer)
        _DrawingConf(CInt(ItemIndex.Volt)).ScaleLargeDivided = Value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_DIV_RSRVD)> _
    <Category(_CAT_RSRVD_0)> _
    <PropertyDisplayName(_NAME_DIV)> _
    Public Property DivRsrvd0() As Integer
      Get
        Return CInt(_DrawingConf(CInt(ItemIndex.Rsrvd0)).ScaleLargeDivided)
      End Get
      Set(ByVal value As Integer)
        _DrawingConf(CInt(ItemIndex.Rsrvd0)).ScaleLargeDivided = Value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <DefaultValue(_DEF_DIV_RSRVD)> _
    <Category(_CAT_RSRVD_1)> _
    <PropertyDisplayName(_NAME_DIV)> _
    Public Property DivRsrvd1() As Integer
      Get
        Return CInt(_DrawingConf(CInt(ItemIndex.Rsrvd1)).ScaleLargeDivided)
      End Get
      Set(ByVal value As Integer)
        _DrawingConf(CInt(ItemIndex.Rsrvd1)).ScaleLargeDivided = Value
      End Set
    End Property

    ''' <summary>
    ''' Serialized as a plain element that is omitted while False; no other member of this class
    ''' reads the backing field.
    ''' </summary>
    <DefaultValue(False)> _
    <Browsable(False)> _
    Public Property IsVisibleReserved() As Boolean
      Get
        Return _IsVisibleRsrvd
      End Get
      Set(ByVal value As Boolean)
        _IsVisibleRsrvd = value
      End Set
    End Property


    ''' <summary>
    ''' Instance is ByRef and is replaced by the deserialized object; with no Path given, this
    ''' object's PathMy is used.
    ''' </summary>
    Public Sub Initialize(ByRef Instance As AmbMonitor, Optional ByVal Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If
      ' Any exception from the first load, such as a missing file or XML that does not match this
      ' class, makes it write Instance as it stands and read it back. An error in that save or
      ' second load propagates to the caller.
      Try
        LoadXml(Instance, Path)
      Catch ex As Exception
        SaveXml(Instance, Path)
        LoadXml(Instance, Path)
      End Try

      ' The path is recorded on this object. The loaded Instance keeps the PathMy its own
      ' constructor set, because PathMy is XmlIgnore.
      _PathMy = Path

    End Sub


    ''' <summary>
    ''' Restores the default file path and every channel's values. It runs inside the constructor,
    ''' so it also supplies everything the XML leaves out. Each value assigned here must equal the
    ''' matching DefaultValue attribute; otherwise a value equal to the attribute default would be
    ''' omitted on save and come back as the SetDefault value instead.
    ''' </summary>
    Public Sub SetDefault()

      _PathMy = Config.Path.PathAmbMonitor

      ' Only Position and the two reserved channels get ColorNormal here. The other four keep
      ' whatever a new DrawingConfig holds, since colors are never saved.
      With _DrawingConf(CInt(ItemIndex.Pos))
        .ColorNormal = UI.Defined.ColorDefaultBack
        .ColorUpperFailure = UI.Defined.ColorUpperFailure(False)
        .ScaleMinimum = _DEF_MIN
        .ThresholdLowerWarning = _DEF_MIN
        .ThresholdLowerFailure = _DEF_MIN
        .ScaleMaximum = _DEF_MAX_POS
        .ScaleLargeDivided = _DEF_DIV_POS
        .ThresholdUpperWarning = _DEF_WARN_POS
        .ThresholdUpperFailure = _DEF_FAIL_POS
      End With

      With _DrawingConf(CInt(ItemIndex.Vib))
        .ColorUpperFailure = UI.Defined.ColorUpperFailure(False)
        .ScaleMinimum = _DEF_MIN
        .ThresholdLowerWarning = _DEF_MIN
        .ThresholdLowerFailure = _DEF_MIN
        .ScaleMaximum = _DEF_MAX_VIB
        .ScaleLargeDivided = _DEF_DIV_VIB
        ' The warning and failure values come from _DEF_WARN_POS and _DEF_MAX_VIB. They equal the
        ' attribute defaults _DEF_WARN_VIB and _DEF_FAIL_VIB (80.01 and 200), as the rule above
        ' requires.
        .ThresholdUpperWarning = _DEF_WARN_POS
        .ThresholdUpperFailure = _DEF_MAX_VIB
      End With

      With _DrawingConf(CInt(ItemIndex.Crnt))
        .ColorUpperFailure = UI.Defined.ColorUpperFailure(False)
        .ScaleMinimum = _DEF_MIN
        .ThresholdLowerWarning = _DEF_MIN
        .ThresholdLowerFailure = _DEF_MIN
        .ScaleMaximum = _DEF_MAX_CRNT
        .ScaleLargeDivided = _DEF_DIV_CRNT
        ' The warning threshold of 2.7 is 90 percent of the 3.0 failure threshold, which also
        ' equals the scale maximum.
        .ThresholdUpperWarning = _DEF_WARN_CRNT
        .ThresholdUpperFailure = _DEF_FAIL_CRNT
      End With

      With _DrawingConf(CInt(ItemIndex.Spd))
        .ColorUpperFailure = UI.Defined.ColorUpperFailure(False)
        .ScaleMinimum = _DEF_MIN
        .ThresholdLowerWarning = _DEF_MIN
        .ThresholdLowerFailure = _DEF_MIN
        .ScaleMaximum = _DEF_MAX_SPD
        .ScaleLargeDivided = _DEF_DIV_SPD
        ' Speed's warning, failure and maximum are all 1000, so both upper thresholds coincide
        ' with the scale maximum.
        .ThresholdUpperWarning = _DEF_WARN_SPD
        .ThresholdUpperFailure = _DEF_FAIL_SPD
      End With

      With _DrawingConf(CInt(ItemIndex.Volt))
        .ColorUpperFailure = UI.Defined.ColorUpperFailure(False)
        .ScaleMinimum = _DEF_MIN
        .ThresholdLowerWarning = _DEF_MIN
        .ThresholdLowerFailure = _DEF_MIN
        .ScaleMaximum = _DEF_MAX_VOLT
        .ScaleLargeDivided = _DEF_DIV_VOLT
        .ThresholdUpperWarning = _DEF_WARN_VOLT
        .ThresholdUpperFailure = _DEF_FAIL_VOLT
      End With

      With _DrawingConf(CInt(ItemIndex.Rsrvd0))
        .ColorNormal = UI.Defined.ColorDefaultBack
        .ColorUpperFailure = UI.Defined.ColorUpperFailure(False)
        .ScaleMinimum = _DEF_MIN
        .ThresholdLowerWarning = _DEF_MIN
        .ThresholdLowerFailure = _DEF_MIN
        .ScaleMaximum = _DEF_MAX_RSRVD
        .ScaleLargeDivided = _DEF_DIV_RSRVD
        .ThresholdUpperWarning = _DEF_WARN_RSRVD
        .ThresholdUpperFailure = _DEF_FAIL_RSRVD
      End With

      With _DrawingConf(CInt(ItemIndex.Rsrvd1))
        .ColorNormal = UI.Defined.ColorDefaultBack
        .ColorUpperFailure = UI.Defined.ColorUpperFailure(False)
        .ScaleMinimum = _DEF_MIN
        .ThresholdLowerWarning = _DEF_MIN
        .ThresholdLowerFailure = _DEF_MIN
        .ScaleMaximum = _DEF_MAX_RSRVD
        .ScaleLargeDivided = _DEF_DIV_RSRVD
        .ThresholdUpperWarning = _DEF_WARN_RSRVD
        .ThresholdUpperFailure = _DEF_FAIL_RSRVD
      End With

      ' Reset as well, so a freshly defaulted object never has the reserved flag set.
      _IsVisibleRsrvd = False

    End Sub

    ''' <summary>
    ''' Replaces Instance with a new object built by XmlSerializer, which runs the constructor and
    ''' SetDefault before applying the file's elements; this object's own fields stay unchanged. A
    ''' missing file or mismatched XML throws, and Initialize relies on that to fall back to saving.
    ''' </summary>
    Public Sub LoadXml(ByRef Instance As AmbMonitor, Optional ByVal Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If
      Storage.Folder.Create(Path, Nothing)

      ' UTF8Encoding(False) matters only when writing. The reader still detects and skips a
      ' byte-order mark if the file has one.
      Using sr As New IO.StreamReader(Path, New UTF8Encoding(False))
        Dim serializer As New XmlSerializer(GetType(AmbMonitor))
        Instance = DirectCast(serializer.Deserialize(sr), AmbMonitor)
      End Using

    End Sub

    ''' <summary>
    ''' Overwrites the whole file, because append is False, as UTF-8 without a byte-order mark. Only
    ''' the flat properties and IsVisibleReserved are written, and each is left out when it equals
    ''' its DefaultValue, so a freshly defaulted object is saved without child values.
    ''' </summary>
    Public Sub SaveXml(ByVal Instance As AmbMonitor, Optional ByVal Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If
      Storage.Folder.Create(Path, Nothing)

      Using sw As New IO.StreamWriter(Path, False, New UTF8Encoding(False))
        Dim serializer As New XmlSerializer(GetType(AmbMonitor))
        serializer.Serialize(sw, Instance)
      End Using

    End Sub

  End Class

End Namespace

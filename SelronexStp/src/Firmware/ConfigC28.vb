' Holds the settings for a two-stage firmware loading process: paths to a loader and an
' application firmware file, a loader baud rate, a loader retry count and several millisecond wait
' times, each grouped under numbered categories for a property grid. The settings persist as a
' UTF-8 XML file through XmlSerializer. Initialize tries LoadXml and, if loading throws, writes
' the given instance with SaveXml and loads it back. The constructor runs SetDefault, so a
' deserialized object starts from the defaults before the file's values are applied. ConfigC28Amb
' reuses all of this with a lower default loader baud rate and its own serializer type.
#Region "Imports directives.."

Imports System.ComponentModel
Imports Selronex.Stp.Custom

Imports Selronex.Stp.Communication
Imports Selronex.Stp.Communication.Socket

Imports Selronex.Stp.Firmware
Imports Selronex.Stp.Firmware.XModem

#End Region

Namespace Firmware

#Region "Class: ConfigC28"

    ''' <summary>
    ''' Each writable property keeps its value in a private field. The wait-time and retry setters
    ''' replace out-of-range input with a default instead of throwing. The DefaultValue attributes
    ''' match what SetDefault assigns, and XmlSerializer leaves out members equal to their
    ''' DefaultValue, which the constructor restores on load.
    ''' </summary>
    <Serializable()> <TypeConverter(GetType(PropertyDisplayConverter)), DefaultProperty("PathFirmwareLoader")> _
  Public Class ConfigC28
    Inherits BaseConfig

#Region "Field declarations.."

    ' Default values..
    Const _DEF_BR_APP_BASE As Integer = 9600
    ''' <summary>
    ''' The two application rates and the loader base rate are exposed only through the shared
    ''' Default properties; no instance field holds them, while _DEF_BR_LDR_SWITCH also seeds
    ''' LoaderBaudRate.
    ''' </summary>
    Const _DEF_BR_APP_SWITCH As Integer = 56000
    Const _DEF_BR_LDR_BASE As Integer = 38400
    Const _DEF_BR_LDR_SWITCH As Integer = 115200
    Const _DEF_WAIT_TEST As Long = 500
    Const _DEF_WAIT_LDR_BOOT_1ST As Long = 3000
    Const _DEF_MAX_TRY_LDR As Integer = 3
    Const _DEF_WAIT_BR_ADJ As Long = 500
    Const _DEF_WAIT_DATA As Long = 300
    ''' <summary>
    ''' Defaults to zero, and the setter clamps negatives to zero rather than to this constant,
    ''' which gives the same value.
    ''' </summary>
    Const _DEF_WAIT_LDR_BOOT_2ND As Long = 0
    Const _DEF_WAIT_ERASE As Long = 20000

    ' Fields of firmware files path..
    Private _PathFwLdr As String
    ''' <summary>
    ''' Neither path field is assigned by the constructor or SetDefault, so both stay Nothing until
    ''' set or loaded from XML.
    ''' </summary>
    Private _PathFwApp As String

    ' Fields of application connection..
    Private _WaitTest As Long
    Private _WaitLdrBoot1st As Long

    ' Fields of loader connection..
    Private _BrLdr As Integer
    ''' <summary>
    ''' Only _BrLdr is stored with no range check in its setter; SetDefault seeds it and the
    ''' subclass overrides that seed.
    ''' </summary>
    Private _MaxTryLdr As Integer
    Private _WaitBrAdj As Long
    Private _WaitData As Long
    Private _WaitLdrBoot2nd As Long
    Private _WaitErase As Long

#End Region

#Region "Constructor.."

    Public Sub New()
      MyBase.New(Nothing)
      SetDefault()
    End Sub

#End Region

#Region "Properties for Basic.."

    ''' <summary>
    ''' XmlSerializer skips these shared read-only members, so they never appear in the file.
    ''' </summary>
    Public Shared ReadOnly Property DefaultBaudRateAppBase() As Integer
      Get
        Return _DEF_BR_APP_BASE
      End Get
    End Property

    Public Shared ReadOnly Property DefaultBaudRateAppSwitch() As Integer
      Get
        Return _DEF_BR_APP_SWITCH
      End Get
    End Property

    Public Shared ReadOnly Property DefaultBaudRateLoaderBase() As Integer
      Get
        Return _DEF_BR_LDR_BASE
      End Get
    End Property

    ''' <summary>
    ''' Returns the base constant even when reached through ConfigC28Amb, whose instances default to
    ''' 38400.
    ''' </summary>
    Public Shared ReadOnly Property DefaultBaudRateLoaderSwitch() As Integer
      Get
        Return _DEF_BR_LDR_SWITCH
      End Get
    End Property

    Public Shared ReadOnly Property DefaultWaitTimeTestCommandReply() As Long
      Get
        Return _DEF_WAIT_TEST
      End Get
    End Property

    Public Shared ReadOnly Property DefaultWaitTimeFirstLoaderBoot() As Long
      Get
        Return _DEF_WAIT_LDR_BOOT_1ST
      End Get
    End Property

    Public Shared ReadOnly Property DefaultMaximumLoaderTryCount() As Integer
      Get
        Return _DEF_MAX_TRY_LDR
      End Get
    End Property

    Public Shared ReadOnly Property DefaultWaitTimeBaudRateAdjustmentEchoBack() As Long
      Get
        Return _DEF_WAIT_BR_ADJ
      End Get
    End Property

    Public Shared ReadOnly Property DefaultWaitTimeByteDataEchoBack() As Long
      Get
        Return _DEF_WAIT_DATA
      End Get
    End Property

    Public Shared ReadOnly Property DefaultWaitTimeSecondLoaderBoot() As Long
      Get
        Return _DEF_WAIT_LDR_BOOT_2ND
      End Get
    End Property

    Public Shared ReadOnly Property DefaultWaitTimeFlashMemoryErase() As Long
      Get
        Return _DEF_WAIT_ERASE
      End Get
    End Property

    <Category("01. Firmware File Path")> _
    <PropertyDisplayName("a) Loader Firmware File Path")> _
    <DefaultValue("")> _
    <Editor(GetType(System.Windows.Forms.Design.FileNameEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property PathFirmwareLoader() As String
      Set(value As String)
        _PathFwLdr = value
      End Set
      Get
        Return _PathFwLdr
      End Get
    End Property

    <Category("01. Firmware File Path")> _
    <PropertyDisplayName("b) Application Firmware File Path")> _
    <DefaultValue("")> _
    <Editor(GetType(System.Windows.Forms.Design.FileNameEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property PathFirmwareApplication() As String
      Set(value As String)
        _PathFwApp = value
      End Set
      Get
        Return _PathFwApp
      End Get
    End Property

    <Category("02. Application Protocol Process")> _
   <PropertyDisplayName("a) Test Command Reply Wait Time")> _
   <Description("Unit: Milliseconds")> _
   <DefaultValue(_DEF_WAIT_TEST)> _
    Public Property WaitTimeTestCommandReply() As Long
      Set(value As Long)
        ' Negative input falls back to the 500 ms default rather than to zero; zero itself is
        ' kept.
        If value < 0 Then value = _DEF_WAIT_TEST
        _WaitTest = value
      End Set
      Get
        Return _WaitTest
      End Get
    End Property

    <Category("02. Application Protocol Process")> _
    <PropertyDisplayName("b) First Loader Boot Wait Time")> _
    <Description("Unit: Milliseconds")> _
    <DefaultValue(_DEF_WAIT_LDR_BOOT_1ST)> _
    Public Property WaitTimeFirstLoaderBoot() As Long
      Set(value As Long)
        If value < 0 Then value = _DEF_WAIT_LDR_BOOT_1ST
        _WaitLdrBoot1st = value
      End Set
      Get
        Return _WaitLdrBoot1st
      End Get
    End Property

    <Category("03. Loader Protocol Process")> _
    <TypeConverter(GetType(BaudRateConverter))> _
    <PropertyDisplayName("a) Loader Baud Rate")> _
   <Description("Unit: bps")> _
   <DefaultValue(_DEF_BR_LDR_SWITCH)> _
    Public Property LoaderBaudRate() As Integer
      Set(value As Integer)
        _BrLdr = value
      End Set
      Get
        Return _BrLdr
      End Get
    End Property

    <Category("03. Loader Protocol Process")> _
  <PropertyDisplayName("b) Maximum Loader Try Count")> _
  <Description("Unit: Times")> _
  <DefaultValue(_DEF_MAX_TRY_LDR)> _
    Public Property MaximumLoaderTryCount() As Integer
      Set(value As Integer)
        ' Zero or negative counts become 3, so setting 0 stores 3; with SetDefault also writing 3,
        ' the field is at least 1.
        If value < 1 Then value = _DEF_MAX_TRY_LDR
        _MaxTryLdr = value
      End Set
      Get
        Return _MaxTryLdr
      End Get
    End Property

    <Category("03. Loader Protocol Process")> _
   <PropertyDisplayName("c) Baud Rate Adjustment Echo Back Wait Time")> _
   <Description("Unit: Milliseconds")> _
   <DefaultValue(_DEF_WAIT_BR_ADJ)> _
    Public Property WaitTimeBaudRateAdjustmentEchoBack() As Long
      Set(value As Long)
        If value < 0 Then value = _DEF_WAIT_BR_ADJ
        _WaitBrAdj = value
      End Set
      Get
        Return _WaitBrAdj
      End Get
    End Property

    <Category("03. Loader Protocol Process")> _
   <PropertyDisplayName("d) Byte Data Echo Back Wait Time")> _
   <Description("Unit: Milliseconds")> _
   <DefaultValue(_DEF_WAIT_DATA)> _
    Public Property WaitTimeByteDataEchoBack() As Long
      Set(value As Long)
        If value < 0 Then value = _DEF_WAIT_DATA
        _WaitData = value
      End Set
      Get
        Return _WaitData
      End Get
    End Property

    <Category("03. Loader Protocol Process")> _
    <PropertyDisplayName("e) Second Loader Boot Wait Time")> _
  <Description("Unit: Milliseconds")> _
  <DefaultValue(_DEF_WAIT_LDR_BOOT_2ND)> _
    Public Property WaitTimeSecondLoaderBoot() As Long
      Set(value As Long)
        ' Clamps to 0, which is also this property's default.
        If value < 0 Then value = 0
        _WaitLdrBoot2nd = value
      End Set
      Get
        Return _WaitLdrBoot2nd
      End Get
    End Property

    <Category("03. Loader Protocol Process")> _
  <PropertyDisplayName("f) Flash Memory Erase Wait Time")> _
  <Description("Unit: Milliseconds")> _
  <DefaultValue(_DEF_WAIT_ERASE)> _
    Public Property WaitTimeFlashMemoryErase() As Long
      Set(value As Long)
        If value < 0 Then value = _DEF_WAIT_ERASE
        _WaitErase = value
      End Set
      Get
        Return _WaitErase
      End Get
    End Property

#End Region

#Region "Public methods.."

    ''' <summary>
    ''' Shadows the base Initialize with an overload typed to ConfigC28. Instance is ByRef because
    ''' LoadXml replaces the caller's reference with the deserialized object. _PathMy is updated on
    ''' the object Initialize was called on, which need not be the object now held in Instance.
    ''' </summary>
    Public Shadows Sub Initialize(ByRef Instance As ConfigC28, Optional Path As String = Nothing)
      Dim Be As Exception = Nothing

      ' Check path name..
      If String.IsNullOrEmpty(Path) Then Path = _PathMy

      ' Initialize configuration..
      Try
        ' Any exception from reading, such as a missing file or XML the serializer rejects, falls
        ' to the Catch.
        LoadXml(Instance, Path)
      Catch Be
        ' Writes the caller's current instance to the path, then reloads it so Instance is
        ' replaced by a freshly deserialized object. If this save or reload throws, the exception
        ' leaves Initialize before _PathMy is updated.
        SaveXml(Instance, Path)
        LoadXml(Instance, Path)
      End Try

      ' Update path..
      _PathMy = Path
    End Sub

    ''' <summary>
    ''' Because this overrides a base member, the constructor's call reaches the most derived
    ''' override, so a subclass's defaults are applied last.
    ''' </summary>
    Public Overrides Sub SetDefault()
      MyBase.SetDefault()

      _WaitTest = _DEF_WAIT_TEST
      _WaitLdrBoot1st = _DEF_WAIT_LDR_BOOT_1ST

      _BrLdr = _DEF_BR_LDR_SWITCH
      _MaxTryLdr = _DEF_MAX_TRY_LDR
      _WaitBrAdj = _DEF_WAIT_BR_ADJ
      _WaitData = _DEF_WAIT_DATA
      _WaitLdrBoot2nd = _DEF_WAIT_LDR_BOOT_2ND
      _WaitErase = _DEF_WAIT_ERASE
    End Sub

    ''' <summary>
    ''' An empty or missing Path falls back to _PathMy. Storage.Folder.Create is called with the
    ''' path before the file is opened.
    ''' </summary>
    Public Sub LoadXml(ByRef Instance As ConfigC28, Optional Path As String = Nothing)
      Dim Be As String = Nothing

      ' Check path name..
      If String.IsNullOrEmpty(Path) Then Path = _PathMy
      Storage.Folder.Create(Path, Be)

      ' Load the xml file..
      Using Sr As New System.IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
        ' Deserialize runs the parameterless constructor, so SetDefault runs first and any element
        ' missing from the file keeps its default. Present values go through the setters, so a
        ' stored -5 for WaitTimeFlashMemoryErase loads as 20000.
        With New System.Xml.Serialization.XmlSerializer(GetType(ConfigC28))
          ' The Object result is assigned to the ByRef parameter, which changes the caller's
          ' variable, not the object LoadXml was called on.
          Instance = .Deserialize(Sr)
        End With
      End Using
    End Sub

    Public Sub SaveXml(Instance As ConfigC28, Optional Path As String = Nothing)
      Dim Be As String = Nothing

      ' Check path name..
      If String.IsNullOrEmpty(Path) Then Path = _PathMy
      Storage.Folder.Create(Path, Be)

      ' Write "xml" file content..
      Using Sw As New System.IO.StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
        ' Append False truncates any existing file, and UTF8Encoding(False) writes no byte-order
        ' mark, matching the reader's encoding.
        With New System.Xml.Serialization.XmlSerializer(GetType(ConfigC28))
          ' Members equal to their DefaultValue are omitted, so only settings that differ from the
          ' defaults, plus non-empty paths, are written.
          .Serialize(Sw, Instance)
        End With
      End Using
    End Sub

#End Region

  End Class

    ''' <summary>
    ''' Differs from ConfigC28 only in the loader baud rate default and its converter; storage,
    ''' clamping and the other defaults are inherited.
    ''' </summary>
    <Serializable()> <TypeConverter(GetType(PropertyDisplayConverter)), DefaultProperty("PathFirmwareLoader")> _
    Public Class ConfigC28Amb
        Inherits ConfigC28

#Region "Field declarations AMB.."
        ''' <summary>
        ''' Hides the base constant inside this class only. Attributes and SetDefault here read
        ''' 38400, while ConfigC28.SetDefault and DefaultBaudRateLoaderSwitch still use 115200.
        ''' </summary>
        Const _DEF_BR_LDR_SWITCH As Integer = 38400
#End Region

#Region "Constructor.."
        ''' <summary>
        ''' MyBase.New calls SetDefault, which dispatches to the override below. The base sets
        ''' 115200, then the override sets 38400, so a new instance ends at 38400.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
#End Region

#Region "Properties for Basic.."


        ''' <summary>
        ''' Shadows the property only to swap the converter and DefaultValue; the value still lives
        ''' in the base field.
        ''' </summary>
        <Category("03. Loader Protocol Process")> _
        <TypeConverter(GetType(BaudRateConverterAmb))> _
        <PropertyDisplayName("a) Loader Baud Rate")> _
       <Description("Unit: bps")> _
       <DefaultValue(_DEF_BR_LDR_SWITCH)> _
        Public Shadows Property LoaderBaudRate() As Integer
            Set(value As Integer)
                MyBase.LoaderBaudRate = value
            End Set
            Get
                Return MyBase.LoaderBaudRate
            End Get
        End Property

#End Region

#Region "Public methods.."

        ''' <summary>
        ''' Same load-or-create flow as the base, but the ConfigC28Amb-typed argument selects this
        ''' class's LoadXml and SaveXml. A file written by ConfigC28 has a different root element,
        ''' fails to load here, and is replaced by the current instance.
        ''' </summary>
        Public Shadows Sub Initialize(ByRef Instance As ConfigC28Amb, Optional Path As String = Nothing)
            Dim Be As Exception = Nothing

            ' Check path name..
            If String.IsNullOrEmpty(Path) Then Path = _PathMy

            ' Initialize configuration..
            Try
                LoadXml(Instance, Path)
            Catch Be
                SaveXml(Instance, Path)
                LoadXml(Instance, Path)
            End Try

            ' Update path..
            _PathMy = Path
        End Sub

        Public Overrides Sub SetDefault()
            MyBase.SetDefault()

            ' Runs after the base defaults so that 38400 replaces 115200.
            MyBase.LoaderBaudRate = _DEF_BR_LDR_SWITCH

        End Sub

        Public Sub LoadXml(ByRef Instance As ConfigC28Amb, Optional Path As String = Nothing)
            Dim Be As String = Nothing

            ' Check path name..
            If String.IsNullOrEmpty(Path) Then Path = _PathMy
            Storage.Folder.Create(Path, Be)

            ' Load the xml file..
            Using Sr As New System.IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
                ' The serializer is built for ConfigC28Amb, so it expects and writes a root
                ' element named after this class.
                With New System.Xml.Serialization.XmlSerializer(GetType(ConfigC28Amb))
                    Instance = .Deserialize(Sr)
                End With
            End Using
        End Sub

        Public Sub SaveXml(Instance As ConfigC28Amb, Optional Path As String = Nothing)
            Dim Be As String = Nothing

            ' Check path name..
            If String.IsNullOrEmpty(Path) Then Path = _PathMy
            Storage.Folder.Create(Path, Be)

            ' Write "xml" file content..
            Using Sw As New System.IO.StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
                With New System.Xml.Serialization.XmlSerializer(GetType(ConfigC28Amb))
                    ' Same overwrite, no-BOM writing as the base SaveXml, with members at their
                    ' DefaultValue omitted.
                    .Serialize(Sw, Instance)
                End With
            End Using
        End Sub

#End Region
    End Class

#End Region

End Namespace

' Holds the settings for a firmware update run and saves them to disk as UTF-8 XML through
' XmlSerializer. The settings are a firmware file path, reply wait times in milliseconds, a loader
' baud rate, a loader retry count and a sector skip flag. The constructor runs SetDefault, so a
' new or freshly deserialized object starts from the private default constants, and the XML only
' overrides the elements it contains. Property setters replace out-of-range numbers with their
' defaults instead of throwing. Initialize loads the file at a path, writing the passed instance
' out first if loading fails, and then remembers that path for later LoadXml and SaveXml calls
' made without one.
Namespace Firmware
<System.ComponentModel.TypeConverter(GetType(Custom.PropertyDisplayConverter))> _
<System.ComponentModel.DefaultProperty("PathFirmware")> _
<System.SerializableAttribute()> _
Public Class ConfigM3
    Inherits BaseConfig
    ''' <summary>
    ''' XmlSerializer creates objects through this public parameterless constructor during
    ''' Deserialize, so the values SetDefault assigns here are what any property missing from the
    ''' file ends up with.
    ''' </summary>
    Public Sub New()
        MyBase.New(Nothing)
        SetDefault()
    End Sub
    ''' <summary>
    ''' The shared Default properties expose the private constants, so callers can reset or compare
    ''' values without an instance; XmlSerializer writes only instance members, so none of these
    ''' appear in the file.
    ''' </summary>
    Public Shared ReadOnly Property DefaultBaudRateAppBase As Integer
        Get
            Return _DEF_BR_APP_BASE
        End Get
    End Property
    Public Shared ReadOnly Property DefaultBaudRateAppSwitch As Integer
        Get
            Return _DEF_BR_APP_SWITCH
        End Get
    End Property
    ''' <summary>
    ''' The two application baud rates and this loader base rate are reachable only through these
    ''' shared properties; SetDefault does not assign them to any field.
    ''' </summary>
    Public Shared ReadOnly Property DefaultBaudRateLoaderBase As Integer
        Get
            Return _DEF_BR_LDR_BASE
        End Get
    End Property
    Public Shared ReadOnly Property DefaultBaudRateLoaderSwitch As Integer
        Get
            Return _DEF_BR_LDR_SWITCH
        End Get
    End Property
    Public Shared ReadOnly Property DefaultWaitTimeTestCommandReply As Long
        Get
            Return _DEF_WAIT_TEST
        End Get
    End Property
    Public Shared ReadOnly Property DefaultWaitTimeLoaderBoot As Long
        Get
            Return _DEF_WAIT_LDR_BOOT
        End Get
    End Property
    Public Shared ReadOnly Property DefaultWaitTimeFlashWriterModeBoot As Long
        Get
            Return _DEF_WAIT_FLS_BOOT
        End Get
    End Property
    Public Shared ReadOnly Property DefaultWaitTimeBaudRateSwitch As Long
        Get
            Return _DEF_WAIT_BR_SWITCH
        End Get
    End Property
    Public Shared ReadOnly Property DefaultMaximumLoaderTryCount As Integer
        Get
            Return _DEF_MAX_TRY_LDR
        End Get
    End Property
    Public Shared ReadOnly Property DefaultWaitTimePingCommandReply As Long
        Get
            Return _DEF_WAIT_PING
        End Get
    End Property
    Public Shared ReadOnly Property DefaultWaitTimeDownloadCommandReply As Long
        Get
            Return _DEF_WAIT_DOWN
        End Get
    End Property
    Public Shared ReadOnly Property DefaultWaitTimeSendDataCommandReply As Long
        Get
            Return _DEF_WAIT_DATA
        End Get
    End Property
    Public Shared ReadOnly Property DefaultWaitTimeResetCommandReply As Long
        Get
            Return _DEF_WAIT_RESET
        End Get
    End Property
    Public Shared ReadOnly Property DefaultSkipSectorFGHI As Boolean
        Get
            Return _DEF_SKIP_SEC_FGHI
        End Get
    End Property
#Region "Properties"
    ''' <summary>
    ''' XmlSerializer skips writing a property whose value equals its DefaultValue attribute, so
    ''' each attribute must match what SetDefault assigns; an empty PathFirmware is left out of the
    ''' file and reads back as empty only because SetDefault also sets it to an empty string.
    ''' </summary>
    <System.ComponentModel.Category("01. Firmware File Path")> _
    <Custom.PropertyDisplayName("Firmware File Path")> _
    <System.ComponentModel.Editor(GetType(System.Windows.Forms.Design.FileNameEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.DefaultValue("")> _
    Public Property PathFirmware As String
        Get
            Return _PathFw
        End Get
        Set(Value As String)
            _PathFw = Value
        End Set
    End Property
    <System.ComponentModel.Category("02. Application Protocol Process")> _
    <Custom.PropertyDisplayName("a) Test Command Reply Wait Time")> _
    <System.ComponentModel.Description("Unit: Milliseconds")> _
    <System.ComponentModel.DefaultValue(500L)> _
    Public Property WaitTimeTestCommandReply As Long
        Get
            Return _WaitTest
        End Get
        Set(Value As Long)
            ' A negative value is replaced, not rejected: assigning -1 stores 500, while 0 is kept
            ' as a zero wait.
            If Value < 0 Then
                Value = _DEF_WAIT_TEST
            End If
            _WaitTest = Value
        End Set
    End Property
    <System.ComponentModel.Category("02. Application Protocol Process")> _
    <Custom.PropertyDisplayName("b) Loader Boot Wait Time")> _
    <System.ComponentModel.Description("Unit: Milliseconds")> _
    <System.ComponentModel.DefaultValue(2000L)> _
    Public Property WaitTimeLoaderBoot As Long
        Get
            Return _WaitLdrBoot
        End Get
        Set(Value As Long)
            ' Same rule as the other wait times: a negative value falls back to 2000 ms.
            If Value < 0 Then
                Value = _DEF_WAIT_LDR_BOOT
            End If
            _WaitLdrBoot = Value
        End Set
    End Property
    <System.ComponentModel.Category("02. Application Protocol Process")> _
    <Custom.PropertyDisplayName("c) Flash Writer Mode Boot Wait Time")> _
    <System.ComponentModel.Description("Unit: Milliseconds")> _
    <System.ComponentModel.DefaultValue(2000L)> _
    Public Property WaitTimeFlashModeBoot As Long
        Get
            Return _WaitFlsBoot
        End Get
        Set(Value As Long)
            If Value < 0 Then
                Value = _DEF_WAIT_FLS_BOOT
            End If
            _WaitFlsBoot = Value
        End Set
    End Property
    <System.ComponentModel.Category("03. Loader Protocol Process")> _
    <Custom.PropertyDisplayName("d) Baud Rate Switch Wait Time")> _
    <System.ComponentModel.Description("Unit: Milliseconds")> _
    <System.ComponentModel.DefaultValue(250L)> _
    Public Property WaitTimeBaudRateSwitch As Long
        Get
            Return _WaitBrSwitch
        End Get
        Set(Value As Long)
            ' A negative value falls back to 250 ms.
            If Value < 0 Then
                Value = _DEF_WAIT_BR_SWITCH
            End If
            _WaitBrSwitch = Value
        End Set
    End Property
    ''' <summary>
    ''' The TypeConverter controls how the rate is shown and entered in the property grid; its
    ''' DefaultValue of 115200 matches the constant that SetDefault assigns.
    ''' </summary>
    <System.ComponentModel.Category("03. Loader Protocol Process")> _
    <Custom.PropertyDisplayName("a) Loader Baud Rate")> _
    <System.ComponentModel.Description("Unit: bps")> _
    <System.ComponentModel.DefaultValue(115200)> _
    <System.ComponentModel.TypeConverter(GetType(BaudRateConverter))> _
    Public Property LoaderBaudRate As Integer
        Get
            Return _BrLdr
        End Get
        Set(Value As Integer)
            ' No range check here, so any integer from the grid or the XML file is stored as is.
            _BrLdr = Value
        End Set
    End Property
    <System.ComponentModel.Category("03. Loader Protocol Process")> _
    <Custom.PropertyDisplayName("b) Maximum Loader Try Count")> _
    <System.ComponentModel.Description("Unit: Times")> _
    <System.ComponentModel.DefaultValue(3)> _
    Public Property MaximumLoaderTryCount As Integer
        Get
            Return _MaxTryLdr
        End Get
        Set(Value As Integer)
            ' Anything below 1, including 0 or negatives, becomes 3, so this property never holds
            ' fewer than one attempt.
            If Value < 1 Then
                Value = _DEF_MAX_TRY_LDR
            End If
            _MaxTryLdr = Value
        End Set
    End Property
    <System.ComponentModel.Category("03. Loader Protocol Process")> _
    <Custom.PropertyDisplayName("c) Ping Command Reply Wait Time")> _
    <System.ComponentModel.Description("Unit: Milliseconds")> _
    <System.ComponentModel.DefaultValue(1000L)> _
    Public Property WaitTimePingCommandReply As Long
        Get
            Return _WaitPing
        End Get
        Set(Value As Long)
            If Value < 0 Then
                Value = _DEF_WAIT_PING
            End If
            _WaitPing = Value
        End Set
    End Property
    <System.ComponentModel.Category("03. Loader Protocol Process")> _
    <Custom.PropertyDisplayName("d) Download Command Reply Wait Time")> _
    <System.ComponentModel.Description("Unit: Milliseconds")> _
    <System.ComponentModel.DefaultValue(1000L)> _
    Public Property WaitTimeDownloadCommandReply As Long
        Get
            Return _WaitDown
        End Get
        Set(Value As Long)
            If Value < 0 Then
                Value = _DEF_WAIT_DOWN
            End If
            _WaitDown = Value
        End Set
    End Property
    <System.ComponentModel.Category("03. Loader Protocol Process")> _
    <Custom.PropertyDisplayName("e) Send Data Command Reply Wait Time")> _
    <System.ComponentModel.Description("Unit: Milliseconds")> _
    <System.ComponentModel.DefaultValue(1000L)> _
    Public Property WaitTimeSendDataCommandReply As Long
        Get
            Return _WaitData
        End Get
        Set(Value As Long)
            If Value < 0 Then
                Value = _DEF_WAIT_DATA
            End If
            _WaitData = Value
        End Set
    End Property
    <System.ComponentModel.Category("03. Loader Protocol Process")> _
    <Custom.PropertyDisplayName("f) Reset Command Reply Wait Time")> _
    <System.ComponentModel.Description("Unit: Milliseconds")> _
    <System.ComponentModel.DefaultValue(2000L)> _
    Public Property WaitTimeResetCommandReply As Long
        Get
            Return _WaitReset
        End Get
        Set(Value As Long)
            If Value < 0 Then
                Value = _DEF_WAIT_RESET
            End If
            _WaitReset = Value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue uses the constant itself, so this attribute cannot drift from the value
    ''' SetDefault assigns.
    ''' </summary>
    <System.ComponentModel.Category("03. Loader Protocol Process")> _
    <Custom.PropertyDisplayName("h) Sector FGHI Skip")> _
    <System.ComponentModel.DefaultValue(_DEF_SKIP_SEC_FGHI)> _
    Public Property SectorFGHISkip As Boolean
        Get
            Return _IsSkipSectorFGHI
        End Get
        Set(Value As Boolean)
            _IsSkipSectorFGHI = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Instance is ByRef because LoadXml replaces the caller's variable with the deserialized
    ''' object; a null or empty Path falls back to the path stored by an earlier call.
    ''' </summary>
    Public Sub Initialize(ByRef Instance As ConfigM3, Optional ByVal Path As String = Nothing)
        If String.IsNullOrEmpty(Path) Then
            Path = _PathMy
        End If
        Try
            LoadXml(Instance, Path)
        Catch e As Exception
            SaveXml(Instance, Path)
            LoadXml(Instance, Path)
        End Try
        ' The path is stored only after a load succeeds; if the save or the second load throws,
        ' the exception propagates and the previous path stays.
        _PathMy = Path
    End Sub
    ''' <summary>
    ''' The base defaults are applied first, then each backing field is set from its constant
    ''' directly, bypassing the setter checks.
    ''' </summary>
    Public Overrides Sub SetDefault()
        MyBase.SetDefault()
        _PathFw = ""
        _WaitTest = _DEF_WAIT_TEST
        _WaitLdrBoot = _DEF_WAIT_LDR_BOOT
        _WaitFlsBoot = _DEF_WAIT_FLS_BOOT
        _WaitBrSwitch = _DEF_WAIT_BR_SWITCH
        ' The loader rate starts at the switch rate of 115200, not the base rate of 38400.
        _BrLdr = _DEF_BR_LDR_SWITCH
        _MaxTryLdr = _DEF_MAX_TRY_LDR
        _WaitPing = _DEF_WAIT_PING
        _WaitDown = _DEF_WAIT_DOWN
        _WaitData = _DEF_WAIT_DATA
        _WaitReset = _DEF_WAIT_RESET
        _IsSkipSectorFGHI = _DEF_SKIP_SEC_FGHI
    End Sub
    ''' <summary>
    ''' A new object replaces the caller's variable; the object this method is called on is not
    ''' changed unless the caller passes that same object's variable.
    ''' </summary>
    Public Sub LoadXml(ByRef Instance As ConfigM3, Optional ByVal Path As String = Nothing)
        If String.IsNullOrEmpty(Path) Then
            Path = _PathMy
        End If
        Storage.Folder.Create(Path, Nothing)
        ' The UTF8Encoding without byte order mark matches what SaveXml writes; StreamReader still
        ' honours a byte order mark if the file has one.
        Using fs As New System.IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
            Dim xml As New System.Xml.Serialization.XmlSerializer(GetType(ConfigM3))
            ' Deserialize throws on XML that does not match the ConfigM3 layout; Initialize relies
            ' on that exception to trigger its save and reload.
            Instance = CType(xml.Deserialize(fs), ConfigM3)
        End Using
    End Sub
    Public Sub SaveXml(ByVal Instance As ConfigM3, Optional ByVal Path As String = Nothing)
        If String.IsNullOrEmpty(Path) Then
            Path = _PathMy
        End If
        Storage.Folder.Create(Path, Nothing)
        ' The False argument truncates an existing file instead of appending, so each save leaves
        ' exactly one XML document in the file.
        Using fs As New System.IO.StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
            Dim xml As New System.Xml.Serialization.XmlSerializer(GetType(ConfigM3))
            xml.Serialize(fs, Instance)
        End Using
    End Sub
#Region "Variable"
    ''' <summary>
    ''' The defaults used by SetDefault, the setter fallbacks and the shared Default properties;
    ''' changing one also means updating the matching DefaultValue attribute, which holds its own
    ''' copy of the number.
    ''' </summary>
    Private Const _DEF_BR_APP_BASE As Integer = 9600
    Private Const _DEF_BR_APP_SWITCH As Integer = 56000
    Private Const _DEF_BR_LDR_BASE As Integer = 38400
    Private Const _DEF_BR_LDR_SWITCH As Integer = 115200
    Private Const _DEF_WAIT_TEST As Long = 500
    Private Const _DEF_WAIT_LDR_BOOT As Long = 2000
    Private Const _DEF_WAIT_FLS_BOOT As Long = 2000
    Private Const _DEF_WAIT_BR_SWITCH As Long = 250
    Private Const _DEF_MAX_TRY_LDR As Integer = 3
    Private Const _DEF_WAIT_PING As Long = 1000
    Private Const _DEF_WAIT_DOWN As Long = 1000
    Private Const _DEF_WAIT_DATA As Long = 1000
    Private Const _DEF_WAIT_RESET As Long = 2000
    Private Const _DEF_SKIP_SEC_FGHI As Boolean = True
    ''' <summary>
    ''' Backing fields for the serialized properties; they are filled by SetDefault and then by the
    ''' property setters during deserialization.
    ''' </summary>
    Private _PathFw As String
    Private _WaitTest As Long
    Private _WaitLdrBoot As Long
    Private _WaitFlsBoot As Long
    Private _WaitBrSwitch As Long
    Private _BrLdr As Integer
    Private _MaxTryLdr As Integer
    Private _WaitPing As Long
    Private _WaitDown As Long
    Private _WaitData As Long
    Private _WaitReset As Long
    Private _WaitCmd As Long
    Private _IsSkipSectorFGHI As Boolean
#End Region
End Class
End Namespace

' Holds the settings for sending firmware to an H8/3069F target: the firmware file path, reply and
' boot wait times in milliseconds, the loader baud rate and a block delay. The properties carry
' grid attributes for category, display name and unit, and are saved to and loaded from an XML
' file. Construction applies the defaults, and negative wait times are turned back into their
' defaults. Initialize loads the XML into the caller's variable, creates the file from the given
' instance when loading fails, and then remembers the path for later LoadXml and SaveXml calls.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports System.Text
Imports System.Windows.Forms.Design
Imports System.Xml.Serialization
Imports Selronex.Stp.Custom
Imports Selronex.Stp.Storage

Namespace Firmware
  ''' <summary>Configuration For H8/3069f</summary>
  <Serializable()> _
  <TypeConverter(GetType(PropertyDisplayConverter))> _
  <DefaultProperty("PathFirmware")> _
  Public Class ConfigH8
    Inherits BaseConfig

#Region " Internal Declarations "

    ''' <summary>
    ''' Baud rates are in bps and waits in milliseconds. SetDefault uses these values, and so do the
    ''' wait setters when they replace a negative input; the two application rates are only exposed
    ''' through the shared properties below.
    ''' </summary>
    Private Const _DEF_BR_APP_BASE As Integer = 9600
    Private Const _DEF_BR_APP_SWITCH As Integer = 56000
    Private Const _DEF_BR_LDR As Integer = 38400
    Private Const _DEF_WAIT_TEST As Long = 500
    Private Const _DEF_WAIT_LDR_BOOT As Long = 5000
    Private Const _DEF_WAIT_FLS_ERASE As Long = 5000
    Private Const _DEF_WAIT_LDR_DATA As Long = 1000
    Private Const _DEF_DELAY_BLK As Long = 0

    ' for Property
    Private _PathFw As String
    ''' <summary>
    ''' Backing fields for the public properties, filled by SetDefault and overwritten by
    ''' XmlSerializer when a file is read.
    ''' </summary>
    Private _WaitTestApp As Long
    Private _WaitTestLdr As Long
    Private _WaitLdrBoot As Long
    Private _WaitFlsErase As Long
    Private _BrLdr As Integer
    Private _WaitLdrData As Long
    Private _DelayBlk As Long

#End Region

#Region " Initialize "

    ''' <summary>
    ''' ctor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      MyBase.New(Nothing)

      ' XmlSerializer builds objects through this public parameterless constructor, so any element
      ' missing from the XML keeps the default set here.
      SetDefault()
    End Sub

#End Region

#Region " Public Defined Constant "

    ''' <summary>
    ''' Default Application Base Baud Rate
    ''' </summary>
    ''' <value></value>
    Public Shared ReadOnly Property DefaultBaudRateAppBase() As Integer
      Get
        ' Shared so callers can read a default, for example to show or restore it, without
        ' creating an instance.
        Return _DEF_BR_APP_BASE
      End Get
    End Property

    ''' <summary>
    ''' Default Application Switch Baud Rate
    ''' </summary>
    ''' <value></value>
    Public Shared ReadOnly Property DefaultBaudRateAppSwitch() As Integer
      Get
        Return _DEF_BR_APP_SWITCH
      End Get
    End Property

    ''' <summary>
    ''' Default Loader Baud Rate
    ''' </summary>
    ''' <value></value>
    Public Shared ReadOnly Property DefaultBaudRateLoader() As Integer
      Get
        Return _DEF_BR_LDR
      End Get
    End Property

    ''' <summary>
    ''' Default Test Command Reply Wait Time 
    ''' </summary>
    ''' <value></value>
    Public Shared ReadOnly Property DefaultWaitTimeTestCommandReply() As Long
      Get
        Return _DEF_WAIT_TEST
      End Get
    End Property

    ''' <summary>
    ''' Default Loader Boot Wait Time 
    ''' </summary>
    ''' <value></value>
    Public Shared ReadOnly Property DefaultWaitTimeLoaderBoot() As Long
      Get
        Return _DEF_WAIT_LDR_BOOT
      End Get
    End Property

    ''' <summary>
    ''' Default Flash Erase Wait Time 
    ''' </summary>
    ''' <value></value>
    Public Shared ReadOnly Property DefaultWaitTimeFlashErase() As Long
      Get
        Return _DEF_WAIT_FLS_ERASE
      End Get
    End Property

    ''' <summary>
    ''' Default Loader Data Write Reply Wait Time 
    ''' </summary>
    ''' <value></value>
    Public Shared ReadOnly Property DefaultWaitTimeLoaderDataWriteReply() As Long
      Get
        Return _DEF_WAIT_LDR_DATA
      End Get
    End Property

    ''' <summary>
    ''' Default Block Delay
    ''' </summary>
    ''' <value></value>
    Public Shared ReadOnly Property DefaultBlockDelay() As Long
      Get
        Return _DEF_DELAY_BLK
      End Get
    End Property

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Firmware Path
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    <Category("01. Firmware File Path")> _
    <PropertyDisplayName("Firmware File Path")> _
    <DefaultValue("")> _
    <Editor(GetType(FileNameEditor), GetType(UITypeEditor))> _
    Public Property PathFirmware() As String
      Get
        Return _PathFw
      End Get
      Set(ByVal Value As String)
        ' Stored as given with no check; an empty or null path is not rejected here.
        _PathFw = Value
      End Set
    End Property

    ''' <summary>
    ''' a) Application Test Command Reply Wait Time (msec)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    <Category("02. Application Protocol Process")> _
    <PropertyDisplayName("a) Application Test Command Reply Wait Time")> _
    <Description("Unit: Milliseconds")> _
    <DefaultValue(_DEF_WAIT_TEST)> _
    Public Property WaitTimeTestCommandReplyApplication() As Long
      Get
        Return _WaitTestApp
      End Get
      Set(ByVal Value As Long)
        ' A negative value is replaced by the default rather than rejected, so setting -1 stores
        ' 500. Zero is kept, and the other wait setters follow the same rule.
        If Value < 0 Then
          Value = _DEF_WAIT_TEST
        End If
        _WaitTestApp = Value
      End Set
    End Property

    ''' <summary>
    ''' b) Loader Test Command Reply Wait Time (msec)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    <Category("02. Application Protocol Process")> _
    <PropertyDisplayName("b) Loader Test Command Reply Wait Time")> _
    <Description("Unit: Milliseconds")> _
    <DefaultValue(_DEF_WAIT_TEST)> _
    Public Property WaitTimeTestCommandReplyLoader() As Long
      Get
        Return _WaitTestLdr
      End Get
      Set(ByVal Value As Long)
        If Value < 0 Then
          Value = _DEF_WAIT_TEST
        End If
        _WaitTestLdr = Value
      End Set
    End Property

    ''' <summary>
    ''' c) Loader Boot Wait Time (msec)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    <Category("02. Application Protocol Process")> _
    <PropertyDisplayName("c) Loader Boot Wait Time")> _
    <Description("Unit: Milliseconds")> _
    <DefaultValue(_DEF_WAIT_LDR_BOOT)> _
    Public Property WaitTimeLoaderBoot() As Long
      Get
        Return _WaitLdrBoot
      End Get
      Set(ByVal Value As Long)
        ' For example, setting -10 stores 5000.
        If Value < 0 Then
          Value = _DEF_WAIT_LDR_BOOT
        End If
        _WaitLdrBoot = Value
      End Set
    End Property

    ''' <summary>
    ''' d) Flash Memory Erase Wait Time (msec)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    <Category("02. Application Protocol Process")> _
    <PropertyDisplayName("d) Flash Memory Erase Wait Time")> _
    <Description("Unit: Milliseconds")> _
    <DefaultValue(_DEF_WAIT_FLS_ERASE)> _
    Public Property WaitTimeFlashErase() As Long
      Get
        Return _WaitFlsErase
      End Get
      Set(ByVal Value As Long)
        If Value < 0 Then
          Value = _DEF_WAIT_FLS_ERASE
        End If
        _WaitFlsErase = Value
      End Set
    End Property

    ''' <summary>
    ''' a) Loader Baud Rate
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    <Category("03. Loader Protocol Process")> _
    <PropertyDisplayName("a) Loader Baud Rate")> _
    <Description("Unit: bps")> _
    <DefaultValue(_DEF_BR_LDR)> _
    <TypeConverter(GetType(BaudRateConverterH8))> _
    Public Property LoaderBaudRate() As Integer
      Get
        Return _BrLdr
      End Get
      Set(ByVal Value As Integer)
        ' No range check is done, unlike the wait times, so any integer is stored. The choices
        ' offered in the grid come from BaudRateConverterH8.
        _BrLdr = Value
      End Set
    End Property

    ''' <summary>
    ''' b) Loader Data Reply Wait Time (msec)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    <Category("03. Loader Protocol Process")> _
    <PropertyDisplayName("b) Loader Data Reply Wait Time")> _
    <Description("Unit: Milliseconds")> _
    <DefaultValue(_DEF_WAIT_LDR_DATA)> _
    Public Property WaitTimeLoaderDataReply() As Long
      Get
        Return _WaitLdrData
      End Get
      Set(ByVal Value As Long)
        If Value < 0 Then
          Value = _DEF_WAIT_LDR_DATA
        End If
        _WaitLdrData = Value
      End Set
    End Property

    ''' <summary>
    ''' c) Block Delay
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    <Category("03. Loader Protocol Process")> _
    <PropertyDisplayName("c) Block Delay")> _
    <Description("Unit: Milliseconds")> _
    <DefaultValue(_DEF_DELAY_BLK)> _
    Public Property BlockDelay() As Long
      Get
        Return _DelayBlk
      End Get
      Set(ByVal Value As Long)
        ' Unlike the wait setters, this setter accepts negative values unchanged.
        _DelayBlk = Value
      End Set
    End Property

#End Region

#Region " Initialize And Clean Up "

    ''' <summary>
    ''' Initialize(ByRef, String)
    ''' </summary>
    ''' <param name="Instance"></param>
    ''' <param name="Path"></param>
    ''' <remarks></remarks>
    Public Sub Initialize(ByRef Instance As ConfigH8, Optional ByVal Path As String = Nothing)
      ' A null or empty path falls back to the path remembered by an earlier call.
      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      ' --------------------------------
      ' Clean Up
      ' --------------------------------

      Try
        ' On success the caller's variable is replaced by the object read from the file, because
        ' Instance is passed ByRef.
        LoadXml(Instance, Path)
      Catch ex As Exception

        ' Any load failure, such as a missing file or malformed XML, writes the current Instance
        ' to Path and reads it back. If either step fails, that exception leaves this method and
        ' the path is not remembered.
        SaveXml(Instance, Path)
        LoadXml(Instance, Path)

      End Try

      ' The path is stored only after a successful load, so later LoadXml or SaveXml calls with no
      ' path use it.
      _PathMy = Path
    End Sub

    ''' <summary>
    ''' SetDefault()
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub SetDefault()
      ' Base defaults are applied first and then this class's own fields, so these values are set
      ' last.
      MyBase.SetDefault()

      _PathFw = ""
      _WaitTestApp = _DEF_WAIT_TEST
      _WaitTestLdr = _DEF_WAIT_TEST
      _WaitLdrBoot = _DEF_WAIT_LDR_BOOT
      _WaitFlsErase = _DEF_WAIT_FLS_ERASE
      _BrLdr = _DEF_BR_LDR
      _WaitLdrData = _DEF_WAIT_LDR_DATA
      _DelayBlk = _DEF_DELAY_BLK
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' LoadXml(ByRef, String)
    ''' </summary>
    ''' <param name="Instance"></param>
    ''' <param name="Path"></param>
    ''' <remarks></remarks>
    Public Sub LoadXml(ByRef Instance As ConfigH8, Optional ByVal Path As String = Nothing)
      ' Same fallback as Initialize: a missing path uses the remembered path, which may itself be
      ' unset.
      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      '--------------------------
      ' Initialize Folder
      '--------------------------

      Dim Dir As String = Path
      Dim Err As String = Nothing

      ' Folder.Create receives the full file path, and its error text in Err is not inspected
      ' here. A path that cannot be opened fails at the StreamReader below.
      Folder.Create(Dir, Err)

      '------------------------------
      ' Initialize File
      '------------------------------

      Using Sr As New StreamReader(Path, New UTF8Encoding(False))

        ' The serializer reads the public read/write members. The shared read-only default
        ' properties are not part of the XML.
        Dim Serializer As New XmlSerializer(GetType(ConfigH8))

        ' A new object replaces the caller's reference, and Me is left unchanged unless the caller
        ' passed the variable that holds Me.
        Instance = DirectCast(Serializer.Deserialize(Sr), ConfigH8)
      End Using

    End Sub

    ''' <summary>
    ''' SaveXml(ConfigH8, String)
    ''' </summary>
    ''' <param name="Instance"></param>
    ''' <param name="Path"></param>
    ''' <remarks></remarks>
    Public Sub SaveXml(ByVal Instance As ConfigH8, Optional ByVal Path As String = Nothing)
      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      '--------------------------
      ' Initialize Folder
      '--------------------------

      Dim Dir As String = Path
      Dim Err As String = Nothing

      ' Folder.Create is called here the same way as in LoadXml.
      Folder.Create(Dir, Err)

      '------------------------------
      ' Initialize File
      '------------------------------

      Using Sw As New StreamWriter(Path, False, New UTF8Encoding(False))

        Dim Serializer As New XmlSerializer(GetType(ConfigH8))

        ' The file is written as UTF-8 without a byte order mark, and any existing content is
        ' overwritten because append is False.
        Serializer.Serialize(Sw, Instance)
      End Using
    End Sub

#End Region


  End Class

End Namespace

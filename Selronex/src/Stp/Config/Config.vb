' Resolves where each setting file lives, and loads and saves two kinds of settings as XML: serial
' and socket link parameters, and firmware image locations. Path joins one shared folder with a
' fixed file name for each setting group. Link and Firmware each keep their own file path, fill
' themselves with defaults in their constructors, and read or write themselves with XmlSerializer.
' The expected order is to construct an object and then call Initialize, which loads the file; if
' loading throws, it writes the current values out and loads again. Collection creates the link
' object and the other setting objects together, and AdjustUserModeConfig saves a trimmed link
' configuration when the program is not in service mode.
Imports System.Xml.Serialization

Namespace Stp.Config

#Region " Path "

   '''--------------------------------------------------------------------------------------------
   ''' <summary>定義檔案類別。</summary>
   '''--------------------------------------------------------------------------------------------
   Public Class Path

      ''' <summary>
      ''' These are file names only. Every path property joins one of them with _FOLDER, so renaming
      ''' a constant moves where that setting is read and written, and an existing file under the
      ''' old name is no longer found.
      ''' </summary>
      Private Const _FILE_FORMS = "StpForms.config"
      Private Const _FILE_LINK = "StpLink.config"
      Private Const _FILE_MAIN = "StpMain.config"
      Private Const _FILE_INFO = "StpInfo.config"
      Private Const _FILE_AMB_MONI = "StpAmbMonitor.config"
      Private Const _FILE_AMB_CTRL = "StpAmbControl.config"
      Private Const _FILE_AMB_SCP_OSC = "StpAmbScopeOsc.config"
      Private Const _FILE_AMB_SCP_FFT = "StpAmbScopeFft.config"
      Private Const _FILE_AMB_MEM = "StpAmbMemory.config"
      Private Const _FILE_MTR_MONI = "StpMtrMonitor.config"
      Private Const _FILE_MTR_MEM = "StpMtrMemory.config"
      Private Const _FILE_MTR_CHART = "StpMtrChart.config"
      Private Const _FILE_EEP = "StpEeprom.config"
      Private Const _FILE_DIAG = "StpDiagnostic.config"
      Private Const _FILE_SEQ = "StpSequence.config"
      Private Const _FILE_INS = "StpInspection.config"
      Private Const _FILE_FW = "StpFirmware.config"

      ''' <summary>
      ''' These per-target firmware setting files are exposed through Public properties, unlike the
      ''' Friend ones, so code outside this assembly can reach them.
      ''' </summary>
      Private Const _FILE_FW_SPV = "StpFwSpv.config"
      Private Const _FILE_FW_MTR = "StpFwMtr.config"
      Private Const _FILE_FW_AMB = "StpFwAmb.config"
      Private Const _FILE_FW_DPU = "StpFwDpu.config"

      ''' <summary>
      ''' This is the shared folder for every setting file, read once when the Path type is
      ''' initialized. It is a Shared field rather than a constant, so each path property recomputes
      ''' its result from it on every call.
      ''' </summary>
      Private Shared _FOLDER As String = Storage.FolderPath.LocalUserAppDataCompanyStpProduct

      '-----------------------------------------------------------------------------------------
      '     內部公用屬性
      '-----------------------------------------------------------------------------------------
#Region " Friend "

      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得資料夾路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathFolder As String
         Get
            ' Returns the folder alone, with no file name, for callers that need the directory
            ' itself.
            Return _FOLDER
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得表單設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathForms As String
         Get
            ' IO.Path.Combine inserts a directory separator only when _FOLDER does not already end
            ' with one, so the folder value may be given either way.
            Return IO.Path.Combine(_FOLDER, _FILE_FORMS)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得連線設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathLink As String
         Get
            ' Link's constructor copies this value into its own path field, so a Link instance
            ' reads and writes this file unless Initialize is given another path.
            Return IO.Path.Combine(_FOLDER, _FILE_LINK)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得主介面設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathMain As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_MAIN)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得資訊設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathInfo As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_INFO)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得環控監測設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathAmbMonitor As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_AMB_MONI)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得環控介面設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathAmbControl As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_AMB_CTRL)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得儀器化設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathAmbScopeOsc As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_AMB_SCP_OSC)
         End Get
      End Property

      Friend Shared ReadOnly Property PathAmbScopeFft As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_AMB_SCP_FFT)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得儲存區間設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathAmbMemory As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_AMB_MEM)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得馬達驅動器監測設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathMtrDrvMonitor As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_MTR_MONI)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得儲存區間設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathMtrDrvMemory As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_MTR_MEM)
         End Get
      End Property

      Friend Shared ReadOnly Property PathMtrDrvChart As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_MTR_CHART)
         End Get
      End Property

      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得工程模式資料設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathEeprom As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_EEP)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得診斷模式設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathDiagnostic As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_DIAG)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得程序控制設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathSequence As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_SEQ)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得維修模式設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathInspection As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_INS)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得下載韌體設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Friend Shared ReadOnly Property PathFirmware As String
         Get
            ' Firmware.SetDefault stores this path, so Firmware instances use this file unless
            ' given another path.
            Return IO.Path.Combine(_FOLDER, _FILE_FW)
         End Get
      End Property
#End Region

      '-----------------------------------------------------------------------------------------
      '     公用屬性
      '-----------------------------------------------------------------------------------------
#Region " Public "

      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得下載韌體設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Public Shared ReadOnly Property PathFwSpv As String
         Get
            ' The Firmware class in this code uses PathFirmware, not these four; each of these
            ' names a separate file in the same folder.
            Return IO.Path.Combine(_FOLDER, _FILE_FW_SPV)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得下載韌體設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Public Shared ReadOnly Property PathFwMtr As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_FW_MTR)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得下載韌體設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Public Shared ReadOnly Property PathFwAmb As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_FW_AMB)
         End Get
      End Property


      '''--------------------------------------------------------------------------------------------
      ''' <summary>取得下載韌體設定檔路徑。</summary>
      '''--------------------------------------------------------------------------------------------
      Public Shared ReadOnly Property PathFwDpu As String
         Get
            Return IO.Path.Combine(_FOLDER, _FILE_FW_DPU)
         End Get
      End Property
#End Region

   End Class

#End Region

#Region " Collection "

   '''--------------------------------------------------------------------------------------------
   ''' <summary>定義一組實例化設定類別。</summary>
   '''--------------------------------------------------------------------------------------------
   Public Class Collection

      ''' <summary>
      ''' Each field is built by its own constructor when the Collection is created; the Collection
      ''' itself reads nothing from disk, so loading happens only when a member's Initialize or
      ''' LoadXml is called.
      ''' </summary>
      Friend Forms As New FormConfigCollection
      Friend Link As New Config.Link
      Friend Main As New Config.Main
      Friend Info As New Config.Info
      Friend AmbMonitor As New Config.AmbMonitor
      Friend AmbControl As New Config.AmbControl
      Friend AmbScopeOsc As New Config.AmbScopeOsc
      Friend AmbScopeFft As New Config.AmbScopeFft
      Friend AmbMemory As New Config.AmbMemory
      Friend MtrDrvMonitor As New Config.MtrDrvMonitor
      Friend MtrDrvMemory As New Config.MtrDrvMemory
      Friend MtrDrvChart As New Config.MtrDrvChart
      Friend Eeprom As New Config.Eeprom
      Friend Diagnostic As New Config.Diagnostic
      Friend Sequence As New Config.Sequence
      Friend Inspection As New Config.Inspection

      ''' <summary>
      ''' Friend, so only this assembly can create a Collection. The field initializers above run as
      ''' part of this constructor.
      ''' </summary>
      Friend Sub New()
      End Sub

   End Class

#End Region

#Region " Link "

   '''--------------------------------------------------------------------------------------------
   ''' <summary>Link config。</summary>
   '''--------------------------------------------------------------------------------------------
   <Serializable()> _
   <System.ComponentModel.TypeConverter(GetType(Stp.Custom.PropertyDisplayConverter))> _
   Public Class Link

      ''' <summary>
      ''' SetDefault applies these defaults. Each must match the DefaultValue attribute on its
      ''' property, because XmlSerializer leaves out a property whose value equals its DefaultValue,
      ''' and a later load keeps whatever the constructor set. If a constant and its attribute
      ''' differ, a value equal to the attribute is never written and comes back as the constant.
      ''' </summary>
      Private Const _DEF_PORT_NAME = "COM1"
      Private Const _DEF_BR_BASE = 9600
      Private Const _DEF_BR_SWITCH = 115200
      Private Const _DEF_DATA_BITS = 8
      Private Const _DEF_STOP_BITS = IO.Ports.StopBits.One
      Private Const _DEF_PARITY = IO.Ports.Parity.None
      ''' <summary>
      ''' The default RS485 ID is negative; the property has no range check, so any Integer can be
      ''' stored and saved.
      ''' </summary>
      Private Const _DEF_RS485ID = -1
      Private Const _DEF_IP_ADDR = "***.***.***.***"
      Private Const _DEF_IP_PORT = 0
      Private Const _DEF_SWITCH_BR_USED = False
      Private Const _DEF_OTHER_COM_CONF_USED = False
      Private Const _DEF_SCK_CONF_USED = False
      Private Const _DEF_SCK_LINKED = False

      '-----------------------------------------------------------------------------------------
      '     宣告區域變數
      '-----------------------------------------------------------------------------------------
      Private _PathMy As String

      ''' <summary>
      ''' These are the backing fields for the persisted properties. SetDefault assigns all
      ''' thirteen, and the constructor calls it, so none is left at its type default.
      ''' </summary>
      Private _PortName As String
      Private _BrBase As Integer
      Private _BrSwitch As Integer
      Private _DataBits As Integer
      Private _StopBits As IO.Ports.StopBits
      Private _Parity As IO.Ports.Parity
      Private _Rs485Id As Integer
      Private _IpAddr As String
      Private _IpPort As Integer
      Private _IsSwitchBrUsed As Boolean
      Private _IsComOtherConfUsed As Boolean
      Private _IsSckConfUsed As Boolean
      Private _IsSckLinked As Boolean

      '-----------------------------------------------------------------------------------------
      '     初始化
      '-----------------------------------------------------------------------------------------
#Region " Initialization "


      '''--------------------------------------------------------------------------------------------
      ''' <summary>建構函式。</summary>
      '''--------------------------------------------------------------------------------------------
      Public Sub New()
         ' The path is set here because SetDefault does not touch it. XmlSerializer also runs this
         ' constructor when it deserializes, so a loaded Link starts from PathLink and the
         ' defaults, and only the elements present in the XML overwrite them.
         _PathMy = Config.Path.PathLink                        ' 儲存檔案路徑為主設定路徑
         SetDefault()                                         ' 將變數設為預設值
      End Sub
#End Region


      '-----------------------------------------------------------------------------------------
      '     公用屬性
      '-----------------------------------------------------------------------------------------
#Region " Property : For Public "


      ''' <summary>
      ''' The Shared Default properties expose the constants to outside code; being Shared, they are
      ''' not part of the XML output.
      ''' </summary>
      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultPortName As String
         Get
            Return _DEF_PORT_NAME
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultBaudRateBase As Integer
         Get
            Return _DEF_BR_BASE
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultBaudRateSwitch As Integer
         Get
            Return _DEF_BR_SWITCH
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultDataBits As Integer
         Get
            Return _DEF_DATA_BITS
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultStopBits As IO.Ports.StopBits
         Get
            Return _DEF_STOP_BITS
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultParity As IO.Ports.Parity
         Get
            Return _DEF_PARITY
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultRs485Id As Integer
         Get
            Return _DEF_RS485ID
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultIpAddress As String
         Get
            Return _DEF_IP_ADDR
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultIpPort As Integer
         Get
            Return _DEF_IP_PORT
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultSwitchBaudRateUsed As Boolean
         Get
            Return _DEF_SWITCH_BR_USED
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultOtherComConfigUsed As Boolean
         Get
            Return _DEF_OTHER_COM_CONF_USED
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultSocketConfigUsed As Boolean
         Get
            Return _DEF_SCK_CONF_USED
         End Get
      End Property


      <Xml.Serialization.XmlIgnore()> _
      Public Shared ReadOnly Property DefaultSocketLinked As Boolean
         Get
            Return _DEF_SCK_LINKED
         End Get
      End Property
#End Region

      '-----------------------------------------------------------------------------------------
      '     公用屬性：提供 Property Grid 顯示
      '-----------------------------------------------------------------------------------------
#Region " Property: For User "
      ''' <summary>
      ''' Hidden from the property grid and left out of the XML, so the file path is never stored in
      ''' the file. After a load it is whatever the constructor gave the new instance.
      ''' </summary>
      <System.ComponentModel.Browsable(False)> _
      <Xml.Serialization.XmlIgnore()> _
      Public Property Path As String
         Get
            Return _PathMy
         End Get
         Set(value As String)
            _PathMy = value
         End Set
      End Property


      ''' <summary>
      ''' DefaultValue affects only serialization and the property grid's reset; it does not set the
      ''' field, which SetDefault does.
      ''' </summary>
      <System.ComponentModel.DefaultValue("COM1")> _
      Public Property PortName As String
         Get
            Return _PortName
         End Get
         Set(value As String)
            _PortName = value
         End Set
      End Property


      ''' <summary>
      ''' Read-only, so XmlSerializer does not write it. It chooses a stored rate by
      ''' IsSwitchBaudRateUsed: with the defaults it returns 9600, and after IsSwitchBaudRateUsed =
      ''' True it returns 115200. The unused rate keeps its value.
      ''' </summary>
      Public ReadOnly Property BaudRate As Integer
         Get
            If Not _IsSwitchBrUsed Then
               Return _BrBase
            End If
            Return _BrSwitch
         End Get
      End Property


      ''' <summary>
      ''' The setters do no validation; AdjustUserModeConfig is the only place in this class that
      ''' limits these rates.
      ''' </summary>
      <System.ComponentModel.DefaultValue(9600)> _
      Public Property BaudRateBase As Integer
         Get
            Return _BrBase
         End Get
         Set(value As Integer)
            _BrBase = value
         End Set
      End Property


      <System.ComponentModel.DefaultValue(115200)> _
      Public Property BaudRateSwitch As Integer
         Get
            Return _BrSwitch
         End Get
         Set(value As Integer)
            _BrSwitch = value
         End Set
      End Property


      <System.ComponentModel.DefaultValue(8)> _
      Public Property DataBits As Integer
         Get
            Return _DataBits
         End Get
         Set(value As Integer)
            _DataBits = value
         End Set
      End Property


      ''' <summary>
      ''' The attribute value 1 is the underlying value of StopBits.One, matching _DEF_STOP_BITS.
      ''' </summary>
      <System.ComponentModel.DefaultValue(1)> _
      Public Property StopBits As IO.Ports.StopBits
         Get
            Return _StopBits
         End Get
         Set(value As IO.Ports.StopBits)
            _StopBits = value
         End Set
      End Property


      ''' <summary>
      ''' The value 0 is the underlying value of Parity.None, matching _DEF_PARITY.
      ''' </summary>
      <System.ComponentModel.DefaultValue(0)> _
      Public Property Parity As IO.Ports.Parity
         Get
            Return _Parity
         End Get
         Set(value As IO.Ports.Parity)
            _Parity = value
         End Set
      End Property


      <System.ComponentModel.DefaultValue(-1)> _
      Public Property Rs485Id As Integer
         Get
            Return _Rs485Id
         End Get
         Set(value As Integer)
            _Rs485Id = value
         End Set
      End Property


      ''' <summary>
      ''' The attribute text must stay identical to _DEF_IP_ADDR for the default to be omitted from
      ''' the XML.
      ''' </summary>
      <System.ComponentModel.DefaultValue("***.***.***.***")> _
      Public Property IpAddress As String
         Get
            Return _IpAddr
         End Get
         Set(value As String)
            _IpAddr = value
         End Set
      End Property


      <System.ComponentModel.DefaultValue(0)> _
      Public Property IpPort As Integer
         Get
            Return _IpPort
         End Get
         Set(value As Integer)
            _IpPort = value
         End Set
      End Property


      ''' <summary>
      ''' This flag only selects which stored rate BaudRate reports; it changes neither stored
      ''' value.
      ''' </summary>
      <System.ComponentModel.DefaultValue(False)> _
      Public Property IsSwitchBaudRateUsed As Boolean
         Get
            Return _IsSwitchBrUsed
         End Get
         Set(value As Boolean)
            _IsSwitchBrUsed = value
         End Set
      End Property


      <System.ComponentModel.DefaultValue(False)> _
      Public Property IsOtherComConfigUsed As Boolean
         Get
            Return _IsComOtherConfUsed
         End Get
         Set(value As Boolean)
            _IsComOtherConfUsed = value
         End Set
      End Property


      <System.ComponentModel.DefaultValue(False)> _
      Public Property IsSocketConfigUsed As Boolean
         Get
            Return _IsSckConfUsed
         End Get
         Set(value As Boolean)
            _IsSckConfUsed = value
         End Set
      End Property


      ''' <summary>
      ''' This flag, IsOtherComConfigUsed and IsSocketConfigUsed are set back to False whenever
      ''' AdjustUserModeConfig runs outside service mode.
      ''' </summary>
      <System.ComponentModel.DefaultValue(False)> _
      Public Property IsSocketLinked As Boolean
         Get
            Return _IsSckLinked
         End Get
         Set(value As Boolean)
            _IsSckLinked = value
         End Set
      End Property
#End Region

      '-----------------------------------------------------------------------------------------
      '     公用方法
      '-----------------------------------------------------------------------------------------
#Region " Method: For Public "


      '''--------------------------------------------------------------------------------------------
      ''' <summary>載入設定參數。</summary>
      ''' <param name="Instance">設定實體。</param>
      ''' <param name="Path">設定檔案路徑。</param>
      ''' <remarks>當設定檔案不存在或內容異常時，參數變數會賦予預設值。參數未給定時，路徑預設為
      ''' <see cref="Config.Path.PathLink"></see>。</remarks>
      '''--------------------------------------------------------------------------------------------
      Public Sub Initialize(ByRef Instance As Link, Optional Path As String = Nothing)
         ' A missing or empty argument falls back to this object's current path, which is PathLink
         ' unless an earlier Initialize changed it.
         If String.IsNullOrEmpty(Path) Then Path = _PathMy


         ' A missing, unreadable or malformed file makes LoadXml throw. The handler then writes
         ' Instance as it stands, normally the constructor's defaults, and loads that file back,
         ' so Instance ends up as a newly deserialized object either way. The second LoadXml is
         ' not guarded, so a failure there, or in SaveXml, reaches the caller.
         Try
            LoadXml(Instance, Path)
         Catch ex As Exception
            SaveXml(Instance, Path)
            LoadXml(Instance, Path)
         End Try
         ' The path is stored only after a successful load, so a throwing call leaves the previous
         ' path. It is stored on this object, while Instance may now refer to a different, newly
         ' deserialized one.
         _PathMy = Path
      End Sub


      '''--------------------------------------------------------------------------------------------
      ''' <summary>將設定參數設為預設值。</summary>
      '''--------------------------------------------------------------------------------------------
      Public Sub SetDefault()
         ' This does not change _PathMy, so resetting the values keeps the file path chosen by
         ' Initialize.
         _PortName = _DEF_PORT_NAME
         _BrBase = _DEF_BR_BASE
         _BrSwitch = _DEF_BR_SWITCH
         _DataBits = _DEF_DATA_BITS
         _StopBits = _DEF_STOP_BITS
         _Parity = _DEF_PARITY
         _Rs485Id = _DEF_RS485ID
         _IpAddr = _DEF_IP_ADDR
         _IpPort = _DEF_IP_PORT
         _IsSwitchBrUsed = _DEF_SWITCH_BR_USED
         _IsComOtherConfUsed = _DEF_OTHER_COM_CONF_USED
         _IsSckConfUsed = _DEF_SCK_CONF_USED
         _IsSckLinked = _DEF_SCK_LINKED
      End Sub


      '-----------------------------------------------------------------------------------------
      '     載入參數設定檔
      '-----------------------------------------------------------------------------------------
      Public Sub LoadXml(ByRef Instance As Link, Optional ByVal Path As String = Nothing)
         ' Instance is ByRef because deserialization creates a new Link; the caller's variable is
         ' replaced instead of the existing object being filled in.
         If String.IsNullOrEmpty(Path) Then Path = _PathMy

         Storage.Folder.Create(Path)

         ' The reader uses UTF-8, matching what SaveXml writes, and this constructor still honors
         ' a byte order mark if the file has one. Using closes the file even when Deserialize
         ' throws, so Initialize's retry can rewrite it.
         Using Stream = New IO.StreamReader(Path, New Text.UTF8Encoding(False))

            ' With the Type-only constructor the framework reuses the generated serializer, so
            ' building one on each call does not generate new code each time.
            Dim Serial = New XmlSerializer(GetType(Link))
            ' Elements absent from the file keep the constructor's defaults. An element with an
            ' unparseable value, or a root element that is not Link, makes Deserialize throw
            ' InvalidOperationException.
            Instance = DirectCast(Serial.Deserialize(Stream), Link)
         End Using
      End Sub


      '-----------------------------------------------------------------------------------------
      '     儲存參數設定檔
      '-----------------------------------------------------------------------------------------
      Public Sub SaveXml(ByVal Instance As Link, Optional ByVal Path As String = Nothing)
         ' As in LoadXml, an empty path means this object's path, not Instance's, so saving
         ' another instance through this one writes to this one's file.
         If String.IsNullOrEmpty(Path) Then Path = _PathMy

         Storage.Folder.Create(Path)

         ' append is False, so any existing file is replaced; UTF8Encoding(False) writes no byte
         ' order mark.
         Using Stream = New IO.StreamWriter(Path, False, New Text.UTF8Encoding(False))
            Dim Serial = New XmlSerializer(GetType(Link))
            ' Only public read/write properties are written, and those equal to their DefaultValue
            ' are skipped; Path and BaudRate never appear.
            Serial.Serialize(Stream, Instance)
         End Using
      End Sub


      '-----------------------------------------------------------------------------------------
      '     調整使用者模式設定參數
      '-----------------------------------------------------------------------------------------
      Public Sub AdjustUserModeConfig(ByRef Config As Link)
         ' The lookups at table positions 8 and 3 run before the service-mode check, so they
         ' happen even when the method then returns.
         Dim MaxBaudRate As Integer = Defined.BaudRate.Values(8)
         Dim MinBaudRate As Integer = Defined.BaudRate.Values(3)
         ' In service mode the configuration is left untouched and nothing is saved.
         If GlobalVariable._IsServiceMode Then Return

         ' This works on the Config argument, not on this object; With keeps every change and the
         ' save on that same instance.
         With Config
            .IsSocketLinked = False
            .IsOtherComConfigUsed = False
            .IsSocketConfigUsed = False
            ' A rate above the position-8 entry is replaced by the position-3 entry, not lowered
            ' to the maximum. A rate at or below the maximum is kept, including one below the
            ' position-3 entry.
            If .BaudRateBase > MaxBaudRate Then .BaudRateBase = MinBaudRate
            If .BaudRateSwitch > MaxBaudRate Then .BaudRateSwitch = MinBaudRate
            ' Saves at once to Config's own path, because SaveXml gets no path argument. A failed
            ' write throws to the caller after the fields have already changed in memory.
            .SaveXml(Config)
         End With

      End Sub
#End Region

   End Class

#End Region

#Region " Firmware "

   '''--------------------------------------------------------------------------------------------
   ''' <summary>Firmware config。</summary>
   '''--------------------------------------------------------------------------------------------
   <Serializable()> _
   <System.ComponentModel.TypeConverter(GetType(Stp.Custom.PropertyDisplayConverter))> _
   Public Class Firmware

      ''' <summary>
      ''' The category groups the path properties together in the property grid. _DEF_PATH is both
      ''' the reset value and the DefaultValue argument, which keeps the two in step.
      ''' </summary>
      Private Const _CAT_PATH = "Path"
      Private Const _DEF_PATH = ""

      '--------------------------------------------------------------------------------------------
      ' 宣告區域變數
      '--------------------------------------------------------------------------------------------
      Private _Path As String
      ''' <summary>
      ''' There is one path per firmware target, each persisted as an XML element; nothing here
      ''' checks that the named files exist.
      ''' </summary>
      Private _PathRS As String
      Private _PathML As String
      Private _PathMD As String
      Private _PathDL As String
      Private _PathBC As String
      Private _PathDT As String


      '--------------------------------------------------------------------------------------------
      '     初始化
      '--------------------------------------------------------------------------------------------
#Region " Initialization "


      '''--------------------------------------------------------------------------------------------
      ''' <summary>建構函式。</summary>
      '''--------------------------------------------------------------------------------------------
      Public Sub New()
         ' Unlike in Link, SetDefault also sets the file path here, so this single call is enough.
         ' XmlSerializer runs this constructor too, before filling in the elements read from the
         ' file.
         SetDefault()                                         ' 將變數設為預設值
      End Sub
#End Region


      '--------------------------------------------------------------------------------------------
      '     公用屬性
      '--------------------------------------------------------------------------------------------
#Region " Property: For User"

      ''' <summary>
      ''' Not persisted and hidden from the grid; a loaded Firmware gets PathFirmware from its
      ''' constructor.
      ''' </summary>
      <System.ComponentModel.Browsable(False)> _
      <Xml.Serialization.XmlIgnore()> _
      Public Property Path As String
         Get
            Return _Path
         End Get
         Set(value As String)
            _Path = value
         End Set
      End Property


      <System.ComponentModel.Category(_CAT_PATH)> _
      <System.ComponentModel.DefaultValue(_DEF_PATH)> _
      Public Property PathRS As String
         Get
            Return _PathRS
         End Get
         Set(value As String)
            _PathRS = value
         End Set
      End Property


      <System.ComponentModel.Category(_CAT_PATH)> _
      <System.ComponentModel.DefaultValue(_DEF_PATH)> _
      Public Property PathML As String
         Get
            Return _PathML
         End Get
         Set(value As String)
            _PathML = value
         End Set
      End Property


      <System.ComponentModel.Category(_CAT_PATH)> _
      <System.ComponentModel.DefaultValue(_DEF_PATH)> _
      Public Property PathMD As String
         Get
            Return _PathMD
         End Get
         Set(value As String)
            _PathMD = value
         End Set
      End Property


      <System.ComponentModel.Category(_CAT_PATH)> _
      <System.ComponentModel.DefaultValue(_DEF_PATH)> _
      Public Property PathDL As String
         Get
            Return _PathDL
         End Get
         Set(value As String)
            _PathDL = value
         End Set
      End Property


      <System.ComponentModel.Category(_CAT_PATH)> _
      <System.ComponentModel.DefaultValue(_DEF_PATH)> _
      Public Property PathBC As String
         Get
            Return _PathBC
         End Get
         Set(value As String)
            _PathBC = value
         End Set
      End Property


      <System.ComponentModel.Category(_CAT_PATH)> _
      <System.ComponentModel.DefaultValue(_DEF_PATH)> _
      Public Property PathDT As String
         Get
            Return _PathDT
         End Get
         Set(value As String)
            _PathDT = value
         End Set
      End Property
#End Region

      '--------------------------------------------------------------------------------------------
      '     公用方法
      '--------------------------------------------------------------------------------------------
#Region " Method: For Public "


      '''--------------------------------------------------------------------------------------------
      ''' <summary>載入設定參數。</summary>
      ''' <param name="Instance">設定實體。</param>
      ''' <param name="Path">設定檔案路徑。</param>
      ''' <remarks>當設定檔案不存在或內容異常時，參數變數會賦予預設值。參數未給定時，路徑預設為
      ''' <see cref="Config.Path.PathFirmware"></see>。</remarks>
      '''--------------------------------------------------------------------------------------------
      Public Sub Initialize(ByRef Instance As Firmware, Optional Path As String = Nothing)
         ' Falls back to _Path, which SetDefault set to PathFirmware. The same load, rewrite and
         ' reload sequence as in Link.Initialize follows.
         If String.IsNullOrEmpty(Path) Then Path = _Path


         Try
            LoadXml(Instance, Path)
         Catch ex As Exception
            SaveXml(Instance, Path)
            LoadXml(Instance, Path)
         End Try
         ' The path is recorded on this object only after a load succeeds.
         _Path = Path
      End Sub


      '''--------------------------------------------------------------------------------------------
      ''' <summary>將設定參數設為預設值。</summary>
      '''--------------------------------------------------------------------------------------------
      Public Sub SetDefault()
         ' This resets the file path as well as the values, so calling SetDefault after Initialize
         ' with a custom path sends later loads and saves back to PathFirmware.
         _Path = Config.Path.PathFirmware
         _PathRS = _DEF_PATH
         _PathML = _DEF_PATH
         _PathDL = _DEF_PATH
         _PathMD = _DEF_PATH
         _PathBC = _DEF_PATH
         _PathDT = _DEF_PATH
      End Sub


      '-----------------------------------------------------------------------------------------
      '     載入參數設定檔
      '-----------------------------------------------------------------------------------------
      Public Sub LoadXml(ByRef Instance As Firmware, Optional ByVal Path As String = Nothing)
         ' Instance is replaced by the newly deserialized Firmware; elements missing from the file
         ' keep the values SetDefault gave in the constructor.
         If String.IsNullOrEmpty(Path) Then Path = _Path

         Storage.Folder.Create(Path)

         ' The Using block closes the file even when Deserialize throws, so Initialize can rewrite
         ' it after a failure.
         Using Stream = New IO.StreamReader(Path, New Text.UTF8Encoding(False))

            Dim Serial = New XmlSerializer(GetType(Firmware))
            Instance = DirectCast(Serial.Deserialize(Stream), Firmware)
         End Using
      End Sub


      '-----------------------------------------------------------------------------------------
      '     儲存參數設定檔
      '-----------------------------------------------------------------------------------------
      Public Sub SaveXml(ByVal Instance As Firmware, Optional ByVal Path As String = Nothing)
         ' An empty path selects this object's _Path, not the one inside Instance.
         If String.IsNullOrEmpty(Path) Then Path = _Path

         Storage.Folder.Create(Path)

         ' Overwrites any existing file. Properties equal to _DEF_PATH are left out of the output
         ' and restored by the constructor on the next load.
         Using Stream = New IO.StreamWriter(Path, False, New Text.UTF8Encoding(False))
            Dim Serial = New XmlSerializer(GetType(Firmware))
            Serial.Serialize(Stream, Instance)
         End Using
      End Sub
#End Region

   End Class

#End Region

End Namespace

' Holds the EEPROM view settings: which DataIndex is used for communication, display and
' comparison, whether Record Ex is visible, a RAM image copy top address and an SVC folder path.
' It keeps these settings as XML. The three DataIndex choices share one array, indexed by the
' private ItemIndex enum, and each is exposed as its own property, so the XML has one element per
' choice. The category and display-name constants set how the properties are grouped and labelled
' through PropertyDisplayConverter. Initialize, LoadXml and SaveXml share one pattern keyed by
' _PathMy: load, and on failure save and then load again.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Selronex.Stp.Custom
Imports DataIndex = Selronex.Stp.Eeprom.DataIndex

Namespace Stp.Config

    <Serializable(), _
     TypeConverter(GetType(PropertyDisplayConverter))> _
    Public Class Eeprom

        ''' <summary>
        ''' The numbered prefixes make alphabetical ordering of the categories and names follow the
        ''' order listed here.
        ''' </summary>
        Private Const _CAT_DATA As String = "[1] Data Index"
        Private Const _CAT_OTHERS As String = "[2] Others"

        Private Const _NAME_COMM As String = "1) Communication"
        Private Const _NAME_DISP As String = "2) Display"
        Private Const _NAME_COMP As String = "3) Comparison"
        Private Const _NAME_REC_EX As String = "1) Record Ex Visible"
        Private Const _NAME_ADDR As String = "2) RAM Image Copy Top Address"
        Private Const _NAME_SVC As String = "3) SVC Folder Path"

        ''' <summary>
        ''' These also serve as DefaultValue attributes. A property equal to its constant is left
        ''' out of the XML, and on reading it is restored by the constructor's SetDefault.
        ''' </summary>
        Private Const _DEF_COMM As DataIndex = DataIndex.EepImg
        Private Const _DEF_DISP As DataIndex = DataIndex.EepImg
        Private Const _DEF_COMP As DataIndex = DataIndex.None
        Private Const _DEF_REC_EX As Boolean = False
        Private Const _DEF_ADDR As UInteger = &H2001_0000UI

        Private _PathMy As String
        ''' <summary>
        ''' One slot per ItemIndex member, at position CInt of the enum value: Comm 0, Disp 1, Comp
        ''' 2.
        ''' </summary>
        Private _Index() As DataIndex
        Private _IsVisibleRecEx As Boolean
        Private _Addr As UInteger
        Private _Svc As String

        Public Sub New()
            ' Sizing from the enum count keeps the array in step with ItemIndex. This has to
            ' happen before SetDefault, which writes into the array.
            Dim LoopEnd As Integer = [Enum].GetValues(GetType(ItemIndex)).Length
            ' _Index is still Nothing here, so ReDim Preserve just allocates indices 0 to LoopEnd
            ' - 1, three slots for the current enum.
            ReDim Preserve _Index(LoopEnd - 1)
            SetDefault()
        End Sub

        ''' <summary>
        ''' This and the next two properties return literals equal to _DEF_COMM, _DEF_DISP and
        ''' _DEF_COMP rather than the constants themselves, so a change to a default has to be made
        ''' in both places.
        ''' </summary>
        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultCommData() As DataIndex
            Get
                Return DataIndex.EepImg
            End Get
        End Property

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultDisplayData() As DataIndex
            Get
                Return DataIndex.EepImg
            End Get
        End Property

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultComparisonData() As DataIndex
            Get
                Return DataIndex.None
            End Get
        End Property

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultRecordExVisible() As Boolean
            Get
                Return _DEF_REC_EX
            End Get
        End Property

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultRamImageTopAddress() As UInteger
            Get
                Return _DEF_ADDR
            End Get
        End Property

        ''' <summary>
        ''' Not written to XML, so after deserialization it holds the path from SetDefault.
        ''' </summary>
        <Browsable(False), XmlIgnore()> _
        Public Property PathMy() As String
            Get
                Return _PathMy
            End Get
            Set(ByVal value As String)
                _PathMy = value
            End Set
        End Property

        <Category(_CAT_DATA), _
         PropertyDisplayName(_NAME_COMM), _
         DefaultValue(_DEF_COMM)> _
        Public Property CommIndex() As DataIndex
            Get
                ' Each of the three index properties reads and writes its own array slot, so
                ' XmlSerializer sees three separate values rather than the array.
                Return _Index(CInt(ItemIndex.Comm))
            End Get
            Set(ByVal value As DataIndex)
                _Index(CInt(ItemIndex.Comm)) = value
            End Set
        End Property

        <Category(_CAT_DATA), _
         PropertyDisplayName(_NAME_DISP), _
         DefaultValue(_DEF_DISP)> _
        Public Property IndicationIndex() As DataIndex
            Get
                Return _Index(CInt(ItemIndex.Disp))
            End Get
            Set(ByVal value As DataIndex)
                _Index(CInt(ItemIndex.Disp)) = value
            End Set
        End Property

        <Category(_CAT_DATA), _
         PropertyDisplayName(_NAME_COMP), _
         DefaultValue(_DEF_COMP)> _
        Public Property ComparisonIndex() As DataIndex
            Get
                Return _Index(CInt(ItemIndex.Comp))
            End Get
            Set(ByVal value As DataIndex)
                _Index(CInt(ItemIndex.Comp)) = value
            End Set
        End Property

        <Category(_CAT_OTHERS), _
         PropertyDisplayName(_NAME_REC_EX), _
         DefaultValue(_DEF_REC_EX)> _
        Public Property IsVisibleRecordEx() As Boolean
            Get
                Return _IsVisibleRecEx
            End Get
            Set(ByVal value As Boolean)
                _IsVisibleRecEx = value
            End Set
        End Property

        <Category(_CAT_OTHERS), _
         PropertyDisplayName(_NAME_ADDR), _
         DefaultValue(_DEF_ADDR)> _
        Public Property RamImageTopAddress() As UInteger
            Get
                Return _Addr
            End Get
            Set(ByVal value As UInteger)
                _Addr = value
            End Set
        End Property

        ''' <summary>
        ''' SetDefault puts String.Empty here, which matches DefaultValue(""), so an empty path is
        ''' not written and the constructor supplies it again on reading.
        ''' </summary>
        <Category(_CAT_OTHERS), _
         PropertyDisplayName(_NAME_SVC), _
         DefaultValue("")> _
        Public Property SvcFolderPath() As String
            Get
                Return _Svc
            End Get
            Set(ByVal value As String)
                _Svc = value
            End Set
        End Property

        Public Sub Initialize(ByRef Instance As Eeprom, _
                          Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Try
                LoadXml(Instance, Path)
            Catch ex As Exception
                ' On any read failure, Instance is written to Path and read back. An exception
                ' from either call leaves Initialize.
                SaveXml(Instance, Path)
                LoadXml(Instance, Path)
            End Try

            ' Only Me records the path; the deserialized Instance keeps the path from its own
            ' constructor.
            _PathMy = Path

        End Sub

        Public Sub SetDefault()
            ' Bare Path here resolves to Config.Path, because this class names its own path
            ' property PathMy and SetDefault has no parameter called Path.
            _PathMy = Path.PathEeprom

            _Index(CInt(ItemIndex.Comm)) = _DEF_COMM
            _Index(CInt(ItemIndex.Disp)) = _DEF_DISP
            _Index(CInt(ItemIndex.Comp)) = _DEF_COMP

            _IsVisibleRecEx = _DEF_REC_EX
            _Addr = _DEF_ADDR

            _Svc = String.Empty
        End Sub

        Public Sub LoadXml(ByRef Instance As Eeprom, _
                           Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Storage.Folder.Create(Path)

            Using sr As IO.StreamReader = _
                  New IO.StreamReader(Path, New Text.UTF8Encoding(False))
                Dim serializer As XmlSerializer
                serializer = New XmlSerializer(GetType(Eeprom))
                ' The caller's variable now refers to a new object built by XmlSerializer, which
                ' starts from the constructor's defaults.
                Instance = DirectCast(serializer.Deserialize(sr), Eeprom)
            End Using

        End Sub

        Public Sub SaveXml(ByVal Instance As Eeprom, _
                           Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Storage.Folder.Create(Path)

            Using sw As IO.StreamWriter = _
                  New IO.StreamWriter(Path, False, New Text.UTF8Encoding(False))
                Dim serializer As XmlSerializer
                serializer = New XmlSerializer(GetType(Eeprom))
                serializer.Serialize(sw, Instance)
            End Using

        End Sub

        ''' <summary>
        ''' Private and used only to number the _Index slots; its member count sets the array size.
        ''' </summary>
        Private Enum ItemIndex

            Comm
            Disp
            Comp

        End Enum

    End Class

End Namespace

' Holds the dump-memory and edit-memory settings as a flat Integer array, one slot per ItemIndex
' member, shows them through property-grid properties, and saves them to an XML file with
' XmlSerializer. The constructor sizes the array and fills it through SetDefault, which also
' points PathMy at the default file. XmlSerializer runs that same constructor, so any element
' missing from a file keeps its default. Initialize is the usual entry point: it loads the file
' and, when loading throws for any reason, writes the given instance to that path and loads it
' again. LoadXml and SaveXml fall back to PathMy when no path is passed.
Imports Selronex.Stp.Protocol.AmbHandle
Imports Selronex.Stp.Storage
Imports System.ComponentModel
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.IO


Namespace Stp.Config


  '============================================
  '
  ' AmbMemory Class
  '
  '============================================

  <Serializable()>
  <TypeConverter(GetType(Custom.PropertyDisplayConverter))>
  Public Class AmbMemory

    ''' <summary>
    ''' Runs for every new instance, including the ones XmlSerializer creates while loading, so
    ''' _Values has its full length before any property is read or set.
    ''' </summary>
    Public Sub New()
      ' The slot count comes from ItemIndex itself, so adding an enum member grows the array
      ' automatically; SetDefault still needs its own line for the new slot.
      Dim n As Integer = [Enum].GetValues(GetType(ItemIndex)).Length
      ' _Values starts as Nothing; Array.Resize on a Nothing array creates a new zero-filled array
      ' of length n.
      Array.Resize(Of Integer)(_Values, n)
      SetDefault()
    End Sub

    ''' <summary>
    ''' 인스턴스 내부 데이터가 어떤 파일과 맵핑되는지 표시
    ''' </summary>
    ''' <remarks>클래스 내부 속성의 Save, Load등의 명령을 수행하고자 할 때, 경로를 파라미터로 넘겨주지 않는경우 이 변수에 기록된 경로를 사용하게 된다.</remarks>
    <Browsable(False)>
    <XmlIgnore()>
    Public Property PathMy As String

    '============================================
    ' Declaration
    ' DumpMemory
    '============================================

    Private Const _CAT_DUMP As String = "Dump Memory"
    Private Const _CAT_EDIT As String = "Edit Memory"
    Private Const _NAME_ADDR = "Address"
    Private Const _NAME_INC = "Increment"
    Private Const _NAME_LEN = "Length"
    Private Const _NAME_SIZE = "Size Index"
    Private Const _NAME_EDIT = "Edit Value"
    Private Const _NAME_ACC = "Address"
    Private Const _NAME_RELOAD = "Reload"
    ''' <summary>
    ''' These defaults are used by both the DefaultValue attributes and SetDefault. XmlSerializer
    ''' leaves out a property whose value equals its DefaultValue, and on load that property keeps
    ''' what SetDefault assigned, so the two must stay equal or a saved value would come back
    ''' changed.
    ''' </summary>
    Private Const _DEF_ADDR As Integer = &HC040
    Private Const _DEF_INC As Integer = 1
    Private Const _DEF_LEN As Integer = 16
    Private Const _DEF_SIZE As Integer = 0
    Private Const _DEF_ACC As Integer = 0
    Private Const _DEF_EDIT As Integer = 0
    Private Const _DEF_RELOAD As Integer = 0

    ''' <summary>
    ''' Backing store for every public setting property, indexed by ItemIndex; it is private, so
    ''' XmlSerializer sees only the properties.
    ''' </summary>
    Private _Values() As Integer

    ''' <summary>
    ''' Member order fixes each setting's slot in _Values; the XML holds property names, not these
    ''' numbers.
    ''' </summary>
    Private Enum ItemIndex As Integer
      DumpAddr
      DumpInc
      DumpLen
      DumpSizeIdx
      EditAccIdx
      EditSizeIdx
      Edit0Addr
      Edit0Value
      Edit1Addr
      Edit1Value
      EditReload
    End Enum


    '============================================
    ' Interface
    ' DumpMemory
    '============================================

    <Category(_CAT_DUMP)>
    <Custom.PropertyDisplayName(_NAME_ADDR)>
    <DefaultValue(_DEF_ADDR)>
    Public Property DumpAddr() As Integer
      Get
        Return _Values(ItemIndex.DumpAddr)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.DumpAddr) = value
      End Set
    End Property


    <Category(_CAT_DUMP)>
    <Custom.PropertyDisplayName(_NAME_INC)>
    <DefaultValue(_DEF_INC)>
    Public Property DumpInc() As Integer
      Get
        Return _Values(ItemIndex.DumpInc)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.DumpInc) = value
      End Set
    End Property

    <Category(_CAT_DUMP)>
    <Custom.PropertyDisplayName(_NAME_LEN)>
    <DefaultValue(_DEF_LEN)>
    Public Property DumpLen() As Integer
      Get
        Return _Values(ItemIndex.DumpLen)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.DumpLen) = value
      End Set
    End Property

    <Category(_CAT_DUMP)>
    <Custom.PropertyDisplayName(_NAME_SIZE)>
    <DefaultValue(_DEF_SIZE)>
    Public Property DumpSizeIdx() As Integer
      Get
        Return _Values(ItemIndex.DumpSizeIdx)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.DumpSizeIdx) = value
      End Set
    End Property

    '============================================
    ' Interface
    ' Edit Memory
    '============================================

    <Category(_CAT_EDIT)>
    <Custom.PropertyDisplayName(_NAME_ACC)>
    <DefaultValue(_DEF_ACC)>
    Public Property EditAccIdx() As Integer
      Get
        Return _Values(ItemIndex.EditAccIdx)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.EditAccIdx) = value
      End Set
    End Property

    ''' <summary>
    ''' Reuses the dump size label and default but has its own slot.
    ''' </summary>
    <Category(_CAT_EDIT)>
    <Custom.PropertyDisplayName(_NAME_SIZE)>
    <DefaultValue(_DEF_SIZE)>
    Public Property EditSizeIdx() As Integer
      Get
        Return _Values(ItemIndex.EditSizeIdx)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.EditSizeIdx) = value
      End Set
    End Property

    ''' <summary>
    ''' Edit0Addr and Edit1Addr share the Address label and default with DumpAddr but each has a
    ''' separate slot.
    ''' </summary>
    <Category(_CAT_EDIT)>
    <Custom.PropertyDisplayName(_NAME_ADDR)>
    <DefaultValue(_DEF_ADDR)>
    Public Property Edit0Addr() As Integer
      Get
        Return _Values(ItemIndex.Edit0Addr)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.Edit0Addr) = value
      End Set
    End Property

    <Category(_CAT_EDIT)>
    <Custom.PropertyDisplayName(_NAME_EDIT)>
    <DefaultValue(_DEF_EDIT)>
    Public Property Edit0Value() As Integer
      Get
        Return _Values(ItemIndex.Edit0Value)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.Edit0Value) = value
      End Set
    End Property

    <Category(_CAT_EDIT)>
    <Custom.PropertyDisplayName(_NAME_ADDR)>
    <DefaultValue(_DEF_ADDR)>
    Public Property Edit1Addr() As Integer
      Get
        Return _Values(ItemIndex.Edit1Addr)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.Edit1Addr) = value
      End Set
    End Property

    <Category(_CAT_EDIT)>
    <Custom.PropertyDisplayName(_NAME_EDIT)>
    <DefaultValue(_DEF_EDIT)>
    Public Property Edit1Value() As Integer
      Get
        Return _Values(ItemIndex.Edit1Value)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.Edit1Value) = value
      End Set
    End Property

    <Category(_CAT_EDIT)>
    <Custom.PropertyDisplayName(_NAME_RELOAD)>
    <DefaultValue(_DEF_RELOAD)>
    Public Property EditReload() As Integer
      Get
        Return _Values(ItemIndex.EditReload)
      End Get
      Set(ByVal value As Integer)
        _Values(ItemIndex.EditReload) = value
      End Set
    End Property


    '============================================
    ' Method
    ' All
    '============================================

    Public Sub Initialize(ByRef Instance As AmbMemory, Optional Path As String = Nothing)

      ' Nothing and an empty string both mean the path held in PathMy.
      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      ' Any exception from the first load, such as a missing file or malformed XML, causes the
      ' current contents of Instance to be written over that path and read back; if the second
      ' load fails, the exception propagates and PathMy stays unchanged.
      Try
        LoadXml(Instance, Path)
      Catch ex As Exception
        SaveXml(Instance, Path)
        LoadXml(Instance, Path)
      End Try

      ' Only this object's PathMy is set; the object now in Instance got its PathMy from
      ' SetDefault during deserialization.
      _PathMy = Path

    End Sub

    Public Sub SetDefault()

      ' _PathMy is the backing field of the PathMy auto-property; because PathMy is XmlIgnore, a
      ' deserialized object carries this default path.
      _PathMy = Config.Path.PathAmbMemory

      _Values(ItemIndex.DumpAddr) = _DEF_ADDR
      _Values(ItemIndex.DumpInc) = _DEF_INC
      _Values(ItemIndex.DumpLen) = _DEF_LEN
      _Values(ItemIndex.DumpSizeIdx) = _DEF_SIZE

      _Values(ItemIndex.EditAccIdx) = _DEF_ACC
      _Values(ItemIndex.EditSizeIdx) = _DEF_SIZE

      _Values(ItemIndex.Edit0Addr) = _DEF_ADDR
      _Values(ItemIndex.Edit0Value) = _DEF_EDIT
      _Values(ItemIndex.Edit1Addr) = _DEF_ADDR
      _Values(ItemIndex.Edit1Value) = _DEF_EDIT
      _Values(ItemIndex.EditReload) = _DEF_RELOAD

    End Sub

    ''' <summary>
    ''' Replaces the caller's variable with a new object read from the file; the object this method
    ''' is called on is not changed.
    ''' </summary>
    Public Sub LoadXml(ByRef Instance As AmbMemory, Optional Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      Folder.Create(Path)

      ' A missing file throws here and malformed content throws from Deserialize; neither is
      ' caught, so Initialize's Catch handles both.
      Using sr As New IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
        Dim xs As New XmlSerializer(GetType(AmbMemory))
        ' Deserialize returns Object; the assignment relies on an implicit conversion to
        ' AmbMemory.
        Instance = xs.Deserialize(sr)
      End Using

    End Sub


    ''' <summary>
    ''' Instance is only read here, so it is passed by value.
    ''' </summary>
    Public Sub SaveXml(Instance As AmbMemory, Optional Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      Selronex.Stp.Storage.Folder.Create(Path)

      ' Append is False, so an existing file is overwritten, and UTF8Encoding(False) writes no
      ' byte-order mark.
      Using sw As New StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
        Dim xs As New XmlSerializer(GetType(AmbMemory))
        ' Only public read/write properties are written; PathMy and any property equal to its
        ' DefaultValue are left out.
        xs.Serialize(sw, Instance)
      End Using

    End Sub

  End Class

End Namespace

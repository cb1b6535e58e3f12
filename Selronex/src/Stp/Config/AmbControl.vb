' Keeps a test-box configuration file path and three visibility flags, and moves them to and from
' an XML file with XmlSerializer. The constructor sizes the flag array from ItemIndex and calls
' SetDefault, which also sets PathMy. Initialize uses that path to replace a caller's reference
' with the loaded object, and writes the current state first if loading fails. PathMy is
' XmlIgnore, so a loaded object takes it from its own constructor, not from the file.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Selronex.Stp.Storage.Folder

Namespace Stp.Config

  <TypeConverter(GetType(Stp.Custom.PropertyDisplayConverter))> _
  <Serializable()> _
  Public Class AmbControl

#Region "Constant"
    Private Const _DEF_PATH As String = Nothing
#End Region
    Private _PathMy As String
    Private _PathTestBox As String
    ''' <summary>
    ''' Indexed by ItemIndex values 0 to 2. The constructor sizes it from the enum, so a new enum
    ''' member gets a slot, but it still needs its own property and a reset line in SetDefault.
    ''' </summary>
    Private _Visible() As Boolean
    Private Enum ItemIndex
      Cmd
      TestCrnt
      TunPos
    End Enum

    Public Sub New()
      Dim cnt As Integer = [Enum].GetValues(GetType(ItemIndex)).Length
      ReDim Preserve _Visible(cnt - 1)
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
    ''' With a DefaultValue of Nothing, the serializer omits the element while the path is unset,
    ''' and a reload keeps the Nothing that SetDefault assigned.
    ''' </summary>
    <Browsable(False)> _
    <DefaultValue(_DEF_PATH)> _
    Public Property TestBoxConfigFilePath() As String
      Get
        Return _PathTestBox
      End Get
      Set(ByVal value As String)
        _PathTestBox = value
      End Set
    End Property
    <Browsable(False)> _
    <DefaultValue(False)> _
    Public Property VisibleCommand() As Boolean
      Get
        Return _Visible(CInt(ItemIndex.Cmd))
      End Get
      Set(ByVal value As Boolean)
        _Visible(CInt(ItemIndex.Cmd)) = value
      End Set
    End Property
    <Browsable(False)> _
    <DefaultValue(False)> _
    Public Property VisibleTestCurrent() As Boolean
      Get
        Return _Visible(CInt(ItemIndex.TestCrnt))
      End Get
      Set(ByVal value As Boolean)
        _Visible(CInt(ItemIndex.TestCrnt)) = value
      End Set
    End Property
    <Browsable(False)> _
    <DefaultValue(False)> _
    Public Property VisibleTuningPosition() As Boolean
      Get
        Return _Visible(CInt(ItemIndex.TunPos))
      End Get
      Set(ByVal value As Boolean)
        _Visible(CInt(ItemIndex.TunPos)) = value
      End Set
    End Property


    ''' <summary>
    ''' Instance is ByRef and ends up pointing to a newly deserialized object. Any exception from
    ''' the first load, such as a missing or malformed file, makes it save Instance as it stands and
    ''' load again; an error in that retry propagates. The path is then stored on this object, not
    ''' on the loaded one.
    ''' </summary>
    Public Sub Initialize(ByRef Instance As AmbControl, Optional ByVal Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If
      Try
        LoadXml(Instance, Path)
      Catch ex As Exception
        SaveXml(Instance, Path)
        LoadXml(Instance, Path)
      End Try

      _PathMy = Path

    End Sub

    Public Sub SetDefault()
      _PathMy = Config.Path.PathAmbControl
      _PathTestBox = Nothing
      _Visible(CInt(ItemIndex.Cmd)) = False
      _Visible(CInt(ItemIndex.TestCrnt)) = False
      _Visible(CInt(ItemIndex.TunPos)) = False
    End Sub

    Public Sub LoadXml(ByRef Instance As AmbControl, Optional ByVal Path As String = Nothing)
      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If
      Storage.Folder.Create(Path, Nothing)

      Using sr As New IO.StreamReader(Path, New UTF8Encoding(False))
        Dim serializer As New XmlSerializer(GetType(AmbControl))
        Instance = DirectCast(serializer.Deserialize(sr), AmbControl)
      End Using
    End Sub

    Public Sub SaveXml(ByVal Instance As AmbControl, Optional ByVal Path As String = Nothing)
      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If
      Storage.Folder.Create(Path, Nothing)

      Using sw As New IO.StreamWriter(Path, False, New UTF8Encoding(False))
        Dim serializer As New XmlSerializer(GetType(AmbControl))
        serializer.Serialize(sw, Instance)
      End Using
    End Sub

  End Class

End Namespace

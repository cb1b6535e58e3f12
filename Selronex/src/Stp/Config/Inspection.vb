' Holds the inspection SVC folder path and keeps it as XML in the file named by _PathMy.
' Initialize loads the file, and on any failure saves Instance and then loads again. It also
' copies the path into the loaded instance's PathMy, because that property is excluded from XML.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Selronex.Stp.Custom
Imports Selronex.Stp

Namespace Stp.Config

    <Serializable(), _
     TypeConverter(GetType(PropertyDisplayConverter))> _
    Public Class Inspection

        ''' <summary>
        ''' Evaluated once when the class is first used. It is only exposed through
        ''' DefaultPathSvcFolder, since SetDefault sets _PathSvc to String.Empty instead.
        ''' </summary>
        Private Shared _DEF_PATH_SVC As String = Storage.FolderPath.MyDocCompanyStpProduct()

        Private _PathMy As String
        Private _PathSvc As String

        Public Sub New()
            SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultPathSvcFolder() As String
            Get
                Return _DEF_PATH_SVC
            End Get
        End Property

        <Browsable(False), XmlIgnore()> _
        Public Property PathMy() As String
            Get
                Return _PathMy
            End Get
            Set(ByVal value As String)
                _PathMy = value
            End Set
        End Property

        ''' <summary>
        ''' An empty value matches DefaultValue(""), so it is not written; on reading, the
        ''' constructor's String.Empty stays.
        ''' </summary>
        <DefaultValue("")> _
        Public Property PathSvc() As String
            Get
                Return _PathSvc
            End Get
            Set(ByVal value As String)
                _PathSvc = value
            End Set
        End Property

        Public Sub Initialize(ByRef Instance As Inspection, _
                      Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Try
                LoadXml(Instance, Path)
            Catch ex As Exception
                ' Any exception from the first read leads to writing Instance to Path and a second
                ' read; a failure there propagates to the caller.
                SaveXml(Instance, Path)
                LoadXml(Instance, Path)
            End Try

            _PathMy = Path
            ' Needed because PathMy is excluded from XML. Without this line the loaded object
            ' would keep Config.Path.PathInspection even when it was read from another path.
            Instance.PathMy = Path

        End Sub

        Public Sub SetDefault()
            ' Qualified with Config so the name is not taken as this method's scope or a member of
            ' this class.
            _PathMy = Config.Path.PathInspection
            _PathSvc = String.Empty
        End Sub

        Public Sub LoadXml(ByRef Instance As Inspection, _
                           Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Storage.Folder.Create(Path)

            Using sr As IO.StreamReader = _
                  New IO.StreamReader(Path, New Text.UTF8Encoding(False))
                Dim serializer As XmlSerializer
                serializer = New XmlSerializer(GetType(Inspection))
                ' Rebinds the caller's variable; the object LoadXml runs on keeps its own fields.
                Instance = DirectCast(serializer.Deserialize(sr), Inspection)
            End Using

        End Sub

        Public Sub SaveXml(ByVal Instance As Inspection, _
                           Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Storage.Folder.Create(Path)

            Using sw As IO.StreamWriter = _
                  New IO.StreamWriter(Path, False, New Text.UTF8Encoding(False))
                Dim serializer As XmlSerializer
                serializer = New XmlSerializer(GetType(Inspection))
                serializer.Serialize(sw, Instance)
            End Using

        End Sub

    End Class

End Namespace

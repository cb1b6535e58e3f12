' Holds the diagnostic folder settings for the failure recorder and history info, and keeps them
' as XML in a file. A new object gets its defaults from SetDefault. Initialize tries LoadXml
' first. On any exception it writes the current Instance with SaveXml and reads it back, so a
' missing or unreadable file is replaced. The ByRef Instance gets the newly deserialized object,
' while the file path is kept in _PathMy of the object Initialize was called on.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Selronex.Stp.Custom
Imports Selronex.Stp

Namespace Stp.Config

    <Serializable(), _
     TypeConverter(GetType(PropertyDisplayConverter))> _
    Public Class Diagnostic

        ''' <summary>
        ''' Both defaults come from the same Storage.FolderPath call, run once when the class is
        ''' first used, and are shared by every instance.
        ''' </summary>
        Private Shared _DEF_PATH_FAIL_REC As String = Storage.FolderPath.MyDocCompanyStpProduct()
        Private Shared _DEF_PATH_HIST_INFO As String = Storage.FolderPath.MyDocCompanyStpProduct()

        Private _PathMy As String
        Private _PathFailRec As String
        Private _PathHistInfo As String

        Public Sub New()
            SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultPathFailRec() As String
            Get
                Return _DEF_PATH_FAIL_REC
            End Get
        End Property

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultPathHistoryInfo() As String
            Get
                Return _DEF_PATH_HIST_INFO
            End Get
        End Property

        ''' <summary>
        ''' Excluded from XML, so a deserialized object keeps the path its constructor set through
        ''' SetDefault, not the path it was loaded from.
        ''' </summary>
        <Browsable(False), XmlIgnore()> _
        Public Property Path() As String
            Get
                Return _PathMy
            End Get
            Set(ByVal value As String)
                _PathMy = value
            End Set
        End Property

        ''' <summary>
        ''' With DefaultValue("") XmlSerializer leaves out the element when the value is empty. On
        ''' reload the missing element leaves the constructor's default folder in place.
        ''' </summary>
        <DefaultValue("")> _
        Public Property FolderPathFailureRecorder() As String
            Get
                Return _PathFailRec
            End Get
            Set(ByVal value As String)
                _PathFailRec = value
            End Set
        End Property

        <DefaultValue("")> _
        Public Property FolderPathHistoryInfo() As String
            Get
                Return _PathHistInfo
            End Get
            Set(ByVal value As String)
                _PathHistInfo = value
            End Set
        End Property

        Public Sub Initialize(ByRef Instance As Diagnostic, _
                      Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Try
                LoadXml(Instance, Path)
            Catch ex As Exception
                ' Any read failure, such as a missing file or malformed XML, overwrites the file
                ' with Instance. If this write also throws, the exception leaves Initialize.
                SaveXml(Instance, Path)
                LoadXml(Instance, Path)
            End Try

            ' Set after loading so that later LoadXml and SaveXml calls without a path use the
            ' same file. Only Me is updated; Instance now refers to the deserialized object.
            _PathMy = Path

        End Sub

        Public Sub SetDefault()
            ' Qualified with Config because the bare name Path would resolve to this class's own
            ' Path property.
            _PathMy = Config.Path.PathDiagnostic
            _PathFailRec = _DEF_PATH_FAIL_REC
            _PathHistInfo = _DEF_PATH_HIST_INFO
        End Sub

        Public Sub LoadXml(ByRef Instance As Diagnostic, _
                           Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Storage.Folder.Create(Path)

            Using sr As IO.StreamReader = _
                  New IO.StreamReader(Path, New Text.UTF8Encoding(False))
                Dim serializer As XmlSerializer
                serializer = New XmlSerializer(GetType(Diagnostic))
                ' Rebinds the caller's variable to a new object; the object LoadXml was called on
                ' is unchanged.
                Instance = DirectCast(serializer.Deserialize(sr), Diagnostic)
            End Using

        End Sub

        Public Sub SaveXml(ByVal Instance As Diagnostic, _
                           Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Storage.Folder.Create(Path)

            Using sw As IO.StreamWriter = _
                  New IO.StreamWriter(Path, False, New Text.UTF8Encoding(False))
                Dim serializer As XmlSerializer
                serializer = New XmlSerializer(GetType(Diagnostic))
                serializer.Serialize(sw, Instance)
            End Using

        End Sub

    End Class

End Namespace

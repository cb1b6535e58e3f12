' Holds settings for a shared-memory folder, a log folder, alternate command use, polling updates
' and two data indexes, and persists them as XML through XmlSerializer. The constructor calls
' SetDefault, which fills every field and takes the file location from Path.PathMtrDrvMemory.
' Initialize loads the file into the caller's variable. If that load throws, it writes the
' caller's instance and reads it back, so a missing or unreadable file is replaced with the
' current values.
Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Selronex.Stp
Imports Selronex.Stp.Custom
Imports Selronex.Stp.SharedMemory
Imports Selronex.Stp.Storage

Namespace Stp.Config

    <Serializable, TypeConverter(GetType(PropertyDisplayConverter))>
    Public Class MtrDrvMemory

        ''' <summary>
        ''' These constants feed both the DefaultValue attributes and SetDefault, so changing one
        ''' moves the reset value and the value the serializer treats as default together.
        ''' </summary>
        Const _DEF_PATH_SHARED As String = ""
        Const _DEF_PATH_C28 As String = ""
        Const _DEF_ALT_USED As Boolean = False
        Const _DEF_POLLING As Boolean = False
        Const _DEF_INDI_INDEX As DataIndex = DataIndex.CommRom
        Const _DEF_COMP_INDEX As DataIndex = DataIndex.None

        ''' <summary>
        ''' Not written to XML, so a freshly deserialized object holds the constructor's default
        ''' here until Initialize overwrites it.
        ''' </summary>
        Dim _PathMy As String
        Dim _PathShared As String
        Dim _PathC28 As String
        Dim _IsAltCmdUsed As Boolean
        Dim _IsPollingUpdated As Boolean
        Dim _IndiIndex As DataIndex
        Dim _CompIndex As DataIndex


        Public Sub New()
            Me.SetDefault()
        End Sub


        ''' <summary>
        ''' Exposes the constant so callers can compare or reset without building an instance.
        ''' </summary>
        <XmlIgnore>
        Public Shared ReadOnly Property DefaultAltCommandUsed As Boolean
            Get
                Return _DEF_ALT_USED
            End Get
        End Property


        <XmlIgnore>
        Public Shared ReadOnly Property DefaultPollingUpdated As Boolean
            Get
                Return _DEF_POLLING
            End Get
        End Property


        <XmlIgnore>
        Public Shared ReadOnly Property DefaultIndicationIndex As DataIndex
            Get
                Return _DEF_INDI_INDEX
            End Get
        End Property


        <XmlIgnore>
        Public Shared ReadOnly Property DefaultComparisonIndex As DataIndex
            Get
                Return _DEF_COMP_INDEX
            End Get
        End Property


        ''' <summary>
        ''' Kept out of the XML so the file never records its own location, and hidden from property
        ''' browsing.
        ''' </summary>
        <Browsable(False)>
        <XmlIgnore()>
        Public Property PathMy As String
            Get
                Return _PathMy
            End Get
            Set(value As String)
                _PathMy = value
            End Set
        End Property


        ''' <summary>
        ''' XmlSerializer leaves out a member whose value equals its DefaultValue, so an empty
        ''' folder path is not written.
        ''' </summary>
        <DefaultValue(_DEF_PATH_SHARED)>
        Public Property FolderPathSharedMem As String
            Get
                Return _PathShared
            End Get
            Set(value As String)
                _PathShared = value
            End Set
        End Property


        <DefaultValue(_DEF_PATH_C28)>
        Public Property FolderPathC28Log As String
            Get
                Return _PathC28
            End Get
            Set(value As String)
                _PathC28 = value
            End Set
        End Property


        <DefaultValue(_DEF_ALT_USED)>
        Public Property IsAltCommandUsed As Boolean
            Get
                Return _IsAltCmdUsed
            End Get
            Set(value As Boolean)
                _IsAltCmdUsed = value
            End Set
        End Property


        <DefaultValue(_DEF_POLLING)>
        Public Property IsPollingUpdated As Boolean
            Get
                Return _IsPollingUpdated
            End Get
            Set(value As Boolean)
                _IsPollingUpdated = value
            End Set
        End Property


        <DefaultValue(_DEF_INDI_INDEX)>
        Public Property IndicationIndex As DataIndex
            Get
                Return _IndiIndex
            End Get
            Set(value As DataIndex)
                _IndiIndex = value
            End Set
        End Property


        <DefaultValue(_DEF_COMP_INDEX)>
        Public Property ComparisonData As DataIndex
            Get
                Return _CompIndex
            End Get
            Set(value As DataIndex)
                _CompIndex = value
            End Set
        End Property


        ''' <summary>
        ''' Instance is ByRef because LoadXml replaces it with a new deserialized object. An empty
        ''' or Nothing Path falls back to this object's own _PathMy.
        ''' </summary>
        Public Sub Initialize(ByRef Instance As MtrDrvMemory, Optional Path As String = Nothing)
            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Try
                LoadXml(Instance, Path)
            Catch e As Exception
                ' Instance is still the caller's object here, since LoadXml assigns only after a
                ' successful read. If this save or the reload also fails, the exception reaches
                ' the caller.
                SaveXml(Instance, Path)
                LoadXml(Instance, Path)
            End Try

            ' This sets the path on this object and on Instance, which after loading may be a
            ' different object.
            _PathMy = Path
            ' Deserialization runs the constructor, which sets PathMy to the default location, so
            ' this records the path that was actually used.
            Instance.PathMy = Path
        End Sub


        Public Sub SetDefault()
            _PathMy = Path.PathMtrDrvMemory
            _PathShared = _DEF_PATH_SHARED
            _PathC28 = _DEF_PATH_C28
            _IsAltCmdUsed = _DEF_ALT_USED
            _IsPollingUpdated = _DEF_POLLING
            _IndiIndex = _DEF_INDI_INDEX
            _CompIndex = _DEF_COMP_INDEX
        End Sub


        Public Sub LoadXml(ByRef Instance As MtrDrvMemory, Optional Path As String = Nothing)
            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Folder.Create(Path)

            ' Passing False means no byte order mark is emitted. StreamReader still detects one if
            ' the file has it.
            Using r As New StreamReader(Path, New UTF8Encoding(False))
                Dim slzr As New XmlSerializer(GetType(MtrDrvMemory))
                ' Deserialize returns Object, and the assignment to MtrDrvMemory relies on an
                ' implicit conversion.
                Instance = slzr.Deserialize(r)
            End Using
        End Sub


        Public Sub SaveXml(Instance As MtrDrvMemory, Optional Path As String = Nothing)
            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Folder.Create(Path)

            ' The append flag is False, so each save truncates and rewrites the whole file.
            Using w As New StreamWriter(Path, False, New UTF8Encoding(False))
                Dim slzr As New XmlSerializer(GetType(MtrDrvMemory))
                slzr.Serialize(w, Instance)
            End Using
        End Sub
    End Class
End Namespace

' Holds the run sequence settings: start and stop durations in seconds, a repeat count, and
' whether rotation is kept. It keeps them as XML in the file named by _PathMy. Initialize tries
' LoadXml, and on any exception writes Instance with SaveXml and loads again. It then gives the
' path to both Me and the loaded Instance, since PathMy is not stored in the XML. Values are taken
' as given, without range checks.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Selronex.Stp.Custom

Namespace Stp.Config

    <Serializable(), _
     TypeConverter(GetType(PropertyDisplayConverter))> _
    Public Class Sequence

        ''' <summary>
        ''' Both durations are 10 * 60 = 600 seconds, folded to a constant at compile time so they
        ''' can appear in DefaultValue attributes.
        ''' </summary>
        Private Const _DEF_START_SEC As Integer = 10 * 60
        Private Const _DEF_STOP_SEC As Integer = 10 * 60
        Private Const _DEF_REPEAT_NUM As Integer = 3
        Private Const _DEF_IS_ROT_KEPT As Boolean = False

        Private _PathMy As String
        Private _Start As Integer
        Private _Stop As Integer
        Private _Repeat As Integer
        Private _IsRotKept As Boolean

        Public Sub New()
            SetDefault()
        End Sub

        ''' <summary>
        ''' These shared properties return the constants themselves, so they always match the
        ''' DefaultValue attributes and SetDefault.
        ''' </summary>
        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultStartSec() As Integer
            Get
                Return _DEF_START_SEC
            End Get
        End Property

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultStopSec() As Integer
            Get
                Return _DEF_STOP_SEC
            End Get
        End Property

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultRepeatNum() As Integer
            Get
                Return _DEF_REPEAT_NUM
            End Get
        End Property

        <XmlIgnore()> _
        Public Shared ReadOnly Property DefaultRotationKept() As Boolean
            Get
                Return _DEF_IS_ROT_KEPT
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
        ''' A value of 600 matches DefaultValue and is left out of the XML; on reading, the
        ''' constructor's SetDefault restores it.
        ''' </summary>
        <DefaultValue(_DEF_START_SEC)> _
        Public Property StartSec() As Integer
            Get
                Return _Start
            End Get
            Set(ByVal value As Integer)
                ' No range check, so zero or negative seconds are stored as given.
                _Start = value
            End Set
        End Property

        <DefaultValue(_DEF_STOP_SEC)> _
        Public Property StopSec() As Integer
            Get
                Return _Stop
            End Get
            Set(ByVal value As Integer)
                _Stop = value
            End Set
        End Property

        <DefaultValue(_DEF_REPEAT_NUM)> _
        Public Property RepeatNum() As Integer
            Get
                Return _Repeat
            End Get
            Set(ByVal value As Integer)
                _Repeat = value
            End Set
        End Property

        ''' <summary>
        ''' False is the default and is therefore not written, so a file with this element missing
        ''' reads back as False.
        ''' </summary>
        <DefaultValue(_DEF_IS_ROT_KEPT)> _
        Public Property IsRotationKept() As Boolean
            Get
                Return _IsRotKept
            End Get
            Set(ByVal value As Boolean)
                _IsRotKept = value
            End Set
        End Property

        Public Sub Initialize(ByRef Instance As Sequence, _
                          Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            ' Any exception from LoadXml, for example a missing file or XML that does not match
            ' this class, leads to writing Instance to Path and reading it again. A failure there
            ' propagates to the caller.
            Try
                LoadXml(Instance, Path)
            Catch ex As Exception
                SaveXml(Instance, Path)
                LoadXml(Instance, Path)
            End Try

            _PathMy = Path
            ' PathMy is excluded from XML, so it is set here to keep later SaveXml and LoadXml
            ' calls on the loaded object pointed at the same file.
            Instance.PathMy = Path

        End Sub

        Public Sub SetDefault()
            ' Bare Path resolves to Config.Path, because this class's own member is named PathMy.
            _PathMy = Path.PathSequence

            _Start = _DEF_START_SEC
            _Stop = _DEF_STOP_SEC
            _Repeat = _DEF_REPEAT_NUM

            _IsRotKept = _DEF_IS_ROT_KEPT
        End Sub

        Public Sub LoadXml(ByRef Instance As Sequence, _
                           Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Storage.Folder.Create(Path)

            Using sr As IO.StreamReader = _
                  New IO.StreamReader(Path, New Text.UTF8Encoding(False))
                Dim serializer As XmlSerializer
                serializer = New XmlSerializer(GetType(Sequence))
                ' Rebinds the caller's variable to a new object that starts from constructor
                ' defaults before the XML values are applied.
                Instance = DirectCast(serializer.Deserialize(sr), Sequence)
            End Using

        End Sub

        Public Sub SaveXml(ByVal Instance As Sequence, _
                           Optional ByVal Path As String = Nothing)

            If String.IsNullOrEmpty(Path) Then
                Path = _PathMy
            End If

            Storage.Folder.Create(Path)

            Using sw As IO.StreamWriter = _
                  New IO.StreamWriter(Path, False, New Text.UTF8Encoding(False))
                Dim serializer As XmlSerializer
                serializer = New XmlSerializer(GetType(Sequence))
                serializer.Serialize(sw, Instance)
            End Using

        End Sub

    End Class

End Namespace

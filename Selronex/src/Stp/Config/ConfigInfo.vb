' Holds two settings objects that are read from and written to XML files through XmlSerializer:
' Main, with the two startup stopwatch flags, and Info, with a folder path. The constructor of
' each calls SetDefault, which sets the file path and the default values. Initialize then tries
' LoadXml; if that read throws, it saves the caller's instance and reads it back. LoadXml replaces
' the caller's variable through ByRef, so settings missing from the file keep the values the
' constructor set. The file path is marked XmlIgnore and lives only in memory.
Imports Selronex.Stp
Namespace Stp.Config

    <Serializable()> _
    <ComponentModel.TypeConverter(GetType(Selronex.Stp.Custom.PropertyDisplayConverter))> _
    Public Class Main

        ''' <summary>
        ''' Shared default for both stopwatch flags. XmlSerializer omits a property whose value
        ''' matches its DefaultValue, so a False flag is not written and the constructor restores
        ''' False on load.
        ''' </summary>
        Private Const _DEF_STW As Boolean = False

        Private _PathMy As String
        Private _StwVisible As Boolean
        Private _StwAuto As Boolean


        Public Sub New()
            SetDefault()
        End Sub


        <ComponentModel.Browsable(False)> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property Path() As String
            Get
                Return Me._PathMy
            End Get
            Set(value As String)
                Me._PathMy = value
            End Set
        End Property


        ''' <summary>
        ''' startup stopwatchをvisibleにする
        ''' </summary>
        <System.ComponentModel.DefaultValue(_DEF_STW)> _
        Public Property StwVisible() As Boolean
            Get
                Return Me._StwVisible
            End Get
            Set(ByVal value As Boolean)
                Me._StwVisible = value
            End Set
        End Property


        ''' <summary>
        ''' startup stopwatchを自動実行にする
        ''' </summary>
        <System.ComponentModel.DefaultValue(_DEF_STW)> _
        Public Property StwAuto() As Boolean
            Get
                Return Me._StwAuto
            End Get
            Set(ByVal value As Boolean)
                Me._StwAuto = value
            End Set
        End Property


        ''' <summary>
        ''' Uses the stored path when Path is Nothing or empty. Any exception from the first read,
        ''' such as a missing or malformed file, makes it write Instance's current values and read
        ''' them again, so an unreadable file is overwritten. An exception from that save or the
        ''' second read reaches the caller.
        ''' </summary>
        Public Sub Initialize(ByRef Instance As Main, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._PathMy
            Try
                Me.LoadXml(Instance, Path)
            Catch ex As Exception
                Me.SaveXml(Instance, Path)
                Me.LoadXml(Instance, Path)
            End Try
            ' Path is stored on the object this method runs on. The object now in Instance keeps
            ' the path its own constructor set.
            Me._PathMy = Path
        End Sub

        ''' <summary>
        ''' XmlSerializer runs the parameterless constructor, so these values also apply before the
        ''' file's elements are read.
        ''' </summary>
        Public Sub SetDefault()
            Me._PathMy = Config.Path.PathMain

            'Default Value
            Me._StwVisible = _DEF_STW
            Me._StwAuto = _DEF_STW
        End Sub

        Public Sub LoadXml(ByRef Instance As Main, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._PathMy
            Storage.Folder.Create(System.IO.Path.GetDirectoryName(Path), Nothing)

            ' The reader still detects a byte order mark if one is present, even though SaveXml
            ' writes none.
            Using sr As New IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
                Dim xs As New Xml.Serialization.XmlSerializer(GetType(Main))
                ' The new object replaces the caller's reference, and the object this method runs
                ' on is left unchanged.
                Instance = DirectCast(xs.Deserialize(sr), Main)
            End Using
        End Sub

        Public Sub SaveXml(ByVal Instance As Main, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._PathMy
            Storage.Folder.Create(System.IO.Path.GetDirectoryName(Path), Nothing)

            ' Append False truncates any existing file, so each save replaces the whole document.
            Using sw As New IO.StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
                Dim xs As New Xml.Serialization.XmlSerializer(GetType(Main))
                xs.Serialize(sw, Instance)
            End Using
        End Sub

    End Class

    '--------------------------------

    ''' <summary>Custom application configuration class.</summary>
    <Serializable()> _
    <ComponentModel.TypeConverter(GetType(Selronex.Stp.Custom.PropertyDisplayConverter))> _
    Public Class Info

        ''' <summary>
        ''' Evaluated once, when Info is first used, and returned by DefaultPathStpFolder.
        ''' SetDefault calls the same method again for each instance.
        ''' </summary>
        Private Shared _DEF_PATH_STP As String = Storage.FolderPath.MyDocCompanyStpProduct()

        Private _PathMy As String
        Private _PathStp As String

        <Xml.Serialization.XmlIgnore()> _
        Public Shared ReadOnly Property DefaultPathStpFolder() As String
            Get
                Return _DEF_PATH_STP
            End Get
        End Property


        Public Sub New()
            SetDefault()
        End Sub


        <ComponentModel.Browsable(False)> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property PathMy() As String
            Get
                Return Me._PathMy
            End Get
            Set(value As String)
                Me._PathMy = value
            End Set
        End Property


        <System.ComponentModel.DefaultValue("")> _
        Public Property PathStp() As String
            Get
                Return Me._PathStp
            End Get
            Set(value As String)
                Me._PathStp = value
            End Set
        End Property


        Public Sub Initialize(ByRef Instance As Info, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._PathMy
            Try
                Me.LoadXml(Instance, Path)
            Catch ex As Exception
                Me.SaveXml(Instance, Path)
                Me.LoadXml(Instance, Path)
            End Try
            Me._PathMy = Path
        End Sub

        Public Sub SetDefault()
            ' Path here resolves to the Config.Path type, because Info has no member with that
            ' name.
            Me._PathMy = Path.PathInfo

            'Default Value
            Me._PathStp = Storage.FolderPath.MyDocCompanyStpProduct()
        End Sub

        Public Sub LoadXml(ByRef Instance As Info, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._PathMy
            Storage.Folder.Create(System.IO.Path.GetDirectoryName(Path), Nothing)

            Using sr As New IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
                Dim xs As New Xml.Serialization.XmlSerializer(GetType(Info))
                Instance = DirectCast(xs.Deserialize(sr), Info)
            End Using
        End Sub

        Public Sub SaveXml(ByVal Instance As Info, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._PathMy
            Storage.Folder.Create(System.IO.Path.GetDirectoryName(Path), Nothing)

            Using sw As New IO.StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
                Dim xs As New Xml.Serialization.XmlSerializer(GetType(Info))
                xs.Serialize(sw, Instance)
            End Using
        End Sub
    End Class

End Namespace

Imports System.ComponentModel
Imports Selronex.Stp.Custom

Namespace Firmware
    ''' <summary>
    ''' Base of the firmware transmission settings (ConfigC28, ConfigH8, ConfigM3): the path of the
    ''' settings file itself and the transmission log output, which every Trans class reads after a
    ''' transfer.
    ''' </summary>
    <Serializable()> _
    Public MustInherit Class BaseConfig

        Private Const _DEF_IS_LOGGED As Boolean = False
        Private Const _DEF_PATH_LOG As String = ""

        ''' <summary>
        ''' Settings file path used when Initialize, LoadXml or SaveXml get no path.
        ''' </summary>
        Protected _PathMy As String
        Private _IsLogged As Boolean
        Private _PathLog As String

        Protected Sub New(ByVal PathMy As String)
            _PathMy = PathMy
        End Sub

        ''' <summary>
        ''' Settings file path. It is not part of the file.
        ''' </summary>
        <Browsable(False)> _
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PathMy() As String
            Get
                Return _PathMy
            End Get
            Set(ByVal value As String)
                _PathMy = value
            End Set
        End Property

        <Category("04. Log Output")> _
        <PropertyDisplayName("a) Log Output")> _
        <Description("True: the transmission log is saved after each transmission.")> _
        <DefaultValue(_DEF_IS_LOGGED)> _
        Public Property IsLogged() As Boolean
            Get
                Return _IsLogged
            End Get
            Set(ByVal value As Boolean)
                _IsLogged = value
            End Set
        End Property

        <Category("04. Log Output")> _
        <PropertyDisplayName("b) Log Folder Path")> _
        <Editor(GetType(System.Windows.Forms.Design.FolderNameEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        <DefaultValue(_DEF_PATH_LOG)> _
        Public Property PathLog() As String
            Get
                Return _PathLog
            End Get
            Set(ByVal value As String)
                _PathLog = value
            End Set
        End Property

        ''' <summary>
        ''' Derived classes call this first and then set their own defaults.
        ''' </summary>
        Public Overridable Sub SetDefault()
            _IsLogged = _DEF_IS_LOGGED
            _PathLog = _DEF_PATH_LOG
        End Sub

    End Class
End Namespace

' Keeps per-form window settings in one XML file whose root element is forms. FormConfigCollection
' owns an array with one FormConfig slot per FormIndex value; the constructor sizes it and fills
' it with defaults before any file is read. The array itself is not serialized. XmlSerializer goes
' through the ID00 to ID24 properties instead, each bound to a fixed index, so an element's name
' decides which slot its entry fills. Loading and saving follow the same load-or-create cycle as
' Main and Info, and FormConfig.SaveFormProperty copies a live form's position and opacity into a
' slot.
Namespace Stp.Config
    <Serializable()> _
    <System.Xml.Serialization.XmlRoot("forms")> _
    Public Class FormConfigCollection

        Private _Path As String
        ''' <summary>
        ''' Indexed by position. After construction every slot holds a FormConfig, never Nothing.
        ''' </summary>
        Private _Forms() As FormConfig


        Public Sub New()
            ' The IDxx properties reach index 31, so FormIndex must yield at least 32 values, or
            ' those accessors throw IndexOutOfRangeException.
            Dim vAmt As Integer = [Enum].GetValues(GetType(Selronex.Stp.Defined.FormIndex)).Length
            ' Array.Resize on the field, which is still Nothing here, creates a new array with
            ' vAmt empty slots.
            Array.Resize(_Forms, vAmt)

            ' Must follow the resize, because SetDefault loops over the array's length and would
            ' otherwise meet a Nothing array.
            SetDefault()
        End Sub


        <ComponentModel.Browsable(False)> _
        <Xml.Serialization.XmlIgnore()> _
        Public Property Path() As String
            Get
                Return Me._Path
            End Get
            Set(value As String)
                Me._Path = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the whole array out of the XML; only the slots exposed by the IDxx
        ''' properties are written and read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property Form() As FormConfig()
            Get
                Return Me._Forms
            End Get
            Set(ByVal value() As FormConfig)
                Me._Forms = value
            End Set
        End Property

        ''' <summary>
        ''' ID00 to ID14 map to indexes 6 to 20, and ID15 to ID24 map to 22 to 31. For example, an
        ''' ID03 element in the file goes to slot 9. Slots 0 to 5 and 21 have no property, so they
        ''' are never saved and always come back with FormConfig defaults after a load.
        ''' EditorBrowsable(Never) hides these properties from IntelliSense, while they stay public
        ''' for XmlSerializer.
        ''' </summary>
        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID00() As FormConfig
            Get
                Return Me._Forms(6)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(6) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID01() As FormConfig
            Get
                Return Me._Forms(7)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(7) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID02() As FormConfig
            Get
                Return Me._Forms(8)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(8) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID03() As FormConfig
            Get
                Return Me._Forms(9)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(9) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID04() As FormConfig
            Get
                Return Me._Forms(10)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(10) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID05() As FormConfig
            Get
                Return Me._Forms(11)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(11) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID06() As FormConfig
            Get
                Return Me._Forms(12)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(12) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID07() As FormConfig
            Get
                Return Me._Forms(13)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(13) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID08() As FormConfig
            Get
                Return Me._Forms(14)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(14) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID09() As FormConfig
            Get
                Return Me._Forms(15)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(15) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID10() As FormConfig
            Get
                Return Me._Forms(16)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(16) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID11() As FormConfig
            Get
                Return Me._Forms(17)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(17) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID12() As FormConfig
            Get
                Return Me._Forms(18)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(18) = value
            End Set
        End Property

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID13() As FormConfig
            Get
                Return Me._Forms(19)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(19) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID14() As FormConfig
            Get
                Return Me._Forms(20)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(20) = value
            End Set
        End Property

        ''' <summary>
        ''' The numbering jumps from slot 20 to slot 22 here. Changing any of these indexes changes
        ''' which stored entry a slot receives from existing files.
        ''' </summary>
        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID15() As FormConfig
            Get
                Return Me._Forms(22)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(22) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID16() As FormConfig
            Get
                Return Me._Forms(23)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(23) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID17() As FormConfig
            Get
                Return Me._Forms(24)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(24) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID18() As FormConfig
            Get
                Return Me._Forms(25)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(25) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID19() As FormConfig
            Get
                Return Me._Forms(26)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(26) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID20() As FormConfig
            Get
                Return Me._Forms(27)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(27) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID21() As FormConfig
            Get
                Return Me._Forms(28)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(28) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID22() As FormConfig
            Get
                Return Me._Forms(29)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(29) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID23() As FormConfig
            Get
                Return Me._Forms(30)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(30) = value
            End Set
        End Property

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)> _
        Public Property ID24() As FormConfig
            Get
                Return Me._Forms(31)
            End Get
            Set(ByVal value As FormConfig)
                Me._Forms(31) = value
            End Set
        End Property

        ''' <summary>
        ''' Any failure of the first read makes it write Instance to the file and read it back, so a
        ''' malformed file is overwritten. Errors from that save or the second read reach the
        ''' caller. The chosen path is then stored on Me, not on the loaded object.
        ''' </summary>
        Public Sub Initialize(ByRef Instance As FormConfigCollection, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._Path
            Try
                Me.LoadXml(Instance, Path)
            Catch ex As Exception
                Me.SaveXml(Instance, Path)
                Me.LoadXml(Instance, Path)
            End Try
            Me._Path = Path
        End Sub

        ''' <summary>
        ''' Also runs from the constructor, and so before XmlSerializer reads any elements; every
        ''' slot missing from the file therefore ends up as a default FormConfig. Calling it later
        ''' discards all positions and opacities held in memory.
        ''' </summary>
        Public Sub SetDefault()
            'Default Value
            Me._Path = Config.Path.PathForms
            For i As Integer = 0 To Me._Forms.Length - 1
                Me._Forms(i) = New FormConfig
            Next
        End Sub

        ''' <summary>
        ''' The new object replaces the caller's reference. Its Path is the PathForms default from
        ''' its constructor, because Path is XmlIgnore.
        ''' </summary>
        Public Sub LoadXml(ByRef Instance As FormConfigCollection, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._Path
            Storage.Folder.Create(System.IO.Path.GetDirectoryName(Path), Nothing)

            Using sr As New IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
                Dim xs As New Xml.Serialization.XmlSerializer(GetType(FormConfigCollection))
                Instance = DirectCast(xs.Deserialize(sr), FormConfigCollection)
            End Using
        End Sub

        Public Sub SaveXml(ByVal Instance As FormConfigCollection, Optional ByVal Path As String = Nothing)
            If (String.IsNullOrEmpty(Path)) Then Path = Me._Path
            Storage.Folder.Create(System.IO.Path.GetDirectoryName(Path), Nothing)

            ' Append False overwrites the file. UTF8Encoding(False) writes it without a byte order
            ' mark, which is the form LoadXml reads back.
            Using sw As New IO.StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
                Dim xs As New Xml.Serialization.XmlSerializer(GetType(FormConfigCollection))
                xs.Serialize(sw, Instance)
            End Using
        End Sub
    End Class


    <Serializable()> _
    Public Class FormConfig

        ''' <summary>
        ''' These defaults are used both by Initialize and by the DefaultValue attributes.
        ''' XmlSerializer omits properties that equal their DefaultValue, so a form at (0, 0) with
        ''' opacity 1.0 and auto-open off is written as an empty element and restored from these
        ''' constants. An opacity of 1.0 is fully opaque on Form.Opacity's 0.0 to 1.0 scale.
        ''' </summary>
        Private Const _DEF_LEFT As Integer = 0
        Private Const _DEF_TOP As Integer = 0
        Private Const _DEF_OPA As Double = 1.0
        Private Const _DEF_AUTO_OPENED As Boolean = False

        Private _Left As Integer
        Private _Top As Integer
        Private _Opacity As Double
        Private _IsAutoOpened As Boolean

        Public Sub New()
            Initialize()
        End Sub


        <System.ComponentModel.DefaultValue(_DEF_LEFT)> _
        Public Property Left() As Integer
            Get
                Return Me._Left
            End Get
            Set(ByVal value As Integer)
                Me._Left = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_TOP)> _
        Public Property Top() As Integer
            Get
                Return Me._Top
            End Get
            Set(ByVal value As Integer)
                Me._Top = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_OPA)> _
        Public Property Opacity() As Double
            Get
                Return Me._Opacity
            End Get
            Set(ByVal value As Double)
                Me._Opacity = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue(_DEF_AUTO_OPENED)> _
        Public Property IsAutoOpened() As Boolean
            Get
                Return Me._IsAutoOpened
            End Get
            Set(value As Boolean)
                Me._IsAutoOpened = value
            End Set
        End Property

        ''' <summary>
        ''' Not serialized itself. It reads and writes the same two fields as Left and Top, so it
        ''' always agrees with them.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        <ComponentModel.Browsable(False)> _
        Public Property Location() As System.Drawing.Point
            Get
                Return New Point(Me._Left, Me._Top)
            End Get
            Set(ByVal value As System.Drawing.Point)
                Me._Left = value.X
                Me._Top = value.Y
            End Set
        End Property


        ''' <summary>
        ''' Called from the constructor, so each entry XmlSerializer creates starts from these
        ''' defaults and takes only the values found in its element.
        ''' </summary>
        Public Sub Initialize()
            Me._Left = _DEF_LEFT
            Me._Top = _DEF_TOP
            Me._Opacity = _DEF_OPA
            Me._IsAutoOpened = _DEF_AUTO_OPENED
        End Sub

        ''' <summary>
        ''' Copies the live form's values: a form at (120, 45) with Opacity 0.8 gives Left 120, Top
        ''' 45 and Opacity 0.8. IsAutoOpened is left unchanged, and nothing is written to disk until
        ''' FormConfigCollection.SaveXml runs on a collection holding this entry.
        ''' </summary>
        Public Sub SaveFormProperty(ByVal frmObj As Windows.Forms.Form)
            With frmObj
                ' Form.Left and Form.Top are screen coordinates for a top-level form, or client
                ' coordinates of the parent for a child control.
                Me._Left = .Left
                Me._Top = .Top
                Me._Opacity = .Opacity
            End With
        End Sub

    End Class
End Namespace

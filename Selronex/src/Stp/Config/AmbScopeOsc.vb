' Holds the oscilloscope view settings and saves them to XML with XmlSerializer: one
' ScopeCommonSetting, one ScopeChannelSetting per channel, and limits on drawing areas and axis
' divisions. The constructor builds the channel array and its objects before it calls SetDefault,
' because SetDefault pushes each limit to every channel through the SetMaxNum methods. Those
' methods store the count on this object and also forward it to each channel; the plain property
' setters only store it. Channels reach the XML only through the hidden Ch0 to Ch5 properties,
' since Ch is ignored by the serializer. Initialize loads the file and recreates it from the
' passed instance when loading throws.
Imports Selronex.Stp.Protocol.AmbHandle
Imports Selronex.Stp.Storage
Imports System.ComponentModel
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.IO

Namespace Stp.Config

  <Serializable()>
  Public Class AmbScopeOsc

    ''' <summary>
    ''' The DefaultValue attributes below use these constants; XmlSerializer omits a property equal
    ''' to its default, and on load that property keeps the value set by the constructor's
    ''' SetDefault.
    ''' </summary>
    Private Const _DEF_PATH_DATA As String = ""
    Private Const _DEF_HANDLE_USED As Boolean = False
    Private Const _DEF_REPEATED As Boolean = False
    Private Const _DEF_SPCT As Boolean = False
    Private Const _DEF_MAX_AREA As Integer = 2
    Private Const _DEF_MAX_DIV_MAG As Integer = 10
    Private Const _DEF_MAX_DIV_TIME As Integer = 12
    Private Const _DEF_MAX_DIV_DB As Integer = 10
    Private Const _DEF_MAX_DIV_FRQ As Integer = 10

    Public Sub New()

      ' The channel count comes from ScopeSetting.MaxChannelNum; the array starts as Nothing, and
      ' Array.Resize creates it with every element Nothing.
      Array.Resize(Of ScopeChannelSetting)(_Ch, Protocol.AmbHandle.ScopeSetting.MaxChannelNum)

      ' _Settings is the backing field of the Settings auto-property; TimeRange and FrqDivValue
      ' read it, and a loaded file replaces it through the Settings setter.
      _Settings = New ScopeCommonSetting()

      ' Every slot must hold an object before SetDefault runs, because its Set calls dereference
      ' each channel.
      For i As Integer = 0 To _Ch.Length - 1
        _Ch(i) = New ScopeChannelSetting()
      Next

      SetDefault()

    End Sub

    ''' <summary>
    ''' 인스턴스 내부 데이터가 어떤 파일과 맵핑되는지 표시
    ''' </summary>
    ''' <remarks>클래스 내부 속성의 Save, Load등의 명령을 수행하고자 할 때, 경로를 파라미터로 넘겨주지 않는경우 이 변수에 기록된 경로를 사용하게 된다.</remarks>
    <Browsable(False)>
    <XmlIgnore()>
    Public Property PathMy As String

    ''' <summary>수집 데이터가 기록되어 있는 폴더 경로</summary>
    Private _PathData As String

    Private _IsHandleUsed As Boolean
    Private _IsRepeated As Boolean
    Private _IsSpct As Boolean

    ''' <summary>사용자 인터페이스에 표현될 drawing area의 최대 개수 설정 저장</summary>
    Private _MaxNumArea As Integer

    ''' <summary>각각의 drawing area 그래픽의 magnitude축 최대 division 개수 설정 저장</summary>
    Private _MaxNumDivMag As Integer

    ''' <summary>각각의 drawing area 그래픽의 time axis축 최대 division 개수 설정 저장</summary>
    Private _MaxNumDivTime As Integer

    ''' <summary>각각의 drawing area 그래픽의 db 축 최대 division 개수 설정 저장</summary>
    Private _MaxNumDivDb As Integer

    ''' <summary>각각의 drawing area 그래픽의 Frequency축 최대 division 개수 설정 저장</summary>
    Private _MaxNumDivFrq As Integer

    ''' <summary>
    ''' Time-per-division times the time division count, e.g. 0.5 per division × 12 divisions = 6;
    ''' it is XmlIgnore, so it is never saved.
    ''' </summary>
    <XmlIgnore()>
    Public ReadOnly Property TimeRange() As Double
      Get
        Return _Settings.TimeDivValue * _MaxNumDivTime
      End Get
    End Property

    ''' <summary>각 division 당 주파수 크기</summary>
    <XmlIgnore()>
    Public ReadOnly Property FrqDivValue() As Double
      Get
        ' E.g. a maximum frequency of 1000 over 10 divisions gives 100 per division; it reads the
        ' field, so a new count set through either MaxNumDivFrq or SetMaxNumDivFrq applies at
        ' once.
        Return _Settings.MaxFrqValue / _MaxNumDivFrq
      End Get
    End Property

    <DefaultValue(_DEF_PATH_DATA)>
    Public Property DataFolderPath() As String
      Get
        Return _PathData
      End Get
      Set(ByVal value As String)
        _PathData = value
      End Set
    End Property

    <DefaultValue(_DEF_HANDLE_USED)>
    Public Property IsHandleUsed() As Boolean
      Get
        Return _IsHandleUsed
      End Get
      Set(ByVal value As Boolean)
        _IsHandleUsed = value
      End Set
    End Property

    <DefaultValue(_DEF_REPEATED)>
    Public Property IsRepeated() As Boolean
      Get
        Return _IsRepeated
      End Get
      Set(ByVal value As Boolean)
        _IsRepeated = value
      End Set
    End Property

    <DefaultValue(_DEF_SPCT)>
    Public Property IsSpctrum() As Boolean
      Get
        Return _IsSpct
      End Get
      Set(ByVal value As Boolean)
        _IsSpct = value
      End Set
    End Property

    ''' <summary>
    ''' This setter, like the other MaxNumDiv setters, stores the count only, while
    ''' SetMaxNumDrawingArea also forwards it to each channel; XmlSerializer uses the setter, so a
    ''' loaded count reaches the channels only if a caller then calls the Set method.
    ''' </summary>
    <DefaultValue(_DEF_MAX_AREA)>
    Public Property MaxNumDrawingArea() As Integer
      Get
        Return _MaxNumArea
      End Get
      Set(ByVal value As Integer)
        _MaxNumArea = value
      End Set
    End Property

    <DefaultValue(_DEF_MAX_DIV_MAG)>
    Public Property MaxNumDivMag() As Integer
      Get
        Return _MaxNumDivMag
      End Get
      Set(ByVal value As Integer)
        _MaxNumDivMag = value
      End Set
    End Property

    <DefaultValue(_DEF_MAX_DIV_TIME)>
    Public Property MaxNumDivTime() As Integer
      Get
        Return _MaxNumDivTime
      End Get
      Set(ByVal value As Integer)
        _MaxNumDivTime = value
      End Set
    End Property

    <DefaultValue(_DEF_MAX_DIV_DB)>
    Public Property MaxNumDivDb() As Integer
      Get
        Return _MaxNumDivDb
      End Get
      Set(ByVal value As Integer)
        _MaxNumDivDb = value
      End Set
    End Property

    <DefaultValue(_DEF_MAX_DIV_FRQ)>
    Public Property MaxNumDivFrq() As Integer
      Get
        Return _MaxNumDivFrq
      End Get
      Set(ByVal value As Integer)
        _MaxNumDivFrq = value
      End Set
    End Property

    ''' <summary>
    ''' An auto-property, serialized as a nested element and read by TimeRange and FrqDivValue.
    ''' </summary>
    Public Property Settings() As ScopeCommonSetting

    ''' <summary>
    ''' Oscillosocpe CH의 개별 설정
    ''' </summary>
    ''' <remarks></remarks>
    <XmlIgnore()>
    Public ReadOnly Property Ch() As ScopeChannelSetting()
      Get
        ' Returns the live array, so changing an element changes what Ch0 to Ch5 serialize.
        Return _Ch
      End Get
    End Property

    Private _Ch() As ScopeChannelSetting


    ''' <summary>
    ''' Ch0 to Ch5 exist for XmlSerializer, which ignores Ch. Each one reads or replaces a single
    ''' array slot, so the array needs at least six elements, and no channel past index 5 is saved.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property Ch0() As ScopeChannelSetting
      Get
        Return _Ch(0)
      End Get
      Set(ByVal value As ScopeChannelSetting)
        _Ch(0) = value
      End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property Ch1() As ScopeChannelSetting
      Get
        Return _Ch(1)
      End Get
      Set(ByVal value As ScopeChannelSetting)
        _Ch(1) = value
      End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property Ch2() As ScopeChannelSetting
      Get
        Return _Ch(2)
      End Get
      Set(ByVal value As ScopeChannelSetting)
        _Ch(2) = value
      End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property Ch3() As ScopeChannelSetting
      Get
        Return _Ch(3)
      End Get
      Set(ByVal value As ScopeChannelSetting)
        _Ch(3) = value
      End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property Ch4() As ScopeChannelSetting
      Get
        Return _Ch(4)
      End Get
      Set(ByVal value As ScopeChannelSetting)
        _Ch(4) = value
      End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Property Ch5() As ScopeChannelSetting
      Get
        Return _Ch(5)
      End Get
      Set(ByVal value As ScopeChannelSetting)
        _Ch(5) = value
      End Set
    End Property


    Public Sub Initialize(ByRef Instance As AmbScopeOsc, Optional Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      ' Any exception on the first load, such as a missing file or malformed XML, overwrites the
      ' path with the contents of Instance and reads it back; a second failure propagates and
      ' leaves both PathMy values unchanged.
      Try
        LoadXml(Instance, Path)
      Catch ex As Exception
        SaveXml(Instance, Path)
        LoadXml(Instance, Path)
      End Try

      ' Updated only after a successful load, on this object and on the one now in Instance.
      _PathMy = Path
      Instance.PathMy = Path

    End Sub

    Public Sub SetDefault()
      ' Path here is the Config.Path type, since this method has no parameter of that name.
      _PathMy = Path.PathAmbScopeOsc

      ' The default data folder comes from FolderPath, not from _DEF_PATH_DATA.
      _PathData = FolderPath.MyDocCompanyStpProduct()
      _IsHandleUsed = _DEF_HANDLE_USED
      _IsRepeated = _DEF_REPEATED
      _IsSpct = _DEF_SPCT
      _MaxNumArea = _DEF_MAX_AREA
      _MaxNumDivMag = _DEF_MAX_DIV_MAG
      _MaxNumDivTime = _DEF_MAX_DIV_TIME
      _MaxNumDivDb = _DEF_MAX_DIV_DB
      _MaxNumDivFrq = _DEF_MAX_DIV_FRQ

      ' Re-applies each count through its Set method so that every channel receives the same
      ' limits as this object.
      SetMaxNumDrawingArea(_MaxNumArea)
      SetMaxNumDivMag(_MaxNumDivMag)
      SetMaxNumDivTime(_MaxNumDivTime)
      SetMaxNumDivDb(_MaxNumDivDb)
      SetMaxNumDivFrq(_MaxNumDivFrq)
    End Sub

    ''' <summary>
    ''' Accepts any Integer and forwards it unchanged to each channel.
    ''' </summary>
    Public Sub SetMaxNumDrawingArea(ByVal Value As Integer)
      _MaxNumArea = Value

      For i As Integer = 0 To _Ch.Length - 1
        _Ch(i).SetMaxNumDrawingArea(Value)
      Next
    End Sub

    ''' <summary>
    ''' Like SetMaxNumDrawingArea, this method and the other division methods also store the
    ''' count here, so TimeRange and FrqDivValue use the new value.
    ''' </summary>
    Public Sub SetMaxNumDivMag(ByVal Value As Integer)
      _MaxNumDivMag = Value
      For i As Integer = 0 To _Ch.Length - 1
        _Ch(i).SetMaxNumDivMagnitude(Value)
      Next
    End Sub

    Public Sub SetMaxNumDivTime(ByVal Value As Integer)
      _MaxNumDivTime = Value
      For i As Integer = 0 To _Ch.Length - 1
        _Ch(i).SetMaxNumDivTime(Value)
      Next
    End Sub

    Public Sub SetMaxNumDivDb(ByVal Value As Integer)
      _MaxNumDivDb = Value
      For i As Integer = 0 To _Ch.Length - 1
        _Ch(i).SetMaxNumDivDb(Value)
      Next
    End Sub

    Public Sub SetMaxNumDivFrq(ByVal Value As Integer)
      _MaxNumDivFrq = Value
      For i As Integer = 0 To _Ch.Length - 1
        _Ch(i).SetMaxNumDivFrq(Value)
      Next
    End Sub

    ''' <summary>
    ''' Only forwards the scale to each channel; nothing is stored on this object, so loading or
    ''' SetDefault does not re-apply it.
    ''' </summary>
    Public Sub SetFsv(ByVal Value As Scale)
      For i As Integer = 0 To _Ch.Length - 1
        _Ch(i).SetFsv(Value)
      Next
    End Sub

    ''' <summary>
    ''' Replaces the caller's variable with the deserialized object, whose channel array is built by
    ''' its constructor and then filled by the Ch0 to Ch5 setters.
    ''' </summary>
    Public Sub LoadXml(ByRef Instance As AmbScopeOsc, Optional Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      Folder.Create(Path)

      ' A missing file or unreadable XML throws and is left to the caller, which Initialize relies
      ' on.
      Using sr As New System.IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
        Dim xs As New XmlSerializer(GetType(AmbScopeOsc))

        ' Deserialize returns Object, which is converted implicitly to AmbScopeOsc.
        Instance = xs.Deserialize(sr)
      End Using

    End Sub

    Public Sub SaveXml(Instance As AmbScopeOsc, Optional Path As String = Nothing)

      If String.IsNullOrEmpty(Path) Then
        Path = _PathMy
      End If

      Selronex.Stp.Storage.Folder.Create(Path)

      ' Overwrites any existing file and writes UTF-8 without a byte-order mark.
      Using sw As New StreamWriter(Path, False, New System.Text.UTF8Encoding(False))
        Dim xs As New XmlSerializer(GetType(AmbScopeOsc))

        ' Writes the public read/write properties, including Settings and Ch0 to Ch5; XmlIgnore
        ' members, computed values and properties equal to their DefaultValue are skipped.
        xs.Serialize(sw, Instance)
      End Using

    End Sub

  End Class

End Namespace

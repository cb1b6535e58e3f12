' Reads one identification content per request through the 0x24 handle. SetReadParamContentsType
' stages which content to request and ApplyReadParam sends it. SetReadValues then stores the
' decoded text in the slot named by the response's ContentsType word. Contents holds one string
' per ContentsIndex value and keeps earlier results, so successive requests fill it in turn; Clear
' resets every slot to Nothing.
Namespace Protocol.AmbHandle
''' <summary>Identification読込みハンドル</summary>
Public Class Identification
    Inherits Base

    ''' <summary>
    ''' Each content string is exactly this many 16-bit words, read from ContentsTopPtr onward.
    ''' </summary>
    Private Const _NUM_CONTENTS As Integer = 15
    Private Const _NUM_PRM_READ As Integer = 1

    ''' <summary>Contents</summary>
    Private _Contents() As String

    ''' <summary>
    ''' Word positions in the read buffer: PumpId at 0, ContentsType at 1, and content text at 2 to
    ''' 16.
    ''' </summary>
    Private Enum ItemIndex
        PumpId
        ContentsType
        ContentsTopPtr
    End Enum

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Read handle
        InitializeReadHandle(Convert.ToByte(&H24))

        ' サイズ変更
        Array.Resize(_Contents, [Enum].GetValues(GetType(ContentsIndex)).Length)

        ' 初期化
        Clear()
    End Sub

    ' ========================================================================
    ' データ
    ' ========================================================================
    ''' <summary>
    ''' Pump ID
    ''' </summary>
    Public ReadOnly Property PumpId() As Item.Int16Item
        Get
            Return _WordData(1)(ItemIndex.PumpId)
        End Get
    End Property

    ''' <summary>
    ''' Content Type
    ''' </summary>
    Public ReadOnly Property ContentsType() As Item.Int16Item
        Get
            Return _WordData(1)(ItemIndex.ContentsType)
        End Get
    End Property

    ''' <summary>
    ''' Contents
    ''' </summary>
    Public ReadOnly Property Contents() As String()
        Get
            Return _Contents
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing until this content has been read since the last Clear.
    ''' </summary>
    Public ReadOnly Property AmbCtrlVersion() As String
        Get
            Return _Contents(ContentsIndex.AmbCtrlVersion)
        End Get
    End Property

    Public ReadOnly Property AmbParamVersion() As String
        Get
            Return _Contents(ContentsIndex.AmbParamVersion)
        End Get
    End Property

    Public ReadOnly Property AmbCtrlDescription() As String
        Get
            Return _Contents(ContentsIndex.AmbCtrlDescription)
        End Get
    End Property

    Public ReadOnly Property AmbParamDescription() As String
        Get
            Return _Contents(ContentsIndex.AmbParamDescription)
        End Get
    End Property

    ''' <summary>
    ''' 初期化
    ''' </summary>
    Public Shadows Sub Initialize()
        MyBase.Initialize()
        Clear()
    End Sub

    ''' <summary>
    ''' クリア
    ''' </summary>
    Private Sub Clear()
        MyBase.Clear()

        Array.Clear(_Contents, 0, _Contents.Length)
    End Sub

    ''' <summary>
    '''  ContentsType(要求項目)指定 pre process
    ''' </summary>
    ''' <param name="Index">ContentsType</param>
    Public Sub SetReadParamContentsType(ByVal Index As ContentsIndex)
        ' Only stages the requested type; ApplyReadParam must follow to send it.
        SetParam(ItemIndex.ContentsType, Convert.ToInt16(Index))
    End Sub

    ''' <summary>
    ''' Read Param ApplyしContents type(要求項目)転送
    ''' </summary>
    Public Sub ApplyReadParam()
        ' Passes ContentsType as both the first and last index, so only that one parameter is
        ' applied.
        MyBase.ApplyReadParam(ItemIndex.ContentsType, ItemIndex.ContentsType)
    End Sub

    ' ========================================================================
    ' 値設定(Read完了時)
    ' ========================================================================
    ''' <summary>
    ''' 値設定(Read完了時)
    ''' </summary>
    ''' <remarks>Readパケット情報が入った状態で実行されます</remarks>
    Protected Overrides Sub SetReadValues()
        Dim idx As Integer

        ' Content
        idx = _WordData(1)(ItemIndex.ContentsType).Int32
        ' Any failure, such as an index outside the Contents array, surfaces as a bare Exception.
        Try
            _Contents(idx) = DecodeContentsStrings()
        Catch ex As Exception
            Throw New Exception()
        End Try

    End Sub

    Private Function DecodeContentsStrings() As String
        Dim strs As String

        strs = String.Empty
        For i As Integer = 0 To _NUM_CONTENTS - 1
            ' Each word becomes one character by its UInt16 code, with no trimming. Unused
            ' positions therefore stay in the string as whatever characters their codes give.
            strs &= System.Convert.ToChar(_WordData(1)(ItemIndex.ContentsTopPtr + i).UInt16)
        Next

        Return strs
    End Function
End Class
End Namespace

' Holds one channel's communication counters decoded from a fixed-layout text block: a channel
' number, then the last received, last sent, current received and current sent counts. Set checks
' the block against the minimum length, keeps the whole text in _SetData, and decodes the fields
' left to right. CombinedReadData writes them back in the same order. The class does not inherit
' Frame and performs no header or NAK checks of its own.
Imports Selronex.Stp.Item

Namespace Protocol.N9
    '-----------------------------------------------------------------------------------------------------------------------
    ': 通信カウント項目
    '-----------------------------------------------------------------------------------------------------------------------
    '''<summary>通信カウント項目クラス</summary>
    ''' <remarks></remarks>
    Public Class CommCountItem

        '---------------------------------------------------------------------------------------------------------------
        '   定数
        '---------------------------------------------------------------------------------------------------------------
        Private Const _LEN_DATA As Integer = 18     ' データ長

        '---------------------------------------------------------------------------------------------------------------
        '   フィールド
        '---------------------------------------------------------------------------------------------------------------
        Private _SetData As String          ' 設定データ
        ''' <summary>
        ''' Channel field, first in the block; the four Int16Item counters follow it in declaration
        ''' order.
        ''' </summary>
        Private _Ch As Int08Item            ' チャネル番号
        Private _LastRecv As Int16Item      ' 前回受信数
        Private _LastSent As Int16Item      ' 前回送信数
        Private _CrntRecv As Int16Item      ' 現在受信数
        Private _CrntSent As Int16Item      ' 現在送信数

        '---------------------------------------------------------------------------------------------------------------
        '   コンストラクタ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Initialize runs here, so every field is a fresh item before any Set.
            Initialize()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   プロパティ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>データ長取得</summary>
        Public Shared ReadOnly Property Length() As Integer
            Get
                ' Set rejects input shorter than this same 18. The field reads themselves consume
                ' Int08Item.Length + 4 × Int16Item.Length characters.
                Return _LEN_DATA
            End Get
        End Property
        ''' <summary>受信結果フォーマット</summary>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim _sb = New System.Text.StringBuilder
                ' Same order as Set decodes them, so a decoded block can be rebuilt field by
                ' field.
                _sb.Append(_Ch.Hex)
                _sb.Append(_LastRecv.Hex)
                _sb.Append(_LastSent.Hex)
                _sb.Append(_CrntRecv.Hex)
                _sb.Append(_CrntSent.Hex)
                Return _sb.ToString
            End Get
        End Property
        ''' <summary>設定データ</summary>
        Public ReadOnly Property SetData() As String
            Get
                ' Whole text passed to the last successful Set, including anything beyond the
                ' counter fields.
                Return _SetData
            End Get
        End Property
        ''' <summary>チャネル番号</summary>
        Public ReadOnly Property ChannelNumber() As Int08Item
            Get
                Return _Ch
            End Get
        End Property
        ''' <summary>前回受信数</summary>
        Public ReadOnly Property LastReceivedCount() As Int16Item
            Get
                Return _LastRecv
            End Get
        End Property
        ''' <summary>前回送信数</summary>
        Public ReadOnly Property LastSentCount() As Int16Item
            Get
                Return _LastSent
            End Get
        End Property
        ''' <summary>現在受信数</summary>
        Public ReadOnly Property CurrentReceivedCount() As Int16Item
            Get
                Return _CrntRecv
            End Get
        End Property
        ''' <summary>現在送信数</summary>
        Public ReadOnly Property CurrentSentCount() As Int16Item
            Get
                Return _CrntSent
            End Get
        End Property

        '---------------------------------------------------------------------------------------------------------------
        '   公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>初期化処理</summary>
        ''' <remarks></remarks>
        Public Sub Initialize()
            ' Creates new objects, so references obtained earlier through the properties keep
            ' their old values.
            _Ch = New Int08Item
            _LastRecv = New Int16Item
            _LastSent = New Int16Item
            _CrntSent = New Int16Item
            _CrntRecv = New Int16Item
            _SetData = String.Empty
        End Sub

        ''' <summary>データを設定</summary>
        ''' <param name="Value">データ</param>
        ''' <returns>設定結果</returns>
        ''' <remarks></remarks>
        Public Function [Set](ByVal Value As String) As Boolean
            If (String.IsNullOrEmpty(Value)) Then
                ' Nothing or empty input fails without changing any field.
                Return False
            ElseIf (Value.Length < _LEN_DATA) Then
                ' Input under 18 characters, for example a 17-character block, also fails and
                ' leaves every field untouched.
                Return False
            End If
            '
            Dim _Index As Integer = 0
            ' データのみ設定
            _SetData = Value.Substring(_Index)
            ' チャネル番号
            _Ch.Set(Value.Substring(_Index, Int08Item.Length), True)
            ' Each field starts where the previous one ended; _Index carries the running offset.
            _Index += Int08Item.Length
            ' 前回受信数
            _LastRecv.Set(Value.Substring(_Index, Int16Item.Length), True)
            _Index += Int16Item.Length
            ' 前回送信数
            _LastSent.Set(Value.Substring(_Index, Int16Item.Length), True)
            _Index += Int16Item.Length
            ' 現在受信数
            _CrntRecv.Set(Value.Substring(_Index, Int16Item.Length), True)
            _Index += Int16Item.Length
            ' 現在送信数
            _CrntSent.Set(Value.Substring(_Index, Int16Item.Length), True)
            _Index += Int16Item.Length
            ' True means _SetData and all five fields were replaced from this block.
            Return True
        End Function

    End Class
End Namespace

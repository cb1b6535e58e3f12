' Handles the "T" command, whose reply is reduced to two flags instead of data fields. Each parse
' method clears the flags, rejects empty or NAK replies, and records the reply (slot 0 for read,
' slot 1 for write). It then sets the loader flag when the whole reply starts with the read
' prefix, and the application flag when the part it examines starts with ACK. Initialize shadows
' the base method and resets both the base state and the flags.
Option Strict On

Namespace Protocol.Char

    ''' <summary>
    ''' コマンド"Test"
    ''' </summary>
    Public Class Test

        Inherits Protocol.Base.Frame

        ''' <summary>
        ''' 電文長
        ''' </summary>
        Private Const _LEN_R_MIN As Integer = 1
        Private Const _LEN_W_MIN As Integer = 1

        ''' <summary>
        ''' フィールド
        ''' </summary>
        Private _IsLd As Boolean
        Private _IsAp As Boolean

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            MyBase.InitializeCommand("T")
            Me.InitializeReadParamNum(0)
            Me.InitializeWriteParamNum(0)
            Me.Clear()

        End Sub

        ''' <summary>
        ''' LOADERテスト実行
        ''' </summary>
        Public Property IsLoaderExecuted() As Boolean
            Get
                Return _IsLd
            End Get
            Set(ByVal value As Boolean)
                _IsLd = value
            End Set
        End Property

        ''' <summary>
        ''' APPテスト実行
        ''' </summary>
        Public Property IsApplicationExecuted() As Boolean
            Get
                Return _IsAp
            End Get
            Set(ByVal value As Boolean)
                _IsAp = value
            End Set
        End Property

        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Shadows Sub Initialize()

            'BASE
            MyBase.Initialize()

            'フィールド
            Me.Clear()

        End Sub

        ''' <summary>
        ''' フィールド初期化
        ''' </summary>
        Private Sub Clear()

            _IsLd = False
            _IsAp = False

        End Sub

        ''' <summary>
        ''' 応答解析
        ''' </summary>
        ''' <param name="Value">応答データ</param>
        ''' <returns>すべてのデータを取得できた場合TRUE</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            '通信データ
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            ' Clearing first means that any failed reply leaves both flags False.
            Me.Clear()

            If String.IsNullOrEmpty(Value) Then Return False

            'NAK
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'データ
            Dim offset As Integer = Me.WriteCommand.Length

            ' At least one character after the command echo is required before the data part is
            ' taken.
            If Value.Length < offset + 1 Then Return False

            'データ部
            _CommData(0) = Value.Substring(offset)

            ' The two flags are independent: a reply may set both, one or neither, and the method
            ' still returns True.
            If Value.StartsWith(Me.StartWithReadCheck) Then
                _IsLd = True
            End If

            If Value.Substring(offset).StartsWith(Protocol.Base.CharCode.Ack) Then
                _IsAp = True
            End If

            Return True

        End Function

        ''' <summary>
        ''' 応答解析
        ''' </summary>
        ''' <param name="Value">応答データ</param>
        ''' <returns>すべてのデータを取得できた場合TRUE</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetWriteReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            '通信データ
            If IsSetCommReceived Then
                _CommRecv(1) = Value
            End If

            Me.Clear()

            If String.IsNullOrEmpty(Value) Then Return False

            'NAK
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'データ
            Dim offset As Integer = 0

            ' Unlike the read path, there is no echo to skip. Offset stays 0, and _LEN_W_MIN is
            ' the whole minimum length.
            If Value.Length < _LEN_W_MIN Then Return False

            'データ部

            _CommData(1) = Value.Substring(offset)

            If Value.StartsWith(Me.StartWithReadCheck) Then
                _IsLd = True
            End If

            ' With offset 0, this ACK test looks at the first character of the whole reply.
            If Value.Substring(offset).StartsWith(Protocol.Base.CharCode.Ack) Then
                _IsAp = True
            End If

            Return True

        End Function

    End Class

End Namespace

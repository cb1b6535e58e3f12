' Parses a reply that carries a single 16-bit image value into _Img. The class registers no
' parameters in either direction and sets no command of its own. SetReadReceived checks the
' reply's length and header, keeps the text after the command in _CommData(0), and decodes the
' first Int16Item field. Image returns that same item, and Initialize rebuilds it along with the
' Frame buffers.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N9
    ''' <summary>
    ''' ２つのコマンドの読込部分
    ''' </summary>
    Public Class InputTestBase
        Inherits Frame

        ' 定数
        Private Const _LEN_READ As Integer = 4     ' 読込長

        ' フィールド
        Private _Img As Int16Item               ' イメージ

        ' コンストラクタ
        Public Sub New()
            ' 送信（設定）パラメータ数の設定
            InitializeReadParamNum(0)
            InitializeWriteParamNum(0)
            ' Clear runs in the constructor, so Image is never Nothing, even before any reply
            ' arrives.
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   プロパティ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>受信長取得</summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' Number of characters that SetReadReceived requires after the echoed command.
                Return _LEN_READ
            End Get
        End Property
        ''' <summary>設定：イメージ</summary>
        Public ReadOnly Property Image() As Int16Item
            Get
                ' Returns the live item. SetReadReceived updates it in place, and Clear replaces
                ' it, so a reference held across Initialize keeps the old value.
                Return _Img
            End Get
        End Property

        '---------------------------------------------------------------------------------------------------------------
        '   公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        Public Shadows Sub Initialize()
            'Frameクラス初期化
            MyBase.Initialize()
            ' Shadows Frame.Initialize: _Img is reset only when this method is called through an
            ' InputTestBase reference.
            Clear()
        End Sub
        '---------------------------------------------------------------------------------------------------------------
        '   非公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        Private Sub Clear()
            ' イメージ
            _Img = New Int16Item
        End Sub

        '△△△　関連
        '----------------------------------------------------------------------------------------------------------------------
        '   メソッド
        '-----------------------------------------------------------------------------------------------------------------------
        ''' <summary>受信データを設定しチェック</summary>
        ''' <param name="Value">受信データ</param>
        ''' <param name="IsSetCommReceived">_CommRecvに値を設定する場合True</param>
        ''' <returns>受信結果</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            '-----------------------------------------------------------------------------------------------
            ' 受信したコマンド送信文字列を設定
            If (IsSetCommReceived) Then _CommRecv(0) = Value
            '-----------------------------------------------------------------------------------------------
            ' 受信データの解析
            ' "XXXXX" + "RX" + "0123"
            '  送信   応答  
            '-----------------------------------------------------------------------------------------------
            '
            If (String.IsNullOrEmpty(Value)) Then
                ' Nothing or empty input fails without setting the NAK flag.
                Return False
            ElseIf (Value.StartsWith(Base.CharCode.Nak)) Then
                ' NAK replies are flagged so callers can tell a refusal from a malformed frame.
                _IsNakRes = True
                Return False
            End If
            '
            Dim _Index As Integer = WriteCommand.Length
            '
            ' 受信データの長さをチェック
            If (Value.Length < (_Index + _LEN_READ)) Then
                ' Example: with a 7-character command, any reply shorter than 11 characters fails
                ' here.
                Return False
            End If
            ' 開始コードのチェック
            If Not Value.StartsWith(StartWithReadCheck) Then
                ' A header mismatch leaves _Img and _CommData unchanged.
                Return False
            End If
            ' データのみ設定
            _CommData(0) = Value.Substring(_Index)
            ' イメージ取得
            _Img.Set(Value.Substring(_Index, Int16Item.Length), True)
            _Index += Int16Item.Length

            ' On success, both _Img and _CommData(0) hold the new reply; characters after the
            ' image remain only in _CommData(0).
            Return True
        End Function

    End Class
End Namespace

' Handles an output test exchange that carries one 16-bit image each way. A reply to a read goes
' through SetReadReceived into the current slot, while a reply to a write goes through
' SetWriteReceived into the previous slot. TenseIndex picks the same slot in _Img, _CommRecv and
' _CommData, so both results are held side by side. The image to send is stored with
' SetWriteParamImage and read back through WriteImage.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N9
    Public Class BaseOutputTest
        Inherits Frame

        '---------------------------------------------------------------------------------------------------------------
        '   定数
        '---------------------------------------------------------------------------------------------------------------
        Private Const _LEN_READ As Integer = 4      ' 受信長
        ''' <summary>
        ''' Character count of the single write parameter, reported by WriteLength.
        ''' </summary>
        Private Const _LEN_WRITE As Integer = 4     ' 送信長

        ''' <summary>
        ''' Number of slots in _Img, one for each TenseIndex member.
        ''' </summary>
        Private Const _NUM_IMG As Integer = 2       ' イメージ数

        '---------------------------------------------------------------------------------------------------------------
        '   フィールド
        '---------------------------------------------------------------------------------------------------------------
        Private _Img() As Int16Item                ' イメージ

        '---------------------------------------------------------------------------------------------------------------
        '   コンストラクタ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' 送信（設定）パラメータ数の設定
            InitializeReadParamNum(0)
            ' One write parameter (the image) and no read parameters.
            InitializeWriteParamNum(1)
            '
            Array.Resize(_Img, _NUM_IMG)
            '
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   プロパティ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>受信長取得</summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property
        ''' <summary>送信長取得</summary>
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property
        ''' <summary>受信結果フォーマット</summary>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim _sb = New System.Text.StringBuilder
                ' Reports only the current image; the previous slot is not part of this string.
                _sb.Append(_Img(TenseIndex.Crnt).Hex)
                Return _sb.ToString
            End Get
        End Property
        ''' <summary>設定：イメージ</summary>
        Public ReadOnly Property Image() As Int16Item
            Get
                ' Live item filled by SetReadReceived; Clear replaces it.
                Return _Img(TenseIndex.Crnt)
            End Get
        End Property
        ''' <summary>設定：イメージ(前回)</summary>
        Public ReadOnly Property PreviousImage() As Int16Item
            Get
                ' Image decoded by SetWriteReceived from the reply to a write.
                Return _Img(TenseIndex.Prev)
            End Get
        End Property
        '△△△　送信関連
        '≡■ 書込イメージ
        Public ReadOnly Property WriteImage() As String
            Get
                ' Stored write parameter text at ParamIndex.Img.
                Return Me.WriteParameters(0)
            End Get
        End Property
        '---------------------------------------------------------------------------------------------------------------
        '   公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>初期化処理</summary>
        ''' <remarks></remarks>
        Public Shadows Sub Initialize()
            'Frameクラス初期化
            MyBase.Initialize()
            ' Shadows Frame.Initialize, so both image slots are reset only when called through
            ' this type.
            Clear()
        End Sub

        '---------------------------------------------------------------------------------------------------------------
        '   非公開メソッド
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>クリア処理</summary>
        ''' <remarks></remarks>
        Private Sub Clear()
            ' イメージ
            _Img(TenseIndex.Crnt) = New Int16Item
            ' Indexing here relies on the constructor's Array.Resize having sized _Img to
            ' _NUM_IMG; indexing Nothing would throw. Both slots get new objects, so items handed
            ' out earlier keep their old values.
            _Img(TenseIndex.Prev) = New Int16Item
        End Sub

        '△△△　送信関連
        '≡■ 書込イメージ設定
        Public Overloads Sub SetWriteParamImage(ByVal Value As String)
            ' The text is stored as given, at Int16Item.Length width. The Integer overload below
            ' passes the number with the same width.
            SetWriteParam(ParamIndex.Img, Value, Int16Item.Length, False)
        End Sub
        Public Overloads Sub SetWriteParamImage(ByVal Value As Integer)
            SetWriteParam(ParamIndex.Img, Value, Int16Item.Length)
        End Sub
        ''' <summary>受信データを設定しチェック</summary>
        ''' <param name="Value">受信データ</param>
        ''' <param name="IsSetCommReceived">_CommRecvに値を設定する場合True</param>
        ''' <returns>受信結果</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            '-----------------------------------------------------------------------------------------------
            ' 受信したコマンド送信文字列を設定
            If (IsSetCommReceived) Then
                ' Read replies use the current slot, so a stored write reply in the previous slot
                ' is never overwritten here.
                _CommRecv(TenseIndex.Crnt) = Value
            End If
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
                ' NAK replies are flagged so a refusal can be told apart from a bad frame.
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
                ' A header mismatch leaves both slots unchanged.
                Return False
            End If
            ' データのみ設定
            _CommData(TenseIndex.Crnt) = Value.Substring(_Index)
            ' イメージ取得
            _Img(TenseIndex.Crnt).Set(Value.Substring(_Index, Int16Item.Length), True)
            _Index += Int16Item.Length
            ' Only the current slot changes on success.
            Return True
        End Function

        ''' <summary>受信データを設定しチェック</summary>
        ''' <param name="Value">受信データ</param>
        ''' <param name="IsSetCommReceived">_CommRecvに値を設定する場合True</param>
        ''' <returns>受信結果</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetWriteReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            '-----------------------------------------------------------------------------------------------
            ' 受信したコマンド送信文字列を設定
            If (IsSetCommReceived) Then
                ' Write replies go to the previous slot, so a later read reply cannot replace
                ' them.
                _CommRecv(TenseIndex.Prev) = Value
            End If
            '-----------------------------------------------------------------------------------------------
            ' 受信データの解析
            ' "XXXXX" + "RX" + "0123"
            '  送信   応答  次の応答
            '-----------------------------------------------------------------------------------------------
            '
            If (String.IsNullOrEmpty(Value)) Then
                Return False
            ElseIf (Value.StartsWith(Base.CharCode.Nak)) Then
                _IsNakRes = True
                Return False
            End If
            '
            Dim _Index As Integer = WriteCommand.Length
            '
            ' 受信データの長さをチェック
            If (Value.Length < (_Index + _LEN_READ)) Then
                ' Same minimum as a read reply: the echoed command plus one image.
                Return False
            End If
            ' 開始コードのチェック
            If Not Value.StartsWith(StartWithReadCheck) Then
                Return False
            End If
            ' 開始コードのチェック
            If Not Value.StartsWith(StartWithWriteCheck) Then
                ' A write reply must pass both the read-header and the write-header checks. If
                ' either one differs, nothing is stored.
                Return False
            End If
            ' データのみ設定
            _CommData(TenseIndex.Prev) = Value.Substring(_Index)
            '　イメージ取得（前回設定値）
            _Img(TenseIndex.Prev).Set(Value.Substring(_Index, Int16Item.Length), True)
            _Index += Int16Item.Length

            ' Only the previous slot is updated; Image still shows the last read reply.
            Return True
        End Function

        '---------------------------------------------------------------------------------------------------------------
        '   列挙体定義
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>パラメータインデックス列挙体</summary>
        Enum ParamIndex
            Img = 0         ' イメージ
        End Enum
        ''' <summary>パラメータ時制インデックス列挙体</summary>
        Private Enum TenseIndex
            ''' <summary>
            ''' Values 0 and 1 index _Img and the first two entries of _CommRecv and _CommData.
            ''' </summary>
            Crnt = 0            ' 現在値インデックス
            Prev = 1            ' 前回値インデックス
        End Enum

    End Class
End Namespace

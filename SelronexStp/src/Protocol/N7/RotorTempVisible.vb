' Builds and parses the frames for command 70023, which carries one state value in each direction.
' On the write side, every SetWriteParamState overload turns its input into hexadecimal text and
' hands it to the string overload. On the read side, SetReadReceived validates a reply and decodes
' the state into _State, which IsVisible, State and CombinedReadData then read. Initialize has to
' be called through this type so that _State is rebuilt together with the Frame buffers.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.N7
    Public Class RotorTempVisible
        Inherits Frame
        ''' <summary>
        ''' Minimum number of characters that must follow the echoed command in a reply.
        ''' SetReadReceived rejects anything shorter, and ReadLength reports the same value.
        ''' </summary>
        Private Const _LEN_READ As Integer = 4   ' 受信長
        Private Const _LEN_WRITE As Integer = 4   ' 送信長

        '---------------------------------------------------------------------------------------------------------------
        '   フィールド
        '---------------------------------------------------------------------------------------------------------------
        Private _State As EnableActive16Item
        '---------------------------------------------------------------------------------------------------------------
        '   コンストラクタ
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            'コマンドの設定
            MyBase.InitializeCommand("70023")
            ' 送信（設定）パラメータ数の設定
            InitializeReadParamNum(0)
            InitializeWriteParamNum(1)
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
                _sb.Append(_State.Hex)
                Return _sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the live item, not a snapshot. Its value changes on the next accepted reply, and
        ''' Clear swaps in a new object, so a reference taken earlier keeps the old value.
        ''' </summary>
        Public ReadOnly Property State() As Int16Item
            Get
                Return _State
            End Get
        End Property


        ''' <summary>
        ''' True only when the decoded state is exactly 255 (hex FF), the value sent by
        ''' SetWriteParamState(True) and SetWriteParamStateVisible. Any other value, such as 1 or
        ''' 254, reads as not visible.
        ''' </summary>
        Public ReadOnly Property IsVisible() As Boolean
            Get
                Return _State.Int32 = 255
            End Get
        End Property
        ''' <summary>
        ''' Shadows Frame.Initialize rather than overriding it, so it runs only when called through
        ''' a RotorTempVisible reference. A call through a Frame variable resets the base buffers
        ''' but leaves _State holding the last reply.
        ''' </summary>
        Public Shadows Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub

        Private Sub Clear()
            ' 状態
            _State = New EnableActive16Item(&HFFI, 0)
        End Sub

        '-----------------------------------------------------------------------------------------------
        ' 送信（設定）パラメータの設定
        '-----------------------------------------------------------------------------------------------
        Public Overloads Sub SetWriteParamState(ByVal Value As String)
            ' Every other overload ends here. ParamIndex.State selects the single write slot
            ' reserved in the constructor, and Int16Item.Length is passed as the field width.
            SetWriteParam(ParamIndex.State, Value, Int16Item.Length, False)
        End Sub
        Public Overloads Sub SetWriteParamState(ByVal Value As Boolean)
            ' True maps to 255 and False to 0, so this overload sends exactly the same two values
            ' as the Visible and Invisible helpers below.
            Dim _Value As Integer = If(Value, 255, 0)
            ' ToString("X") gives uppercase hex with no padding: 255 becomes "FF" and 0 becomes
            ' "0". Any widening to the field width is left to SetWriteParam.
            SetWriteParamState(_Value.ToString("X"))
        End Sub
        Public Overloads Sub SetWriteParamState(ByVal Value As Integer)
            SetWriteParamState(Value.ToString("X"))
        End Sub
        Public Overloads Sub SetWriteParamState(ByVal Value As DisableEnableIndex)
            ' The enum is converted to its underlying number before formatting, so the member's
            ' numeric value is sent, not its name.
            SetWriteParamState(Convert.ToInt32(Value).ToString("X"))
        End Sub
        Public Overloads Sub SetWriteParamStateVisible()
            Dim _Value As Integer = Convert.ToInt32(&HFF)
            SetWriteParamState(_Value.ToString("X"))
        End Sub
        Public Overloads Sub SetWriteParamStateInvisible()
            Dim _Value As Integer = Convert.ToInt32(0)
            SetWriteParamState(_Value.ToString("X"))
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
                _CommRecv(0) = Value
            End If
            '-----------------------------------------------------------------------------------------------
            ' 受信データの解析 x23
            ' "XXXXX" + "RX" + "/XX"
            '  送信   応答  最小長
            '-----------------------------------------------------------------------------------------------
            '
            If (String.IsNullOrEmpty(Value)) Then
                ' A reply that is Nothing or empty is a plain failure and does not set the NAK
                ' flag.
                Return False
            ElseIf (Value.StartsWith(Base.CharCode.Nak)) Then
                ' A reply starting with the NAK character is flagged in _IsNakRes, so callers can
                ' tell a refusal from a malformed reply.
                _IsNakRes = True
                Return False
            End If
            '
            Dim _Index As Integer = WriteCommand.Length
            '
            ' 受信データの長さをチェック
            If Value.Length < (_Index + _LEN_READ) Then
                ' Example: with a 7-character WriteCommand, any reply shorter than 11 characters
                ' fails here, before any Substring call can run past the end.
                Return False
            End If
            ' 開始コードのチェック
            If (Not Value.StartsWith(MyBase.StartWithReadCheck)) Then
                ' A reply whose header does not match belongs to another command and is rejected.
                ' _CommData and _State are left untouched.
                Return False
            End If
            ' データのみ設定
            _CommData(0) = Value.Substring(_Index)
            '　状態取得
            _State.Set(Value.Substring(_Index, Int16Item.Length), True)
            _Index = _Index + Int16Item.Length
            ' Only this path updates _CommData(0) and _State; every earlier False return leaves
            ' both as they were.
            Return True
        End Function

        '---------------------------------------------------------------------------------------------------------------
        '   列挙体定義
        '---------------------------------------------------------------------------------------------------------------
        ''' <summary>パラメータインデックス列挙体</summary>
        Public Enum ParamIndex
            ''' <summary>
            ''' Index of the single write parameter. It must stay below the count passed to
            ''' InitializeWriteParamNum(1).
            ''' </summary>
            State = 0   '状態
        End Enum

    End Class
End Namespace

' Supplies three independent helpers for the transmission layer. ElapsedTime stamps the moments a
' transaction passes through, keeping one Long slot per ProcessIndex member read from a single
' Stopwatch, and derives phase durations by subtracting neighbouring stamps; callers need to call
' Start, then Set at each phase, then Stop. FailureMessage builds multi-line diagnostic text for
' receive failures from the offending bytes or IDs. Settings holds the protocol options, restores
' their defaults through Initialize, and clamps counts to at least 1 and times to at least 0 when
' they are assigned.
Namespace Protocol.Transmission

    '************************************************************************************************
    ''' <summary>経過時間【取得】</summary>
    ''' <remarks>
    ''' StopWatchクラスを使用する
    ''' Startメソッド：計測開始！（新規作成の時点で起動している）
    ''' Stopメソッド：計測終了！
    ''' ResetメソッドやRestartメソッドはあえて行っていない
    ''' </remarks>
    Public Class ElapsedTime
        ''' <summary>
        ''' A slot stays 0 after Start until its phase is passed to Set.
        ''' </summary>
        Private _Time() As Long
        ''' <summary>
        ''' This first Stopwatch is created without being started, so ElapsedMilliseconds reads 0
        ''' until Start replaces it with a running one.
        ''' </summary>
        Private stw As New System.Diagnostics.Stopwatch
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Sizing from the enum's member count makes every ProcessIndex value a valid slot,
            ' provided the members run from 0 without gaps.
            ReDim Preserve _Time(System.Enum.GetValues(GetType(ProcessIndex)).Length - 1)
        End Sub
        ''' <summary>経過時間を取得</summary>
        Public ReadOnly Property ElapsedMilliseconds As Long
            Get
                Return stw.ElapsedMilliseconds
            End Get
        End Property

        ''' <summary>パージ完了時間</summary>
        Public ReadOnly Property PurgeFinished As Long
            Get
                Return _Time(ProcessIndex.PurgeFinished)
            End Get
        End Property
        ''' <summary>コマンド送信完了時間</summary>
        Public ReadOnly Property CommandSent As Long
            Get
                Return _Time(ProcessIndex.CommandSent)
            End Get
        End Property
        ''' <summary>受信応答確認時間</summary>
        Public ReadOnly Property AcknowlegementReceived As Long
            Get
                Return _Time(ProcessIndex.AcknowlegementReceived)
            End Get
        End Property
        ''' <summary>受信開始時間</summary>
        Public ReadOnly Property AnswerStarted As Long
            Get
                Return _Time(ProcessIndex.AnswerStarted)
            End Get
        End Property
        ''' <summary>受信完了時間</summary>
        Public ReadOnly Property AnswerReceived As Long
            Get
                Return _Time(ProcessIndex.AnswerReceived)
            End Get
        End Property
        ''' <summary>応答送信完了時間</summary>
        Public ReadOnly Property AcknowlegementSent As Long
            Get
                Return _Time(ProcessIndex.AcknowlegementSent)
            End Get
        End Property

        ''' <summary>コマンドを送信中</summary>
        Public ReadOnly Property CommandSending As Long
            Get
                ' Each duration is the later stamp minus the earlier one; PurgeFinished = 12 and
                ' CommandSent = 30 give 18. If the later phase was never Set, its 0 makes the
                ' result negative.
                Return _Time(ProcessIndex.CommandSent) - _Time(ProcessIndex.PurgeFinished)
            End Get
        End Property
        ''' <summary>応答有無を確認中</summary>
        Public ReadOnly Property AcknowlegementResponse As Long
            Get
                Return _Time(ProcessIndex.AcknowlegementReceived) - _Time(ProcessIndex.CommandSent)
            End Get
        End Property
        ''' <summary>応答を受信中</summary>
        Public ReadOnly Property AnswerResponse As Long
            Get
                ' This is the gap from AcknowlegementReceived to AnswerStarted, while
                ' AnswerReceiving covers AnswerStarted to AnswerReceived.
                Return _Time(ProcessIndex.AnswerStarted) - _Time(ProcessIndex.AcknowlegementReceived)
            End Get
        End Property
        ''' <summary>応答を受信中</summary>
        Public ReadOnly Property AnswerReceiving As Long
            Get
                Return _Time(ProcessIndex.AnswerReceived) - _Time(ProcessIndex.AnswerStarted)
            End Get
        End Property

        ''' <summary>計測開始</summary>
        Public Sub Start()
            ' Clearing first stops stamps from a previous run mixing with the new one; a fresh
            ' running Stopwatch replaces the old one rather than restarting it.
            System.Array.Clear(_Time, 0, _Time.Length)
            stw = System.Diagnostics.Stopwatch.StartNew
        End Sub
        ''' <summary>計測終了</summary>
        Public Sub [Stop]()
            ' After Stop, ElapsedMilliseconds stops advancing and any later Set records the frozen
            ' value.
            stw.Stop()
        End Sub

        ''' <summary>経過時間を設定</summary>
        Public Sub [Set](Index As ProcessIndex)
            ' Overwrites the slot on every call, so the last Set for a phase wins.
            _Time(Index) = stw.ElapsedMilliseconds
        End Sub
    End Class

    '************************************************************************************************
    ''' <summary>
    '''   応答失敗・エラーコード
    ''' </summary>
    Public Class FailureMessage

        ''' <summary>「@」以外のコードを受信</summary>
        Public Shared ReadOnly Property NotAtMarkReceived(Code As Byte) As String
            Get
                ' AppendLine ends every line, including the last, with a newline. Bytes print as
                ' decimal through ToString, so 0x41 prints "65".
                Dim buf As New System.Text.StringBuilder
                buf.AppendLine("Not ""@"" Code Received.")
                buf.AppendLine($"Code = {Code.ToString}")
                Return buf.ToString
            End Get
        End Property

        '#######################################################################
        ' 以下、シングルトランスミッションの場合のみ
        '#######################################################################
        ''' <summary>ACK後の不正RS485-ID</summary>
        Public Shared ReadOnly Property InvalidRS485IdAcknowlagement(Code() As Byte) As String
            Get
                Dim buf As New System.Text.StringBuilder
                buf.AppendLine("Invalid RS485-ID After Acknowlagement Code Received.")
                ' Reads Code(0) and Code(1), so the array needs at least two bytes;
                ' InvalidRS485IdAtMark has the same requirement.
                buf.AppendLine($"Code = {Code(0).ToString}, {Code(1).ToString}")
                Return buf.ToString
            End Get
        End Property
        ''' <summary>ACK後のRS485-ID不一致</summary>
        Public Shared ReadOnly Property RS485IdMismuchAcknowlagement(DefinedId As Integer, ReceivedId As Integer) As String
            Get
                Dim buf As New System.Text.StringBuilder
                buf.AppendLine("RS485-ID Mismuch After Acknowlagement Code Received.")
                buf.AppendLine($"Defined = {DefinedId.ToString}")
                buf.AppendLine($"Received = {ReceivedId.ToString}")
                Return buf.ToString
            End Get
        End Property

        ''' <summary>@の後の不正RS485-ID</summary>
        Public Shared ReadOnly Property InvalidRS485IdAtMark(Code() As Byte) As String
            Get
                Dim buf As New System.Text.StringBuilder
                buf.AppendLine("Invalid RS485-ID After ""@"" Code Received.")
                buf.AppendLine($"Code = {Code(0).ToString}, {Code(1).ToString}")
                Return buf.ToString
            End Get
        End Property
        ''' <summary>@の後のRS485-ID不一致</summary>
        Public Shared ReadOnly Property RS485IdMismuchAtMark(DefinedId As Integer, ReceivedId As Integer) As String
            Get
                Dim buf As New System.Text.StringBuilder
                buf.AppendLine("RS485-ID Mismuch After ""@"" Code Received.")
                buf.AppendLine($"Defined = {DefinedId.ToString}")
                buf.AppendLine($"Received = {ReceivedId.ToString}")
                Return buf.ToString
            End Get
        End Property

        '#######################################################################
        ' 以下、スレーブからのマルチトランスミッションの場合のみ
        '#######################################################################
        ''' <summary>STX以外のコードを受信</summary>
        Public Shared ReadOnly Property NotStxReceived(Code As Byte) As String
            Get
                Dim buf As New System.Text.StringBuilder
                buf.AppendLine("Not ""STX"" Code Received.")
                buf.AppendLine($"Received Byte Code = {Code.ToString}")
                Return buf.ToString
            End Get
        End Property
        ''' <summary>リソースの不足がおこる</summary>
        Public Shared ReadOnly Property ReceiveBufferOverflow(Index As Integer) As String
            Get
                Dim buf As New System.Text.StringBuilder
                buf.AppendLine("Receive Buffer Overflow.")
                ' Index is zero-based but is reported one-based, so 0 prints "Num = 1".
                buf.AppendLine($"Num = {(Index + 1).ToString}")
                Return buf.ToString
            End Get
        End Property

    End Class

    '************************************************************************************************
    ''' <summary>
    '''   プロトコル入力設定
    ''' </summary>
    Public Class Settings

        '共通値：Settings
        ''' <summary>ソケットリンクの有無</summary>
        Private Const _DEF_SOCKET_LINKED As Boolean = False
        '共通値：Transmission(Command)
        ''' <summary>"ID=??"RS485-ID</summary>
        Private Const _DEF_RS485_ID As Integer = -1
        ''' <summary>試行回数</summary>
        Private Const _DEF_TRY_TIMES As Integer = 3
        ''' <summary>通信タイムアウト</summary>
        Private Const _DEF_TIMEOUT_COMM As Long = 2000
        '共通値：Transmission(Purge)
        ''' <summary>パージタイムアウト</summary>
        Private Const _DEF_TIMEOUT_PURGE As Long = 2000
        ''' <summary>パージ試行回数</summary>
        Private Const _DEF_PURGE_TIMES As Integer = 3
        '共通値：TransmissionDelay
        ''' <summary>コマンド送信タイミング（送信設定後の待ち時間）</summary>
        Private Const _DEF_DELAY_COMMAND As Long = 10
        ''' <summary>ACK・データ送信間隔（文字間隔）</summary>
        Private Const _DEF_DELAY_CHARA As Long = 0
        ''' <summary>送信方向切り替え時間</summary>
        Private Const _DEF_DELAY_DIREC As Long = 10

        ''' <summary>ソケットリンクの有無</summary>
        Private _IsSckLinked As Boolean
        '共通値：Transmission(Command)
        ''' <summary>"ID=??"RS485-ID</summary>
        Private _RS485ID As Integer
        ''' <summary>試行回数</summary>
        Private _TryMaxCnt As Integer
        ''' <summary>通信タイムアウト</summary>
        Private _CommTimeout As Long
        '共通値：Transmission(Purge)
        ''' <summary>パージタイムアウト</summary>
        Private _PurgeTimeout As Long
        ''' <summary>パージ試行回数</summary>
        Private _PurgeMaxCnt As Integer
        '共通値：Transmission(Delay)
        ''' <summary>コマンド送信タイミング（送信設定後の待ち時間）</summary>
        Private _DelayCommand As Long
        ''' <summary>ACK・データ送信間隔（文字間隔）</summary>
        Private _DelayChara As Long
        ''' <summary>送信方向切り替え時間</summary>
        Private _DelayDirec As Long
        ''' <summary>フォームのユーザー入力によるタイムアウト</summary>
        Private _UserTimeout As Long
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The constructor defers to Initialize, so new objects and reset ones get identical
            ' defaults.
            Call Initialize()
        End Sub

        '共通値：Settings
        ''' <summary>ソケットリンクの規定値</summary>
        Public Shared ReadOnly Property DafaultSocketLinked As Boolean
            Get
                Return _DEF_SOCKET_LINKED
            End Get
        End Property
        '共通値：Transmission(Command)
        ''' <summary>"ID=??"RS485-IDの規定値</summary>
        Public Shared ReadOnly Property DafaultRs485Id As Integer
            Get
                Return _DEF_RS485_ID
            End Get
        End Property
        ''' <summary>試行回数の規定値</summary>
        Public Shared ReadOnly Property DafaultTryTimes As Integer
            Get
                Return _DEF_TRY_TIMES
            End Get
        End Property
        ''' <summary>通信タイムアウトの規定値</summary>
        Public Shared ReadOnly Property DafaultTimeoutComm As Long
            Get
                Return _DEF_TIMEOUT_COMM
            End Get
        End Property
        '共通値：Transmission(Purge)
        ''' <summary>パージタイムアウトの規定値</summary>
        Public Shared ReadOnly Property DafaultPurgeTimeout As Long
            Get
                Return _DEF_TIMEOUT_PURGE
            End Get
        End Property
        ''' <summary>パージ試行回数の規定値</summary>
        Public Shared ReadOnly Property DafaultPurgeTimes As Integer
            Get
                Return _DEF_PURGE_TIMES
            End Get
        End Property
        '共通値：TransmissionDelay
        ''' <summary>コマンド送信タイミング（送信設定後の待ち時間）の規定値</summary>
        Public Shared ReadOnly Property DafaultDelayCommand As Long
            Get
                Return _DEF_DELAY_COMMAND
            End Get
        End Property
        ''' <summary>ACK・データ送信間隔（文字間隔）の規定値</summary>
        Public Shared ReadOnly Property DafaultDelayChara As Long
            Get
                Return _DEF_DELAY_CHARA
            End Get
        End Property
        ''' <summary>送信方向切り替え時間の規定値</summary>
        Public Shared ReadOnly Property DafaultDelayReply As Long
            Get
                ' Returns the direction-switch default that pairs with DelayDirection.
                Return _DEF_DELAY_DIREC
            End Get
        End Property

        '共通値：Settings
        ''' <summary>ソケットリンクの有無</summary>
        Public Property IsSocketLinked As Boolean
            Get
                Return _IsSckLinked
            End Get
            Set(value As Boolean)
                _IsSckLinked = value
            End Set
        End Property
        '共通値：Transmission(Command)
        ''' <summary>"ID=??"RS485-ID</summary>
        Public Property RS485ID As Integer
            Get
                Return _RS485ID
            End Get
            Set(value As Integer)
                ' Stored without clamping; the default of -1 and the special codes in
                ' Defined.Rs485Id drive BroadCastEnabled and Rs485MultiEnabled.
                _RS485ID = value
            End Set
        End Property
        ''' <summary>試行回数</summary>
        Public Property TryTimes As Integer
            Get
                Return _TryMaxCnt
            End Get
            Set(ByVal value As Integer)
                ' Values below 1 become 1, so 0 or -5 store 1 and the stored count never drops
                ' below one attempt.
                If value < 1 Then value = 1
                _TryMaxCnt = value
            End Set
        End Property
        ''' <summary>通信タイムアウト</summary>
        Public Property TimeoutComm As Long
            Get
                Return _CommTimeout
            End Get
            Set(ByVal value As Long)
                ' Negative timeouts are stored as 0; the other time settings below clamp the same
                ' way.
                If value < 0 Then value = 0
                _CommTimeout = value
            End Set
        End Property
        ''' <summary>
        ''' A timeout separate from TimeoutComm with the same clamp; Initialize seeds it with the
        ''' communication-timeout default.
        ''' </summary>
        Public Property UserCommTimeout As Long
            Get
                Return _UserTimeout
            End Get
            Set(ByVal value As Long)
                If value < 0 Then value = 0
                _UserTimeout = value
            End Set
        End Property
        '共通値：Transmission(Purge)
        ''' <summary>パージタイムアウト</summary>
        Public Property TimeoutPurge As Long
            Get
                Return _PurgeTimeout
            End Get
            Set(ByVal value As Long)
                If value < 0 Then value = 0
                _PurgeTimeout = value
            End Set
        End Property
        ''' <summary>パージ試行回数</summary>
        Public Property PurgeTimes As Integer
            Get
                Return _PurgeMaxCnt
            End Get
            Set(ByVal value As Integer)
                If value < 1 Then value = 1
                _PurgeMaxCnt = value
            End Set
        End Property
        '共通値：TransmissionDelay
        ''' <summary>コマンド送信タイミング（送信設定後の待ち時間）</summary>
        Public Property DelayCommand As Long
            Get
                Return _DelayCommand
            End Get
            Set(ByVal value As Long)
                If value < 0 Then value = 0
                _DelayCommand = value
            End Set
        End Property
        ''' <summary>ACK・データ送信間隔（文字間隔）</summary>
        Public Property DelayChara As Long
            Get
                Return _DelayChara
            End Get
            Set(ByVal value As Long)
                If value < 0 Then value = 0
                _DelayChara = value
            End Set
        End Property
        ''' <summary>送信方向切り替え時間</summary>
        Public Property DelayDirection As Long
            Get
                Return _DelayDirec
            End Get
            Set(ByVal value As Long)
                If value < 0 Then value = 0
                _DelayDirec = value
            End Set
        End Property

        Public ReadOnly Property BroadCastEnabled As Boolean
            Get
                ' True only when the ID equals the broadcast code from Defined.Rs485Id.
                Return _RS485ID = Defined.Rs485Id.CodeBroadcast
            End Get
        End Property
        Public ReadOnly Property Rs485MultiEnabled As Boolean
            Get
                ' True for any ID other than the not-applicable code, so the broadcast code also
                ' counts as enabled.
                Return Not _RS485ID = Defined.Rs485Id.CodeNotApplicaple
            End Get
        End Property

        ''' <summary>変数の初期化</summary>
        Public Sub Initialize()

            '共通値：Settings
            _IsSckLinked = _DEF_SOCKET_LINKED

            '共通値：Transmission(Command)
            _RS485ID = _DEF_RS485_ID
            ' Fields are assigned directly, bypassing the clamping setters; the defaults (3 tries,
            ' 2000 timeout, 3 purges, delays of 10, 0 and 10) already lie within the clamped
            ' ranges.
            _TryMaxCnt = _DEF_TRY_TIMES
            _CommTimeout = _DEF_TIMEOUT_COMM

            '共通値：Transmission(Purge)
            _PurgeTimeout = _DEF_TIMEOUT_PURGE
            _PurgeMaxCnt = _DEF_PURGE_TIMES

            '共通値：TransmissionDelay
            _DelayCommand = _DEF_DELAY_COMMAND
            _DelayChara = _DEF_DELAY_CHARA
            _DelayDirec = _DEF_DELAY_DIREC

            ' The user timeout starts at the communication-timeout default rather than at a
            ' constant of its own.
            _UserTimeout = _DEF_TIMEOUT_COMM

        End Sub
    End Class

End Namespace

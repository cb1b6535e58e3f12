Namespace Protocol.Transmission

    '************************************************************************************************
    ''' <summary>
    '''   伝送レイヤー
    ''' </summary>
    ''' <remarks>
    ''' シリアルポートとソケットを所有し、１回の送受信（コマンド送信～応答受信）を行います。
    ''' 送信: [RS485-ID(16進2桁)] + コマンド文字列 + CR
    ''' 応答: ACK/NAK [ID] （書込み）、ACK [ID] "@" [ID] STX 文字列 ETB/ETX LRC ... （読込み）
    ''' LRC は STX の次から ETB/ETX までの排他的論理和です。ブロック毎に ACK（LRC不一致は NAK）を返します。
    ''' </remarks>
    Public Class Layer

        '伝送制御コード
        Private Const _STX As Byte = &H2
        Private Const _ETX As Byte = &H3
        Private Const _ACK As Byte = &H6
        Private Const _CR As Byte = &HD
        Private Const _NAK As Byte = &H15
        ''' <summary>
        ''' ETB ends a block that is followed by another STX block, and ETX ends the last one; both
        ''' are folded into that block's LRC before the LRC byte is read.
        ''' </summary>
        Private Const _ETB As Byte = &H17
        Private Const _AT_MARK As Byte = &H40
        ''' <summary>読込みコマンドの先頭文字</summary>
        Private Const _READ_MARK As String = "?"
        ''' <summary>受信バッファの大きさ</summary>
        Private Const _MAX_RECV As Integer = 1048576

        ''' <summary>
        ''' Both devices are owned for the object's life, but each call picks one from
        ''' Settings.IsSocketLinked at the moment it runs, so changing that setting between
        ''' DeviceOpen and DeviceClose makes the close act on the other device.
        ''' </summary>
        Private _SerialPort As Device.SerialPort
        Private _Socket As Device.Socket
        Private _Settings As Settings
        Private _Elapsed As ElapsedTime
        Private _Information As String
        Private _Message As String
        ''' <summary>
        ''' Starts as True, so Wait, Delay and ReceiveByte fail and DoCommunication makes no attempt
        ''' until the caller sets IsAborted to False.
        ''' </summary>
        Private _IsAborted As Boolean = True
        ''' <summary>デバイスから取り出した未処理の受信バイト</summary>
        Private _Rcv As Generic.Queue(Of Byte)

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            _SerialPort = New Device.SerialPort
            _Socket = New Device.Socket
            _Settings = New Settings
            _Elapsed = New ElapsedTime
            ' Holds bytes a device returned in one chunk so ReceiveByte can hand them to the state
            ' machine one at a time.
            _Rcv = New Generic.Queue(Of Byte)
            Call Initialize()
        End Sub

        ''' <summary>シリアルポート</summary>
        Public ReadOnly Property SerialPort As Device.SerialPort
            Get
                Return _SerialPort
            End Get
        End Property
        ''' <summary>ソケット</summary>
        Public ReadOnly Property Socket As Device.Socket
            Get
                Return _Socket
            End Get
        End Property
        ''' <summary>プロトコル入力設定</summary>
        Public ReadOnly Property Settings As Settings
            Get
                Return _Settings
            End Get
        End Property
        ''' <summary>経過時間</summary>
        Public ReadOnly Property Elapsed As ElapsedTime
            Get
                Return _Elapsed
            End Get
        End Property
        ''' <summary>最後の送受信の情報</summary>
        Public ReadOnly Property Information As String
            Get
                Return _Information
            End Get
        End Property
        ''' <summary>失敗した理由</summary>
        Public ReadOnly Property Message As String
            Get
                Return _Message
            End Get
        End Property
        ''' <summary>中断フラグ（両方のデバイスに渡す）</summary>
        Public Property IsAborted As Boolean
            Get
                Return _IsAborted
            End Get
            Set(value As Boolean)
                ' The flag is copied to both devices, not just the active one, so either can see
                ' the abort during its own calls.
                _IsAborted = value
                _SerialPort.IsAborted = value
                _Socket.IsAborted = value
            End Set
        End Property

        ''' <summary>状態の初期化</summary>
        Public Sub Initialize()
            _Information = String.Empty
            _Message = String.Empty
            ' Leftover queued bytes are dropped, so the next reply cannot start with bytes from an
            ' earlier exchange.
            _Rcv.Clear()
        End Sub

        ''' <summary>デバイスのオープン（ソケットリンク時はソケット、以外はシリアルポート）</summary>
        Public Function DeviceOpen() As Boolean
            ' The message is cleared first, so an empty Message after a True return means no
            ' error.
            _Message = String.Empty
            If _Settings.IsSocketLinked Then
                If Not _Socket.Open() Then
                    _Message = _Socket.Message
                    Return False
                End If
            Else
                If Not _SerialPort.Open() Then
                    _Message = _SerialPort.Message
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>デバイスのクローズ</summary>
        Public Function DeviceClose() As Boolean
            _Message = String.Empty
            If _Settings.IsSocketLinked Then
                If Not _Socket.Close() Then
                    _Message = _Socket.Message
                    Return False
                End If
            Else
                If Not _SerialPort.Close() Then
                    _Message = _SerialPort.Message
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>待機（中断された時は False）</summary>
        Public Function Wait(ByVal MilliSeconds As Long) As Boolean
            ' Unlike Delay, this loop pumps window messages on every pass, so the window keeps
            ' responding while it waits. MilliSeconds of zero or less returns at once with the
            ' negated abort flag.
            Dim sw As Stopwatch = Stopwatch.StartNew
            Do While sw.ElapsedMilliseconds < MilliSeconds
                If _IsAborted Then Return False
                Threading.Thread.Sleep(1)
                System.Windows.Forms.Application.DoEvents()
            Loop
            Return Not _IsAborted
        End Function

        ''' <summary>コマンド送信タイミングの待機（中断された時は False）</summary>
        Public Function WaitCommand() As Boolean
            ' This goes through Delay, so no window messages are processed during the command
            ' delay.
            Return Delay(_Settings.DelayCommand)
        End Function

        ''' <summary>
        ''' コマンドを送信して応答を受信します。
        ''' </summary>
        ''' <param name="Command">コマンド文字列（"?"で始まる時は読込み）</param>
        ''' <returns>読込みは応答文字列、書込みは ACK または NAK、応答なし（失敗・中断・ブロードキャスト）は空文字列</returns>
        Public Function DoCommunication(ByVal Command As String) As String
            Dim Result As String = String.Empty
            ' A null command is sent as an empty command and is treated as a write, because only a
            ' leading "?" marks a read.
            If Command Is Nothing Then Command = String.Empty
            Dim IsRead As Boolean = Command.StartsWith(_READ_MARK)
            _Message = String.Empty
            ' The elapsed timer spans all tries. Per-step marks are set by Transmit, so a later
            ' try overwrites the marks of an earlier one.
            _Elapsed.Start()
            ' Each failed try starts again from the purge. If TryTimes is zero or less the loop
            ' body never runs and an empty string is returned. An abort between tries also ends
            ' the loop with an empty result.
            For TryCnt As Integer = 1 To _Settings.TryTimes
                If _IsAborted Then Exit For
                Dim Answer As String = String.Empty
                If Transmit(Command, IsRead, Answer) Then
                    ' On a broadcast, Transmit succeeds without reading anything, so Answer stays
                    ' empty and the caller cannot tell it from a failure by the result alone.
                    Result = Answer
                    _Message = String.Empty
                    _Information = String.Format("{0} : {1}/{2}", Command, TryCnt, _Settings.TryTimes)
                    Exit For
                End If
                ' Each failed try replaces Information with the try count and that try's failure
                ' message, so after the loop it describes only the last try.
                _Information = String.Format("{0} : {1}/{2}{3}{4}", Command, TryCnt, _Settings.TryTimes, Environment.NewLine, _Message)
            Next
            _Elapsed.Stop()
            Return Result
        End Function

        ''' <summary>１回の試行</summary>
        Private Function Transmit(ByVal Command As String, ByVal IsRead As Boolean, ByRef Answer As String) As Boolean
            ' One try runs purge, send, then a byte-driven state machine over the reply. Any False
            ' return leaves the reason in _Message, and True puts the reply in Answer.
            Dim IsMulti As Boolean = _Settings.Rs485MultiEnabled

            'パージ
            If Not Purge() Then Return False
            _Elapsed.Set(ProcessIndex.PurgeFinished)

            'コマンド送信
            Dim Text As String = Command
            ' In RS485 multi mode the station ID goes before the command, so ID 5 sends "05"
            ' followed by the command text and CR.
            If IsMulti Then Text = IdText() & Text
            Dim Buf() As Byte = System.Text.Encoding.ASCII.GetBytes(Text & ChrW(_CR))
            If Not Send(Buf) Then Return False
            _Elapsed.Set(ProcessIndex.CommandSent)

            'ブロードキャストは応答なし
            If _Settings.BroadCastEnabled Then Return True

            '受信
            Dim Timer As Stopwatch = Stopwatch.StartNew
            ' Mode records which byte is expected next. The first byte must be ACK, NAK or "@",
            ' where "@" means the device skipped the acknowledgement and went straight to the
            ' answer.
            Dim Mode As ReceiveModeIndex = ReceiveModeIndex.Reply
            Dim Reply As Byte = 0
            Dim Id(1) As Byte
            Dim Lrc As Byte = 0
            Dim Data As New List(Of Byte)
            Dim Code As Byte
            ' The loop only ends through Return. Timer was started once before the first byte, so
            ' the whole reply, including every block and the direction delays, must arrive within
            ' TimeoutComm.
            Do
                If Not ReceiveByte(Timer, Code) Then Return False
                Select Case Mode
                    Case ReceiveModeIndex.Reply
                        Select Case Code
                            Case _ACK, _NAK
                                Reply = Code
                                _Elapsed.Set(ProcessIndex.AcknowlegementReceived)
                                ' In multi mode the acknowledgement is followed by two ID
                                ' characters, and the ACK/NAK decision waits until that ID has
                                ' been checked.
                                If IsMulti Then
                                    Mode = ReceiveModeIndex.ReplyId0
                                ElseIf Code = _NAK OrElse Not IsRead Then
                                    Answer = ChrW(Code)
                                    Return True
                                Else
                                    Mode = ReceiveModeIndex.AtMark
                                End If
                            Case _AT_MARK
                                '応答確認を省略した応答
                                _Elapsed.Set(ProcessIndex.AnswerStarted)
                                ' Reply stays 0 on this path, but the ReplyId states are never
                                ' reached from here, so that value is not used.
                                Mode = If(IsMulti, ReceiveModeIndex.AtMarkId0, ReceiveModeIndex.Stx)
                            Case Else
                                _Message = FailureMessage.NotAtMarkReceived(Code)
                                Return False
                        End Select
                    Case ReceiveModeIndex.ReplyId0
                        Id(0) = Code
                        Mode = ReceiveModeIndex.ReplyId1
                    Case ReceiveModeIndex.ReplyId1
                        Id(1) = Code
                        ' The two ID characters are parsed as hex and must equal the configured
                        ' RS485ID. For example "0A" matches ID 10, while "0G" fails the parse and
                        ' gives a different message from a mismatch.
                        Dim RcvId As Integer = 0
                        If Not ParseId(Id, RcvId) Then
                            _Message = FailureMessage.InvalidRS485IdAcknowlagement(Id)
                            Return False
                        ElseIf RcvId <> _Settings.RS485ID Then
                            _Message = FailureMessage.RS485IdMismuchAcknowlagement(_Settings.RS485ID, RcvId)
                            Return False
                        End If
                        If Reply = _NAK OrElse Not IsRead Then
                            Answer = ChrW(Reply)
                            Return True
                        End If
                        Mode = ReceiveModeIndex.AtMark
                    Case ReceiveModeIndex.AtMark
                        If Code <> _AT_MARK Then
                            _Message = FailureMessage.NotAtMarkReceived(Code)
                            Return False
                        End If
                        _Elapsed.Set(ProcessIndex.AnswerStarted)
                        Mode = If(IsMulti, ReceiveModeIndex.AtMarkId0, ReceiveModeIndex.Stx)
                    Case ReceiveModeIndex.AtMarkId0
                        Id(0) = Code
                        Mode = ReceiveModeIndex.AtMarkId1
                    Case ReceiveModeIndex.AtMarkId1
                        Id(1) = Code
                        Dim RcvId As Integer = 0
                        If Not ParseId(Id, RcvId) Then
                            _Message = FailureMessage.InvalidRS485IdAtMark(Id)
                            Return False
                        ElseIf RcvId <> _Settings.RS485ID Then
                            _Message = FailureMessage.RS485IdMismuchAtMark(_Settings.RS485ID, RcvId)
                            Return False
                        End If
                        Mode = ReceiveModeIndex.Stx
                    Case ReceiveModeIndex.Stx
                        If Code <> _STX Then
                            _Message = FailureMessage.NotStxReceived(Code)
                            Return False
                        End If
                        ' The LRC restarts at each STX, so every block is checked on its own and
                        ' the STX byte is not part of it.
                        Lrc = 0
                        Mode = ReceiveModeIndex.EndCode
                    Case ReceiveModeIndex.EndCode
                        ' The end code is XORed in before the mode changes. For example STX, 0x41,
                        ' ETX gives an expected LRC of 0x41 Xor 0x03 = 0x42.
                        Lrc = Lrc Xor Code
                        If Code = _ETB Then
                            Mode = ReceiveModeIndex.LrcEtb
                        ElseIf Code = _ETX Then
                            Mode = ReceiveModeIndex.LrcEtx
                        Else
                            ' Data keeps growing across ETB blocks. The limit counts every payload
                            ' byte of the whole answer, so the 1048577th byte fails the try.
                            If Data.Count >= _MAX_RECV Then
                                _Message = FailureMessage.ReceiveBufferOverflow(Data.Count)
                                Return False
                            End If
                            Data.Add(Code)
                        End If
                    Case ReceiveModeIndex.LrcEtb, ReceiveModeIndex.LrcEtx
                        If Mode = ReceiveModeIndex.LrcEtx Then _Elapsed.Set(ProcessIndex.AnswerReceived)
                        '送信方向切り替え
                        If Not Delay(_Settings.DelayDirection) Then Return False
                        If Code <> Lrc Then
                            _Message = String.Format("Invalid LRC Received.{0}Code = {1}, {2}{0}", Environment.NewLine, Code.ToString, Lrc.ToString)
                            ' A bad LRC is reported to the device with NAK, but the try still
                            ' fails. The result of that send is ignored, and DoCommunication
                            ' retries from the purge.
                            Call Send(New Byte() {_NAK})
                            Return False
                        End If
                        If Not Send(New Byte() {_ACK}) Then Return False
                        ' After ETB the next byte must be a new STX. Only ETX turns the collected
                        ' payload into the ASCII answer, without the STX, end codes or LRC.
                        If Mode = ReceiveModeIndex.LrcEtb Then
                            Mode = ReceiveModeIndex.Stx
                        Else
                            _Elapsed.Set(ProcessIndex.AcknowlegementSent)
                            Answer = System.Text.Encoding.ASCII.GetString(Data.ToArray)
                            Return True
                        End If
                End Select
            Loop
        End Function

        ''' <summary>RS485-ID の送信文字列（16進2桁）</summary>
        Private Function IdText() As String
            ' Masking keeps the text to two hex digits, so ID 300 (0x12C) is sent as "2C".
            Return (_Settings.RS485ID And &HFF).ToString("X2")
        End Function

        ''' <summary>受信した RS485-ID（16進2桁）</summary>
        Private Shared Function ParseId(ByVal Code() As Byte, ByRef Id As Integer) As Boolean
            Dim Text As String = System.Text.Encoding.ASCII.GetString(Code)
            ' The hex style accepts digits without a "0x" prefix. Id receives the parsed value
            ' only when the result is True.
            Return Integer.TryParse(Text, Globalization.NumberStyles.AllowHexSpecifier, Nothing, Id)
        End Function

        ''' <summary>受信バッファのパージ</summary>
        Private Function Purge() As Boolean
            ' The local queue is cleared before the device purge, so bytes already moved out of
            ' the device cannot leak into this try.
            _Rcv.Clear()
            Dim Result As Boolean
            If _Settings.IsSocketLinked Then
                Result = _Socket.Purge(_Settings.TimeoutPurge, _Settings.PurgeTimes)
                If Not Result Then _Message = _Socket.Message
            Else
                Result = _SerialPort.Purge(_Settings.TimeoutPurge, _Settings.PurgeTimes)
                If Not Result Then _Message = _SerialPort.Message
            End If
            Return Result
        End Function

        ''' <summary>送信（文字間隔が設定されている時は１バイトずつ）</summary>
        Private Function Send(ByVal Buf() As Byte) As Boolean
            ' With no character delay the whole buffer goes in one device call. Otherwise each
            ' byte is sent alone, with the delay between bytes but not before the first, and an
            ' abort during a delay stops the send part way.
            If _Settings.DelayChara <= 0 Then Return SendBytes(Buf)
            For i As Integer = 0 To Buf.Length - 1
                If i > 0 AndAlso Not Delay(_Settings.DelayChara) Then Return False
                If Not SendBytes(New Byte() {Buf(i)}) Then Return False
            Next
            Return True
        End Function

        Private Function SendBytes(ByVal Buf() As Byte) As Boolean
            Dim Result As Boolean
            ' On failure the active device's message is copied, so callers can read it from
            ' Message.
            If _Settings.IsSocketLinked Then
                Result = _Socket.Send(Buf)
                If Not Result Then _Message = _Socket.Message
            Else
                Result = _SerialPort.Send(Buf)
                If Not Result Then _Message = _SerialPort.Message
            End If
            Return Result
        End Function

        ''' <summary>
        ''' １バイト受信。通信タイムアウト（試行開始から）または中断で False を返します。
        ''' </summary>
        Private Function ReceiveByte(ByVal Timer As Stopwatch, ByRef Code As Byte) As Boolean
            Do
                ' Queued bytes are served before the abort check, so an abort only takes effect
                ' once the queue is empty.
                If _Rcv.Count > 0 Then
                    Code = _Rcv.Dequeue
                    Return True
                End If
                If _IsAborted Then
                    _Message = "Aborted."
                    Return False
                End If
                Dim Buf() As Byte = Nothing
                Dim IsReceived As Boolean
                If _Settings.IsSocketLinked Then
                    IsReceived = _Socket.Receive(Buf)
                Else
                    IsReceived = _SerialPort.Receive(Buf)
                End If
                If IsReceived Then
                    ' A received chunk is queued whole, and its first byte is returned on the next
                    ' pass of the loop.
                    For Each b As Byte In Buf
                        _Rcv.Enqueue(b)
                    Next
                ElseIf Timer.ElapsedMilliseconds > _Settings.TimeoutComm Then
                    _Message = Defined.ShortMessage.NoCommunication
                    Return False
                Else
                    Threading.Thread.Sleep(1)
                    ' On the window's thread (SendOnce without the worker) the window keeps answering; the
                    ' worker (a pool thread) leaves the window's messages to that thread, as Delay does.
                    If Not Threading.Thread.CurrentThread.IsThreadPoolThread Then System.Windows.Forms.Application.DoEvents()
                End If
            Loop
        End Function

        ''' <summary>待機（UI を処理しない。中断された時は False）</summary>
        Private Function Delay(ByVal MilliSeconds As Long) As Boolean
            ' This loop does not pump window messages, unlike Wait. Zero or less returns at once
            ' with the negated abort flag, so a delay setting of 0 adds no wait.
            Dim sw As Stopwatch = Stopwatch.StartNew
            Do While sw.ElapsedMilliseconds < MilliSeconds
                If _IsAborted Then Return False
                Threading.Thread.Sleep(1)
            Loop
            Return Not _IsAborted
        End Function

    End Class

End Namespace

' Runs a firmware update in three stages, one after another, on a BackgroundWorker: loading data,
' sending over the application protocol layer, and sending over the loader serial port. Transfer
' resets the shared state, sets _ProcIndex, starts the worker and pumps Windows Forms messages
' until it finishes, and returns False after any stage that leaves _IsAborted set. Derived classes
' supply each stage's body and call the protected helpers here, which post ReportIndex codes
' through the worker; the ProgressChanged handler turns those codes into the public events. Loader
' exchanges go through CommunicateLoader, which sends the bytes set by UpdateSendBuffer and
' expects the count set by InitializeReceivedByteNum. Both directions are logged in hex to _Log,
' which SaveLog writes out.
Imports System.ComponentModel
Imports System.IO
Imports System.Text

Namespace Firmware
    ''' <summary>
    ''' Base class for Firmware-Update Class.
    ''' </summary>
    Public MustInherit Class BaseTrans
        '============================================================
        '   Type definition
        '============================================================
        Protected Enum ProcIndex As Integer
            ''' <summary>
            ''' Selects which stage bgwTrans_DoWork runs; None runs nothing, so only the failure
            ''' check follows.
            ''' </summary>
            None = 0
            Data
            TransApp
            TransLdr
        End Enum

        ''' <summary>
        ''' Passed as the ProgressPercentage argument of ReportProgress and mapped back to events in
        ''' bgwTrans_ProgressChanged; the values are codes, not percentages.
        ''' </summary>
        Protected Enum ReportIndex As Integer
            None = 0
            Proc
            Trans
            Wait
            Fail
        End Enum

        '============================================================
        '   Property for Communication
        '============================================================
        Protected WithEvents _Stp As New Protocol.Application.Layer
        ''' <summary>
        ''' _Ldr carries the raw loader exchange in the TransLdr stage, while _Stp uses its own
        ''' SerialPort for the protocol checks, so both need the same port name.
        ''' </summary>
        Protected WithEvents _Ldr As New Device.SerialPort
        Public Property PortName() As String
            Get
                ' Only the loader port's name is read back; the setter keeps both ports aligned.
                Return Me._Ldr.Settings.PortName
            End Get
            Set(ByVal value As String)
                Me._Ldr.Settings.PortName = value
                Me._Stp.SerialPort.Settings.PortName = value
            End Set
        End Property
        ''' <summary>
        ''' Supplies DelayChara, TimeoutPurge and PurgeTimes, which Send reads on every command.
        ''' </summary>
        Protected _Settings As New Protocol.Transmission.Settings

        '============================================================
        '   Property for Transfer Setting
        '============================================================
        'Application
        Protected _BrAppBase As Integer
        ''' <summary>
        ''' Both application baud rates start at 9600 in the constructor.
        ''' </summary>
        Public Property BaudRateApplicationBase() As Integer
            Get
                Return Me._BrAppBase
            End Get
            Set(ByVal value As Integer)
                Me._BrAppBase = value
            End Set
        End Property
        Protected _BrAppSwitch As Integer
        Public Property BaudRateApplicationSwitch() As Integer
            Get
                Return Me._BrAppSwitch
            End Get
            Set(ByVal value As Integer)
                Me._BrAppSwitch = value
            End Set
        End Property

        'Transfer
        Public Property DelaySendChar() As Long
            Get
                ' Read by Send in milliseconds; any value above zero switches Send to writing one
                ' byte at a time, with a Wait after each byte.
                Return Me._Settings.DelayChara
            End Get
            Set(ByVal value As Long)
                Me._Settings.DelayChara = value
            End Set
        End Property

        '============================================================
        '   Property for Transfer State
        '============================================================
        Protected _ReceiveByteNum As Integer
        ''' <summary>
        ''' The command CommunicateLoader sends on each try, replaced through UpdateSendBuffer.
        ''' </summary>
        Protected _SendByte() As Byte
        ''' <summary>
        ''' Polled by Send, Receive, Wait, CommunicateLoader and LoadData, and checked by Transfer
        ''' between stages; only Clear sets it back to False.
        ''' </summary>
        Protected _IsAborted As Boolean
        Protected _ProcIndex As ProcIndex
        ''' <summary>
        ''' A non-empty value left after any stage makes DoWork report Fail and set the abort flag,
        ''' which stops Transfer.
        ''' </summary>
        Protected _FailMsg As String
        Public ReadOnly Property FailureMessage() As String
            Get
                Return Me._FailMsg
            End Get
        End Property
        Protected _ProcInfo As String
        Public ReadOnly Property ProcessInfo() As String
            Get
                Return Me._ProcInfo
            End Get
        End Property
        Protected _TimeInfo As String
        Public ReadOnly Property TimeInfo() As String
            Get
                Return Me._TimeInfo
            End Get
        End Property
        Protected _ProcCnt As Integer
        Public ReadOnly Property ProcessCount() As Integer
            Get
                Return Me._ProcCnt
            End Get
        End Property
        Protected _PktCnt As Integer
        Public ReadOnly Property PacketCount() As Integer
            Get
                Return Me._PktCnt
            End Get
        End Property
        Protected _PktMax As Integer
        Public ReadOnly Property MaximumPacketNum() As Integer
            Get
                Return Me._PktMax
            End Get
        End Property
        ''' <summary>
        ''' Set by Wait; because the remaining time is reported before the exit check, the last
        ''' reported value is zero or negative.
        ''' </summary>
        Protected _WaitTarget As Long
        Public ReadOnly Property WaitTargetTime() As Long
            Get
                Return Me._WaitTarget
            End Get
        End Property
        Protected _WaitRemain As Long
        Public ReadOnly Property WaitRemainTime() As Long
            Get
                Return Me._WaitRemain
            End Get
        End Property

        '============================================================
        '   Property for Log
        '============================================================
        Protected _Log As New StringBuilder
        Protected _LogSub As New StringBuilder

        '============================================================
        '   Process for BackgroundWorker
        '============================================================
        Private WithEvents bgwTrans As New BackgroundWorker
        ''' <summary>
        ''' Runs on the worker thread. The return values of the Process_ methods are ignored here,
        ''' so a stage can stop the sequence only by leaving _FailMsg non-empty or by setting
        ''' _IsAborted. In the loader stage, a port that fails to open skips the stage and leaves
        ''' the port's message in _FailMsg.
        ''' </summary>
        Private Sub bgwTrans_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwTrans.DoWork
            Select Case Me._ProcIndex
                Case ProcIndex.Data
                    Me.Process_LoadData()
                Case ProcIndex.TransApp
                    Me.Process_ApplicationTransmission()
                    Me._Stp.Close()
                Case ProcIndex.TransLdr
                    If (Me.OpenLoaderSerialPort = True) Then
                        Me.Process_LoaderTransmission()
                        Me._Ldr.Close()
                    End If
                Case Else
            End Select

            '中止チェック
            If String.IsNullOrEmpty(Me._FailMsg) = False Then
                ' Reported before the flag is set, so the handler appends _FailMsg to the log and
                ' raises ProcessFailed.
                Me.bgwTrans.ReportProgress(ReportIndex.Fail)
                Me._IsAborted = True                            '一応
            End If
        End Sub
        ''' <summary>
        ''' ReportProgress posts asynchronously to the thread that started the worker, and the
        ''' DoEvents loop in Transfer lets these events run. Values read here may already have been
        ''' overwritten by later worker updates.
        ''' </summary>
        Private Sub bgwTrans_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwTrans.ProgressChanged
            Dim Value As Integer = e.ProgressPercentage

            Select Case Value
                Case ReportIndex.Proc
                    RaiseEvent ProcessUpdated(Me, New System.EventArgs)
                Case ReportIndex.Fail
                    Me._Log.AppendLine(Me._FailMsg)
                    RaiseEvent ProcessFailed(Me, New System.EventArgs)
                Case ReportIndex.Trans
                    RaiseEvent PacketCountUpdated(Me, New System.EventArgs)
                Case ReportIndex.Wait
                    RaiseEvent WaitTimeUpdated(Me, New System.EventArgs)
                Case Else
            End Select

        End Sub

        '============================================================
        '   Event handler
        '============================================================
        Public Event ProcessUpdated As EventHandler
        Public Event ProcessFailed As EventHandler
        Public Event PacketCountUpdated As EventHandler
        Public Event WaitTimeUpdated As EventHandler

        '============================================================
        '   Constructer
        '============================================================
        Public Sub New()
            With Me.bgwTrans
                ' ReportProgress throws InvalidOperationException unless this is True, and every
                ' Update helper and Wait rely on it.
                .WorkerReportsProgress = True
                .WorkerSupportsCancellation = True
            End With
            ' The stopwatch must exist before UpdatePacketCount reads its ElapsedMilliseconds,
            ' even if StartTransStopwatch is never called.
            Me.stwTrans = New Stopwatch
            Me._BrAppBase = 9600
            Me._BrAppSwitch = 9600
            Me._ReceiveByteNum = 0
            ' Gives _SendByte a one-element array so that UpdateSendBuffer can read its Length
            ' before the first command is set.
            ReDim Preserve Me._SendByte(0)
            Me.Clear()
        End Sub

        '============================================================
        '   Abstract & Virtual Method
        '============================================================
        Public MustOverride ReadOnly Property MaximumProcessNum() As Integer
        ''' <summary>
        ''' All stage overrides run on the worker thread, and their Boolean results are not
        ''' inspected by DoWork.
        ''' </summary>
        Protected MustOverride Function Process_LoadData() As Boolean
        Protected MustOverride Function Process_DecodeData(ByVal Path As String) As Boolean
        Protected MustOverride Function Process_ApplicationTransmission() As Boolean
        Protected MustOverride Function Process_LoaderTransmission() As Boolean
        ''' <summary>
        ''' Its result becomes the result of Receive, so returning False makes CommunicateLoader try
        ''' again while tries remain.
        ''' </summary>
        Protected MustOverride Function Process_JudgeReceivedData(ByVal Buf() As Byte) As Boolean

        '============================================================
        '   Common Method
        '============================================================
        Public Sub Abort()
            ' Only raises the flag; work stops at the next poll in Send, Receive or Wait, and
            ' Transfer then returns False after the current stage.
            Me._IsAborted = True
        End Sub
        ''' <summary>
        ''' Blocks the caller until all stages finish while still pumping messages. Each
        ''' RunWorkerAsync would throw if the worker were still busy, hence the wait after each
        ''' start. For example, if loading sets _FailMsg, DoWork sets _IsAborted and Transfer
        ''' returns False without starting the application stage.
        ''' </summary>
        Public Function Transfer() As Boolean
            '初期化
            Me.Clear()

            'データロード
            Me._ProcIndex = ProcIndex.Data
            Me.bgwTrans.RunWorkerAsync()
            Do While Me.bgwTrans.IsBusy = True
                System.Windows.Forms.Application.DoEvents()
            Loop
            If (_IsAborted = True) Then Return False

            'アプリケーション転送
            Me._ProcIndex = ProcIndex.TransApp
            Me.bgwTrans.RunWorkerAsync()
            Do While Me.bgwTrans.IsBusy = True
                System.Windows.Forms.Application.DoEvents()
            Loop
            If (_IsAborted = True) Then Return False

            'ローダ転送
            Me._ProcIndex = ProcIndex.TransLdr
            Me.bgwTrans.RunWorkerAsync()
            Do While Me.bgwTrans.IsBusy = True
                System.Windows.Forms.Application.DoEvents()
            Loop
            If (_IsAborted = True) Then Return False

            Return True
        End Function
        ''' <summary>
        ''' Both stores and logs the message; a Fail report later appends _FailMsg to the log again.
        ''' </summary>
        Protected Sub UpdateFailMsg(ByVal Value As String)
            Me._FailMsg = Value
            Me._Log.AppendLine(Value)
        End Sub
        ''' <summary>
        ''' ProcessCount goes up by one per call, starting from zero after Clear.
        ''' </summary>
        Protected Sub UpdateProcInfo(ByVal Value As String)
            'Progress Countは先におく
            With Me
                ._ProcCnt += 1
                ._ProcInfo = Value
            End With
            Me.bgwTrans.ReportProgress(ReportIndex.Proc)
        End Sub
        ''' <summary>
        ''' Recomputes the elapsed and remaining text from the transfer stopwatch each time the
        ''' count rises, then reports Trans.
        ''' </summary>
        Protected Sub UpdatePacketCount()
            With Me
                Me._PktCnt += 1
                Me._TimeInfo = Me.CalculateTimeInfo(Me._PktCnt, Me._PktMax, Me.stwTrans.ElapsedMilliseconds)
            End With
            Me.bgwTrans.ReportProgress(ReportIndex.Trans)
        End Sub
        ''' <summary>
        ''' Restarts the count; it should be called before the first UpdatePacketCount of a phase,
        ''' otherwise the remaining time is computed against the old maximum.
        ''' </summary>
        Protected Sub UpdateMaxPacketNum(ByVal Value As Integer)
            With Me
                Me._PktCnt = 0
                Me._PktMax = Value
            End With
        End Sub
        ''' <summary>
        ''' After the assignment, _SendByte refers to the caller's array itself, so later changes
        ''' the caller makes to Buf change what CommunicateLoader sends.
        ''' </summary>
        Protected Sub UpdateSendBuffer(ByVal Buf() As Byte)
            If (Me._SendByte.Length <> Buf.Length) Then
                ReDim Preserve Me._SendByte(Buf.Length - 1)
            End If
            Me._SendByte = Buf
        End Sub
        Private WithEvents stwTrans As Stopwatch
        ''' <summary>
        ''' The default starts a new stopwatch from zero; passing False resumes the existing one so
        ''' that elapsed time accumulates.
        ''' </summary>
        Protected Sub StartTransStopwatch(Optional ByVal WithReset As Boolean = True)
            If (WithReset = True) Then
                Me.stwTrans = Stopwatch.StartNew
            Else
                Me.stwTrans.Start()
            End If
        End Sub
        ''' <summary>
        ''' The default keeps the elapsed time for later reads; passing True zeroes it.
        ''' </summary>
        Protected Sub StopTransferStopwatch(Optional ByVal WithReset As Boolean = False)
            With Me.stwTrans
                .Stop()
                If (WithReset = True) Then
                    .Reset()
                End If
            End With
        End Sub
        ''' <summary>
        ''' Resets only the per-run state and logs; baud rates, _ReceiveByteNum, _SendByte and the
        ''' stopwatch carry over between Transfer calls.
        ''' </summary>
        Protected Sub Clear()
            _IsAborted = False
            _ProcIndex = ProcIndex.None
            _FailMsg = String.Empty
            _ProcInfo = String.Empty
            _TimeInfo = String.Empty
            _ProcCnt = 0
            _PktCnt = 0
            _PktMax = 0
            _WaitTarget = 0
            _WaitRemain = 0
            Me._Log.Clear()
            Me._LogSub.Clear()
        End Sub
        ''' <summary>
        ''' Clamps the count to at least 1, so Receive always waits for data; for example, 0 or -3
        ''' becomes 1.
        ''' </summary>
        Protected Sub InitializeReceivedByteNum(ByVal Value As Integer)
            If (Value < 1) Then
                Value = 1
            End If
            Me._ReceiveByteNum = Value
        End Sub
        ''' <summary>
        ''' An empty or null path skips the existence check and is still handed to
        ''' Process_DecodeData. Abort is checked only after decoding returns.
        ''' </summary>
        Protected Function LoadData(ByVal Path As String) As Boolean
            'ファイル確認
            If (String.IsNullOrEmpty(Path) = False) Then
                If (File.Exists(Path) = False) Then
                    Me._FailMsg = Defined.FailureInvalidFilePath
                    Return False
                End If
            End If

            'データの読み込み
            If (Me.Process_DecodeData(Path) = False) Then
                Return False
            End If
            If (Me._IsAborted = True) Then
                Me._FailMsg = Defined.ProcessAborted
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Opens _Stp at the given baud rate and sends one WriteTest within Timeout, then reports
        ''' whether the reply shows the loader running. The port stays open; DoWork closes _Stp only
        ''' after the application stage.
        ''' </summary>
        Protected Function CheckCommWithLoader(ByVal BaudRate As Integer, ByVal Timeout As Long) As Boolean
            Me._Stp.SerialPort.Settings.BaudRate = BaudRate
            If (Me._Stp.Open(True) = False) Then
                Return False
            End If
            Me._Stp.SendOnce(Protocol.ProcessIndex.WriteTest, Timeout)
            Return Me._Stp.Data.Test.IsLoaderExecuted
        End Function
        ''' <summary>
        ''' Same exchange as CheckCommWithLoader, but the result reports whether the application,
        ''' not the loader, is running.
        ''' </summary>
        Protected Function CheckCommWithApplication(ByVal BaudRate As Integer, ByVal Timeout As Long) As Boolean
            Me._Stp.SerialPort.Settings.BaudRate = BaudRate
            If (Me._Stp.Open(True) = False) Then
                Return False
            End If
            Me._Stp.SendOnce(Protocol.ProcessIndex.WriteTest, Timeout)
            Return Me._Stp.Data.Test.IsApplicationExecuted
        End Function
        Private Function OpenLoaderSerialPort() As Boolean
            ' Clears the port's own abort state so that an earlier run does not block this one.
            Me._Ldr.IsAborted = False
            If (Me._Ldr.Open = False) Then
                Me._FailMsg = Me._Ldr.Message
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Makes up to TryCount send/receive pairs, stopping early on abort. Success clears
        ''' _FailMsg. Every failure ends with FailureCommFailed, replacing any more specific message
        ''' set by Send or Receive. A TryCount of 0 or less makes no attempt and returns False.
        ''' </summary>
        Protected Function CommunicateLoader(ByVal WaitMilliseconds As Long, Optional ByVal TryCount As Integer = 1) As Boolean
            '------------------------------------------------------------
            '   コマンドの送受信
            '------------------------------------------------------------
            For i As Integer = 0 To TryCount - 1
                If (Me.Send(Me._SendByte) = True) Then              'Send
                    If (Me.Receive(WaitMilliseconds) = True) Then   'Recv
                        Me._FailMsg = String.Empty
                        Return True
                    End If
                End If
                If (Me._IsAborted = True) Then Exit For
            Next
            Me._FailMsg = Defined.FailureCommFailed
            Return False
        End Function
        ''' <summary>
        ''' Purging first discards stale input, so that Receive counts only the reply to this
        ''' command.
        ''' </summary>
        Private Function Send(ByVal Buf() As Byte) As Boolean
            If (Me._IsAborted = True) Then
                Me._FailMsg = Defined.ProcessAborted
                Return False
            End If

            'Purge
            If (Me._Ldr.Purge(Me._Settings.TimeoutPurge, Me._Settings.PurgeTimes) = False) Then
                Me._FailMsg = Me._Ldr.Message
                Return False
            End If

            If (Me._Settings.DelayChara > 0) Then
                ' In paced mode each byte is a separate port write followed by a notifying Wait.
                ' For example, 4 bytes with DelayChara 2 take at least 8 ms and raise Wait reports
                ' throughout.
                Dim BufSub(0) As Byte
                For i As Integer = 0 To (Buf.Length - 1)
                    BufSub(0) = Buf(i)
                    If (Me._Ldr.Send(BufSub) = False) Then
                        Me._FailMsg = Me._Ldr.Message
                        Return False
                    End If
                    If (Me.Wait(Me._Settings.DelayChara) = False) Then Return False
                Next
            Else
                If (Me._Ldr.Send(Buf) = False) Then
                    Me._FailMsg = Me._Ldr.Message
                    Return False
                End If
            End If

            ' Logging happens only after the whole buffer is sent; each byte becomes two hex
            ' digits and a space, such as 10 becoming "0A ".
            Dim sb As New StringBuilder
            For i As Integer = 0 To Buf.Length - 1
                sb.Append(Buf(i).ToString("X2"))
                sb.Append(" "c)
            Next
            Me._Log.AppendLine(String.Format("Send: {0}", sb.ToString))

            Return True
        End Function
        ''' <summary>
        ''' Polls the received count without sleeping until it equals _ReceiveByteNum or the wait
        ''' elapses. With _ReceiveByteNum 4, three bytes keep polling, four are read and judged, and
        ''' five fail at once. The loop runs while elapsed time is at most WaitMilliseconds.
        ''' </summary>
        Private Function Receive(ByVal WaitMilliseconds As Long) As Boolean
            If (Me._IsAborted = True) Then
                Me._FailMsg = Defined.ProcessAborted
                Return False
            End If
            Dim Buf() As Byte = Nothing
            Dim swt As Stopwatch = Stopwatch.StartNew
            Do While (swt.ElapsedMilliseconds <= WaitMilliseconds)     '20141101:ポーリングに対する対応
                If (Me._IsAborted = True) Then
                    Me._FailMsg = Defined.ProcessAborted
                    Return False
                End If
                Dim rbn As Integer = Me._Ldr.ReceivedByteNum        '20141101:ポーリングに対する対応
                If (rbn > Me._ReceiveByteNum) Then                  '20141101:ポーリングに対する対応
                    Me._FailMsg = Defined.FailureReceivedNum        '20141101:ポーリングに対する対応
                    Return False                                    '20141101:ポーリングに対する対応
                End If                                              '20141101:ポーリングに対する対応
                If (rbn >= Me._ReceiveByteNum) Then                 '20141101:ポーリングに対する対応
                    If (Me._Ldr.Receive(Buf) = False) Then          'タイムアウト時も、バイト数符号時も「受信関数」の呼び出しを行う必要あり
                        Me._FailMsg = Me._Ldr.Message
                        Return False
                    End If

                    Dim sb As New StringBuilder
                    For i As Integer = 0 To (Buf.Length - 1)
                        sb.Append(Buf(i).ToString("X2"))
                        sb.Append(" "c)
                    Next
                    Me._Log.AppendLine(String.Format("Recv: {0}", sb.ToString))

                    Return Me.Process_JudgeReceivedData(Buf)
                End If
            Loop
            Me._FailMsg = Defined.FailureCommFailed
            Return False
        End Function
        ''' <summary>
        ''' Returns False only on abort and sets no _FailMsg, so callers decide the message. Passing
        ''' False for IsNotified suppresses Wait reports and leaves _WaitRemain unchanged.
        ''' </summary>
        Protected Function Wait(ByVal WaitMilliseconds As Long, Optional ByVal IsNotified As Boolean = True) As Boolean
            Me._WaitTarget = WaitMilliseconds
            Dim swt As Stopwatch = Stopwatch.StartNew
            Do While True
                If (Me._IsAborted = True) Then
                    Return False
                End If
                If (IsNotified = True) Then
                    Me._WaitRemain = (WaitMilliseconds - swt.ElapsedMilliseconds)
                    Me.bgwTrans.ReportProgress(ReportIndex.Wait)
                End If
                If (swt.ElapsedMilliseconds >= WaitMilliseconds) Then
                    Exit Do
                End If
                System.Windows.Forms.Application.DoEvents()
                ' The one-millisecond sleep keeps the loop from spinning at full CPU between
                ' checks.
                System.Threading.Thread.Sleep(1)
            Loop
            Return True
        End Function
        ''' <summary>
        ''' Remaining time is the average time per packet times the packets left. For example, 10 of
        ''' 50 packets after 20000 ms gives 20.0 s elapsed and (20/10)*40 = 80.0 s remaining.
        ''' UpdatePacketCount increments the count first, so it never passes a count of zero.
        ''' </summary>
        Private Function CalculateTimeInfo(ByVal PacketCount As Integer, ByVal PacketMax As Integer, ByVal Elapsed As Long) As String
            Dim cnt As Double = Convert.ToDouble(PacketCount)
            Dim max As Double = Convert.ToDouble(PacketMax)
            Dim elp As Double = (Convert.ToDouble(Elapsed) / 1000)   '[sec]
            Dim rmn As Double = ((elp / cnt) * (max - cnt))     '[sec]
            Return String.Format("Elapsed: {0}sec, Remain: {1}sec", elp.ToString("F1"), rmn.ToString("F1"))
        End Function

        '------------------------------------------------------------
        '   都度生成時
        '------------------------------------------------------------
        Public Sub ClearLog()
            ' Clears only _Log; _LogSub and the transfer state are left as they are.
            Me._Log.Clear()
        End Sub
        ''' <summary>
        ''' Message is set only on failure. A path with an extension is treated as a file path and
        ''' its directory is used; a missing folder is created.
        ''' </summary>
        Protected Function SaveLog(ByVal Path As String, Optional ByRef Message As String = Nothing) As Boolean
            Dim LogFolderPath As String = Path
            If (String.IsNullOrEmpty(LogFolderPath) = True) Then
                Message = "No Log Storage Folder Specified !"
                Return False
            End If

            '存在しない場合は生成
            If (System.IO.Path.HasExtension(LogFolderPath) = True) Then
                LogFolderPath = System.IO.Path.GetDirectoryName(LogFolderPath)
            End If
            If (Directory.Exists(LogFolderPath) = False) Then
                Try
                    Directory.CreateDirectory(LogFolderPath)
                Catch ex As Exception
                    Message = ex.ToString
                    Return False
                End Try
            End If

            '出力ファイル名生成
            Dim fn As New StringBuilder
            ' The file name is built from local time down to the second, so two saves within the
            ' same second append to the same file.
            Dim dtnow As Date = Date.Now
            fn.Append("STP-FwLog_")
            fn.Append(dtnow.Year.ToString("0000"))
            fn.Append(dtnow.Month.ToString("00"))
            fn.Append(dtnow.Day.ToString("00"))
            fn.Append("_"c)
            fn.Append(dtnow.Hour.ToString("00"))
            fn.Append(dtnow.Minute.ToString("00"))
            fn.Append(dtnow.Second.ToString("00"))
            fn.Append(".txt")

            'ファイル生成
            Dim fnpath As String = System.IO.Path.Combine(LogFolderPath, fn.ToString)
            Try
                ' Opens in append mode and writes UTF-8 without a byte-order mark.
                Using sw = New StreamWriter(fnpath, True, New UTF8Encoding(False))
                    sw.Write(Me._Log.ToString)
                    sw.Flush()
                End Using
                Return True
            Catch ex As Exception
                Message = ex.ToString
                Return False
            End Try
        End Function
    End Class
End Namespace

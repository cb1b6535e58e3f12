Imports System.ComponentModel

Namespace Protocol.Application

''' <summary>
''' アプリケーション通信プロトコルの機能を提供します。
''' </summary>
''' <remarks>内部的にはメインスレッドとは別のスレッドを用いた通信機能を提供します。</remarks>
Public Class Layer

#Region "Constants & Fields"
    ''' <summary>
    ''' Default for MaximumCommFailCount, also stored when the setter receives zero or a negative
    ''' value; with 2, two consecutive counted failures move the layer into the failed state and
    ''' raise CommFailOccurred.
    ''' </summary>
    Private Const _DEF_MAX_COMM_FAIL As Integer = 2
    ''' <summary>
    ''' Value of _SendOnceIndex that means no SendOnce request is pending; RaiseCommProcEvent writes
    ''' it back when the pending index is reported, and SendOnce's wait loop polls for exactly that
    ''' change to know its request has been handled.
    ''' </summary>
    Private Const _SEND_ONCE_RESET As Integer = -1
    ''' <summary>
    ''' Negative sentinel for _SendOnceTimeout: ProcComm overrides TimeoutComm only when the stored
    ''' value is zero or more, so -1 leaves whatever TimeoutComm currently holds in effect for the
    ''' queued request.
    ''' </summary>
    Private Const _SEND_ONCE_TIMEOUT_DISABLE As Long = -1 '変更前と異なるが、メインスレッド側から一度通信を呼べば、
    'いったん0に設定されたタイムアウトもフル値に戻されるため問題ないと考える。

    Private _Data As Collection
    ''' <summary>
    ''' Holds the device, its settings and the abort flag; every open, close, wait and frame
    ''' exchange in this class goes through it, and its IsAborted flag is the stop signal polled by
    ''' the wait loops in Start and SendOnce.
    ''' </summary>
    Private _TransLayer As Transmission.Layer
    ''' <summary>
    ''' Normal-priority queue, taken from only when _CommInt is empty on a worker pass; paused or
    ''' repeating frames are always put back here by the ProcComm helpers, whichever queue they were
    ''' taken from.
    ''' </summary>
    Private _CommNor As Generic.Queue(Of ProcessIndex)      'メニュー操作系の通信用
    ''' <summary>
    ''' High-priority queue checked first on each worker pass; SendOnce places its request here so
    ''' it is handled ahead of normal work that was already waiting.
    ''' </summary>
    Private _CommInt As Generic.Queue(Of ProcessIndex)      '画面更新系の通信用
    ''' <summary>
    ''' Held around every Enqueue, Dequeue and Clear of _CommNor and _CommInt: callers enqueue on
    ''' their own thread while the worker takes, re-queues and clears. Only the worker removes
    ''' items, so its Count checks need no lock.
    ''' </summary>
    Private ReadOnly _CommLock As New Object
    ''' <summary>
    ''' Handshake between Start and the worker: ProcCommMain sets it only after clearing both queues
    ''' and _Data and clears it when its loop ends, so Start returns only once the worker is ready
    ''' to take queued items.
    ''' </summary>
    Private _IsMainLoopWorked As Boolean
    ''' <summary>
    ''' _IsCommFailed and _IsCommRecovered are switched as a pair in ProcCommSub and act as an edge
    ''' detector, so each of CommFailOccurred and CommFailRecovered is reported once per change of
    ''' state rather than after every exchange.
    ''' </summary>
    Private _IsCommFailed As Boolean
    Private _IsCommRecovered As Boolean
    ''' <summary>
    ''' Set by Pause and cleared by Resume; while True the worker loop takes nothing from either
    ''' queue but keeps running until cancellation is requested.
    ''' </summary>
    Private _IsCommPaused As Boolean
    ''' <summary>
    ''' The two link flags are made mutually exclusive by SetLoaderLinked and SetAppLinked, are
    ''' copied from the test frame after a successful baud rate scan, and are both cleared on
    ''' entering the failed state and by Initialize.
    ''' </summary>
    Private _IsLinkedLd As Boolean
    Private _IsLinkedAp As Boolean
    Private _IsActivated As Boolean
    ''' <summary>
    ''' Threshold that ProcCommSub compares with _CommFailCnt after every worker exchange; the
    ''' MaximumCommFailCount setter keeps it at one or more.
    ''' </summary>
    Private _CommFailMax As Integer
    ''' <summary>
    ''' Consecutive counted failures: incremented by ProcCommManual, ProcCommRead and ProcCommWrite
    ''' when an exchange fails without a NAK reply, and reset to 0 by ProcCommSub after any
    ''' successful ProcComm on the worker.
    ''' </summary>
    Private _CommFailCnt As Integer
    Private _FailMsg As String
    ''' <summary>
    ''' Index SendOnce is waiting for while the worker runs, or _SEND_ONCE_RESET when nothing is
    ''' pending; ProcComm compares it to apply the stored timeout and RaiseCommProcEvent compares it
    ''' to release the wait.
    ''' </summary>
    Private _SendOnceIndex As ProcessIndex
    ''' <summary>
    ''' Timeout ProcComm writes into TimeoutComm when it reaches _SendOnceIndex; the
    ''' _SEND_ONCE_TIMEOUT_DISABLE value leaves the current timeout untouched.
    ''' </summary>
    Private _SendOnceTimeout As Long

    ''' <summary>
    ''' Worker thread that runs ProcCommMain; WithEvents binds the DoWork, ProgressChanged and
    ''' RunWorkerCompleted handlers declared below, so the worker must be assigned to this field for
    ''' them to fire.
    ''' </summary>
    Private WithEvents bgwComm As BackgroundWorker
#End Region

#Region "Events"
    ''' <summary>
    ''' ボーレートスキャンを開始する時に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>MFC圧縮ポンプユニットのみ使用します。</remarks>
    Public Event BaudRateScanStarted As EventHandler

    ''' <summary>
    ''' ボーレートスキャンが実行中に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>MFC圧縮ポンプユニットのみ使用します。</remarks>
    Public Event BaudRateScanChanged As EventHandler

    ''' <summary>
    ''' ボーレートスキャンが失敗した時に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>MFC圧縮ポンプユニットのみ使用します。</remarks>
    Public Event BaudRateScanFailed As EventHandler

    ''' <summary>
    ''' ボーレートスキャンが完了した時に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>MFC圧縮ポンプユニットのみ使用します。</remarks>
    Public Event BaudRateScanCompleted As EventHandler

    ''' <summary>
    ''' ボーレート変更を開始する時に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>MFC圧縮ポンプユニットのみ使用します。</remarks>
    Public Event BaudRateSwitchStarted As EventHandler

    ''' <summary>
    ''' ボーレート変更が完了した時に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>MFC圧縮ポンプユニットのみ使用します。</remarks>
    Public Event BaudRateSwitchCompleted As EventHandler

    ''' <summary>
    ''' 通信障害が発生した時に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>アドレス決定シーケンスで、ボーレート決定時はこの通信層のイベントではなく、RS485層のイベントが呼ばれます。</remarks>
    Public Event CommFailOccurred As EventHandler

    ''' <summary>
    ''' 通信障害がリカバーされた時に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>アドレス決定シーケンスで、ボーレート決定時はこの通信層のイベントではなく、RS485層のイベントが呼ばれます。</remarks>
    Public Event CommFailRecovered As EventHandler


    ''' <summary>
    ''' DCSコマンドP050(136)を受信してアプリケーションが独立した時に呼び出されます。
    ''' </summary>
    ''' <param name="sender">イベントを発生させるオブジェクト。</param>
    ''' <param name="e">イベント データを格納している <see CType="EventArgs" />。</param>
    ''' <remarks>本ソフトウェア正式版であるアプリ移行後は使用しません。</remarks>
    Public Event CommActivated As EventHandler
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Builds the transmission layer, the frame collection and both queues before the worker, then
    ''' calls Initialize so all flags and SendOnce markers start cleared; the failure threshold is
    ''' set here rather than in Initialize, so a later Initialize keeps a value set through
    ''' MaximumCommFailCount.
    ''' </summary>
    Public Sub New()
        _TransLayer = New Transmission.Layer
        _Data = New Collection

        _CommNor = New Generic.Queue(Of ProcessIndex)
        _CommInt = New Generic.Queue(Of ProcessIndex)

        Me.bgwComm = New BackgroundWorker
        ' Both options are required by the rest of the class: ReportProgress throws when
        ' WorkerReportsProgress is False and CancelAsync throws when WorkerSupportsCancellation is
        ' False, and Start, Stop, SetActivated and ProcCommSub all call one of them.
        With Me.bgwComm
            'バックグラウンドで実行する場合は必ず実行する処理
            .WorkerReportsProgress = True   'バックグラウンドで実行する時に進捗状況を報告するか
            .WorkerSupportsCancellation = True  '非同期操作の実行を中止するか
        End With
        _CommFailMax = _DEF_MAX_COMM_FAIL
        Call Initialize()
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread; in asynchronous mode all device traffic happens inside
    ''' ProcCommMain, which returns when cancellation is requested or WaitCommand returns False.
    ''' </summary>
    Private Sub bgwComm_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwComm.DoWork
        Call ProcCommMain()
    End Sub

    ''' <summary>
    ''' ProgressPercentage carries a ProcessIndex value rather than a percentage. BackgroundWorker
    ''' posts this callback to the synchronization context captured when the worker started, such as
    ''' a Windows Forms UI thread, so frame events and class events are raised there and not on the
    ''' worker thread.
    ''' </summary>
    Private Sub bgwComm_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwComm.ProgressChanged
        Call RaiseCommProcEvent(e.ProgressPercentage)
    End Sub

    ''' <summary>
    ''' Closes the device after every worker run, whether ProcCommMain ended by cancellation or by a
    ''' WaitCommand failure, so the next Start or synchronous exchange has to reopen it through
    ''' Open.
    ''' </summary>
    Private Sub bgwComm_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwComm.RunWorkerCompleted
        Call Close()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' The same collection the worker fills; callers read results from its frames and set write
    ''' parameters on them before enqueuing, and ProcCommMain calls its Clear at the start of each
    ''' run and again on entering the failed state.
    ''' </summary>
    Public ReadOnly Property Data As Collection
        Get
            Return _Data
        End Get
    End Property

    ''' <summary>
    ''' Transmission-layer objects are returned directly, not copied by this class; ScanBaudRate and
    ''' SwitchBaudRate change SerialPort.Settings.BaudRate through the same object before reopening
    ''' the port.
    ''' </summary>
    Public ReadOnly Property SerialPort As Device.SerialPort
        Get
            Return _TransLayer.SerialPort
        End Get
    End Property

    Public ReadOnly Property Socket As Device.Socket
        Get
            Return _TransLayer.Socket
        End Get
    End Property

    ''' <summary>
    ''' TimeoutComm on these settings is changed temporarily by SendOnce and by ProcComm, so a value
    ''' read while an exchange is in progress may be a raised floor or a SendOnce override rather
    ''' than the configured timeout.
    ''' </summary>
    Public ReadOnly Property TransSettings As Transmission.Settings
        Get
            Return _TransLayer.Settings
        End Get
    End Property

    Public ReadOnly Property Elapsed As Transmission.ElapsedTime
        Get
            Return _TransLayer.Elapsed
        End Get
    End Property

    Public ReadOnly Property TransInfo As String
        Get
            Return _TransLayer.Information
        End Get
    End Property

    ''' <summary>
    ''' Pass-through to the flag polled by the wait loops of Start and SendOnce; setting it True
    ''' makes those loops return early, and Open with its default argument, Start and ScanBaudRate
    ''' set it back to False.
    ''' </summary>
    Public Property IsAborted As Boolean
        Get
            Return _TransLayer.IsAborted
        End Get
        Set(ByVal value As Boolean)
            _TransLayer.IsAborted = value
        End Set
    End Property

    ''' <summary>
    ''' 通信スレッドが使用中かを取得します。
    ''' </summary>
    Public ReadOnly Property IsBusy As Boolean
        Get
            Return Me.bgwComm.IsBusy
        End Get
    End Property

    ''' <summary>
    ''' 通信障害が発生中かを取得します。
    ''' </summary>
    Public ReadOnly Property IsCommFailed As Boolean
        Get
            ' Written by the worker in ProcCommSub and by ProcCommMain at the start of each run,
            ' and read here from other threads without a lock.
            Return _IsCommFailed
        End Get
    End Property

    ''' <summary>
    ''' 通信障害が回復中かを取得します。
    ''' </summary>
    Public ReadOnly Property IsCommRecovered As Boolean
        Get
            Return _IsCommRecovered
        End Get
    End Property

    ''' <summary>
    ''' 通信が休止中かを取得します。
    ''' </summary>
    Public ReadOnly Property IsCommPaused As Boolean
        Get
            Return _IsCommPaused
        End Get
    End Property

    ''' <summary>
    ''' インバータのローダーと通信し得るかを取得します。
    ''' </summary>
    Public ReadOnly Property IsLoaderLinked As Boolean
        Get
            Return _IsLinkedLd
        End Get
    End Property

    ''' <summary>
    ''' インバータのアプリケーションと通信し得るかを取得します。
    ''' </summary>
    Public ReadOnly Property IsAppLinked As Boolean
        Get
            Return _IsLinkedAp
        End Get
    End Property

    ''' <summary>
    ''' アプリケーションが実行中かを取得します。
    ''' </summary>
    Public ReadOnly Property IsActivated As Boolean
        Get
            ' Set by SetActivated; cleared by Initialize, by Stop and by ProcCommSub on entering
            ' the failed state.
            Return _IsActivated
        End Get
    End Property

    ''' <summary>
    ''' 通信障害の最大失敗回数を取得および設定します。
    ''' </summary>
    Public Property MaximumCommFailCount As Integer
        Get
            Return _CommFailMax
        End Get
        Set(ByVal Value As Integer)
            ' Zero or a negative value is replaced by the default, so setting 0 stores 2 while
            ' setting 5 stores 5; ProcCommSub reads the field on each exchange, so a change takes
            ' effect at the next one.
            If Value <= 0 Then
                Value = _DEF_MAX_COMM_FAIL
            End If
            _CommFailMax = Value
        End Set
    End Property

    ''' <summary>
    ''' 通信障害の連続的な失敗回数を取得します。
    ''' </summary>
    Public ReadOnly Property CommFailCount As Integer
        Get
            ' Once in the failed state, later counted failures keep raising this above the
            ' maximum, because ProcCommSub clamps the count only on the step that enters the
            ' failed state.
            Return _CommFailCnt
        End Get
    End Property

    ''' <summary>
    ''' 通信する機能処理が失敗した理由を取得します。
    ''' </summary>
    Public ReadOnly Property FailureMessage As String
        Get
            Return _FailMsg
        End Get
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' プロセスの全ての状態を初期化します。
    ''' </summary>
    Public Sub Initialize()
        ' Resets the transmission layer, every status flag, the failure count, the message and
        ' both SendOnce markers; the queues, _Data and the failure threshold are left as they are.
        Call _TransLayer.Initialize()
        _IsMainLoopWorked = False
        _IsCommFailed = False
        _IsCommRecovered = False
        _IsCommPaused = False
        _IsLinkedLd = False
        _IsLinkedAp = False
        _IsActivated = False
        _CommFailCnt = 0
        _FailMsg = String.Empty
        _SendOnceIndex = _SEND_ONCE_RESET
        _SendOnceTimeout = _SEND_ONCE_TIMEOUT_DISABLE
    End Sub

    ''' <summary>
    ''' 通信を開始します。
    ''' </summary>
    ''' <param name="IsAbortedFlagAutoChanged">IsAbortedフラグをインターフェイスの設定に応じて自動で変化させるかを指定します。</param>
    ''' <returns>成功した場合はTrueを返します。</returns>
    ''' <remarks>内部的には通信用のデバイスをオープンします。失敗した理由はFailureMessageプロパティを参照して下さい。</remarks>
    Public Function Open(Optional ByVal IsAbortedFlagAutoChanged As Boolean = True) As Boolean
        ' With the default True an earlier abort is cleared before opening; ScanBaudRate passes
        ' False so an abort set during a scan is not wiped by each reopen.
        If IsAbortedFlagAutoChanged Then
            _TransLayer.IsAborted = False
        End If
        ' FailureMessage is cleared first, so after a successful Open it is empty, and after a
        ' failure it holds the transmission layer's message copied below.
        _FailMsg = String.Empty
        If Not _TransLayer.DeviceOpen() Then
            _FailMsg = _TransLayer.Message
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 通信を終了します。
    ''' </summary>
    ''' <returns>成功した場合はTrueを返します。</returns>
    ''' <remarks>内部的には通信用のデバイスをクローズします。失敗した理由はFailureMessageプロパティを参照して下さい。</remarks>
    Public Function Close() As Boolean
        ' Unlike Open, a successful Close leaves FailureMessage unchanged; RunWorkerCompleted also
        ' calls this when a worker run ends, and its return value is not checked there.
        If Not _TransLayer.DeviceClose() Then
            _FailMsg = _TransLayer.Message
            Return False
        End If
        Return True
    End Function

#Region "Synchronous Processes"
    ''' <summary>
    ''' メインスレッドで処理を一度だけ実行します。
    ''' </summary>
    ''' <param name="Index">実行する処理種類を指定します</param>
    ''' <remarks>非同期通信プロセスを優先的に実行し、時間をTimeoutで指定した値に設定します。</remarks>
    Public Sub SendOnce(ByVal Index As ProcessIndex, Optional ByVal Timeout As Long = _SEND_ONCE_TIMEOUT_DISABLE)
        ' TimeoutComm is captured before anything changes because both paths may override it for
        ' this one request, and the saved value is written back once the exchange has been
        ' handled.
        Dim TimeoutPrevious As Long = _TransLayer.Settings.TimeoutComm

        ' While the worker runs, this thread does not touch the device; the request goes onto the
        ' interrupt queue with its index and timeout recorded for ProcComm, and this thread waits
        ' until the worker reports that index.
        If bgwComm.IsBusy Then
            _SendOnceIndex = Index
            ' Both branches enqueue the same way and differ only in the stored timeout: zero or
            ' more is applied by ProcComm when it reaches this index, a negative value stores the
            ' disable sentinel so the current TimeoutComm is used.
            If Timeout >= 0 Then
                _SendOnceTimeout = Timeout
                Call Enqueue(Index, True)
            Else
                _SendOnceTimeout = _SEND_ONCE_TIMEOUT_DISABLE
                Call Enqueue(Index, True)
            End If
            ' DoEvents lets the posted ProgressChanged callbacks run on this thread, and that is
            ' how RaiseCommProcEvent resets _SendOnceIndex; the loop also ends when the worker
            ' stops, and the IsAborted exit returns without restoring TimeoutComm.
            While bgwComm.IsBusy
                If _TransLayer.IsAborted Then
                    Exit Sub
                End If
                Threading.Thread.Sleep(1)
                System.Windows.Forms.Application.DoEvents()
                If _SendOnceIndex = _SEND_ONCE_RESET Then
                    Exit While
                End If
            End While
            ' Writes back the timeout ProcComm may have overridden on the worker for this request;
            ' until this runs, other exchanges the worker handles keep the override.
            _TransLayer.Settings.TimeoutComm = TimeoutPrevious
        Else
            ' Worker idle: the exchange runs on this thread and _SendOnceIndex is not set, so
            ' ProcComm's override does not apply and the timeout is set and restored here; with
            ' TimeoutComm 3000 and Timeout 1000 the exchange uses 1000 and 3000 is written back.
            If Timeout >= 0 Then
                _TransLayer.Settings.TimeoutComm = Timeout
                Call ProcComm(Index)
                _TransLayer.Settings.TimeoutComm = TimeoutPrevious
            Else
                Call ProcComm(Index)
            End If
            ' Raised directly because no worker reports progress on this path; failures still
            ' change _CommFailCnt inside the ProcComm helpers, but success does not reset it and
            ' no CommFailOccurred or CommFailRecovered is evaluated, since that logic lives only
            ' in ProcCommSub.
            Call RaiseCommProcEvent(Index)
        End If
    End Sub
#End Region

#Region "Baud Rate Handle Processes"
    ''' <summary>
    ''' ボーレートをスキャンしてインバータのローダーまたはアプリケーションと
    ''' 通信が可能か否かスキャンします。
    ''' </summary>
    ''' <param name="BaudRate">スキャンするボーレート(bps)を指定します。</param>
    ''' <param name="IsLoader">ローダー用のアドレスに変換してスキャンするかを指定します</param>
    ''' <param name="Timeout">通信が失敗と判断するまでの時間を指定します</param>
    ''' <param name="Count">繰り返してスキャン得る数を指定します</param>
    ''' <param name="Result">通信が可能になったボーレートを返します</param>
    ''' <returns>通信が可能なボーレートが見つかった場合はTrueを返します。</returns>
    ''' <remarks>成功または失敗した時はRS485IDプロパティで設定されている値に戻されます。</remarks>
    Public Function ScanBaudRate(ByVal BaudRate() As Integer, ByVal IsLoader() As Boolean, _
            ByVal Timeout() As Long, ByVal Count As Integer, ByRef Result As Integer) As Boolean

        ' BaudRate and IsLoader are parallel arrays indexed by the same position and must have
        ' equal length; a Nothing array or a length mismatch returns False before the port is
        ' touched. Timeout, when given, is indexed the same way, so it needs at least as many
        ' entries as BaudRate, and Nothing means 500 for every entry.
        If BaudRate Is Nothing Then : Return False
        ElseIf IsLoader Is Nothing Then : Return False
        ElseIf BaudRate.Length <> IsLoader.Length Then : Return False
        End If

        Dim ComTimeout As Long = 0
        Dim i As Integer = 0
        ' The configured ID is captured once, so later entries and passes use it even after a
        ' loader entry has set RS485ID to -1. RS485ID is set back to it after each try, so it
        ' holds the configured value on success or failure.
        Dim ID As Integer = _TransLayer.Settings.RS485ID

        ' The abort flag and both link flags are cleared before the first attempt, so after a scan
        ' that finds nothing both link flags remain False.
        _TransLayer.IsAborted = False
        _IsLinkedAp = False
        _IsLinkedLd = False

        ' Each pass of this loop tries every rate once in array order; it ends by Exit Do on the
        ' first success, or by returning False when Open, Close or Wait fails or when Count passes
        ' have all failed.
        Do
            'ボーレートをスキャンする。
            Call RaiseCommProcEvent(ProcessIndex.BaudRateScanStarted)
            For j As Integer = 0 To BaudRate.Length - 1
                Call RaiseCommProcEvent(ProcessIndex.BaudRateScanChanged)

                'ボーレートを変更
                _TransLayer.SerialPort.Settings.BaudRate = BaudRate(j)
                ' Open(False) keeps IsAborted as it stands; if opening at this rate fails, the
                ' scan returns False at once without trying the remaining rates or passes.
                If Not Open(False) Then : Return False 'オープンに失敗した場合
                End If

                'タイムアウト時間を設定する。
                ComTimeout = If(Timeout Is Nothing, 500, Timeout(j))

                'ローダーか否かに応じてアドレスを変更する。
                If IsLoader(j) Then
                    ' Loader entries send the test write with RS485ID set to -1, other entries
                    ' with the configured ID captured before the loop, so one scan can probe the
                    ' loader and the application at different rates.
                    _TransLayer.Settings.RS485ID = -1
                Else
                    _TransLayer.Settings.RS485ID = ID
                End If

                'スキャン
                Call SendOnce(ProcessIndex.WriteTest, ComTimeout)
                _TransLayer.Settings.RS485ID = ID

                '通信に成功したら、
                If _Data.Test.IsWriteSucceeded Then
                    With _Data.Test
                        'ロード状態フラグの変化を除いて通信中であるために
                        'ここでもロードまたはリンクフラグを設定しておく
                        _IsLinkedLd = .IsLoaderExecuted
                        _IsLinkedAp = .IsApplicationExecuted
                    End With
                    ' Result receives the rate that answered; Exit Do leaves both the For and the
                    ' Do loop, so the port is still open at that rate until the Close after the
                    ' loop.
                    Result = BaudRate(j)
                    Exit Do
                Else
                    ' After a failed attempt the port is closed and 500 is waited before the next
                    ' rate is tried; a False from either call ends the scan with False.
                    If Not Close() Then : Return False
                    ElseIf Not _TransLayer.Wait(500) Then : Return False
                    End If
                End If
            Next

            ' Reached only when every rate in this pass failed. With Count 2 and two rates, pass
            ' one fails and i becomes 1, pass two fails and i becomes 2, so the port is closed and
            ' False returned after four attempts; Count 0 or less never increments i, so passes
            ' repeat until a Wait, Open or Close returns False.
            Call RaiseCommProcEvent(ProcessIndex.BaudRateScanFailed)
            If Not _TransLayer.Wait(1000) Then : Return False
            ElseIf Count > 0 Then
                i += 1
                If i >= Count Then
                    Call Close()
                    Return False
                End If
            End If
        Loop

        'スキャンを終了する
        If Not Close() Then : Return False
        Else
            ' Completion is raised only after the port closes successfully; a Close failure
            ' returns False even though a rate was found and Result has already been set.
            Call RaiseCommProcEvent(ProcessIndex.BaudRateScanCompleted)
        End If

        Return True
    End Function

    ''' <summary>
    ''' 通信に使用中のボーレートをスキャンしてインバータの設定と同じになるように処理します。
    ''' </summary>
    ''' <param name="Current">通信に使用中のボーレート(bps)</param>
    ''' <param name="Index">インバータに設定したいボーレートインデックスを指定します。</param>
    ''' <param name="WaitMilliSeconds">インバータ側にボーレートが設定されるまでの
    ''' 概算時間を指定します。</param>
    ''' <returns>インバータに設定されたボーレートに変更した時はTrueを返します。</returns>
    Public Function SwitchBaudRate(ByVal Current As Integer, ByVal Index As Defined.BaudRateIndex, _
            Optional ByVal WaitMilliSeconds As Long = 2500) As Boolean

        ' Raised before anything else, so a BaudRateSwitchStarted handler runs even when opening
        ' fails; BaudRateSwitchCompleted is raised only after the final test write succeeds and
        ' the port closes.
        Call RaiseCommProcEvent(ProcessIndex.BaudRateSwitchStarted)

        ' The port is opened at Current with IsAborted cleared, so the baud rate command is sent
        ' at the rate in use before the switch.
        _TransLayer.SerialPort.Settings.BaudRate = Current
        If Not Open(True) Then : Return False
        End If

        ' Values maps the requested index to a rate; if it already equals Current no switch
        ' command is sent and only the final test write runs. For example Current 9600 with a
        ' mapped 19200 takes the switch path.
        Dim Current2 As Integer = Defined.BaudRate.Values(Index)
        If Current <> Current2 Then 'ボーレートが異なれば
            'インバータ側のボーレートを変更する
            Data.BaudRateSwitch.SetWriteParamBaudRateIndex(Index)
            ' Runs synchronously when the worker is idle and through the interrupt queue
            ' otherwise; success is judged from the frame's IsWriteSucceeded rather than from a
            ' return value, since SendOnce returns nothing.
            Call SendOnce(ProcessIndex.WriteBaudRateSwitch)
            If Not Data.BaudRateSwitch.IsWriteSucceeded Then : Return False
            ElseIf Not Close() Then : Return False
            ElseIf Not _TransLayer.Wait(WaitMilliSeconds) Then : Return False
            End If

            'これ以降の通信は新しいボーレートで通信する
            _TransLayer.SerialPort.Settings.BaudRate = Current2
            ' After closing and waiting WaitMilliSeconds for the inverter to apply the new rate,
            ' the port is reopened at Current2, and every later exchange in this call uses it.
            If Not Open(True) Then : Return False
            End If
        End If
        ' A test write with a timeout of 1000 confirms that the link works at the final rate; on
        ' success the port is closed before the completion event.
        Call SendOnce(ProcessIndex.WriteTest, 1000)
        If Not Data.Test.IsWriteSucceeded Then : Return False
        ElseIf Not Close() Then : Return False
        Else
            Call RaiseCommProcEvent(ProcessIndex.BaudRateSwitchCompleted)
            Return True

        End If
    End Function
#End Region

#End Region

#Region "Asynchronous Processes"
    ''' <summary>
    ''' 非同期通信プロセスを開始します。
    ''' </summary>
    ''' <returns>成功した場合はTrueを返します。</returns>
    ''' <remarks>内部的にはオーパーレイ後のデバイスを利用した通信資源のオープンと
    ''' 非メインスレッドの生成を行ます。失敗した理由はFailureMessage
    ''' プロパティを参照して下さい。</remarks>
    Public Function Start() As Boolean
        ' IsAborted is cleared first so the wait loops below can run; if a handler run during
        ' DoEvents sets it True, for example through Stop, Start returns False.
        _TransLayer.IsAborted = False
        ' Any previous run is cancelled and waited out, which also closes the device through
        ' RunWorkerCompleted, before Open reopens it for the new run.
        Call bgwComm.CancelAsync()
        While bgwComm.IsBusy
            If _TransLayer.IsAborted Then
                Return False
            End If
            System.Windows.Forms.Application.DoEvents()
        End While
        If Not Open() Then
            Return False
        End If
        ' Cleared before starting and polled afterwards, so Start returns only after ProcCommMain
        ' has cleared the queues and _Data; items enqueued after Start returns therefore survive
        ' that clear. If Start returns False from this loop, the worker may still be running.
        _IsMainLoopWorked = False
        Call bgwComm.RunWorkerAsync()
        While Not _IsMainLoopWorked
            If _TransLayer.IsAborted Then : Return False
            End If
            System.Windows.Forms.Application.DoEvents()
        End While
        Return True
    End Function

    ''' <summary>
    ''' 通信を一時的に休止します。
    ''' </summary>
    Public Sub Pause()
        ' Only stops the worker from taking queue items: an exchange already in progress finishes,
        ' queued items stay queued, and a SendOnce made meanwhile waits until Resume or an abort.
        _IsCommPaused = True
    End Sub

    ''' <summary>
    ''' 通信を再開します。
    ''' </summary>
    Public Sub [Resume]()
        _IsCommPaused = False
    End Sub

    ''' <summary>
    ''' 非同期通信プロセスを停止します。
    ''' </summary>
    Public Sub [Stop]()
        ' Sets IsAborted, which ends any SendOnce or Start wait, marks the application inactive
        ' and requests cancellation; ProcCommMain checks cancellation only between exchanges, and
        ' the loop pumps messages so the worker's final callbacks can run before Stop returns.
        _TransLayer.IsAborted = True
        _IsActivated = False
        bgwComm.CancelAsync()
        While bgwComm.IsBusy
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub


    ''' <summary>
    ''' 通信機能(非同期通信プロセス)のキューに処理引数を追加します。
    ''' </summary>
    ''' <param name="Index">処理の種類を指定します。</param>
    Public Sub Enqueue(ByVal Index As ProcessIndex, Optional ByVal IsInterrupted As Boolean = False)
        ' Duplicates are not filtered, so enqueuing the same index twice performs the exchange
        ' twice; IsInterrupted True puts the item in the queue the worker empties first.
        SyncLock _CommLock
            If IsInterrupted Then
                _CommInt.Enqueue(Index)
            Else
                _CommNor.Enqueue(Index)
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' 内部的にインバータのローダーとリンク可能であるというフラグをセットします
    ''' </summary>
    Public Sub SetLoaderLinked()
        ' The other flag is cleared first, so after either setter at most one link flag is True.
        _IsLinkedAp = False
        _IsLinkedLd = True
    End Sub

    ''' <summary>
    ''' 内部的にインバータのアプリケーションとリンク可能であるというフラグをセットします
    ''' </summary>
    Public Sub SetAppLinked()
        _IsLinkedLd = False
        _IsLinkedAp = True
    End Sub

    ''' <summary>
    ''' 内部的にアプリケーションが実行中であるというフラグをセットします
    ''' </summary>
    Public Sub SetActivated()
        ' Passes 0 through ReportProgress, so the progress handler runs RaiseCommProcEvent with
        ' the ProcessIndex whose value is 0, if any case matches it.
        _IsActivated = True
        bgwComm.ReportProgress(0)
    End Sub

    '通信関数群
    Private Sub ProcCommMain()
        ' Despite its name this is a Boolean: it remembers whether the previous pass already saw
        ' the failed state, so the queues and _Data are cleared once per entry into failure rather
        ' than on every pass.
        Dim FailCntPrevious As Boolean = False
        Dim Index As ProcessIndex

        ' Start waits for these clears through _IsMainLoopWorked, so items left over from an
        ' earlier run or from synchronous calls are discarded before new work is accepted.
        SyncLock _CommLock
            Call _CommNor.Clear()
            Call _CommInt.Clear()
        End SyncLock

        _IsCommFailed = False
        ' _IsCommRecovered starts True so the first successful exchange of a run does not raise
        ' CommFailRecovered; only a failure followed by a success does.
        _IsCommRecovered = True
        _CommFailCnt = 0

        Call _Data.Clear()

        _IsMainLoopWorked = True

        ' Cancellation is checked once per pass, so an exchange in progress always completes
        ' before the loop stops; when paused or when both queues are empty the loop repeats
        ' without sleeping.
        While Not bgwComm.CancellationPending
            If _IsCommPaused Then 'DCS取得中であるか
                'DCS取得中ならば何もしない。実際に通信は行われている。
            ElseIf _CommInt.Count > 0 Then
                SyncLock _CommLock
                    Index = _CommInt.Dequeue
                End SyncLock
                ' A False from ProcCommSub means WaitCommand failed, which ends the loop; a failed
                ' exchange on its own does not stop the worker.
                If Not ProcCommSub(Index) Then
                    Exit While
                End If
            ElseIf _CommNor.Count > 0 Then
                SyncLock _CommLock
                    Index = _CommNor.Dequeue
                End SyncLock
                If Not ProcCommSub(Index) Then
                    Exit While
                End If
            End If

            ' On the pass where the failed state first appears, all pending work and _Data are
            ' discarded; while the failure lasts nothing further is cleared, and any pass without
            ' failure rearms the clear.
            If _IsCommFailed Then
                If Not FailCntPrevious Then
                    FailCntPrevious = True
                    SyncLock _CommLock
                        Call _CommInt.Clear()
                        Call _CommNor.Clear()
                    End SyncLock
                    _Data.Clear()
                End If
            Else
                FailCntPrevious = False
            End If

        End While

        ' Cleared on exit so that a later Start waits for the next run's setup rather than seeing
        ' this run's True.
        _IsMainLoopWorked = False
    End Sub

    Private Function ProcCommSub(ByVal Index As ProcessIndex) As Boolean
        ' Success resets the count; a failed exchange leaves it as the helper set it, so a NAK
        ' reply or a paused frame neither counts toward failure nor clears earlier failures.
        If ProcComm(Index) Then '通信に成功したならば
            _CommFailCnt = 0
        End If
        ' The index is reported whether or not the exchange succeeded, so frame completion events
        ' fire after every attempt and a waiting SendOnce is released even when its exchange
        ' failed.
        bgwComm.ReportProgress(Index)
        ' With a maximum of 2: a first counted failure gives 1 and nothing is reported; a second
        ' gives 2, which sets the failed state, clears both link flags and activation and reports
        ' CommFailOccurred; a later success sets 0 and reports CommFailRecovered once.
        Select Case _CommFailCnt
            Case Is >= _CommFailMax
                If Not _IsCommFailed Then
                    ' Clamped only on the step that enters the failed state; later failures keep
                    ' counting upward without further events because _IsCommFailed is already
                    ' True.
                    _CommFailCnt = _CommFailMax
                    _IsCommFailed = True
                    _IsCommRecovered = False
                    _IsLinkedLd = False
                    _IsLinkedAp = False
                    _IsActivated = False
                    bgwComm.ReportProgress(ProcessIndex.CommFailOccurred)
                End If
            Case 0
                If Not _IsCommRecovered Then
                    _IsCommRecovered = True
                    _IsCommFailed = False
                    bgwComm.ReportProgress(ProcessIndex.CommFailRecovered)
                End If
        End Select
        ' WaitCommand runs after every exchange, successful or not, and its False return is the
        ' only path here that stops the worker loop.
        If Not _TransLayer.WaitCommand() Then
            Return False
        End If
        Return True
    End Function

    Private Function ProcComm(ByVal Index As ProcessIndex) As Boolean
        ' The SendOnce timeout is written when this index comes up and is not restored here;
        ' SendOnce restores its saved value after its wait ends, so the override also covers any
        ' exchange handled before that.
        If _SendOnceIndex = Index AndAlso _SendOnceTimeout >= 0 Then
            _TransLayer.Settings.TimeoutComm = _SendOnceTimeout
        End If
        ' Each index maps to one frame in _Data and to Read or Write on it, while the Manual cases
        ' call Comm, which may do both; a new ProcessIndex needs a case here and a matching case
        ' in RaiseCommProcEvent for its events to fire.
        Select Case Index
            ' The three Manual indices address entries 0 to 2 of _Data.Manual, and
            ' RaiseCommProcEvent raises all three completion events for them.
            Case ProcessIndex.Manual0 : Return ProcCommManual(Index, _Data.Manual(0))
            Case ProcessIndex.Manual1 : Return ProcCommManual(Index, _Data.Manual(1))
            Case ProcessIndex.Manual2 : Return ProcCommManual(Index, _Data.Manual(2))
            Case ProcessIndex.ReadDcsCtrl : Return ProcCommRead(Index, _Data.DcsCtrlR)
            Case ProcessIndex.WriteDcsCtrl
                ' Slow operations raise TimeoutComm to a floor for this exchange only and put the
                ' previous value back afterwards, so later traffic keeps its shorter timeout; with
                ' TimeoutComm 3000 this write runs with 10000, with 12000 it keeps 12000.
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                Half = If(Temp < 10000, 10000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ' Assigning to the function name stores the result, so the timeout can be restored
                ' before that result is returned.
                ProcComm = ProcCommWrite(Index, _Data.DcsCtrlW)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm
            Case ProcessIndex.ReadMeasureD : Return ProcCommRead(Index, _Data.MeasureD)
            Case ProcessIndex.WritePumpOperationCommand : Return ProcCommWrite(Index, _Data.PumpOperation)
            Case ProcessIndex.ReadFailMessage : Return ProcCommRead(Index, _Data.FailMessage)
            Case ProcessIndex.ReadDcsPump : Return ProcCommRead(Index, _Data.DcsPumpR)
            Case ProcessIndex.WriteDcsPump
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                Half = If(Temp < 10000, 10000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommWrite(Index, _Data.DcsPumpW)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm
            Case ProcessIndex.ReadDrvCommand : Return ProcCommRead(Index, _Data.DrvCommand)
            Case ProcessIndex.WriteDrvCommand : Return ProcCommWrite(Index, _Data.DrvCommand)
            Case ProcessIndex.ReadDrvStatus49 : Return ProcCommRead(Index, _Data.DrvStatus49)
            Case ProcessIndex.ReadDrvStatus : Return ProcCommRead(Index, _Data.DrvStatus)
            Case ProcessIndex.ReadLedOutput : Return ProcCommRead(Index, _Data.LedOutput)
            Case ProcessIndex.ReadModFonct : Return ProcCommRead(Index, _Data.ModFonct)
            Case ProcessIndex.ReadDspConfig49 : Return ProcCommRead(Index, _Data.DspConfig49)
            Case ProcessIndex.WriteDspConfig49 : Return ProcCommWrite(Index, _Data.DspConfig49)
            Case ProcessIndex.WriteOscilloSetting : Return ProcCommWrite(Index, _Data.OscilloSetting)

            Case ProcessIndex.ReadOscilloData
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                ' Oscillo data uses the highest floor, 30000: a TimeoutComm of 3000 becomes 30000
                ' for this read and 3000 again afterwards, while a value above 30000 is used
                ' unchanged.
                Half = If(Temp < 30000, 30000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommRead(Index, _Data.OscilloData)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.WriteOscilloStop : Return ProcCommWrite(Index, _Data.OscilloStop)
            Case ProcessIndex.ReadDspConfig : Return ProcCommRead(Index, _Data.DspConfigR)
            Case ProcessIndex.WriteDspConfig : Return ProcCommWrite(Index, _Data.DspConfigW)
            Case ProcessIndex.ReadDspMemory : Return ProcCommRead(Index, _Data.DspMemory)
            Case ProcessIndex.WriteDspMemory : Return ProcCommWrite(Index, _Data.DspMemory)
            Case ProcessIndex.ReadRunInfo49 : Return ProcCommRead(Index, _Data.RunInfo49)
            Case ProcessIndex.ReadTest : Return ProcCommRead(Index, _Data.Test)
            Case ProcessIndex.WriteTest : Return ProcCommWrite(Index, _Data.Test)
            Case ProcessIndex.ReadVersionService : Return ProcCommRead(Index, _Data.VersionService)
            Case ProcessIndex.ReadVersionUser : Return ProcCommRead(Index, _Data.VersionUser)
            Case ProcessIndex.WriteDriverReset : Return ProcCommWrite(Index, _Data.DriverReset)
            Case ProcessIndex.ReadCounter : Return ProcCommRead(Index, _Data.Counter)
            Case ProcessIndex.ReadSetPoint : Return ProcCommRead(Index, _Data.SetPoint)
            Case ProcessIndex.ReadMotorTemp : Return ProcCommRead(Index, _Data.MotorTemp)
            Case ProcessIndex.ReadUserSettings : Return ProcCommRead(Index, _Data.UserSettings)
            Case ProcessIndex.ReadEvents : Return ProcCommRead(Index, _Data.Events)
            Case ProcessIndex.ReadSpeedSetPoint : Return ProcCommRead(Index, _Data.SpeedSetPoint)
            Case ProcessIndex.WriteSpeedSetPoint : Return ProcCommWrite(Index, _Data.SpeedSetPoint)
            Case ProcessIndex.ReadDcsCtrlP035 : Return ProcCommRead(Index, _Data.DcsCtrl35)
            Case ProcessIndex.WriteDcsCtrlP035
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                Half = If(Temp < 10000, 10000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommWrite(Index, _Data.DcsCtrl35)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadAmpliRotorTemp : Return ProcCommRead(Index, _Data.AmpliRotorTemp)

            Case ProcessIndex.ReadDcsPumpP035 : Return ProcCommRead(Index, _Data.DcsPump35)
            Case ProcessIndex.WriteDcsPumpP035
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                Half = If(Temp < 10000, 10000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommWrite(Index, _Data.DcsPump35)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadRtc_S2M : Return ProcCommRead(Index, _Data.Rtc_S2M)
            Case ProcessIndex.WriteRtc_S2M : Return ProcCommWrite(Index, _Data.Rtc_S2M)
            Case ProcessIndex.ReadModFonctWithWarning : Return ProcCommRead(Index, _Data.ModFonctWithWarning)
            Case ProcessIndex.SaveP049DspConfigEEPROM

                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                ' The EEPROM save uses a floor of 5000, the same as the two loader writes further
                ' down.
                Half = If(Temp < 5000, 5000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommWrite(Index, _Data.SaveP049DspConfigEEPROM)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadDcsCtrlP059 : Return ProcCommRead(Index, _Data.DcsCtrl59)
            Case ProcessIndex.WriteDcsCtrlP059
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim HalfFull As Long
                ' The P059, P049 and P064 writes use a floor of 15000, so a TimeoutComm of 10000
                ' is raised to 15000 for the exchange and restored afterwards.
                HalfFull = If(Temp < 15000, 15000, Temp)
                _TransLayer.Settings.TimeoutComm = HalfFull
                ProcComm = ProcCommWrite(Index, _Data.DcsCtrl59)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadTestBox : Return ProcCommRead(Index, _Data.TestBox)
            Case ProcessIndex.WriteTestBox : Return ProcCommWrite(Index, _Data.TestBox)
            Case ProcessIndex.ReadDcsPumpP059 : Return ProcCommRead(Index, _Data.DcsPump59)
            Case ProcessIndex.WriteDcsPumpP059
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim HalfFull As Long
                HalfFull = If(Temp < 15000, 15000, Temp)
                _TransLayer.Settings.TimeoutComm = HalfFull
                ProcComm = ProcCommWrite(Index, _Data.DcsPump59)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadRCommandTMS : Return ProcCommRead(Index, _Data.RCommandTMS)
            Case ProcessIndex.WriteRCommandTMS : Return ProcCommWrite(Index, _Data.RCommandTMS)
            Case ProcessIndex.ReadCtrlRecordEx : Return ProcCommRead(Index, _Data.CtrlRecordEx)
            Case ProcessIndex.WriteCtrlRecordEx
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                Half = If(Temp < 10000, 10000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommWrite(Index, _Data.CtrlRecordEx)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadPumpRecordEx : Return ProcCommRead(Index, _Data.PumpRecordEx)
            Case ProcessIndex.WritePumpRecordEx
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                Half = If(Temp < 10000, 10000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommWrite(Index, _Data.PumpRecordEx)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadRtc : Return ProcCommRead(Index, _Data.Rtc)
            Case ProcessIndex.WriteRtc : Return ProcCommWrite(Index, _Data.Rtc)
            Case ProcessIndex.ReadDcsCtrlP049 : Return ProcCommRead(Index, _Data.DcsCtrl49)
            Case ProcessIndex.WriteDcsCtrlP049
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim HalfFull As Long
                HalfFull = If(Temp < 15000, 15000, Temp)
                _TransLayer.Settings.TimeoutComm = HalfFull
                ProcComm = ProcCommWrite(Index, _Data.DcsCtrl49)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadDcsPumpP049 : Return ProcCommRead(Index, _Data.DcsPump49)
            Case ProcessIndex.WriteDcsPumpP049
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Full As Long
                Full = If(Temp < 15000, 15000, Temp)
                _TransLayer.Settings.TimeoutComm = Full
                ProcComm = ProcCommWrite(Index, _Data.DcsPump49)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.WriteCommandMotorResister : Return ProcCommWrite(Index, _Data.CommandMotorResister)
            Case ProcessIndex.ReadRecordExS2M : Return ProcCommRead(Index, _Data.RecordExS2M)
            Case ProcessIndex.WriteDspLoader
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                ' Loader writes use a floor of 5000; with TimeoutComm 1000 the write runs with
                ' 5000 and 1000 is restored afterwards.
                Half = If(Temp < 5000, 5000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommWrite(Index, _Data.DspLoader)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.WriteDspParamLoader
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim Half As Long
                Half = If(Temp < 5000, 5000, Temp)
                _TransLayer.Settings.TimeoutComm = Half
                ProcComm = ProcCommWrite(Index, _Data.DspParamLoader)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadFlash : Return ProcCommRead(Index, _Data.Flash)
            Case ProcessIndex.WriteFlash : Return ProcCommWrite(Index, _Data.Flash)
            Case ProcessIndex.WriteBootH8 : Return ProcCommWrite(Index, _Data.BootH8)
            Case ProcessIndex.ReadDcsPumpP064 : Return ProcCommRead(Index, _Data.DcsPump64)
            Case ProcessIndex.WriteDcsPumpP064
                Dim Temp As Long = _TransLayer.Settings.TimeoutComm
                Dim FullFive As Long
                FullFive = If(Temp < 15000, 15000, Temp)
                _TransLayer.Settings.TimeoutComm = FullFive
                ProcComm = ProcCommWrite(Index, _Data.DcsPump64)
                _TransLayer.Settings.TimeoutComm = Temp
                Return ProcComm

            Case ProcessIndex.ReadOptionFunc : Return ProcCommRead(Index, _Data.OptionFunc)
            Case ProcessIndex.WriteOptionFunc : Return ProcCommWrite(Index, _Data.OptionFunc)

            Case ProcessIndex.ReadMeasure : Return ProcCommRead(Index, _Data.Measure)
            Case ProcessIndex.ReadMemory0 : Return ProcCommRead(Index, _Data.Memory(0))
            Case ProcessIndex.WriteMemory0 : Return ProcCommWrite(Index, _Data.Memory(0))
            Case ProcessIndex.ReadMemory1 : Return ProcCommRead(Index, _Data.Memory(1))
            Case ProcessIndex.WriteMemory1 : Return ProcCommWrite(Index, _Data.Memory(1))
            Case ProcessIndex.ReadMemory2 : Return ProcCommRead(Index, _Data.Memory(2))
            Case ProcessIndex.WriteMemory2 : Return ProcCommWrite(Index, _Data.Memory(2))

            Case ProcessIndex.ReadMemAutotest : Return ProcCommRead(Index, _Data.MemAutotest)

            Case ProcessIndex.ReadMemEeprom : Return ProcCommRead(Index, _Data.MemEeprom)
            Case ProcessIndex.WriteMemEeprom : Return ProcCommWrite(Index, _Data.MemEeprom)

            Case ProcessIndex.ReadMemSharedMemory : Return ProcCommRead(Index, _Data.MemSharedMemory)
            Case ProcessIndex.WriteMemSharedMemory : Return ProcCommWrite(Index, _Data.MemSharedMemory)

            Case ProcessIndex.ReadMemMtrDrvPolling : Return ProcCommRead(Index, _Data.MemMtrDrvPolling)
            Case ProcessIndex.WriteMemMtrDrvPolling : Return ProcCommWrite(Index, _Data.MemMtrDrvPolling)

            Case ProcessIndex.ReadCondition : Return ProcCommRead(Index, _Data.Condition)
            Case ProcessIndex.ReadEventsWithTime : Return ProcCommRead(Index, _Data.EventsWithTime)

            Case ProcessIndex.ReadMemEtmsId : Return ProcCommRead(Index, _Data.MemEtmsId)
            Case ProcessIndex.WriteMemEtmsId : Return ProcCommWrite(Index, _Data.MemEtmsId)
            Case ProcessIndex.ReadMemExtTmsOutDevConfig : Return ProcCommRead(Index, _Data.MemExtTmsOutDevConfig)
            Case ProcessIndex.WriteMemExtTmsOutDevConfig : Return ProcCommWrite(Index, _Data.MemExtTmsOutDevConfig)
            Case ProcessIndex.ReadMemExtTmsInDevConfig : Return ProcCommRead(Index, _Data.MemExtTmsInDevConfig)
            Case ProcessIndex.WriteMemExtTmsInDevConfig : Return ProcCommWrite(Index, _Data.MemExtTmsInDevConfig)
            Case ProcessIndex.ReadMemEtmsCycle : Return ProcCommRead(Index, _Data.MemEtmsCycle)
            Case ProcessIndex.WriteMemEtmsCycle : Return ProcCommWrite(Index, _Data.MemEtmsCycle)
            Case ProcessIndex.ReadMemEtmsStatus : Return ProcCommRead(Index, _Data.MemEtmsStatus)
            Case ProcessIndex.ReadMemEtmsOutput : Return ProcCommRead(Index, _Data.MemEtmsOutput)
            Case ProcessIndex.WriteMemEtmsOutput : Return ProcCommWrite(Index, _Data.MemEtmsOutput)
            Case ProcessIndex.ReadMemEtmsReconfig : Return ProcCommRead(Index, _Data.MemEtmsReconfig)
            Case ProcessIndex.WriteMemEtmsReconfig : Return ProcCommWrite(Index, _Data.MemEtmsReconfig)
            Case ProcessIndex.ReadMemIntTmsOutDevConfig : Return ProcCommRead(Index, _Data.MemIntTmsOutDevConfig)
            Case ProcessIndex.WriteMemIntTmsOutDevConfig : Return ProcCommWrite(Index, _Data.MemIntTmsOutDevConfig)
            Case ProcessIndex.ReadMemIntTmsInDevConfig : Return ProcCommRead(Index, _Data.MemIntTmsInDevConfig)
            Case ProcessIndex.WriteMemIntTmsInDevConfig : Return ProcCommWrite(Index, _Data.MemIntTmsInDevConfig)
            Case ProcessIndex.ReadInternalRtmpStatus : Return ProcCommRead(Index, _Data.InternalRtmpStatus)
            Case ProcessIndex.WriteInternalRtmpStatus : Return ProcCommWrite(Index, _Data.InternalRtmpStatus)
            Case ProcessIndex.ReadMemMtrSpeedAdjust : Return ProcCommRead(Index, _Data.MemMtrSpeedAdjust)
            Case ProcessIndex.WriteMemMtrSpeedAdjust : Return ProcCommWrite(Index, _Data.MemMtrSpeedAdjust)

            Case ProcessIndex.ReadRemTestP049 : Return ProcCommRead(Index, _Data.RemTestP049)

            Case ProcessIndex.ReadVibration : Return ProcCommRead(Index, _Data.Vibration)
            Case ProcessIndex.ReadEvents100WithTime : Return ProcCommRead(Index, _Data.Events100WithTime)


            Case ProcessIndex.ReadSpeedWithLimit : Return ProcCommRead(Index, _Data.SpeedWithLimit)
            Case ProcessIndex.WriteSpeedWithLimit : Return ProcCommWrite(Index, _Data.SpeedWithLimit)
            Case ProcessIndex.ReadTmsOption : Return ProcCommRead(Index, _Data.TmsOption)
            Case ProcessIndex.WriteTmsOption : Return ProcCommWrite(Index, _Data.TmsOption)
            Case ProcessIndex.ReadProfibusAddress : Return ProcCommRead(Index, _Data.ProfibusAddress)
            Case ProcessIndex.WriteProfibusAddress : Return ProcCommWrite(Index, _Data.ProfibusAddress)
            Case ProcessIndex.ReadSecondSpeedOption : Return ProcCommRead(Index, _Data.SecondSpeedOption)
            Case ProcessIndex.WriteSecondSpeedOption : Return ProcCommWrite(Index, _Data.SecondSpeedOption)
            Case ProcessIndex.ReadSpeedSelection : Return ProcCommRead(Index, _Data.SpeedSelection)
            Case ProcessIndex.WriteSpeedSelection : Return ProcCommWrite(Index, _Data.SpeedSelection)
            Case ProcessIndex.ReadRuntimeSpeed : Return ProcCommRead(Index, _Data.RuntimeSpeed)
            Case ProcessIndex.WriteRuntimeSpeed : Return ProcCommWrite(Index, _Data.RuntimeSpeed)
            Case ProcessIndex.ReadVibrationWithPeak : Return ProcCommRead(Index, _Data.VibrationWithPeak)
            Case ProcessIndex.ReadEtmsOutDevConfig : Return ProcCommRead(Index, _Data.EtmsOutDevConfig)
            Case ProcessIndex.ReadEtmsMeasure : Return ProcCommRead(Index, _Data.EtmsMeasure)

            Case ProcessIndex.ReadComPortSettingN0 : Return ProcCommRead(Index, _Data.ComPortSettingN0)
            Case ProcessIndex.WriteComPortSettingN0 : Return ProcCommWrite(Index, _Data.ComPortSettingN0)
            Case ProcessIndex.ReadAtmsOutDevConfig : Return ProcCommRead(Index, _Data.AtmsOutDevConfig)
            Case ProcessIndex.ReadAtmsMeasure : Return ProcCommRead(Index, _Data.AtmsMeasure)
            Case ProcessIndex.ReadRunInfo63 : Return ProcCommRead(Index, _Data.RunInfo63)
            Case ProcessIndex.ReadChecksum0 : Return ProcCommRead(Index, _Data.Checksum0)
            Case ProcessIndex.WriteChecksum0 : Return ProcCommWrite(Index, _Data.Checksum0)
            Case ProcessIndex.ReadAccelBrakeTime : Return ProcCommRead(Index, _Data.AccelBrakeTime)
            Case ProcessIndex.WriteAccelBrakeTime : Return ProcCommWrite(Index, _Data.AccelBrakeTime)
            Case ProcessIndex.ReadHistoryWithInfo : Return ProcCommRead(Index, _Data.HistoryWithInfo)
            Case ProcessIndex.WriteHistoryWithInfo : Return ProcCommWrite(Index, _Data.HistoryWithInfo)
            Case ProcessIndex.ReadIdentification : Return ProcCommRead(Index, _Data.PumpIdentification)
            Case ProcessIndex.WriteIdentification : Return ProcCommWrite(Index, _Data.PumpIdentification)
            Case ProcessIndex.ReadResidenceDistribution : Return ProcCommRead(Index, _Data.ResidenceDistribution)
            Case ProcessIndex.ReadChecksum1 : Return ProcCommRead(Index, _Data.Checksum1)
            Case ProcessIndex.WriteChecksum1 : Return ProcCommWrite(Index, _Data.Checksum1)

            Case ProcessIndex.ReadRunInfo89 : Return ProcCommRead(Index, _Data.RunInfo89)
            Case ProcessIndex.ReadThreshold89 : Return ProcCommRead(Index, _Data.Threshold89)
            Case ProcessIndex.ReadPumpIdTable : Return ProcCommRead(Index, _Data.PumpIdTable)
            Case ProcessIndex.ReadFailureRecorder89 : Return ProcCommRead(Index, _Data.FailureRecorder89)
            Case ProcessIndex.WriteFailureRecorder89 : Return ProcCommWrite(Index, _Data.FailureRecorder89)
            Case ProcessIndex.ReadChecksumBlock : Return ProcCommRead(Index, _Data.ChecksumBlock)
            Case ProcessIndex.WriteChecksumBlock : Return ProcCommWrite(Index, _Data.ChecksumBlock)
            Case ProcessIndex.ReadAutotestStatus89 : Return ProcCommRead(Index, _Data.AutotestStatus89)
            Case ProcessIndex.WriteAmbTuningCommand : Return ProcCommWrite(Index, _Data.AmbTuningCmd)
            Case ProcessIndex.WriteAmbDelevitateCommand : Return ProcCommWrite(Index, _Data.AmbDeLevitate)
            Case ProcessIndex.WriteAmbLevitateCommand : Return ProcCommWrite(Index, _Data.AmbLevitate)
            Case ProcessIndex.ReadAmbPeakHold : Return ProcCommRead(Index, _Data.AmbPeakHold)
            Case ProcessIndex.WriteAmbPeakHold : Return ProcCommWrite(Index, _Data.AmbPeakHold)
            Case ProcessIndex.ReadAmbTuningParameter : Return ProcCommRead(Index, _Data.AmbTuningParam)
            Case ProcessIndex.WriteAmbTuningParameter : Return ProcCommWrite(Index, _Data.AmbTuningParam)
            Case ProcessIndex.ReadAmbScope89 : Return ProcCommRead(Index, _Data.AmbScope89)
            Case ProcessIndex.WriteAmbScope89 : Return ProcCommWrite(Index, _Data.AmbScope89)
            Case ProcessIndex.ReadEtmsStatus : Return ProcCommRead(Index, _Data.EtmsStatus)
            Case ProcessIndex.ReadEtmsConfig : Return ProcCommRead(Index, _Data.EtmsConfig)
            Case ProcessIndex.WriteEtmsConfig : Return ProcCommWrite(Index, _Data.EtmsConfig)
            Case ProcessIndex.WriteEtmsRomConfig : Return ProcCommWrite(Index, _Data.EtmsRomConfig)
            Case ProcessIndex.ReadEtmsHistory : Return ProcCommRead(Index, _Data.EtmsHistory)
            Case ProcessIndex.ReadEtmsControlInfo : Return ProcCommRead(Index, _Data.EtmsCtrlInfo)
            Case ProcessIndex.WriteEtmsControlInfo : Return ProcCommWrite(Index, _Data.EtmsCtrlInfo)
            Case ProcessIndex.ReadDpuRunningInfo : Return ProcCommRead(Index, _Data.DpuRunningInfo)
            Case ProcessIndex.ReadWarningSetting : Return ProcCommRead(Index, _Data.WarningSetting)
            Case ProcessIndex.WriteWarningSetting : Return ProcCommWrite(Index, _Data.WarningSetting)

            Case ProcessIndex.ReadComPortSettingN7 : Return ProcCommRead(Index, _Data.ComPortSettingN7)
            Case ProcessIndex.WriteComPortSettingN7 : Return ProcCommWrite(Index, _Data.ComPortSettingN7)
            Case ProcessIndex.ReadComPortSettingFull : Return ProcCommRead(Index, _Data.ComPortSettingFull)
            Case ProcessIndex.WriteComPortSettingFull : Return ProcCommWrite(Index, _Data.ComPortSettingFull)
            Case ProcessIndex.ReadEtmsInDevInfo : Return ProcCommRead(Index, _Data.EtmsInDevInfo)
            Case ProcessIndex.ReadEtmsOutDevInfo : Return ProcCommRead(Index, _Data.EtmsOutDevInfo)
            Case ProcessIndex.WriteEtmsOutDevControl : Return ProcCommWrite(Index, _Data.EtmsOutDevControl)
            Case ProcessIndex.ReadRotorTempVisible : Return ProcCommRead(Index, _Data.RotorTempVisible)
            Case ProcessIndex.WriteRotorTempVisible : Return ProcCommWrite(Index, _Data.RotorTempVisible)

            Case ProcessIndex.WriteForcedReboot : Return ProcCommWrite(Index, _Data.ForcedReboot)
            Case ProcessIndex.WriteLoaderBootSpv : Return ProcCommWrite(Index, _Data.LoaderBootSpv)
            Case ProcessIndex.WriteLoaderBootMtr : Return ProcCommWrite(Index, _Data.LoaderBootMtr)
            Case ProcessIndex.WriteLoaderBootAmb : Return ProcCommWrite(Index, _Data.LoaderBootAmb)

            Case ProcessIndex.ReadRamImage0 : Return ProcCommRead(Index, _Data.RamImage(0))
            Case ProcessIndex.WriteRamImage0 : Return ProcCommWrite(Index, _Data.RamImage(0))
            Case ProcessIndex.ReadRamImage1 : Return ProcCommRead(Index, _Data.RamImage(1))
            Case ProcessIndex.WriteRamImage1 : Return ProcCommWrite(Index, _Data.RamImage(1))
            Case ProcessIndex.ReadRamImage2 : Return ProcCommRead(Index, _Data.RamImage(2))
            Case ProcessIndex.WriteRamImage2 : Return ProcCommWrite(Index, _Data.RamImage(2))

            Case ProcessIndex.ReadRamSharedMemory : Return ProcCommRead(Index, _Data.RamSharedMemory)
            Case ProcessIndex.WriteRamSharedMemory : Return ProcCommWrite(Index, _Data.RamSharedMemory)

            Case ProcessIndex.ReadRamMtrDrvPolling : Return ProcCommRead(Index, _Data.RamMtrDrvPolling)
            Case ProcessIndex.WriteRamMtrDrvPolling : Return ProcCommWrite(Index, _Data.RamMtrDrvPolling)

            Case ProcessIndex.ReadRamEeprom : Return ProcCommRead(Index, _Data.RamEeprom)
            Case ProcessIndex.WriteRamEeprom : Return ProcCommWrite(Index, _Data.RamEeprom)
            Case ProcessIndex.ReadEepromDirect : Return ProcCommRead(Index, _Data.EepromDirect)
            Case ProcessIndex.WriteEepromDirect : Return ProcCommWrite(Index, _Data.EepromDirect)
            Case ProcessIndex.ReadEepromImage0 : Return ProcCommRead(Index, _Data.EepromImage(0))
            Case ProcessIndex.WriteEepromImage0 : Return ProcCommWrite(Index, _Data.EepromImage(0))
            Case ProcessIndex.ReadEepromImage1 : Return ProcCommRead(Index, _Data.EepromImage(1))
            Case ProcessIndex.WriteEepromImage1 : Return ProcCommWrite(Index, _Data.EepromImage(1))
            Case ProcessIndex.ReadEepromImage2 : Return ProcCommRead(Index, _Data.EepromImage(2))
            Case ProcessIndex.WriteEepromImage2 : Return ProcCommWrite(Index, _Data.EepromImage(2))
            Case ProcessIndex.ReadBaudRateSwitch : Return ProcCommRead(Index, _Data.BaudRateSwitch)
            Case ProcessIndex.WriteBaudRateSwitch : Return ProcCommWrite(Index, _Data.BaudRateSwitch)
            Case ProcessIndex.ReadOperationPort : Return ProcCommRead(Index, _Data.OperationPort)
            Case ProcessIndex.WriteOperationPort : Return ProcCommWrite(Index, _Data.OperationPort)
            Case ProcessIndex.ReadCommCount : Return ProcCommRead(Index, _Data.CommCount)

            Case ProcessIndex.ReadRemoteOutputTest : Return ProcCommRead(Index, _Data.RemoteOutputTest)
            Case ProcessIndex.WriteRemoteOutputTest : Return ProcCommWrite(Index, _Data.RemoteOutputTest)
            Case ProcessIndex.ReadRemoteInputTest : Return ProcCommRead(Index, _Data.RemoteInputTest)
            Case ProcessIndex.ReadLedOutputTest : Return ProcCommRead(Index, _Data.LedOutputTest)
            Case ProcessIndex.WriteLedOutputTest : Return ProcCommWrite(Index, _Data.LedOutputTest)
            Case ProcessIndex.ReadTmsOutputTest : Return ProcCommRead(Index, _Data.TmsOutputTest)
            Case ProcessIndex.WriteTmsOutputTest : Return ProcCommWrite(Index, _Data.TmsOutputTest)
            Case ProcessIndex.ReadOptionInputTest : Return ProcCommRead(Index, _Data.OptionInputTest)

            Case ProcessIndex.ReadServiceKey : Return ProcCommRead(Index, _Data.ServiceKey)
            Case ProcessIndex.WriteServiceKey : Return ProcCommWrite(Index, _Data.ServiceKey)
            Case ProcessIndex.ReadGeneration : Return ProcCommRead(Index, _Data.Generation)

            Case ProcessIndex.ReadDebugMode : Return ProcCommRead(Index, _Data.DebugModeSwitch)
            Case ProcessIndex.WriteDebugMode : Return ProcCommWrite(Index, _Data.DebugModeSwitch)
            Case ProcessIndex.ReadDebugGlobal : Return ProcCommRead(Index, _Data.DebugGlobal)
            Case ProcessIndex.WriteDebugGlobal : Return ProcCommWrite(Index, _Data.DebugGlobal)
            Case ProcessIndex.ReadDebugWatchDog : Return ProcCommRead(Index, _Data.DebugWatchDog)
            Case ProcessIndex.WriteDebugWatchDog : Return ProcCommWrite(Index, _Data.DebugWatchDog)

            Case ProcessIndex.ReadAmbHandleEchoBack : Return ProcCommRead(Index, _Data.AmbHandle.EchoBack)
            Case ProcessIndex.WriteAmbHandleEchoBack : Return ProcCommWrite(Index, _Data.AmbHandle.EchoBack)
            Case ProcessIndex.ReadAmbHandlePosition : Return ProcCommRead(Index, _Data.AmbHandle.Position)
            Case ProcessIndex.WriteAmbHandlePosition : Return ProcCommWrite(Index, _Data.AmbHandle.Position)
            Case ProcessIndex.ReadAmbHandleCurrent : Return ProcCommRead(Index, _Data.AmbHandle.Current)
            Case ProcessIndex.WriteAmbHandleCurrent : Return ProcCommWrite(Index, _Data.AmbHandle.Current)
            Case ProcessIndex.ReadAmbHandleScale : Return ProcCommRead(Index, _Data.AmbHandle.Scale)
            Case ProcessIndex.WriteAmbHandleScale : Return ProcCommWrite(Index, _Data.AmbHandle.Scale)
            Case ProcessIndex.ReadAmbHandleIdentification : Return ProcCommRead(Index, _Data.AmbHandle.Identification)
            Case ProcessIndex.WriteAmbHandleWriteDataSetting : Return ProcCommWrite(Index, _Data.AmbHandle.WriteDataSetting)
            Case ProcessIndex.ReadAmbHandleData : Return ProcCommRead(Index, _Data.AmbHandle.Data)
            Case ProcessIndex.WriteAmbHandleData : Return ProcCommWrite(Index, _Data.AmbHandle.Data)
            Case ProcessIndex.ReadAmbHandleScopeData : Return ProcCommRead(Index, _Data.AmbHandle.ScopeData)
            Case ProcessIndex.WriteAmbHandleReadDataSetting : Return ProcCommWrite(Index, _Data.AmbHandle.ReadDataSetting)
            Case ProcessIndex.ReadAmbHandleScopeSetting : Return ProcCommRead(Index, _Data.AmbHandle.ScopeSetting)
            Case ProcessIndex.WriteAmbHandleScopeSetting : Return ProcCommWrite(Index, _Data.AmbHandle.ScopeSetting)
            Case ProcessIndex.ReadAmbHandleTuningSetting : Return ProcCommRead(Index, _Data.AmbHandle.TuningSetting)
            Case ProcessIndex.WriteAmbHandleTuningSetting : Return ProcCommWrite(Index, _Data.AmbHandle.TuningSetting)
            Case ProcessIndex.ReadAmbHandleTestBox : Return ProcCommRead(Index, _Data.AmbHandle.TestBox)
            Case ProcessIndex.WriteAmbHandleTestBox : Return ProcCommWrite(Index, _Data.AmbHandle.TestBox)
            Case ProcessIndex.ReadAmbHandleTestCurrent : Return ProcCommRead(Index, _Data.AmbHandle.TestCurrent)
            Case ProcessIndex.WriteAmbHandleTestCurrent : Return ProcCommWrite(Index, _Data.AmbHandle.TestCurrent)
            Case ProcessIndex.ReadAmbHandleTuningPosition : Return ProcCommRead(Index, _Data.AmbHandle.TuningPosition)

            ' Indices that are not frame exchanges return True without touching the device, and
            ' ProcCommSub treats that as success, resetting the failure count.
            Case ProcessIndex.CommActivated
                Return True

            ' Any index without a case here, including the baud rate and failure notification
            ' values if they are enqueued, also counts as a success without any device traffic.
            Case Else
                Return True

        End Select
    End Function

    Private Sub RaiseCommProcEvent(ByVal Index As ProcessIndex)
        ' Resetting here is what ends SendOnce's wait loop; it runs for every index, including
        ' failed attempts, because ProcCommSub reports each attempt.
        If _SendOnceIndex = Index Then
            _SendOnceIndex = _SEND_ONCE_RESET
        End If

        ' Runs on the progress thread in asynchronous mode, and on the calling thread for SendOnce
        ' without a worker and for the notifications sent by ScanBaudRate and SwitchBaudRate, so
        ' handlers may run on either.
        Select Case Index
            Case ProcessIndex.CommActivated
                RaiseEvent CommActivated(Me, New EventArgs)
            Case ProcessIndex.CommFailOccurred
                RaiseEvent CommFailOccurred(Me, New EventArgs)
            Case ProcessIndex.CommFailRecovered
                RaiseEvent CommFailRecovered(Me, New EventArgs)
            Case ProcessIndex.BaudRateScanStarted
                RaiseEvent BaudRateScanStarted(Me, New EventArgs)
            Case ProcessIndex.BaudRateScanChanged
                RaiseEvent BaudRateScanChanged(Me, New EventArgs)
            Case ProcessIndex.BaudRateScanFailed
                RaiseEvent BaudRateScanFailed(Me, New EventArgs)
            Case ProcessIndex.BaudRateScanCompleted
                RaiseEvent BaudRateScanCompleted(Me, New EventArgs)
            Case ProcessIndex.BaudRateSwitchStarted
                RaiseEvent BaudRateSwitchStarted(Me, New EventArgs)
            Case ProcessIndex.BaudRateSwitchCompleted
                RaiseEvent BaudRateSwitchCompleted(Me, New EventArgs)
            ' Manual frames raise all three completion events because a manual exchange may read,
            ' write or both; every other frame raises only the event for its direction.
            Case ProcessIndex.Manual0
                _Data.Manual(0).RaiseCommProcCompletedEvent()
                _Data.Manual(0).RaiseReadProcCompletedEvent()
                _Data.Manual(0).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.Manual1
                _Data.Manual(1).RaiseCommProcCompletedEvent()
                _Data.Manual(1).RaiseReadProcCompletedEvent()
                _Data.Manual(1).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.Manual2
                _Data.Manual(2).RaiseCommProcCompletedEvent()
                _Data.Manual(2).RaiseReadProcCompletedEvent()
                _Data.Manual(2).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDcsCtrl : _Data.DcsCtrlR.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsCtrl : _Data.DcsCtrlW.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMeasureD : _Data.MeasureD.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WritePumpOperationCommand : _Data.PumpOperation.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadFailMessage : _Data.FailMessage.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadDcsPump : _Data.DcsPumpR.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsPump : _Data.DcsPumpW.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDrvCommand : _Data.DrvCommand.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDrvCommand : _Data.DrvCommand.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDrvStatus49 : _Data.DrvStatus49.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadDrvStatus : _Data.DrvStatus.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadLedOutput : _Data.LedOutput.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadModFonct : _Data.ModFonct.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadDspConfig49 : _Data.DspConfig49.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDspConfig49 : _Data.DspConfig49.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteOscilloSetting : _Data.OscilloSetting.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadOscilloData : _Data.OscilloData.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteOscilloStop : _Data.OscilloStop.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDspConfig : _Data.DspConfigR.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDspConfig : _Data.DspConfigW.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDspMemory : _Data.DspMemory.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDspMemory : _Data.DspMemory.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRunInfo49 : _Data.RunInfo49.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadTest : _Data.Test.RaiseReadProcCompletedEvent()
            ' WriteTest is the probe used by ScanBaudRate and SwitchBaudRate, so its write
            ' completion event fires once for every scanned rate and for each switch check.
            Case ProcessIndex.WriteTest : _Data.Test.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadVersionService : _Data.VersionService.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadVersionUser : _Data.VersionUser.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDriverReset : _Data.DriverReset.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadCounter : _Data.Counter.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadSetPoint : _Data.SetPoint.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadMotorTemp : _Data.MotorTemp.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadUserSettings : _Data.UserSettings.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadEvents : _Data.Events.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadSpeedSetPoint : _Data.SpeedSetPoint.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteSpeedSetPoint : _Data.SpeedSetPoint.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDcsCtrlP035 : _Data.DcsCtrl35.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsCtrlP035 : _Data.DcsCtrl35.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmpliRotorTemp : _Data.AmpliRotorTemp.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadDcsPumpP035 : _Data.DcsPump35.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsPumpP035 : _Data.DcsPump35.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRtc_S2M : _Data.Rtc_S2M.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRtc_S2M : _Data.Rtc_S2M.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadModFonctWithWarning : _Data.ModFonctWithWarning.RaiseReadProcCompletedEvent()
            Case ProcessIndex.SaveP049DspConfigEEPROM : _Data.SaveP049DspConfigEEPROM.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDcsCtrlP059 : _Data.DcsCtrl59.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsCtrlP059 : _Data.DcsCtrl59.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadTestBox : _Data.TestBox.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteTestBox : _Data.TestBox.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDcsPumpP059 : _Data.DcsPump59.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsPumpP059 : _Data.DcsPump59.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRCommandTMS : _Data.RCommandTMS.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRCommandTMS : _Data.RCommandTMS.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadCtrlRecordEx : _Data.CtrlRecordEx.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteCtrlRecordEx : _Data.CtrlRecordEx.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadPumpRecordEx : _Data.PumpRecordEx.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WritePumpRecordEx : _Data.PumpRecordEx.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRtc : _Data.Rtc.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRtc : _Data.Rtc.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDcsCtrlP049 : _Data.DcsCtrl49.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsCtrlP049 : _Data.DcsCtrl49.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDcsPumpP049 : _Data.DcsPump49.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsPumpP049 : _Data.DcsPump49.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteCommandMotorResister : _Data.CommandMotorResister.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRecordExS2M : _Data.RecordExS2M.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDspLoader : _Data.DspLoader.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteDspParamLoader : _Data.DspParamLoader.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadFlash : _Data.Flash.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteFlash : _Data.Flash.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteBootH8 : _Data.BootH8.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDcsPumpP064 : _Data.DcsPump64.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDcsPumpP064 : _Data.DcsPump64.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadOptionFunc : _Data.OptionFunc.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteOptionFunc : _Data.OptionFunc.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadMeasure : _Data.Measure.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadMemory0 : _Data.Memory(0).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemory0 : _Data.Memory(0).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemory1 : _Data.Memory(1).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemory1 : _Data.Memory(1).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemory2 : _Data.Memory(2).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemory2 : _Data.Memory(2).RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadMemAutotest : _Data.MemAutotest.RaiseReadProcCompletedEvent()

            Case ProcessIndex.ReadMemEeprom : _Data.MemEeprom.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemEeprom : _Data.MemEeprom.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadMemSharedMemory : _Data.MemSharedMemory.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemSharedMemory : _Data.MemSharedMemory.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadMemMtrDrvPolling : _Data.MemMtrDrvPolling.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemMtrDrvPolling : _Data.MemMtrDrvPolling.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadCondition : _Data.Condition.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadEventsWithTime : _Data.EventsWithTime.RaiseReadProcCompletedEvent()

            Case ProcessIndex.ReadMemEtmsId : _Data.MemEtmsId.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemEtmsId : _Data.MemEtmsId.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemExtTmsOutDevConfig : _Data.MemExtTmsOutDevConfig.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemExtTmsOutDevConfig : _Data.MemExtTmsOutDevConfig.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemExtTmsInDevConfig : _Data.MemExtTmsInDevConfig.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemExtTmsInDevConfig : _Data.MemExtTmsInDevConfig.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemEtmsCycle : _Data.MemEtmsCycle.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemEtmsCycle : _Data.MemEtmsCycle.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemEtmsStatus : _Data.MemEtmsStatus.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadMemEtmsOutput : _Data.MemEtmsOutput.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemEtmsOutput : _Data.MemEtmsOutput.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemEtmsReconfig : _Data.MemEtmsReconfig.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemEtmsReconfig : _Data.MemEtmsReconfig.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemIntTmsOutDevConfig : _Data.MemIntTmsOutDevConfig.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemIntTmsOutDevConfig : _Data.MemIntTmsOutDevConfig.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemIntTmsInDevConfig : _Data.MemIntTmsInDevConfig.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemIntTmsInDevConfig : _Data.MemIntTmsInDevConfig.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadInternalRtmpStatus : _Data.InternalRtmpStatus.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteInternalRtmpStatus : _Data.InternalRtmpStatus.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadMemMtrSpeedAdjust : _Data.MemMtrSpeedAdjust.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteMemMtrSpeedAdjust : _Data.MemMtrSpeedAdjust.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadRemTestP049 : _Data.RemTestP049.RaiseReadProcCompletedEvent()

            Case ProcessIndex.ReadVibration : _Data.Vibration.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadEvents100WithTime : _Data.Events100WithTime.RaiseReadProcCompletedEvent()


            Case ProcessIndex.ReadSpeedWithLimit : _Data.SpeedWithLimit.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteSpeedWithLimit : _Data.SpeedWithLimit.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadTmsOption : _Data.TmsOption.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteTmsOption : _Data.TmsOption.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadProfibusAddress : _Data.ProfibusAddress.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteProfibusAddress : _Data.ProfibusAddress.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadSecondSpeedOption : _Data.SecondSpeedOption.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteSecondSpeedOption : _Data.SecondSpeedOption.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadSpeedSelection : _Data.SpeedSelection.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteSpeedSelection : _Data.SpeedSelection.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRuntimeSpeed : _Data.RuntimeSpeed.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRuntimeSpeed : _Data.RuntimeSpeed.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadVibrationWithPeak : _Data.VibrationWithPeak.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadEtmsOutDevConfig : _Data.EtmsOutDevConfig.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadEtmsMeasure : _Data.EtmsMeasure.RaiseReadProcCompletedEvent()


            Case ProcessIndex.ReadComPortSettingN0 : _Data.ComPortSettingN0.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteComPortSettingN0 : _Data.ComPortSettingN0.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAtmsOutDevConfig : _Data.AtmsOutDevConfig.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadAtmsMeasure : _Data.AtmsMeasure.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadRunInfo63 : _Data.RunInfo63.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadChecksum0 : _Data.Checksum0.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteChecksum0 : _Data.Checksum0.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAccelBrakeTime : _Data.AccelBrakeTime.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAccelBrakeTime : _Data.AccelBrakeTime.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadHistoryWithInfo : _Data.HistoryWithInfo.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteHistoryWithInfo : _Data.HistoryWithInfo.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadIdentification : _Data.PumpIdentification.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteIdentification : _Data.PumpIdentification.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadResidenceDistribution : _Data.ResidenceDistribution.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadChecksum1 : _Data.Checksum1.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteChecksum1 : _Data.Checksum1.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadRunInfo89 : _Data.RunInfo89.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadThreshold89 : _Data.Threshold89.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadPumpIdTable : _Data.PumpIdTable.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadFailureRecorder89 : _Data.FailureRecorder89.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteFailureRecorder89 : _Data.FailureRecorder89.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadChecksumBlock : _Data.ChecksumBlock.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteChecksumBlock : _Data.ChecksumBlock.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAutotestStatus89 : _Data.AutotestStatus89.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbTuningCommand : _Data.AmbTuningCmd.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteAmbDelevitateCommand : _Data.AmbDeLevitate.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteAmbLevitateCommand : _Data.AmbLevitate.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbPeakHold : _Data.AmbPeakHold.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbPeakHold : _Data.AmbPeakHold.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbTuningParameter : _Data.AmbTuningParam.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbTuningParameter : _Data.AmbTuningParam.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbScope89 : _Data.AmbScope89.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbScope89 : _Data.AmbScope89.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadEtmsStatus : _Data.EtmsStatus.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadEtmsConfig : _Data.EtmsConfig.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteEtmsConfig : _Data.EtmsConfig.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteEtmsRomConfig : _Data.EtmsRomConfig.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadEtmsHistory : _Data.EtmsHistory.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadEtmsControlInfo : _Data.EtmsCtrlInfo.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteEtmsControlInfo : _Data.EtmsCtrlInfo.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDpuRunningInfo : _Data.DpuRunningInfo.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadWarningSetting : _Data.WarningSetting.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteWarningSetting : _Data.WarningSetting.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadComPortSettingN7 : _Data.ComPortSettingN7.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteComPortSettingN7 : _Data.ComPortSettingN7.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadComPortSettingFull : _Data.ComPortSettingFull.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteComPortSettingFull : _Data.ComPortSettingFull.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadEtmsInDevInfo : _Data.EtmsInDevInfo.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadEtmsOutDevInfo : _Data.EtmsOutDevInfo.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteEtmsOutDevControl : _Data.EtmsOutDevControl.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRotorTempVisible : _Data.RotorTempVisible.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRotorTempVisible : _Data.RotorTempVisible.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.WriteForcedReboot : _Data.ForcedReboot.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteLoaderBootSpv : _Data.LoaderBootSpv.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteLoaderBootMtr : _Data.LoaderBootMtr.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.WriteLoaderBootAmb : _Data.LoaderBootAmb.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadRamImage0 : _Data.RamImage(0).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRamImage0 : _Data.RamImage(0).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRamImage1 : _Data.RamImage(1).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRamImage1 : _Data.RamImage(1).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRamImage2 : _Data.RamImage(2).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRamImage2 : _Data.RamImage(2).RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadRamSharedMemory : _Data.RamSharedMemory.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRamSharedMemory : _Data.RamSharedMemory.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadRamMtrDrvPolling : _Data.RamMtrDrvPolling.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRamMtrDrvPolling : _Data.RamMtrDrvPolling.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadRamEeprom : _Data.RamEeprom.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRamEeprom : _Data.RamEeprom.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadEepromDirect : _Data.EepromDirect.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteEepromDirect : _Data.EepromDirect.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadEepromImage0 : _Data.EepromImage(0).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteEepromImage0 : _Data.EepromImage(0).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadEepromImage1 : _Data.EepromImage(1).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteEepromImage1 : _Data.EepromImage(1).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadEepromImage2 : _Data.EepromImage(2).RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteEepromImage2 : _Data.EepromImage(2).RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadBaudRateSwitch : _Data.BaudRateSwitch.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteBaudRateSwitch : _Data.BaudRateSwitch.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadOperationPort : _Data.OperationPort.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteOperationPort : _Data.OperationPort.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadCommCount : _Data.CommCount.RaiseReadProcCompletedEvent()

            Case ProcessIndex.ReadRemoteOutputTest : _Data.RemoteOutputTest.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteRemoteOutputTest : _Data.RemoteOutputTest.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadRemoteInputTest : _Data.RemoteInputTest.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadLedOutputTest : _Data.LedOutputTest.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteLedOutputTest : _Data.LedOutputTest.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadTmsOutputTest : _Data.TmsOutputTest.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteTmsOutputTest : _Data.TmsOutputTest.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadOptionInputTest : _Data.OptionInputTest.RaiseReadProcCompletedEvent()

            Case ProcessIndex.ReadServiceKey : _Data.ServiceKey.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteServiceKey : _Data.ServiceKey.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadGeneration : _Data.Generation.RaiseReadProcCompletedEvent()
            Case ProcessIndex.ReadDebugMode : _Data.DebugModeSwitch.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDebugMode : _Data.DebugModeSwitch.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDebugGlobal : _Data.DebugGlobal.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDebugGlobal : _Data.DebugGlobal.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadDebugWatchDog : _Data.DebugWatchDog.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteDebugWatchDog : _Data.DebugWatchDog.RaiseWriteProcCompletedEvent()

            Case ProcessIndex.ReadAmbHandleEchoBack : _Data.AmbHandle.EchoBack.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleEchoBack : _Data.AmbHandle.EchoBack.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandlePosition : _Data.AmbHandle.Position.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandlePosition : _Data.AmbHandle.Position.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleCurrent : _Data.AmbHandle.Current.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleCurrent : _Data.AmbHandle.Current.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleScale : _Data.AmbHandle.Scale.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleScale : _Data.AmbHandle.Scale.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleIdentification : _Data.AmbHandle.Identification.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleWriteDataSetting : _Data.AmbHandle.WriteDataSetting.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleData : _Data.AmbHandle.Data.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleData : _Data.AmbHandle.Data.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleScopeData : _Data.AmbHandle.ScopeData.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleReadDataSetting : _Data.AmbHandle.ReadDataSetting.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleScopeSetting : _Data.AmbHandle.ScopeSetting.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleScopeSetting : _Data.AmbHandle.ScopeSetting.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleTuningSetting : _Data.AmbHandle.TuningSetting.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleTuningSetting : _Data.AmbHandle.TuningSetting.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleTestBox : _Data.AmbHandle.TestBox.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleTestBox : _Data.AmbHandle.TestBox.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleTestCurrent : _Data.AmbHandle.TestCurrent.RaiseReadProcCompletedEvent()
            Case ProcessIndex.WriteAmbHandleTestCurrent : _Data.AmbHandle.TestCurrent.RaiseWriteProcCompletedEvent()
            Case ProcessIndex.ReadAmbHandleTuningPosition : _Data.AmbHandle.TuningPosition.RaiseReadProcCompletedEvent()
        End Select
    End Sub

#Region "Functions - Comm"
    ''' <summary>
    ''' Paused frames are put back on the normal queue and skipped, returning False without counting
    ''' a failure, so they keep circulating until unpaused; repeating frames are re-queued before
    ''' the exchange so they are polled again on a later pass.
    ''' </summary>
    Private Function ProcCommManual(ByVal Index As ProcessIndex, ByVal Obj As Base.Manual) As Boolean
        If Obj.IsReadPaused OrElse Obj.IsWritePaused Then
            Call Enqueue(Index)
            Return False
        ElseIf Obj.IsReadRepeated OrElse Obj.IsWriteRepeated Then
            Call Enqueue(Index)
        End If
        ' A NAK reply is not counted toward the consecutive failure limit; any other failure of
        ' Comm adds one.
        If Not Obj.Comm(_TransLayer) Then
            If Not Obj.IsNakResponse Then
                _CommFailCnt += 1
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same pattern as ProcCommManual but using only the read flags; re-queued items always go to
    ''' the normal queue, so a repeating read that came through SendOnce continues at normal
    ''' priority.
    ''' </summary>
    Private Function ProcCommRead(ByVal Index As ProcessIndex, ByVal Obj As Base.Frame) As Boolean
        If Obj.IsReadPaused Then
            Call Enqueue(Index)
            Return False
        ElseIf Obj.IsReadRepeated Then
            Call Enqueue(Index)
        End If
        If Not Obj.Read(_TransLayer) Then
            If Not Obj.IsNakResponse Then
                _CommFailCnt += 1
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks only the write flags, so a frame paused for reading can still be written; a failed
    ''' write without a NAK adds one to the consecutive failure count.
    ''' </summary>
    Private Function ProcCommWrite(ByVal Index As ProcessIndex, ByVal Obj As Base.Frame) As Boolean
        If Obj.IsWritePaused Then
            Call Enqueue(Index)
            Return False
        ElseIf Obj.IsWriteRepeated Then
            Call Enqueue(Index)
        End If
        If Not Obj.Write(_TransLayer) Then
            If Not Obj.IsNakResponse Then
                _CommFailCnt += 1
            End If
            Return False
        End If
        Return True
    End Function
#End Region
#End Region
End Class

End Namespace

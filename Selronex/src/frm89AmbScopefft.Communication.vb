' Runs the communication sequence behind the form's scope/FFT measurement and turns the returned
' samples into waveform and Bode-style plot data. ProcessFft or PrepareComm choose three
' configuration strings (test current, test box, scope) and start the chain. PrepareCommCmd
' enqueues one command per step and records that step in _Dialog.ProcIndex, and each CheckComm
' handler acts only on the response for the current step before queueing the next one. The flags
' _IsTestBoxStop, _IsScopeStop, _IsWaitProc and _IsReadProc steer the handlers through writing,
' waiting for the device's ready bit, reading packets and finally UpdateFftData and StopCommProc.
' CalcFft fills the shared _Plot lists, and Redraw chooses among them.
Imports Selronex.Stp


Partial Public Class frm89AmbScopefft
    Inherits Form

#Region " Method "

    ''' <summary>
    ''' Amplitude 設定値をセットします。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetParamAmp()
        ' Builds the three Amplitude-mode strings (_TestCrntAmp, _TestBoxConfAmp, _ScopeConfAmp)
        ' that ProcessFft later copies. It does nothing before the dialog is activated, while a
        ' run is in progress (so a running sequence never sees its strings change), or when no
        ' axis is chosen.
        If _Dialog.Activated = False Then Return
        If _Dialog.Processing Then Return
        If String.IsNullOrEmpty(cboAmpAxis.Text) Then Return

        Dim Multiple As Double = 2
        Dim PacketNum As Double = 192

        ' FftDataNum and DefTimeMicroSeconds are computed here but are not written into any of the
        ' strings below.
        Dim FftDataNum As Double = Defined.FftDataSize.GetFftDataNum(12 * PacketNum / 2)

        'N3のデフォルトデータ間隔[μs]
        Dim DefTimeMicroSeconds As Double = 1 / (0.08 * 0.001 * Multiple)

        'A/D(AMC)のデフォルトデータ間隔[μs]
        Dim DefTimeAmcMicroSeconds As Double = 61095

        Dim SetFsv As Double
        ' Full-scale value taken from the gain percentage on a 2047 scale. For example, a gain of
        ' 50 gives 50 * 2047 / 100 = 1023.5, which Math.Ceiling later raises to 1024 and writes as
        ' "0400".
        SetFsv = Convert.ToDouble(nudAmpGain.Value) * 2047 / 100.0

        '積分定数
        Dim Ti As Double = 0.08184           '[s]


        '設定値
        Dim ParamValue As Int32 = 0
        Dim Param2stStep As Int16 = 0
        Dim sUnit As String = ""

        '■test box のパラメータ設定 
        '[test box]

        Select Case cboAmpAxis.SelectedIndex
            ' Positive axes start from a template and overwrite the four hex digits for the chosen
            ' axis. The current in mA is scaled so that 3000 mA maps to &H7FFF. For example, 0.3 A
            ' gives 300 * 32767 / 3000 = 3276.7, which rounds to 3277 and is written as "0CCD".
            Case AxisIndex.Y_P, AxisIndex.Z_P, AxisIndex.RX_P, AxisIndex.RY_P, AxisIndex.RZ_P
                _TestCrntAmp = "0444044404440444044400000000000000000000"
                'Int16に変換
                Param2stStep = Convert.ToInt16(nudTestCrnt.Value * 1000)  ' [mA][A]
                '最大電流1000mA単位にして、スケーリング
                Param2stStep = Param2stStep * &H7FFF / 3000S  '1000*3=3000S
                ' Mid replaces characters starting at the 1-based position SelectedIndex * 2 + 1,
                ' so the axis index chooses where the four scaled digits land in the template.
                Mid(_TestCrntAmp, cboAmpAxis.SelectedIndex * 2 + 1, 4) = Param2stStep.ToString("X4")
            ' Negative axes scale by -&H8000, so the value is negative, and X4 writes its 16-bit
            ' two's complement. For example, 300 mA gives -3276.8, which rounds to -3277 and is
            ' written as "F333". The slot is taken from SelectedIndex - 1.
            Case AxisIndex.Y_N, AxisIndex.Z_N, AxisIndex.RX_N, AxisIndex.RY_N, AxisIndex.RZ_N
                _TestCrntAmp = "FBBCFBBCFBBCFBBCFBBC00000000000000000000"
                'Int16に変換
                Param2stStep = Convert.ToInt16(nudTestCrnt.Value * 1000)  ' [mA][A]
                '最大電流1000mA単位にして、スケーリング
                Param2stStep = Param2stStep * -&H8000 / 3000S  '1000*3=3000S
                Mid(_TestCrntAmp, (cboAmpAxis.SelectedIndex - 1) * 2 + 1, 4) = Param2stStep.ToString("X4")

        End Select

        ' These shared config values are written here, before the strings are built; PacketNum is
        ' read back below when the packet-quantity field is encoded.
        GlobalVariable._Config.AmbScopeFft.Multiple = CInt(Multiple)
        GlobalVariable._Config.AmbScopeFft.PacketNum = CInt(PacketNum)

        GlobalVariable._Config.AmbScopeFft.Ch(0).ChannelIndex = Stp.Protocol.AmbHandle.ChannelAddressIndex.ChAUniversalPosition  '外部ADC1
        GlobalVariable._Config.AmbScopeFft.Ch(1).ChannelIndex = Stp.Protocol.AmbHandle.ChannelAddressIndex.ChBUniversalPosition  '外部ADC2

        ' Template for the test-box command. Placeholder characters mark the fields overwritten
        ' below by 1-based Mid positions: 11 (axis code), 13 (full scale), 53/63 (open period) and
        ' 57/61 (sample period).
        _TestBoxConfAmp = "0107000200**####00000000C000C000C000C000000000000000%%%%$$$$$$%%"
        ' The first two characters of the axis combo's SelectedValue are the axis code. The
        ' remaining characters of that value are used for the scope string further down.
        Mid(_TestBoxConfAmp, 11, 2) = CStr(cboAmpAxis.SelectedValue).Substring(0, 2)

        ParamValue = Math.Ceiling(SetFsv)
        Mid(_TestBoxConfAmp, 13, 4) = ParamValue.ToString("X4")

        'TA (1st)
        ParamValue = Math.Ceiling(DefTimeAmcMicroSeconds)
        ' Clamping to &HFFFFFF keeps the value within the six hex digits that X6 produces and that
        ' the template has room for.
        If ParamValue > &HFFFFFF Then ParamValue = &HFFFFFF
        ' The six-digit value is split: its low four digits go to position 53 and its high two
        ' digits to position 63.
        sUnit = ParamValue.ToString("X6")
        'Scope open period
        Mid(_TestBoxConfAmp, 53, 4) = sUnit.Substring(2, 4)
        Mid(_TestBoxConfAmp, 63, 2) = sUnit.Substring(0, 2)

        'N3 (N)Sample
        ParamValue = Math.Ceiling(Ti / 0.00004)
        ' Ti / 0.00004 = 0.08184 / 0.00004 = 2046, so sUnit becomes "0007FE". "07FE" goes to
        ' position 57 and "00" to position 61.
        If ParamValue > &HFFFFFF Then ParamValue = &HFFFFFF
        sUnit = ParamValue.ToString("X6")
        'Scope sample period
        Mid(_TestBoxConfAmp, 57, 4) = sUnit.Substring(2, 4)
        Mid(_TestBoxConfAmp, 61, 2) = sUnit.Substring(0, 2)

        '■scope

        _ScopeConfAmp = "0001****00000000####0000001E$$$$0000000000000000%%%%C00000%%0000"

        '[Scope]

        'Multiple
        ParamValue = Multiple
        ' Multiple (2) is written as "0002" at positions 5 to 8 of the scope template.
        Mid(_ScopeConfAmp, 5, 4) = ParamValue.ToString("X4") '現在のデータ量に2の正乗を乗算

        'PacketAddr
        ParamValue = &H8
        ' The packet word is assembled from fields: base &H8 + &H20 = &H28, plus the PacketQty
        ' index shifted into bits 7 to 9, plus &H3C in the upper byte. If "192" sits at index k of
        ' PacketQty.Strings, the result is &H3C28 + k * 128. If it is not found, IndexOf returns
        ' -1.
        ParamValue = ParamValue + &H20

        'PacketQty
        ParamValue = ParamValue + (Array.IndexOf(Protocol.AmbHandle.PacketQty.Strings, PacketNum.ToString("F0")) << 7)
        'Sampling Period
        ParamValue = ParamValue + (&H3C << 8)

        ' This word sits at 1-based position 17. ProcessFft and PrepareComm read it back with
        ' Substring(16, 4) and extract bits 7 to 9 to recover the packet count.
        Mid(_ScopeConfAmp, 17, 4) = ParamValue.ToString("X4")
        '-------
        sUnit = CStr(cboAmpAxis.SelectedValue).Substring(2, 10)
        ' Characters 2 to 11 of SelectedValue supply three scope fields: chars 0-3 go to position
        ' 29, chars 6-9 to position 49, and chars 4-5 to position 59.
        Mid(_ScopeConfAmp, 29, 4) = sUnit.Substring(0, 4)
        Mid(_ScopeConfAmp, 49, 4) = sUnit.Substring(6, 4)
        Mid(_ScopeConfAmp, 59, 2) = sUnit.Substring(4, 2)
    End Sub

    ''' <summary>
    ''' スコープ/FFT 処理を行います。
    ''' </summary>
    ''' <param name="IsStarted">
    ''' 処理の開始なら True、終了なら False を指定します。
    ''' </param>
    ''' <remarks></remarks>
    Private Sub ProcessFft(ByVal IsStarted As Boolean)
        If IsStarted Then
            ' Starting a run: disables Run, starts the stopwatch worker, resets the sequence
            ' flags, chooses the configuration strings and sends the first command.
            Cursor = Cursors.AppStarting

            'UIの有効・無効切替
            btnRun.Enabled = False
            btnAbort.Enabled = True

            UpdateMessage(Nothing, False)
            ' The stopwatch worker runs ProcStopwatch until StopCommProc or the stop branch calls
            ' CancelAsync.
            bgwStw.RunWorkerAsync()

            ' Clearing these flags makes the handlers follow the write path first. They are set
            ' again only by the initialisation writes and by the ready-bit check.
            _IsTestBoxStop = False
            _IsScopeStop = False    'AmbScopeは常に有効
            _IsWaitProc = False     'AmbScopeは常に有効
            _IsReadProc = False     '読み込みが既に行われたか
            Dim IsFrequencyResponse As Boolean = True
            ' Select Case on a True value takes the first radio button whose Checked is True. If
            ' none is checked, the selected list row supplies the strings, and at least one row
            ' must then be selected for SelectedItems(0).
            Select Case IsFrequencyResponse
                Case rbtFftFrqRes.Checked
                    '設定なしの場合は 切り分け設定を書き込む
                    SetParamFrqRes(True)
                    ' "NONE" tells the code below to skip the test-current write and start at the
                    ' test box.
                    _TestCrntConf = "NONE"
                    _TestBoxConf = _TestBoxConfFr
                    _ScopeConf = _ScopeConfFr

                    _IsWaitMr = False


                Case rbtFftMr.Checked
                    '●なにもしない『設定なし』
                    _TestCrntConf = "NONE"
                    _TestBoxConf = _TestBoxConfMr
                    _ScopeConf = _ScopeConfMr
                    ' Only this mode sets _IsWaitMr. CheckCommWriteTestBox then waits nudMrCycle
                    ' cycles before writing the scope.
                    _IsWaitMr = True

                Case rbtFftCtrl.Checked
                    '●なにもしない『設定なし』
                    _TestCrntConf = "NONE"
                    _TestBoxConf = _TestBoxConfCl
                    _ScopeConf = _ScopeConfCl
                    _IsWaitMr = False

                Case rbtFftAmp.Checked
                    ' Copies the strings last built by SetParamAmp, which this method does not
                    ' call, so they reflect the settings at the time SetParamAmp last ran.
                    _TestCrntConf = _TestCrntAmp
                    _TestBoxConf = _TestBoxConfAmp
                    _ScopeConf = _ScopeConfAmp
                    _IsWaitMr = False

                Case Else
                    '個別設定ファイルを開く　の処理はなし
                    _TestCrntConf = lvwTestboxList.SelectedItems(0).SubItems(2).Text.Trim.ToUpper()
                    ' In this path, list columns 2, 3 and 4 hold the current, test-box and scope
                    ' strings. PrepareComm reads columns 3, 4 and 5.
                    _TestBoxConf = lvwTestboxList.SelectedItems(0).SubItems(3).Text.Trim.ToUpper()
                    _ScopeConf = lvwTestboxList.SelectedItems(0).SubItems(4).Text.Trim.ToUpper()
                    _IsWaitMr = False
            End Select

            _PktIndex = 0

            'パケット数を取得
            Dim sScopeConf As String = _ScopeConf.Substring(16, 4)
            ' Recovers the packet count from the scope string. Characters 16 to 19 (0-based) are
            ' the packet word, and bits 7 to 9 index PacketQty.Strings. For &H3CA8, (&H3CA8 >> 7)
            ' And 7 = 1. If the text is not valid hex, TryParse leaves 0 and index 0 is used.
            Dim iScopeConf As Integer = 0
            Int32.TryParse(sScopeConf, Globalization.NumberStyles.HexNumber, Nothing, iScopeConf)
            Dim iPacketQty As Integer = (iScopeConf >> 7) And &H7
            ' PacketNum drives the progress bar and the number of reads in both read paths, so it
            ' must match the string actually sent.
            GlobalVariable._Config.AmbScopeFft.PacketNum = CInt(Protocol.AmbHandle.PacketQty.Strings(iPacketQty))

            ' The first response handler reached depends on this choice: CheckCommWriteTestCurrent
            ' or CheckCommWriteTestBox.
            If _TestCrntConf = "NONE" Then
                PrepareCommCmd(ProcIndex.WriteTestBox)
            Else
                PrepareCommCmd(ProcIndex.WriteTestCrnt)
            End If

        Else
            '停止
            'UIの有効・無効切替
            btnAbort.Enabled = False
            'btnAbort.Enabled = False　の為　btnRun.Enabled = False　が必要。Enabledが変更した為ButtonのEnabled値がfalse→trueに変更されていることがある。
            btnRun.Enabled = False

            ' BackgroundWorker へ停止要求を発行
            bgwStw.CancelAsync()

            ' Stopping does not read data directly: PrepareComm(False) writes a scope clear, and
            ' its response handler then calls UpdateFftData and StopCommProc.
            PrepareComm(False)
        End If


    End Sub

    ''' <summary>
    ''' ユーザにより "RUN" ボタンが押されたときの通信準備処理を行います。
    ''' </summary>
    ''' <param name="IsStarted">
    ''' 通信処理の開始なら True、初期化処理なら False を指定します。
    ''' </param>
    ''' <remarks></remarks>
    Private Sub PrepareComm(ByVal IsStarted As Boolean)
        ' With False, this only ends processing and sends the scope-clear write, which sets
        ' _IsScopeStop. The N3 scope handler then finishes the run.
        If IsStarted = False Then
            ' プロセス中断
            _Dialog.Processing = False
            '停止時は、AMBスコープを初期化する
            PrepareCommCmd(ProcIndex.WriteScope, True)
            Return
        End If

        ' Marks the dialog busy, which also stops SetParamAmp from rebuilding strings while this
        ' run is active.
        _Dialog.Processing = True

        _IsTestBoxStop = False
        _IsScopeStop = False
        _IsWaitProc = False
        _IsReadProc = False

        '起動条件
        _TestCrntConf = lvwTestboxList.SelectedItems(0).SubItems(3).Text.Trim.ToUpper()  'Amp設定
        ' Unlike ProcessFft's list branch, this reads columns 3, 4 and 5 of the selected row,
        ' which must exist.
        _TestBoxConf = lvwTestboxList.SelectedItems(0).SubItems(4).Text.Trim.ToUpper()  'オフセットトルク設定
        _ScopeConf = lvwTestboxList.SelectedItems(0).SubItems(5).Text.Trim.ToUpper()  'スコープ設定

        _PktIndex = 0


        'パケット数を取得
        Dim sScopeConf As String = _ScopeConf.Substring(16, 4)
        Dim iScopeConf As Integer = 0
        Int32.TryParse(sScopeConf, Globalization.NumberStyles.HexNumber, Nothing, iScopeConf)
        ' Same packet-count recovery as in ProcessFft: bits 7 to 9 of the word at characters 16 to
        ' 19.
        Dim iPacketQty As Integer = (iScopeConf >> 7) And &H7
        GlobalVariable._Config.AmbScopeFft.PacketNum = CInt(Protocol.AmbHandle.PacketQty.Strings(iPacketQty))

        If _TestCrntConf = "NONE" Then
            'TEST BOX を設定
            ' 指令を発令せず、次のデバイスへコマンドを送出
            PrepareCommCmd(ProcIndex.WriteTestBox)
        Else
            PrepareCommCmd(ProcIndex.WriteTestCrnt)
        End If
    End Sub

    ''' <summary>
    ''' プロジェクト処理のため、次の通信コマンドを準備します。
    ''' </summary>
    ''' <param name="Index">プロジェクト処理を表す識別インデックス。</param>
    ''' <param name="IsInitialized">プロセスが初期化処理であれば True、それ以外は False を指定します。</param>
    ''' <remarks></remarks>
    Private Sub PrepareCommCmd(ByVal Index As ProcIndex, Optional ByVal IsInitialized As Boolean = False)
        ' ProcIndex is set before the command is enqueued, so the matching CheckComm handler
        ' recognises the response as belonging to this step. Any other handler ignores it.
        _Dialog.ProcIndex = Index

        Select Case Index
            Case ProcIndex.WriteTestCrnt  'Amp設定_1
                '通信準備
                GlobalVariable._Stp.Data.AmbHandle.TestCurrent.SetWriteParamHandle(_TestCrntConf)
                ' ポーリング登録とコマンド送信処理
                GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteAmbHandleTestCurrent)

            Case ProcIndex.WriteTestBox 'Amp設定_2
                ' The initialising write sends "00" and sets _IsTestBoxStop. CheckCommWriteTestBox
                ' then moves to reading instead of to writing the scope.
                If IsInitialized Then
                    '初期設定時
                    _IsTestBoxStop = True
                    GlobalVariable._Stp.Data.AmbHandle.TestBox.SetWriteParamHandle("00")
                Else
                    GlobalVariable._Stp.Data.AmbHandle.TestBox.SetWriteParamHandle(_TestBoxConf)
                End If
                ' ポーリング登録とコマンド送信処理
                GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteAmbHandleTestBox)

            Case ProcIndex.WriteHandleScope
                If IsInitialized Then
                    ' 初期設定時
                    _IsScopeStop = True
                    ' Writing "0000" with _IsScopeStop set makes CheckCommWriteScope finish the
                    ' run rather than wait for the ready bit.
                    GlobalVariable._Stp.Data.AmbHandle.ScopeSetting.SetWriteParamHandle("0000")
                Else
                    GlobalVariable._Stp.Data.AmbHandle.ScopeSetting.SetWriteParamHandle(_ScopeConf)
                End If
                ' ポーリング登録とコマンド送信処理
                GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteAmbHandleScopeSetting)

            Case ProcIndex.WriteScope
                If IsInitialized Then
                    '初期設定時
                    _IsScopeStop = True

                    'item0 0000 運転前Scope Clear
                    GlobalVariable._Stp.Data.AmbScope89.WriteParameters(0) = "0000"
                Else
                    ' _ScopeConf is placed in WriteParameters(0) as one hex string.
                    GlobalVariable._Stp.Data.AmbScope89.WriteParameters(0) = _ScopeConf
                End If
                ' ポーリング登録とコマンド送信処理
                GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteAmbScope89)


            Case ProcIndex.ReadHandleScope
                ' Only the first handle read resets the progress bar to 0 of PacketNum. Later
                ' reads are re-enqueued directly by CheckCommReadScope.
                If IsInitialized Then
                    'データ取得開始された
                    UI.Obj.UpdateProgressValue(tspbProg, 0, GlobalVariable._Config.AmbScopeFft.PacketNum, True)

                End If

                ' ポーリング登録とコマンド送信処理
                GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadAmbHandleScopeData)

            Case ProcIndex.ReadScope
                ' The first N3 read also resets _PktIndex to 0, so the first request asks for
                ' packet "0000".
                If IsInitialized Then
                    'データ重複・メモリ不足のエラーを防ぐ為、一度クリア
                    GlobalVariable._Stp.Data.AmbScope89.ClearScopeData()
                    _PktIndex = 0
                End If

                ' The packet index is sent as four hex digits. For example, index 2 becomes
                ' "0002"; CheckCommReadScope increments it after each reply.
                GlobalVariable._Stp.Data.AmbScope89.ReadParameters(0) = _PktIndex.ToString("X4")
                ' ポーリング登録とコマンド送信処理
                GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadAmbScope89)

        End Select
    End Sub

    ''' <summary>
    ''' 通信処理を停止します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub StopCommProc()
        ' BackgroundWorker へ停止要求を発行
        bgwStw.CancelAsync()

        ' UI コントロールを操作可能な状態に設定
        SetObjectEnabled(True)

        ' 待機カーソルを通常表示に切り替え
        Cursor = Cursors.Default

        ' プロジェクト処理を無効化
        _Dialog.ProcIndex = 0

        ' プロセスを停止
        _Dialog.Processing = False
    End Sub

    ''' <summary>
    ''' ストップウォッチ処理を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcStopwatch()
        ' 経過時間表示を初期化
        _StwInfo = Def.TextStwReset
        ' Runs on bgwStw's worker thread and only sets _StwInfo and reports progress. The progress
        ' handler shows the text, so no control is touched from here.
        bgwStw.ReportProgress(0)

        ' ストップウォッチ計測値更新
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While bgwStw.CancellationPending = False
            ' Roughly 33 ms per loop, which refreshes the elapsed time about 30 times per second
            ' until cancellation is requested.
            System.Threading.Thread.Sleep(33)
            _StwInfo = Def.TextStwElapsed(sw.Elapsed)
            bgwStw.ReportProgress(0)
        End While
    End Sub


    'Current設定終了
    Private Sub CheckCommWriteTestCurrent(ByVal Comm As Stp.Protocol.AmbHandle.TestCurrent)
        ' Test-current write reply. On success the chain continues with the test-box write; on
        ' failure the run stops.
        If _Dialog.Activated = False Then Return

        ' Replies arriving when another step is current, or after StopCommProc has set ProcIndex
        ' to 0, are ignored.
        If _Dialog.ProcIndex = ProcIndex.WriteTestCrnt Then
            If Comm.IsWriteSucceeded = False Then
                ' プロジェクト失敗
                StopCommProc()
                Return
            End If

            PrepareCommCmd(ProcIndex.WriteTestBox)
        End If
    End Sub

    'TestBox設定終了
    Private Sub CheckCommWriteTestBox(ByVal Comm As Stp.Protocol.AmbHandle.TestBox)
        ' Test-box write reply. Its path depends on _IsTestBoxStop: the reset write set during
        ' reading leads to the packet reads, and a normal write leads to the scope write.
        If _Dialog.Activated = False Then Return

        If _Dialog.ProcIndex = ProcIndex.WriteTestBox Then
            If Comm.IsWriteSucceeded = False Then
                '異常終了
                StopCommProc()
                Return
            End If

            If _IsTestBoxStop Then
                ' _IsReadProc is set only by CheckCommReadRunInfo89 once the ready bit is seen, so
                ' a reset write without it ends without further commands.
                If _IsReadProc Then
                    '読み込み開始
                    If GlobalVariable._Config.AmbScopeFft.IsHandleUsed Then
                        PrepareCommCmd(ProcIndex.ReadHandleScope, True)
                    Else
                        PrepareCommCmd(ProcIndex.ReadScope, True)
                    End If
                    UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)
                End If
            Else
                ' The value passed to Defined.Method.Wait is nudMrCycle * 1000, and the wait
                ' blocks this handler until it returns.
                If _IsWaitMr Then
                    '指定されたサイクル分 待つ
                    Defined.Method.Wait(CLng(nudMrCycle.Value) * 1000)
                End If

                ' IsHandleUsed chooses between the two scope protocols. The same flag later
                ' decides the read command, the ready bit and the packet count.
                If GlobalVariable._Config.AmbScopeFft.IsHandleUsed Then
                    '指令を発令せず、次のデバイスへコマンドを送出
                    PrepareCommCmd(ProcIndex.WriteHandleScope)
                Else
                    '指令を発令せず、次のデバイスへコマンドを送出
                    PrepareCommCmd(ProcIndex.WriteScope)
                End If

            End If
        End If
    End Sub

    'ハンドル Write設定終了
    Private Sub CheckCommWriteScope(ByVal Comm As Stp.Protocol.AmbHandle.ScopeSetting)
        ' Reply to the handle-scope write. After a normal write, the run waits for the ready bit;
        ' after the initialising write, it ends.
        If _Dialog.Activated = False Then Return

        If _Dialog.ProcIndex = ProcIndex.WriteHandleScope Then
            If Comm.IsWriteSucceeded = False Then
                ' プロジェクト失敗
                StopCommProc()
                Return
            End If

            ' _IsScopeStop is set only by the initialising "0000" write. In that case the
            ' available data are plotted and the run ends.
            If _IsScopeStop Then
                'データを取得して、描画を行う
                UpdateFftData()

                ' プロジェクト終了
                StopCommProc()

            Else
                ' スコープ処理完了待ち
                _IsWaitProc = True
            End If

        End If
    End Sub

    '69 15 -4 ws02
    'Stp.Data.AmbScope89;Write
    'item0 0000 運転前Scope Clear測定終了
    'item0 測定するデータのアドレスを指定
    Private Sub CheckCommWriteScope(ByVal Comm As Stp.Protocol.N3.AmbScope89)
        ' Reply to the N3 scope write, including the scope clear sent by PrepareComm(False) when
        ' stopping. The branching matches the handle version above.
        If _Dialog.Activated = False Then Return

        If _Dialog.ProcIndex = ProcIndex.WriteScope Then
            If Comm.IsWriteSucceeded = False Then
                ' プロジェクト失敗
                StopCommProc()
                Return
            End If

            ' Setting _IsWaitProc lets CheckScopeReadCompleted start testing the ready bit on
            ' later status replies.
            If _IsScopeStop Then
                'データを取得して、描画を行う
                UpdateFftData()

                ' プロジェクト終了
                StopCommProc()

            Else
                ' スコープ処理完了待ち
                _IsWaitProc = True
            End If
        End If

    End Sub


    'ハンドル Read設定終了
    Private Sub CheckCommReadScope(ByVal Comm As Stp.Protocol.AmbHandle.ScopeData)
        ' Handle read reply. Each reply adds one packet of data, and the command is re-enqueued
        ' until PacketNum packets have arrived.
        If _Dialog.Activated = False Then Return
        If _Dialog.ProcIndex = ProcIndex.ReadHandleScope Then
            If Comm.IsReadSucceeded = False Then
                ' プロジェクト失敗
                StopCommProc()
                Return
            End If

            ' Each reply contributes 48 hex characters starting at offset 8. _PktData and _PktCnt
            ' are reset in CheckCommReadRunInfo89 before reading starts.
            _PktData.Append(Comm.ReadCommData.Substring(8, 48))
            _PktCnt += 1

            'PACKET の進度を更新します
            UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
            '残りのデータ
            With tsslMsg
                ' For example, with PacketNum 192 after 190 packets, this shows "Remain: 2".
                .Text = String.Format("Remain: {0}", (GlobalVariable._Config.AmbScopeFft.PacketNum - _PktCnt).ToString())
                .Visible = True
            End With

            ' The read is re-enqueued directly, not through PrepareCommCmd, so ProcIndex stays
            ' ReadHandleScope and the progress bar is not reset.
            If _PktCnt < GlobalVariable._Config.AmbScopeFft.PacketNum Then
                ' 再度コマンドを送信
                GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadAmbHandleScopeData)
                Return
            End If

            'データを取得して、描画を行う
            _ScopeData = _PktData.ToString()

            ' Plotting and stopping happen only when _Dialog.Wait returns True. Otherwise the run
            ' is left in its current state.
            If _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                'PACKET の進度を非表示にします
                tspbProg.Visible = False
                'データ取得終了
                UpdateMessage(Nothing, False)

                UpdateFftData()

                ' プロジェクト終了
                StopCommProc()
            End If

        End If
    End Sub

    '69 15 -4 re03
    'Stp.Data.AmbScope89;Write
    'item0 測定するデータのアドレスを指定
    '<item1(1WORD) : 0-0 000B> Read
    Private Sub CheckCommReadScope(ByVal Comm As Stp.Protocol.N3.AmbScope89)
        ' N3 read reply. It counts replies against GetMaximumPacketNum and requests the next
        ' packet index until that count is reached.
        If _Dialog.Activated = False Then Return
        If _Dialog.ProcIndex = ProcIndex.ReadScope Then
            If Comm.IsReadSucceeded = False Then
                ' プロジェクト失敗
                StopCommProc()
                Return
            End If

            ' Incremented before the comparison. With PacketNum 192 the maximum is 3, so replies 1
            ' and 2 request indexes 1 and 2, and reply 3 ends the loop.
            _PktIndex += 1

            UI.Obj.UpdateProgressValue(tspbProg, _PktIndex, GetMaximumPacketNum(), True)
            UpdateMessage(String.Format("{0}/{1}", _PktIndex.ToString(), GetMaximumPacketNum.ToString()), False)

            If _PktIndex < GetMaximumPacketNum() Then
                ' スコープデータ読込処理が中途である場合
                ' 再度コマンドを送信
                PrepareCommCmd(ProcIndex.ReadScope)


            Else

                ' The N3 object provides the combined text of all packets, so nothing is collected
                ' here as in the handle path.
                _ScopeData = Comm.CombinedScopeData

                If _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                    'PACKET の進度を非表示にします
                    tspbProg.Visible = False
                    'データ取得終了
                    UpdateMessage(Nothing, False)

                    UpdateFftData()

                    ' プロジェクト終了
                    StopCommProc()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' ステータスを取得する通信の応答を受け取ります。
    ''' </summary>
    ''' <param name="Comm">
    ''' RunInfo89 データ格納オブジェクト
    ''' </param>
    ''' <remarks></remarks>
    Private Sub CheckCommReadRunInfo89(ByVal Comm As Stp.Protocol.N1.RunInfo89)
        ' Status reply, polled separately from the chain. Besides updating the icons, it is what
        ' moves the sequence from waiting to reading once the scope reports its data ready.
        If _Dialog.Activated = False Then Return

        If Comm.IsReadSucceeded Then
            ' ステータス更新
            UpdateIndication(GlobalVariable._Stp.Data.RunInfo89)

            ' This is true only once per run, because CheckScopeReadCompleted clears _IsWaitProc.
            ' Later status replies therefore do not restart the read.
            If CheckScopeReadCompleted() Then

                _IsReadProc = True
                ' Clears the buffers for the chosen read path, so data from a previous run are not
                ' appended to this one.
                If GlobalVariable._Config.AmbScopeFft.IsHandleUsed Then
                    _ScopeData = String.Empty
                    _PktData = New System.Text.StringBuilder()
                    _PktCnt = 0
                Else
                    _ScopeData = String.Empty
                    _PktIndex = 0
                End If

                ' Reading starts with the initialising test-box write ("00"). Its reply, with
                ' _IsTestBoxStop and _IsReadProc now set, issues the first read.
                PrepareCommCmd(ProcIndex.WriteTestBox, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True once, when the scope write has completed (_IsWaitProc) and the device bit is
    ''' set. Handle mode tests bit 6 of AmbStatus(0); N3 tests bit 3 of SpvActivatedFunction. For
    ''' example, AmbStatus &amp;H40 passes, while &amp;H10 does not.
    ''' </summary>
    Private Function CheckScopeReadCompleted() As Boolean
        ' Before the scope write succeeds, status bits are not examined, so a bit left over from a
        ' previous run cannot start a read early.
        If _IsWaitProc = False Then Return False


        'AMB Scope state
        If GlobalVariable._Config.AmbScopeFft.IsHandleUsed Then
            'b6:Scope Data67ReadEnable
            If ((CType(GlobalVariable._Stp.Data.RunInfo89.AmbStatus(0), Item.IntItem).Int32 >> 6) And 1) <> 1 Then Return False
        Else
            'b11(b3) こちらで読み込みの切り替えをします 
            If ((CType(GlobalVariable._Stp.Data.RunInfo89.SpvActivatedFunction, Item.IntItem).Int32 >> 3) And 1) <> 1 Then Return False
        End If


        ' フラグを戻しておく
        _IsWaitProc = False
        ' Reached only after _IsWaitProc has been cleared, so the next status reply returns False
        ' here.
        Return True
    End Function

    ''' <summary>
    ''' 取得したデータを格納します。
    ''' </summary>
    ''' <param name="Comm">
    ''' 16=18BYTEの 16進数形式の文字列。
    ''' </param>
    ''' <remarks></remarks>
    Private Sub SetScopeData(ByVal Comm As String)
        ' Splits an interleaved hex string into two channels of Int16 samples: the first group of
        ' each pair goes to _Recv(0), the second to _Recv(1). A trailing incomplete pair is
        ' dropped by the integer division.
        Dim buf As String = String.Empty
        'Scaling
        Dim x As Int16

        ' All NumCh lists are cleared, but only channels 0 and 1 are refilled.
        For i As Integer = 0 To (Def.NumCh - 1)
            _Recv(i).Clear()
        Next

        'N3
        For i As Integer = 0 To ((Comm.Length \ (Item.Int16Item.Length * 2)) - 1)
            '=0：ChA CH21
            buf = Comm.Substring(((i * 2) + 0) * Item.Int16Item.Length, Item.Int16Item.Length)
            x = 0
            ' HexNumber parsing gives the 16-bit two's complement value, so "FFFF" becomes -1.
            ' Text that cannot be parsed is stored as 0.
            Int16.TryParse(buf, Globalization.NumberStyles.HexNumber, Nothing, x)
            _Recv(0).Add(x)

            '=1：ChB CH22
            buf = Comm.Substring(((i * 2) + 1) * Item.Int16Item.Length, Item.Int16Item.Length)
            x = 0
            Int16.TryParse(buf, Globalization.NumberStyles.HexNumber, Nothing, x)
            _Recv(1).Add(x)
        Next
    End Sub

    'FFT計算
    Private Sub CalcFft(ByVal Window As Defined.FftWindowIndex)
        ' Rebuilds every _Plot list from _Recv. Indexes 0 and 1 hold the volts for channels A and
        ' B; 2/3 and 4/5 hold gain (dB) and phase (deg) for A and B; 6/7 hold B minus A; 8/9 hold
        ' A minus the sum spectrum. It stops early if any channel has no samples.
        For i As Integer = 0 To _Recv.Length - 1
            If _Recv(i).Count = 0 Then Return
        Next

        'FFTのデータ数は2の累乗で計算してるので、取得したデータ数は無視
        '１秒間ののスコープデータ
        Dim FftNum As Integer = Defined.FftDataSize.GetFftDataNum(_Recv(0).Count)

        'フーリエ変換のデータに追加
        Dim BufFftDataRe As Double()() = Nothing
        ' One real and one imaginary input array per channel, both of length FftNum, with the
        ' imaginary part all zero.
        Dim BufFftDataIm As Double()() = Nothing
        Dim y As Numerics.Complex()() = Nothing

        Dim buf As Double = 0.0

        ReDim BufFftDataRe(Def.NumCh - 1)
        ReDim BufFftDataIm(Def.NumCh - 1)
        ReDim y(Def.NumCh - 1)

        For i As Integer = 0 To Def.NumCh - 1
            ReDim BufFftDataRe(i)(FftNum - 1)
            ReDim BufFftDataIm(i)(FftNum - 1)
        Next

        '前回の情報を　クリア
        For i As Integer = 0 To _Plot.Length - 1
            _Plot(i).Clear()
        Next

        ' Counts are converted to volts as raw * Fsv / 32767. For example, raw 16384 with Fsv 10
        ' gives about 5.0002 V.
        For ch As Integer = 0 To Def.NumCh - 1
            For i As Integer = 0 To _Recv(ch).Count - 1
                '電圧に変換した値
                buf = CType(_Recv(ch)(i), Double) * GlobalVariable._Config.AmbScopeFft.Ch(ch).Fsv / 32767.0

                'IndexはwaveformDataという認識
                _Plot(0 + ch).Add(buf)
            Next

            '描画した点から計算する
            For i As Integer = 0 To FftNum - 1
                ' The first FftNum waveform points are used, so FftNum must not exceed the number
                ' of samples received.
                BufFftDataRe(ch)(i) = _Plot(0 + ch)(i) '2チャンネルのFFTした結果の
                BufFftDataIm(ch)(i) = 0
            Next

            'FFT
            y(ch) = Stp.Conv.Calc.Fft(BufFftDataRe(ch), BufFftDataIm(ch), FftNum, Window)

            'FFTデータを使って、Gain, Phase をプロットする
            For i As Integer = 0 To (FftNum \ 2) - 1
                ' Single-sided amplitude: magnitude * 2 / N. For example, a 1 V sine falling
                ' exactly on a bin has magnitude N/2, which gives 1 and 0 dB. A zero magnitude
                ' gives Log10(0), which is negative infinity.
                buf = y(ch)(i).Magnitude * 2.0 / CType(FftNum, Double)
                buf = 20.0 * Math.Log10(buf)
                _Plot(2 + (ch * 2)).Add(buf)

                '[-180 ～ 180 (deg)]
                buf = y(ch)(i).Phase * 180.0 / Math.PI
                _Plot(3 + (ch * 2)).Add(buf)
            Next
        Next

        '--開ループ伝達関数--
        'Bode_at = Bode_bt – Bode_as
        For i As Integer = 0 To (FftNum \ 2) - 1
            'Gain
            buf = _Plot(2 + 2)(i) - _Plot(2 + 0)(i)
            ' Index 6 is B gain minus A gain, and index 7 is the phase difference, taken bin by
            ' bin over the first FftNum / 2 bins.
            _Plot(2 + 4).Add(buf)

            'Phase
            buf = _Plot(2 + 3)(i) - _Plot(2 + 1)(i)

            ' The difference is wrapped back into (-180, 180). For example, 200 becomes -160 and
            ' -190 becomes 170.
            If 180.0 <= buf Then
                buf = buf - 360.0
            ElseIf buf <= -180.0 Then
                buf = buf + 360.0
            End If
            _Plot(2 + 5).Add(buf)
        Next

        '-- 感度関数 --
        'Sum_gain_i = 20 * log(abs((FFTas_i + FFTbs_i) / FTT_point_num)
        'Sum_phase_i = atan2(im(FFTas_i + FFTbs_i)/ re(FFTas_i + FFTbs_i))
        Dim myImagenaly As Numerics.Complex
        For i As Integer = 0 To (FftNum >> 1) - 1
            ' The complex spectra of A and B are summed per bin, scaled the same way, and then
            ' subtracted from A's gain and phase to give indexes 8 and 9.
            myImagenaly = Numerics.Complex.Add(y(0)(i), y(1)(i))
            'Gain
            buf = (myImagenaly.Magnitude * 2.0 / CType(FftNum, Double))
            buf = 20.0 * Math.Log10(buf)
            'Bode_cs = Bode_as – Sum_gain
            buf = _Plot(2 + 2)(i) - buf
            _Plot(2 + 2 + 4).Add(buf)

            'Phase
            buf = myImagenaly.Phase * 180.0 / Math.PI
            'Bode_cs = Bode_as – Sum_gain
            buf = _Plot(2 + 3)(i) - buf
            If 180.0 <= buf Then
                buf = buf - 360.0
            ElseIf buf <= -180.0 Then
                buf = buf + 360.0
            End If
            _Plot(2 + 2 + 5).Add(buf)
        Next

        '----------------------------------------------
        Dim sb As New System.Text.StringBuilder

        ' Each plot list is also kept as text in _DebugData, one value per line, with the same
        ' index as _Plot.
        For i As Integer = 0 To _Plot.Length - 1
            sb.Clear()
            For j As Integer = 0 To _Plot(i).Count - 1
                sb.AppendLine(_Plot(i)(j).ToString())
            Next

            _DebugData(i) = sb.ToString()
        Next
    End Sub

    ''' <summary>
    ''' AMB Scope のハンドル指定が変更された場合に、設定値を更新します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateIndicationAmbHandle()
        ' The menu check follows IsHandleUsed. The third status icon is hidden in handle mode
        ' because only the N3 path uses SpvActivatedFunction bit 3.
        CType(tsddbOpt.DropDownItems(0), ToolStripMenuItem).Checked = GlobalVariable._Config.AmbScopeFft.IsHandleUsed
        tsslSt(2).Visible = (GlobalVariable._Config.AmbScopeFft.IsHandleUsed = False)
    End Sub

    ''' <summary>
    ''' ステータスを更新します。
    ''' </summary>
    ''' <param name="Value">
    ''' RunInfo89 データ格納オブジェクト
    ''' </param>
    ''' <remarks></remarks>
    Private Sub UpdateIndication(ByVal Value As Stp.Protocol.N1.RunInfo89)
        ' Sets the three status icons from bits 4 and 6 of AmbStatus(0) and bit 3 of
        ' SpvActivatedFunction. Bit 6 and bit 3 are the same bits CheckScopeReadCompleted tests.
        If _Dialog.Activated = False Then Return

        'b4(b0):試験体動作中
        If ((CType(Value.AmbStatus(0), Item.IntItem).Int32 >> 4) And 1) = 1 Then
            tsslSt(0).Image = My.Resources.icon_st_normal
        Else
            tsslSt(0).Image = My.Resources.icon_st_off_black
        End If
        'b6(b2):Scope Data67ReadEnabl
        If ((CType(Value.AmbStatus(0), Item.IntItem).Int32 >> 6) And 1) = 1 Then
            tsslSt(1).Image = My.Resources.icon_st_normal
        Else
            tsslSt(1).Image = My.Resources.icon_st_off_black
        End If
        'b11(b3) こちらで読み込みの切り替えします
        If ((CType(Value.SpvActivatedFunction, Item.IntItem).Int32 >> 3) And 1) = 1 Then
            tsslSt(2).Image = My.Resources.icon_st_normal
        Else
            tsslSt(2).Image = My.Resources.icon_st_off_black
        End If

    End Sub

    ''' <summary>
    ''' ステータスを更新します。
    ''' </summary>
    ''' <param name="Index">波形データの インデックス</param>
    ''' <remarks></remarks>
    Private Sub UpdateWaveformMeasurementValue(ByVal Index As ChIndex)
        ' Shows maximum, minimum, average and peak-to-peak for one channel as four F2 lines,
        ' computed from raw counts and then converted to volts.
        If _Dialog.Activated = False Then Return

        '表示を更新する
        Dim max As Double = 0.0
        Dim min As Double = 0.0
        Dim ave As Double = 0.0
        Conv.Calc.MaxMinAvg(_Recv(Index).ToArray, max, min, ave)

        Dim Fsv As Double = GlobalVariable._Config.AmbScopeFft.Ch(Index).Fsv

        '変換
        For i As Integer = 0 To 4 - 1
            ' Each of the first three passes scales one of max, min and ave by Fsv / 32767. The
            ' fourth pass changes nothing. For example, max 32767 with Fsv 10 becomes 10.00.
            Select Case i
                Case 0
                    max = max * Fsv / 32767.0
                Case 1
                    min = min * Fsv / 32767.0
                Case 2
                    ave = ave * Fsv / 32767.0
            End Select
        Next

        ' Peak-to-peak is taken from the values already scaled, so it is also in volts.
        With New System.Text.StringBuilder
            .AppendLine(max.ToString("F2"))
            .AppendLine(min.ToString("F2"))
            .AppendLine(ave.ToString("F2"))
            'P-P 
            .Append((Math.Abs(max - min)).ToString("F2"))
            _lblMeas(Index).Text = .ToString()
        End With
    End Sub

    ''' <summary>
    ''' 最大パケット数を返します。
    ''' <p>N3の場合は最大データ数による計算から算出した数が返される。</p>
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetMaximumPacketNum() As Integer
        Dim myPacketNum As Integer = 0
        ' Handle reads return one packet per request, so the count equals PacketNum. N3 uses
        ' (PacketNum - 1) \ 96 + 2: 192 gives 3 reads and 96 gives 2.
        If GlobalVariable._Config.AmbScopeFft.IsHandleUsed Then
            myPacketNum = GlobalVariable._Config.AmbScopeFft.PacketNum
        Else
            myPacketNum = (GlobalVariable._Config.AmbScopeFft.PacketNum - 1) \ 96 + 2
        End If
        Return myPacketNum
    End Function

    ''' <summary>
    ''' グラフを再描画します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Redraw()
        ' Chooses which _Plot pair to draw from the plot radio buttons, using the index layout
        ' filled by CalcFft, and sets the three titles to match.
        If _Dialog.Activated = False Then Return

        Dim titleMain As String
        Dim titleSub0 As String
        Dim titleSub1 As String
        Select Case True
            Case rbtPlotSpectA.Checked
                titleMain = String.Format("Spectrum ({0})", "CH A")
                titleSub0 = "Gain"
                titleSub1 = "Phase"
                DrawSpectrumGain(0, _PlotIndex, _Plot(2), chkLogX.Checked, chkCurEn.Checked)
                DrawSpectrumPhase(1, _Plot(3), chkLogX.Checked, chkCurEn.Checked)
            Case rbtPlotSpectB.Checked
                titleMain = String.Format("Spectrum ({0})", "CH B")
                titleSub0 = "Gain"
                titleSub1 = "Phase"
                DrawSpectrumGain(0, _PlotIndex, _Plot(4), chkLogX.Checked, chkCurEn.Checked)
                DrawSpectrumPhase(1, _Plot(5), chkLogX.Checked, chkCurEn.Checked)
            Case rbtPlotTrans.Checked
                titleMain = "Transfer Function  ( CH B / CH A )"
                titleSub0 = "Gain"
                titleSub1 = "Phase"
                DrawSpectrumGain(0, _PlotIndex, _Plot(6), chkLogX.Checked, chkCurEn.Checked)
                DrawSpectrumPhase(1, _Plot(7), chkLogX.Checked, chkCurEn.Checked)
            Case rbtPlotOpen.Checked
                titleMain = "Open Loop Transfer Function  ( CH B / (CH A + CH B) )"
                titleSub0 = "Gain"
                titleSub1 = "Phase"
                DrawSpectrumGain(0, _PlotIndex, _Plot(8), chkLogX.Checked, chkCurEn.Checked)
                DrawSpectrumPhase(1, _Plot(9), chkLogX.Checked, chkCurEn.Checked)
            Case Else
                ' rbtPlotWave.Checked
                titleMain = "Waveform"
                titleSub0 = "CH A"
                titleSub1 = "CH B"
                ' When no spectrum option is checked, the raw voltage lists at indexes 0 and 1 are
                ' drawn as waveforms.
                DrawWaveform(0, _Plot(0), chkCurEn.Checked)
                DrawWaveform(1, _Plot(1), chkCurEn.Checked)
        End Select

        lblTitleMain.Text = titleMain
        lblTitleSub0.Text = titleSub0
        lblTitleSub1.Text = titleSub1
    End Sub

#End Region

End Class

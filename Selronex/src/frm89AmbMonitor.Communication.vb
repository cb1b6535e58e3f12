' Runs the communication side of this monitor form: BeginDialogProc checks for an aborted link,
' and BeginCommProc queues reads for scale, position, current and four identification contents.
' The CheckCommRead overloads take each reply, mark their slot in _Crnt.Initialized (0 RunInfo, 1
' scale, 2 to 5 identification, 6 position, 7 current), retry failures through _Crnt.Retry, and
' call EndCommProc once _Crnt.Completed holds. _Dialog.ProcIndex carries the phase: 1 for the
' initial load, 2 for a scale re-read, 3 for an identification re-read, and 0 when idle.
' SelectCommCommand switches between repeated position/current reads and the RunInfo89 stream,
' RunLogging starts and stops the log from the current values, and EndDialogProc clears the read
' flags, saves settings and disposes the form.
Option Explicit On
Option Infer Off

Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.UI
Imports Selronex.Stp.Log
Imports System.Windows.Forms

Partial Public Class frm89AmbMonitor
    Inherits Form


#Region "初期化＆終了処理"

    ''' <summary>
    ''' サンプルの表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowSample()

        ' メッセージを消去する

        UpdateMessage(CStr(Nothing), False)

        ' 現在の値

        With _Crnt

            ' 大気圧・カートリッジＩＤ

            .AmbScale.SetReadReceived(" @A23FF000703E803E80BB807FF0FA07FFF05A00000000000000000000000000000000000000000DC39", False)
            ' The four identification frames all go into the same AmbId value one after another,
            ' as the four separate identification replies do during live communication.
            .AmbId.SetReadReceived(" @A24FF001400000044005000380039004100310030003000200020002000200020002000200000DBAE", False)
            .AmbId.SetReadReceived(" @A24FF00140002006C006F0061006400200063006F006D0070002E002000200020002000200000DBD0", False)
            .AmbId.SetReadReceived(" @A24FF00140001004D005000380039004100310030003100200020002000200020002000200000DBA7", False)
            .AmbId.SetReadReceived(" @A24FF0014000300380039004E006F0031005F0020002000200020002000200020002000200000DB86", False)

            ' インジケータの表示

            UpdateIndication(.AmbScale)
            ' The indications are refreshed only after every frame has been set, so each display
            ' is updated once with the complete values.
            UpdateIndication(.AmbId)

        End With

    End Sub

    ''' <summary>
    ''' 開始
    ''' </summary>
    Private Sub BeginDialogProc()

        ' 通信中断中は処理を終了します。

        If (_Stp.IsAborted) Then

            ' ダイアログをアクティブにします。

            _Dialog.Activated = True

            ' オブジェクトを無効にします。

            SetObjectEnabled(False)

            ' メッセージを表示します。

            UpdateMessage(ShortMessage.NoCommunication, True)

            ' In the aborted state no reads are queued and BeginCommProc is skipped, but the
            ' dialog is still marked active so the message and disabled controls stay in place.
            Exit Sub

        End If

        ' 通信処理を開始します。

        BeginCommProc()

    End Sub

    ''' <summary>
    ''' 終了チェック
    ''' </summary>
    ''' <returns></returns>
    Private Function CheckDialogClosable() As Boolean

        ' 記録中は、記録停止するかどうか確認し、停止もしくは停止成功した場合は閉じるを許可します。

        If (_Log.Amb.IsBusy) Then

            ' If the user declines, False keeps the form open and logging keeps running.
            If (Stp.UI.MessageBox.DialogCloseDuringLogging() = Windows.Forms.DialogResult.No) Then Return False

            ' Stop is followed by polling because IsBusy can stay True after the call; the loop
            ' waits until logging has finished before the dialog is deactivated.
            _Log.Amb.Stop()

            While (_Log.Amb.IsBusy)
                Method.Wait(10)
            End While

        End If

        ' ダイアログをディアクティベートします。

        _Dialog.Activated = False

        ' Deactivation comes first because every CheckCommRead overload and EndCommProc test
        ' _Dialog.Activated, so any replies arriving after this point are ignored.
        Return True

    End Function

    ''' <summary>
    ''' 終了処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EndDialogProc()

        ' 監視を解除します。

        _Stp.Data.ModFonctWithWarning.IsReadPaused = False
        ' These four flags are the ones SelectCommCommand changes; resetting them here means the
        ' paused reads resume and the repeated position/current reads stop once this form is gone.
        _Stp.Data.RunInfo89.IsReadPaused = False
        _Stp.Data.AmbHandle.Position.IsReadRepeated = False
        _Stp.Data.AmbHandle.Current.IsReadRepeated = False

        ' タイマーを停止します。

        tmrCycle.Stop()
        ' Both timers are stopped before the settings are saved and the handlers are removed, so
        ' no tick runs against a form that is being torn down.
        tmrMsg.Stop()

        ' ユーザー定義を保存します。

        _Config.Forms.Form(13).SaveFormProperty(Me)
        ' Settings are written while the form still exists, before the event handlers are detached
        ' and Dispose releases it.
        _Config.AmbMonitor.SaveXml(_Config.AmbMonitor, Nothing)

        ' イベントハンドラーを解除します。

        InitializeEventHandler(False)

        ' リソースを解放します。

        Dispose()

    End Sub

#End Region

    ''' <summary>
    ''' 通信の開始
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BeginCommProc()

        ' カーソルを変更します。

        Cursor = Cursors.AppStarting

        ' 取消ボタンにフォーカスを設定します。

        btnQuit.Focus()

        ' オブジェクトを無効にします。

        SetObjectEnabled(False)

        ' メッセージを消去します。

        UpdateMessage(CStr(Nothing), False)

        ' インジケータのクリア処理を行います。

        ClearIndication(ProcIndex.Init)

        ' プログレスバーを初期化します。

        Obj.UpdateProgressValue(tspbProg, 0, -1, True)

        ' 対応するＳＴＰが接続されていない場合は、再リンク要求メッセージ後、終了します。

        If (Not (_Stp.IsActivated)) Then

            ' In the not-linked case, the dialog is activated without queueing any read; the
            ' controls stay disabled from the SetObjectEnabled(False) call above and the linking
            ' message stays shown.
            UpdateMessage(ShortMessage.NowLinking, False)

            _Dialog.Activated = True

            Exit Sub

        End If

        ' 初期化処理メッセージを表示します。

        UpdateMessage(ShortMessage.NowLoading, False)

        ' 現在の値の初期化

        _Crnt.Initialize(_Log.Amb.IsBusy)

        ' ダイアログの初期化 ( 処理待ち経過時間の計測の開始＆インデクス設定 )

        _Dialog.InitializeTickCount(True)
        ' Phase 1 marks the initial load. The CheckCommRead overloads use it to advance the
        ' progress bar and to skip values on a NAK, and EndCommProc uses it to run its full
        ' refresh branch.
        _Dialog.ProcIndex = 1

        ' ダイアログをアクティブ(通信処理受付開始)にします。

        _Dialog.Activated = True

        ' 処理準備(通信指示指定)を行います。

        PrepareComm(ProcIndex.Init)

    End Sub

    ''' <summary>
    ''' Ｃｏｍｍ読込み・書込み開始
    ''' </summary>
    ''' <param name="Index">処理インデクス</param>
    ''' <remarks></remarks>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)

        ' 通信中断中および停止中、一時停止中は処理を終了します。

        If (_Stp.IsAborted) OrElse _
           Not (_Stp.IsActivated) OrElse _
           _Dialog.Paused Then Exit Sub

        ' カーソルを変更します。

        Cursor = Cursors.AppStarting

        ' 取消ボタンにフォーカスを設定します。

        btnQuit.Focus()

        ' オブジェクトを無効にします。

        SetObjectEnabled(False)

        ' メッセージを消去します。

        UpdateMessage(CStr(Nothing), False)

        ' リトライエラー回数をクリア

        _Crnt.Retry = 0

        ' ダイアログ処理インデクス設定

        _Dialog.ProcIndex = Index

        ' 処理準備(通信指示指定)を行います。

        If Not (PrepareComm(Index)) Then

            ' オブジェクトを有効にします。

            SetObjectEnabled(True)

            ' カーソルを標準に設定します。

            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' 処理準備(通信指示指定)
    ''' </summary>
    ''' <param name="Index">処理インデクス</param>
    ''' <returns>通信指示成否</returns>
    ''' <remarks></remarks>
    Private Function PrepareComm(ByVal Index As ProcIndex) As Boolean

        ' The re-read cases are reached only through BeginCommProc(Index), which first sets
        ' _Dialog.ProcIndex to the same value.
        Select Case Index

            ' The initial load requests scale, identification, position and current. Slot 0 is not
            ' requested here; it is filled from RunInfo89 replies handled by
            ' CheckCommRead(N1.RunInfo89).
            Case ProcIndex.Init

                ' 大気圧

                If Not (_Stp.Data.AmbHandle.Scale.IsReadProcessing) Then
                    _Stp.Data.AmbHandle.Scale.IsReadProcessing = True
                    ' The IsReadProcessing check keeps a second scale read from being queued while
                    ' one is outstanding. The initial reads pass True as the second argument,
                    ' while the re-reads and retries pass False.
                    _Stp.Enqueue(ProcessIndex.ReadAmbHandleScale, True)
                End If

                ' カートリッジＩＤ（加変する場合あり）

                PrepareCommAmbId(True)

                ' 現在位置

                If Not (_Stp.Data.AmbHandle.Position.IsReadProcessing) Then
                    _Stp.Data.AmbHandle.Position.IsReadProcessing = True
                    ' Same guard as for the scale read, applied to the position read.
                    _Stp.Enqueue(ProcessIndex.ReadAmbHandlePosition, True)
                End If

                ' 残量

                If Not (_Stp.Data.AmbHandle.Current.IsReadProcessing) Then
                    _Stp.Data.AmbHandle.Current.IsReadProcessing = True
                    ' Same guard, applied to the current read; all three flags are set before the
                    ' enqueue so a repeat call to this method cannot queue a duplicate.
                    _Stp.Enqueue(ProcessIndex.ReadAmbHandleCurrent, True)
                End If

            Case ProcIndex.ReadAmbScale

                ' インジケータのクリア処理を行います。

                ClearIndication(ProcIndex.ReadAmbScale)

                ' Clearing slot 1 reopens CheckCommRead for the scale reply, which exits early
                ' while Initialized(1) is True.
                _Crnt.Initialized(1) = False

                ' 通信を指示します。

                _Stp.Enqueue(ProcessIndex.ReadAmbHandleScale, False)

            Case ProcIndex.ReadAmbId

                ' インジケータのクリア処理を行います。

                ClearIndication(ProcIndex.ReadAmbId)

                ' Clearing all four identification slots makes PrepareCommAmbId start again from
                ' the controller version and step through the others as replies arrive.
                _Crnt.Initialized(2) = False
                _Crnt.Initialized(3) = False
                _Crnt.Initialized(4) = False
                _Crnt.Initialized(5) = False

                ' カートリッジＩＤ（加変する場合あり）

                PrepareCommAmbId(False)

        End Select

        ' Every branch reaches this line, so the method returns True whatever Index is.
        Return True

    End Function

    ''' <summary>
    ''' 処理準備(カートリッジＩＤの通信指示指定)
    ''' </summary>
    ''' <param name="IsInterrupted">割込指定</param>
    ''' <returns>通信指示成否</returns>
    ''' <remarks></remarks>
    Private Function PrepareCommAmbId(Optional ByVal IsInterrupted As Boolean = False) As Boolean

        ' Select Case False picks the first case whose expression is False, which is the first
        ' identification slot not yet read, in the order 2, 3, 4, 5. For example, with slots 2 and
        ' 3 True and slot 4 False, the parameter version is requested.
        Dim ContentsIndex As AmbHandle.ContentsIndex

        ' 未取得の項目について、通信内容種別を選択します。

        Select Case False

            Case _Crnt.Initialized(2)

                _Crnt.AmbIdIndex = frm89AmbMonitor.ValueIndex.AmbIdCtrlVer
                ContentsIndex = AmbHandle.ContentsIndex.AmbCtrlVersion

            Case _Crnt.Initialized(3)

                _Crnt.AmbIdIndex = frm89AmbMonitor.ValueIndex.AmbIdCtrlDscrp
                ContentsIndex = AmbHandle.ContentsIndex.AmbCtrlDescription

            Case _Crnt.Initialized(4)

                _Crnt.AmbIdIndex = frm89AmbMonitor.ValueIndex.AmbIdPrmVer
                ContentsIndex = AmbHandle.ContentsIndex.AmbParamVersion

            Case _Crnt.Initialized(5)

                _Crnt.AmbIdIndex = frm89AmbMonitor.ValueIndex.AmbIdPrmDscrp
                ContentsIndex = AmbHandle.ContentsIndex.AmbParamDescription

            ' When all four slots are read, nothing is queued. EndCommProc runs only if
            ' _Crnt.Completed also holds, which covers the other slots too.
            Case Else

                ' 完了

                If (_Crnt.Completed) Then EndCommProc(True)

                Return True

        End Select

        ' 通信中は見送ります。

        If (_Stp.Data.AmbHandle.Identification.IsReadProcessing) Then

            ' If an identification read is still in flight, _Dialog.Wait(10) is tried; when it
            ' returns False, nothing is queued and False is returned. After this point, the
            ' in-flight flag is set only in phase 1, and re-reads in phase 3 queue without it.
            If Not (_Dialog.Wait(10)) Then Return False

        End If

        ' 読込み指定をします。

        If (_Dialog.ProcIndex = 1) Then

            ' 通信中フラグを設定します。

            _Stp.Data.AmbHandle.Identification.IsReadProcessing = True

        End If

        ' 通信内容種別の指定をします。

        _Stp.Data.AmbHandle.Identification.SetReadParamContentsType(ContentsIndex)

        ' 通信パラメータを変換します。

        _Stp.Data.AmbHandle.Identification.ApplyReadParam()

        ' 通信を指示します。

        _Stp.Enqueue(ProcessIndex.ReadAmbHandleIdentification, IsInterrupted)

        ' True means a read of the selected content was queued.
        Return True

    End Function

    ''' <summary>
    ''' 通信処理終了
    ''' </summary>
    ''' <param name="IsCompleted">成功した：True/途中終了：False</param>
    ''' <remarks></remarks>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)

        ' A completion after deactivation, for example after CheckDialogClosable has run, changes
        ' nothing on the form.
        If (_Dialog.Activated) Then

            ' 通信が成功したか調べます。

            If (IsCompleted) Then

                Dim MenuItem As ToolStripMenuItem
                Dim Index As Int32

                ' インデクス別に処理を分離します。

                Select Case _Dialog.ProcIndex

                    ' If the wait for the Done message returns False, the method exits before
                    ' ProcIndex is reset to 0 and before the controls are enabled again.
                    Case 1

                        ' メッセージを「更新完了」に設定します。

                        UpdateMessage(ShortMessage.Done, False)

                        ' メッセージを消す時間を待機します。

                        If Not (_Dialog.Wait(Stp.UI.Defined.WaitCommCompleted)) Then Exit Sub

                        ' プログレスバーを消します。

                        tspbProg.Visible = False

                        ' メッセージを消します。

                        UpdateMessage(CStr(Nothing), False)

                        ' 初期化の完了をチェックします。

                        If (_Crnt.Initialized(1)) Then

                            ' 大気圧の場合、データのフルスケール変換を行います。

                            With GlobalVariable._Stp.Data.AmbHandle

                                ' Position and current are passed together with the scale, and
                                ' only when the scale slot has been filled.
                                ApplyFullScaleValue(.Scale, .Position, .Current)

                            End With

                            ' 大気圧の表示を更新します。

                            UpdateIndication(_Crnt.AmbScale)

                        End If

                        ' カートリッジＩＤの表示を更新します。

                        If (_Crnt.Initialized(2)) OrElse _
                           (_Crnt.Initialized(3)) OrElse _
                           (_Crnt.Initialized(4)) OrElse _
                           (_Crnt.Initialized(5)) Then

                            ' The identification display is refreshed if at least one of its four
                            ' contents was read, so a partly read identification is still shown.
                            UpdateIndication(_Crnt.AmbId)

                        End If

                        ' Slot 0 holds the RunInfo value taken from the RunInfo89 replies.
                        If (_Crnt.Initialized(0)) Then

                            ' Ｕｓｅｒ．Ｃｏｍｍ．間欠異常発生後のパラメータおよび間欠通信種別の更新

                            UpdateIndication(_Crnt.RunInfo)

                        End If

                        ' 大気圧ハンドル情報の取得 ( 現在位置・残量 ) について通信オプションを更新します。

                        MenuItem = tsddbOpt.DropDownItems(0)

                        ' The checked option is applied again so that SelectCommCommand sets the
                        ' read-pause and repeat flags to match it once loading ends; the Int32
                        ' loop index is passed as the option index.
                        For Index = 0 To MenuItem.DropDownItems.Count - 1

                            If (DirectCast(MenuItem.DropDownItems(Index), ToolStripMenuItem).Checked) Then SelectCommCommand(Index)

                        Next

                        ' 記録開始メニュ項目の有効無効を更新します。

                        SetLoggingStartEnabled()

                    ' Phase 2 is the scale re-read requested through
                    ' BeginCommProc(ProcIndex.ReadAmbScale).
                    Case 2

                        ' 大気圧の表示を更新します。

                        UpdateIndication(_Crnt.AmbScale)

                    ' Phase 3 is the identification re-read, ended from CheckCommRead once all
                    ' four contents are back.
                    Case 3

                        ' カートリッジＩＤの表示を更新します。

                        UpdateIndication(_Crnt.AmbId)

                End Select

            Else

                ' プログレスバーを消します。

                tspbProg.Visible = False

                ' 通信失敗・中断した旨のメッセージを再表示します。

                UpdateMessage(_Dialog.Message, True)

            End If

            ' ダイアログの初期化（進行インデクス）

            _Dialog.ProcIndex = 0

            ' 各種オブジェクトを有効にします。

            SetObjectEnabled(True)

            ' カーソルを標準に戻します。

            If Not (_Log.Amb.IsBusy) Then Cursor = Cursors.Default

        End If

    End Sub

#Region "記録処理"

    ''' <summary>
    ''' 記録開始／停止
    ''' </summary>
    ''' <param name="IsStarted">記録開始指示</param>
    ''' <remarks></remarks>
    Private Sub RunLogging(ByVal IsStarted As Boolean)

        ' Starting disables items 0 and 3 and the communication selection, then enables item 1;
        ' stopping reverses these steps. This keeps the start item and the stop item from being
        ' enabled at the same time.
        If (IsStarted) Then

            ' カーソルを記録開始にします。

            Cursor = Cursors.AppStarting

            ' メニュ項目の処理可否を設定します。

            tsddbLog.DropDownItems(0).Enabled = False
            tsddbLog.DropDownItems(3).Enabled = False
            ' Locking the communication selection keeps the option that is copied into the log
            ' below from changing while logging runs.
            SetObjectEnabledCommSelectionMenu(False)

            ' 記録処理の開始処理を行います。

            With _Log.Amb

                ' 記録情報の設定

                .RunInfo = _Crnt.RunInfo
                ' The current values and the alternative-command mode are copied before Start, so
                ' the log begins with the state shown on the form.
                .AmbPosition = _Crnt.AmbPos
                .AmbCurrent = _Crnt.AmbCrnt
                .IsAlternativeCommandUsed = _Crnt.IsUsedAltCmd

                ' 記録を開始します。

                .Start()

            End With

            ' 記録停止メニュ項目を有効にします。

            tsddbLog.DropDownItems(1).Enabled = True

        Else

            ' 記録停止メニュ項目を無効にします。

            tsddbLog.DropDownItems(1).Enabled = False

            ' メッセージを消去します。

            UpdateMessage(CStr(Nothing), False)

            ' 記録を停止します。

            _Log.Amb.Stop()

            ' メニュ項目の処理可否を設定します。

            SetObjectEnabledCommSelectionMenu(True)
            tsddbLog.DropDownItems(3).Enabled = True
            ' Item 0 is enabled again directly here, without the conditions SetLoggingStartEnabled
            ' checks.
            tsddbLog.DropDownItems(0).Enabled = True

            ' The cursor is reset here because EndCommProc leaves AppStarting in place while
            ' _Log.Amb.IsBusy is True.
            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' 記録開始メニュ項目の有効無効の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLoggingStartEnabled()

        ' The start item is enabled only when the link is not aborted, the dialog is active and
        ' the log reports that starting is possible; if any one fails, it is disabled.
        Dim Enabled As Boolean = Not (_Stp.IsAborted) AndAlso _
                                 _Dialog.Activated AndAlso _
                                 _Log.Amb.IsStartEnabled

        tsddbLog.DropDownItems(0).Enabled = Enabled

    End Sub

    ''' <summary>
    ''' 記録設定ダイアログの表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowLoggingConfigDialog()

        ' Using disposes the settings dialog once ShowDialog returns.
        Using Dlg As New frm89Logging(TypeIndex.AmbControl)

            Dlg.ShowDialog()

        End Using

    End Sub

    ''' <summary>
    ''' 表示更新の（一時）中断 / 再開
    ''' </summary>
    ''' <param name="IsPaused">ポーズ：True/再開：False</param>
    ''' <remarks></remarks>
    Private Sub SwitchUpdating(ByVal IsPaused As Boolean)

        ' 通信中断中、ビジー時、<ALT>キー無効の場合は一時中断／再開を行いません。

        If Not (_Stp.IsAborted) AndAlso _
               Operation.AltKeyDown(False) AndAlso _
              Not (_Log.Amb.IsBusy) Then

            ' 一時停止中フラグを設定します。

            _Dialog.Paused = IsPaused

            ' Pausing sets _Dialog.Paused, which makes every CheckCommRead overload and
            ' BeginCommProc(Index) return at once. Resuming restarts the wait-time count so the
            ' pause is not counted as waiting.
            If (IsPaused) Then

                ' 表示更新の一時中断処理を行います。

                ' オブジェクトの状態を一時中断にします。

                SetObjectEnabledCommSelectionMenu(False)

                ' メッセージを一時中断に設定します。

                UpdateMessage(ShortMessage.Paused, False)

            Else

                ' 表示更新の再開処理を行います。

                ' 処理待ち経過時間の計測値を初期化します。

                _Dialog.InitializeTickCount(True)

                ' メッセージをクリアします。

                UpdateMessage(CStr(Nothing), False)

                ' オブジェクトの状態を更新にします。

                SetObjectEnabledCommSelectionMenu(True)

            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' 表示内容の選択
    ''' </summary>
    ''' <param name="Index">項目インデクス</param>
    ''' <remarks></remarks>
    Private Sub SelectCommCommand(ByVal Index As frm89AmbMonitor.MenuOptCommIndex)

        ' コマンドオプション

        Dim MenuItem As ToolStripMenuItem

        ' Item 0 of the option drop-down holds the communication-option sub-items; their positions
        ' are the MenuOptCommIndex values.
        MenuItem = tsddbOpt.DropDownItems(0)

        ' 表示内容のラジオボタンの状態を更新します。

        For I As Int32 = 0 To MenuItem.DropDownItems.Count - 1

            ' Radio-style selection: only the sub-item whose position equals Index stays checked.
            DirectCast(MenuItem.DropDownItems(I), ToolStripMenuItem).Checked = (I = Index)

        Next

        ' 指定により処理を分離します。

        Select Case Index

            ' Example: with Index set to MenuOptCommIndex.Only, Onlys is True and Adds is False,
            ' so both reads are paused. With Add, neither is paused. With the remaining value in 1
            ' to 3, ModFonctWithWarning runs and RunInfo89 is paused.
            Case 1 To 3

                ' 大気圧制御(89FT)・大気圧チェック(89GB)の処理を行います。

                Dim Onlys As Boolean = (Index = MenuOptCommIndex.Only)
                Dim Adds As Boolean = (Index = MenuOptCommIndex.Add)

                ' 大気圧ハンドル情報の取得準備(通信読み込みの一時停止＆再開)

                _Stp.Data.ModFonctWithWarning.IsReadPaused = Onlys

                ' 0x89の連続読込みの一時中断・再開の指定をします。

                _Stp.Data.RunInfo89.IsReadPaused = Not (Adds)

                ' The switch to repeated position/current reads and the first two enqueues happen
                ' once. While IsUsedAltCmd stays True, moving among options 1 to 3 changes only
                ' the pause flags.
                If Not (_Crnt.IsUsedAltCmd) Then

                    ' 0x89FS/0x89FTの連続読込み開始と同時に0x89FS/0x89FTを1度読み込み指定をします。

                    _Crnt.IsUsedAltCmd = True

                    ' 連続読込みの指定をします。

                    _Stp.Data.AmbHandle.Position.IsReadRepeated = True
                    ' With IsUsedAltCmd True, the position and current overloads of CheckCommRead
                    ' accept replies outside phase 1, and the RunInfo89 overload ignores its
                    ' replies.
                    _Stp.Data.AmbHandle.Current.IsReadRepeated = True

                    ' 通信の指示を行います。

                    _Stp.Enqueue(ProcessIndex.ReadAmbHandlePosition, False)
                    ' These two reads are queued without the interrupt flag, unlike the
                    ' initial-load reads.
                    _Stp.Enqueue(ProcessIndex.ReadAmbHandleCurrent, False)

                End If

            ' Any other option returns to the RunInfo89 stream by clearing both pauses, ending the
            ' repeated reads and resetting IsUsedAltCmd, so a later choice of 1 to 3 repeats the
            ' one-time setup.
            Case Else

                ' Ｕｓｅｒ．Ｃｏｍｍ．間欠異常発生後のパラメータおよび間欠通信種別

                ' 一時停止の解除を指定します。

                _Stp.Data.ModFonctWithWarning.IsReadPaused = False
                _Stp.Data.RunInfo89.IsReadPaused = False

                ' 0x89FS/0x89FTの連続読込み中止の指定をします。

                _Stp.Data.AmbHandle.Position.IsReadRepeated = False
                _Stp.Data.AmbHandle.Current.IsReadRepeated = False

                ' カートリッジ情報の読込み指定をします。

                _Crnt.IsUsedAltCmd = False

        End Select

    End Sub

    ''' <summary>
    ''' フォーム設定ダイアログの表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowFormConfigDialog()

        Dim Dlg As New frm89Property(FormIndex.AmbMonitor)

        Dlg.ShowDialog()
        ' The property dialog is disposed explicitly once it has closed.
        Dlg.Dispose()

    End Sub


#Region "各コントロールのイベント処理"



#Region "Ｃｏｍｍ"

    ''' <summary>
    ''' 「大気圧」チェック完了
    ''' </summary>
    ''' <param name="Comm">大気圧</param>
    ''' <remarks></remarks>
    Private Sub CheckCommRead(ByVal Comm As AmbHandle.Scale)

        ' 通信中断中および通信中断後、一時停止中は処理を終了します。

        If Not (_Dialog.Activated) OrElse _
               (_Dialog.Paused) Then Exit Sub

        ' 現在の処理インデクスを判定します。

        If (_Dialog.ProcIndex <> 1) AndAlso _
           (_Dialog.ProcIndex <> 2) Then Exit Sub

        ' 初期化済みの場合は処理を終了します。

        If (_Crnt.Initialized(1)) Then Exit Sub

        ' データの受信が失敗した場合
        ' ( 「大気圧・カートリッジＩＤ」は間欠通信の呼ばれ方が異なる )

        If Not (Comm.IsReadSucceeded) Then

            ' 通信中断の検出時は処理を終了します。

            If (_Stp.IsAborted) Then Exit Sub

            ' パリティエラーの場合はリトライ送信(5回)を行います。

            ' リトライエラーの場合は失敗を報告します。

            ' データ不正エラーまたはNAK応答の場合
            ' 応答なしの場合

            ' OK応答のパラメータにエラーがある場合
            ' 初期化失敗メッセージ表示

            _Crnt.Unavailable(1) = (Comm.IsNakResponse)

            ' Unavailable(1) records whether the failure was a NAK. On a NAK with slot 1 not yet
            ' filled, control falls through, so the slot is marked initialized in phase 1 without
            ' storing a value and loading can still complete.
            If (Comm.IsNakResponse) Then

                ' Nak Response : Unavailable ( Disable Displaying, ... )

                If (_Crnt.Initialized(1)) Then

                    ' 無効メッセージを表示します。

                    _Dialog.ShownOnce = True
                    ' ShownOnce is set together with the invalid-operation message before the
                    ' failing end, so EndCommProc shows this message.
                    _Dialog.Message = ShortMessage.InvalidOperation

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                    Exit Sub

                End If

            Else

                ' その他 : Try Retry 5 Times

                If (_Crnt.Initialized(1)) Then

                    ' 通信失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.CommunicationFailure

                    ' 初期化失敗メッセージを表示します。

                    EndCommProc(False)

                Else

                    ' リトライ数を加算します。

                    _Crnt.Retry += 1

                    ' リトライ可能の場合は処理を終了します。

                    If Not (_Crnt.IsRetryFailed) Then

                        ' 通信を指示します。

                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleScale, False)

                        ' While IsRetryFailed is False, each non-NAK failure adds 1 to Retry and
                        ' queues the same read again. BeginCommProc(Index) resets Retry to 0 at
                        ' the start of each re-read.
                        Exit Sub

                    End If

                    ' 初期化失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.InitializationFailure

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                End If

                ' A non-NAK failure never reaches the phase handling below, so no value is stored
                ' from a failed reply.
                Exit Sub

            End If

        End If

        ' インデクス別に処理を分離します。

        If (_Dialog.ProcIndex = 1) Then

            ' 初期化済みの場合は処理を終了します。

            If Not (_Crnt.Initialized(1)) Then

                ' プログレスバーを進行させます。

                Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                ' 初期化済みフラグを設定します。

                _Crnt.Initialized(1) = True

                ' NAK応答でない場合、
                ' 値を取得します。

                If Not (Comm.IsNakResponse) Then _Crnt.AmbScale.SetReadReceived(Comm.ReadReceived(), False)

                ' 完了した場合、
                ' 処理終了

                If (_Crnt.Completed) Then EndCommProc(True)

            End If

        Else

            ' 現在値を取得します。

            _Crnt.Initialized(1) = True

            ' In phase 2 the reply is stored and the operation ends as successful straight away,
            ' because the scale is the only read in that phase.
            _Crnt.AmbScale.SetReadReceived(Comm.ReadReceived(), False)

            ' 通信処理(成功)終了

            EndCommProc(True)

        End If

    End Sub

    ''' <summary>
    ''' 「カートリッジＩＤ」チェック完了
    ''' </summary>
    ''' <param name="Comm">カートリッジＩＤ</param>
    ''' <remarks></remarks>
    Private Sub CheckCommRead(ByVal Comm As AmbHandle.Identification)

        ' 通信中断中および通信中断後、一時停止中は処理を終了します。

        If Not (_Dialog.Activated) OrElse _
               (_Dialog.Paused) Then Exit Sub

        ' 現在の処理インデクスを判定します。

        If (_Dialog.ProcIndex <> 1) AndAlso _
           (_Dialog.ProcIndex <> 3) Then Exit Sub

        ' 初期化済みの場合は処理を終了します。

        If (_Crnt.Initialized(2) AndAlso _
            _Crnt.Initialized(3) AndAlso _
            _Crnt.Initialized(4) AndAlso _
            _Crnt.Initialized(5)) Then Exit Sub

        ' データの受信が失敗した場合
        ' ( 「大気圧・カートリッジＩＤ」は間欠通信の呼ばれ方が異なる )

        If Not (Comm.IsReadSucceeded) Then

            ' 通信中断の検出時は処理を終了します。

            If (_Stp.IsAborted) Then Exit Sub

            ' パリティエラーの場合はリトライ送信(5回)を行います。

            ' リトライエラーの場合は失敗を報告します。

            ' データ不正エラーまたはNAK応答の場合
            ' 応答なしの場合

            ' OK応答のパラメータにエラーがある場合
            ' 初期化失敗メッセージ表示

            _Crnt.Unavailable(_Crnt.AmbIdIndex) = (Comm.IsNakResponse)

            ' AmbIdIndex, set by PrepareCommAmbId when it chose the content, selects which
            ' Unavailable and Initialized slot this reply belongs to.
            If (Comm.IsNakResponse) Then

                ' Nak Response : Unavailable ( Disable Displaying, ... )

                If (_Crnt.Initialized(_Crnt.AmbIdIndex)) Then

                    ' 無効メッセージを表示します。

                    _Dialog.ShownOnce = True
                    ' The invalid-operation message is prepared with ShownOnce before the failing
                    ' end, as in the scale handler.
                    _Dialog.Message = ShortMessage.InvalidOperation

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                    ' Without this exit, control would fall through to the phase handling below.
                    Exit Sub

                End If

            Else

                ' その他 : Try Retry 5 Times

                If (_Crnt.Initialized(_Crnt.AmbIdIndex)) Then

                    ' 通信失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.CommunicationFailure

                    ' 初期化失敗メッセージを表示します。

                    EndCommProc(False)

                Else

                    ' リトライ数を加算します。

                    _Crnt.Retry += 1

                    ' リトライ可能の場合は処理を終了します。

                    If Not (_Crnt.IsRetryFailed) Then

                        ' 通信を指示します。

                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleIdentification, False)

                        ' The retry queues the identification read again without calling
                        ' SetReadParamContentsType, so it asks for the content chosen earlier.
                        Exit Sub

                    End If

                    ' 初期化失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.InitializationFailure

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                End If

                ' A non-NAK failure ends here without moving on to the next identification
                ' content.
                Exit Sub

            End If

        End If

        ' インデクス別に処理を分離します。

        If (_Dialog.ProcIndex = 1) Then

            ' 初期化済みの場合は処理を終了します。

            If Not (_Crnt.Initialized(_Crnt.AmbIdIndex)) Then

                ' プログレスバーを進行させます。

                Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                ' 初期化済みフラグを設定します。

                _Crnt.Initialized(_Crnt.AmbIdIndex) = True

                ' NAK応答でない場合、
                ' 値を取得します。

                If Not (Comm.IsNakResponse) Then _Crnt.AmbId.SetReadReceived(Comm.ReadReceived(), False)

                ' 次のコマンドの通信を開始します。

                PrepareCommAmbId(True)

                ' 完了した場合、
                ' 処理終了

                If (_Crnt.Completed) Then EndCommProc(True)

            End If

        Else

            ' In phase 3 the reply is stored and PrepareCommAmbId(False) requests the next missing
            ' content; after the fourth one, _Crnt.Completed leads to EndCommProc(True).
            _Crnt.Initialized(_Crnt.AmbIdIndex) = True

            ' In phase 3 the reply is stored whether or not it was a NAK, unlike in phase 1.
            _Crnt.AmbId.SetReadReceived(Comm.ReadReceived(), False)

            ' 次のコマンドの通信を開始します。

            PrepareCommAmbId(False)

            ' 完了した場合、
            ' 処理終了

            If (_Crnt.Completed) Then EndCommProc(True)

        End If

    End Sub

    ''' <summary>
    ''' 「現在位置」チェック完了
    ''' </summary>
    ''' <param name="Comm">現在位置</param>
    ''' <remarks></remarks>
    Private Sub CheckCommRead(ByVal Comm As AmbHandle.Position)

        ' 通信中断中および通信中断後、一時停止中は処理を終了します。

        If Not (_Dialog.Activated) OrElse _
               (_Dialog.Paused) Then Exit Sub

        ' 現在の処理インデクスを判定します。

        If _Dialog.ProcIndex <> 1 AndAlso _
           Not (_Crnt.IsUsedAltCmd) Then Exit Sub

        ' データの受信が失敗した場合
        ' ( 「大気圧・カートリッジＩＤ」は間欠通信の呼ばれ方が異なる )

        If Not (Comm.IsReadSucceeded) Then

            ' 通信中断の検出時は処理を終了します。

            If (_Stp.IsAborted) Then Exit Sub

            ' パリティエラーの場合はリトライ送信(5回)を行います。

            ' リトライエラーの場合は失敗を報告します。

            ' データ不正エラーまたはNAK応答の場合
            ' 応答なしの場合

            ' OK応答のパラメータにエラーがある場合
            ' 初期化失敗メッセージ表示

            _Crnt.Unavailable(6) = (Comm.IsNakResponse)

            ' Position replies are handled in phase 1 or while repeated reads are on; a failure
            ' records slot 6 as unavailable when it was a NAK.
            If (Comm.IsNakResponse) Then

                ' Nak Response : Unavailable ( Disable Displaying, ... )

                If (_Crnt.Initialized(6)) Then

                    ' 無効メッセージを表示します。

                    _Dialog.ShownOnce = True
                    ' The invalid-operation message is set with ShownOnce before ending, the same
                    ' pattern used for the other values.
                    _Dialog.Message = ShortMessage.InvalidOperation

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                    Exit Sub

                End If

            Else

                ' その他 : Try Retry 5 Times

                If (_Crnt.Initialized(6)) Then

                    ' 通信失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.CommunicationFailure

                    ' 初期化失敗メッセージを表示します。

                    EndCommProc(False)

                    ' After a failure on an already filled slot, a log in manual mode is notified
                    ' through AquireManually, so it does not wait for this sample.
                    If (_Log.Amb.UserConfig.IsManually) Then

                        ' 外部から通信が行われなかったため失敗したことを通知します。

                        _Log.Amb.AquireManually()

                    End If

                Else

                    ' リトライ数を加算します。

                    _Crnt.Retry += 1

                    ' リトライ可能の場合は処理を終了します。

                    If Not (_Crnt.IsRetryFailed) Then

                        ' 通信を指示します。

                        _Stp.Enqueue(ProcessIndex.ReadAmbHandlePosition, False)

                        ' Retry path for position, matching the scale handler: the read is queued
                        ' again until IsRetryFailed holds.
                        Exit Sub

                    End If

                    ' 初期化失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.InitializationFailure

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                End If

                ' Failed position replies end here and are never shown as values.
                Exit Sub

            End If

        End If

        ' インデクス別に処理を分離します。

        If (_Dialog.ProcIndex = 1) Then

            ' 初期化済みの場合は処理を終了します。

            If Not (_Crnt.Initialized(6)) Then

                ' プログレスバーを進行させます。

                Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                ' 初期化済みフラグを設定します。

                _Crnt.Initialized(6) = True

                ' NAK応答でない場合、
                ' 値を取得します。

                If Not (Comm.IsNakResponse) Then _Crnt.AmbPos.SetReadReceived(Comm.ReadReceived(), False)

                ' 完了した場合、
                ' 処理終了

                If (_Crnt.Completed) Then EndCommProc(True)

            End If

        Else

            ' 値を取得します。

            _Crnt.AmbPos.SetReadReceived(Comm.ReadReceived(), False)

            ' 値を読込み、設定します。

            UpdateIndication(_Crnt.AmbPos)

        End If

    End Sub

    ''' <summary>
    ''' 「残量」チェック完了
    ''' </summary>
    ''' <param name="Comm">残量</param>
    ''' <remarks></remarks>
    Private Sub CheckCommRead(ByVal Comm As AmbHandle.Current)

        ' 通信中断中および通信中断後、一時停止中は処理を終了します。

        If Not (_Dialog.Activated) OrElse _
               (_Dialog.Paused) Then Exit Sub

        ' 現在の処理インデクスを判定します。

        If _Dialog.ProcIndex <> 1 AndAlso _
           Not (_Crnt.IsUsedAltCmd) Then Exit Sub

        ' データの受信が失敗した場合
        ' ( 「大気圧・カートリッジＩＤ」は間欠通信の呼ばれ方が異なる )

        If Not (Comm.IsReadSucceeded) Then

            ' 通信中断の検出時は処理を終了します。

            If (_Stp.IsAborted) Then Exit Sub

            ' パリティエラーの場合はリトライ送信(5回)を行います。

            ' リトライエラーの場合は失敗を報告します。

            ' データ不正エラーまたはNAK応答の場合
            ' 応答なしの場合

            ' OK応答のパラメータにエラーがある場合
            ' 初期化失敗メッセージ表示

            _Crnt.Unavailable(7) = (Comm.IsNakResponse)

            ' The current handler follows the position handler, using slot 7; its repeated replies
            ' also drive the read-cycle indicator and the log count.
            If (Comm.IsNakResponse) Then

                ' Nak Response : Unavailable ( Disable Displaying, ... )

                If (_Crnt.Initialized(7)) Then

                    ' 無効メッセージを表示します。

                    _Dialog.ShownOnce = True
                    ' The invalid-operation message is set with ShownOnce before ending, the same
                    ' pattern used for the other values.
                    _Dialog.Message = ShortMessage.InvalidOperation

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                    Exit Sub

                End If

            Else

                ' その他 : Try Retry 5 Times

                If (_Crnt.Initialized(7)) Then

                    ' 通信失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.CommunicationFailure

                    ' 初期化失敗メッセージを表示します。

                    EndCommProc(False)

                    ' In manual log mode the failure is still reported to the log through
                    ' AquireManually.
                    If (_Log.Amb.UserConfig.IsManually) Then

                        ' 外部から通信が行われなかったため失敗したことを通知します。

                        _Log.Amb.AquireManually()

                    End If

                Else

                    ' リトライ数を加算します。

                    _Crnt.Retry += 1

                    ' リトライ可能の場合は処理を終了します。

                    If Not (_Crnt.IsRetryFailed) Then

                        ' 通信を指示します。

                        _Stp.Enqueue(ProcessIndex.ReadAmbHandleCurrent, False)

                        ' The current read is queued again until IsRetryFailed holds.
                        Exit Sub

                    End If

                    ' 初期化失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.InitializationFailure

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                End If

                ' Failed current replies end here and are never shown as values.
                Exit Sub

            End If

        End If

        ' インデクス別に処理を分離します。

        If (_Dialog.ProcIndex = 1) Then

            ' 初期化済みの場合は処理を終了します。

            If Not (_Crnt.Initialized(7)) Then

                ' プログレスバーを進行させます。

                Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                ' 初期化済みフラグを設定します。

                _Crnt.Initialized(7) = True

                ' NAK応答でない場合、
                ' 値を取得します。

                If Not (Comm.IsNakResponse) Then _Crnt.AmbCrnt.SetReadReceived(Comm.ReadReceived(), False)

                ' 完了した場合、
                ' 処理終了

                If (_Crnt.Completed) Then EndCommProc(True)

            End If

        Else

            ' 値を取得します。

            _Crnt.AmbCrnt.SetReadReceived(Comm.ReadReceived(), False)

            ' 値を読込み、設定します。

            UpdateIndication(_Crnt.AmbCrnt)

            ' Ｃｏｍｍの読込み動作中アイコンの動作の設定および通信回数カウントをインクリメントします。

            UpdateCommCycle(True)

            ' 記録動作中の場合は、通信回数をインクリメントします。

            If (_Log.Amb.IsBusy) Then

                ' 通信回数をインクリメントします。

                _Log.Amb.IncreaseUpdatedCount(False)

                ' The count is increased before the manual-mode notice, so the log sees the
                ' updated count when AquireManually runs.
                If (_Log.Amb.UserConfig.IsManually) Then

                    ' 外部から通信が成功したことを通知します。

                    _Log.Amb.AquireManually()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Ｕｓｅｒ．Ｃｏｍｍ．間欠異常発生後のパラメータおよび間欠通信種別
    ''' </summary>
    ''' <param name="Comm">間欠通信チェックデータ収集部</param>
    ''' <remarks></remarks>
    Private Sub CheckCommRead(ByVal Comm As N1.RunInfo89)

        ' 通信中断中および通信中断後、一時停止中は処理を終了します。

        If Not (_Dialog.Activated) OrElse _
               (_Dialog.Paused) Then Exit Sub

        ' Cartridge Atmosphere controlの場合は処理を終了します。

        If (_Crnt.IsUsedAltCmd) Then Exit Sub

        ' データの受信が失敗した場合

        If Not (Comm.IsReadSucceeded) Then

            ' 通信中断の検出時は処理を終了します。

            If (_Stp.IsAborted) Then Exit Sub

            ' パリティエラーの場合はリトライ送信(5回)を行います。

            ' リトライエラーの場合は失敗を報告します。

            ' データ不正エラーまたはNAK応答の場合
            ' 応答なしの場合

            ' OK応答のパラメータにエラーがある場合
            ' 初期化失敗メッセージ表示

            _Crnt.Unavailable(0) = (Comm.IsNakResponse)

            ' RunInfo89 replies are used only while IsUsedAltCmd is False. On a retryable failure
            ' nothing is queued here; the method just returns and waits for the next reply of the
            ' ongoing read.
            If (Comm.IsNakResponse) Then

                ' Nak Response : Unavailable ( Disable Displaying, ... )

                If (_Crnt.Initialized(0)) Then

                    ' 無効メッセージを表示します。

                    _Dialog.ShownOnce = True
                    ' The invalid-operation message is set with ShownOnce before ending, the same
                    ' pattern used for the other values.
                    _Dialog.Message = ShortMessage.InvalidOperation

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                    ' The exit keeps the NAK-after-initialization case from reaching the phase
                    ' handling below.
                    Exit Sub

                End If

            Else

                ' その他 : Try Retry 5 Times

                If (_Crnt.Initialized(0)) Then

                    ' 通信失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.CommunicationFailure

                    ' 初期化失敗メッセージを表示します。

                    EndCommProc(False)

                    ' Manual-mode logging is notified of this failure too, as in the position and
                    ' current handlers.
                    If (_Log.Amb.UserConfig.IsManually) Then

                        ' 外部から通信が行われなかったため失敗したことを通知します。

                        _Log.Amb.AquireManually()

                    End If

                Else

                    ' リトライ数を加算します。

                    _Crnt.Retry += 1

                    ' リトライ可能の場合は処理を終了します。

                    If Not (_Crnt.IsRetryFailed) Then Exit Sub

                    ' 初期化失敗メッセージを表示します。

                    _Dialog.Message = ShortMessage.InitializationFailure

                    ' 通信処理(失敗)終了

                    EndCommProc(False)

                End If

                ' All non-NAK failures of the RunInfo89 reply end here, whether they are retried
                ' or not.
                Exit Sub

            End If

        End If

        ' インデクス別に処理を分離します。

        If (_Dialog.ProcIndex = 1) Then

            ' 初期化済みの場合は処理を終了します。

            If Not (_Crnt.Initialized(0)) Then

                ' プログレスバーを進行させます。

                Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                ' 初期化済みフラグを設定します。

                _Crnt.Initialized(0) = True

                ' NAK応答でない場合、
                ' 値を読み込んで格納します。

                If Not (Comm.IsNakResponse) Then _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived(), False)

                ' 完了した場合、
                ' 処理終了

                If (_Crnt.Completed) Then EndCommProc(True)

            End If

        Else

            ' 値を書込みます。

            _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived(), False)

            ' 値を読込み、設定します。

            UpdateIndication(_Crnt.RunInfo)

            ' Ｃｏｍｍの読込み動作中アイコンの動作の設定
            ' 通信回数をインクリメントします。

            UpdateCommCycle(True)

            ' 記録動作中の場合は、通信回数をインクリメントします。

            If (_Log.Amb.IsBusy) Then

                ' 通信回数をインクリメントします。

                _Log.Amb.IncreaseUpdatedCount(False)

                ' The manual-mode notice follows the count increment, the same order used in the
                ' current handler.
                If (_Log.Amb.UserConfig.IsManually) Then

                    ' 外部から通信が行われたことを通知します。

                    _Log.Amb.AquireManually()

                End If

            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' オブジェクトの使用可否状態を設定します。
    ''' </summary>
    ''' <param name="Enabled">制御可能：True/制御不可能：False</param>
    ''' <remarks></remarks>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)

        ' The aborted state overrides the request. For example, SetObjectEnabled(True) while
        ' _Stp.IsAborted is True still disables the communication selection menu.
        Enabled = Enabled And Not (_Stp.IsAborted)

        ' メニュ項目の処理可否を設定します。

        SetObjectEnabledCommSelectionMenu(Enabled)

    End Sub

#End Region

End Class

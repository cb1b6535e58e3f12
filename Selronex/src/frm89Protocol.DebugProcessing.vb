' Runs the form's debug commands (debug mode switch, global variable access, watchdog control and
' forced reboot) as queued requests on _Stp and shows their results. Each Proc method sets the
' wait cursor, disables the matching buttons, sets an _IsProc flag, fills any write parameters and
' enqueues the command. The matching ProcAfter handler runs only while that flag is set and clears
' it at once. It then shows the sent and received frames and marks a NAK with "!" or "???". On
' failure it re-enables the controls. After a successful debug-mode, global or watchdog write it
' starts a read to refresh the display. _IsDbgGlbValid ties the global read display to the write,
' which uses the read values as defaults.
Imports Selronex.Stp
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol

Partial Public Class frm89Protocol
    Inherits System.Windows.Forms.Form

#Region " Declare "

    ''' <summary>
    ''' プロセス種類
    ''' </summary>
    Private Enum ProcIndex

        '-----------------------------------------------------------------------
        'コマンドはSTP.ModuleのCmdControl.Indexの順番に合わせる事
        '-----------------------------------------------------------------------

        ReadSpeedSetPoint                   '送り速度設定値／ﾘｰﾄﾞ
        WriteSpeedSetPoint                  '送り速度設定値／ﾗｲﾄ
        ReadSpeedWithLimit                  '制限付き送り速度／ﾘｰﾄﾞ
        WriteSpeedWithLimit                 '制限付き送り速度／ﾗｲﾄ
        ReadProfAddr                        'フレキシブルプロファイル先頭アドレス／リード
        WriteProfAddr                       'フレキシブルプロファイル先頭アドレス／ライト
        ReadSecondSpeedOption               '第2速度／ﾘｰﾄﾞ
        WriteSecondSpeedOption              '第2速度／ﾗｲﾄ
        ReadSpeedSelection                  '速度設定出力端子／ﾘｰﾄﾞ
        WriteSpeedSelection                 '速度設定出力端子／ﾗｲﾄ
        ReadPeakHold                        'PeakHold／ﾘｰﾄﾞ
        WritePeakHold                       'PeakHold／ﾗｲﾄ
        ReadOpPort                          '出力ポート／ﾘｰﾄﾞ
        WriteOpPort                         '出力ポート／ﾗｲﾄ
        ReadCommCnt                         '通信パケット数
        ReadServiceKey                      'サービスキー
        WriteServiceKey                     'サービスキー
        ReadDebugMode                       'デバッグ モード スイッチ／リード
        WriteDebugMode                      'デバッグ モード スイッチ／ライト
        ReadDebugGlobal                     'デバッグ ： グローバル 変数アクセス／リード
        WriteDebugGlobal                    'デバッグ ： グローバル 変数アクセス／ライト
        ReadWatchDog                        'デバッグ ： ウォッチドッグ コントロール／リード
        WriteWatchDog                       'デバッグ ： ウォッチドッグ コントロール／ライト
        ''' <summary>
        ''' The values run from 0 for ReadSpeedSetPoint to 23 here, and each one is used directly as
        ''' an index into _IsProc, so _IsProc must cover indexes 0 to 23.
        ''' </summary>
        WriteForcedReboot                   'フォースドリブート（Write only）

    End Enum

    ''' <summary>
    ''' 通信パケット数参照位置
    ''' </summary>
    Private Enum CommCountIndex
        Recv = 0        '受信
        Sent = 1        '送信
        ''' <summary>
        ''' Recv and Last both equal 0 and Sent and Crnt both equal 1, so turning one of these
        ''' values back into a name cannot tell the two names apart.
        ''' </summary>
        Last = 0        '前回
        Crnt = 1        '今回
    End Enum

    ''' <summary>
    ''' Common
    ''' </summary>
    Private Enum CommonIndex
        Read                    'リード
        ''' <summary>
        ''' ProcDebugGlobal has no case for ReadAll or List; either one falls into its Case Else,
        ''' which only re-enables the buttons and restores the cursor.
        ''' </summary>
        ReadAll                 '初期値取得
        Write                   'ライト
        List                    'リスト作成
    End Enum

    ''' <summary>
    ''' DebugMode
    ''' </summary>
    Private Enum DebugModeIndex
        Read                    'リード
        Write                   'ライト
        Disable                 '無効化
        Enable                  '有効化
    End Enum

    ''' <summary>
    ''' サービスキー　内容
    ''' </summary>
    Private Enum ServiceKeyIndex
        Read                    'リード
        Write                   'ライト
        My                      'マイサービスキー
        Hardware                '設備用サービスキー
        [Exit]                  '設定モード終了
    End Enum

    ''' <summary>
    ''' WatchDog
    ''' </summary>
    Private Enum WatchDogIndex
        Read                    'リード
        Write                   'ライト
        ''' <summary>
        ''' Write, Disable, Enable and Reboot all raise the same WriteWatchDog flag and send the
        ''' same command, so ProcAfterWriteWatchDog handles all four.
        ''' </summary>
        Disable                 '無効化
        Enable                  '有効化
        Reboot                  'ソフト ウェア リセット
    End Enum

    ''' <summary>
    ''' True while the debug-global labels hold values from a successful read
    ''' </summary>
    Private _IsDbgGlbValid As Boolean = False

#End Region


#Region " After Cmd "

    ''' <summary>
    ''' デバッグモードスイッチ／リードの後処理
    ''' </summary>
    Private Sub ProcAfterReadDebugMode()
        ' Clearing the flag before anything else means a repeated call for the same reply does
        ' nothing.
        If _IsProc(ProcIndex.ReadDebugMode) Then
            _IsProc(ProcIndex.ReadDebugMode) = False

            With _Stp.Data.DebugModeSwitch
                ' The raw frames are shown before the error check, so they stay visible even when
                ' the read failed.
                txtReadSend.Text = .ReadSent
                txtReadRecv.Text = .ReadReceived

            End With


            'エラーチェック
            If _Stp.Data.DebugModeSwitch.IsReadSucceeded = False Then
                ' A failure without a NAK leaves the label as it was; only a NAK puts "!" in it.
                If _Stp.Data.DebugModeSwitch.IsNakResponse Then
                    lblDebugMode.Text = "!"
                End If

                ' Every exit path must re-enable the controls and reset the cursor, or the buttons
                ' stay greyed out.
                SetObjectEnabledDebugMode(True)
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            '表示
            lblDebugMode.Text = _Stp.Data.DebugModeSwitch.Mode.ConvertedText

            '操作部を使用可能
            SetObjectEnabledDebugMode(True)

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' デバッグモードスイッチ／ライトの後処理
    ''' </summary>
    Private Sub ProcAfterWriteDebugMode()
        ' On success this handler neither re-enables the controls nor resets the cursor; it hands
        ' off to a debug-mode read whose after-handler does that.
        If _IsProc(ProcIndex.WriteDebugMode) Then
            _IsProc(ProcIndex.WriteDebugMode) = False

            With _Stp.Data.DebugModeSwitch
                txtWriteSend.Text = .WriteSent
                txtWriteRecv.Text = .WriteReceived

            End With


            'エラーチェック
            If _Stp.Data.DebugModeSwitch.IsWriteSucceeded = False Then
                If _Stp.Data.DebugModeSwitch.IsNakResponse Then
                    lblDebugMode.Text = "!"
                End If

                SetObjectEnabledDebugMode(True)

                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            '処理成功→リード処理
            ProcDebugMode(DebugModeIndex.Read)

        End If
    End Sub

    ''' <summary>
    ''' デバッグ：グローバル変数アクセス／リード／初期値取得の後処理
    ''' </summary>
    Private Sub ProcAfterReadDebugGlobal()
        If _IsProc(ProcIndex.ReadDebugGlobal) Then
            _IsProc(ProcIndex.ReadDebugGlobal) = False

            With _Stp.Data.DebugGlobal
                txtReadSend.Text = .ReadSent
                txtReadRecv.Text = .ReadReceived

            End With


            'エラーチェック
            If _Stp.Data.DebugGlobal.IsReadSucceeded = False Then
                If _Stp.Data.DebugGlobal.IsNakResponse Then
                    ' _IsDbgGlbValid is already False here because ProcDebugGlobal cleared it when
                    ' the read was queued, so a later write with empty boxes is refused.
                    For i As Integer = 0 To _lblDbgGlb.Count - 1
                        _lblDbgGlb(i).Text = "???"
                    Next
                End If

                SetObjectEnabledDebugGlobal(True)
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            '表示
            For i As Integer = 0 To _lblDbgGlb.Count - 1
                ' Debug is indexed by label position, so it must hold at least as many entries as
                ' there are labels.
                _lblDbgGlb(i).Text = _Stp.Data.DebugGlobal.Debug(i).Hex
            Next
            ' The flag is set only after every label holds a read value, because ProcDebugGlobal
            ' copies these label texts into the write when a text box is empty.
            _IsDbgGlbValid = True
            '操作部を使用可能
            SetObjectEnabledDebugGlobal(True)

            Me.Cursor = Cursors.Default


        End If
    End Sub

    ''' <summary>
    ''' デバッグ：グローバル変数アクセス／ライトの後処理
    ''' </summary>
    Private Sub ProcAfterWriteDebugGlobal()
        If _IsProc(ProcIndex.WriteDebugGlobal) Then
            _IsProc(ProcIndex.WriteDebugGlobal) = False

            With _Stp.Data.DebugGlobal
                txtWriteSend.Text = .WriteSent
                txtWriteRecv.Text = .WriteReceived

            End With


            'エラーチェック
            If _Stp.Data.DebugGlobal.IsWriteSucceeded = False Then
                If _Stp.Data.DebugGlobal.IsNakResponse Then
                    For i As Integer = 0 To _lblDbgGlb.Count - 1
                        _lblDbgGlb(i).Text = Defined.CharCode.Exclamation
                    Next
                    ' After a NAK the labels no longer hold read values, so they must not be used
                    ' as write defaults until a read succeeds again. A failure without a NAK
                    ' leaves both the labels and the flag unchanged.
                    _IsDbgGlbValid = False
                End If

                ' Success is handled below by re-reading, which refreshes the labels and sets
                ' _IsDbgGlbValid again.
                SetObjectEnabledDebugGlobal(True)
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            '処理成功→リード処理
            ProcDebugGlobal(CommonIndex.Read)

        End If
    End Sub

    ''' <summary>
    ''' デバッグ：ウォッチドッグコントロール／リードの後処理
    ''' </summary>
    Private Sub ProcAfterReadWatchDog()
        If _IsProc(ProcIndex.ReadWatchDog) Then
            _IsProc(ProcIndex.ReadWatchDog) = False

            With _Stp.Data.DebugWatchDog
                txtReadSend.Text = .ReadSent
                txtReadRecv.Text = .ReadReceived

            End With


            'エラーチェック
            If _Stp.Data.DebugWatchDog.IsReadSucceeded = False Then
                ' The label was blanked when the read was queued, so a failure without a NAK
                ' leaves it empty.
                If _Stp.Data.DebugWatchDog.IsNakResponse Then
                    lblWatchDog.Text = "!"
                End If

                SetObjectEnabledWatchDog(True)
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            '表示
            lblWatchDog.Text = _Stp.Data.DebugWatchDog.Mode.ConvertedText

            '操作部を使用可能
            SetObjectEnabledWatchDog(True)

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' デバッグ：ウォッチドッグコントロール／ライトの後処理
    ''' </summary>
    Private Sub ProcAfterWriteWatchDog()
        ' After a successful write of any of the four watchdog kinds,
        ' ProcWatchDog(WatchDogIndex.Read) blanks the label and queues a read, which then shows
        ' the new mode.
        If _IsProc(ProcIndex.WriteWatchDog) Then
            _IsProc(ProcIndex.WriteWatchDog) = False

            With _Stp.Data.DebugWatchDog
                txtWriteSend.Text = .WriteSent
                txtWriteRecv.Text = .WriteReceived

            End With


            'エラーチェック
            If _Stp.Data.DebugWatchDog.IsWriteSucceeded = False Then
                If _Stp.Data.DebugWatchDog.IsNakResponse Then
                    lblWatchDog.Text = "!"
                End If

                SetObjectEnabledWatchDog(True)
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            '処理成功→リード処理
            ProcWatchDog(WatchDogIndex.Read)

        End If
    End Sub

    ''' <summary>
    ''' フォースドリブート／ライトの後処理
    ''' </summary>
    Private Sub ProcAfterWriteForcedReboot()
        ' Unlike the other writes, there is no follow-up read; on success the received frame
        ' itself is shown in lblReboot.
        If _IsProc(ProcIndex.WriteForcedReboot) Then
            _IsProc(ProcIndex.WriteForcedReboot) = False

            With _Stp.Data.ForcedReboot
                txtWriteSend.Text = .WriteSent
                txtWriteRecv.Text = .WriteReceived

            End With


            'エラーチェック
            If _Stp.Data.ForcedReboot.IsWriteSucceeded = False Then
                If _Stp.Data.ForcedReboot.IsNakResponse Then
                    lblReboot.Text = "!"
                End If

                SetObjectEnabledForcedReboot(True)
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            '処理成功
            lblReboot.Text = _Stp.Data.ForcedReboot.WriteReceived

            '操作部を使用可能
            SetObjectEnabledForcedReboot(True)


            Me.Cursor = Cursors.Default


        End If
    End Sub

#End Region

#Region " Debug_Global "

    ''' <summary>
    ''' デバッググローバルコマンドの実施
    ''' </summary>
    ''' <param name="Index">実施内容</param>
    ''' <remarks></remarks>
    Private Sub ProcDebugGlobal(ByVal Index As CommonIndex)
        ' The cursor and buttons are set before the Select, so every branch starts in the busy
        ' state and each early exit has to undo it.
        Me.Cursor = Cursors.WaitCursor

        SetObjectEnabledDebugGlobal(False)

        Select Case Index
            Case CommonIndex.Read
                ' The flag is raised before the command is queued so that ProcAfterReadDebugGlobal
                ' accepts the reply.
                _IsProc(ProcIndex.ReadDebugGlobal) = True
                ' The old values are cleared and marked invalid while the read is pending, so a
                ' write cannot fall back on them.
                _IsDbgGlbValid = False
                For i As Integer = 0 To _lblDbgGlb.Count - 1
                    _lblDbgGlb(i).Text = String.Empty
                Next

                'デバッグ ： グローバル 変数アクセス／リード
                _Stp.Enqueue(ProcessIndex.ReadDebugGlobal, False)

            Case CommonIndex.Write
                _IsProc(ProcIndex.WriteDebugGlobal) = True
                Dim Param As String = String.Empty
                For i As Integer = 0 To _txtDbgGlb.Count - 1
                    Param = _txtDbgGlb(i).Text
                    ' An empty text box writes back the value last read into its label. For
                    ' example, with three variables and only the second edited, the first and
                    ' third are sent unchanged.
                    If String.IsNullOrEmpty(Param) Then
                        ' One empty box while the labels are invalid cancels the whole write. For
                        ' example, with boxes "" and "12" and no valid read, it stops at i = 0 and
                        ' nothing is queued. Parameters already set for earlier indexes stay set
                        ' in DebugGlobal.
                        If Not _IsDbgGlbValid Then
                            _IsProc(ProcIndex.WriteDebugGlobal) = False
                            SetObjectEnabledDebugGlobal(True)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        ' The label holds the Hex text from the last successful read, so that text
                        ' is sent back unchanged.
                        Param = _lblDbgGlb(i).Text
                    End If
                    ' Each parameter is passed as text, and SetWriteParamDebug turns it into the
                    ' value for variable i.
                    _Stp.Data.DebugGlobal.SetWriteParamDebug(i, Param)
                Next


                'デバッグ ： グローバル 変数アクセス／ライト
                _Stp.Enqueue(ProcessIndex.WriteDebugGlobal, False)

            ' This covers ReadAll and List, which queue nothing here.
            Case Else
                '操作部を使用可能
                SetObjectEnabledDebugGlobal(True)

                Me.Cursor = Cursors.Default
                Exit Sub

        End Select

    End Sub

    ''' <summary>
    ''' デバッググローバルコマンド選択による有効無効の設定
    ''' </summary>
    ''' <param name="Cmd">True:選択部を使用可能</param>
    ''' <remarks></remarks>
    Private Sub SetObjectEnabledDebugGlobal(ByVal Cmd As Boolean)
        ' Only the two buttons are toggled; the text boxes and labels stay editable while a
        ' command is pending.
        btnDebugGlobalR.Enabled = Cmd
        btnDebugGlobalW.Enabled = Cmd

    End Sub

#End Region

#Region " Forced_Reboot "

    ''' <summary>
    ''' フォースドリブートのコマンドの実施
    ''' </summary>
    Private Sub ProcReboot()

        ' The reboot is queued as soon as this is called; the only guard against a second request
        ' is the disabled button.
        Me.Cursor = Cursors.WaitCursor


        '操作部を使用不能
        SetObjectEnabledForcedReboot(False)


        _IsProc(ProcIndex.WriteForcedReboot) = True

        ' The label is blanked so that an earlier result is not taken for this one; it is filled
        ' again in ProcAfterWriteForcedReboot.
        lblReboot.Text = String.Empty

        'フォースドリブート／ライト
        _Stp.Enqueue(ProcessIndex.WriteForcedReboot, False)


    End Sub

    ''' <summary>
    ''' フォースドリブート選択による有効無効の設定
    ''' </summary>
    ''' <param name="Cmd">True:選択部を使用可能</param>
    ''' <remarks></remarks>
    Private Sub SetObjectEnabledForcedReboot(ByVal Cmd As Boolean)
        btnRebootW.Enabled = Cmd
        ' The label is greyed out as well as the button while the reboot is pending.
        lblReboot.Enabled = Cmd

    End Sub

#End Region

#Region " Watch_Dog "

    ''' <summary>
    ''' ウォッチドッグコントロールのコマンドの実施
    ''' </summary>
    ''' <param name="Index">実施内容</param>
    Private Sub ProcWatchDog(ByVal Index As WatchDogIndex)

        Me.Cursor = Cursors.WaitCursor


        '操作部を使用不能
        SetObjectEnabledWatchDog(False)


        Select Case Index

            Case WatchDogIndex.Read
                'デバッグ ： ウォッチドッグ コントロール／リード
                _IsProc(ProcIndex.ReadWatchDog) = True

                ' The label is blanked before the read so that it only ever shows a fresh mode or
                ' "!".
                lblWatchDog.Text = String.Empty

                'デバッグ ： ウォッチドッグ コントロール／リード
                _Stp.Enqueue(ProcessIndex.ReadDebugWatchDog, False)

            Case WatchDogIndex.Write
                'デバッグ ： ウォッチドッグ コントロール／ライト
                _IsProc(ProcIndex.WriteWatchDog) = True
                ' The text box content is passed as it is; SetWriteParamMode decides how to read
                ' it.
                _Stp.Data.DebugWatchDog.SetWriteParamMode(txtWatchDog.Text)

                'デバッグ ： ウォッチドッグ コントロール／ライト
                _Stp.Enqueue(ProcessIndex.WriteDebugWatchDog, False)

            ' Disable, Enable and Reboot differ from Write only in which preset fills the mode
            ' parameter; the flag and the queued command are the same.
            Case WatchDogIndex.Disable
                'デバッグ ： ウォッチドッグ コントロール／ライト(無効化)
                _IsProc(ProcIndex.WriteWatchDog) = True
                _Stp.Data.DebugWatchDog.SetWriteParamModeDisable()

                'デバッグ ： ウォッチドッグ コントロール／ライト
                _Stp.Enqueue(ProcessIndex.WriteDebugWatchDog, False)

            Case WatchDogIndex.Enable
                'デバッグ ： ウォッチドッグ コントロール／ライト(有効化)
                _IsProc(ProcIndex.WriteWatchDog) = True
                _Stp.Data.DebugWatchDog.SetWriteParamModeEnable()

                'デバッグ ： ウォッチドッグ コントロール／ライト
                _Stp.Enqueue(ProcessIndex.WriteDebugWatchDog, False)

            Case WatchDogIndex.Reboot
                'デバッグ ： ウォッチドッグ コントロール／ライト(ソフトウェアリセット)
                _IsProc(ProcIndex.WriteWatchDog) = True
                _Stp.Data.DebugWatchDog.SetWriteParamModeReboot()

                'デバッグ ： ウォッチドッグ コントロール／ライト
                _Stp.Enqueue(ProcessIndex.WriteDebugWatchDog, False)

            ' Any value not listed above queues nothing and only undoes the busy state.
            Case Else
                '操作部を使用可能
                SetObjectEnabledWatchDog(True)

                Me.Cursor = Cursors.Default
                Exit Sub

        End Select

    End Sub

    ''' <summary>
    ''' 有効無効の設定
    ''' </summary>
    ''' <param name="Cmd">True:選択部を使用可能</param>
    Private Sub SetObjectEnabledWatchDog(ByVal Cmd As Boolean)
        ' Unlike the global-variable group, the text box and the label are disabled too, so the
        ' mode to write cannot change while a command is pending.
        btnWatchDogR.Enabled = Cmd
        btnWatchDogW.Enabled = Cmd
        btnWatchDogWDis.Enabled = Cmd
        btnWatchDogWEn.Enabled = Cmd
        btnWatchDogWReboot.Enabled = Cmd
        lblWatchDog.Enabled = Cmd
        txtWatchDog.Enabled = Cmd

    End Sub

#End Region

End Class

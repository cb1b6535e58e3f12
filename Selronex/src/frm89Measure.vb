' Displays live pump measurement values and the communication and logging status. On Load it hides
' the form, creates the per-item drawing configs and the status-strip components, subscribes to
' log and communication events, and builds index-aligned lists of value labels, graph boxes and
' scale boxes. Data read completions go through CheckCommRead. Label text changes redraw a bar
' graph or recolour a label, chosen by the label's list position. Shown begins dialog processing,
' FormClosing may veto the close, and FormClosed ends processing. Handlers attached to _Log.User
' and _Stp keep a reference to this form until InitializeEventHandler(False) removes them.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Selronex.Stp

Partial Public Class frm89Measure
    Inherits System.Windows.Forms.Form

#Region "Properties"

#Region "Component"

    ''' <summary>
    ''' These WithEvents components are created in Initialize rather than declared with the designer
    ''' controls, so they are Nothing until the Load event has run.
    ''' </summary>
    Private WithEvents tipComm As ToolTip

    ''' <summary>データ更新中であることを視覚的にユーザーへ知らせるタイマ</summary>
    Private WithEvents tmrCycle As Timer

    ''' <summary>
    ''' Each tick of this timer calls the parameterless UpdateMessage overload to refresh the
    ''' message-board label.
    ''' </summary>
    Private WithEvents tmrMsg As Timer

    ''' <summary>
    ''' Created in Initialize alongside the status labels; no other member shown here touches it.
    ''' </summary>
    Private WithEvents tspbProg As ToolStripProgressBar

    ''' <summary>現在の実行状態を表すステータスラベル文字列</summary>
    Private WithEvents tsslCycle As ToolStripStatusLabel
    ''' <summary>現在の伝言板の文字列</summary>
    Private WithEvents tsslMsg As ToolStripStatusLabel
    ''' <summary>現在のログ保存実行回数を表すラベル文字列</summary>
    Private WithEvents tsslCnt As ToolStripStatusLabel
    ''' <summary>現在のログファイル名半角32文字を表すラベル文字列</summary>
    Private WithEvents tsslFile As ToolStripStatusLabel

    ''' <summary>ログメニューのメニュー群</summary>
    Private WithEvents tsddbLog As ToolStripDropDownButton
    ''' <summary>
    ''' A click restarts communication through BeginCommProc, the same call Comm_Activated makes,
    ''' but without checking _Dialog.Activated first.
    ''' </summary>
    Private WithEvents tsbInit As ToolStripButton

#End Region 'Component

#End Region 'Properties

#Region "Method"

#Region "Event Handler"

    ''' <summary>フォームが初期化された時に発生するイベント処理メソッド</summary>
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' All controls and lists are built during Load, before Shown fires, so BeginDialogProc can
        ' rely on them existing.
        Call Initialize()
    End Sub

    ''' <summary>フォームが表示された直後に発生するイベント処理メソッド</summary>
    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Call BeginDialogProc()
    End Sub

    ''' <summary>フォームが閉じる直前に発生するイベント処理メソッド</summary>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The close goes ahead only when CheckDialogClosable returns True; a False result cancels
        ' it and the form stays open.
        e.Cancel = Not Me.CheckDialogClosable()
    End Sub

    ''' <summary>フォームが閉じた時に発生するイベント処理メソッド</summary>
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Call Me.EndDialogProc()
    End Sub

#Region "Value"

    ''' <summary>MouseDown前景エラー・警告番号リスト表示制御による</summary>
    Private Sub lblWarn_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblWarn.MouseDown
        ' The list stays visible only while the mouse button is held: MouseDown shows it for the
        ' current _Crnt.PumpSt and MouseUp hides it again.
        Me.SetObjectVisibleWarningList(True, _Crnt.PumpSt)  '警告
    End Sub

    ''' <summary>MouseUp前景エラー・警告番号リスト表示制御による</summary>
    Private Sub lblWarn_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblWarn.MouseUp
        Me.SetObjectVisibleWarningList(False, _Crnt.PumpSt)  '警告
    End Sub

    ''' <summary>MouseDown前景エラー・警告番号リスト表示制御による</summary>
    Private Sub lblFail_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblFail.MouseDown
        Me.SetObjectVisibleFailureList(True, _Crnt.PumpSt)  'エラー
    End Sub

    ''' <summary>MouseUp前景エラー・警告番号リスト表示制御による</summary>
    Private Sub lblFail_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblFail.MouseUp
        Me.SetObjectVisibleFailureList(False, _Crnt.PumpSt) 'エラー
    End Sub

    ''' <summary>
    ''' Attached only to lblSpd (list index 0) in InitializeGenericList. Any text change on that
    ''' label redraws the speed graph.
    ''' </summary>
    Private Sub lblSpd_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.DrawGraphSpeed()
    End Sub

    Private Sub lblValue_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender's position in _lblValue is used directly as the index into _picValue,
        ' _Crnt.Indication and _DrwConf. For example, lblLinkCrnt at index 2 draws into
        ' picLinkCrnt with Indication(2) and DrwConf(2). Reordering any of these lists would
        ' therefore pair a label with the wrong graph.
        Dim Idx As Integer = _lblValue.IndexOf(CType(sender, Label))
        Me.DrawGraphHorizontal(_picValue(Idx), _Crnt.Indication(Idx), _DrwConf(Idx))
    End Sub

    Private Sub lblValueBackColor_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim Idx As Integer = _lblValue.IndexOf(CType(sender, Label))
        ' Uses the same list-position lookup as lblValue_TextChanged, but it changes the label's
        ' own background instead of drawing into a picture box.
        Call Me.UpdateIndicationBackColor(_lblValue(Idx), _Crnt.Indication(Idx), _DrwConf(Idx))
    End Sub

#End Region 'Value

#Region "Component"

    ''' <summary>「EXIT」クリックによる</summary>
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>データ更新によるカウンタ</summary>
    Private Sub tmrCycle_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrCycle.Tick
        ' Passes False to UpdateCommCycle. This is the periodic path that signals to the user that
        ' data is being refreshed.
        Call Me.UpdateCommCycle(False)
    End Sub

    ''' <summary>データ更新によるカウンタ</summary>
    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMsg.Tick
        Call Me.UpdateMessage()
    End Sub

#Region "Menu"

    ''' <summary>S/Qメニュー内「Status Query」クリックによる一時停止・実行再開</summary>
    Private Sub tsslCycle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsslCycle.Click '一時停止・再開
        ' Passes the inverse of the current paused state, so each click toggles between pausing
        ' and resuming updates.
        Me.SwitchUpdating(Not _Dialog.Paused)
    End Sub

    ''' <summary>Logメニュー内「Start」クリックによるログ保存の開始</summary>
    Private Sub tsmiLogStart_Click(ByVal sender As Object, ByVal e As EventArgs)
        Call Me.RunLogging(True)
    End Sub

    ''' <summary>Logメニュー内「Stop」クリックによるログ保存の停止</summary>
    Private Sub tsmiLogStop_Click(ByVal sender As Object, ByVal e As EventArgs)
        Call Me.RunLogging(False)
    End Sub

    ''' <summary>Logメニュー内「Storage Folder...」クリックによるログ保存先の確認</summary>
    Private Sub tsmiLogFolder_Click(ByVal sender As Object, ByVal e As EventArgs)
        _Log.User.OpenStorageFolder()
    End Sub

    ''' <summary>Logメニュー内「Config...」クリックによるログ保存設定の変更とSTART可</summary>
    Private Sub tsmiLogConf_Click(ByVal sender As Object, ByVal e As EventArgs)
        Call Me.ShowLoggingConfigDialog()
        ' Runs after the config dialog closes so that the Start item's enabled state reflects
        ' whatever settings were just saved.
        Call Me.SetLoggingStartEnabled()
    End Sub

    ''' <summary>AutoDetectメニュー「Initialize」クリックによる再検出要求</summary>
    Private Sub tsbInit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbInit.Click
        Call Me.BeginCommProc()
    End Sub

    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As EventArgs)
        ' VB's / operator gives a Double, so a track-bar value of 75 becomes an Opacity of 0.75. A
        ' value of 0 would make the form fully transparent.
        Me.Opacity = CType(sender, TrackBar).Value / 100
    End Sub

#End Region 'Menu

#End Region 'Component

#Region "Event - Download Data"

    Private Sub Log_CountUpdated(ByVal sender As Object, ByVal e As EventArgs)
        ' Raised by the log object; copies its running file count into the count label.
        tsslCnt.Text = _Log.User.TotalFileCount
    End Sub

    Private Sub Log_FileChanged(ByVal sender As Object, ByVal e As EventArgs)
        tsslFile.Text = _Log.User.FileName  '現在のファイル名取得
    End Sub

    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As EventArgs)
        ' A communication activation restarts processing only while the dialog is marked
        ' activated; otherwise the event is ignored.
        If _Dialog.Activated Then Call Me.BeginCommProc()
    End Sub

    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As EventArgs)
        ' The communication-failure message is suppressed when _Stp reports the operation as
        ' aborted.
        If Not (_Stp.IsAborted) Then
            Call Me.UpdateMessage(Defined.ShortMessage.CommunicationFailure, True)
        End If
    End Sub

    ''' <summary>Read・Write処理の完了時に実行されます。</summary>
    ''' <param name = "sender">このイベントを発生させたオブジェクト、その属性および値を返します。</param>
    ''' <param name = "e">データ、イベント引数の属性を返します。</param>
    ''' <remarks>更新後の値を取得する可能性のある画面初期化時、データ更新実行中の状態では、処理を抜けて終了します。</remarks>
    Private Sub ReadProcCompleted_Threshold89(ByVal sender As Object, ByVal e As EventArgs)
        ' All three read-completion handlers pass their own data object to the single
        ' CheckCommRead routine.
        Call Me.CheckCommRead(_Stp.Data.Threshold89)
    End Sub

    ''' <summary>Read・Write処理の完了時に実行されます。</summary>
    ''' <param name = "sender">このイベントを発生させたオブジェクト、その属性および値を返します。</param>
    ''' <param name = "e">データ、イベント引数の属性を返します。</param>
    ''' <remarks>更新後の値を取得する可能性のある画面初期化時、データ更新実行中の状態では、処理を抜けて終了します。</remarks>
    Private Sub ReadProcCompleted_ModFonctWithWarning(ByVal sender As Object, ByVal e As EventArgs)
        Call Me.CheckCommRead(_Stp.Data.ModFonctWithWarning)
    End Sub

    ''' <summary>Read・Write処理の完了時に実行されます。</summary>
    ''' <param name = "sender">このイベントを発生させたオブジェクト、その属性および値を返します。</param>
    ''' <param name = "e">データ、イベント引数の属性を返します。</param>
    ''' <remarks>更新後の値を取得する可能性のある画面初期化時、データ更新実行中の状態では、処理を抜けて終了します。</remarks>
    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As EventArgs)
        Call Me.CheckCommRead(_Stp.Data.RunInfo89)
    End Sub

#End Region 'Event - Download Data

#End Region

#Region "Initialize"

    ''' <summary>インンスタンス変数や各コントロールを初期化します。</summary>
    Private Sub Initialize()
        ' The form stays hidden while its controls and lists are being built.
        Me.Hide()

        ' Resizes _DrwConf to one slot per ItemIndex value, then fills each slot with a new
        ' DrawingConfig in the loop below.
        Array.Resize(_DrwConf, [Enum].GetValues(GetType(ItemIndex)).Length)
        _Dialog = New UI.Dialog()
        ' _Crnt and _DrwConf are created before the TextChanged handlers are attached, because
        ' those handlers read both on any label text change.
        _Crnt = New Values()
        For Idx As Integer = 0 To _DrwConf.Length - 1
            _DrwConf(Idx) = New UI.DrawingConfig()
        Next Idx

        tipComm = New ToolTip()
        tmrCycle = New Timer()
        tmrMsg = New Timer()
        tspbProg = New ToolStripProgressBar()
        tsslCycle = New ToolStripStatusLabel()
        tsslMsg = New ToolStripStatusLabel()
        tsslCnt = New ToolStripStatusLabel()    '保存回数
        tsslFile = New ToolStripStatusLabel()   '現在のログファイル名
        tsddbLog = New ToolStripDropDownButton()
        tsbInit = New ToolStripButton()

        ' Subscriptions come first, so log and communication events raised during the rest of
        ' initialisation already reach this form.
        Call Me.InitializeEventHandler(True)
        Call Me.InitializeGenericList()
        Call Me.InitializeObject() '行番号の小さい方が優先的に配置
        Call Me.InitializeStatusStrip()
        ' Runs after the lists and status strip exist, so any label text it sets can reach the
        ' graph and colour handlers.
        Call Me.ClearIndication(ProcIndex.Init)
        Call Me.InitializeThreshold(_Crnt.Threshold, _Crnt.RunInfo)
        Call Me.InitializeScale()

        Call Me.SetLoggingStartEnabled()
    End Sub

    ''' <summary>
    ''' True attaches and False detaches the same seven handlers. The delegates must match exactly
    ''' for RemoveHandler to take effect.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            AddHandler _Log.User.CountUpdated, AddressOf Me.Log_CountUpdated
            AddHandler _Log.User.FileChanged, AddressOf Me.Log_FileChanged
            AddHandler _Stp.CommActivated, AddressOf Me.Comm_Activated
            AddHandler _Stp.CommFailOccurred, AddressOf Me.Comm_FailOccurred
            AddHandler _Stp.Data.Threshold89.ReadProcCompleted, AddressOf Me.ReadProcCompleted_Threshold89
            AddHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, AddressOf Me.ReadProcCompleted_ModFonctWithWarning
            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf Me.ReadProcCompleted_RunInfo89
        Else
            RemoveHandler _Log.User.CountUpdated, AddressOf Me.Log_CountUpdated
            RemoveHandler _Log.User.FileChanged, AddressOf Me.Log_FileChanged
            RemoveHandler _Stp.CommActivated, AddressOf Me.Comm_Activated
            RemoveHandler _Stp.CommFailOccurred, AddressOf Me.Comm_FailOccurred
            RemoveHandler _Stp.Data.Threshold89.ReadProcCompleted, AddressOf Me.ReadProcCompleted_Threshold89
            RemoveHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, AddressOf Me.ReadProcCompleted_ModFonctWithWarning
            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf Me.ReadProcCompleted_RunInfo89
        End If
    End Sub

    Private Sub InitializeGenericList()
        ' 値
        _lblValue = New List(Of Label) From {Me.lblSpd, _
                                             Me.lblLinkVolt, _
                                             Me.lblLinkCrnt, _
                                             Me.lblLinkPwr, _
                                             Me.lblTempMtr, _
                                             Me.lblTempCtrl, _
                                             Me.lblTempBase, _
                                             Me.lblAmbVibH, _
                                             Me.lblAmbVibB, _
                                             Me.lblAmbVibZ, _
                                             Me.lblAmbCrntXhP, _
                                             Me.lblAmbCrntXhM, _
                                             Me.lblAmbCrntYhP, _
                                             Me.lblAmbCrntYhM, _
                                             Me.lblAmbCrntXbP, _
                                             Me.lblAmbCrntXbM, _
                                             Me.lblAmbCrntYbP, _
                                             Me.lblAmbCrntYbM, _
                                             Me.lblAmbCrntZP, _
                                             Me.lblAmbCrntZM, _
                                             Me.lblAmbPeakXh, _
                                             Me.lblAmbPeakYh, _
                                             Me.lblAmbPeakXb, _
                                             Me.lblAmbPeakYb, _
                                             Me.lblAmbPeakZ, _
                                             Me.lblRunPump, _
                                             Me.lblRunCtrl, _
                                             Me.lblAmbCrntSum}
        ' Every label gets the default back colour and centred text. TextChanged handlers are then
        ' attached by list position.
        For Idx As Integer = 0 To _lblValue.Count - 1
            With _lblValue(Idx)
                .BackColor = UI.Defined.ColorDefaultBack
                .TextAlign = ContentAlignment.MiddleCenter
            End With
            ' The index ranges must match the label order above. Indices 10–19, 26 and 27 get no
            ' TextChanged handler, so their text changes trigger no drawing.
            Select Case Idx
                Case 0 'ロータ速度
                    AddHandler _lblValue(Idx).TextChanged, AddressOf Me.lblSpd_TextChanged
                ' Indices 1–9 each have a matching picture box at the same position in _picValue,
                ' which lblValue_TextChanged draws into.
                Case 1 To 9 'ロータ速度〜ポンプ雰囲気温度
                    '値を横棒グラフにします。
                    AddHandler _lblValue(Idx).TextChanged, AddressOf Me.lblValue_TextChanged
                ' Indices 20–24 are the five peak labels. Together with index 25 (lblRunPump),
                ' they are recoloured by lblValueBackColor_TextChanged.
                Case 20 To 24 '軸受(ベース側:Xh-, Xh+, Yh-, Yh+, Zh), 周辺雰囲気振動センサ温度
                    AddHandler _lblValue(Idx).TextChanged, AddressOf Me.lblValueBackColor_TextChanged
                Case 25
                    AddHandler _lblValue(Idx).TextChanged, AddressOf Me.lblValueBackColor_TextChanged
            End Select
        Next Idx

        ' ピクチャーボックス
        _picValue = New List(Of PictureBox) From {Me.picSpd, _
                                                  Me.picLinkVolt, _
                                                  Me.picLinkCrnt, _
                                                  Me.picLinkPwr, _
                                                  Me.picTempMtr, _
                                                  Me.picTempCtrl, _
                                                  Me.picTempBase, _
                                                  Me.picAmbVibH, _
                                                  Me.picAmbVibB, _
                                                  Me.picAmbVibZ, _
                                                  Me.picAmbCrnt}

        ' スケール
        _picScale = New List(Of PictureBox) From {Me.picScSpd, _
                                                  Me.picScLinkVolt, _
                                                  Me.picScLinkCrnt, _
                                                  Me.picScLinkPwr, _
                                                  Me.picScTempMtr, _
                                                  Me.picScTempCtrl, _
                                                  Me.picScTempBase, _
                                                  Me.picScAmbVibH, _
                                                  Me.picScAmbVibB, _
                                                  Me.picScAmbVibZ, _
                                                  Me.picScAmbCrnt}
        ' The speed scale (index 0) is aligned vertically, 2 pixels below its graph's top edge.
        ' Every other scale is aligned horizontally in the loop.
        _picScale(0).Top = _picValue(0).Top + 2
        For Idx As Integer = 1 To _picScale.Count - 1
            ' Null entries are skipped rather than dereferenced, so a scale box missing from the
            ' list does not stop the other scales from being aligned.
            If _picScale(Idx) Is Nothing Then Continue For

            ' Each scale sits 2 pixels right of its graph. For example, a picLinkVolt at Left 100
            ' puts picScLinkVolt at Left 102.
            _picScale(Idx).Left = _picValue(Idx).Left + 2
        Next Idx
    End Sub

#End Region 'Initialize

#End Region 'Method

End Class 'frm89Measure

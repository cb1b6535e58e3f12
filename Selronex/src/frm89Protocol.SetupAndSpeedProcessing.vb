' Sets up and drives part of a protocol test form: InitializeObject gathers designer labels into
' indexed lists, sizes the form, restores its saved position and stacks one panel per tab so
' SelectTabItem can show one at a time. Speed set point, speed-with-limit and Profibus address
' share one cycle: a Proc method disables its controls, raises an _IsProc flag and enqueues a read
' or write on GlobalVariable._Stp; then a ProcAfter method, guarded by that flag, copies frames
' and results back. The speed write handlers chain into a read of the same item. The LED handler
' decodes one byte into eight labels.
#Region "Option/Import"

Option Explicit On
Option Strict On
Option Infer Off

Imports Selronex.Stp
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports Selronex.My.Resources

#End Region

Partial Public Class frm89Protocol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills _lblLed, _lblDbgGlb and _txtDbgGlb so later code can reach a control by index, for
    ''' example _lblLed(k) for bit k. _lblCommCnt and _lblPeakHold are indexed into here rather than
    ''' created, so their outer containers must already exist when this runs.
    ''' </summary>
    Private Sub InitializeObject()

        ' Initialization of objects
        _lblLed = New List(Of Label)(New Label() {Me.lblLed00, Me.lblLed01, Me.lblLed02, Me.lblLed03, Me.lblLed04, Me.lblLed05, Me.lblLed06, Me.lblLed07})
        ' A control's list position matches its two-digit suffix, so lblDebugGlobal05 is
        ' _lblDbgGlb(5); the list has 16 entries, indexes 0 to 15.
        _lblDbgGlb = New List(Of Label)(New Label() {Me.lblDebugGlobal00, Me.lblDebugGlobal01, Me.lblDebugGlobal02, Me.lblDebugGlobal03, Me.lblDebugGlobal04, Me.lblDebugGlobal05, Me.lblDebugGlobal06, Me.lblDebugGlobal07, Me.lblDebugGlobal08, Me.lblDebugGlobal09, Me.lblDebugGlobal10, Me.lblDebugGlobal11, Me.lblDebugGlobal12, Me.lblDebugGlobal13, Me.lblDebugGlobal14, Me.lblDebugGlobal15})
        For Each item As Label In _lblDbgGlb
            item.Text = String.Empty
            item.TextAlign = ContentAlignment.MiddleCenter
        Next item
        _txtDbgGlb = New List(Of TextBox)(New TextBox() {Me.txtDebugGlobal00, Me.txtDebugGlobal01, Me.txtDebugGlobal02, Me.txtDebugGlobal03, Me.txtDebugGlobal04, Me.txtDebugGlobal05, Me.txtDebugGlobal06, Me.txtDebugGlobal07, Me.txtDebugGlobal08, Me.txtDebugGlobal09, Me.txtDebugGlobal10, Me.txtDebugGlobal11, Me.txtDebugGlobal12, Me.txtDebugGlobal13, Me.txtDebugGlobal14, Me.txtDebugGlobal15})
        For Each item As TextBox In _txtDbgGlb
            ' Disabling the IME keeps these boxes in direct character entry.
            item.ImeMode = Windows.Forms.ImeMode.Disable
            item.Text = String.Empty
            item.TextAlign = HorizontalAlignment.Center
        Next item
        ' The first index chooses the Last set (0) or the running set (1), and the second chooses
        ' the R (0) or S (1) labels; each inner list holds four labels, 00 to 03.
        _lblCommCnt(0)(0) = New List(Of Label)(New Label() {Me.lblCommCntLastR00, Me.lblCommCntLastR01, Me.lblCommCntLastR02, Me.lblCommCntLastR03})
        _lblCommCnt(0)(1) = New List(Of Label)(New Label() {Me.lblCommCntLastS00, Me.lblCommCntLastS01, Me.lblCommCntLastS02, Me.lblCommCntLastS03})
        _lblCommCnt(1)(0) = New List(Of Label)(New Label() {Me.lblCommCntR00, Me.lblCommCntR01, Me.lblCommCntR02, Me.lblCommCntR03})
        _lblCommCnt(1)(1) = New List(Of Label)(New Label() {Me.lblCommCntS00, Me.lblCommCntS01, Me.lblCommCntS02, Me.lblCommCntS03})
        For j As Integer = 0 To 1
            For k As Integer = 0 To 1
                For Each item As Label In _lblCommCnt(j)(k)
                    item.Text = String.Empty
                    item.TextAlign = ContentAlignment.MiddleCenter
                Next item
            Next k
        Next j
        ' Index 0 holds the five Min labels and index 1 the five Max labels.
        _lblPeakHold(0) = New List(Of Label)(New Label() {Me.lblPeakHoldMin00, Me.lblPeakHoldMin01, Me.lblPeakHoldMin02, Me.lblPeakHoldMin03, Me.lblPeakHoldMin04})
        _lblPeakHold(1) = New List(Of Label)(New Label() {Me.lblPeakHoldMax00, Me.lblPeakHoldMax01, Me.lblPeakHoldMax02, Me.lblPeakHoldMax03, Me.lblPeakHoldMax04})
        For j As Integer = 0 To 1
            For Each item As Label In _lblPeakHold(j)
                item.Text = String.Empty
                item.TextAlign = ContentAlignment.MiddleCenter
            Next item
        Next j

        ' Initialization of Form
        With Me
            .FormBorderStyle = FormBorderStyle.FixedSingle
            ' With a Manual start position, the Location assigned below takes effect instead of a
            ' Windows default.
            .StartPosition = FormStartPosition.Manual
            .Size = New Size(1200, 670)
            ' Both Enter and Esc trigger btnQuit.
            .AcceptButton = Me.btnQuit
            .CancelButton = Me.btnQuit
            .Font = Stp.UI.Defined.Font(9.0!)
            .Icon = My.Forms.frm89Main.Icon
            .MaximizeBox = False
            ' MaximizedBounds equals the fixed size, so even a forced maximize cannot enlarge the
            ' form.
            .MaximizedBounds = New Rectangle(0, 0, .Size.Width, .Size.Height)
            .MinimizeBox = True
            .Text = Defined.FormItem.Title(Defined.FormIndex.Protocol)
        End With

        ' Form Location & Opacity
        Me.Location = GlobalVariable._Config.Forms.Form(28).Location
        ' If the location check fails, the form is centred on the primary screen instead.
        If Not Stp.UI.Obj.CheckFormLocationOnScreen(Me) Then Me.Location = Stp.UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        ' InitializeStatusStrip reads Me.Opacity for its slider, so the slider reflects this saved
        ' value only if that method runs after this one.
        Me.Opacity = GlobalVariable._Config.Forms.Form(28).Opacity

        ' TabControl
        With Me.tbcType
            .Location = New Point(0, 0)
            .Size = New Size(780, 490)
            With .TabPages
                ' Tab pages are rebuilt with captions only. Their order (Char, N0, N1, N3, N7, N9)
                ' must match the index cases in SelectTabItem, because the panels, not the pages,
                ' carry the content.
                .Clear()
                .Add("Char")
                .Add("N0")
                .Add("N1")
                .Add("N3")
                .Add("N7")
                .Add("N9")
            End With
        End With

        ' Panel
        Dim pos As New Point(5, 25)
        ' Each panel is reparented to the form and brought to the front at the same point and
        ' size, so all six overlay the tab control's page area at (5,25) and visibility alone
        ' decides which one shows.
        Dim siz As New Size(765, 455)
        With Me.pnlChar
            .Parent = Me
            .BringToFront()
            .Location = pos
            .Size = siz
        End With
        With Me.pnlN0
            .Parent = Me
            .BringToFront()
            .Location = pos
            .Size = siz
        End With
        With Me.pnlN1
            .Parent = Me
            .BringToFront()
            .Location = pos
            .Size = siz
        End With
        With Me.pnlN3
            .Parent = Me
            .BringToFront()
            .Location = pos
            .Size = siz
        End With
        With Me.pnlN7
            .Parent = Me
            .BringToFront()
            .Location = pos
            .Size = siz
        End With
        With Me.pnlN9
            .Parent = Me
            .BringToFront()
            .Location = pos
            .Size = siz
        End With

        ' NumericUpDown
        With Me.nudSpeedSetPoint
            ' The three set-point editors accept whole numbers from 0 to 1000; their values later
            ' reach the write parameters through CInt.
            .Maximum = 1000
            .Minimum = 0
            .Increment = 1
        End With
        With Me.nudSpdLmtSet
            .Maximum = 1000
            .Minimum = 0
            .Increment = 1
        End With
        With Me.nud2ndSpdSet
            .Maximum = 1000
            .Minimum = 0
            .Increment = 1
        End With

        ' ComboBox
        With Me.cboOpPort
            ' DisplayMember and ValueMember are assigned before DataSource so the binding uses
            ' them from the start.
            .DisplayMember = Defined.Text.DisplayMember
            .ValueMember = Defined.Text.ValueMember
            .DataSource = Defined.OpPort.DataTable
        End With
        With Me.cbo2ndSpdOpt
            .DisplayMember = Defined.Text.DisplayMember
            .ValueMember = Defined.Text.ValueMember
            .DataSource = Defined.EnableActive.DataTable(255, 0)
        End With
        With Me.cboSpdSel
            .DisplayMember = Defined.Text.DisplayMember
            .ValueMember = Defined.Text.ValueMember
            .DataSource = Defined.SpeedSelection.DataTable
        End With

        ' TextBox/Label
        With Me.txtDebugMode
            .Text = String.Empty
            .TextAlign = HorizontalAlignment.Center
        End With
        With Me.txtWatchDog
            .Text = String.Empty
            .TextAlign = HorizontalAlignment.Center
        End With
        ' Reparenting into the group box lets the fixed-size, sunken label sit inside that frame.
        With Me.lblDebugMode
            .Parent = Me.gbxDebugMode
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With Me.lblWatchDog
            .Parent = Me.gbxWatchDog
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        ' GroupBox
        Me.gbxQuit.Left = -Me.gbxQuit.Width

        ' Button
        With Me.btnQuit
            ' Earlier, gbxQuit is shifted left by its own width, out of view, while btnQuit still
            ' serves as Accept and Cancel button. CausesValidation False lets Esc close the form
            ' without validating the focused control, and TabStop False keeps the button out of
            ' the tab order.
            .CausesValidation = False
            .TabStop = False
        End With

    End Sub

    ''' <summary>
    ''' ステータスストリップの初期化
    ''' </summary>
    Private Sub InitializeStatusStrip()
        ' Builds the status strip from two items: a spring label that takes the spare width, and
        ' an opacity slider hosted in a ToolStripControlHost.
        With Me.stsInfo
            With .Items
                Dim tssMain As New ToolStripStatusLabel() With {.AutoToolTip = False, .Spring = True, .Text = String.Empty}
                ' The slider range 25 to 100 is opacity in percent, so Me.Opacity 0.8 gives Value
                ' 80. The saved opacity must lie between 0.25 and 1.0, or assigning Value throws.
                Dim trbOpacity As New TrackBar() With {.BackColor = Stp.UI.Defined.ColorStatusStrip, .Maximum = 100, .Minimum = 25, .Orientation = Orientation.Horizontal, .TickStyle = TickStyle.None, .Value = CInt(Me.Opacity * 100), .Width = 50}
                ' Slider moves are handled by trbOpacity_Scroll.
                AddHandler trbOpacity.Scroll, AddressOf trbOpacity_Scroll
                Dim tstOpacity As New ToolStripControlHost(CType(trbOpacity, Control)) With {.AutoToolTip = False, .ToolTipText = Defined.FormItem.ToolTipTextSlider}
                ' This inner With targets the strip itself. After its End With, .Clear and
                ' .AddRange refer again to the outer Items collection.
                With Me.stsInfo
                    .AutoSize = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                    .Font = Stp.UI.Defined.Font(8.0!)
                    .SizingGrip = False
                    .Text = String.Empty
                End With
                ' Clearing first drops any designer items, so the strip holds exactly these two.
                .Clear()
                .AddRange(New ToolStripItem() {tssMain, tstOpacity})
            End With
        End With
    End Sub

    ''' <summary>
    ''' タブ選択
    ''' </summary>
    Private Sub SelectTabItem(ByVal Index As Integer)

        ' パネルを不可視とする
        Me.pnlChar.Visible = False
        ' All six panels are hidden first, so an Index outside 0 to 5 leaves none visible.
        Me.pnlN0.Visible = False
        Me.pnlN1.Visible = False
        Me.pnlN3.Visible = False
        Me.pnlN7.Visible = False
        Me.pnlN9.Visible = False

        ' 選択された項目に応じてパネルを表示
        Select Case Index
            Case 0
                ' Char
                Me.pnlChar.Visible = True
            Case 1
                ' N0
                Me.pnlN0.Visible = True
            Case 2
                ' N1
                Me.pnlN1.Visible = True
            Case 3
                ' N3
                Me.pnlN3.Visible = True
            Case 4
                ' N7
                Me.pnlN7.Visible = True
            Case 5
                ' N9
                Me.pnlN9.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' ボタンの有効/無効化
    ''' </summary>
    ''' <param name="Enabled">True:有効化/False:無効化</param>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)

        ' Toggles the set-point read and write buttons together with the LED read button.
        ' LedOutput_ReadProcessCompleted calls it to re-enable them once the LED read ends.
        Me.btnSpeedSetPointRead.Enabled = Enabled
        Me.btnSpeedSetPointWrite.Enabled = Enabled
        Me.btnReadLed.Enabled = Enabled

    End Sub

    ''' <summary>
    ''' LED読込終了
    ''' </summary>
    Private Sub LedOutput_ReadProcessCompleted(ByVal sender As Object, ByVal e As System.EventArgs)

        ' When the update was cancelled or the shared protocol object reports an abort, nothing
        ' runs, and buttons and cursor stay as they are.
        If Not _IsUpdateCanceled AndAlso Not GlobalVariable._Stp.IsAborted Then
            ' A failed read restores the controls and cursor but keeps the previous LED display.
            If Not GlobalVariable._Stp.Data.LedOutput.IsReadSucceeded Then
                SetObjectEnabled(True)
                Me.Cursor = Cursors.Default
                Return
            End If

            Me.lblLedVal.Text = GlobalVariable._Stp.Data.LedOutput.Image.Hex
            ' Image.Unsigned supplies the LED byte as a value from 0 to 255.
            Dim v As Byte = GlobalVariable._Stp.Data.LedOutput.Image.Unsigned

            For k As Integer = 0 To 7
                ' Shifts bit k down to position 0 and masks it; a set bit paints label k black and
                ' a clear bit makes it transparent. With v = &H05, bits 0 and 2 are set, so
                ' lblLed00 and lblLed02 turn black.
                If (CByte(v >> (k And 7)) And 1) = 1 Then
                    _lblLed(k).BackColor = Color.Black
                Else
                    _lblLed(k).BackColor = Color.Transparent
                End If
            Next k

            ' The tooltip on the LED group box shows the same byte three ways, one per line: hex
            ' with 0x, decimal and spaced binary.
            Dim sbr As New StringBuilder
            With sbr
                .AppendLine(GlobalVariable._Stp.Data.LedOutput.Image.HexWith0x)
                .AppendLine(GlobalVariable._Stp.Data.LedOutput.Image.Unsigned.ToString)
                .AppendLine(GlobalVariable._Stp.Data.LedOutput.Image.BinWithSpace())
            End With
            Me.ttpComm.SetToolTip(Me.gbxLed, sbr.ToString)

            SetObjectEnabled(True)
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' SpeedSetPoint電文処理
    ''' </summary>
    Private Sub ProcSpeedSetPoint(ByVal Index As CommonIndex)

        ' Read or Write leaves the buttons disabled and the wait cursor on until the matching
        ' ProcAfter handler runs; any other index restores them at once.
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledSpeedSetPoint(False)

        ' 処理番号に対応する処理を実行
        Select Case Index
            ' _IsProc(0) marks a pending read so that ProcAfterReadSpeedSetPoint acts only on a
            ' read started here. The label is blanked so no old value shows while waiting.
            Case CommonIndex.Read
                ' read request
                _IsProc(0) = True
                Me.lblSpeedSetPoint.Text = String.Empty
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadSpeedSetPoint, False)
            Case CommonIndex.Write
                ' write request
                _IsProc(1) = True
                ' The write parameter is stored on the shared data object, so it has to be set
                ' before the write is enqueued.
                GlobalVariable._Stp.Data.SpeedSetPoint.SetWriteParamSetPoint(CInt(Me.nudSpeedSetPoint.Value))
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteSpeedSetPoint, False)
            Case Else
                ' finish / no process
                SetObjectEnabledSpeedSetPoint(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' SpeedSetPoint電文処理中のボタン等の有効/無効を設定
    ''' </summary>
    ''' <param name="Cmd">有効にする場合はTrueを指定します.</param>
    Private Sub SetObjectEnabledSpeedSetPoint(ByVal Cmd As Boolean)

        ' Only the two set-point buttons are toggled; nudSpeedSetPoint stays editable during a
        ' request.
        Me.btnSpeedSetPointRead.Enabled = Cmd
        Me.btnSpeedSetPointWrite.Enabled = Cmd

    End Sub

    ''' <summary>
    ''' READ後処理
    ''' </summary>
    Private Sub ProcAfterReadSpeedSetPoint()

        ' The flag check makes this a no-op for completions not started by ProcSpeedSetPoint.
        ' Clearing the flag first means the same result is never applied twice.
        If _IsProc(0) Then
            _IsProc(0) = False
            With GlobalVariable._Stp.Data.SpeedSetPoint
                Me.txtReadSend.Text = .ReadSent
                Me.txtReadRecv.Text = .ReadReceived
            End With

            ' On a failed read the previous value remains, unless the reply was a NAK, which
            ' replaces the label with "!".
            If Not GlobalVariable._Stp.Data.SpeedSetPoint.IsReadSucceeded Then
                If GlobalVariable._Stp.Data.SpeedSetPoint.IsNakResponse Then
                    Me.lblSpeedSetPoint.Text = "!"
                End If
                SetObjectEnabledSpeedSetPoint(True)
                Me.Cursor = Cursors.Default
                Return
            End If

            Me.lblSpeedSetPoint.Text = GlobalVariable._Stp.Data.SpeedSetPoint.SetPoint.Unsigned.ToString
            ' Writing the read value into the editor's Text means a later write starts from the
            ' device's current value.
            Me.nudSpeedSetPoint.Text = GlobalVariable._Stp.Data.SpeedSetPoint.SetPoint.Unsigned.ToString

            SetObjectEnabledSpeedSetPoint(True)
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' WRITE後処理
    ''' </summary>
    Private Sub ProcAfterWriteSpeedSetPoint()

        ' Same guard as the read handler, using _IsProc(1) for the pending write.
        If _IsProc(1) Then
            _IsProc(1) = False
            With GlobalVariable._Stp.Data.SpeedSetPoint
                Me.txtWriteSend.Text = .WriteSent
                Me.txtWriteRecv.Text = .WriteReceived
            End With

            ' A NAK sets "!" and re-enables the controls, but the read queued below disables them
            ' again and blanks the label.
            If Not GlobalVariable._Stp.Data.SpeedSetPoint.IsWriteSucceeded Then
                If GlobalVariable._Stp.Data.SpeedSetPoint.IsNakResponse Then
                    Me.lblSpeedSetPoint.Text = "!"
                    SetObjectEnabledSpeedSetPoint(True)
                    Me.Cursor = Cursors.Default
                End If
            End If

            ' Every handled write, failed or not, ends by queuing a read. That read keeps the
            ' controls disabled until ProcAfterReadSpeedSetPoint restores them.
            ProcSpeedSetPoint(CommonIndex.Read)
        End If

    End Sub

    ''' <summary>
    ''' RotorVib電文処理
    ''' </summary>
    ''' <param name="Index">処理の指針</param>
    Private Sub ProcRotorVib(ByVal Index As CommonIndex)

        ' ProcRotorVib enqueues the same SpeedWithLimit processes and raises the same _IsProc(2)
        ' and _IsProc(3) flags as ProcSpeedWithLimit. A result is therefore applied by whichever
        ' of the RotorVib or SpeedWithLimit after-handlers runs first, and the other then finds
        ' the flag cleared and does nothing.
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledSpeedWithLimit(False)

        ' 処理番号に対応する処理を実行
        Select Case Index
            Case CommonIndex.Read
                ' read request
                _IsProc(2) = True
                Me.lblSpdLmtSet.Text = String.Empty
                Me.lblSpdLmtMax.Text = String.Empty
                Me.lblSpdLmtMin.Text = String.Empty
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadSpeedWithLimit, False)
            Case CommonIndex.Write
                ' write request
                _IsProc(3) = True
                GlobalVariable._Stp.Data.SpeedWithLimit.SetWriteParamSetting(CInt(Me.nudSpdLmtSet.Value))
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteSpeedWithLimit, False)
            Case Else
                ' finish / no process
                SetObjectEnabledSpeedWithLimit(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' RotorVib電文処理中のボタン等の有効/無効を設定
    ''' </summary>
    ''' <param name="Cmd">有効にする場合はTrueを指定します.</param>
    Private Sub SetObjectEnabledRotorVib(ByVal Cmd As Boolean)

        ' Covers the same six controls as SetObjectEnabledSpeedWithLimit.
        Me.btnSpdLmtR.Enabled = Cmd
        Me.btnSpdLmtW.Enabled = Cmd
        Me.lblSpdLmtSet.Enabled = Cmd
        Me.lblSpdLmtMax.Enabled = Cmd
        Me.lblSpdLmtMin.Enabled = Cmd
        Me.nudSpdLmtSet.Enabled = Cmd

    End Sub

    ''' <summary>
    ''' RotorVib設定値READ後処理
    ''' </summary>
    Private Sub ProcAfterReadRotorVib()

        ' Acts only while _IsProc(2) is raised, then clears it so the SpeedWithLimit read handler
        ' skips the same result.
        If _IsProc(2) Then
            _IsProc(2) = False
            With GlobalVariable._Stp.Data.SpeedWithLimit
                Me.txtReadSend.Text = .ReadSent
                Me.txtReadRecv.Text = .ReadReceived
            End With

            If Not GlobalVariable._Stp.Data.SpeedWithLimit.IsReadSucceeded Then
                If GlobalVariable._Stp.Data.SpeedWithLimit.IsNakResponse Then
                    Me.lblSpdLmtSet.Text = "!"
                End If
                SetObjectEnabledSpeedWithLimit(True)
                Me.Cursor = Cursors.Default
                Return
            End If

            ' The setting and the upper and lower limits are shown in Hz, and the editor receives
            ' the setting value.
            Me.lblSpdLmtSet.Text = GlobalVariable._Stp.Data.SpeedWithLimit.Setting.Hz.ToString
            Me.lblSpdLmtMax.Text = GlobalVariable._Stp.Data.SpeedWithLimit.UpperLimit.Hz.ToString
            Me.lblSpdLmtMin.Text = GlobalVariable._Stp.Data.SpeedWithLimit.LowerLimit.Hz.ToString
            Me.nudSpdLmtSet.Text = GlobalVariable._Stp.Data.SpeedWithLimit.Setting.Hz.ToString

            SetObjectEnabledSpeedWithLimit(True)
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' RotorVib設定値WRITE後処理
    ''' </summary>
    Private Sub ProcAfterWriteRotorVib()

        ' Guarded by _IsProc(3), which ProcAfterWriteSpeedWithLimit also checks.
        If _IsProc(3) Then
            _IsProc(3) = False
            With GlobalVariable._Stp.Data.SpeedWithLimit
                Me.txtWriteSend.Text = .WriteSent
                Me.txtWriteRecv.Text = .WriteReceived
            End With

            If Not GlobalVariable._Stp.Data.SpeedWithLimit.IsWriteSucceeded Then
                If GlobalVariable._Stp.Data.SpeedWithLimit.IsNakResponse Then
                    Me.lblSpdLmtSet.Text = "!"
                    SetObjectEnabledSpeedWithLimit(True)
                    Me.Cursor = Cursors.Default
                End If
            End If

            ' The follow-up read goes through ProcSpeedWithLimit, which raises _IsProc(2) again
            ' and blanks the three limit labels.
            ProcSpeedWithLimit(CommonIndex.Read)
        End If

    End Sub

    ''' <summary>
    ''' SpeedWithLimit電文処理
    ''' </summary>
    Private Sub ProcSpeedWithLimit(ByVal Index As CommonIndex)

        ' A read blanks all three limit labels so that only fresh values appear once the reply is
        ' handled.
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledSpeedWithLimit(False)

        ' 処理番号に対応する処理を実行
        Select Case Index
            Case CommonIndex.Read
                ' read request
                _IsProc(2) = True
                Me.lblSpdLmtSet.Text = String.Empty
                Me.lblSpdLmtMax.Text = String.Empty
                Me.lblSpdLmtMin.Text = String.Empty
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadSpeedWithLimit, False)
            Case CommonIndex.Write
                ' write request
                _IsProc(3) = True
                ' The editor value, 0 to 1000, is converted to Integer and stored as the write
                ' parameter before the write is queued.
                GlobalVariable._Stp.Data.SpeedWithLimit.SetWriteParamSetting(CInt(Me.nudSpdLmtSet.Value))
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteSpeedWithLimit, False)
            Case Else
                ' finish / no process
                SetObjectEnabledSpeedWithLimit(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' SpeedWithLimit電文処理中のボタン等の有効/無効を設定
    ''' </summary>
    ''' <param name="Cmd">有効にする場合はTrueを指定します.</param>
    Private Sub SetObjectEnabledSpeedWithLimit(ByVal Cmd As Boolean)

        ' The editor and the three labels are disabled along with both buttons, so the setting
        ' cannot change while a request is pending.
        Me.btnSpdLmtR.Enabled = Cmd
        Me.btnSpdLmtW.Enabled = Cmd
        Me.lblSpdLmtSet.Enabled = Cmd
        Me.lblSpdLmtMax.Enabled = Cmd
        Me.lblSpdLmtMin.Enabled = Cmd
        Me.nudSpdLmtSet.Enabled = Cmd

    End Sub

    ''' <summary>
    ''' READ後処理
    ''' </summary>
    Private Sub ProcAfterReadSpeedWithLimit()

        ' Acts only while _IsProc(2) is raised and clears it at once, so a result reaches at most
        ' one read handler.
        If _IsProc(2) Then
            _IsProc(2) = False
            With GlobalVariable._Stp.Data.SpeedWithLimit
                Me.txtReadSend.Text = .ReadSent
                Me.txtReadRecv.Text = .ReadReceived
            End With

            If Not GlobalVariable._Stp.Data.SpeedWithLimit.IsReadSucceeded Then
                If GlobalVariable._Stp.Data.SpeedWithLimit.IsNakResponse Then
                    Me.lblSpdLmtSet.Text = "!"
                End If
                SetObjectEnabledSpeedWithLimit(True)
                Me.Cursor = Cursors.Default
                Return
            End If

            ' Same display as ProcAfterReadRotorVib; the first of the two handlers to see
            ' _IsProc(2) applies it.
            Me.lblSpdLmtSet.Text = GlobalVariable._Stp.Data.SpeedWithLimit.Setting.Hz.ToString
            Me.lblSpdLmtMax.Text = GlobalVariable._Stp.Data.SpeedWithLimit.UpperLimit.Hz.ToString
            Me.lblSpdLmtMin.Text = GlobalVariable._Stp.Data.SpeedWithLimit.LowerLimit.Hz.ToString
            Me.nudSpdLmtSet.Text = GlobalVariable._Stp.Data.SpeedWithLimit.Setting.Hz.ToString

            SetObjectEnabledSpeedWithLimit(True)
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' WRITE後処理
    ''' </summary>
    Private Sub ProcAfterWriteSpeedWithLimit()

        ' Takes the write result only while _IsProc(3) is raised, then copies the sent and
        ' received frames.
        If _IsProc(3) Then
            _IsProc(3) = False
            With GlobalVariable._Stp.Data.SpeedWithLimit
                Me.txtWriteSend.Text = .WriteSent
                Me.txtWriteRecv.Text = .WriteReceived
            End With

            If Not GlobalVariable._Stp.Data.SpeedWithLimit.IsWriteSucceeded Then
                If GlobalVariable._Stp.Data.SpeedWithLimit.IsNakResponse Then
                    Me.lblSpdLmtSet.Text = "!"
                    SetObjectEnabledSpeedWithLimit(True)
                    Me.Cursor = Cursors.Default
                End If
            End If

            ' As with the set point, the handled write always ends in a read that refreshes the
            ' labels and the editor.
            ProcSpeedWithLimit(CommonIndex.Read)
        End If

    End Sub

    ''' <summary>
    ''' ProfibusAddress電文処理
    ''' </summary>
    ''' <param name="Index">処理の指針</param>
    Private Sub ProcProfAddr(ByVal Index As CommonIndex)

        ' Read uses _IsProc(4). Both write cases use _IsProc(5), one taking the typed text and the
        ' other taking nudProfAddr.
        Me.Cursor = Cursors.WaitCursor
        SetObjectEnabledProfAddr(False)

        ' 処理番号に対応する処理を実行
        Select Case Index
            Case CommonIndex.Read
                ' read request
                _IsProc(4) = True
                Me.lblProfAddr.Text = String.Empty
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadProfibusAddress, False)
            Case CommonIndex.Write
                ' write request
                _IsProc(5) = True
                ' Empty or non-numeric text, or a number outside the Int32 range, queues nothing, so
                ' the flag, the controls and the cursor are restored at once.
                Dim Setting As Integer
                If Not Integer.TryParse(Me.txtProfAddr.Text, Setting) Then
                    _IsProc(5) = False
                    SetObjectEnabledProfAddr(True)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' Any Int32 the text parses to is passed on as the write parameter; for example,
                ' "12" becomes 12.
                GlobalVariable._Stp.Data.ProfibusAddress.SetWriteParamSetting(Setting)
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteProfibusAddress, False)
            ' This write takes its value from the NumericUpDown through CInt, so no parse step is
            ' needed.
            Case CommonIndex.List
                ' write request from NumericUpDown ChangedValue
                _IsProc(5) = True
                GlobalVariable._Stp.Data.ProfibusAddress.SetWriteParamSetting(CInt(Me.nudProfAddr.Value))
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteProfibusAddress, False)
            Case Else
                ' finish / no process
                SetObjectEnabledProfAddr(True)
                Me.Cursor = Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' ProfibusAddress電文処理中のボタン等の有効/無効を設定
    ''' </summary>
    ''' <param name="Cmd">有効にする場合はTrueを指定します.</param>
    Private Sub SetObjectEnabledProfAddr(ByVal Cmd As Boolean)

        ' Covers all three buttons, the label and both input controls, so no second address
        ' request can start while one is pending.
        Me.btnProfAddrR.Enabled = Cmd
        Me.btnProfAddrW.Enabled = Cmd
        Me.btnProfAddrL.Enabled = Cmd
        Me.lblProfAddr.Enabled = Cmd
        Me.txtProfAddr.Enabled = Cmd
        Me.nudProfAddr.Enabled = Cmd

    End Sub

    ''' <summary>
    ''' ProfibusAddress設定値READ後処理
    ''' </summary>
    Private Sub ProcAfterReadProfAddr()

        ' Acts only on a read started by ProcProfAddr, clearing _IsProc(4) before using the
        ' result.
        If _IsProc(4) Then
            _IsProc(4) = False
            With GlobalVariable._Stp.Data.ProfibusAddress
                Me.txtReadSend.Text = .ReadSent
                Me.txtReadRecv.Text = .ReadReceived
            End With

            If Not GlobalVariable._Stp.Data.ProfibusAddress.IsReadSucceeded Then
                If GlobalVariable._Stp.Data.ProfibusAddress.IsNakResponse Then
                    Me.lblProfAddr.Text = "!"
                End If
                SetObjectEnabledProfAddr(True)
                Me.Cursor = Cursors.Default
                Return
            End If

            ' The address is shown in signed form, while the speed set point is shown unsigned.
            Me.lblProfAddr.Text = GlobalVariable._Stp.Data.ProfibusAddress.Setting.Signed.ToString

            SetObjectEnabledProfAddr(True)
            Me.Cursor = Cursors.Default
        End If

    End Sub

End Class

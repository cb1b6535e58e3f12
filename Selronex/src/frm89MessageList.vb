' Shows a pump's warning bits and message codes in two read-only grids, with a one-line summary
' and a blink-capable message in the status strip. Load runs Initialize, which builds the helper
' objects, hooks the _Stp events and fills both grids with static labels. Shown sets
' _Dialog.Activated, which is the gate every update path checks. Each completed
' ModFonctWithWarning read is copied into _Crnt.PumpSt, and UpdateMessageList then recolors the
' matching cells. FormClosing clears the gate before FormClosed stops the timer, saves the form
' settings, unhooks the events and disposes the form.
Option Strict On
Option Explicit On
Option Infer Off

Imports Selronex.Stp
Imports Selronex.Stp.Defined


''' <summary>
''' ç•°å¸¸ãƒªã‚¹ãƒˆ
''' </summary>
''' <remarks></remarks>
Public Class frm89MessageList

    '*********************************************
    '*  Event handler procedure
    '*********************************************

#Region "Form Event Handler"

    ''' <summary>
    ''' Initialize keeps the form hidden while it is built; the dialog is not active yet, so reads
    ''' that arrive before Shown are ignored.
    ''' </summary>
    Private Sub frmObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Initialize()
    End Sub

    ''' <summary>
    ''' hide ã‹ã‚‰ã® show æ™‚ã®å‡¦ç†
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Shown fires after the form is first displayed, and from here on incoming reads update
        ' the grids; in the aborted case the no-communication message is shown instead.
        Me.BeginDialogProc()
    End Sub

    Private Sub frmObj_FormClosing(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                               Handles MyBase.FormClosing
        ' Clearing the gate before FormClosed stops the tick handler, Comm_Activated, the read
        ' check and UpdateMessageList from touching controls during teardown.
        _Dialog.Activated = False
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                  Handles MyBase.FormClosed
        ' Teardown runs here rather than in FormClosing, so it only happens once the close is
        ' actually going ahead.
        Me.EndDialogProc()
    End Sub

#End Region

#Region "DataGridView Event Handler"

    Private Sub dgvWarn_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                             Handles dgvWarn.SelectionChanged
        ' Clearing the selection on every change keeps the grid display-only, so the selection
        ' highlight never hides the warning colors.
        Me.dgvWarn.ClearSelection()
    End Sub

    Private Sub dgvMsg_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                            Handles dgvMsg.SelectionChanged
        Me.dgvMsg.ClearSelection()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnQuit.Click
        ' Close raises FormClosing and then FormClosed; btnQuit is also the CancelButton, so
        ' Escape takes the same path.
        Me.Close()
    End Sub

#End Region

#Region "Component Event Handler"

    Private Sub tmrUpdate_Tick(ByVal sender As Object, _
                               ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        ' Each tick flips tsslMsg's visibility, which makes the failure message blink; only
        ' UpdateMessage with IsFailed True starts the timer.
        If _Dialog.Activated Then
            Me.tsslMsg.Visible = Not (Me.tsslMsg.Visible)
        End If
    End Sub

    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The slider runs from 25 to 100, so opacity ranges from 0.25 to 1.0; for example, a value
        ' of 60 gives 60 / 100 = 0.6, because VB's / is floating-point division.
        Me.Opacity = (CType(sender, TrackBar)).Value / 100
    End Sub

#End Region

#Region "Stp Event Handler"

    ''' <summary>
    ''' Received data from communication port of Pump
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A successful communication event resets the status text to Nothing in normal mode, which
        ' also stops any failure blinking.
        If _Dialog.Activated Then
            Me.UpdateMessage(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Failed to communication with Pump
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
        ' After an abort no failure is reported here; BeginDialogProc already shows the
        ' no-communication message for that state.
        If Not (_Stp.IsAborted) Then
            Me.UpdateMessage(ShortMessage.CommunicationFailure, True)
        End If
    End Sub

    ''' <summary>
    ''' åˆ—ç•ªå·ï¼‹è­¦å‘Šãƒ»ç•°å¸¸ãƒ•ãƒ©ã‚°ã‚’èª­ã¿å–ã£ãŸæ™‚ã®å‡¦ç†
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_ModFonctWithWarning(ByVal sender As Object, ByVal e As EventArgs)
        ' Passes the shared data object; the check method decides whether its contents are used.
        CheckCommReadModFonctWithWarning(_Stp.Data.ModFonctWithWarning)
    End Sub

#End Region

    '*********************************************
    '*  field
    '*********************************************

#Region "Field"

    ''' <summary>
    ''' å¯¾è©±çŠ¶æ…‹ç®¡ç†ç”¨å¤‰æ•°
    ''' </summary>
    ''' <remarks></remarks>
    Private _Dialog As UI.Dialog

    ''' <summary>
    ''' The form's own snapshot of the last successful read; the grids are drawn from this rather
    ''' than from _Stp.Data directly.
    ''' </summary>
    Private _Crnt As Values

    ''' <summary>
    ''' WithEvents is required for the Handles clause on tmrUpdate_Tick; the timer itself is created
    ''' in Initialize.
    ''' </summary>
    Private WithEvents tmrUpdate As System.Windows.Forms.Timer
    Private tsslCycle As System.Windows.Forms.ToolStripStatusLabel
    Private tsslMsg As System.Windows.Forms.ToolStripStatusLabel

#End Region

    '*********************************************
    '*  Enum & Class
    '*********************************************

#Region "Enum & Class"

    ''' <summary>
    ''' ãƒ•ã‚©ãƒ¼ãƒ å‘¼ã³å‡ºã—æ™‚ã«å¿…è¦ãªãƒ‡ãƒ¼ã‚¿
    ''' </summary>
    ''' <remarks>
    ''' ãƒ•ã‚©ãƒ¼ãƒ å‘¼ã³å‡ºã—æ™‚ã«å¿…è¦ãªãƒ‡ãƒ¼ã‚¿ã§æœ¬ãƒ•ã‚©ãƒ¼ãƒ æ´»æ€§ä¸­ã¯æ›´æ–°ã—ãªã„
    ''' </remarks>
    Private Enum ValueIndex
        ''' <summary>
        ''' The member count sets how many Initialized flags Values holds; PumpSt is used as the
        ''' index of its flag.
        ''' </summary>
        PumpSt
    End Enum

    ''' <summary>
    ''' ãƒ•ã‚©ãƒ¼ãƒ å‘¼ã³å‡ºã—æ™‚ã«å¿…è¦ãªãƒ‡ãƒ¼ã‚¿
    ''' </summary>
    ''' <remarks>
    ''' ãƒ•ã‚©ãƒ¼ãƒ å‘¼ã³å‡ºã—æ™‚ã«å¿…è¦ãªãƒ‡ãƒ¼ã‚¿ã§æœ¬ãƒ•ã‚©ãƒ¼ãƒ æ´»æ€§ä¸­ã¯æ›´æ–°ã—ãªã„
    ''' </remarks>
    Private Class Values
        Inherits UI.Initialization
        ''' <summary>Pump Status</summary>
        Friend PumpSt As Protocol.Char.ModFonctWithWarning

        ''' <see cref="Values"></see>
        Friend Sub New()
            ' Sizing the base class from the enum keeps the flag count in step with ValueIndex, so
            ' a new member automatically gets a flag.
            MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)
            ' A separate instance, so SetReadReceived in CheckCommReadModFonctWithWarning fills
            ' this form's copy and not the object in _Stp.Data.
            Me.PumpSt = New Protocol.Char.ModFonctWithWarning
        End Sub
    End Class

#End Region

    '*********************************************
    '*  Method
    '*********************************************

#Region "Initialize section"

    ''' <summary>
    ''' ãƒ•ã‚©ãƒ¼ãƒ ã®åˆæœŸåŒ–å‡¦ç†
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        ' Shown still fires later, and BeginDialogProc activates the dialog at that point.
        Me.Hide()

        ' ãƒ•ã‚©ãƒ¼ãƒ å‘¼ã³å‡ºã—æ™‚ã«å¿…è¦ãªãƒ‡ãƒ¼ã‚¿ã®åˆæœŸåŒ–
        _Dialog = New UI.Dialog

        ' ãƒ•ã‚©ãƒ¼ãƒ å›ºæœ‰ãƒ‡ãƒ¼ã‚¿ã®åˆæœŸåŒ–
        _Crnt = New Values

        ' Form ä¸Šã«å®£è¨€ã—ãŸ component ã®åˆæœŸåŒ–
        Me.tmrUpdate = New System.Windows.Forms.Timer
        ' Both labels must exist before InitializeStatusStrip adds them and before UpdateMessage
        ' writes to tsslMsg.
        Me.tsslCycle = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslMsg = New System.Windows.Forms.ToolStripStatusLabel

        ' ã‚¤ãƒ™ãƒ³ãƒˆãƒãƒ³ãƒ‰ãƒ©ã®è¿½åŠ 
        Me.InitializeEventHandler(True)

        ' Order matters: InitializeObject sets Opacity, which the slider reads in
        ' InitializeStatusStrip, and sets the timer interval before UpdateMessage can start it.
        Me.InitializeObject()
        ' component ä»¥å¤–ã®è¡¨ç¤º
        Me.InitializeDataGridView()
        ' UpdateMessage reads tsslMsg.Owner.BackColor, and Owner is only set once
        ' InitializeStatusStrip has added the label to stsInfo, so this call has to come first.
        Me.InitializeStatusStrip()

        'MessageçŠ¶æ…‹ã®åˆæœŸåŒ–
        Me.UpdateMessage(Nothing)
    End Sub

    ''' <summary>
    ''' ã‚¤ãƒ™ãƒ³ãƒˆãƒãƒ³ãƒ‰ãƒ©ã®è¿½åŠ 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        ' True attaches and False detaches the same three handlers; EndDialogProc detaches them so
        ' _Stp events no longer reach this form after it is disposed.
        If IsAdded Then
            AddHandler _Stp.CommActivated, AddressOf Comm_Activated
            AddHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            ' The handler is attached to the object _Stp.Data.ModFonctWithWarning refers to right
            ' now, and RemoveHandler has to resolve that same object for the detach to work.
            AddHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, _
                     AddressOf ReadProcCompleted_ModFonctWithWarning
        Else
            RemoveHandler _Stp.CommActivated, AddressOf Comm_Activated
            RemoveHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred

            RemoveHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, _
                     AddressOf ReadProcCompleted_ModFonctWithWarning
        End If
    End Sub

    ''' <summary>
    ''' Form ä¸Šã®ã‚³ãƒ³ãƒãƒ¼ãƒãƒ³ãƒˆã‚’é™¤ã„ãŸãƒ•ã‚©ãƒ¼ãƒ ã®åˆæœŸåŒ–
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeObject()
        ' éè¡¨ç¤ºã®è¨­å®š

        ' å®Ÿæ™‚ã®è¡¨ç¤ºè¨­å®š
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ' Manual placement is needed for the saved Location set below to take effect.
        Me.StartPosition = Windows.Forms.FormStartPosition.Manual
        Me.Size = New System.Drawing.Size(908, 648)
        Me.CancelButton = Me.btnQuit
        Me.Icon = frm89Main.Icon
        Me.Font = UI.Defined.Font(8)
        Me.MaximizeBox = False
        ' The maximized bounds match the fixed size; the maximize box is disabled anyway.
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = True

        ' Text ã®è¨­å®š
        Me.Text = FormItem.Title(FormIndex.MessageList)

        ' å®Ÿæ™‚ã®è¡¨ç¤ºä½ç½®åˆæœŸåŒ–
        Me.Location = _Config.Forms.Form(12).Location
        ' If the helper reports that the saved location is not on screen, the form is placed by
        ' the primary-screen centering helper instead.
        If Not (UI.Obj.CheckFormLocationOnScreen(Me)) Then
            Me.Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If

        ' ä¸é€æ˜åº¦è¨­å®š
        Me.Opacity = _Config.Forms.Form(12).Opacity

        ' æ›´æ–°é–“éš”è¨­å®š
        Me.tmrUpdate.Interval = UI.Defined.CycleMessageUpdated

        ' StatusStripä¸Šã«ã‚ã‚‹ã€€ã€Œquitã€€ãƒœã‚¿ãƒ³ã®è¨­å®š
        ' ===
        ' ä½ç½®ã€ãƒ†ã‚­ã‚¹ãƒˆã‚’éè¡¨ç¤ºå€¤ã¸
        With gbxQuit
            ' Offsetting the group box by its own negative size puts it fully outside the client
            ' area, so the Quit button is out of sight but still works as the CancelButton.
            .Location = New Point(-.Width, -.Height)
            .Text = String.Empty
        End With

        With btnQuit
            ' The button neither triggers validation nor takes tab focus, so it never interrupts
            ' the grids.
            .CausesValidation = False
            .TabStop = False

            ' ãƒœã‚¿ãƒ³ãƒ†ã‚­ã‚¹ãƒˆã®è¨­å®š
            .Text = "&Quit"
        End With

    End Sub

    Private Sub InitializeDataGridView()
        ' dgvWarn
        With dgvWarn
            ' Sixteen 18-pixel rows give one row per warning bit.
            .RowTemplate.Height = 18

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            ' Each row holds a bit index and that bit's warning text.
            .ColumnCount = 2 ' No, Warning
            ' Header Style
            .ColumnHeadersDefaultCellStyle.Alignment = _
                                DataGridViewContentAlignment.MiddleCenter

            ' No cell style
            With .Columns(0) ' No
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = _
                                DataGridViewContentAlignment.MiddleCenter
                .Name = "No"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = 30    ' No üyü\é¶Åiï™ê´ÅjÇÃï
            End With

            ' Warning cell style
            With .Columns(1) ' Warning
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Name = "Warning"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = 150   ' Warning üyü\é¶Åiï™ê´ÅjÇÃï
            End With
            ' At -1,-1 the border sits just off the top-left edge; the width is 30*6+3 = 183, so
            ' the right edge at x=182 runs under dgvMsg's left edge at 180.
            .Location = New Point(-1, -1)
            .ImeMode = Windows.Forms.ImeMode.Disable
            .MultiSelect = False
            .ReadOnly = True
            ' Rows 0 to 15 match the WarningBitFlags indices that UpdateMessageList checks.
            .RowCount = 16
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Size = New System.Drawing.Size(30 * 6 + 3, 605)

            ' Row i shows bit i's number and its text from Warning.Strings; later updates only
            ' change the colors.
            For i As Integer = 0 To 15
                .Item(0, i).Value = i.ToString
                .Item(1, i).Value = Warning.Strings(i)
            Next
        End With

        'dgvMsg
        With dgvMsg
            .RowTemplate.Height = 18

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            ' Eight columns form four number/message pairs, each pair covering 32 consecutive
            ' codes.
            .ColumnCount = 8
            ' Header Style
            .ColumnHeadersDefaultCellStyle.Alignment = _
                                DataGridViewContentAlignment.MiddleCenter

            ' Pair i uses columns 2i and 2i+1; for example, i=2 gives columns 4 and 5.
            For i As Integer = 0 To 3
                ' No cell style
                With .Columns(i * 2 + 0) ' No
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = _
                                    DataGridViewContentAlignment.MiddleCenter
                    .Name = "No"
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .Width = 30    ' No üyü\é¶Åiï™ê´ÅjÇÃï
                End With

                ' Message cell style
                With .Columns(i * 2 + 1) ' Message
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Name = "Message"
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .Width = 150   ' Warning üyü\é¶Åiï™ê´ÅjÇÃï
                End With

            Next
            .Location = New Point(180, -1)
            .ImeMode = Windows.Forms.ImeMode.Disable
            .MultiSelect = False
            .ReadOnly = True
            .RowCount = 32
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Four pairs of 30+150 pixels plus 3 gives a width of 723.
            .Size = New System.Drawing.Size(180 * 4 + 3, 605)

            ' Here row counts column pairs. The code is row*32+i, so pair 2, row 5 shows code 69;
            ' codes 0 to 127 run down each pair in turn, and Failure.Decode supplies the text.
            For row As Integer = 0 To 3
                For i As Integer = 0 To 31
                    .Item(row * 2 + 0, i).Value = (row * 32 + i).ToString
                    .Item(row * 2 + 1, i).Value = Failure.Decode(row * 32 + i, 20)
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' StatusStrip ã®åˆæœŸåŒ–
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeStatusStrip()
        ' StatusStrip ä¸ã®é …ç›®è¿½åŠ 
        ' ===
        With Me.tsslCycle
            .AutoSize = False
            .AutoToolTip = False
            ' The cycle icon starts in the off state until the first update.
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = FormItem.ToolTipTextCycle
            .Width = 12
        End With

        With Me.tsslMsg
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleLeft
        End With

        ' å„é …ç›®ã®è¦ç´ ã‚’å®šç¾©
        ' ===

        ' Padding, padding, TrackBar, caption
        With Me.stsInfo
            Dim tssl As ToolStripStatusLabel
            tssl = New ToolStripStatusLabel()
            ' The spring label takes up the spare width, pushing the slider to the right end.
            tssl.Spring = True
            tssl.Text = String.Empty

            Dim trb As New TrackBar
            trb.BackColor = UI.Defined.ColorStatusStrip
            trb.Maximum = 100
            trb.Minimum = 25
            trb.Orientation = Orientation.Horizontal
            trb.TickStyle = System.Windows.Forms.TickStyle.None
            ' The slider starts at the opacity set in InitializeObject, for example 0.8 gives 80.
            trb.Value = CInt(Me.Opacity * 100)
            trb.Width = 50
            AddHandler trb.Scroll, AddressOf trbOpacity_Scroll
            ' The host wraps the TrackBar so it can sit in the StatusStrip as a ToolStripItem.
            Dim tslh As New ToolStripControlHost(trb)
            tslh.AutoToolTip = False
            tslh.ToolTipText = FormItem.ToolTipTextSlider

            ' Set
            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .SizingGrip = False
            .Text = String.Empty

            With .Items
                ' Clear followed by AddRange fixes the order as icon, message, spring, slider, and
                ' adding tsslMsg gives it the Owner that UpdateMessage reads.
                .Clear()
                .AddRange(New ToolStripItem() {Me.tsslCycle, _
                                               Me.tsslMsg, _
                                               tssl, _
                                               tslh})
            End With
        End With

    End Sub
#End Region

    ''' <summary>
    ''' ã‚µãƒ³ãƒ—ãƒ«è¡¨ç¤º
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowSample()
        ' ç¾æ™‚ç‚¹ã®æƒ…å ±åé›†ãƒ»è¡¨ç¤º
        ' ===

        UpdateMessage(Nothing)

        ' Gives the snapshot an empty received string and redraws the grids from it.
        With _Crnt
            .PumpSt.SetReadReceived(String.Empty, False)
            Me.UpdateMessageList(.PumpSt)
        End With

    End Sub


    ''' <summary>
    ''' hide ã‹ã‚‰ã® show æ™‚ã®å‡¦ç†
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BeginDialogProc()
        ' Both branches activate the dialog; when aborted, the icon is also set to off and the
        ' blinking no-communication message starts.
        If _Stp.IsAborted Then
            ' å¼·åˆ¶çµ‚äº†çŠ¶æ…‹

            ' å¯¾è©±å¯èƒ½
            _Dialog.Activated = True

            ' çµ‚äº†çŠ¶æ…‹è¡¨ç¤º
            With Me.tsslCycle
                .Image = My.Resources.icon_st_off_black
                .Visible = True
            End With

            Me.UpdateMessage(ShortMessage.NoCommunication, True)
        Else
            ' å¯¾è©±å¯èƒ½
            _Dialog.Activated = True
        End If
    End Sub

    ''' <summary>
    ''' Close() ã®ã‚³ãƒ¼ãƒ«ã‹ã‚‰ã€€form é–‰é–ã¾ã§ã®å‡¦ç†
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EndDialogProc()
        ' timer åœæ­¢
        Me.tmrUpdate.Stop()

        ' save form configuration
        _Config.Forms.Form(12).SaveFormProperty(Me)

        ' remove event handler
        Me.InitializeEventHandler(False)

        ' dispose self
        Me.Dispose()
    End Sub

#Region "Update form items"

    ''' <summary>
    ''' å¦ç†é–‹å§‹å‰ã®ç”»é¢ã‚¯ãƒªã‚¢å‡¦ç†
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BeginCommProc()
        ' ã‚­ãƒ£ãƒ©ã‚¯ã‚¿å…¥åŠ›å¯èƒ½çŠ¶æ…‹ã‚’å‰æã¨ã™ã‚‹
        ' æ›´æ–°ã‚¿ã‚¤ãƒãƒ¼åœæ­¢
        Me.tmrUpdate.Stop()

        ' ç”»é¢ã‚¯ãƒªã‚¢
        ' ===
        With Me.tsslMsg
            ' Stops any blinking and blanks the status text before the dialog is reactivated.
            .Text = String.Empty
        End With

        ' å—ä»˜ã‘ä»˜ã‘
        ' ===
        Me._Dialog.Activated = True
    End Sub

    ''' <summary>
    ''' message æ–‡å­—åˆ—ã®æ›´æ–°
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="IsFailed"></param>
    ''' <remarks>
    ''' dialog é–‰é–çŠ¶æ…‹ã§ set ã•ã‚ŒãŸå ´åˆã®å‹•ä½œã¯ä¿è¨¼ã•ã‚Œãªã„
    ''' </remarks>
    Private Sub UpdateMessage(ByVal Value As String, _
                              Optional ByVal IsFailed As Boolean = False)
        ' Normal mode stops the blink timer and uses the strip's own color; failure mode uses the
        ' failure color and starts the timer. Nothing shows an empty label.
        If Not (IsFailed) Then
            ' æ›´æ–°
            ' å®Ÿè¡Œä¸­ã®æ›´æ–°ã®ç ´æ£„
            Me.tmrUpdate.Stop()

            ' è¡¨ç¤º
            With Me.tsslMsg
                ' This depends on tsslMsg already being in stsInfo; Owner is unset until
                ' InitializeStatusStrip runs.
                .BackColor = .Owner.BackColor
                .Text = Value
                .Visible = True
            End With
        Else
            ' ç‚¹æ»…è¡¨ç¤ºç™»éŒ²
            With Me.tsslMsg
                .BackColor = UI.Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With

            ' æ›´æ–°ã‚¿ã‚¤ãƒãƒ¼ã‚¹ã‚¿ãƒ¼ãƒˆ
            Me.tmrUpdate.Start()
        End If
    End Sub

    ''' <summary>
    ''' åˆ—ç•ªå·ï¼‹è­¦å‘Šãƒ»ç•°å¸¸ãƒ•ãƒ©ã‚° å—ä¿¡æ™‚ã®æ›´æ–°é–‹å§‹
    ''' </summary>
    ''' <param name="Comm"></param>
    ''' <remarks></remarks>
    Private Sub CheckCommReadModFonctWithWarning(ByVal Comm As Protocol.Char.ModFonctWithWarning)
        ' A read that arrives before Shown, after FormClosing, or that failed leaves the grids
        ' unchanged.
        If _Dialog.Activated AndAlso Comm.IsReadSucceeded Then
            ' åˆå›ã®æ›´æ–°æ™‚ãƒ•ãƒ©ã‚°ã‚’æ›´æ–°
            ' ===
            _Crnt.Initialized(ValueIndex.PumpSt) = True

            ' ã‚­ãƒ£ãƒ©ã‚¯ã‚¿å€¤ã®è¨­å®š
            ' ===
            _Crnt.PumpSt.SetReadReceived(Comm.ReadReceived, False)

            ' ãƒ•ã‚©ãƒ¼ãƒ æ›´æ–°
            ' ===
            Me.UpdateMessageList(_Crnt.PumpSt)
        End If
    End Sub


    ''' <summary>
    ''' ãƒ•ã‚©ãƒ¼ãƒ ä¸Šã®ãƒ‡ãƒ¼ã‚¿è¡¨ç¤ºæ›´æ–°
    ''' </summary>
    ''' <param name="Value">æ›´æ–°ã™ã‚‹å€¤</param>
    ''' <remarks>
    ''' dialog é–‰é–çŠ¶æ…‹ã§ set ã•ã‚ŒãŸå ´åˆã®å‹•ä½œã¯ä¿è¨¼ã•ã‚Œãªã„
    ''' </remarks>
    Private Sub UpdateMessageList(ByVal Value As Protocol.Char.ModFonctWithWarning)
        ' The gate is checked again because callers other than the read check also reach this
        ' method.
        If _Dialog.Activated Then
            ' å‹•ä½œä¸­
            ' ===
            Dim MsgNum As Integer = Value.MessageNum.Unsigned
            ' One flag per possible code. A code outside 0 to 255 raises IndexOutOfRangeException,
            ' and codes 128 to 255 are counted but have no grid cell.
            Dim MsgOn(0 To 255) As Boolean

            ' MsgNum of 0 skips the loop and leaves every flag False. For example, codes 5, 40 and
            ' 127 set exactly those three entries.
            For i As Integer = 0 To MsgNum - 1
                ' Each entry must be an Item.IntItem, otherwise CType raises InvalidCastException.
                MsgOn(CType(Value.MessageCode(i), Item.IntItem).Int32) = True
            Next

            ' ãƒ‡ãƒ¼ã‚¿ä¸è¶³æ™‚UI-Threadé–‹æ”¾ï¼‹æ›´æ–°ç¶™ç¶šã®ãŸã‚ Timer åœæ­¢
            Me.tmrUpdate.Stop()

            ' è¡¨ç¤ºæƒ…å ±ã®æ›´æ–°
            ' ===

            ' Icon ã®æ›´æ–°
            With Me.tsslCycle
                ' The icon shows normal during the redraw and goes back to off at the end, so each
                ' read shows as a flash.
                .Image = My.Resources.icon_st_normal
                .Visible = True
            End With

            ' warning ã®è¡¨ç¤º
            Dim Txt1 As String, _
                Txt2 As String, _
                Txt3 As String, _
                Txt4 As String, _
                Txt5 As String

            ' For example, 2 bits, 3 messages and 1/1/1 give "Number Of Warning = 2,   Number Of
            ' Message = 3  ( Caution = 1, Warning = 1, Failure = 1 )"; False also stops any
            ' blinking.
            Txt1 = String.Format("Number Of Warning = {0}", Value.WarningBitNum.ToString)
            Txt2 = String.Format("Number Of Message = {0}", MsgNum.ToString)
            Txt3 = String.Format("Caution = {0}", Value.CautionNum.ToString)
            Txt4 = String.Format("Warning = {0}", Value.WarningNum.ToString)
            Txt5 = String.Format("Failure = {0}", Value.FailureNum.ToString)
            UpdateMessage(String.Format("{0},   {1}  ( {2}, {3}, {4} )", Txt1, Txt2, Txt3, Txt4, Txt5), False)

            ' Warning ã®æ›´æ–°
            ' ===
            For i As Integer = 0 To dgvWarn.RowCount - 1
                ' Bit i colors row i; column 0's color stands for the whole row, so both cells are
                ' only written when that color differs.
                If (Value.WarningBitFlags(i)) Then
                    ' è¨­å®šæ¸ˆã®å€¤ã¨ç•°ãªã‚‹å ´åˆã®ã¿
                    If dgvWarn.Item(0, i).Style.BackColor _
                                <> UI.Defined.ColorWarningMessage Then
                        ' ãƒ•ã‚©ãƒ¼ãƒ æ›´æ–°
                        dgvWarn.Item(0, i).Style.BackColor = _
                                    UI.Defined.ColorWarningMessage
                        dgvWarn.Item(1, i).Style.BackColor = _
                                    UI.Defined.ColorWarningMessage

                    End If
                Else
                    ' è¨­å®šæ¸ˆã®å€¤ã¨ç•°ãªã‚‹å ´åˆã®ã¿
                    If dgvWarn.Item(0, i).Style.BackColor _
                                <> UI.Defined.ColorDefaultBack Then

                        ' ãƒ•ã‚©ãƒ¼ãƒ æ›´æ–°
                        dgvWarn.Item(0, i).Style.BackColor = _
                                    UI.Defined.ColorDefaultBack
                        dgvWarn.Item(1, i).Style.BackColor = _
                                    UI.Defined.ColorDefaultBack

                    End If

                End If

            Next


            ' Message ã®æ›´æ–°
            ' ===
            For Word As Integer = 0 To (dgvMsg.ColumnCount >> 1) - 1
                For i As Integer = 0 To dgvMsg.RowCount - 1
                    If (MsgOn(Word * dgvMsg.RowCount + i)) Then
                        ' è¨­å®šæ¸ˆã®å€¤ã¨ç•°ãªã‚‹å ´åˆã®ã¿
                        If dgvMsg.Item(Word * 2 + 0, i).Style.BackColor _
                                    <> UI.Defined.ColorFailureMessage Then

                            ' ãƒ•ã‚©ãƒ¼ãƒ æ›´æ–°
                            dgvMsg.Item(Word * 2 + 0, i).Style.BackColor = _
                                                    UI.Defined.ColorFailureMessage
                            dgvMsg.Item(Word * 2 + 1, i).Style.BackColor = _
                                                    UI.Defined.ColorFailureMessage
                        End If
                    Else
                        ' è¨­å®šæ¸ˆã®å€¤ã¨ç•°ãªã‚‹å ´åˆã®ã¿
                        If dgvMsg.Item(Word * 2 + 0, i).Style.BackColor _
                                    <> UI.Defined.ColorDefaultBack Then

                            ' ãƒ•ã‚©ãƒ¼ãƒ æ›´æ–°
                            dgvMsg.Item(Word * 2 + 0, i).Style.BackColor = _
                                                    UI.Defined.ColorDefaultBack
                            dgvMsg.Item(Word * 2 + 1, i).Style.BackColor = _
                                                    UI.Defined.ColorDefaultBack

                        End If
                    End If
                Next
            Next

            ' ãƒ‡ãƒ¼ã‚¿è¡¨ç¤ºå¾Œã®å¾…æ©Ÿå‡¦ç†
            ' ã‚¢ã‚¤ã‚³ãƒ³ã§è¦‹ã¦ã„ã‚‹ã ã‘ã ã¨å¤‰åŒ–ç‚¹ã¯è¦‹ãˆãªã„ã®ã§
            ' ã‚¢ã‚¤ã‚³ãƒ³å€¤ã®å¤‰æ›´ã‚’è¦‹ã‚‹æ™‚é–“ã™ã‚‰å¾—ã‚‰ã‚Œãªã„ã®ã§å³åº§ã«æ¬¡ã®èª­ã¿å–ã‚Šã¸ç§»ã‚‹
            ' ã‚’é˜²ãã«ã¯æ›´æ–°æ™‚é–“ã‚ˆã‚Šå°ã•ÁC,ã‹ã¤ã€€èª­ã¿ã·ã‚Œãªã„ç¨‹åº¦ã®å€¤ã‚’æŒ‡å®šã™ã‚‹ã—ã‹ãªã„ã‹
            Call _Dialog.Wait(50)
            ' The icon is reset after _Dialog.Wait(50), which gives the normal icon a brief
            ' interval on screen before it returns to off.
            Me.tsslCycle.Image = My.Resources.icon_st_off_black
        End If

    End Sub

#End Region
End Class

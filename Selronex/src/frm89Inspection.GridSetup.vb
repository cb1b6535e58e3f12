' Sets up the fixed layout of the inspection form's grids and status strip, and starts and ends
' the dialog and its communication runs. Each grid initializer works in two passes, each wrapped
' in SuspendLayout/ResumeLayout. The first pass shapes the columns and grid behavior from local
' alignment and caption arrays and the sizes in Def. The second pass writes each row's fixed text.
' The state grids keep an integer key in a hidden first column beside the visible label, while the
' dialog and communication routines read the shared GlobalVariable._Stp flags, update _Dialog, and
' hand off to SetObjectEnabled, UpdateMessage, PrepareComm and EndCommProc.
Imports Selronex.Stp
Imports Selronex.Stp.UI


Partial Public Class frm89Inspection
    Inherits Form


#Region "Component Variable"

#End Region


#Region "DataGridView - Initialization"

    ''' <summary>
    ''' Builds the read-only two-column version table, with a left-aligned type label and a centered
    ''' version cell. ColumnCount comes from the alignment array, so the alignment, caption and
    ''' Def.DgvWidthItemVer entries must stay the same length. Def.DgvRowCountVer must not exceed
    ''' the seven labels in aCustomText, or the fill loop indexes past the array.
    ''' </summary>
    Private Sub InitializeDataGridViewVersion()

        Dim aCustomAlign(1) As DataGridViewContentAlignment
        Dim aCustomName(1) As String
        ' Holds seven row labels, one per row in order; the version column is left empty here.
        Dim aCustomText(6) As String

        aCustomAlign(0) = DataGridViewContentAlignment.MiddleLeft
        aCustomAlign(1) = DataGridViewContentAlignment.MiddleCenter

        aCustomName(0) = "Type"
        aCustomName(1) = "Version"

        aCustomText(0) = "Loader"
        aCustomText(1) = "Supervisor"
        aCustomText(2) = "EEPROM Format"
        aCustomText(3) = "(EEPROM)"
        aCustomText(4) = "Motor Driver"
        aCustomText(5) = "AMB Control"
        aCustomText(6) = "AMB Parameter"

        With dgvVer

            .SuspendLayout()

            ' The row height is set on the template before RowCount is assigned further down, so
            ' the rows created then take this height.
            .RowTemplate.Height = Def.DgvHeightRaw

            ' Assigning ColumnCount creates plain text-box columns; with two alignments this gives
            ' columns 0 and 1.
            .ColumnCount = aCustomAlign.Length

            Dim nIndex As Integer

            ' Each column gets a fixed width and no sorting, with its alignment and caption taken
            ' by index from the arrays above.
            For nIndex = 0 To .Columns.Count - 1 Step 1
                With .Columns(nIndex)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = aCustomAlign(nIndex)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .HeaderText = aCustomName(nIndex)
                    .Width = Def.DgvWidthItemVer(nIndex)
                End With
            Next

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .ImeMode = Windows.Forms.ImeMode.Disable

            .MultiSelect = False

            ' ReadOnly with full-row selection and MultiSelect off means a click highlights one
            ' whole row and never opens a cell for editing.
            .ReadOnly = True

            ' Setting RowCount creates the empty rows that the second pass fills; the grid's size
            ' is then set explicitly rather than fitted to its rows.
            .RowCount = Def.DgvRowCountVer
            .RowHeadersVisible = False

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .Size = New Size(Def.DgvWidthObjVer, Def.DgvHeightObjVer)

            .ResumeLayout()

        End With

        ' The second pass writes only column 0 and leaves the version cells blank.
        With dgvVer

            .SuspendLayout()

            Dim nIndex As Integer

            For nIndex = 0 To .RowCount - 1 Step 1
                .Item(0, nIndex).Value = aCustomText(nIndex)
            Next

            .ResumeLayout()

        End With

    End Sub

    ''' <summary>
    ''' Builds the four-column tuning table: a centered axis name, then three right-aligned numeric
    ''' columns. It follows the same two-pass pattern as the version grid, with widths taken from
    ''' Def.DgvWidthItemTun.
    ''' </summary>
    Private Sub InitializeDataGridViewTuning()

        Dim aCustomAlign(3) As DataGridViewContentAlignment
        Dim aCustomName(3) As String

        aCustomAlign(0) = DataGridViewContentAlignment.MiddleCenter
        aCustomAlign(1) = DataGridViewContentAlignment.MiddleRight
        aCustomAlign(2) = DataGridViewContentAlignment.MiddleRight
        aCustomAlign(3) = DataGridViewContentAlignment.MiddleRight

        aCustomName(0) = "Axis"
        aCustomName(1) = "Gain [%]"
        aCustomName(2) = "Adjust [%]"
        aCustomName(3) = "Movable Range [micro m]"

        With dgvTun

            .SuspendLayout()

            .RowTemplate.Height = Def.DgvHeightRaw

            .ColumnCount = aCustomAlign.Length

            Dim nIndex As Integer

            For nIndex = 0 To .Columns.Count - 1 Step 1
                With .Columns(nIndex)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = aCustomAlign(nIndex)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .HeaderText = aCustomName(nIndex)
                    .Width = Def.DgvWidthItemTun(nIndex)
                End With
            Next

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .ImeMode = Windows.Forms.ImeMode.Disable

            .MultiSelect = False

            .ReadOnly = True

            .RowCount = Def.DgvRowCountTun
            .RowHeadersVisible = False

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .Size = New Size(Def.DgvWidthObjTun, Def.DgvHeightObjTun)

            .ResumeLayout()

        End With

        With dgvTun

            .SuspendLayout()

            Dim nIndex As Integer

            For nIndex = 0 To .RowCount - 1 Step 1
                ' Axis names come from Stp.Item.Amb.Defined.AxisTitle by row index, so that array
                ' must hold at least Def.DgvRowCountTun entries.
                .Item(0, nIndex).Value = Stp.Item.Amb.Defined.AxisTitle(nIndex)
            Next

            .ResumeLayout()

        End With

    End Sub

    ''' <summary>
    ''' Builds the remote-input state table: a hidden key, a left-aligned signal name, and two
    ''' centered cells preset to the On and Off texts. No captions are set, because the second pass
    ''' hides the headers.
    ''' </summary>
    Private Sub InitializeDataGridViewRemIn()

        Dim aCustomAlign(3) As DataGridViewContentAlignment
        Dim aCustomKey(4) As Integer
        Dim aCustomText(4) As String

        aCustomAlign(0) = DataGridViewContentAlignment.MiddleCenter
        aCustomAlign(1) = DataGridViewContentAlignment.MiddleLeft
        aCustomAlign(2) = DataGridViewContentAlignment.MiddleCenter
        aCustomAlign(3) = DataGridViewContentAlignment.MiddleCenter

        ' Keys pair with aCustomText by index, so row 0 holds key 2 and "Start" and row 4 holds
        ' key 0 and "Power (* 2)". The row index is not the key, so a row's key has to be read
        ' from column 0.
        aCustomKey(0) = 2
        aCustomKey(1) = 3
        aCustomKey(2) = 7
        aCustomKey(3) = 5
        aCustomKey(4) = 0

        aCustomText(0) = "Start"
        aCustomText(1) = "Reset"
        aCustomText(2) = "Second Speed"
        aCustomText(3) = "Option (* 1)"
        aCustomText(4) = "Power (* 2)"

        With dgvRemIn

            .SuspendLayout()

            .RowTemplate.Height = Def.DgvHeightRaw

            .ColumnCount = aCustomAlign.Length

            Dim nIndex As Integer

            For nIndex = 0 To .Columns.Count - 1 Step 1
                With .Columns(nIndex)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = aCustomAlign(nIndex)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    ' Widths come from the shared DgvWidthItemSt table, which the option-input and
                    ' remote-output grids also use for columns 0 to 3; changing an entry resizes
                    ' all three grids.
                    .Width = Def.DgvWidthItemSt(nIndex)
                End With
            Next

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .ImeMode = Windows.Forms.ImeMode.Disable

            .MultiSelect = False

            .ReadOnly = True

            ' Def.DgvRowCountRemIn must be at most five, the length of the key and text arrays
            ' written below.
            .RowCount = Def.DgvRowCountRemIn
            .RowHeadersVisible = False

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .Size = New Size(Def.DgvWidthObjRemIn, Def.DgvHeightObjRemIn)

            .ResumeLayout()

        End With

        With dgvRemIn

            .SuspendLayout()

            ' With the headers and the key column hidden, only the label and the two state cells
            ' show, but the key can still be read through Item(0, row).
            .ColumnHeadersVisible = False
            .Columns(0).Visible = False

            Dim nIndex As Integer

            For nIndex = 0 To .RowCount - 1 Step 1
                .Item(0, nIndex).Value = aCustomKey(nIndex)
                .Item(1, nIndex).Value = aCustomText(nIndex)
                .Item(2, nIndex).Value = Stp.Defined.Text.On
                .Item(3, nIndex).Value = Stp.Defined.Text.Off
            Next

            .ResumeLayout()

        End With

    End Sub

    ''' <summary>
    ''' Builds the option-input table with the same four-column layout as the remote-input grid;
    ''' here the keys 0, 1 and 2 equal their row indices.
    ''' </summary>
    Private Sub InitializeDataGridViewOptIn()

        Dim aCustomAlign(3) As DataGridViewContentAlignment
        Dim aCustomKey(2) As Integer
        Dim aCustomText(2) As String

        aCustomAlign(0) = DataGridViewContentAlignment.MiddleCenter
        aCustomAlign(1) = DataGridViewContentAlignment.MiddleLeft
        aCustomAlign(2) = DataGridViewContentAlignment.MiddleCenter
        aCustomAlign(3) = DataGridViewContentAlignment.MiddleCenter

        aCustomKey(0) = 0
        aCustomKey(1) = 1
        aCustomKey(2) = 2

        aCustomText(0) = "OPT0"
        aCustomText(1) = "OPT1"
        aCustomText(2) = "OPT2 (* 1)"

        With dgvOptIn

            .SuspendLayout()

            .RowTemplate.Height = Def.DgvHeightRaw

            .ColumnCount = aCustomAlign.Length

            Dim nIndex As Integer

            For nIndex = 0 To .Columns.Count - 1 Step 1
                With .Columns(nIndex)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = aCustomAlign(nIndex)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .Width = Def.DgvWidthItemSt(nIndex)
                End With
            Next

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .ImeMode = Windows.Forms.ImeMode.Disable

            .MultiSelect = False

            .ReadOnly = True

            ' Def.DgvRowCountOptIn must not exceed three, the length of aCustomKey and
            ' aCustomText.
            .RowCount = Def.DgvRowCountOptIn
            .RowHeadersVisible = False

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .Size = New Size(Def.DgvWidthObjOptIn, Def.DgvHeightObjOptIn)

            .ResumeLayout()

        End With

        With dgvOptIn

            .SuspendLayout()

            .ColumnHeadersVisible = False
            .Columns(0).Visible = False

            Dim nIndex As Integer

            For nIndex = 0 To .RowCount - 1 Step 1
                .Item(0, nIndex).Value = aCustomKey(nIndex)
                .Item(1, nIndex).Value = aCustomText(nIndex)
                .Item(2, nIndex).Value = Stp.Defined.Text.On
                .Item(3, nIndex).Value = Stp.Defined.Text.Off
            Next

            .ResumeLayout()

        End With

    End Sub

    ''' <summary>
    ''' Builds the remote-output table: the same four text columns as the input grids, followed by
    ''' On and Off button columns, for six columns in all.
    ''' </summary>
    Private Sub InitializeDataGridViewRemOut()

        Dim aCustomAlign(3) As DataGridViewContentAlignment
        Dim aCustomKey(7) As Integer
        Dim aCustomText(7) As String

        aCustomAlign(0) = DataGridViewContentAlignment.MiddleCenter
        aCustomAlign(1) = DataGridViewContentAlignment.MiddleLeft
        aCustomAlign(2) = DataGridViewContentAlignment.MiddleCenter
        aCustomAlign(3) = DataGridViewContentAlignment.MiddleCenter

        ' Eight keys in a non-sequential order pair with aCustomText by index; for example, row 0
        ' carries key 12 and "Accel", and row 5 carries key 15 and "Warning".
        aCustomKey(0) = 12
        aCustomKey(1) = 11
        aCustomKey(2) = 9
        aCustomKey(3) = 8
        aCustomKey(4) = 7
        aCustomKey(5) = 15
        aCustomKey(6) = 10
        aCustomKey(7) = 14

        aCustomText(0) = "Accel"
        aCustomText(1) = "Normal"
        aCustomText(2) = "Brake"
        aCustomText(3) = "Failure N.O."
        aCustomText(4) = "Failure N.C."
        aCustomText(5) = "Warning"
        aCustomText(6) = "I/O Enable"
        aCustomText(7) = "Option"

        With dgvRemOut

            .SuspendLayout()

            .RowTemplate.Height = Def.DgvHeightRaw

            .ColumnCount = aCustomAlign.Length

            Dim nIndex As Integer

            For nIndex = 0 To .Columns.Count - 1 Step 1
                With .Columns(nIndex)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = aCustomAlign(nIndex)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .Width = Def.DgvWidthItemSt(nIndex)
                End With
            Next

            ' The button columns are appended after ColumnCount has made the four text columns, so
            ' they land at indices 4 and 5. UseColumnTextForButtonValue makes every button show
            ' the column's text instead of a cell value.
            Dim dgcOn As New DataGridViewButtonColumn
            Dim dgcOff As New DataGridViewButtonColumn

            dgcOn.Text = Stp.Defined.Text.On
            dgcOn.UseColumnTextForButtonValue = True
            dgcOn.Width = Def.DgvWidthItemSt(4)
            .Columns.Add(dgcOn)

            dgcOff.Text = Stp.Defined.Text.Off
            dgcOff.UseColumnTextForButtonValue = True
            dgcOff.Width = Def.DgvWidthItemSt(5)
            .Columns.Add(dgcOff)

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .ImeMode = Windows.Forms.ImeMode.Disable

            .MultiSelect = False

            ' ReadOnly stops cell editing, but the button columns still show their buttons in
            ' every row.
            .ReadOnly = True

            ' Def.DgvRowCountRemOut must not exceed eight, the length of the key and text arrays.
            .RowCount = Def.DgvRowCountRemOut
            .RowHeadersVisible = False

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .Size = New Size(Def.DgvWidthObjRemOut, Def.DgvHeightObjRemOut)

            .ResumeLayout()

        End With

        With dgvRemOut

            .SuspendLayout()

            .ColumnHeadersVisible = False
            .Columns(0).Visible = False

            Dim nIndex As Integer

            ' Columns 2 and 3 are text cells preset to On and Off; the buttons at 4 and 5 need no
            ' values because they draw the column text.
            For nIndex = 0 To .RowCount - 1 Step 1
                .Item(0, nIndex).Value = aCustomKey(nIndex)
                .Item(1, nIndex).Value = aCustomText(nIndex)
                .Item(2, nIndex).Value = Stp.Defined.Text.On
                .Item(3, nIndex).Value = Stp.Defined.Text.Off
            Next

            .ResumeLayout()

        End With

    End Sub

    ''' <summary>
    ''' Builds the LED output table: a hidden key, the LED name, a centered state cell, then Green,
    ''' Red, Orange and Off button columns, for seven columns in all. It uses its own row height
    ''' (DgvHeightRawLed) and width table (DgvWidthItemLed, indices 0 to 6).
    ''' </summary>
    Private Sub InitializeDataGridViewLedOut()

        Dim aCustomAlign(2) As DataGridViewContentAlignment
        Dim aCustomKey(2) As Integer
        Dim aCustomText(2) As String

        aCustomAlign(0) = DataGridViewContentAlignment.MiddleCenter
        aCustomAlign(1) = DataGridViewContentAlignment.MiddleLeft
        aCustomAlign(2) = DataGridViewContentAlignment.MiddleCenter

        ' Keys run 2, 1, 0 against the rows Power, Failure and Rotation, so key and row index
        ' match only in the middle row.
        aCustomKey(0) = 2
        aCustomKey(1) = 1
        aCustomKey(2) = 0

        aCustomText(0) = "Power"
        aCustomText(1) = "Failure"
        aCustomText(2) = "Rotation"

        With dgvLedOut

            .SuspendLayout()

            .RowTemplate.Height = Def.DgvHeightRawLed

            .ColumnCount = aCustomAlign.Length

            Dim nIndex As Integer

            For nIndex = 0 To .Columns.Count - 1 Step 1
                With .Columns(nIndex)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .DefaultCellStyle.Alignment = aCustomAlign(nIndex)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .Width = Def.DgvWidthItemLed(nIndex)
                End With
            Next

            ' The declaration order is not what counts; the Add calls below place Green at index
            ' 3, Red at 4, Orange at 5 and Off at 6.
            Dim dgcOrng As New DataGridViewButtonColumn
            Dim dgcRed As New DataGridViewButtonColumn
            Dim dgcGren As New DataGridViewButtonColumn
            Dim dgcOff As New DataGridViewButtonColumn

            dgcGren.Text = "Green"
            dgcGren.UseColumnTextForButtonValue = True
            dgcGren.Width = Def.DgvWidthItemLed(3)
            .Columns.Add(dgcGren)
            dgcRed.Text = "Red"
            dgcRed.UseColumnTextForButtonValue = True
            dgcRed.Width = Def.DgvWidthItemLed(4)
            .Columns.Add(dgcRed)
            dgcOrng.Text = "Orange"
            dgcOrng.UseColumnTextForButtonValue = True
            dgcOrng.Width = Def.DgvWidthItemLed(5)
            .Columns.Add(dgcOrng)
            dgcOff.Text = Stp.Defined.Text.Off
            dgcOff.UseColumnTextForButtonValue = True
            dgcOff.Width = Def.DgvWidthItemLed(6)
            .Columns.Add(dgcOff)

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .ImeMode = Windows.Forms.ImeMode.Disable

            .MultiSelect = False

            .ReadOnly = True

            .RowCount = Def.DgvRowCountLedOut
            .RowHeadersVisible = False

            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .Size = New Size(Def.DgvWidthObjLedOut, Def.DgvHeightObjLedOut)

            .ResumeLayout()

        End With

        With dgvLedOut

            .SuspendLayout()

            .ColumnHeadersVisible = False
            .Columns(0).Visible = False

            Dim nIndex As Integer

            For nIndex = 0 To .RowCount - 1 Step 1
                .Item(0, nIndex).Value = aCustomKey(nIndex)
                .Item(1, nIndex).Value = aCustomText(nIndex)
                ' Every row's state cell in column 2 starts as Off.
                .Item(2, nIndex).Value = Stp.Defined.Text.Off
            Next

            ' In row 0 the Red and Orange cells at columns 4 and 5 are swapped for plain text
            ' cells showing dashes, so that row offers only the Green and Off buttons. Swapping
            ' the cell object is needed, because a button column's own cells always draw the
            ' column text.
            .Item(4, 0) = New DataGridViewTextBoxCell
            .Item(4, 0).Value = "-----"
            .Item(5, 0) = New DataGridViewTextBoxCell
            .Item(5, 0).Value = "-----"

            .ResumeLayout()

        End With

    End Sub

#End Region


#Region "StatusStrip - Initialization"

    ''' <summary>
    ''' Prepares the status strip: it hides the progress bar and the cycle icon, clears the message,
    ''' and rebuilds the item list with a spring filler and an opacity slider at the right end.
    ''' </summary>
    Private Sub InitializeStatusStrip()

        With tspbProg
            ' The progress range is 0 to 12, and the bar starts at 0 and hidden.
            .Maximum = 12
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With

        With tsslCycle
            ' AutoSize is off so the 12-pixel width holds, and with ImageScaling None the icon is
            ' drawn at its own size.
            .AutoSize = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .Visible = False
            .Width = 12
        End With

        tsslMsg.Text = String.Empty

        With stsInfo

            Dim sspFill As New ToolStripStatusLabel
            With sspFill
                ' Spring makes this empty label take up the leftover width, which pushes the
                ' slider to the right edge of the strip.
                .Spring = True
                .Text = String.Empty
            End With

            ' The slider maps form opacity to 25–100 percent, so Opacity 0.8 gives Value 80
            ' through rounding to nearest. TrackBar rejects a Value outside Minimum and Maximum,
            ' so Opacity must be at least 0.25 when this runs.
            Dim trbOpcy As New TrackBar
            With trbOpcy
                .Maximum = 100
                .Minimum = 25
                .Orientation = Orientation.Horizontal
                .TickStyle = TickStyle.None
                .Value = Convert.ToInt32(Opacity * 100)
                .Width = 50
                ' Scroll is wired to trbOpacity_Scroll as the slider is built, so moving it calls
                ' that handler.
                AddHandler trbOpcy.Scroll, New EventHandler(AddressOf trbOpacity_Scroll)
            End With
            ' A TrackBar is not a ToolStripItem, so it is wrapped in a ToolStripControlHost to sit
            ' on the strip and carry a tooltip.
            Dim tshCustomTrksb As New ToolStripControlHost(trbOpcy)
            tshCustomTrksb.ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider

            With stsInfo
                .AutoSize = False
                .BackColor = UI.Defined.ColorStatusStrip
                .Font = UI.Defined.Font(8)
                .SizingGrip = False
                .ShowItemToolTips = True
                .Text = String.Empty
            End With

            With stsInfo.Items

                ' Clearing first and then adding in one call fixes the left-to-right order: cycle
                ' icon, progress bar, message, filler, slider.
                .Clear()
                .AddRange(New ToolStripItem() {tsslCycle, tspbProg, tsslMsg, sspFill, tshCustomTrksb})

                Dim nIndex As Integer

                ' AutoToolTip off stops each item from using its text as a tooltip, so with
                ' ShowItemToolTips on only explicit ToolTipText such as the slider's appears. The
                ' background is set per item so that the hosted slider matches the strip color
                ' too.
                For nIndex = 0 To stsInfo.Items.Count - 1 Step 1
                    With stsInfo.Items(nIndex)
                        .AutoToolTip = False
                        .BackColor = UI.Defined.ColorStatusStrip
                    End With
                Next

            End With

        End With

    End Sub

#End Region


#Region "Display - Controlling"

    Private Sub ShowSample()

    End Sub

#End Region


#Region "Dialog - Preparing"

    ''' <summary>
    ''' Marks the dialog active in both branches. When the communication layer has aborted, it also
    ''' re-enables the controls and shows the no-communication message.
    ''' </summary>
    Private Sub BeginDialogProc()

        If GlobalVariable._Stp.IsAborted = True Then

            _Dialog.Activated = True

            SetObjectEnabled(True)
            UpdateMessage(Stp.Defined.ShortMessage.NoCommunication, True)

        Else

            _Dialog.Activated = True

        End If

    End Sub

    ''' <summary>
    ''' Tears the dialog down in order. The timers stop first so no tick runs against a form being
    ''' disposed. Then the window properties and the init-file path are saved into the shared
    ''' configuration, the handlers are detached through InitializeEventHandler(False), and the form
    ''' is disposed.
    ''' </summary>
    Private Sub EndDialogProc()

        tmrCycle.Stop()
        tmrMsg.Stop()

        With GlobalVariable._Config
            .Forms.Form(27).SaveFormProperty(Me)
            With .Inspection
                ' PathSvc is set before SaveXml so the saved settings hold the path currently in
                ' txtInitFile.
                .PathSvc = txtInitFile.Text
                .SaveXml(GlobalVariable._Config.Inspection, Nothing)
            End With
        End With

        InitializeEventHandler(False)

        ' Dispose is the last step, and nothing on the form may be used after it.
        MyBase.Dispose()

    End Sub

#End Region


#Region "Communication - Preparing"

    ''' <summary>
    ''' Opens the initial communication run: it shows the busy cursor, moves focus to Quit, disables
    ''' controls, clears the message, resets the ProcIndex.Init indications and zeroes the progress
    ''' bar. If communication is not yet active it shows the linking message and leaves the run
    ''' open; otherwise it ends the run at once through EndCommProc(False).
    ''' </summary>
    Private Sub BeginCommProc()

        Cursor = Cursors.AppStarting
        btnQuit.Focus()

        SetObjectEnabled(False)
        UpdateMessage(Nothing, False)

        ClearIndication(ProcIndex.Init)

        UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)

        If GlobalVariable._Stp.IsActivated = False Then

            UpdateMessage(Stp.Defined.ShortMessage.NowLinking, False)

            _Dialog.Activated = True

        Else

            _Dialog.Activated = True

            EndCommProc(False)

        End If

    End Sub

    ''' <summary>
    ''' Opens a run for one operation, but only while communication is active and not aborted;
    ''' otherwise it does nothing and leaves the controls as they are. The retry counter, the step
    ''' count and the chosen operation are all set before PrepareComm(Index, False) is called.
    ''' </summary>
    Private Sub BeginCommProc(Index As ProcIndex)

        If GlobalVariable._Stp.IsAborted = False AndAlso GlobalVariable._Stp.IsActivated = True Then

            Cursor = Cursors.AppStarting
            btnQuit.Focus()

            SetObjectEnabled(False)
            UpdateMessage(Nothing, False)

            ClearIndication(Index)

            _Crnt.Retry = 0

            _Dialog.ProcCount = 0
            _Dialog.ProcIndex = Index

            ' A False result from PrepareComm ends the run at once through EndCommProc(False);
            ' otherwise the run stays open with the controls disabled.
            If PrepareComm(Index, False) = False Then
                EndCommProc(False)
            End If

        End If

    End Sub

#End Region


End Class

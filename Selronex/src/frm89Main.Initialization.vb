' Sets up the main form at run time: window frame and position, a simulated front panel (LCD,
' switch labels, LEDs, stopwatch box), a drop-down list, a background worker, a timer and the menu
' strip. InitializeObject handles window-level settings and assorted controls,
' InitializeObjectPanel builds the panel layout, and InitializeMenuStrip builds the menus. The
' three methods share the form's controls, so results depend on call order: lblBroadCast is
' centred using pnlLcd's size at the moment InitializeObject runs, and tsmiTool's visibility reads
' _IsServiceMode when InitializeMenuStrip runs. Handlers are attached with AddHandler to controls
' that persist, so running the first two methods twice would attach those handlers again and each
' event would fire them twice.
Imports Selronex.Stp

Partial Public Class frm89Main
    Inherits System.Windows.Forms.Form

#Region "Variable"

#End Region

#Region "Initialization"
    ''' <summary>
    ''' Applies window-level settings, then configures the stopwatch box, status labels, buttons,
    ''' the combo list, the worker and the hidden quit button. The location comes from saved
    ''' configuration, so _Config must already be loaded before this runs.
    ''' </summary>
    Private Sub InitializeObject()
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.StartPosition = FormStartPosition.Manual
        ' Height is fixed at 540 and width comes from Def.FormWidthMin. Combined with the
        ' FixedSingle border and the disabled maximize box, the user cannot resize the form.
        Me.Size = New Size(Def.FormWidthMin, 540)
        ' Enter clicks btnLink and Escape clicks btnQuit. This still works after btnQuit is parked
        ' off-screen further down, because CancelButton does not need the button to be visible.
        Me.AcceptButton = btnLink
        Me.CancelButton = btnQuit
        ' The icon is chosen by an exact, case-sensitive comparison of Application.CompanyName
        ' with the literal. Any other company name gets the second icon.
        If Application.CompanyName = "Selronex" Then
            Me.Icon = My.Resources.selronex_panel
        Else
            Me.Icon = My.Resources.Tellerix_Icon
        End If
        ' KeyPreview lets the form's key handlers see keystrokes before the focused child control
        ' does.
        Me.KeyPreview = True
        Me.Location = _Config.Forms.Form(6).Location
        Me.MaximizeBox = False
        ' MaximizedBounds is pinned to the size already set above (Def.FormWidthMin by 540). If
        ' the window is maximized by some route other than the disabled box, it keeps that size at
        ' the screen origin instead of filling the screen.
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Width, Me.Height)
        Me.MinimizeBox = True
        Me.Text = Application.ProductName
        ' If the restored location from the saved configuration is not on a visible screen, the
        ' form is recentred on the primary screen. This keeps a stale saved position from opening
        ' the window out of reach.
        If UI.Obj.CheckFormLocationOnScreen(Me) = False Then
            Me.Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If

        pnlExtra.Visible = False

        'Stw Panel
        With pnlStw
            ' pnlStw is a 180x46 box at (130,390) inside pnlPanel and starts hidden. lblStw and
            ' lblStwAuto below are its children, so their coordinates are relative to it.
            .Parent = pnlPanel
            .BackColor = Color.DimGray
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(130, 390)
            .Size = New Size(180, 46)
            .Visible = False
        End With

        'Serv Panel
        With lblServ
            ' These status labels start hidden and share the remarks colour. Only their visibility
            ' is expected to change later, since their position is fixed here.
            .Parent = pnlPanel
            .BackColor = UI.Defined.ColorRemarks
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(10, 415)
            .Text = "Service Mode"
            .Visible = False
        End With

        'boost mode Panel
        With lbl2ndSpd
            .Parent = pnlPanel
            .BackColor = UI.Defined.ColorRemarks
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(160, 168)
            .Text = "Second Speed Selected"
            .Visible = False
        End With

        'BroadCast
        With lblBroadCast
            .Parent = pnlPanel
            .BackColor = UI.Defined.ColorRemarks
            .BorderStyle = BorderStyle.FixedSingle
            .Text = "Available Only Start/Stop Operation"
            .Visible = False
            ' Location is computed after Text is set, so an auto-sizing label's width is as
            ' current as possible. The label is centred under pnlLcd, 5 px below it: for example,
            ' if pnlLcd sits at (30,60) and is 260x80 and the label is 100 wide, the left edge is
            ' 30 + (160 >> 1) = 110 and the top is 145. If this runs before InitializeObjectPanel
            ' sizes pnlLcd, the designer size is used instead.
            .Location = New Point(pnlLcd.Left + ((pnlLcd.Width - .Width) >> 1), pnlLcd.Top + pnlLcd.Height + 5)
        End With

        'Stw
        With lblStw
            ' AutoSize is off, so lblStw keeps its designer size at (2,2) inside pnlStw. The font
            ' keeps the existing family at 14 pt bold, and the text starts as zero elapsed time
            ' formatted by Def.FmtStw.
            .Parent = pnlStw
            .AutoSize = False
            .BackColor = Color.SteelBlue
            .BorderStyle = BorderStyle.FixedSingle
            .Font = New Font(.Font.FontFamily, 14, FontStyle.Bold)
            .ForeColor = Color.White
            .Location = New Point(2, 2)
            .Text = Def.FmtStw(TimeSpan.Zero)
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        'Stw Auto
        With lblStwAuto
            .Parent = pnlStw
            .BorderStyle = BorderStyle.FixedSingle
            .BackColor = UI.Defined.ColorStateOff
            .Font = UI.Defined.Font(FontStyle.Bold, 7)
            .ForeColor = Def.ColorSwStrings
            .Location = New Point(145, 2)
            ' lblStwAuto gets only the shared hover handlers used by the switch labels. No Click
            ' handler is attached here.
            AddHandler .MouseEnter, AddressOf lblSw_MouseEnter
            AddHandler .MouseLeave, AddressOf lblSw_MouseLeave
        End With

        With btnLink
            ' btnLink is reparented into pnlPanel at (240,10), so the coordinates are relative to
            ' that panel rather than to the form.
            .Location = New Point(240, 10)
            .Parent = pnlPanel
            .Text = Def.TextLinkTo
        End With

        ' btnStw is flat with an empty caption, so only the icon image is shown.
        With btnStw
            .BackColor = Color.LightGray
            .FlatStyle = FlatStyle.Flat
            .Image = My.Resources.icon_log_start
            .Text = String.Empty
        End With

        btnCamera.Visible = False

        ' The list is cleared before the entries are added, so a repeated call does not duplicate
        ' them. Entries are stored as the literal strings shown, in this order.
        With cboManu00

            With .Items
                .Clear()

                .Add("?D")
                .Add(" E01")
                .Add(" E02")
                .Add(" E04")

                .Add("?F")
                .Add("?L")
                .Add("?M")
                .Add("?U")
                .Add("?V")
                .Add("?c")
                .Add("?d")
                .Add("?e")
                .Add("?f")
                .Add("?g")
                .Add("?h")
                .Add("?m")

                .Add("?=")
                .Add("?[")
                .Add("?>")
                .Add("?{")
                .Add("?}")

                .Add("?00008")
                .Add("?00010")
                .Add("?00011")
                .Add("?00012")
                .Add("?00014")
                .Add("?00015")
                .Add("?00020")


                .Add("?10002")
                .Add("?10003")
                .Add("?10004")
                .Add("?1000B")
                .Add("?10010")

                .Add("?10101")
                .Add("?10102")
                .Add("?10103")
                .Add("?10104")
                .Add("?10105")
                .Add("?10109")

                .Add(" 30009")
                .Add(" 3000D")
                .Add(" 3000E")
                .Add("?3000F")
                .Add(" 3000F")

                .Add("?30015")
                .Add(" 30015****")

                .Add("?30018")
                .Add("?300180000")
                .Add("?300180001")
                .Add("?300180002")
                .Add("?300180003")
                .Add("?300180004")
                .Add(" 30018****")

                .Add("?70012")
                .Add("?70013")
                .Add(" 70013****")
                .Add("?70014")
                .Add(" 70014****")
                .Add("?70014")
                .Add(" 70015****")

                .Add("?90005")
                .Add("?90006")
                .Add("?90007")
                .Add("?90008")
                .Add("?90009")
                .Add("?90010")
                .Add("?90011")
                .Add("?90012")
                .Add("?90013")
                .Add("?90014")
                .Add("?90015")
                .Add("?90016")
                .Add("?90017")
                .Add("?900F0")
                .Add("?90100")

                .Add(" 90001")
                .Add(" 90002")
                .Add(" 90003")
                .Add("?9000A")

                .Add("?90010")
                .Add("?90011")
                .Add("?90012")
                .Add("?90013")
                .Add("?90014")
                .Add("?90015")
                .Add("?90016")
                .Add("?90017")
                .Add("?9F000")
                .Add(" 9F000")

                .Add("?9F001")
                .Add(" 9F001")
                .Add("?9F002")
                .Add(" 9F002")

                .Add(" 9FFFF")


            End With

            ' With SelectedIndex at -1 the combo opens with nothing selected, so no entry is
            ' chosen until the user picks one.
            .SelectedIndex = -1

        End With

        chkSeq.Visible = False

        '-----Timer
        tmrMsg.Interval = 100

        ' Both flags are required by BackgroundWorker: ReportProgress and CancelAsync throw
        ' InvalidOperationException when the matching flag is False.
        With bgwStw
            .WorkerReportsProgress = True
            .WorkerSupportsCancellation = True
        End With

        'GroupBox of Quit Button
        With gbxQuit
            .Parent = Me
            ' Negative coordinates equal to the group box's own size put it fully outside the
            ' client area. btnQuit inside it is therefore never seen, yet it stays reachable as
            ' the CancelButton through Escape.
            .Location = New Point(-.Width, -.Height)
            .Text = String.Empty
        End With

        'Quit Button
        With btnQuit
            .Parent = gbxQuit
            ' CausesValidation False lets Quit fire without first validating the focused control.
            ' TabStop False keeps keyboard focus from landing on the hidden button.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With

    End Sub
    ''' <summary>
    ''' Builds the nested panel layout, logo, LCD labels, switch labels and LED labels. The
    ''' coordinate arrays here are indexed by control index, so the control arrays must not be
    ''' longer than the arrays.
    ''' </summary>
    Private Sub InitializeObjectPanel()

        '-----pnlMain
        With pnlMain
            ' pnlMain is 330x450 and holds the 325x445 pnlPanel plus a same-size shadow panel. The
            ' 5 px difference leaves exactly enough room for the shadow offset.
            .Parent = Me
            .Location = New Point(15, 30)
            .Size = New Size(330, 450)
        End With

        '-----pnlPanel
        With pnlPanel
            .Parent = pnlMain
            .BackColor = Color.White
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, 0)
            .Size = New Size(325, 445)
        End With

        '-----pnlShadow
        With pnlShadow
            .Parent = pnlMain
            .BackColor = Color.DimGray
            ' pnlPanel sits at (0,0), so the shadow lands at (5,5) and shows as a 5 px dark band
            ' to the right and below the white panel.
            .Location = New Point(pnlPanel.Top + 5, pnlPanel.Left + 5)
            .Size = pnlPanel.Size
        End With

        '-----Logo
        Dim picLogo As New PictureBox
        ' The logo box is not kept in a field; once added, pnlPanel.Controls holds it. Its width
        ' is 150 and its height comes from the matching LogoHeight(150), so StretchImage scales to
        ' that computed size.
        With picLogo
            If Application.CompanyName = "Selronex" Then
                .Image = Selronex.Identity.Visual.Resource.Logo
                .Location = New Point(10, 30)
                .Size = New Size(150, Selronex.Identity.Visual.Resource.LogoHeight(150))
                .SizeMode = PictureBoxSizeMode.StretchImage
            Else
                .Image = Tellerix.Identity.Visual.Resource.Logo
                .Location = New Point(10, 30)
                .Size = New Size(150, Tellerix.Identity.Visual.Resource.LogoHeight(150))
                .SizeMode = PictureBoxSizeMode.StretchImage
            End If
        End With
        pnlPanel.Controls.Add(picLogo)

#Region "LCD"
        '-----LCD
        Dim DevLeft As Integer() = {10, 20, 5}
        ' Each (DevLeft(i), DevTop(i)) pair places one LCD label: warning at (10,10), upper line
        ' at (20,10) sized 220x30, and lower line at (5,45) sized 250x25. All three fit in the
        ' 260x80 LCD: 20+220=240 and 5+250=255 across, 45+25=70 down.
        Dim DevTop As Integer() = {10, 10, 45}
        Dim LcdSize As New Size(260, 80)
        Dim LcdUpperSize As New Size(220, 30)

        ' The LCD starts with the off image. Only its size and parent are set here, so its
        ' position within pnlPanel comes from the designer.
        With pnlLcd
            .BackgroundImage = Def.ImgLcdOff
            .Parent = pnlPanel
            .Size = LcdSize
        End With

        With lblLcdWarn
            .BackColor = Color.Transparent
            .Font = New Font("Courier New", 12.5, FontStyle.Bold)
            .Location = New Point(DevLeft(0), DevTop(0))
            .Parent = pnlLcd
            .Text = "W"
            .Visible = False
        End With

        With lblLcdUp
            .AutoSize = False
            .BackColor = Color.Transparent
            .Font = New Font("Courier New", 15, FontStyle.Bold)
            .Location = New Point(DevLeft(1), DevTop(1))
            .Parent = pnlLcd
            .Size = LcdUpperSize
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With lblLcdLo
            .AutoSize = False
            .BackColor = Color.Transparent
            .Font = New Font("Courier New", 12, FontStyle.Bold)
            .Location = New Point(DevLeft(2), DevTop(2))
            .Parent = pnlLcd
            .Size = New Size(250, 25)
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        ' lblWarnList gets styling only and starts hidden. Its parent and location are left as the
        ' designer set them.
        With lblWarnList
            .BackColor = Color.LightYellow
            .BorderStyle = BorderStyle.FixedSingle
            .Font = New Font(.Font.FontFamily, 10, FontStyle.Italic)
            .ForeColor = Color.DarkBlue
            .Visible = False
        End With
#End Region

#Region "Stw Switch"
        '-----Switch
        Dim SwLeft As Integer() = {10, 95, 110, 180, 180, 250, 250}
        ' Index i of the switch labels uses (SwLeft(i), SwTop(i)); for example, index 2 goes to
        ' (110,240). Both arrays hold 7 entries, so _lblSw must have at most 7 elements or the
        ' loop throws IndexOutOfRangeException.
        Dim SwTop As Integer() = {310, 310, 240, 240, 310, 240, 310}
        Dim SizeSwBig As New Size(60, 60)
        Dim SizeSwSmall As New Size(75, 60)

        For Ndx As Integer = 0 To _lblSw.Count - 1
            With _lblSw(Ndx)
                .AutoSize = False
                .Location = New Point(SwLeft(Ndx), SwTop(Ndx))
                .TextAlign = ContentAlignment.MiddleCenter

                ' Index 0 gets the start image and index 1 the stop image, both at 75x60 in 11 pt
                ' bold. Index 1 alone uses white text. Every other index gets the generic image at
                ' 60x60 and keeps its current font size, made bold.
                Select Case Ndx
                    Case 0
                        .Font = New Font(.Font.FontFamily, 11, FontStyle.Bold)
                        .ForeColor = Def.ColorSwStrings
                        .Image = Def.ImgSwStartOff
                        .Parent = pnlPanel
                        .Size = SizeSwSmall
                    Case 1
                        .Font = New Font(.Font.FontFamily, 11, FontStyle.Bold)
                        .ForeColor = Color.White
                        .Image = Def.ImgSwStopOff
                        .Parent = pnlPanel
                        .Size = SizeSwSmall
                    Case Else
                        .Font = New Font(.Font.FontFamily, .Font.Size, FontStyle.Bold)
                        .ForeColor = Def.ColorSwStrings
                        .Image = Def.ImgSwOtherOff
                        .Parent = pnlPanel
                        .Size = SizeSwBig
                End Select

                ' Every switch label gets the same five handlers, so those handlers must work out
                ' which switch raised the event from the sender.
                AddHandler .Click, AddressOf lblSw_Click
                AddHandler .MouseEnter, AddressOf lblSw_MouseEnter
                AddHandler .MouseLeave, AddressOf lblSw_MouseLeave
                AddHandler .MouseDown, AddressOf lblSw_MouseDown
                AddHandler .MouseUp, AddressOf lblSw_MouseUp
            End With
        Next
#End Region

#Region "LED"
        '-----LED
        Dim LedLeft As Integer() = {7, 53, 90, 165, 245}
        ' The LED arrays hold 5 entries. Both _lblLedDev and _lblLedName index into them, so
        ' neither may exceed 5 elements.
        Dim LedTop As Integer() = {7, 7, 200, 200, 200}
        Dim SizeLedSmall As New Size(14, 14)
        Dim SizeLedBig As New Size(20, 20)

        For Ndx As Integer = 0 To _lblLedDev.Count - 1
            With _lblLedDev(Ndx)
                .BackColor = Color.Transparent
                .BorderStyle = BorderStyle.None

                ' LEDs 0 and 1 are children of switch labels 0 and 1, so their (7,7) and (53,7)
                ' positions are inside those 75-wide switches. Moving a switch therefore carries
                ' its LED along. The other LEDs sit directly on pnlPanel.
                Select Case Ndx
                    Case 0 'LED_RdSTART
                        .Image = Def.ImgLedRdOff
                        .Parent = _lblSw(0)
                        .Size = SizeLedSmall
                    Case 1 'LED_RdSTOP 
                        .Image = Def.ImgLedRdOff
                        .Parent = _lblSw(1)
                        .Size = SizeLedSmall
                    Case Else
                        .Image = Def.ImgLedSqOff
                        .Parent = pnlPanel
                        .Size = SizeLedBig
                End Select

                ' Location is assigned after Parent in every case, so the coordinates are always
                ' read relative to the parent chosen just above.
                .Location = New Point(LedLeft(Ndx), LedTop(Ndx))

            End With
        Next

        For Ndx As Integer = 0 To _lblLedName.Count - 1
            With _lblLedName(Ndx)
                .BackColor = Color.Transparent
                .BorderStyle = BorderStyle.None

                Select Case Ndx
                    Case 0
                        .Font = New Font(.Font.FontFamily, 9)
                        ' The name sits 20 px right of LED 0, at (27,7) inside the start switch.
                        .Location = New Point(LedLeft(Ndx) + 20, LedTop(Ndx))
                        .Parent = _lblSw(0)
                        AddHandler .Click, AddressOf lblLedName_Click
                        AddHandler .MouseEnter, AddressOf lblSw_MouseEnter
                        AddHandler .MouseLeave, AddressOf lblSw_MouseLeave
                        ' Names 0 and 1 sit on top of the switch labels and would otherwise
                        ' swallow clicks. They get their own click and press handlers plus the
                        ' switches' hover handlers, so hovering over the text behaves like
                        ' hovering over the switch.
                        AddHandler .MouseDown, AddressOf lblLedName_MouseDown
                        AddHandler .MouseUp, AddressOf lblLedName_MouseUp
                    Case 1
                        .Font = New Font(.Font.FontFamily, 9)
                        ' The name sits to the left of LED 1: 53 - 48 = 5, so it starts at (5,7)
                        ' inside the stop switch. This keeps it within the 75 px width.
                        .Location = New Point(LedLeft(Ndx) - 48, LedTop(Ndx))
                        .Parent = _lblSw(1)
                        AddHandler .Click, AddressOf lblLedName_Click
                        AddHandler .MouseEnter, AddressOf lblSw_MouseEnter
                        AddHandler .MouseLeave, AddressOf lblSw_MouseLeave
                        AddHandler .MouseDown, AddressOf lblLedName_MouseDown
                        AddHandler .MouseUp, AddressOf lblLedName_MouseUp
                    Case Else
                        ' The other names go 20 px right and 2 px below their LED on pnlPanel; for
                        ' example, index 2 lands at (110,202). They get no handlers.
                        .Location = New Point(LedLeft(Ndx) + 20, LedTop(Ndx) + 2)
                        .Parent = pnlPanel
                End Select

            End With
        Next
#End Region

    End Sub
    ''' <summary>
    ''' Builds the four top-level menus from new items on each call. Because every DropDownItems and
    ''' Items collection is cleared first, a repeated call replaces the menus rather than
    ''' duplicating them.
    ''' </summary>
    Private Sub InitializeMenuStrip()
        With tsmiFile

            Dim tsmiConf As New ToolStripMenuItem
            Dim tsmiExit As New ToolStripMenuItem
            Dim tsmiLink As New ToolStripMenuItem

            '-----tsmiLink
            With tsmiLink
                .Text = Def.TextLinkTo
                AddHandler .Click, AddressOf tsmiFileLink_Click
            End With

            '-----tsmiConf
            With tsmiConf
                .Text = "PC Config"
                AddHandler .Click, AddressOf tsmiFileConf_Click
            End With

            '-----tsmiExit
            With tsmiExit
                .Text = "Exit"
                AddHandler .Click, AddressOf tsmiFileExit_Click
            End With

            '-----tsmiFile
            .Text = "&File"

            ' Separators split the File menu into three groups: link, configuration and exit.
            With .DropDownItems
                .Clear()
                .AddRange(New ToolStripItem() {tsmiLink, New ToolStripSeparator, _
                                                      tsmiConf, New ToolStripSeparator, _
                                                      tsmiExit})
            End With

            ' The loop covers every dropdown entry, including the ToolStripSeparator instances, so
            ' separators also get a transparent background.
            For Ndx As Integer = 0 To .DropDownItems.Count - 1
                With .DropDownItems.Item(Ndx)
                    .AutoToolTip = False
                    .BackColor = Color.Transparent
                End With
            Next
        End With

        '-----tsmiOpt
        With tsmiOpt

            Dim tsmiInfo As New ToolStripMenuItem
            Dim tsmiUser As New ToolStripMenuItem
            Dim tsmiMeas As New ToolStripMenuItem

            '-----tsmiInfo
            With tsmiInfo
                .Text = "Pump Information"
                AddHandler .Click, AddressOf tsmiOptInfo_Click
            End With

            '-----tsmiUser
            With tsmiUser
                .Text = "User Option"
                AddHandler .Click, AddressOf tsmiOptUser_Click
            End With

            '-----tsmiMeas
            With tsmiMeas
                .Text = "Measurement"
                AddHandler .Click, AddressOf tsmiOptMeas_Click
            End With

            '-----tsmiOpt
            .Text = "&Option"

            With .DropDownItems
                .Clear()
                .AddRange(New ToolStripItem() {tsmiInfo, tsmiUser, tsmiMeas})
            End With

            For Ndx As Integer = 0 To .DropDownItems.Count - 1
                With .DropDownItems.Item(Ndx)
                    .AutoToolTip = False
                    .BackColor = Color.Transparent
                End With
            Next
        End With

        '-----tsmiTool
        With tsmiTool

            Dim tsmiEep As New ToolStripMenuItem
            Dim tsmiSeq As New ToolStripMenuItem
            Dim tsmiDiag As New ToolStripMenuItem
            Dim tsmiIns As New ToolStripMenuItem
            Dim tsmiFw As New ToolStripMenuItem
            Dim tsmiAmb As New ToolStripMenuItem
            Dim tsmiMtr As New ToolStripMenuItem

            '-----tsmiAmb
            With tsmiAmb

                ' The AMB entry is itself a submenu. Its six items are built and styled here
                ' before tsmiAmb is added to the Tool menu below.
                Dim tsmiAmbMoni As New ToolStripMenuItem
                Dim tsmiAmbCtrl As New ToolStripMenuItem
                Dim tsmiAmbOsc As New ToolStripMenuItem
                Dim tsmiAmbFft As New ToolStripMenuItem
                Dim tsmiAmbMem As New ToolStripMenuItem
                Dim tsmiAmbHandle As New ToolStripMenuItem

                '-----tsmiAmbMoni
                With tsmiAmbMoni
                    .Text = "Monitor"
                    AddHandler .Click, AddressOf tsmiToolAmbMoni_Click
                End With

                '-----tsmiAmbCtrl
                With tsmiAmbCtrl
                    .Text = "Control"
                    AddHandler .Click, AddressOf tsmiToolAmbCtrl_Click
                End With

                '-----tsmiAmbOsc
                With tsmiAmbOsc
                    .Text = "OSC"
                    AddHandler .Click, AddressOf tsmiToolAmbOsc_Click
                End With

                '-----tsmiAmbFft
                With tsmiAmbFft
                    .Text = "FFT"
                    AddHandler .Click, AddressOf tsmiToolAmbFft_Click
                End With

                '-----tsmiAmbMem
                With tsmiAmbMem
                    .Text = "Memory Editor"
                    AddHandler .Click, AddressOf tsmiToolAmbMem_Click
                End With

                '-----tsmiAmbHandle
                With tsmiAmbHandle
                    .Text = "Handle"
                    AddHandler .Click, AddressOf tsmiToolAmbHandle_Click
                End With

                '-----tsmiAmb
                .Text = "AMB Control"

                With .DropDownItems
                    .Clear()
                    .AddRange(New ToolStripItem() {tsmiAmbMoni, tsmiAmbCtrl, tsmiAmbOsc, tsmiAmbFft, tsmiAmbMem, tsmiAmbHandle})
                End With

                For Ndx As Integer = 0 To .DropDownItems.Count - 1
                    With .DropDownItems.Item(Ndx)
                        .AutoToolTip = False
                        .BackColor = Color.Transparent
                    End With
                Next
            End With

            '-----tsmiMtr
            With tsmiMtr

                ' The motor driver submenu follows the same pattern with three items.
                Dim tsmiMtrMoni As New ToolStripMenuItem
                Dim tsmiMtrMem As New ToolStripMenuItem
                Dim tsmiMtrChart As New ToolStripMenuItem

                '-----tsmiMtrMoni
                With tsmiMtrMoni
                    .Text = "Monitor/Control"
                    AddHandler .Click, AddressOf tsmiToolMtrMoni_Click
                End With

                '-----tsmiMtrMem
                With tsmiMtrMem
                    .Text = "Memory Editor"
                    AddHandler .Click, AddressOf tsmiToolMtrMem_Click
                End With

                '-----tsmiMtrChart
                With tsmiMtrChart
                    .Text = "Chart"
                    AddHandler .Click, AddressOf tsmiToolMtrChart_Click
                End With

                '-----tsmiMtr
                .Text = "Motor Driver"

                With .DropDownItems
                    .Clear()
                    .AddRange(New ToolStripItem() {tsmiMtrMoni, tsmiMtrMem, tsmiMtrChart})
                End With

                For Ndx As Integer = 0 To .DropDownItems.Count - 1
                    With .DropDownItems.Item(Ndx)
                        .AutoToolTip = False
                        .BackColor = Color.Transparent
                    End With
                Next
            End With


            '-----tsmiEep
            With tsmiEep
                .Text = "EEPROM"
                AddHandler .Click, AddressOf tsmiToolEep_Click
            End With

            '-----tsmiSeq
            With tsmiSeq
                .Text = "Sequence"
                AddHandler .Click, AddressOf tsmiToolSeq_Click
            End With

            '-----tsmiDiag
            With tsmiDiag
                .Text = "Diagnostic"
                AddHandler .Click, AddressOf tsmiToolDiag_Click
            End With

            '-----tsmiIns
            With tsmiIns
                .Text = "Manual Inspection"
                AddHandler .Click, AddressOf tsmiToolIns_Click
            End With

            '-----tsmiFw
            With tsmiFw
                .Text = "Firmware"
                AddHandler .Click, AddressOf tsmiToolFw_Click
            End With

            '-----tsmiTool
            .AutoToolTip = False
            .Text = "&Tool"

            With .DropDownItems
                .Clear()
                .AddRange(New ToolStripItem() {tsmiAmb, tsmiMtr, tsmiEep, tsmiSeq, tsmiDiag, tsmiIns, tsmiFw})
            End With

            For Ndx As Integer = 0 To .DropDownItems.Count - 1
                With .DropDownItems.Item(Ndx)
                    .AutoToolTip = False
                    .BackColor = Color.Transparent
                End With
            Next
        End With

        '-----tsmiHelp
        With tsmiHelp

            Dim tsmiHelpHelp As New ToolStripMenuItem
            Dim tsmiHelpAbout As New ToolStripMenuItem

            '-----tsmiHelpHelp
            With tsmiHelpHelp
                .Text = "Help"
                AddHandler .Click, AddressOf tsmiHelpHelp_Click
            End With

            '-----tsmiHelpAbout
            With tsmiHelpAbout
                .Text = "About"
                AddHandler .Click, AddressOf tsmiHelpAbout_Click
            End With

            '-----tsmiHelp
            .Text = "&Help"

            With .DropDownItems
                .Clear()
                .AddRange(New ToolStripItem() {tsmiHelpHelp, tsmiHelpAbout})
            End With

            For Ndx As Integer = 0 To .DropDownItems.Count - 1
                With .DropDownItems.Item(Ndx)
                    .AutoToolTip = False
                    .BackColor = Color.Transparent
                End With
            Next
        End With

        With mnuMain
            .BackColor = UI.Defined.ColorMenuStrip
            ' The menu font is a new Font using the form's family and size, so later changes to
            ' Me.Font do not affect it.
            .Font = New Font(Me.Font.FontFamily, Me.Font.Size)
            ' ShowItemToolTips is on for the strip, but AutoToolTip is switched off on every item
            ' set up here, so no tooltip text is generated automatically from item captions.
            .ShowItemToolTips = True

            With .Items
                .Clear()
                ' The top-level order is File, Option, Tool, Help, set by this array.
                .AddRange(New ToolStripItem() {tsmiFile, tsmiOpt, tsmiTool, tsmiHelp})
            End With

            For Ndx As Integer = 0 To .Items.Count - 1
                With .Items.Item(Ndx)
                    .AutoToolTip = False
                    .BackColor = Color.Transparent
                End With
            Next
        End With

        ' The Tool menu is shown only when _IsServiceMode is True at the moment this runs. The
        ' value is read once, so a later change to the flag needs this visibility to be set again.
        tsmiTool.Visible = _IsServiceMode

    End Sub
#End Region

End Class

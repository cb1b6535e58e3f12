' Builds and maintains the main form's status strip, its operation drop-down menu and the
' tuning-error list, and moves link settings from the stored configuration into the `_Stp`
' transport. The Initialize routines create the menu items in a fixed order. Later routines then
' reach those items by position in `tsddbOpr.DropDownItems` (0 pump, 1 second speed, 2 separator,
' 3 communication, 4 service mode, 5 stopwatch), so that order must not change. The service-mode
' flag controls what shows on the strip and which operation items are visible. `ProcBeforeComm`,
' `PauseComm` and `Link` switch menu states around a connection, and `EndDialogProc` saves
' configuration and ends the process.
Imports Selronex.Stp
Imports Selronex.Stp.Device
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.Char
Imports Selronex.Stp.UI

Partial Public Class frm89Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the strip in its final order: info label, hosted address combo, spring label,
    ''' operation drop-down. `ShowSample` and `UpdateStatusStripItem` depend on that order.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        tsslInfo.Text = String.Empty

        With cboAddr
            .AutoSize = False
            ' The display and value members are set before `DataSource`, so the binding uses them
            ' as soon as the table is attached.
            .DisplayMember = Stp.Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .IntegralHeight = False
            .MaxDropDownItems = 10
            .ValueMember = Stp.Defined.Text.ValueMember
            .Width = 50
            .DataSource = Stp.Defined.Rs485Id.DataTable(True, True)
            .BringToFront()
        End With

        ' Wrapping the combo in a `ToolStripControlHost` lets an ordinary `ComboBox` sit inside
        ' the `StatusStrip` next to the info label.
        Dim iHost As New ToolStripControlHost(cboAddr)

        With tsddbOpr
            Dim iPump As New ToolStripMenuItem
            Dim iSpd, iComm, iServ, iStw As ToolStripMenuItem

            ' The pump submenu order (Start, Stop, Reset, Tuning) matters.
            ' `SetObjectEnabledBroadCast` enables items 0 and 1, and `UpdateStatusStripItem` hides
            ' item 3 outside service mode.
            With iPump
                Dim iStart As New ToolStripMenuItem
                iStart.Image = My.Resources.icon_f2
                iStart.Text = "Start"
                AddHandler iStart.Click, AddressOf tsmiOprPumpStart_Click

                Dim iStop As New ToolStripMenuItem
                iStop.Image = My.Resources.icon_f3
                iStop.Text = "Stop"
                AddHandler iStop.Click, AddressOf tsmiOprPumpStop_Click

                Dim iReset As New ToolStripMenuItem
                iReset.Image = My.Resources.icon_f4
                iReset.Text = "Reset"
                AddHandler iReset.Click, AddressOf tsmiOprPumpReset_Click

                Dim iTun As New ToolStripMenuItem
                iTun.Text = "Tuning"
                AddHandler iTun.Click, AddressOf tsmiOprPumpTun_Click

                .AutoToolTip = False
                .Text = "Pump Operation"

                With .DropDownItems
                    .Clear()
                    .AddRange({iStart, iStop, iReset, iTun})
                End With

                ' Each submenu gets the same pass, so child items match the strip's colour and
                ' show no automatic tooltips.
                For iB As Integer = 0 To .DropDownItems.Count - 1
                    With .DropDownItems(iB)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With

            iSpd = New ToolStripMenuItem
            With iSpd
                Dim iSel As New ToolStripMenuItem
                iSel.Image = My.Resources.icon_f5
                iSel.Text = "Selected"
                AddHandler iSel.Click, AddressOf tsmiOprSpd2nd_Click

                Dim iNotSel As New ToolStripMenuItem
                iNotSel.Image = My.Resources.icon_f6
                iNotSel.Text = "Not Selected"
                AddHandler iNotSel.Click, AddressOf tsmiOprSpdOrg_Click

                .Text = "Second Speed Selection"

                With .DropDownItems
                    .Clear()
                    .AddRange({iSel, iNotSel})
                End With

                For iB As Integer = 0 To .DropDownItems.Count - 1
                    With .DropDownItems(iB)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With

            iComm = New ToolStripMenuItem
            With iComm
                ' Pause starts enabled and Resume disabled. `PauseComm` swaps them, so at any time
                ' only the action that fits the current pause state can be clicked.
                Dim iPause As New ToolStripMenuItem
                iPause.Enabled = True
                iPause.Image = My.Resources.icon_pause
                iPause.Text = "Pause"
                AddHandler iPause.Click, AddressOf tsmiOprCommPause_Click

                Dim iResume As New ToolStripMenuItem
                iResume.Enabled = False
                iResume.Image = My.Resources.icon_resume
                iResume.Text = "Resume"
                AddHandler iResume.Click, AddressOf tsmiOprCommResume_Click

                .Image = My.Resources.icon_comm
                .Text = "Communication"

                With .DropDownItems
                    .Clear()
                    .AddRange({iPause, iResume})
                End With

                For iB As Integer = 0 To .DropDownItems.Count - 1
                    With .DropDownItems(iB)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With

            iServ = New ToolStripMenuItem
            With iServ
                Dim iEnter As New ToolStripMenuItem
                iEnter.Text = "Enter"
                AddHandler iEnter.Click, AddressOf tsmiOptServEnter_Click

                Dim iExit As New ToolStripMenuItem
                iExit.Text = "Exit"
                AddHandler iExit.Click, AddressOf tsmiOptServExit_Click

                .Image = My.Resources.icon_service
                .Text = "Service Mode"

                With .DropDownItems
                    .Clear()
                    .AddRange({iEnter, iExit})
                End With

                For iB As Integer = 0 To .DropDownItems.Count - 1
                    With .DropDownItems(iB)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With

            iStw = New ToolStripMenuItem
            iStw.Image = My.Resources.icon_stopwatch
            iStw.Text = "Stopwatch"
            AddHandler iStw.Click, AddressOf tsmiOprStw_Click

            .Text = "Operation"

            With .DropDownItems
                .Clear()
                ' The separator at index 2 is a `ToolStripSeparator`, not a menu item. Code that
                ' casts these items must skip it, which is why index 2 is only hidden and never
                ' cast.
                .AddRange(New ToolStripItem() {iPump, iSpd, New ToolStripSeparator(), iComm, iServ, iStw})
            End With

            For iB As Integer = 0 To .DropDownItems.Count - 1
                With .DropDownItems(iB)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                End With
            Next
        End With

        With stsInfo
            Dim iSpring As New ToolStripStatusLabel
            ' `Spring` makes this empty label take up the leftover width, which pushes the
            ' operation drop-down to the right end of the strip.
            iSpring.Spring = True
            iSpring.Text = String.Empty

            .AutoSize = False
            .BackColor = Stp.UI.Defined.ColorStatusStrip
            .Font = Stp.UI.Defined.Font(9)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty

            With .Items
                .Clear()
                .AddRange(New ToolStripItem() {tsslInfo, iHost, iSpring, tsddbOpr})
            End With

            For iB As Integer = 0 To .Items.Count - 1
                With .Items(iB)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Sets up a fixed reference table of tuning error numbers 08–27, each with an axis and a
    ''' cause. The list starts hidden and is placed in the bottom-right corner of `pnlMain`.
    ''' </summary>
    Private Sub InitializeTuningErrorList()
        With lvwTunErr
            .Parent = pnlMain
            .BringToFront()
            .Visible = False
            ' The new font keeps the current family and only sets the size to 8.
            .Font = New Font(.Font.FontFamily, 8)
            .FullRowSelect = True
            .GridLines = True
            .Sorting = SortOrder.None
            .View = View.Details

            With .Columns
                .Clear()
                ' A WinForms `ListView` always left-aligns its first column. This zero-width first
                ' column, with an empty first cell in every row, lets the visible "No" column be
                ' centred.
                .Add(String.Empty, 0)
                .Add("No", 30, HorizontalAlignment.Center)
                .Add("Axis", 35, HorizontalAlignment.Center)
                .Add("Description", 100, HorizontalAlignment.Left)
            End With

            With .Items
                .Clear()
                .Add(New ListViewItem({String.Empty, "08", "Z", "Centering"}))
                .Add(New ListViewItem({String.Empty, "09", "Z", "Timeout"}))
                .Add(New ListViewItem({String.Empty, "10", "Z", "Current Sensor"}))
                .Add(New ListViewItem({String.Empty, "11", "Z", "Position Sensor"}))
                .Add(New ListViewItem({String.Empty, "12", "Xh", "Current Sensor"}))
                .Add(New ListViewItem({String.Empty, "13", "Xh", "Position Sensor"}))
                .Add(New ListViewItem({String.Empty, "14", "Yh", "Current Sensor"}))
                .Add(New ListViewItem({String.Empty, "15", "Yh", "Position Sensor"}))
                .Add(New ListViewItem({String.Empty, "16", "Xb", "Current Sensor"}))
                .Add(New ListViewItem({String.Empty, "17", "Xb", "Position Sensor"}))
                .Add(New ListViewItem({String.Empty, "18", "Yb", "Current Sensor"}))
                .Add(New ListViewItem({String.Empty, "19", "Yb", "Position Sensor"}))
                .Add(New ListViewItem({String.Empty, "20", "Xh", "Centering"}))
                .Add(New ListViewItem({String.Empty, "21", "Xh", "Timeout"}))
                .Add(New ListViewItem({String.Empty, "22", "Yh", "Centering"}))
                .Add(New ListViewItem({String.Empty, "23", "Yh", "Timeout"}))
                .Add(New ListViewItem({String.Empty, "24", "Xb", "Centering"}))
                .Add(New ListViewItem({String.Empty, "25", "Xb", "Timeout"}))
                .Add(New ListViewItem({String.Empty, "26", "Yb", "Centering"}))
                .Add(New ListViewItem({String.Empty, "27", "Yb", "Timeout"}))
            End With

            ' Width is the sum of the visible columns plus 4: 30 + 35 + 100 + 4 = 169 pixels. The
            ' height is fixed at 368.
            .Size = New Size(.Columns(1).Width + .Columns(2).Width + .Columns(3).Width + 4, 368)
            ' The size must be set first, because the location is computed from it. With a
            ' 169-wide list, the left edge is `pnlMain.Width` − 179, leaving a 10-pixel margin on
            ' the right and at the bottom.
            .Location = New Point(pnlMain.Width - .Width - 10, pnlMain.Height - .Height - 10)
        End With
    End Sub

    ''' <summary>
    ''' Copies the link configuration into the transport's transaction, serial port and socket
    ''' settings. `ProcBeforeComm` calls this before each connection, so edits made while
    ''' disconnected take effect on the next link.
    ''' </summary>
    Private Sub InitializeCommSettings()
        ' The address combo is visible only in service mode. In other modes the stored RS-485 ID
        ' is kept, not the combo's value.
        If cboAddr.Visible Then
            _Config.Link.Rs485Id = Convert.ToInt32(cboAddr.SelectedValue)
        End If

        With _Stp.TransSettings
            .RS485ID = _Config.Link.Rs485Id
            .IsSocketLinked = _Config.Link.IsSocketLinked
        End With

        With _Stp.SerialPort.Settings
            .PortName = _Config.Link.PortName
            ' The port always opens at `BaudRateBase`. `UpdateStatusStripItem` may instead show
            ' `BaudRateSwitch` when switching is enabled.
            .BaudRate = _Config.Link.BaudRateBase

            ' Only when the custom-COM flag is set are the configured data bits, stop bits and
            ' parity used. Otherwise the library defaults replace them, whatever values are
            ' stored.
            If _Config.Link.IsOtherComConfigUsed Then
                .DataBits = _Config.Link.DataBits
                .StopBits = _Config.Link.StopBits
                .Parity = _Config.Link.Parity
            Else
                .DataBits = Stp.Config.Link.DefaultDataBits
                .StopBits = Stp.Config.Link.DefaultStopBits
                .Parity = Stp.Config.Link.DefaultParity
            End If
        End With

        With _Stp.Socket.Settings
            .IpAddress = _Config.Link.IpAddress
            .IpPort = _Config.Link.IpPort
        End With
    End Sub

#Region "  Version  "
    Private Sub SetAdminItem()
        btnDebugParam.Visible = _IsAdminMode
        btnDebugValue.Visible = _IsAdminMode
        btnDebugProtocol.Visible = _IsAdminMode
    End Sub

    ''' <summary>
    ''' After changing the tool menu's visibility, the strip is refreshed so its text, address combo
    ''' and operation items follow the same service-mode flag.
    ''' </summary>
    Private Sub SetServiceItem()
        tsmiTool.Visible = _IsServiceMode

        UpdateStatusStripItem()
    End Sub

    Private Sub SetConfig()
        cboAddr.SelectedValue = _Config.Link.Rs485Id

        ' The main configuration is initialised before its stopwatch flags are read below.
        _Config.Main.Initialize(_Config.Main, Nothing)
        ' The stopwatch is shown only when both service mode and the stored setting allow it.
        ' Outside service mode it stays hidden even if `StwVisible` is true.
        SetStopwatchVisible(_IsServiceMode AndAlso _Config.Main.StwVisible)
        SetStopwatchAuto(_Config.Main.StwAuto)
    End Sub

    ''' <summary>
    ''' Fills the form with fixed sample data (menu captions, port text and received frames), using
    ''' the same display paths as live data. The local flags choose which sample frames are loaded.
    ''' </summary>
    Private Sub ShowSample()
        Dim iRet As Integer = 1
        Dim isTun As Boolean = False
        Dim isTunAckH As Boolean = False
        Dim isLHP As Boolean = False
        Dim errCount As Integer = 0

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Main

        mnuMain.Items(0).Text = "File"
        mnuMain.Items(1).Text = "Option"
        mnuMain.Items(2).Text = "Tool"
        mnuMain.Items(3).Text = "Help"

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Status strip

        cboAddr.Text = "N/A"

        Dim iPortName As String = "COM1"
        ' The sample baud text is taken from the library's baud-rate strings at index 3.
        Dim iBaudRate As String = Stp.Defined.BaudRate.Strings(3)

        If _IsServiceMode Then
            ' `stsInfo.Items(0)` is `tsslInfo`, because of the item order set in
            ' `InitializeStatusStrip`. In service mode the text ends with "Multi:", which labels
            ' the address combo beside it.
            stsInfo.Items(0).Text = String.Format("{0}, {1}bps  Multi:", iPortName, iBaudRate)
        Else
            stsInfo.Items(0).Text = String.Format("{0}, {1}bps", iPortName, iBaudRate)
        End If

        SetObjectEnabledOperationMenu(True)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Read received sample

        Dim iText As String = String.Empty

        ' The flags are checked in a fixed priority: LHP, then tuning, then tuning-ack. With all
        ' three False, as set above, the last sample is used.
        If isLHP Then
            iText = " m040000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        ElseIf isTun Then
            iText = " m010004000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        ElseIf isTunAckH Then
            iText = " m010000031110120000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        Else
            iText = " m010000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        End If

        _Crnt.PumpSt.SetReadReceived(iText, False)

        ' `errCount` is 0 here, so the second run-info sample is the one passed on.
        If errCount <> 0 Then
            iText = " 1010403E803E80BB807FF0FA07FFF05A00007000003DF03FF000000000000000000000150FEA0FDF0022800180068013000E801C8000000001EC81D081E201D982DA027802AF02A680B3016F012FC003500000000304500008904000000000000000000000BE00008020F0014000C000B000C0021002A0029001400000000000000000000000000000000000000000000000000000000000F000000160000050D0001977F000000060BE00BE000030003000000000002FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        Else
            iText = " 1010403E803E80BB807FF0FA07FFF05A00007000003DF03FF0000000800100018FFF80168FE8001D802280028010000E800B801C0000000001F101D001E781D882D6827C82B5829F80B7816A025FD003400000000304500008B040000000000000000000017BF0009020D002A000D000C000C00210027002000140000000000000000000000000000000000000000000000000000000000060000000D0000050D0001D77F0000000617C017BF00020000000000000000FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        End If

        _Crnt.RunInfo.SetReadReceived(iText, False)

        If iRet = 0 Then
            btnLink.Text = Def.TextDisconnect
            pnlLcd.BackgroundImage = My.Resources.lcd_on
            UpdateIndication(_Crnt.PumpSt, _Crnt.RunInfo)
        End If
    End Sub

    ''' <summary>
    ''' Restores and raises the form before marking the dialog as active.
    ''' </summary>
    Private Sub BeginDialogProc()
        WindowState = FormWindowState.Normal
        Activate()
        BringToFront()

        _Dialog.Activated = True
    End Sub

    ''' <summary>
    ''' Shuts the application down in a fixed order. First the background stopwatch and message
    ''' timer are stopped. Then the form and configuration files are saved, the transport is closed,
    ''' and handlers are removed. Finally `End` stops the process, so nothing after this call runs.
    ''' </summary>
    Private Sub EndDialogProc()
        _Dialog.Activated = False

        ' `CancelAsync` only asks the worker to stop. It does not wait for the worker to finish.
        bgwStw.CancelAsync()
        tmrMsg.Stop()

        _Config.Forms.Form(6).SaveFormProperty(Me)

        _Config.Forms.SaveXml(_Config.Forms, Nothing)
        _Config.Main.SaveXml(_Config.Main, Nothing)

        ' The live RS-485 ID is copied back from the transport before saving, so an address chosen
        ' during the session is kept for the next start.
        _Config.Link.Rs485Id = _Stp.TransSettings.RS485ID
        _Config.Link.SaveXml(_Config.Link, Nothing)

        _Stp.Close()

        InitializeEventHandler(False)
        Dispose()
        End
    End Sub

#End Region

    ''' <summary>
    ''' Sets the status text and the service-only controls. For a socket link the text is "address,
    ''' port  Multi:" in every mode. For a serial link, "Multi:" is added only in service mode.
    ''' </summary>
    Private Sub UpdateStatusStripItem()
        If _Config.Link.IsSocketLinked Then
            With _Config.Link
                tsslInfo.Text = String.Format("{0}, {1}  Multi:", .IpAddress, .IpPort.ToString)
            End With
        Else
            Dim iFormat As String = If(_IsServiceMode, "{0}, {1}bps  Multi:", "{0}, {1}bps")
            Dim iBaudRate As Integer

            ' The displayed rate follows the switch setting. For example, with port COM3,
            ' switching enabled and `BaudRateSwitch` 115200 in service mode, the text is "COM3,
            ' 115200bps  Multi:".
            If _Config.Link.IsSwitchBaudRateUsed Then
                iBaudRate = _Config.Link.BaudRateSwitch
            Else
                iBaudRate = _Config.Link.BaudRateBase
            End If

            tsslInfo.Text = String.Format(iFormat, _Config.Link.PortName, iBaudRate.ToString)
        End If

        cboAddr.Visible = _IsServiceMode

        ' Index 3 of the pump submenu is Tuning. Indexes 2 to 5 of the operation menu are the
        ' separator, communication, service mode and stopwatch. All of these appear only in
        ' service mode.
        CType(tsddbOpr.DropDownItems(0), ToolStripMenuItem).DropDownItems(3).Visible = _IsServiceMode
        tsddbOpr.DropDownItems(2).Visible = _IsServiceMode
        tsddbOpr.DropDownItems(3).Visible = _IsServiceMode
        tsddbOpr.DropDownItems(4).Visible = _IsServiceMode
        tsddbOpr.DropDownItems(5).Visible = _IsServiceMode
    End Sub

    ''' <summary>
    ''' Has no effect outside service mode. Inside it, showing or hiding the extra panel also
    ''' switches the form between its maximum and minimum widths.
    ''' </summary>
    Private Sub ShowExtraItem(ByVal Visible As Boolean)
        If _IsServiceMode Then
            ' Layout is suspended so that the panel change and the width change are applied in a
            ' single layout pass.
            SuspendLayout()

            If Visible Then
                pnlExtra.Visible = True
                Width = Def.FormWidthMax
            Else
                pnlExtra.Visible = False
                Width = Def.FormWidthMin
            End If

            ResumeLayout()
        End If
    End Sub

    Private Sub SetObjectEnabledMenu(ByVal Enabled As Boolean)
        Dim iItem As ToolStripMenuItem = Nothing

        ' Every child of `tsmiOpt` is cast to `ToolStripMenuItem`, so a separator placed in that
        ' menu would raise a cast error here.
        For Each iChild As ToolStripMenuItem In tsmiOpt.DropDownItems
            iChild.Enabled = Enabled
        Next

        iItem = CType(tsmiTool.DropDownItems(0), ToolStripMenuItem)

        For Each iChild As ToolStripMenuItem In iItem.DropDownItems
            iChild.Enabled = Enabled
        Next

        iItem = CType(tsmiTool.DropDownItems(1), ToolStripMenuItem)

        For Each iChild As ToolStripMenuItem In iItem.DropDownItems
            iChild.Enabled = Enabled
        Next

        ' Tool menu items 2 to 6 are toggled one by one, not in a loop. Item 6 is also controlled
        ' separately by `SetObjectEnabledFirmwareMenu`.
        tsmiTool.DropDownItems(2).Enabled = Enabled
        tsmiTool.DropDownItems(3).Enabled = Enabled
        tsmiTool.DropDownItems(4).Enabled = Enabled
        tsmiTool.DropDownItems(5).Enabled = Enabled
        tsmiTool.DropDownItems(6).Enabled = Enabled
    End Sub

    Private Sub SetObjectEnabledFirmwareMenu()
        ' The item is enabled only when the pump status reports no rotation and the link is not a
        ' socket. If either condition fails, it is disabled.
        Dim iEnabled As Boolean = Not CType(_Crnt.PumpSt, ModFonct).IsRotated AndAlso Not _Config.Link.IsSocketLinked
        tsmiTool.DropDownItems(6).Enabled = iEnabled
    End Sub

    ''' <summary>
    ''' Toggles the pump, second-speed and service-mode submenus (indexes 0, 1 and 4). The
    ''' communication submenu at index 3 is left alone, so its Pause/Resume state, managed by
    ''' `PauseComm`, is kept.
    ''' </summary>
    Private Sub SetObjectEnabledOperationMenu(ByVal Enabled As Boolean)
        Dim iItem As ToolStripMenuItem = Nothing

        iItem = CType(tsddbOpr.DropDownItems(0), ToolStripMenuItem)

        For Each iChild As ToolStripMenuItem In iItem.DropDownItems
            iChild.Enabled = Enabled
        Next

        iItem = CType(tsddbOpr.DropDownItems(1), ToolStripMenuItem)

        For Each iChild As ToolStripMenuItem In iItem.DropDownItems
            iChild.Enabled = Enabled
        Next

        iItem = CType(tsddbOpr.DropDownItems(4), ToolStripMenuItem)

        For Each iChild As ToolStripMenuItem In iItem.DropDownItems
            iChild.Enabled = Enabled
        Next
    End Sub

    ''' <summary>
    ''' Enables only Start and Stop in the pump submenu. It must run after
    ''' `SetObjectEnabledOperationMenu(False)`, or that call would disable them again.
    ''' </summary>
    Private Sub SetObjectEnabledBroadCast()
        Dim iItem As ToolStripMenuItem = CType(tsddbOpr.DropDownItems(0), ToolStripMenuItem)

        iItem.DropDownItems(0).Enabled = True
        iItem.DropDownItems(1).Enabled = True
    End Sub

    ''' <summary>
    ''' When `IsRun` is true, runs the before, main and abort steps in order. Otherwise, if
    ''' disconnection is allowed, it locks the link controls and menus with a wait cursor and sets
    ''' `_Stp.IsAborted`, signalling the stop through the transport.
    ''' </summary>
    Private Sub Link(ByVal IsRun As Boolean)
        If IsRun Then
            ProcBeforeComm()
            ProcComm()
            ProcAbortComm()
        Else
            If CheckDisconnectionAllowed() Then
                Cursor = Cursors.WaitCursor
                btnLink.Enabled = False
                tsmiFile.DropDownItems(0).Enabled = False
                SetObjectEnabledMenu(False)
                SetObjectEnabledOperationMenu(False)

                _Stp.IsAborted = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The choice comes from the transport's `IsCommPaused` state, not from the argument. Each menu
    ''' item is disabled before the transport call and its partner enabled after, so neither can be
    ''' clicked while the call runs.
    ''' </summary>
    Private Sub PauseComm(ByVal IsPaused As Boolean)
        ' Index 3 of the operation menu is the communication submenu. Its items 0 and 1 are Pause
        ' and Resume.
        Dim iMenu As ToolStripMenuItem = CType(tsddbOpr.DropDownItems(3), ToolStripMenuItem)
        Dim iPause As ToolStripMenuItem = CType(iMenu.DropDownItems(0), ToolStripMenuItem)
        Dim iResume As ToolStripMenuItem = CType(iMenu.DropDownItems(1), ToolStripMenuItem)

        If _Stp.IsCommPaused Then
            iResume.Enabled = False
            _Stp.Resume()
            iPause.Enabled = True
        Else
            iPause.Enabled = False
            _Stp.Pause()
            iResume.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prepares the form for a connection. It turns the link button into the disconnect control,
    ''' locks address editing, closes owned dialogs and applies the current settings.
    ''' </summary>
    Private Sub ProcBeforeComm()
        Cursor = Cursors.AppStarting

        ' With the link button as both the accept and cancel button, Enter and Esc both trigger
        ' disconnection while linked.
        AcceptButton = btnLink
        CancelButton = btnLink
        btnLink.Text = Def.TextDisconnect
        tsmiFile.DropDownItems(0).Text = Def.TextDisconnect
        tsmiFile.DropDownItems(2).Enabled = False
        ' The combo is locked before `InitializeCommSettings` reads it, so the address can no
        ' longer change once the link starts.
        cboAddr.Enabled = False
        pnlMain.Focus()
        CloseOwnerDialog()
        InitializeCommSettings()
        pnlLcd.BackgroundImage = Def.ImgLcdOn

        ' In broadcast mode the menus are locked except for pump Start and Stop. A broadcast label
        ' and the message timer are shown, and the cursor is reset here. On the normal path the
        ' cursor stays at `AppStarting`, and a linking message is shown instead.
        If _Stp.TransSettings.BroadCastEnabled Then
            SetObjectEnabledMenu(False)
            SetObjectEnabledOperationMenu(False)
            SetObjectEnabledBroadCast()

            With lblLcdUp
                .Text = Def.TextBroadCast
                .Visible = True
            End With

            lblBroadCast.Visible = True
            tmrMsg.Start()
            Cursor = Cursors.Default
        Else
            With lblLcdUp
                .Text = Stp.Defined.ShortMessage.NowLinking
                .Visible = True
            End With
        End If
    End Sub

#Region "   Form   "
#Region " Components "

#End Region

#End Region

End Class

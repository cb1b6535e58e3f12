' Collects the designer's status, name, measurement, command and picture controls into indexed
' lists, names them from shared-memory item tables, and lays out the form, its hidden quit button
' and its status strip with logging, option and opacity controls. Communication starts at
' BeginDialogProc, which either shows the no-communication state or runs BeginCommProc; that
' method and its ProcIndex overload both go through PrepareComm, which queues a polling read or a
' pump/test command write built from the checked command boxes. The lists filled here (_lblSt,
' _chkCmd, _lblValue, _picValue) are shared with the rest of the form, so InitializeGenericList
' must run before anything indexes them. EndDialogProc clears the polling flags, stops both
' timers, saves the form settings, detaches handlers and disposes the form.
Partial Public Class frm89MtrMonitor
    Inherits System.Windows.Forms.Form

#Region " Generic List "

    ''' <summary>
    ''' Builds the indexed control lists used by the rest of the form: four groups of 16 status-bit
    ''' labels, their 16 name labels per group, 24 measurement labels and picture boxes, and two
    ''' groups of 16 command check boxes; list position n stands for bit n (or measurement n), so
    ''' the order of each array literal must match the bit order.
    ''' </summary>
    Private Sub InitializeGenericList()

        Dim lblItem As List(Of System.Windows.Forms.Label)
        Dim idx As Int32 = 0

        '-------------------------------------------------------------------------------------------------
        ' Status Indication
        '-------------------------------------------------------------------------------------------------
        _gbxSt = New List(Of System.Windows.Forms.GroupBox)(New System.Windows.Forms.GroupBox() _
            {gbxSt0, gbxSt1, gbxSt2, gbxSt3})

        idx = 0
        ' _lblSt is written by index, so it must already be an array with slots 0 to 3 before this
        ' runs; each slot holds one 16-bit status word's labels.
        _lblSt(idx) = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblSt0Bit00, lblSt0Bit01, lblSt0Bit02, lblSt0Bit03, lblSt0Bit04, lblSt0Bit05, lblSt0Bit06, lblSt0Bit07, _
             lblSt0Bit08, lblSt0Bit09, lblSt0Bit10, lblSt0Bit11, lblSt0Bit12, lblSt0Bit13, lblSt0Bit14, lblSt0Bit15})
        ' Every status indicator starts in the off color until an indication update repaints it.
        For Each Item As System.Windows.Forms.Label In _lblSt(idx)
            Item.BackColor = Stp.UI.Defined.ColorStateOff
        Next

        idx = 1
        _lblSt(idx) = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblSt1Bit00, lblSt1Bit01, lblSt1Bit02, lblSt1Bit03, lblSt1Bit04, lblSt1Bit05, lblSt1Bit06, lblSt1Bit07, _
             lblSt1Bit08, lblSt1Bit09, lblSt1Bit10, lblSt1Bit11, lblSt1Bit12, lblSt1Bit13, lblSt1Bit14, lblSt1Bit15})
        For Each Item As System.Windows.Forms.Label In _lblSt(idx)
            Item.BackColor = Stp.UI.Defined.ColorStateOff
        Next

        idx = 2
        _lblSt(idx) = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblSt2Bit00, lblSt2Bit01, lblSt2Bit02, lblSt2Bit03, lblSt2Bit04, lblSt2Bit05, lblSt2Bit06, lblSt2Bit07, _
             lblSt2Bit08, lblSt2Bit09, lblSt2Bit10, lblSt2Bit11, lblSt2Bit12, lblSt2Bit13, lblSt2Bit14, lblSt2Bit15})
        For Each Item As System.Windows.Forms.Label In _lblSt(idx)
            Item.BackColor = Stp.UI.Defined.ColorStateOff
        Next

        idx = 3
        _lblSt(idx) = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblSt3Bit00, lblSt3Bit01, lblSt3Bit02, lblSt3Bit03, lblSt3Bit04, lblSt3Bit05, lblSt3Bit06, lblSt3Bit07, _
             lblSt3Bit08, lblSt3Bit09, lblSt3Bit10, lblSt3Bit11, lblSt3Bit12, lblSt3Bit13, lblSt3Bit14, lblSt3Bit15})
        For Each Item As System.Windows.Forms.Label In _lblSt(idx)
            Item.BackColor = Stp.UI.Defined.ColorStateOff
        Next

        '-------------------------------------------------------------------------------------------------
        ' Status Name
        '-------------------------------------------------------------------------------------------------
        idx = 0
        lblItem = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblItemSt0Bit00, lblItemSt0Bit01, lblItemSt0Bit02, lblItemSt0Bit03, lblItemSt0Bit04, lblItemSt0Bit05, lblItemSt0Bit06, lblItemSt0Bit07, _
             lblItemSt0Bit08, lblItemSt0Bit09, lblItemSt0Bit10, lblItemSt0Bit11, lblItemSt0Bit12, lblItemSt0Bit13, lblItemSt0Bit14, lblItemSt0Bit15})

        For idx2 As Int32 = 0 To lblItem.Count - 1
            ' InitializeStatusName reads names for status word idx, so the name labels of group
            ' idx get the names of bit 0 to bit 15 of that same word.
            Call InitializeStatusName(idx, lblItem)
        Next

        idx = 1
        lblItem = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblItemSt1Bit00, lblItemSt1Bit01, lblItemSt1Bit02, lblItemSt1Bit03, lblItemSt1Bit04, lblItemSt1Bit05, lblItemSt1Bit06, lblItemSt1Bit07, _
             lblItemSt1Bit08, lblItemSt1Bit09, lblItemSt1Bit10, lblItemSt1Bit11, lblItemSt1Bit12, lblItemSt1Bit13, lblItemSt1Bit14, lblItemSt1Bit15})

        For idx2 As Int32 = 0 To lblItem.Count - 1
            Call InitializeStatusName(idx, lblItem)
        Next

        idx = 2
        lblItem = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblItemSt2Bit00, lblItemSt2Bit01, lblItemSt2Bit02, lblItemSt2Bit03, lblItemSt2Bit04, lblItemSt2Bit05, lblItemSt2Bit06, lblItemSt2Bit07, _
             lblItemSt2Bit08, lblItemSt2Bit09, lblItemSt2Bit10, lblItemSt2Bit11, lblItemSt2Bit12, lblItemSt2Bit13, lblItemSt2Bit14, lblItemSt2Bit15})

        For idx2 As Int32 = 0 To lblItem.Count - 1
            Call InitializeStatusName(idx, lblItem)
        Next

        idx = 3
        lblItem = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblItemSt3Bit00, lblItemSt3Bit01, lblItemSt3Bit02, lblItemSt3Bit03, lblItemSt3Bit04, lblItemSt3Bit05, lblItemSt3Bit06, lblItemSt3Bit07, _
             lblItemSt3Bit08, lblItemSt3Bit09, lblItemSt3Bit10, lblItemSt3Bit11, lblItemSt3Bit12, lblItemSt3Bit13, lblItemSt3Bit14, lblItemSt3Bit15})

        For idx2 As Int32 = 0 To lblItem.Count - 1
            Call InitializeStatusName(idx, lblItem)
        Next

        '-------------------------------------------------------------------------------------------------
        ' Measurement Indication
        '-------------------------------------------------------------------------------------------------
        _lblValue = New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
            {lblMeas00, lblMeas01, lblMeas02, lblMeas03, lblMeas04, lblMeas05, lblMeas06, lblMeas07, _
             lblMeas08, lblMeas09, lblMeas10, lblMeas11, lblMeas12, lblMeas13, lblMeas14, lblMeas15, _
             lblMeas16, lblMeas17, lblMeas18, lblMeas19, lblMeas20, lblMeas21, lblMeas22, lblMeas23})
        ' Besides centering, each measurement label gets lblValue_TextChanged, so every later text
        ' update on these 24 labels passes through that handler.
        For idx2 As Int32 = 0 To _lblValue.Count - 1
            With _lblValue(idx2)
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                AddHandler .TextChanged, AddressOf lblValue_TextChanged
            End With
        Next

        '-------------------------------------------------------------------------------------------------
        ' Generic list for Checkbox
        '-------------------------------------------------------------------------------------------------
        idx = 0
        ' This group's order matters beyond display: PrepareComm turns _chkCmd(0) into the hex
        ' data of the pump command, so position n is bit n of that command word.
        _chkCmd(idx) = New List(Of System.Windows.Forms.CheckBox)(New System.Windows.Forms.CheckBox() _
            {chkCmd0Bit00, chkCmd0Bit01, chkCmd0Bit02, chkCmd0Bit03, chkCmd0Bit04, chkCmd0Bit05, chkCmd0Bit06, chkCmd0Bit07, _
             chkCmd0Bit08, chkCmd0Bit09, chkCmd0Bit10, chkCmd0Bit11, chkCmd0Bit12, chkCmd0Bit13, chkCmd0Bit14, chkCmd0Bit15})
        For idx2 As Int32 = 0 To _chkCmd(idx).Count - 1
            With _chkCmd(idx)(idx2)
                .BackColor = System.Drawing.Color.Transparent
                ' The caption comes from the command-bit name table for word idx and bit idx2,
                ' e.g. word 0, bit 3 names chkCmd0Bit03.
                .Text = Stp.SharedMemory.Item.CommandBitName(idx, idx2)
                ' Group 0 and group 1 get separate CheckedChanged handlers, so a change can be
                ' told apart by which command word it belongs to.
                AddHandler .CheckedChanged, AddressOf chkCmd0_CheckedChanged
            End With
        Next

        ' Group 1 feeds the test command in PrepareComm, in the same bit order as group 0.
        idx = 1
        _chkCmd(idx) = New List(Of System.Windows.Forms.CheckBox)(New System.Windows.Forms.CheckBox() _
            {chkCmd1Bit00, chkCmd1Bit01, chkCmd1Bit02, chkCmd1Bit03, chkCmd1Bit04, chkCmd1Bit05, chkCmd1Bit06, chkCmd1Bit07, _
             chkCmd1Bit08, chkCmd1Bit09, chkCmd1Bit10, chkCmd1Bit11, chkCmd1Bit12, chkCmd1Bit13, chkCmd1Bit14, chkCmd1Bit15})
        For idx2 As Int32 = 0 To _chkCmd(idx).Count - 1
            With _chkCmd(idx)(idx2)
                .BackColor = System.Drawing.Color.Transparent
                .Text = Stp.SharedMemory.Item.CommandBitName(idx, idx2)
                AddHandler .CheckedChanged, AddressOf chkCmd1_CheckedChanged
            End With
        Next

        '-------------------------------------------------------------------------------------------------
        ' Generic list for PictureBox
        '-------------------------------------------------------------------------------------------------
        _picValue = New List(Of System.Windows.Forms.PictureBox)(New System.Windows.Forms.PictureBox() _
            {picMeas00, picMeas01, picMeas02, picMeas03, picMeas04, picMeas05, picMeas06, picMeas07, _
             picMeas08, picMeas09, picMeas10, picMeas11, picMeas12, picMeas13, picMeas14, picMeas15, _
             picMeas16, picMeas17, picMeas18, picMeas19, picMeas20, picMeas21, picMeas22, picMeas23})
        ' All 24 picture boxes get the drawing background and a single border; their list order
        ' follows the measurement labels.
        For Each Item As System.Windows.Forms.PictureBox In _picValue
            With Item
                .BackColor = Stp.UI.Defined.ColorDrawBack
                .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            End With
        Next

    End Sub

#End Region

#Region " Initialization "

    ''' <summary>
    ''' Sets the fixed dialog frame, title, saved position and opacity, the measurement names, the
    ''' mode and command labels, timer intervals, and the off-screen quit button.
    ''' </summary>
    Private Sub InitializeObject()

        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Size = New System.Drawing.Size(920, 630)
        ' Esc clicks btnQuit through CancelButton, even though that button is moved out of view
        ' further down.
        Me.CancelButton = Me.btnQuit
        Me.Font = Stp.UI.Defined.Font(9)
        Me.Icon = My.Forms.frm89Main.Icon
        Me.MaximizeBox = False
        ' With MaximizeBox off, the maximized bounds equal the 920 x 630 form size, so a maximize
        ' request cannot enlarge the dialog.
        Me.MaximizedBounds = New System.Drawing.Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = True

        Me.Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.MtrDrvMonitor)
        Me.Location = _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvMonitor).Location
        ' A saved position that is no longer on any screen is replaced by the center of the
        ' primary screen, so the dialog cannot open out of sight.
        If Not (Stp.UI.Obj.CheckFormLocationOnScreen(Me)) Then
            Me.Location = Stp.UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If
        ' Opacity comes from the saved configuration; the opacity slider in the status strip
        ' starts from this value.
        Me.Opacity = _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvMonitor).Opacity

        '-------------------------------------------------------------------------------------------------
        ' Measurement Name
        '-------------------------------------------------------------------------------------------------
        Call InitializeMeasurementName(New List(Of System.Windows.Forms.Label)(New System.Windows.Forms.Label() _
                    {lblItemMeas00, lblItemMeas01, lblItemMeas02, lblItemMeas03, lblItemMeas04, lblItemMeas05, lblItemMeas06, lblItemMeas07, _
                     lblItemMeas08, lblItemMeas09, lblItemMeas10, lblItemMeas11, lblItemMeas12, lblItemMeas13, lblItemMeas14, lblItemMeas15, _
                     lblItemMeas16, lblItemMeas17, lblItemMeas18, lblItemMeas19, lblItemMeas20, lblItemMeas21, lblItemMeas22, lblItemMeas23}))

        '-------------------------------------------------------------------------------------------------
        ' Master mode label
        '-------------------------------------------------------------------------------------------------
        With Me.lblMdSt
            ' AutoSize is off and the size fixed at 95 x 18, so longer mode text can be clipped;
            ' the tooltip carries the same text in full.
            .AutoSize = False
            .BorderStyle = BorderStyle.FixedSingle
            .BackColor = Stp.UI.Defined.ColorRemarks
            .Size = New System.Drawing.Size(95, 18)
            .Text = Def.TextMdSt
            .TextAlign = ContentAlignment.MiddleLeft
            tipComm.SetToolTip(Me.lblMdSt, Def.TextMdSt)
        End With

        '-------------------------------------------------------------------------------------------------
        ' Last activated command label
        '-------------------------------------------------------------------------------------------------
        With Me.lblCmd0
            ' The last-command labels start blank.
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With Me.lblCmd1
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        '-------------------------------------------------------------------------------------------------
        ' Set interval of Timer
        '-------------------------------------------------------------------------------------------------
        Me.tmrCycle.Interval = Stp.UI.Defined.CycleCommUpdated
        Me.tmrMsg.Interval = Stp.UI.Defined.CycleMessageUpdated

        '-------------------------------------------------------------------------------------------------
        ' Quit group
        '-------------------------------------------------------------------------------------------------
        With Me.gbxQuit
            ' gbxQuit is placed at minus its own width and height, so it lies entirely outside the
            ' client area.
            .Parent = Me
            .Location = New System.Drawing.Point(-.Width, -.Height)
            .Text = String.Empty
        End With

        With Me.btnQuit
            ' Inside that hidden group, btnQuit stays a live control: it still serves as the
            ' CancelButton target and can take focus in BeginCommProc.
            .Parent = Me.gbxQuit
            ' CausesValidation off lets quitting go ahead without validating the control that has
            ' focus; TabStop off keeps the unseen button out of the tab order.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With

    End Sub

    ''' <summary>
    ''' Names the labels of status word Index from the status-bit name table. An empty or null name
    ''' gets the disabled color and no text. A name starting with "*" is reserved: e.g. "*Spare"
    ''' shows "Spare" in the disabled color. Any other name, e.g. "Run", shows as is in the default
    ''' control color. The color goes to ForeColor.
    ''' </summary>
    Private Sub InitializeStatusName(ByVal Index As Int32, ByVal lblObj As List(Of System.Windows.Forms.Label))

        For idx As Int32 = 0 To lblObj.Count - 1
            With lblObj.Item(idx)
                Dim sName As String = Stp.SharedMemory.Item.StatusBitName(Index, idx)
                Dim cBack As System.Drawing.Color = System.Drawing.Color.Empty

                ' Select Case True takes the first true case, so the null check must stay first;
                ' otherwise StartsWith would be called on Nothing and throw.
                Select Case True
                    Case String.IsNullOrEmpty(sName)
                        'No name
                        cBack = Stp.UI.Defined.ColorDisable

                    Case sName.StartsWith("*")
                        'Reserved
                        cBack = Stp.UI.Defined.ColorDisable
                        sName = sName.Substring(1)

                    Case Else
                        'Valid
                        cBack = System.Windows.Forms.Control.DefaultForeColor

                End Select

                .ForeColor = cBack
                .Text = sName

            End With
        Next

    End Sub

    ''' <summary>
    ''' Names the 24 measurement labels from the item table, starting 16 past the measurement top
    ''' address for M3Rom and stepping 2 per label: with top T, label 0 reads T+16, label 1 reads
    ''' T+18 and label 23 reads T+62.
    ''' </summary>
    Private Sub InitializeMeasurementName(ByVal lblObj As List(Of System.Windows.Forms.Label))

        Dim idx As UInt32 = Stp.SharedMemory.Address.TopStatusMeasurement(Stp.SharedMemory.AddressIndex.M3Rom) + 16

        For idx2 As Int32 = 0 To lblObj.Count - 1
            ' idx2 runs from 0 upward, so idx2 * 2 is never negative and converts to UInt32
            ' without error.
            Dim Info As Stp.SharedMemory.ItemInfo = Stp.SharedMemory.Item.Info(idx + Convert.ToUInt32(idx2 * 2))

            With lblObj.Item(idx2)
                ' The "{0} {1}" format always yields at least a space, so sName is never empty in
                ' the first case below; a reserved item is marked only when Info.Name itself
                ' begins with "*", and the "*" is then dropped from the shown text.
                Dim sName As String = String.Format("{0} {1}", Info.Name, Info.Unit)
                Dim cBack As System.Drawing.Color = System.Drawing.Color.Empty

                Select Case True
                    Case String.IsNullOrEmpty(sName)
                        'No name
                        cBack = Stp.UI.Defined.ColorDisable

                    Case sName.StartsWith("*")
                        'Reserved
                        cBack = Stp.UI.Defined.ColorDisable
                        sName = sName.Substring(1)

                    Case Else
                        'Valid
                        cBack = System.Windows.Forms.Control.DefaultForeColor

                End Select

                .ForeColor = cBack
                .Text = sName

            End With
        Next

    End Sub

    ''' <summary>
    ''' Sets up the status strip: hidden progress bar, cycle lamp, message, count and file labels,
    ''' the Logging and Option drop-downs, and an opacity slider.
    ''' </summary>
    Private Sub InitializeStatusStrip()

        With Me.tspbProg
            ' The progress bar's range is the number of entries in _Crnt.Initialized, so each
            ' initialized entry can advance it by one.
            .Maximum = _Crnt.Initialized.Length
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With

        With Me.tsslCycle
            .AutoSize = False
            ' The cycle lamp starts with the "off" icon, unscaled, in a fixed 12-pixel slot.
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = Stp.Defined.FormItem.ToolTipTextCycle
            .Width = 12
        End With

        Me.tsslMsg.Text = String.Empty
        Me.tsslCnt.Text = String.Empty
        Me.tsslFile.Text = String.Empty

        With Me.tsddbLog
            Dim tsmiRefr As New ToolStripMenuItem
            Dim tsmiStop As New ToolStripMenuItem
            Dim tsmiOpen As New ToolStripMenuItem
            Dim tsmiConf As New ToolStripMenuItem

            With tsmiRefr
                ' Start is enabled unless communication has already aborted; Stop starts disabled.
                .Enabled = Not _Stp.IsAborted
                .Image = My.Resources.icon_log_start
                .Text = "Start"
                AddHandler .Click, AddressOf tsmiLogStart_Click
            End With

            With tsmiStop
                .Enabled = False
                .Image = My.Resources.icon_log_stop
                .Text = "Stop"
                AddHandler .Click, AddressOf tsmiLogStop_Click
            End With

            With tsmiOpen
                .Image = My.Resources.icon_folder
                .Text = "Folder Open"
                AddHandler .Click, AddressOf tsmiLogFolder_Click
            End With

            With tsmiConf
                .Image = My.Resources.icon_config
                .Text = "Config..."
                AddHandler .Click, AddressOf tsmiLogConf_Click
            End With

            .Text = "&Logging"

            With .DropDownItems
                .Clear()
                .AddRange(New System.Windows.Forms.ToolStripMenuItem() {tsmiRefr, tsmiStop, tsmiOpen, tsmiConf})

                ' This walks the same collection the With block refers to, applying the strip
                ' colors to all four log menu items.
                For idx As Int32 = 0 To Me.tsddbLog.DropDownItems.Count - 1
                    With Me.tsddbLog.DropDownItems.Item(idx)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With
        End With

        With Me.tsddbOpt
            Dim tsmi1 As New ToolStripMenuItem
            Dim tsmi2 As System.Windows.Forms.ToolStripMenuItem

            With tsmi1
                Dim tsmiA As New ToolStripMenuItem
                Dim tsmiB As New ToolStripMenuItem
                Dim tsmiC As New ToolStripMenuItem
                Dim tsmiD As New ToolStripMenuItem

                With tsmiA
                    ' Of the four alternative-command choices, "None" starts checked and the other
                    ' three unchecked.
                    .Checked = True
                    .Text = "None"
                    .ToolTipText = "No use [Polling] command"
                    AddHandler .Click, AddressOf tsmiOptCommNone_Click
                End With

                With tsmiB
                    .Checked = False
                    .Text = "Add"
                    .ToolTipText = "Add [Polling] command and use it for indication"
                    AddHandler .Click, AddressOf tsmiOptCommAdd_Click
                End With

                With tsmiC
                    .Checked = False
                    .Text = "Replace"
                    .ToolTipText = "Replace [Polling] command insted of original command"
                    AddHandler .Click, AddressOf tsmiOptCommReplace_Click
                End With

                With tsmiD
                    .Checked = False
                    .Text = "Only"
                    .ToolTipText = "Use [Polling] command only"
                    AddHandler .Click, AddressOf tsmiOptCommOnly_Click
                End With

                .Checked = False
                .Text = "Alternative Command"

                With .DropDownItems
                    .Clear()
                    .AddRange(New System.Windows.Forms.ToolStripItem() {tsmiA, tsmiB, tsmiC, tsmiD})

                    ' The submenu items get the same colors as the top menus and show their own
                    ' ToolTipText, with AutoToolTip off.
                    For idx As Int32 = 0 To tsmi1.DropDownItems.Count - 1
                        With tsmi1.DropDownItems.Item(idx)
                            .AutoToolTip = False
                            .BackColor = Stp.UI.Defined.ColorStatusStrip
                        End With
                    Next
                End With
            End With

            tsmi2 = New System.Windows.Forms.ToolStripMenuItem
            With tsmi2
                .Image = My.Resources.icon_config
                .Text = "Config..."
                AddHandler .Click, AddressOf tsmiOptCfg_Click
            End With

            .Text = "&Option"

            With .DropDownItems
                .Clear()
                ' A separator sits between the alternative-command submenu and Config; the loop
                ' below colors the separator as well.
                .AddRange(New System.Windows.Forms.ToolStripItem() {tsmi1, New System.Windows.Forms.ToolStripSeparator, tsmi2})

                For idx As Int32 = 0 To Me.tsddbOpt.DropDownItems.Count - 1
                    With Me.tsddbOpt.DropDownItems.Item(idx)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With
        End With

        With Me.stsInfo
            Dim tssll As New System.Windows.Forms.ToolStripStatusLabel
            Dim tssl1 As New System.Windows.Forms.ToolStripStatusLabel
            ' A plain TrackBar cannot go on a status strip directly, so it is wrapped in a
            ' ToolStripControlHost.
            Dim trbOpa As New System.Windows.Forms.TrackBar
            Dim tsch As New System.Windows.Forms.ToolStripControlHost(trbOpa)

            ' Spring makes this empty label take up the free width, pushing the count, file and
            ' menu items to the right edge.
            tssll.Spring = True
            tssll.Text = String.Empty

            tssl1.AutoSize = False
            tssl1.Text = String.Empty
            tssl1.Width = 10

            With trbOpa
                .Maximum = 100
                .Minimum = 25
                .Orientation = Windows.Forms.Orientation.Horizontal
                .TickStyle = Windows.Forms.TickStyle.None
                ' The slider works in percent of opacity: an opacity of 0.8 gives a slider value
                ' of 80, within the range 25 to 100.
                .Value = Convert.ToInt32(Me.Opacity * 100)
                .Width = 50
                AddHandler .Scroll, AddressOf trbOpacity_Scroll
            End With

            With tsch
                .ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider
            End With

            .AutoSize = False
            .BackColor = Stp.UI.Defined.ColorStatusStrip
            .Font = Stp.UI.Defined.Font(8)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty

            With .Items
                .Clear()
                ' The order of this array is the left-to-right order on the strip; Clear first
                ' removes any items the designer placed.
                .AddRange(New System.Windows.Forms.ToolStripItem() _
                          {Me.tsslCycle, Me.tspbProg, Me.tsslMsg, tssll, Me.tsslCnt, Me.tsslFile, tssl1, Me.tsddbLog, Me.tsddbOpt, tsch})

                For idx As Int32 = 0 To Me.stsInfo.Items.Count - 1
                    With Me.stsInfo.Items.Item(idx)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With
        End With

    End Sub

#End Region

#Region " Method - Common - Display "

    ''' <summary>
    ''' Clears the message, then feeds a fixed sample reply into RunInfo and updates the indication
    ''' from it, without any communication.
    ''' </summary>
    Private Sub ShowSample()

        Call Me.UpdateMessage(Nothing, False)

        With _Crnt
            .RunInfo.SetReadReceived(" V38395F4120312E30202020202020202001000100", False)
            Call Me.UpdateIndication(.RunInfo)
        End With

    End Sub

#End Region

#Region " Method - Dialog "

    ''' <summary>
    ''' If communication has aborted, the dialog is marked active but its controls stay disabled and
    ''' the no-communication message shows; otherwise it goes on to the full start in BeginCommProc.
    ''' </summary>
    Private Sub BeginDialogProc()

        If (_Stp.IsAborted) Then
            _Dialog.Activated = True
            Call Me.SetObjectEnabled(False)
            Call Me.UpdateMessage(Stp.Defined.ShortMessage.NoCommunication, True)
            Return
        End If

        Call Me.BeginCommProc()

    End Sub

    ''' <summary>
    ''' Returns True when the dialog may close. Without active logging it closes at once. If logging
    ''' is running, the user is asked; No returns False and leaves _Dialog.Activated as it was; Yes
    ''' stops logging and waits until it is no longer busy. Only the closing paths clear
    ''' _Dialog.Activated.
    ''' </summary>
    Private Function CheckDialogClosable() As Boolean

        If Not (_Log.Mtr.IsBusy) Then
            'Does not logging 

        ElseIf (Stp.UI.MessageBox.DialogCloseDuringLogging() = Windows.Forms.DialogResult.No) Then
            'NO : Does not close
            Return False

        Else
            'YES : Quit with stop logging
            Call _Log.Mtr.Stop()
            ' Stop only requests the end of logging, so IsBusy is polled with Wait(10) until the
            ' logger reports it is done, before the dialog may close.
            While _Log.Mtr.IsBusy
                Call Stp.Defined.Method.Wait(10) 'Wait logging completed
            End While

        End If

        _Dialog.Activated = False
        Return True 'Close

    End Function

    Private Sub EndDialogProc()

        '-------------------------------------------------------------------------------------------------
        ' Set No-stop data
        '-------------------------------------------------------------------------------------------------
        _Stp.Data.ModFonctWithWarning.IsReadPaused = False
        ' Clearing these pause flags lets the function-with-warning and RunInfo reads go on after
        ' this dialog ends.
        _Stp.Data.RunInfo89.IsReadPaused = False

        ' Repeated polling reads of the motor-drive memory end with the dialog.
        _Stp.Data.MemMtrDrvPolling.IsReadRepeated = False

        '-------------------------------------------------------------------------------------------------
        ' Stop Timer
        '-------------------------------------------------------------------------------------------------
        tmrCycle.Stop()
        ' Both timers stop before saving and disposing, so no tick handler runs on a form being
        ' torn down.
        tmrMsg.Stop()

        '-------------------------------------------------------------------------------------------------
        ' Save Property
        '-------------------------------------------------------------------------------------------------
        _Config.Forms.Form(Stp.Defined.FormIndex.MtrDrvMonitor).SaveFormProperty(Me)
        ' The form's position and opacity are saved first, then the monitor settings are written
        ' to XML.
        _Config.MtrDrvMonitor.SaveXml(_Config.MtrDrvMonitor, Nothing)

        Call Me.InitializeEventHandler(False)
        ' Handlers are detached before disposing, so no event from a shared object reaches this
        ' disposed form.
        Call MyBase.Dispose()

    End Sub

#End Region

#Region " Method - Communication "

    ''' <summary>
    ''' Full start of the dialog: shows a busy cursor, moves focus to the hidden quit button,
    ''' disables controls, clears message and indication, and resets progress. If the link is not
    ''' yet up it only shows "linking"; otherwise it resets _Crnt and the tick count and queues the
    ''' initial polling read through PrepareComm.
    ''' </summary>
    Private Sub BeginCommProc()

        Me.Cursor = System.Windows.Forms.Cursors.AppStarting

        Call Me.btnQuit.Focus()
        Call Me.SetObjectEnabled(False)
        Call Me.UpdateMessage(Nothing, False)
        Call Me.ClearIndication(ProcIndex.Init)

        Call Stp.UI.Obj.UpdateProgressValue(Me.tspbProg, 0, -1, True)

        If Not (_Stp.IsActivated) Then
            Call Me.UpdateMessage(Stp.Defined.ShortMessage.NowLinking, False)
            _Dialog.Activated = True

        Else
            Call Me.UpdateMessage(Stp.Defined.ShortMessage.NowLoading, False)
            ' _Crnt is reset with the current logging state passed in, before the tick count is
            ' reset and the dialog marked active.
            Call _Crnt.Initialize(_Log.Mtr.IsBusy)
            Call _Dialog.InitializeTickCount(True)
            _Dialog.Activated = True

            Call Me.PrepareComm(ProcIndex.Init)

        End If

    End Sub

    ''' <summary>
    ''' Starts a command exchange for Index. It does nothing while communication is aborted, not
    ''' active, or the dialog is paused. If PrepareComm queues nothing, controls and cursor are
    ''' restored here, since no reply will come back to restore them.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)

        If (_Stp.IsAborted) Then Return
        If Not (_Stp.IsActivated()) Then Return
        If (_Dialog.Paused) Then Return

        Me.Cursor = System.Windows.Forms.Cursors.AppStarting

        Call Me.btnQuit.Focus()
        Call Me.SetObjectEnabled(False)
        Call Me.UpdateMessage(Nothing, False)

        ' The retry count restarts at zero for each new command.
        _Crnt.Retry = 0

        If Not (Me.PrepareComm(Index)) Then
            Call Me.SetObjectEnabled(True)
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Stores Index as the dialog's current process, then queues the matching protocol work. Init
    ''' queues one polling read; CmdPump and CmdTest turn the checked boxes of group 0 or group 1
    ''' into hex data, prepare the write and queue it. It returns False for any other index. Init
    ''' also returns True when a read was already under way and nothing new was queued.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex) As Boolean

        _Dialog.ProcIndex = CInt(Index)

        Select Case Index

            Case ProcIndex.Init
                With _Stp.Data.MemMtrDrvPolling
                    ' When a polling read is already being processed, nothing is queued, so a
                    ' second Init cannot queue a duplicate read.
                    If (.IsReadProcessing) Then
                    Else
                        ' The processing flag is set before queuing, so a call arriving while this
                        ' read is pending takes the branch above.
                        .IsReadProcessing = True
                        Call _Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadMemMtrDrvPolling, True)
                    End If
                End With

            Case ProcIndex.CmdPump
                ' Position n of _chkCmd(0) gives bit n of the hex string that becomes the pump
                ' command.
                Dim HexData As String = Stp.UI.Obj.GetCheckedHex(_chkCmd(0), -1, False)
                With _Stp.Data.MemMtrDrvPolling
                    Call .PrepareWritePumpCommand(HexData)
                    Call _Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteMemMtrDrvPolling, False)
                End With

            Case ProcIndex.CmdTest
                ' The test command is built the same way from _chkCmd(1) and sent through the same
                ' write process.
                Dim HexData As String = Stp.UI.Obj.GetCheckedHex(_chkCmd(1), -1, False)
                With _Stp.Data.MemMtrDrvPolling
                    Call .PrepareWriteTestCommand(HexData)
                    Call _Stp.Enqueue(Stp.Protocol.ProcessIndex.WriteMemMtrDrvPolling, False)
                End With

            Case Else
                Return False

        End Select

        Return True

    End Function

#End Region

End Class

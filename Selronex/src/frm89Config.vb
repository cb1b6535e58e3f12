#Region " Imports "

Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Device
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.Transmission

#End Region

Partial Public Class frm89Config

#Region " Constant And Enumerated Type "

    ''' <summary>
    ''' These values are positions in tsddbOpt.DropDownItems and must match the order given to
    ''' AddRange in InitializeStatusStrip: Open 0, Def 1, the separator 2, Com 3, Sck 4. If items
    ''' are reordered or inserted without updating this enum, SetDialogMode casts the wrong item,
    ''' and a separator at that index throws InvalidCastException.
    ''' </summary>
    Private Enum MenuOptIndex As Integer
        Open
        Def
        Sep0
        Com
        Sck
    End Enum

#End Region

#Region " Properties "

    Private WithEvents tsddbOpt As ToolStripDropDownButton

#End Region

#Region " Event Procedures "

    ''' <summary>
    ''' Performs tasks associated with the loading of the form.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An EventArgs that contains the event data.</param>
    ''' <remarks></remarks>
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Initialize()

    End Sub

    ''' <summary>
    ''' Performs tasks associated with handling of the KeyDown events of the form.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An EventArgs that contains the event data</param>
    ''' <remarks></remarks>
    Private Sub frmObj_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

        ' KeyPreview, set in InitializeObject, lets this fire even when a child control has focus.
        If UI.Operation.CtrlShiftZKeyDown(e, True) Then

            UI.Obj.ShowModalDialog(frm89Pw)

            ' The password dialog may change the mode, so the option button's visibility is
            ' refreshed from it.
            Me.tsddbOpt.Visible = _IsServiceMode

            _Config.Link.AdjustUserModeConfig(_Config.Link)
            ' The baud rate lists depend on the mode, so they are rebuilt and the settings
            ' reloaded into them.
            Me.InitializeComBaudRateList(cboComBaudRateBase, _Config.Link.BaudRateBase)
            Me.InitializeComBaudRateList(cboComBaudRateSwitch, _Config.Link.BaudRateSwitch)
            Me.LoadUserSettings()
        End If

    End Sub

    ''' <summary>
    ''' Performs tasks associated with handling of the FormClosing events of the form.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An FormClosingEventArgs that contains the event data.</param>
    ''' <remarks></remarks>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' True skips re-enabling controls and resetting the cursor, since the form is closing. The
        ' link is still closed and flagged as aborted.
        Me.EndCommProc(True)

    End Sub

    ''' <summary>
    ''' Performs tasks associated with handling of the FormClosed events of the form.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An FormClosedEventArgs that contains the event data.</param>
    ''' <remarks></remarks>
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' A form shown as a modal dialog is only hidden by Close. This releases it and its
        ' controls, so the same instance cannot be shown again.
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' The switch baud rate combo is usable only while its checkbox is ticked.
    ''' </summary>
    Private Sub chkBaudRateSwitch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkBaudRateSwitch.CheckedChanged

        Me.cboComBaudRateSwitch.Enabled = CType(sender, CheckBox).Checked

    End Sub

    Private Sub cboComName_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles cboComName.DropDown

        UI.Obj.UpdateComPortList(Me.cboComName, _Config.Link.PortName)

    End Sub

    Private Sub cboCom_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboComBaudRateBase.SelectedIndexChanged, cboComName.SelectedIndexChanged

        Me.SetObjectEnabledTestButton(Me.rbtDevSck.Checked)

    End Sub

    Private Sub rbtDevSck_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbtDevSck.CheckedChanged

        Me.SetObjectEnabledDeviceSelection(True, CType(sender, RadioButton).Checked)

    End Sub

    Private Sub txtSck_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtSckAddr.Enter, txtSckPort.Enter

        CType(sender, TextBox).SelectAll()

    End Sub

    Private Sub txtSck_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSckAddr.TextChanged, txtSckPort.TextChanged

        Me.SetObjectEnabledTestButton(Me.rbtDevSck.Checked)

    End Sub

    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuit.Click

        Me.Close()

    End Sub

    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTest.Click

        Me.BeginCommProc()

        Me.EndCommProc(False)

    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApply.Click

        ' Settings are saved before closing; Close then reaches FormClosing, which closes the
        ' link.
        Me.SaveUserSettings()
        Me.Close()

    End Sub


    ''' <summary>
    ''' Performs tasks associated with handling of the click events of the device manager button on the status strip.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An EventArgs that contains the event data.</param>
    ''' <remarks></remarks>
    Private Sub tsbDev_Click(ByVal sender As Object, ByVal e As EventArgs)

        Defined.Misc.OpenDeviceManager()

    End Sub

    ''' <summary>
    ''' Performs tasks associated with handling of the click events of the open folder menu item of the option button on the status strip.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An EventArgs that contains the event data.</param>
    ''' <remarks></remarks>
    Private Sub tsmiOptOpen_Click(ByVal sender As Object, ByVal e As EventArgs)

        Storage.Folder.Open(Config.Path.PathLink, Nothing)

    End Sub

    ''' <summary>
    ''' Performs tasks associated with handling of the click events of the default menu item of the option button on the status strip.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An EventArgs that contains the event data.</param>
    ''' <remarks></remarks>
    Private Sub tsmiOptDef_Click(ByVal sender As Object, ByVal e As EventArgs)

        Me.ApplyDefaultConfig()

    End Sub


    ''' <summary>
    ''' Performs tasks associated with handling of the click events of the com menu item of the option button on the status strip.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An EventArgs that contains the event data.</param>
    ''' <remarks></remarks>
    Private Sub tsmiOptCom_Click(ByVal sender As Object, ByVal e As EventArgs)

        Me.SetDialogMode(Not _Config.Link.IsOtherComConfigUsed, _Config.Link.IsSocketConfigUsed)

    End Sub

    ''' <summary>
    ''' Performs tasks associated with handling of the click events of the socket menu item of the option button on the status strip.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">An EventArgs that contains the event data.</param>
    ''' <remarks></remarks>
    Private Sub tsmiOptSck_Click(ByVal sender As Object, ByVal e As EventArgs)

        Me.SetDialogMode(_Config.Link.IsOtherComConfigUsed, Not _Config.Link.IsSocketConfigUsed)

    End Sub

#End Region

#Region " Private Methods "

#Region " Initialize "

    ''' <summary>
    ''' Initializes the form.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()

        Me.Hide()

        ' InitializeStatusStrip fills this button and LoadUserSettings reaches it through
        ' SetDialogMode, so it must exist before both calls.
        Me.tsddbOpt = New ToolStripDropDownButton()

        Me.InitializeObject()
        Me.InitializeStatusStrip()

        Me.LoadUserSettings()

    End Sub

    ''' <summary>
    ''' Initializes the objects on the form.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeObject()

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = Def.FormSize(False, False)

        Me.AcceptButton = Me.btnApply
        Me.CancelButton = Me.btnQuit
        Me.Font = UI.Defined.Font(9)
        Me.Icon = frm89Main.Icon
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = False
        Me.Text = FormItem.Title(FormIndex.PcConfig)

        With Me.gbxCom

            .BackColor = Color.Transparent
            .Height = Def.ComGroupBoxHeight(False)
            .Text = Def.TextComPort(_IsServiceMode)

        End With

        With Me.gbxComOther

            .BackColor = Color.Transparent
            .Visible = False

        End With

        With Me.gbxSck

            .BackColor = Color.Transparent
            .Enabled = False
            .Visible = False

        End With

        With Me.pnlButtons

            .BackColor = Color.Transparent
            .Location = Def.ButtonsPanelLocation(False, False)

        End With

        With Me.lblItemComName

            .BackColor = Color.Transparent
            .Text = "Port Name"

        End With

        With Me.lblItemBaudRate

            .BackColor = Color.Transparent
            .Text = "Baud Rate [bps]"

        End With

        With Me.lblItemComDataBits

            .BackColor = Color.Transparent
            .Text = "Data Bits [bits]"

        End With

        With Me.lblItemComStopBits

            .BackColor = Color.Transparent
            .Text = "Stop Bits [bits]"

        End With

        With Me.lblItemComParity

            .BackColor = Color.Transparent
            .Text = "Parity"

        End With

        With Me.lblItemComRs485Id

            .BackColor = Color.Transparent
            .Text = "RS485 ID"

        End With

        With Me.lblItemSckAddr

            .BackColor = Color.Transparent
            .Text = "IP Address"

        End With

        With Me.lblItemSckPort

            .BackColor = Color.Transparent
            .Text = "Port Number"

        End With

        With Me.btnTest

            .Enabled = False
            .Visible = True

        End With

        With Me.cboComName

            .DropDownStyle = ComboBoxStyle.DropDownList
            .IntegralHeight = False
            .MaxDropDownItems = 20
            UI.Obj.UpdateComPortList(Me.cboComName, Nothing)

        End With

        With Me.cboComBaudRateBase

            .DisplayMember = Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .IntegralHeight = False
            .MaxDropDownItems = 20
            .ValueMember = Defined.Text.ValueMember

        End With

        With Me.cboComBaudRateSwitch

            .DisplayMember = Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Enabled = False
            .IntegralHeight = False
            .MaxDropDownItems = 20
            .ValueMember = Defined.Text.ValueMember

        End With

        With Me.cboComDataBits

            .DisplayMember = Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = Defined.Text.ValueMember
            .DataSource = Defined.DataBits.DataTable(-1)
            .SelectedValue = Defined.DataBits.Values(0)

        End With

        With Me.cboComStopBits

            .DisplayMember = Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = Defined.Text.ValueMember
            .DataSource = Defined.StopBits.DataTable(-1)
            .SelectedValue = CInt(Defined.StopBits.Values(0))

        End With


        With Me.cboComParity

            .DisplayMember = Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .ValueMember = Defined.Text.ValueMember
            .DataSource = Defined.Parity.DataTable(-1)
            .SelectedValue = CInt(Defined.Parity.Values(0))

        End With

        With Me.cboComRs485Id

            .DisplayMember = Defined.Text.DisplayMember
            .DropDownStyle = ComboBoxStyle.DropDownList
            .IntegralHeight = False
            .MaxDropDownItems = 10
            .ValueMember = Defined.Text.ValueMember
            .DataSource = Defined.Rs485Id.DataTable(True, False)
            .SelectedIndex = 0

        End With

        With Me.chkBaudRateSwitch

            .BackColor = Color.Transparent
            .Checked = False

        End With

        With Me.rbtDevCom

            ' Reparenting both radios onto the form puts them in one container, so they act as one
            ' exclusive group. BringToFront keeps them drawn over the group box captions they
            ' overlap.
            .Parent = Me
            .BackColor = Color.Transparent
            .BringToFront()
            .Checked = True
            .Visible = False

        End With

        With Me.rbtDevSck

            .Parent = Me
            .BackColor = Color.Transparent
            .BringToFront()
            .Checked = False
            .Visible = False

        End With

        With Me.txtSckAddr

            .ImeMode = System.Windows.Forms.ImeMode.Disable
            ' 15 characters fits the longest dotted IPv4 address, such as 255.255.255.255. An IPv6
            ' address does not fit.
            .MaxLength = 15
            .Text = String.Empty
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Center

        End With

        With txtSckPort

            .ImeMode = System.Windows.Forms.ImeMode.Disable
            .Text = String.Empty
            .TextAlign = System.Windows.Forms.HorizontalAlignment.Center

        End With

    End Sub

    ''' <summary>
    ''' Initializes the status strip on the form.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeStatusStrip()

        With Me.tsddbOpt

            Dim tsmiOptOpen As New ToolStripMenuItem()
            tsmiOptOpen.Image = My.Resources.icon_folder
            tsmiOptOpen.Text = "Open Config Folder"
            AddHandler tsmiOptOpen.Click, AddressOf tsmiOptOpen_Click

            Dim tsmiOptDef As New ToolStripMenuItem()
            tsmiOptDef.Text = "Set To Default"
            AddHandler tsmiOptDef.Click, AddressOf tsmiOptDef_Click

            Dim tsmiOptCom As New ToolStripMenuItem()
            tsmiOptCom.Text = "Use Other COM Port Settings"
            AddHandler tsmiOptCom.Click, AddressOf tsmiOptCom_Click

            Dim tsmiOptSck As New ToolStripMenuItem()
            tsmiOptSck.Text = "Use Socket Settings"
            AddHandler tsmiOptSck.Click, AddressOf tsmiOptSck_Click

            .Text = "&Option"
            .Visible = _IsServiceMode

            With .DropDownItems

                .Clear()
                .AddRange(New ToolStripItem() {tsmiOptOpen, _
                                               tsmiOptDef, _
                                               New ToolStripSeparator(), _
                                               tsmiOptCom, _
                                               tsmiOptSck})

            End With

            ' This runs after AddRange so the separator also gets the status strip colour.
            For Index As Integer = 0 To .DropDownItems.Count - 1

                With .DropDownItems(Index)

                    .AutoToolTip = False
                    .BackColor = UI.Defined.ColorStatusStrip

                End With

            Next

        End With

        With Me.stsInfo

            Dim tsbDev As New ToolStripButton()
            tsbDev.Text = "Device &Manager"
            AddHandler tsbDev.Click, AddressOf tsbDev_Click

            Dim tsslSpring As New ToolStripStatusLabel()
            tsslSpring.Spring = True
            tsslSpring.Text = String.Empty

            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty

            With .Items

                .Clear()
                ' The spring label takes the free width, pushing the option button to the right
                ' edge of the strip.
                .AddRange(New ToolStripItem() {tsbDev, _
                                               tsslSpring, _
                                               Me.tsddbOpt})

            End With

            For Index As Integer = 0 To .Items.Count - 1

                With .Items.Item(Index)

                    .AutoToolTip = False
                    .BackColor = UI.Defined.ColorStatusStrip

                End With

            Next

        End With

    End Sub

    ''' <summary>
    ''' Initializes the list of the baud rate in the combo box.
    ''' </summary>
    ''' <param name="cboObj">The reference to the combo box object.</param>
    ''' <param name="Value">The value to select.</param>
    ''' <remarks></remarks>
    Private Sub InitializeComBaudRateList(ByVal cboObj As ComboBox, ByVal Value As Integer)

        Dim Level As Integer = 0

        ' Admin mode is tested before service mode, so admin gets its level even when both flags
        ' are set.
        If _IsAdminMode Then

            Level = 16383

        ElseIf _IsServiceMode Then

            Level = 2047

        Else

            Level = 511

        End If

        ' ToTable builds a separate table for the combo. Disposing the view and the source table
        ' afterwards leaves the bound data intact.
        Using data As DataTable = Defined.BaudRate.DataTable(Level)

            Using view As New DataView(data)

                ' Sorting by the value column descending lists the highest baud rate first.
                view.Sort = String.Concat(Defined.Text.ValueMember, " DESC")
                cboObj.DataSource = view.ToTable()

            End Using

        End Using

        ' Assigning SelectedValue can throw, and the error is ignored. A value not in the list
        ' leaves SelectedValue as Nothing, which the next check catches.
        Try

            '#Disabled As Decimal is treated of Integer.
            cboObj.SelectedValue = Value

        Catch ex As Exception

            'Do Nothing

        End Try

        ' When the requested rate is absent, for example because the current mode's list omits it,
        ' the fourth entry of Defined.BaudRate.Values is selected instead.
        If cboObj.SelectedValue Is Nothing Then

            cboObj.SelectedValue = Defined.BaudRate.Values(3)

        End If

    End Sub

    ''' <summary>
    ''' Shows the sample settings onto the dialog.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowSample()

        Me.rbtDevCom.Text = "COM Port"
        Me.rbtDevSck.Text = "TCP/IP"
        Me.cboComName.Text = "COM1"
        Me.cboComBaudRateSwitch.Text = Defined.BaudRate.Strings(3)
        Me.chkBaudRateSwitch.Checked = False
        Me.chkBaudRateSwitch.Text = "Switch Option"
        Me.cboComDataBits.Text = Defined.DataBits.Strings(0)
        Me.cboComStopBits.Text = Defined.StopBits.Strings(0)
        Me.cboComParity.Text = Defined.Parity.Strings(0)
        Me.cboComRs485Id.Text = "N/A"
        Me.txtSckAddr.Text = "***.***.***.***"
        Me.txtSckPort.Text = "0"
        Me.btnTest.Text = "Test"
        Me.btnApply.Text = "Apply"
        Me.btnQuit.Text = "Cancel"
        Me.stsInfo.Items.Item(0).Text = "Device Manager"
        Me.tsddbOpt.Text = "Option"

        If _IsServiceMode Then

            cboComBaudRateSwitch.Text = Defined.BaudRate.Strings(10)
            Me.SetDialogMode(True, True)

        Else

            Me.cboComBaudRateSwitch.Text = Defined.BaudRate.Strings(8)
            Me.SetDialogMode(False, False)

        End If

    End Sub

    ''' <summary>
    ''' Loads the user settings to the controls and the application.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadUserSettings()

        With _Config.Link

            Try

                Me.cboComName.Text = .PortName

            Catch ex As Exception

                'Do Nothing.

            End Try

            Me.InitializeComBaudRateList(Me.cboComBaudRateBase, .BaudRateBase)

            Try

                Me.chkBaudRateSwitch.Checked = .IsSwitchBaudRateUsed

            Catch ex As Exception

                'Do Nothing.

            End Try

            Me.InitializeComBaudRateList(Me.cboComBaudRateSwitch, .BaudRateSwitch)

            Try

                '#Disabled As Decimal is treated of Integer.
                Me.cboComDataBits.SelectedValue = .DataBits

            Catch ex As Exception

                'Do Nothing

            End Try

            Try

                Me.cboComStopBits.SelectedValue = CInt(.StopBits)

            Catch ex As Exception

                'Do Nothing

            End Try

            Try

                Me.cboComParity.SelectedValue = CInt(.Parity)

            Catch ex As Exception

                'Do Nothing

            End Try

            Try

                Me.cboComRs485Id.SelectedValue = .Rs485Id

            Catch ex As Exception

                'Do Nothing.

            End Try

            ' COM is checked first so it stays selected if IsSocketLinked is False or throws. Both
            ' radios share the form as parent, so checking the socket radio clears this one.
            Me.rbtDevCom.Checked = True

            Try

                Me.rbtDevSck.Checked = .IsSocketLinked

            Catch ex As Exception

                'Do Nothing.

            End Try

            Try

                Me.txtSckAddr.Text = .IpAddress

            Catch ex As Exception

                'Do Nothing.

            End Try

            Try

                Me.txtSckPort.Text = .IpPort.ToString()

            Catch ex As Exception

                'Do Nothing.

            End Try

            Me.SetDialogMode(.IsOtherComConfigUsed, .IsSocketConfigUsed)

        End With

    End Sub

    ''' <summary>
    ''' Applies the default configuration.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ApplyDefaultConfig()

        ' Only the controls change here; nothing is stored until Apply runs SaveUserSettings.
        Me.cboComName.Text = Config.Link.DefaultPortName
        Me.cboComBaudRateBase.SelectedValue = Config.Link.DefaultBaudRateBase
        Me.chkBaudRateSwitch.Checked = Config.Link.DefaultSwitchBaudRateUsed
        Me.cboComBaudRateSwitch.SelectedValue = Config.Link.DefaultBaudRateSwitch
        Me.cboComDataBits.SelectedValue = Config.Link.DefaultDataBits
        Me.cboComStopBits.SelectedValue = CInt(Config.Link.DefaultStopBits)
        Me.cboComParity.SelectedValue = CInt(Config.Link.DefaultParity)
        Me.cboComRs485Id.SelectedValue = Config.Link.DefaultRs485Id
        Me.txtSckAddr.Text = Config.Link.DefaultIpAddress
        Me.txtSckPort.Text = Config.Link.DefaultIpPort.ToString()
        Me.rbtDevCom.Checked = Not Config.Link.DefaultSocketLinked
        Me.rbtDevSck.Checked = Config.Link.DefaultSocketLinked

    End Sub

    ''' <summary>
    ''' Saves the user settings to the configuration file.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveUserSettings()

        With _Config.Link

            ' With no port selected, the default port name is saved instead of the combo text.
            If Me.cboComName.SelectedIndex = -1 Then

                .PortName = Config.Link.DefaultPortName

            Else

                .PortName = Me.cboComName.Text

            End If

            If Me.cboComBaudRateBase.SelectedIndex = -1 Then

                .BaudRateBase = Config.Link.DefaultBaudRateBase

            Else

                '#Disabled As Decimal is treated of Integer.
                .BaudRateBase = Convert.ToInt32(Me.cboComBaudRateBase.SelectedValue)

            End If

            .IsSwitchBaudRateUsed = Me.chkBaudRateSwitch.Checked

            If Me.cboComBaudRateSwitch.SelectedIndex = -1 Then

                .BaudRateSwitch = Config.Link.DefaultBaudRateSwitch

            Else

                '#Disabled As Decimal is treated of Integer.
                .BaudRateSwitch = Convert.ToInt32(Me.cboComBaudRateSwitch.SelectedValue)

            End If

            ' Each of these settings is first reset to its default. It is overwritten from the
            ' combo only while the other COM settings are in use and an item is selected. Values
            ' in the hidden combos are never saved.
            .DataBits = Config.Link.DefaultDataBits

            If .IsOtherComConfigUsed Then

                If Me.cboComDataBits.SelectedIndex <> -1 Then

                    .DataBits = Convert.ToInt32(Me.cboComDataBits.SelectedValue)

                End If

            End If

            .StopBits = Config.Link.DefaultStopBits

            If .IsOtherComConfigUsed Then

                If Me.cboComStopBits.SelectedIndex <> -1 Then

                    ' The data table holds the code as Int32 (the enum's underlying type), which
                    ' DirectCast unboxes to StopBits.
                    .StopBits = DirectCast(Me.cboComStopBits.SelectedValue, System.IO.Ports.StopBits)

                End If

            End If

            .Parity = Config.Link.DefaultParity

            If .IsOtherComConfigUsed Then

                If Me.cboComParity.SelectedIndex <> -1 Then

                    ' Likewise, the Parity table's Int32 code unboxes to System.IO.Ports.Parity.
                    .Parity = DirectCast(Me.cboComParity.SelectedValue, System.IO.Ports.Parity)

                End If

            End If

            .Rs485Id = Config.Link.DefaultRs485Id

            If .IsOtherComConfigUsed Then

                If Me.cboComRs485Id.SelectedIndex <> -1 Then

                    '#Disabled As Decimal is treated of Integer.
                    .Rs485Id = Convert.ToInt32(Me.cboComRs485Id.SelectedValue)

                End If

            End If

            .IsSocketLinked = Me.rbtDevSck.Checked
            .IpAddress = Me.txtSckAddr.Text

            ' TryParse sets Port to 0 for empty, non-numeric or out-of-range text, so such input
            ' is saved as port 0 rather than raising an error.
            Dim Port As Integer = 0

            Integer.TryParse(Me.txtSckPort.Text, Port)

            .IpPort = Port

            _Config.Link.SaveXml(_Config.Link, Nothing)

        End With

    End Sub

    ''' <summary>
    ''' Sets the dialog mode.
    ''' </summary>
    ''' <param name="IsUsedComOther">Indicates whether the other com settings are used.</param>
    ''' <param name="IsUsedSck">Indicates whether the socket settings is used.</param>
    ''' <remarks></remarks>
    Private Sub SetDialogMode(ByVal IsUsedComOther As Boolean, ByVal IsUsedSck As Boolean)

        With _Config.Link

            ' Only differing values are written back to the configuration.
            If .IsOtherComConfigUsed <> IsUsedComOther Then .IsOtherComConfigUsed = IsUsedComOther
            If .IsSocketConfigUsed <> IsUsedSck Then .IsSocketConfigUsed = IsUsedSck

        End With

        Call Me.SuspendLayout()

        ' This depends on InitializeStatusStrip having filled the drop-down first. Initialize
        ' calls it before LoadUserSettings, and LoadUserSettings ends in SetDialogMode.
        Dim MenuItemOptCom As ToolStripMenuItem = CType(Me.tsddbOpt.DropDownItems(MenuOptIndex.Com), ToolStripMenuItem)
        Dim MenuItemOptSck As ToolStripMenuItem = CType(Me.tsddbOpt.DropDownItems(MenuOptIndex.Sck), ToolStripMenuItem)

        MenuItemOptCom.Checked = IsUsedComOther
        MenuItemOptSck.Checked = IsUsedSck

        Me.gbxCom.Height = Def.ComGroupBoxHeight(IsUsedComOther)
        Me.gbxCom.Text = Def.TextComPort(IsUsedSck)
        Me.gbxComOther.Visible = IsUsedComOther
        Me.rbtDevCom.Visible = IsUsedSck
        Me.rbtDevSck.Visible = IsUsedSck
        Me.gbxSck.Visible = IsUsedSck
        Me.pnlButtons.Location = Def.ButtonsPanelLocation(IsUsedComOther, IsUsedSck)
        Me.Size = Def.FormSize(IsUsedComOther, IsUsedSck)

        ' A hidden but checked socket radio would keep the saved link on TCP/IP with no visible
        ' way to change it. Hiding the socket settings therefore falls back to the COM port.
        If Not IsUsedSck Then

            If rbtDevSck.Checked Then rbtDevCom.Checked = True

        End If

        Call Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Begins the process of communication.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BeginCommProc()

        Me.Cursor = Cursors.AppStarting
        ' Focus moves to Cancel, which SetObjectEnabled never disables, before the other controls
        ' are turned off.
        Me.btnQuit.Focus()

        Me.SetObjectEnabled(False, rbtDevSck.Checked)

        Dim Port As Integer
        Dim Msg As String
        Dim ico As MessageBoxIcon

        With _Stp.SerialPort.Settings

            .PortName = Me.cboComName.Text
            '#Disabled As Decimal is treated of Integer.
            .BaudRate = Convert.ToInt32(Me.cboComBaudRateBase.SelectedValue)

            ' This follows the same rule as SaveUserSettings, so a test uses exactly the values
            ' that Apply would store. Only the base baud rate is used here; the switch rate is not
            ' part of the test.
            If _Config.Link.IsOtherComConfigUsed Then

                '#Disabled As Decimal is treated of Integer.
                .DataBits = Convert.ToInt32(Me.cboComDataBits.SelectedValue)
                .StopBits = DirectCast(Me.cboComStopBits.SelectedValue, System.IO.Ports.StopBits)
                .Parity = DirectCast(Me.cboComParity.SelectedValue, System.IO.Ports.Parity)

            Else

                .DataBits = Config.Link.DefaultDataBits
                .StopBits = Config.Link.DefaultStopBits
                .Parity = Config.Link.DefaultParity

            End If

        End With

        _Stp.Socket.Settings.IpAddress = Me.txtSckAddr.Text

        ' Same rule as on save: text that does not parse as an Integer gives port 0.
        Port = 0

        Integer.TryParse(Me.txtSckPort.Text, Port)

        _Stp.Socket.Settings.IpPort = Port

        With _Stp.TransSettings

            .IsSocketLinked = Me.rbtDevSck.Checked

            If _Config.Link.IsOtherComConfigUsed Then

                '#Disabled As Decimal is treated of Integer.
                .RS485ID = Convert.ToInt32(Me.cboComRs485Id.SelectedValue)

            Else

                .RS485ID = Config.Link.DefaultRs485Id

            End If

        End With

        Msg = String.Empty

        ' On a failed open the sub exits early. The caller still runs EndCommProc(False), which
        ' re-enables the controls and restores the cursor.
        If Not _Stp.Open(True) Then

            Msg = _Stp.FailureMessage
            ico = MessageBoxIcon.Error

            MessageBox.Show(Msg, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, ico)

            Exit Sub

        End If

        _Stp.SendOnce(Protocol.ProcessIndex.WriteTest, 1000)

        Dim val As Boolean = True

        ' Select Case on True takes the first Case whose value is True. The loader check therefore
        ' wins over the application check when both flags are set. Anything else, including a
        ' failed SendOnce, reports failure.
        Select Case val

            Case _Stp.Data.Test.IsLoaderExecuted

                Msg = Def.MsgLoader
                ico = MessageBoxIcon.Information

            Case _Stp.Data.Test.IsApplicationExecuted

                Msg = Def.MsgSucceeded
                ico = MessageBoxIcon.Information

            Case Else

                Msg = Def.MsgFailed
                ico = MessageBoxIcon.Error

        End Select

        MessageBox.Show(Msg, Windows.Forms.Application.ProductName, MessageBoxButtons.OK, ico)

    End Sub

    ''' <summary>
    ''' Ends the process of communication.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EndCommProc(ByVal IsUpdateCanceled As Boolean)

        _Stp.Close()
        ' The link is closed before the abort flag is set.
        _Stp.IsAborted = True

        If Not IsUpdateCanceled Then

            Me.SetObjectEnabled(True, rbtDevSck.Checked)
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Sets the avialable control objects on or off.
    ''' </summary>
    ''' <param name="Enabled">Indicates whether the avialable control objects are enabled.</param>
    ''' <remarks></remarks>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean, ByVal IsSckLinked As Boolean)

        Me.btnTest.Enabled = Enabled
        Me.btnApply.Enabled = Enabled
        Me.rbtDevSck.Enabled = Enabled
        Me.rbtDevCom.Enabled = Enabled

        Me.SetObjectEnabledDeviceSelection(Enabled, IsSckLinked)

    End Sub

    ''' <summary>
    ''' Sets the avialable control objects of the serial port or socket selection on or off.
    ''' </summary>
    ''' <param name="Enabled">Indicates whether the avialable control objects are enabled.</param>
    ''' <remarks></remarks>
    Private Sub SetObjectEnabledDeviceSelection(ByVal Enabled As Boolean, ByVal IsSckLinked As Boolean)

        ' COM and socket groups are mutually exclusive while enabled; when Enabled is False, both
        ' are off. The If on the next line equals Enabled AndAlso IsSckLinked.
        Me.gbxCom.Enabled = Enabled AndAlso Not IsSckLinked
        Me.chkBaudRateSwitch.Enabled = Enabled AndAlso Not IsSckLinked
        Me.gbxSck.Enabled = If(Enabled, IsSckLinked, Enabled)
        Me.SetObjectEnabledTestButton(IsSckLinked)

    End Sub

    ''' <summary>
    ''' Sets the avialable control objects on or off.
    ''' </summary>
    ''' <param name="IsSckLinked">Indicates whether the socket linked is available.</param>
    ''' <remarks></remarks>
    Private Sub SetObjectEnabledTestButton(ByVal IsSckLinked As Boolean)

        ' Socket mode needs non-empty address and port text; the text itself is not checked for a
        ' valid form here. COM mode needs a selected port and a selected base baud rate.
        Dim IsValid As Boolean = True

        If IsSckLinked Then

            IsValid = IsValid AndAlso Not String.IsNullOrEmpty(txtSckAddr.Text)
            IsValid = IsValid AndAlso Not String.IsNullOrEmpty(txtSckPort.Text)

        Else

            IsValid = IsValid AndAlso cboComName.SelectedIndex <> -1
            IsValid = IsValid AndAlso cboComBaudRateBase.SelectedIndex <> -1

        End If

        Me.btnTest.Enabled = IsValid

    End Sub


#End Region

#End Region

#Region " Definition Class "

    Private Class Def

#Region " Property "

        Friend Shared ReadOnly Property TextComPort(ByVal IsUsedSck As Boolean) As String

            Get

                ' The caption is blank when socket settings are shown, because rbtDevCom then sits
                ' over gbxCom's caption area and serves as its title.
                Return If(IsUsedSck, String.Empty, "COM Port")

            End Get

        End Property

        Friend Shared ReadOnly Property MsgLoader() As String

            Get

                Return ("Loader Executed!")

            End Get

        End Property

        Friend Shared ReadOnly Property MsgSucceeded() As String

            Get

                Return "Connection Succeeded!"

            End Get

        End Property

        Friend Shared ReadOnly Property MsgFailed() As String

            Get

                Return "Connection Failed!"

            End Get

        End Property

        ''' <summary>
        ''' The other COM settings take precedence. (True, any) gives 500x395, (False, True) gives
        ''' 500x225, and (False, False) gives 260x280.
        ''' </summary>
        Friend Shared ReadOnly Property FormSize(ByVal IsUsedCom As Boolean, ByVal IsUsedSck As Boolean) As Size

            Get

                If IsUsedCom Then

                    Return New Size(500, 395)

                ElseIf IsUsedSck Then

                    Return New Size(500, 225)

                Else

                    Return New Size(260, 280)

                End If

            End Get

        End Property

        ''' <summary>
        ''' Same precedence as FormSize, so the buttons stay inside the form for each size: (250,
        ''' 295), (250, 125) or (10, 180).
        ''' </summary>
        Friend Shared ReadOnly Property ButtonsPanelLocation(ByVal IsUsedCom As Boolean, ByVal IsUsedSck As Boolean) As Point

            Get

                If IsUsedCom Then

                    Return New Point(250, 295)

                ElseIf IsUsedSck Then

                    Return New Point(250, 125)

                Else

                    Return New Point(10, 180)

                End If

            End Get

        End Property

        ''' <summary>
        ''' 315 leaves room for gbxComOther, which starts at y=150 and is 150 high. 145 cuts it off,
        ''' matching it being hidden.
        ''' </summary>
        Friend Shared ReadOnly Property ComGroupBoxHeight(ByVal IsUsedCom As Boolean) As Integer

            Get

                Return If(IsUsedCom, 315, 145)

            End Get

        End Property

#End Region

    End Class

#End Region


End Class

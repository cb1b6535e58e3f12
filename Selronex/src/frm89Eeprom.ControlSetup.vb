' Builds and tears down the EEPROM map form, a tabbed window with two read-only grids side by
' side, per-tab edit boxes, and a status strip carrying the Communication and Option menus and an
' opacity slider. InitializeObject lays out the form, tabs, grids and hidden quit button.
' InitializeStatusStrip builds the menus and wires their Click handlers. InitializeUserConfig then
' applies the saved EEPROM settings to those menus. BeginDialogProc either starts offline editing
' or hands off to BeginCommProc, and the two BeginCommProc overloads disable the controls before a
' link or a transfer starts. EndDialogProc saves the window and EEPROM settings, unhooks the
' handlers and disposes the form.
Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports System.IO

Partial Public Class frm89Eeprom
    Inherits Form

#Region "Define"
#Region "Enum"
#End Region

#Region "Const"
#End Region

#Region "Structure"
#End Region
#End Region

#Region "Variable"

#End Region

#Region "Sub"
#Region "Initialize"
    ''' <summary>
    ''' Sets up the form and its child controls. The grids are built before SetTabItem runs and the
    ''' status strip is not touched here, so this routine and InitializeStatusStrip stay
    ''' independent.
    ''' </summary>
    Private Sub InitializeObject()
#Region "Me"
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.StartPosition = FormStartPosition.Manual
        ' Pressing Escape clicks btnQuit, even though that button is later parked off-screen
        ' inside gbxQuit.
        Me.CancelButton = btnQuit

        Me.Icon = frm89Main.Icon
        Me.Font = UI.Defined.Font(8)
        Me.MaximizeBox = False
        ' Caps the maximized size at the size the form has right now. With MaximizeBox off, the
        ' window cannot be enlarged beyond its designed layout.
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = True
        Me.Text = Defined.FormItem.Title(FormIndex.Eeprom)
        ' Restores the last saved position from configuration entry Form(24). EndDialogProc writes
        ' back to that same entry.
        Me.Location = GlobalVariable._Config.Forms.Form(24).Location
        ' A saved position can fall off every screen, for example after a monitor is removed. In
        ' that case the form is centred on the primary screen instead.
        If UI.Obj.CheckFormLocationOnScreen(Me) = False Then Me.Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        Me.Opacity = GlobalVariable._Config.Forms.Form(24).Opacity
#End Region

#Region "TabControl"
        With Me.tbcMap
            .Location = New Point(0, 0)
            ' The tab control fills the left 925 pixels of the client area. That is why
            ' btnTabFirst and btnTabLast are placed from x = 925 onward.
            .Size = New Size(925, 635)
            .SizeMode = TabSizeMode.Fixed
            .ItemSize = New Size(50, 18)
            ' Owner-draw mode means the tab headers are painted by a DrawItem handler, not by the
            ' control itself.
            .DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        End With

        ' Each edit group box receives the address box and the hex box that share its index.
        ' _nudAddr and _nudHex must therefore hold at least as many entries as _gbxEdit.
        For Index As Integer = 0 To Me._gbxEdit.Count - 1
            Me._gbxEdit(Index).Controls.AddRange(New Custom.HexNumericUpDown() {
                Me._nudAddr(Index),
                Me._nudHex(Index)
            })
        Next Index

        ' Raising every address box and then every hex box puts them above anything the group box
        ' already contains. The hex box ends up on top of its parent's z-order.
        For Index As Integer = 0 To Me._nudAddr.Count - 1
            Me._nudAddr(Index).BringToFront()
        Next Index

        For Index As Integer = 0 To Me._nudHex.Count - 1
            Me._nudHex(Index).BringToFront()
        Next Index
#End Region

#Region "DataGridView"
        ' Left grid: the Addr, Hex, Dec and Conv columns get ColorLeft, while column 0 (Item)
        ' keeps the default background.
        Call InitializeDataGridView(Me.dgvMap0)
        With Me.dgvMap0
            .Columns(1).DefaultCellStyle.BackColor = Def.ColorLeft
            .Columns(2).DefaultCellStyle.BackColor = Def.ColorLeft
            .Columns(3).DefaultCellStyle.BackColor = Def.ColorLeft
            .Columns(4).DefaultCellStyle.BackColor = Def.ColorLeft
            .Location = New Point(5, 25)
        End With

        ' Right grid: it uses ColorRight and sits at x = 460 with the same Top as the left grid,
        ' so the two rows line up.
        Call InitializeDataGridView(Me.dgvMap1)
        With Me.dgvMap1
            .Columns(1).DefaultCellStyle.BackColor = Def.ColorRight
            .Columns(2).DefaultCellStyle.BackColor = Def.ColorRight
            .Columns(3).DefaultCellStyle.BackColor = Def.ColorRight
            .Columns(4).DefaultCellStyle.BackColor = Def.ColorRight
            .Location = New Point(460, Me.dgvMap0.Top)
        End With

        ' The tabs come after the grids: adding the first tab selects it at once (under Mono), and
        ' the selection draws the page into both grids.
        Call SetTabItem(False)

        ' The first/last tab buttons start hidden. They sit just right of the tab strip in the
        ' 18-pixel header band.
        With Me.btnTabFirst
            .BackgroundImage = My.Resources.icon_ctrl_first
            .BackgroundImageLayout = ImageLayout.Stretch
            .Location = New Point(925, 1)
            .Size = New Size(18, 18)
            .Text = String.Empty
            .Visible = False
        End With
        With Me.btnTabLast
            .BackgroundImage = My.Resources.icon_ctrl_last
            .BackgroundImageLayout = ImageLayout.Stretch
            .Location = New Point(942, 1)
            .Size = New Size(18, 18)
            .Text = String.Empty
            .Visible = False
        End With
#End Region

#Region "Timer"
        ' The message timer fires at the shared update cycle. EndDialogProc stops it before
        ' anything else during teardown.
        Me.tmrMsg.Interval = UI.Defined.CycleMessageUpdated
#End Region

#Region "gbxQuit"
        With Me.gbxQuit
            .Parent = Me
            ' Moving the box by its own negative width and height pushes it entirely outside the
            ' client area. Its quit button still exists, so it can serve as the form's
            ' CancelButton without being seen.
            .Location = New Point(-.Width, -.Height)
            .Text = String.Empty
        End With

        With Me.btnQuit
            .Parent = Me.gbxQuit
            ' CausesValidation False stops Validating handlers on the focused control from
            ' blocking the quit. TabStop False keeps the hidden button out of Tab navigation.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With
#End Region
    End Sub

    ''' <summary>
    ''' Gives a grid the fixed five-column, read-only layout shared by both map grids. The column
    ''' count comes from the HeaderIndex enum, but columns 0 to 4 are then addressed directly, so
    ''' the enum must have at least five members.
    ''' </summary>
    Private Sub InitializeDataGridView(ByRef dgvObj As DataGridView)
        With dgvObj
            ' Layout is suspended while many properties change and resumed at the end, so the grid
            ' recalculates its layout once instead of after every setting.
            Call .SuspendLayout()

            ' >>> Row Property
            .RowTemplate.Height = Def.HeightRaw

            ' >>> Column Property
            .ColumnCount = [Enum].GetValues(GetType(HeaderIndex)).Length
            ' This centres the header text only. Each column's cell alignment is set separately
            ' below.
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Column 0 holds the item label and is left-aligned. The other four are centred.
            With .Columns(0)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Name = "Item"
                ' Every column is NotSortable, so clicking a header can never reorder rows, and
                ' each row keeps its fixed place in the map.
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthItem
            End With
            With .Columns(1)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Addr"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthAddr
            End With
            With .Columns(2)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Hex"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                ' Hex and Dec share WidthData because they show the same value in two number
                ' bases.
                .Width = Def.WidthData
            End With
            With .Columns(3)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Dec"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthData
            End With
            With .Columns(4)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Conv"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthConv
            End With

            ' >>> DataGridView Property
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .Font = UI.Defined.Font(8)
            .ImeMode = ImeMode.Disable
            .MultiSelect = False
            ' The grid itself is never edited. Values are changed through the _nudAddr and _nudHex
            ' boxes on the edit group boxes.
            .ReadOnly = True
            ' The row count is fixed at Def.NumRaw. Because AllowUserToAddRows and
            ' AllowUserToDeleteRows are both False, the count cannot drift from that value.
            .RowCount = Def.NumRaw
            .RowHeadersVisible = False
            ' Full-row selection with MultiSelect off means exactly one map row can be selected at
            ' a time.
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Size = New Size(Def.WidthBase, Def.HeightBase)

            Call .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Builds the status strip: progress bar, two text labels, the Communication and Option
    ''' drop-downs and an opacity slider. Each menu item is a local variable whose Click handler is
    ''' attached when the item is created.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        With Me.tspbProg
            .AutoToolTip = False
            ' Minimum and Maximum both 0 leave the progress bar with no range and hidden until a
            ' transfer sets it up. BeginCommProc(Index) hides it again at the start of each
            ' transfer.
            .Maximum = 0
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With
        With Me.tsslMsg
            .AutoToolTip = False
            .Text = String.Empty
        End With
        With Me.tsslInfo
            .AutoToolTip = False
            .Text = String.Empty
        End With

        ' Communication menu: whole-image and single-page transfers, then a separator, then three
        ' submenus that each offer a two-way choice.
        With Me.tsddbComm
            Dim tsmiCommWriteAll As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Image = My.Resources.icon_all,
                .Text = "Write All"
            }
            AddHandler tsmiCommWriteAll.Click, AddressOf tsmiCommWriteAll_Click
            Dim tsmiCommWritePage As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Image = My.Resources.icon_page,
                .Text = "Write Page"
            }
            AddHandler tsmiCommWritePage.Click, AddressOf tsmiCommWritePage_Click
            Dim tsmiCommReadPage As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Image = My.Resources.icon_page,
                .Text = "Read Page"
            }
            AddHandler tsmiCommReadPage.Click, AddressOf tsmiCommReadPage_Click

            ' The parent item is created first and filled after its children exist, because its
            ' DropDownItems are built from those children.
            Dim tsmiCommCab As New ToolStripMenuItem
            Dim tsmiCommCabStd As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Text = "Standard"
            }
            AddHandler tsmiCommCabStd.Click, AddressOf tsmiCommCabStd_Click
            Dim tsmiCommCabExt As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Text = "Extended"
            }
            AddHandler tsmiCommCabExt.Click, AddressOf tsmiCommCabExt_Click
            With tsmiCommCab
                .AutoToolTip = False
                .BackColor = UI.Defined.ColorStatusStrip
                .Text = "Motor Cable Length"
                .ToolTipText = "Available with #90007 command selected only"
                ' Clearing before AddRange leaves exactly the listed children, even if the item
                ' already held entries.
                .DropDownItems.Clear()
                .DropDownItems.AddRange(New ToolStripItem() {tsmiCommCabStd, tsmiCommCabExt})
            End With

            Dim tsmiCommTun As New ToolStripMenuItem
            Dim tsmiCommTunSet As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Text = "Set"
            }
            AddHandler tsmiCommTunSet.Click, AddressOf tsmiCommTunSet_Click
            Dim tsmiCommTunReset As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Text = "Reset"
            }
            AddHandler tsmiCommTunReset.Click, AddressOf tsmiCommTunReset_Click
            With tsmiCommTun
                .AutoToolTip = False
                .BackColor = UI.Defined.ColorStatusStrip
                .Text = "Tuning Completed Flag"
                .DropDownItems.Clear()
                .DropDownItems.AddRange(New ToolStripItem() {tsmiCommTunSet, tsmiCommTunReset})
            End With

            Dim tsmiCommServ As New ToolStripMenuItem
            Dim tsmiCommServEnter As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Text = "Enter"
            }
            AddHandler tsmiCommServEnter.Click, AddressOf tsmiCommServEnter_Click
            Dim tsmiCommServExit As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Text = "Exit"
            }
            AddHandler tsmiCommServExit.Click, AddressOf tsmiCommServExit_Click
            With tsmiCommServ
                .AutoToolTip = False
                .BackColor = UI.Defined.ColorStatusStrip
                .Text = "Service Mode"
                .DropDownItems.Clear()
                .DropDownItems.AddRange(New ToolStripItem() {tsmiCommServEnter, tsmiCommServExit})
            End With

            .AutoToolTip = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Text = "&Communication"
            .DropDownItems.Clear()
            .DropDownItems.AddRange(New ToolStripItem() {
                tsmiCommWriteAll,
                tsmiCommWritePage,
                tsmiCommReadPage,
                New ToolStripSeparator(),
                tsmiCommCab,
                tsmiCommTun,
                tsmiCommServ
            })
        End With

        ' Option menu: maintenance actions, then three source-choice submenus, then file load and
        ' save.
        With Me.tsddbOpt
            Dim tsmiOptInit As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Image = My.Resources.icon_ereaser,
                .Text = "Initialize"
            }
            AddHandler tsmiOptInit.Click, AddressOf tsmiOptInit_Click
            Dim tsmiOptConf As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Image = My.Resources.icon_config,
                .Text = "Config..."
            }
            AddHandler tsmiOptConf.Click, AddressOf tsmiOptConf_Click
            Dim tsmiOptRecEx As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "With RecordEx"
            }
            AddHandler tsmiOptRecEx.Click, AddressOf tsmiOptRecEx_Click

            Dim tsmiOptComm As New ToolStripMenuItem
            ' Only the first item is pre-checked here. InitializeUserConfig later passes the saved
            ' index to SelectCommData.
            Dim tsmiOptCommEepImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = True,
                .Text = "EEPROM Image (#9 0007)"
            }
            AddHandler tsmiOptCommEepImg.Click, AddressOf tsmiOptCommEepImg_Click
            Dim tsmiOptCommEepDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "EEPROM Direct (#9 0006)"
            }
            AddHandler tsmiOptCommEepDir.Click, AddressOf tsmiOptCommEepDir_Click
            Dim tsmiOptCommRamImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "RAM Image (#9 0005)"
            }
            AddHandler tsmiOptCommRamImg.Click, AddressOf tsmiOptCommRamImg_Click
            Dim tsmiOptCommRamDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "RAM Direct (#9 0005)"
            }
            AddHandler tsmiOptCommRamDir.Click, AddressOf tsmiOptCommRamDir_Click
            Dim tsmiOptCommMemImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "Memory Image (>)"
            }
            AddHandler tsmiOptCommMemImg.Click, AddressOf tsmiOptCommMemImg_Click
            Dim tsmiOptCommMemDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "Memory Direct (>)"
            }
            AddHandler tsmiOptCommMemDir.Click, AddressOf tsmiOptCommMemDir_Click
            With tsmiOptComm
                .AutoToolTip = False
                .BackColor = UI.Defined.ColorStatusStrip
                .Image = My.Resources.icon_comm
                .Text = "Communication Data"
                .DropDownItems.Clear()
                .DropDownItems.AddRange(New ToolStripItem() {
                    tsmiOptCommEepImg,
                    tsmiOptCommEepDir,
                    tsmiOptCommRamImg,
                    tsmiOptCommRamDir,
                    tsmiOptCommMemImg,
                    tsmiOptCommMemDir
                })
            End With

            Dim tsmiOptIndi As New ToolStripMenuItem
            ' The default indication source is the first entry. InitializeUserConfig applies the
            ' stored choice through SelectIndicationData.
            Dim tsmiOptIndiEepImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = True,
                .Text = "EEPROM Image"
            }
            AddHandler tsmiOptIndiEepImg.Click, AddressOf tsmiOptIndiEepImg_Click
            Dim tsmiOptIndiEepDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "EEPROM Direct"
            }
            AddHandler tsmiOptIndiEepDir.Click, AddressOf tsmiOptIndiEepDir_Click
            Dim tsmiOptIndiRamImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "RAM Image"
            }
            AddHandler tsmiOptIndiRamImg.Click, AddressOf tsmiOptIndiRamImg_Click
            Dim tsmiOptIndiRamDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "RAM Direct"
            }
            AddHandler tsmiOptIndiRamDir.Click, AddressOf tsmiOptIndiRamDir_Click
            Dim tsmiOptIndiMemImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "Memory Image"
            }
            AddHandler tsmiOptIndiMemImg.Click, AddressOf tsmiOptIndiMemImg_Click
            Dim tsmiOptIndiMemDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "Memory Direct"
            }
            AddHandler tsmiOptIndiMemDir.Click, AddressOf tsmiOptIndiMemDir_Click
            Dim tsmiOptIndiFile As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "File"
            }
            AddHandler tsmiOptIndiFile.Click, AddressOf tsmiOptIndiFile_Click
            With tsmiOptIndi
                .AutoToolTip = False
                .BackColor = UI.Defined.ColorStatusStrip
                .Image = My.Resources.icon_display
                .Text = "Indication Data"
                .DropDownItems.Clear()
                .DropDownItems.AddRange(New ToolStripItem() {
                    tsmiOptIndiEepImg,
                    tsmiOptIndiEepDir,
                    tsmiOptIndiRamImg,
                    tsmiOptIndiRamDir,
                    tsmiOptIndiMemImg,
                    tsmiOptIndiMemDir,
                    tsmiOptIndiFile
                })
            End With

            Dim tsmiOptComp As New ToolStripMenuItem
            Dim tsmiOptCompEepImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "EEPROM Image"
            }
            AddHandler tsmiOptCompEepImg.Click, AddressOf tsmiOptCompEepImg_Click
            Dim tsmiOptCompEepDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "EEPROM Direct"
            }
            AddHandler tsmiOptCompEepDir.Click, AddressOf tsmiOptCompEepDir_Click
            Dim tsmiOptCompRamImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "RAM Image"
            }
            AddHandler tsmiOptCompRamImg.Click, AddressOf tsmiOptCompRamImg_Click
            Dim tsmiOptCompRamDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "RAM Direct"
            }
            AddHandler tsmiOptCompRamDir.Click, AddressOf tsmiOptCompRamDir_Click
            Dim tsmiOptCompMemImg As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "Memory Image"
            }
            AddHandler tsmiOptCompMemImg.Click, AddressOf tsmiOptCompMemImg_Click
            Dim tsmiOptCompMemDir As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "Memory Direct"
            }
            AddHandler tsmiOptCompMemDir.Click, AddressOf tsmiOptCompMemDir_Click
            Dim tsmiOptCompFile As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = False,
                .Text = "File"
            }
            AddHandler tsmiOptCompFile.Click, AddressOf tsmiOptCompFile_Click
            ' In the comparison list, "None" is the pre-checked default, unlike the other two
            ' source menus. The stored choice is applied through SelectComparisonData.
            Dim tsmiOptCompNone As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Checked = True,
                .Text = "None"
            }
            AddHandler tsmiOptCompNone.Click, AddressOf tsmiOptCompNone_Click
            With tsmiOptComp
                .AutoToolTip = False
                .BackColor = UI.Defined.ColorStatusStrip
                .Image = My.Resources.icon_comparison
                .Text = "Comparision Data"
                .DropDownItems.Clear()
                .DropDownItems.AddRange(New ToolStripItem() {
                    tsmiOptCompEepImg,
                    tsmiOptCompEepDir,
                    tsmiOptCompRamImg,
                    tsmiOptCompRamDir,
                    tsmiOptCompMemImg,
                    tsmiOptCompMemDir,
                    tsmiOptCompFile,
                    tsmiOptCompNone
                })
            End With

            Dim tsmiOptLoad As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Image = My.Resources.icon_file_load,
                .Text = "Load File..."
            }
            AddHandler tsmiOptLoad.Click, AddressOf tsmiOptLoad_Click
            Dim tsmiOptSave As New ToolStripMenuItem With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Image = My.Resources.icon_file_save,
                .Text = "Save File..."
            }
            AddHandler tsmiOptSave.Click, AddressOf tsmiOptSave_Click

            .AutoToolTip = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Text = "&Option"
            .DropDownItems.Clear()
            .DropDownItems.AddRange(New ToolStripItem() {
                tsmiOptInit,
                tsmiOptConf,
                tsmiOptRecEx,
                New ToolStripSeparator(),
                tsmiOptComm,
                tsmiOptIndi,
                tsmiOptComp,
                New ToolStripSeparator(),
                tsmiOptLoad,
                tsmiOptSave
            })
        End With

        With Me.stsInfo
            ' A spring label takes up all leftover width. It pushes tsslInfo, both drop-downs and
            ' the slider to the right end of the strip.
            Dim tsslSpring As New ToolStripStatusLabel With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .Spring = True,
                .Text = String.Empty
            }
            ' Maximum and Minimum are set before Value, so the 25 to 100 range is in place when
            ' Value is assigned. Value comes from the form's current opacity, for example 0.8
            ' becomes 80. An opacity below 0.25 would put Value outside the range, which TrackBar
            ' rejects.
            Dim trbOpacity As New TrackBar With {
                .Maximum = 100,
                .Minimum = 25,
                .Orientation = Orientation.Horizontal,
                .TickStyle = TickStyle.None,
                .Value = CInt(Me.Opacity * 100),
                .Width = 50
            }
            AddHandler trbOpacity.Scroll, AddressOf trbOpacity_Scroll
            ' A ToolStripControlHost is what lets an ordinary TrackBar sit among the strip's
            ' items.
            Dim tschOpacity As New ToolStripControlHost(trbOpacity) With {
                .AutoToolTip = False,
                .BackColor = UI.Defined.ColorStatusStrip,
                .ToolTipText = FormItem.ToolTipTextSlider
            }

            ' AutoSize False restores the height last set, which Mono's autoscale has left at 0.
            .AutoSize = False
            ' A fixed height of 22 is the value AutoSize False falls back to.
            .Height = 22
            .BackColor = UI.Defined.ColorStatusStrip
            .SizingGrip = False
            .Text = String.Empty
            ' After Clear the strip holds exactly seven items in this left-to-right order:
            ' progress, message, spring, info, Communication, Option, opacity.
            .Items.Clear()
            .Items.AddRange(New ToolStripItem() {
                Me.tspbProg, Me.tsslMsg, tsslSpring, Me.tsslInfo, Me.tsddbComm, Me.tsddbOpt, tschOpacity
            })
        End With
    End Sub

    ''' <summary>
    ''' Loads the stored EEPROM settings, repairs the service-file folder if needed, and pushes the
    ''' saved choices into the menus.
    ''' </summary>
    Private Sub InitializeUserConfig()
        Call GlobalVariable._Config.Eeprom.Initialize(GlobalVariable._Config.Eeprom, Nothing)
        With GlobalVariable._Config.Eeprom
            ' A saved folder that no longer exists is replaced by Def.DefaultPath, so later file
            ' dialogs start in a folder that exists.
            If Directory.Exists(.SvcFolderPath) = False Then .SvcFolderPath = Def.DefaultPath

            ' The RecordEx visibility and the three data-source choices are applied from the
            ' settings just loaded, which overrides the Checked defaults set in
            ' InitializeStatusStrip.
            Call SetRecordExVisible(.IsVisibleRecordEx)
            Call SelectCommData(.CommIndex, True)
            Call SelectIndicationData(.IndicationIndex, True)
            Call SelectComparisonData(.ComparisonIndex, True)
        End With
    End Sub
#End Region

#Region "Dialog"
    Private Sub ShowSample()
    End Sub

    ''' <summary>
    ''' Starts the dialog. When communication has been aborted, the form goes straight to offline
    ''' editing. Otherwise it begins linking through BeginCommProc.
    ''' </summary>
    Private Sub BeginDialogProc()
        If GlobalVariable._Stp.IsAborted = True Then
            ' In the offline branch the dialog still counts as activated. The first edit selection
            ' (index 0) is synced, controls are re-enabled, and a no-communication message is
            ' shown.
            Me._Dialog.Activated = True
            Call SyncEditDataSelected(0)
            Call SetObjectEnabled(True)

            Call UpdateMessage(ShortMessage.NoCommunication, True)
        Else
            Call BeginCommProc()
        End If
    End Sub

    ''' <summary>
    ''' Tears the form down. The steps run in order: stop the timer, save state, unhook handlers,
    ''' dispose.
    ''' </summary>
    Private Sub EndDialogProc()
        ' Stopping the timer first keeps a message update from firing while the form is being
        ' disposed.
        Call Me.tmrMsg.Stop()

        ' Both saves happen before Dispose, because SaveFormProperty reads this form's current
        ' properties. The position goes back into the same Form(24) entry read at start-up.
        Call GlobalVariable._Config.Forms.Form(24).SaveFormProperty(Me)
        Call GlobalVariable._Config.Eeprom.SaveXml(GlobalVariable._Config.Eeprom, Nothing)

        ' Passing False removes the handlers that InitializeEventHandler hooked up, so no events
        ' reach the form after it is disposed.
        Call InitializeEventHandler(False)

        Call MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Starts a link to the device. It shows a busy cursor, moves focus to the quit button,
    ''' disables the other controls and clears the message line.
    ''' </summary>
    Private Sub BeginCommProc()
        Me.Cursor = Cursors.AppStarting

        Call Me.btnQuit.Focus()

        Call SetObjectEnabled(False)

        ' CStr(Nothing) passes a Nothing string to UpdateMessage, which blanks the message line.
        Call UpdateMessage(CStr(Nothing), False)

        ' If no link is active yet, the method only shows the linking message and marks the dialog
        ' activated. Finishing the link is left to code outside this method. If a link is already
        ' active, EndCommProc(True) completes the start-up at once.
        If GlobalVariable._Stp.IsActivated = False Then
            Call UpdateMessage(ShortMessage.NowLinking, False)

            Me._Dialog.Activated = True
        Else
            Me._Dialog.Activated = True

            Call EndCommProc(True)
        End If
    End Sub

    ''' <summary>
    ''' Starts one transfer identified by Index. It uses the same busy-state setup as the
    ''' parameterless overload, and also resets the processed count, hides the progress bar and sets
    ''' Processing.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)
        Me.Cursor = Cursors.AppStarting

        Call Me.btnQuit.Focus()

        Call SetObjectEnabled(False)

        Call UpdateMessage(CStr(Nothing), False)

        Me.tspbProg.Visible = False

        ' ProcCount restarts at 0 and Processing is set before PrepareComm runs, so any progress
        ' counted during the transfer starts from zero.
        Me._Dialog.ProcCount = 0
        Me._Dialog.Processing = True

        ' If preparation fails, EndCommProc(False) is called at once. That undoes the busy state
        ' just set up, so the form does not stay disabled.
        If PrepareComm(Index) = False Then EndCommProc(False)
    End Sub
#End Region
#End Region
End Class

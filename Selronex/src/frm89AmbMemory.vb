' Shows and edits target memory through the shared _Stp link: a dump fills a 16-row grid, and the
' edit panel reads or writes one or two words or longs. Each request runs in stages driven by _Stp
' events. PrepareCommunication fills the read or write setting and enqueues it, and that stage's
' completion handler polls an AmbStatus bit. The data step is then enqueued, and its completion
' updates the display or re-enables the controls. The hex, decimal and float edit fields mirror
' each other through a guard flag, and all settings go through _Config.AmbMemory between load and
' close.
Imports System.Text
Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Partial Public Class frm89AmbMemory

    ''' <summary>
    ''' Fixed layout sizes and colours for the form; the width values are the dump grid's column
    ''' widths, and WidthBase sums them into the grid's total width.
    ''' </summary>
    Private Class Def

        Friend Shared ReadOnly Property ColorRead() As System.Drawing.Color
            Get
                Return Color.Honeydew
            End Get
        End Property
        Friend Shared ReadOnly Property ColorWrite() As System.Drawing.Color
            Get
                Return UI.Defined.ColorStateOff
            End Get
        End Property
        Friend Shared ReadOnly Property NumRaw() As Integer
            Get
                Return 34
            End Get
        End Property
        Friend Shared ReadOnly Property HeightRaw() As Integer
            Get
                Return 18
            End Get
        End Property
        Friend Shared ReadOnly Property HeightOffset() As Integer
            Get
                Return 23
            End Get
        End Property
        ''' <summary>
        ''' Derived height: 34 rows of 18 pixels plus a 23-pixel offset, giving 34 * 18 + 23 = 635.
        ''' </summary>
        Friend Shared ReadOnly Property HeightBase() As Integer
            Get
                Return (NumRaw * HeightRaw + HeightOffset)
            End Get
        End Property
        Friend Shared ReadOnly Property WidthAddr() As Integer
            Get
                Return 75
            End Get
        End Property
        Friend Shared ReadOnly Property WidthHex() As Integer
            Get
                Return 75
            End Get
        End Property
        Friend Shared ReadOnly Property WidthDec() As Integer
            Get
                Return 75
            End Get
        End Property
        Friend Shared ReadOnly Property WidthChar() As Integer
            Get
                Return 50
            End Get
        End Property
        Friend Shared ReadOnly Property WidthLong() As Integer
            Get
                Return 100
            End Get
        End Property
        Friend Shared ReadOnly Property WidthFloat() As Integer
            Get
                Return 100
            End Get
        End Property
        Friend Shared ReadOnly Property WidthSlider() As Integer
            Get
                Return 17
            End Get
        End Property
        ''' <summary>
        ''' Total grid width: the character width is counted twice because the grid has separate
        ''' upper and lower byte character columns, so 75 + 75 + 75 + 50 * 2 + 100 + 100 + 3 = 528.
        ''' </summary>
        Friend Shared ReadOnly Property WidthBase() As Integer
            Get
                Return (WidthAddr + WidthHex + WidthDec + WidthChar * 2 + WidthLong + WidthFloat + 3)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Column positions in the dump grid, in the order the seven columns are created;
    ''' UpdateDumpMemory addresses cells by these values, so this order and the setup in
    ''' InitializeDumpDataGridView must stay in step.
    ''' </summary>
    Private Enum HeaderIndex As Integer
        Addr = 0
        Hex
        Int16
        CharHi
        CharLo
        Int32
        Float
    End Enum
    ''' <summary>
    ''' Selects which request PrepareCommunication builds: a grid dump, an edit-panel read, or an
    ''' edit-panel write. Dump and Read share the read-setting path and differ only in how the
    ''' received data is displayed.
    ''' </summary>
    Private Enum ProcIndex As Integer
        Dump = 0
        Read
        Write
    End Enum

    ''' <summary>
    ''' Placeholder text for cells and fields that have no value in the current mode, such as the
    ''' float of a word value or the second row of a long.
    ''' </summary>
    Private Const _NO_DATA As String = "---"
    ''' <summary>
    ''' True while the form is not ready or is closing: set in Initialize, cleared in StartProcess
    ''' when the form is shown, and set again in FormClosing. Handlers and the status polling loops
    ''' check it so they stop touching controls outside that window.
    ''' </summary>
    Private _IsDialogClosed As Boolean
    ''' <summary>
    ''' Re-entrancy guard for the hex, decimal and float edit fields: while one field is written
    ''' from another, the ValueChanged and TextChanged handlers raised by that write see the flag
    ''' and do nothing, which stops the fields from updating each other in a loop.
    ''' </summary>
    Private _IsProcessing As Boolean
    ''' <summary>
    ''' Remembers whether the request in flight is a dump, because dump and edit reads end in the
    ''' same ReadProcCompleted event and ProcessAfterDataRead needs to know which display to fill.
    ''' </summary>
    Private _IsMemoryDump As Boolean

#Region " Property "
    ''' <summary>
    ''' These hex spinners are built in InitializeObject rather than by the designer; being
    ''' WithEvents, their Handles clauses attach when the fields are assigned there.
    ''' </summary>
    Private WithEvents nudDumpAddr As Custom.HexNumericUpDown
    Private WithEvents nudEditAddr0 As Custom.HexNumericUpDown
    Private WithEvents nudEditAddr1 As Custom.HexNumericUpDown
    Private WithEvents nudEditHex0 As Custom.HexNumericUpDown
    Private WithEvents nudEditHex1 As Custom.HexNumericUpDown
#End Region

#Region " Constructor & Destructor "
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region " Event Handler "
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Initialize()
    End Sub
    ''' <summary>
    ''' Requests become possible only once the form is visible, since StartProcess clears the closed
    ''' flag.
    ''' </summary>
    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        StartProcess()
    End Sub
    ''' <summary>
    ''' Raising the flag first lets any polling loop or late completion event bail out before
    ''' FormClosed saves settings and disposes the form.
    ''' </summary>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        _IsDialogClosed = True
    End Sub
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        EndProcess()
    End Sub
    ''' <summary>
    ''' Both radio buttons raise CheckedChanged on each switch, once for the one losing the check
    ''' and once for the one gaining it; reacting only to the checked sender makes the halving or
    ''' doubling in ReconfigureDumpObject run once. The closed-flag check keeps it from running
    ''' while settings are restored during Initialize.
    ''' </summary>
    Private Sub rbtDumpSize_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbtDumpSizeLong.CheckedChanged, rbtDumpSizeWord.CheckedChanged
        If _IsDialogClosed = False Then
            If CType(sender, RadioButton).Checked = True Then
                ReconfigureDumpObject(rbtDumpSizeLong.Checked)
            End If
        End If
    End Sub
    ''' <summary>
    ''' This handler has no checked or closed-flag filter, so each switch runs it for both buttons;
    ''' ReconfigureEditObject resets the edit values to zero, so running it twice gives the same
    ''' result.
    ''' </summary>
    Private Sub rbtEditSize_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbtEditSizeLong.CheckedChanged, rbtEditSizeWord.CheckedChanged
        ReconfigureEditObject(rbtEditSizeLong.Checked, rbtEditAccDual.Checked)
    End Sub
    ''' <summary>
    ''' Only changes which second-value fields are enabled; the values are kept.
    ''' </summary>
    Private Sub rbtEditAcc_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbtEditAccDual.CheckedChanged, rbtEditAccSingle.CheckedChanged
        SetObjectEnabledDualEdit(rbtEditSizeLong.Checked, rbtEditAccDual.Checked)
    End Sub
    ''' <summary>
    ''' Keeps the dump address even whenever long mode is active, whether the user typed or stepped
    ''' the value.
    ''' </summary>
    Private Sub nudDumpAddr_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudDumpAddr.ValueChanged
        AdjustDumpAddress(rbtDumpSizeLong.Checked)
    End Sub
    ''' <summary>
    ''' A change in either hex spinner pushes the same value into the matching decimal spinner and,
    ''' in long mode, into the float box.
    ''' </summary>
    Private Sub nudEditHex_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudEditHex0.ValueChanged, nudEditHex1.ValueChanged
        AdjustEditValueByHex(sender)
    End Sub
    Private Sub nudEditDec_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudEditDec0.ValueChanged, nudEditDec1.ValueChanged
        AdjustEditValueByDec(sender)
    End Sub
    ''' <summary>
    ''' The float box drives the other fields only in long mode, since a word has no float view and
    ''' shows the placeholder instead. The hex field is filled from the parsed float first, then the
    ''' decimal field follows from the hex value.
    ''' </summary>
    Private Sub txtEditEditFloat_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEditFloat0.TextChanged, txtEditFloat1.TextChanged
        If rbtEditSizeLong.Checked Then
            Dim IsDual As Boolean = CType(sender, TextBox) Is txtEditFloat1
            AdjustEditHexByFloat(IsDual)
            AdjustEditDec(IsDual)
        End If
    End Sub
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuit.Click
        Close()
    End Sub
    Private Sub btnLoadDump_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadDump.Click
        LoadDumpMemory()
    End Sub
    Private Sub btnLoadEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadEdit.Click
        LoadEditMemory()
    End Sub
    Private Sub btnApplyEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApplyEdit.Click
        ApplyEditMemory()
    End Sub
    ''' <summary>
    ''' Attached in InitializeStatusStrip to the status-strip track bar, whose 25 to 100 range maps
    ''' to 0.25 to 1.0 opacity, so a value of 60 gives 0.6.
    ''' </summary>
    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As EventArgs)
        Me.Opacity = CType(sender, TrackBar).Value / 100.0
    End Sub
    ''' <summary>
    ''' The next four handlers receive the completion events of the _Stp stages attached in
    ''' InitializeEventHandler and hand each one to the next step of the request.
    ''' </summary>
    Private Sub AmbHandleReadDataSetting_WriteProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcessAfterReadDataSetting()
    End Sub
    Private Sub AmbHandleWriteDataSetting_WriteProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcessAfterWriteDataSetting()
    End Sub
    Private Sub AmbHandleData_ReadProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcessAfterDataRead()
    End Sub
    ''' <summary>
    ''' The reload check box decides whether a finished write is followed by a fresh read of the
    ''' same addresses.
    ''' </summary>
    Private Sub AmbHandleData_WriteProcCompleted(ByVal sender As Object, ByVal e As EventArgs)
        ProcessAfterDataWrite(chkEditReload.Checked)
    End Sub
#End Region

#Region " Process "
    ''' <summary>
    ''' Sets the form up while hidden. The closed flag is raised first so that control changes made
    ''' during setup, including the radio buttons set by InitializeObject and ApplyConfigValue, do
    ''' not start dump reconfiguration. InitializeObject must run before ApplyConfigValue because
    ''' the hex spinners that receive the config values are created there.
    ''' </summary>
    Private Sub Initialize()
        Hide()
        _IsDialogClosed = True
        _IsMemoryDump = False
        InitializeEventHandler(True)
        InitializeObject()
        InitializeDumpDataGridView()
        InitializeStatusStrip()
        ' Called before ApplyConfigValue reads the stored dump and edit settings.
        _Config.AmbMemory.Initialize(_Config.AmbMemory, Nothing)
        ApplyConfigValue()
    End Sub
    ''' <summary>
    ''' Attaches or detaches the four _Stp completion events in matching pairs; EndProcess calls it
    ''' with False so the shared _Stp objects stop calling into this form once it is disposed.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            AddHandler _Stp.Data.AmbHandle.Data.ReadProcCompleted, AddressOf AmbHandleData_ReadProcCompleted
            AddHandler _Stp.Data.AmbHandle.Data.WriteProcCompleted, AddressOf AmbHandleData_WriteProcCompleted
            AddHandler _Stp.Data.AmbHandle.ReadDataSetting.WriteProcCompleted, AddressOf AmbHandleReadDataSetting_WriteProcCompleted
            AddHandler _Stp.Data.AmbHandle.WriteDataSetting.WriteProcCompleted, AddressOf AmbHandleWriteDataSetting_WriteProcCompleted
        Else
            RemoveHandler _Stp.Data.AmbHandle.Data.ReadProcCompleted, AddressOf AmbHandleData_ReadProcCompleted
            RemoveHandler _Stp.Data.AmbHandle.Data.WriteProcCompleted, AddressOf AmbHandleData_WriteProcCompleted
            RemoveHandler _Stp.Data.AmbHandle.ReadDataSetting.WriteProcCompleted, AddressOf AmbHandleReadDataSetting_WriteProcCompleted
            RemoveHandler _Stp.Data.AmbHandle.WriteDataSetting.WriteProcCompleted, AddressOf AmbHandleWriteDataSetting_WriteProcCompleted
        End If
    End Sub
    ''' <summary>
    ''' Fixes the form's size and style, restores its location and opacity from form slot 18, which
    ''' EndProcess also saves into, and builds the hex spinners and value ranges used by the dump
    ''' and edit panels.
    ''' </summary>
    Private Sub InitializeObject()
        FormBorderStyle = FormBorderStyle.FixedSingle
        StartPosition = FormStartPosition.Manual
        Size = New Size(680, 650)
        CancelButton = btnQuit
        Me.Font = UI.Defined.Font(9)
        Icon = frm89Main.Icon
        MaximizeBox = False
        MaximizedBounds = New Rectangle(0, 0, Size.Width, Size.Height)
        MinimizeBox = True
        Text = FormItem.Title(FormIndex.AmbMemory)
        Location = _Config.Forms.Form(18).Location
        ' A saved location that is no longer on any screen falls back to the centre of the primary
        ' screen.
        If UI.Obj.CheckFormLocationOnScreen(Me) = False Then
            Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If
        Opacity = _Config.Forms.Form(18).Opacity
        With lblEditHex0
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With lblEditDec0
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With lblEditFloat0
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With lblEditHex1
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With lblEditDec1
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With lblEditFloat1
            .AutoSize = False
            .BorderStyle = BorderStyle.Fixed3D
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        With txtEditFloat0
            .Text = String.Empty
            .TextAlign = HorizontalAlignment.Center
        End With
        With txtEditFloat1
            .Text = String.Empty
            .TextAlign = HorizontalAlignment.Center
        End With
        nudDumpAddr = New Custom.HexNumericUpDown(4)
        With nudDumpAddr
            .Hexadecimal = True
            .Location = New Point(lblItemDumpAddr.Left + 5, lblItemDumpAddr.Top + 20)
            ' Addresses run from 0 to 4194303, which is 0x3FFFFF and so six hex digits, matching
            ' the text length of 6 and the six-digit X6 addresses shown in the grid.
            .Maximum = 4194303
            .Minimum = 0
            .Size = New Size(100, 23)
            .TextAlign = HorizontalAlignment.Center
            .TextLength = 7 - 1
            .Value = .Minimum
        End With
        AddHandler nudDumpAddr.ValueChanged, AddressOf nudDumpAddr_ValueChanged
        nudEditAddr0 = New Custom.HexNumericUpDown(4)
        With nudEditAddr0
            .Hexadecimal = True
            .Location = New Point(lblEditHex0.Left, lblItemEditAddr.Top)
            .Maximum = 4194303
            .Minimum = 0
            .Size = New Size(100, 23)
            .TextAlign = HorizontalAlignment.Center
            .TextLength = 7 - 1
            .Value = 0
        End With
        nudEditAddr1 = New Custom.HexNumericUpDown(4)
        With nudEditAddr1
            .Hexadecimal = True
            .Location = New Point(lblEditHex1.Left, lblItemEditAddr.Top)
            .Maximum = 4194303
            .Minimum = 0
            .Size = New Size(100, 23)
            .TextAlign = HorizontalAlignment.Center
            .TextLength = 7 - 1
            .Value = 0
        End With
        nudEditHex0 = New Custom.HexNumericUpDown(4)
        With nudEditHex0
            .Hexadecimal = True
            .Location = New Point(lblEditHex0.Left, lblItemEditEdit.Top)
            ' Edit values start with the full Int32 range and eight hex digits for long mode;
            ' ReconfigureEditObject narrows them to Int16 and four digits for word mode.
            .Maximum = Convert.ToDecimal(Int32.MaxValue)
            .Minimum = Convert.ToDecimal(Int32.MinValue)
            .Size = New Size(100, 23)
            .TextAlign = HorizontalAlignment.Center
            .TextLength = 9 - 1
            .Value = 0
        End With
        nudEditHex1 = New Custom.HexNumericUpDown(4)
        With nudEditHex1
            .Hexadecimal = True
            .Location = New Point(lblEditHex1.Left, lblItemEditEdit.Top)
            .Maximum = Convert.ToDecimal(Int32.MaxValue)
            .Minimum = Convert.ToDecimal(Int32.MinValue)
            .Size = New Size(100, 23)
            .TextAlign = HorizontalAlignment.Center
            .TextLength = 9 - 1
            .Value = 0
        End With
        With nudDumpInc
            .Increment = 1
            ' The increment is kept within Int16 because PrepareCommunication converts it with
            ' Convert.ToInt16.
            .Maximum = Convert.ToDecimal(Int16.MaxValue)
            .Minimum = Convert.ToDecimal(Int16.MinValue)
            .TextAlign = HorizontalAlignment.Center
            .Value = 1
        End With
        With nudDumpLen
            .Increment = 1
            ' Up to 16 values, one per grid row in word mode; long mode lowers this to 8 because
            ' each long takes two rows.
            .Maximum = 16
            .Minimum = 1
            .TextAlign = HorizontalAlignment.Center
            .Value = .Maximum
        End With
        With nudEditDec0
            .Maximum = Convert.ToDecimal(Int32.MaxValue)
            .Minimum = Convert.ToDecimal(Int32.MinValue)
            .TextAlign = HorizontalAlignment.Center
            .Value = 0
        End With
        With nudEditDec1
            .Maximum = Convert.ToDecimal(Int32.MaxValue)
            .Minimum = Convert.ToDecimal(Int32.MinValue)
            .TextAlign = HorizontalAlignment.Center
            .Value = 0
        End With
        With gbxQuit
            ' The quit group is moved fully off the form by its own width and height, so the
            ' button is not seen but still serves as the CancelButton and Escape closes the form.
            .Location = New Point(0 - .Width, 0 - .Height)
            .Text = String.Empty
        End With
        With btnQuit
            ' With CausesValidation off, the button can close the form even when a field fails
            ' validation.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With
        gbxDump.Controls.Add(nudDumpAddr)
        gbxEdit.Controls.AddRange(New Custom.HexNumericUpDown() {nudEditAddr0, nudEditHex0, nudEditAddr1, nudEditHex1})
        ' Setting the edit radios here can already run their handlers, since those are not guarded
        ' by the closed flag; they then apply word size and single access.
        rbtDumpSizeWord.Checked = True
        rbtEditAccSingle.Checked = True
        rbtEditSizeWord.Checked = True
    End Sub
    ''' <summary>
    ''' Rebuilds the dump grid from scratch; UpdateDumpMemory calls it before every fill, so rows
    ''' from an earlier dump never survive. The grid is read-only with a fixed 16 rows and seven
    ''' fixed-width, unsortable columns.
    ''' </summary>
    Private Sub InitializeDumpDataGridView()
        With dgvDump
            .SuspendLayout()
            .Rows.Clear()
            .Font = UI.Defined.Font(8)
            .Height = 311
            .RowTemplate.Height = 18
            .Width = Def.WidthBase
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .ColumnCount = 7
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            With .Columns(HeaderIndex.Addr)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Address"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthAddr
            End With
            With .Columns(HeaderIndex.Hex)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Hex"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthHex
            End With
            With .Columns(HeaderIndex.Int16)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Dec"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthDec
            End With
            With .Columns(HeaderIndex.CharHi)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Chr (U)"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthChar
            End With
            With .Columns(HeaderIndex.CharLo)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Chr (L)"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthChar
            End With
            With .Columns(HeaderIndex.Int32)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Long"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthLong
            End With
            With .Columns(HeaderIndex.Float)
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Float"
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthFloat
            End With
            .ImeMode = ImeMode.Disable
            .MultiSelect = False
            .ReadOnly = True
            ' Sixteen rows is the largest dump: 16 words, or 8 longs at two rows each.
            .RowCount = 16
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            For Index As Integer = 0 To .RowCount - 1
                ' Alternating row colours; in long mode each long spans one white row and one
                ' Honeydew row.
                If Index Mod 2 = 0 Then
                    .Rows(Index).DefaultCellStyle.BackColor = Color.White
                Else
                    .Rows(Index).DefaultCellStyle.BackColor = Color.Honeydew
                End If
            Next
            .ResumeLayout()
        End With
    End Sub
    ''' <summary>
    ''' Fills the status strip with an empty springing label, which pushes the opacity track bar to
    ''' the right edge, and with the track bar itself. It reads Me.Opacity, so it must run after
    ''' InitializeObject has restored the saved opacity; for example 0.8 becomes a bar value of 80.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        With stsInfo
            Dim DummyLabel As New ToolStripStatusLabel
            With DummyLabel
                .BackColor = Color.Transparent
                .Spring = True
                .Text = String.Empty
            End With
            Dim Opacity As New TrackBar
            With Opacity
                .Maximum = 100
                ' The minimum of 25 keeps the form from being faded below 25 percent.
                .Minimum = 25
                .Orientation = Orientation.Horizontal
                .TickStyle = TickStyle.None
                .Value = Convert.ToInt32(Me.Opacity * 100.0)
                .Width = 50
            End With
            AddHandler Opacity.Scroll, AddressOf trbOpacity_Scroll
            Dim OpacityControlHost As New ToolStripControlHost(Opacity)
            With OpacityControlHost
                .AutoToolTip = False
                .ToolTipText = FormItem.ToolTipTextSlider
            End With
            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .SizingGrip = False
            .Text = String.Empty
            With .Items
                .Clear()
                .AddRange(New ToolStripItem() {DummyLabel, OpacityControlHost})
            End With
        End With
    End Sub
    ''' <summary>
    ''' In long mode a long starts at an even address, so an odd value is rounded down by one; for
    ''' example 0x1235 becomes 0x1234. Together with the step of 2 set in ReconfigureDumpObject this
    ''' keeps the address even, while word mode accepts any address.
    ''' </summary>
    Private Sub AdjustDumpAddress(ByVal IsLong As Boolean)
        Dim Obj As Custom.HexNumericUpDown = nudDumpAddr
        If IsLong Then
            If (Obj.Value Mod 2) = 1 Then
                Obj.Value -= 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Tells which value pair changed by comparing the sender with the second hex spinner, then
    ''' updates the decimal view and, in long mode, the float view from the new hex value.
    ''' </summary>
    Private Sub AdjustEditValueByHex(ByVal sender As Object)
        Dim IsDual As Boolean = CType(sender, Custom.HexNumericUpDown) Is nudEditHex1
        AdjustEditDec(IsDual)
        If rbtEditSizeLong.Checked Then
            AdjustEditFloat(IsDual)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of AdjustEditValueByHex: the decimal spinner drives the hex spinner, and the float
    ''' box follows the hex value in long mode. The hex write raises its own ValueChanged, but the
    ''' guard flag makes that nested call return at once.
    ''' </summary>
    Private Sub AdjustEditValueByDec(ByVal sender As Object)
        Dim IsDual As Boolean = CType(sender, NumericUpDown) Is nudEditDec1
        AdjustEditHexByDec(IsDual)
        If rbtEditSizeLong.Checked Then
            AdjustEditFloat(IsDual)
        End If
    End Sub
    ''' <summary>
    ''' Restores the saved settings. Each value goes in its own Try so that a stored value outside a
    ''' control's range is skipped and leaves that control as InitializeObject set it, without
    ''' stopping the rest.
    ''' </summary>
    Private Sub ApplyConfigValue()
        With _Config.AmbMemory
            Try
                nudDumpAddr.Value = Convert.ToDecimal(.DumpAddr)
            Catch tmpEx As Exception
            End Try
            Try
                nudDumpInc.Value = Convert.ToDecimal(.DumpInc)
            Catch tmpEx As Exception
            End Try
            Try
                nudDumpLen.Value = Convert.ToDecimal(.DumpLen)
            Catch tmpEx As Exception
            End Try
            rbtDumpSizeLong.Checked = (.DumpSizeIdx = 1)
            ' The dump handler is skipped here, so the long-mode limits are set directly.
            If rbtDumpSizeLong.Checked Then
                nudDumpAddr.Increment = 2
                nudDumpInc.Increment = 2
                nudDumpLen.Maximum = 8
            End If
            ' Setting the edit radios can reset the edit values to zero through
            ' ReconfigureEditObject, so the sizes are restored before the addresses and values; in
            ' the other order the restored values would be wiped. In word mode a stored long value
            ' beyond the Int16 range is rejected and the field stays zero.
            rbtEditAccDual.Checked = (.EditAccIdx = 1)
            rbtEditSizeLong.Checked = (.EditSizeIdx = 1)
            Try
                nudEditAddr0.Value = Convert.ToDecimal(.Edit0Addr)
            Catch tmpEx As Exception
            End Try
            Try
                ' Assigning the hex value raises its ValueChanged, which fills the decimal field
                ' and, in long mode, the float field too.
                nudEditHex0.Value = Convert.ToDecimal(.Edit0Value)
            Catch tmpEx As Exception
            End Try
            Try
                nudEditAddr1.Value = Convert.ToDecimal(.Edit1Addr)
            Catch tmpEx As Exception
            End Try
            Try
                nudEditHex1.Value = Convert.ToDecimal(.Edit1Value)
            Catch tmpEx As Exception
            End Try
            chkEditReload.Checked = (.EditReload = 1)
        End With
    End Sub
    ''' <summary>
    ''' Writes the current controls back into _Config.AmbMemory, using the same fields and 0/1 index
    ''' encoding that ApplyConfigValue reads.
    ''' </summary>
    Private Sub SaveConfigValue()
        With _Config.AmbMemory
            .DumpAddr = Convert.ToInt32(nudDumpAddr.Value)
            .DumpInc = Convert.ToInt32(nudDumpInc.Value)
            .DumpLen = Convert.ToInt32(nudDumpLen.Value)
            .DumpSizeIdx = If(rbtDumpSizeLong.Checked, 1, 0)
            .EditAccIdx = If(rbtEditAccDual.Checked, 1, 0)
            .EditSizeIdx = If(rbtEditSizeLong.Checked, 1, 0)
            .Edit0Addr = Convert.ToInt32(nudEditAddr0.Value)
            .Edit0Value = Convert.ToInt32(nudEditHex0.Value)
            .Edit1Addr = Convert.ToInt32(nudEditAddr1.Value)
            .Edit1Value = Convert.ToInt32(nudEditHex1.Value)
            .EditReload = If(chkEditReload.Checked, 1, 0)
        End With
    End Sub
    ''' <summary>
    ''' Opens the form to events and requests; if the _Stp link has already aborted, the request
    ''' buttons are disabled so nothing is enqueued from here.
    ''' </summary>
    Private Sub StartProcess()
        _IsDialogClosed = False
        If _Stp.IsAborted Then
            SetObjectEnabledButton(False)
        End If
    End Sub
    ''' <summary>
    ''' Runs from FormClosed. Settings are taken from the controls before the form is disposed and
    ''' then written out. The _Stp events are detached before Dispose so no completion event reaches
    ''' disposed controls.
    ''' </summary>
    Private Sub EndProcess()
        ' Save config
        SaveConfigValue()
        _Config.Forms.Form(18).SaveFormProperty(Me)
        _Config.AmbMemory.SaveXml(_Config.AmbMemory, Nothing)
        ' Remove event handler
        InitializeEventHandler(False)
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Converts the dump fields between word and long units so the same memory span stays selected.
    ''' Going to long, the increment doubles and the count halves with a floor of 1; for example
    ''' increment 1 and length 16 become 2 and 8. Going back, the increment halves and the count
    ''' doubles, clamped to 16, so 8 becomes 16 and 5 becomes 10.
    ''' </summary>
    Private Sub ReconfigureDumpObject(ByVal IsLong As Boolean)
        Dim CurrentValue As Integer = 0
        If IsLong Then
            nudDumpAddr.Increment = 2
            AdjustDumpAddress(True)
            With nudDumpInc
                .Increment = 2
                CurrentValue = Convert.ToInt32(.Value)
                .Value = Convert.ToDecimal(CurrentValue << 1)
            End With
            With nudDumpLen
                CurrentValue = Convert.ToInt32(.Value)
                ' The value is halved before the maximum drops to 8, so it already fits when the
                ' new limit is applied; 16 halves to exactly 8.
                .Value = Convert.ToDecimal(Math.Max(CurrentValue >> 1, 1))
                .Maximum = 8
            End With
        Else
            nudDumpAddr.Increment = 1
            With nudDumpInc
                .Increment = 1
                CurrentValue = Convert.ToInt32(.Value)
                .Value = Convert.ToDecimal(CurrentValue >> 1)
            End With
            With nudDumpLen
                ' The maximum is raised first so the doubled count can be stored; a doubled count
                ' above 16 is clamped to 16 instead.
                .Maximum = 16
                If .Value * 2 > .Maximum Then
                    .Value = .Maximum
                Else
                    CurrentValue = Convert.ToInt32(.Value)
                    .Value = Convert.ToDecimal(CurrentValue << 1)
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Switches the edit fields between word and long. Word mode limits both value pairs to the
    ''' Int16 range with four hex digits and disables the float boxes with the placeholder. Long
    ''' mode allows the Int32 range with eight digits and enables the float boxes at 0. The hex and
    ''' decimal values are reset to zero and the second value's read results are cleared, since they
    ''' no longer match the chosen size.
    ''' </summary>
    Private Sub ReconfigureEditObject(ByVal IsLong As Boolean, ByVal IsDual As Boolean)
        lblEditHex1.Text = String.Empty
        lblEditDec1.Text = String.Empty
        lblEditFloat1.Text = String.Empty
        If IsLong Then
            With nudEditHex0
                .Maximum = Convert.ToDecimal(Int32.MaxValue)
                .Minimum = Convert.ToDecimal(Int32.MinValue)
                .TextLength = 9 - 1
                .Value = 0
            End With
            With nudEditDec0
                .Maximum = Convert.ToDecimal(Int32.MaxValue)
                .Minimum = Convert.ToDecimal(Int32.MinValue)
                .Value = 0
            End With
            With txtEditFloat0
                .Enabled = True
                .Text = "0"
            End With
            With nudEditHex1
                .Maximum = Convert.ToDecimal(Int32.MaxValue)
                .Minimum = Convert.ToDecimal(Int32.MinValue)
                .TextLength = 9 - 1
                .Value = 0
            End With
            With nudEditDec1
                .Maximum = Convert.ToDecimal(Int32.MaxValue)
                .Minimum = Convert.ToDecimal(Int32.MinValue)
                .Value = 0
            End With
            With txtEditFloat1
                .Enabled = True
                .Text = "0"
            End With
        Else
            With nudEditHex0
                .Maximum = Convert.ToDecimal(Int16.MaxValue)
                .Minimum = Convert.ToDecimal(Int16.MinValue)
                .TextLength = 5 - 1
                .Value = 0
            End With
            With nudEditDec0
                .Maximum = Convert.ToDecimal(Int16.MaxValue)
                .Minimum = Convert.ToDecimal(Int16.MinValue)
                .Value = 0
            End With
            With txtEditFloat0
                .Enabled = False
                .Text = _NO_DATA
            End With
            With nudEditHex1
                .Maximum = Convert.ToDecimal(Int16.MaxValue)
                .Minimum = Convert.ToDecimal(Int16.MinValue)
                .TextLength = 5 - 1
                .Value = 0
            End With
            With nudEditDec1
                .Maximum = Convert.ToDecimal(Int16.MaxValue)
                .Minimum = Convert.ToDecimal(Int16.MinValue)
                .Value = 0
            End With
            With txtEditFloat1
                .Enabled = False
                .Text = _NO_DATA
            End With
        End If
    End Sub
    ''' <summary>
    ''' Copies the decimal value into the matching hex spinner under the guard flag, so the hex
    ''' spinner's ValueChanged handler does not write back into the decimal field.
    ''' </summary>
    Private Sub AdjustEditHexByDec(ByVal IsDual As Boolean)
        If _IsProcessing = False Then
            Dim SrcObj As NumericUpDown
            Dim DstObj As Custom.HexNumericUpDown
            If IsDual Then
                SrcObj = nudEditDec1
                DstObj = nudEditHex1
            Else
                SrcObj = nudEditDec0
                DstObj = nudEditHex0
            End If
            _IsProcessing = True
            DstObj.Value = SrcObj.Value
            _IsProcessing = False
        End If
    End Sub
    ''' <summary>
    ''' Parses the float text and writes its IEEE bit pattern as eight hex digits into the hex
    ''' spinner. BitConverter returns the bytes least significant first on a little-endian machine,
    ''' so they are appended from index 3 down to 0; 1.0 gives bytes 00 00 80 3F and the text
    ''' 3F800000. Text that does not parse leaves the hex value unchanged.
    ''' </summary>
    Private Sub AdjustEditHexByFloat(ByVal IsDual As Boolean)
        If _IsProcessing = False Then
            Dim ValueObj As Custom.HexNumericUpDown
            Dim SrcObj As TextBox
            If IsDual Then
                ValueObj = nudEditHex1
                SrcObj = txtEditFloat1
            Else
                ValueObj = nudEditHex0
                SrcObj = txtEditFloat0
            End If
            Dim Value As Single = 0.0F
            If Single.TryParse(SrcObj.Text, Value) Then
                Dim DataByte() As Byte = BitConverter.GetBytes(Value)
                Dim TextOut As New StringBuilder
                TextOut.Append(DataByte(3).ToString("X2"))
                TextOut.Append(DataByte(2).ToString("X2"))
                TextOut.Append(DataByte(1).ToString("X2"))
                TextOut.Append(DataByte(0).ToString("X2"))
                _IsProcessing = True
                ValueObj.Text = TextOut.ToString()
                _IsProcessing = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the hex spinner's value into the matching decimal spinner under the guard flag.
    ''' </summary>
    Private Sub AdjustEditDec(ByVal IsDual As Boolean)
        If _IsProcessing = False Then
            Dim SrcObj As Custom.HexNumericUpDown
            Dim DstObj As NumericUpDown
            If IsDual Then
                SrcObj = nudEditHex1
                DstObj = nudEditDec1
            Else
                SrcObj = nudEditHex0
                DstObj = nudEditDec0
            End If
            _IsProcessing = True
            DstObj.Value = SrcObj.Value
            _IsProcessing = False
        End If
    End Sub
    ''' <summary>
    ''' Reinterprets the hex value's 32 bits as a float. X8 formatting gives the two's-complement
    ''' digits, so negative values work too, and the digit pairs are stored from DataByte(3) down to
    ''' DataByte(0), the order BitConverter.ToSingle reads on a little-endian machine. For example
    ''' 0x40000000 gives bytes 00 00 00 40 and the float 2.
    ''' </summary>
    Private Sub AdjustEditFloat(ByVal IsDual As Boolean)
        If _IsProcessing = False Then
            Dim SrcObj As Custom.HexNumericUpDown
            Dim DstObj As TextBox
            If IsDual Then
                SrcObj = nudEditHex1
                DstObj = txtEditFloat1
            Else
                SrcObj = nudEditHex0
                DstObj = txtEditFloat0
            End If
            Dim ValueString As String = Convert.ToInt32(SrcObj.Value).ToString("X8")
            Dim DataByte(3) As Byte
            DataByte(3) = Convert.ToByte(ValueString.Substring(0, 2), 16)
            DataByte(2) = Convert.ToByte(ValueString.Substring(2, 2), 16)
            DataByte(1) = Convert.ToByte(ValueString.Substring(4, 2), 16)
            DataByte(0) = Convert.ToByte(ValueString.Substring(6, 2), 16)
            _IsProcessing = True
            DstObj.Text = BitConverter.ToSingle(DataByte, 0).ToString()
            _IsProcessing = False
        End If
    End Sub
    ''' <summary>
    ''' Starts a dump: the cursor shows work in progress and all inputs stay disabled until
    ''' ProcessAfterDataRead re-enables them.
    ''' </summary>
    Private Sub LoadDumpMemory()
        Me.Cursor = Cursors.AppStarting
        ' In order to ignore object enabled by the communication
        SetObjectEnabled(False)
        ' Clear the dump memory screen
        If Not dgvDump.DataSource Is Nothing Then
            dgvDump.DataSource = Nothing
        End If
        PrepareCommunication(ProcIndex.Dump)
    End Sub
    ''' <summary>
    ''' Starts a read of the edit addresses; the second value's result labels are cleared only when
    ''' dual access is selected, because only then will they be refilled. ProcessAfterDataWrite also
    ''' calls this to reload after a write.
    ''' </summary>
    Private Sub LoadEditMemory()
        Me.Cursor = Cursors.AppStarting
        ' In order to ignore object enabled by the communication
        SetObjectEnabled(False)
        ' Clear the edit memory screen
        lblEditHex0.Text = String.Empty
        lblEditDec0.Text = String.Empty
        lblEditFloat0.Text = String.Empty
        If rbtEditAccDual.Checked Then
            lblEditHex1.Text = String.Empty
            lblEditDec1.Text = String.Empty
            lblEditFloat1.Text = String.Empty
        End If
        PrepareCommunication(ProcIndex.Read)
    End Sub
    ''' <summary>
    ''' Starts a write of the edit values; the enabled state is restored by ProcessAfterDataWrite,
    ''' either directly or after the reload read.
    ''' </summary>
    Private Sub ApplyEditMemory()
        Me.Cursor = Cursors.AppStarting
        ' In order to ignore object enabled by the communication
        SetObjectEnabled(False)
        ' Clear apply result
        lblEditHex0.Text = String.Empty
        If rbtEditAccDual.Checked Then
            lblEditHex1.Text = String.Empty
        End If
        PrepareCommunication(ProcIndex.Write)
    End Sub
    ''' <summary>
    ''' Enables or disables every input in one place. Even when enabling, the float boxes stay off
    ''' in word mode and the second value's fields stay off in single access, so the rules set by
    ''' the radio buttons are kept.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        SetObjectEnabledButton(Enabled)
        dgvDump.Enabled = Enabled
        nudDumpAddr.Enabled = Enabled
        nudDumpInc.Enabled = Enabled
        nudDumpLen.Enabled = Enabled
        rbtDumpSizeWord.Enabled = Enabled
        rbtDumpSizeLong.Enabled = Enabled
        rbtEditAccSingle.Enabled = Enabled
        rbtEditAccDual.Enabled = Enabled
        rbtEditSizeWord.Enabled = Enabled
        rbtEditSizeLong.Enabled = Enabled
        nudEditAddr0.Enabled = Enabled
        nudEditHex0.Enabled = Enabled
        nudEditDec0.Enabled = Enabled
        txtEditFloat0.Enabled = Enabled AndAlso rbtEditSizeLong.Checked
        nudEditAddr1.Enabled = Enabled AndAlso rbtEditAccDual.Checked
        nudEditHex1.Enabled = Enabled AndAlso rbtEditAccDual.Checked
        nudEditDec1.Enabled = Enabled AndAlso rbtEditAccDual.Checked
        txtEditFloat1.Enabled = Enabled AndAlso rbtEditSizeLong.Checked AndAlso rbtEditAccDual.Checked
        chkEditReload.Enabled = Enabled
    End Sub
    ''' <summary>
    ''' The three request buttons; StartProcess disables only these when the link has aborted.
    ''' </summary>
    Private Sub SetObjectEnabledButton(ByVal Enabled As Boolean)
        btnLoadDump.Enabled = Enabled
        btnLoadEdit.Enabled = Enabled
        btnApplyEdit.Enabled = Enabled
    End Sub
    ''' <summary>
    ''' Enables the second value's inputs and result labels for dual access; its float box also
    ''' needs long mode.
    ''' </summary>
    Private Sub SetObjectEnabledDualEdit(ByVal IsLong As Boolean, ByVal IsDual As Boolean)
        nudEditAddr1.Enabled = IsDual
        lblEditHex1.Enabled = IsDual
        lblEditDec1.Enabled = IsDual
        lblEditFloat1.Enabled = IsDual
        nudEditHex1.Enabled = IsDual
        nudEditDec1.Enabled = IsDual
        txtEditFloat1.Enabled = IsLong AndAlso IsDual
    End Sub
#End Region

#Region " Communication "
    ''' <summary>
    ''' Fills the read or write setting with address, length, increment and long flag, applies it,
    ''' and enqueues the matching setting write; the data step follows from that stage's completion
    ''' event. The address goes out as eight hex digits, and the length counts words, so each long
    ''' counts twice.
    ''' </summary>
    Private Sub PrepareCommunication(ByVal Index As ProcIndex)
        Dim MemAddr As String = String.Empty
        Dim MemOffset As Short = 0
        Dim MemSize As Short = 0
        Dim IsLong As Boolean = False
        _IsMemoryDump = (Index = ProcIndex.Dump)
        Select Case Index
            Case ProcIndex.Dump
                MemAddr = Convert.ToInt32(nudDumpAddr.Value).ToString("X8")
                MemOffset = Convert.ToInt16(nudDumpInc.Value)
                MemSize = Convert.ToInt16(nudDumpLen.Value)
                If rbtDumpSizeWord.Checked Then
                    IsLong = False
                Else
                    IsLong = True
                    ' In long mode each long is two words, so a length of 8 longs is sent as 16.
                    MemSize *= 2
                End If
                With _Stp.Data.AmbHandle.ReadDataSetting
                    .SetWriteParamAddress(MemAddr)
                    .SetWriteParamLength(MemSize)
                    .SetWriteParamIncrement(MemOffset)
                    .SetWriteParamCommand(IsLong)
                    .ApplyWriteParam()
                End With
                _Stp.Enqueue(Protocol.ProcessIndex.WriteAmbHandleReadDataSetting, True)
            Case ProcIndex.Read
                MemAddr = Convert.ToInt32(nudEditAddr0.Value).ToString("X8")
                MemOffset = 0
                If rbtEditSizeWord.Checked Then
                    IsLong = False
                    MemSize = 1
                Else
                    IsLong = True
                    MemSize = 2
                End If
                If rbtEditAccDual.Checked Then
                    ' Dual access doubles the length: two words, or two longs of two words each.
                    MemSize *= 2
                    Try
                        ' For dual access the second address is sent as an increment relative to
                        ' the first; for example 0x1000 and 0x1004 give 4. A distance beyond the
                        ' Int16 range throws OverflowException, and the request is then dropped
                        ' with the controls and cursor restored as if it had finished.
                        MemOffset = Convert.ToInt16(nudEditAddr1.Value - nudEditAddr0.Value)
                    Catch tmpEx As OverflowException
                        SetObjectEnabled(True)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If
                With _Stp.Data.AmbHandle.ReadDataSetting
                    .SetWriteParamAddress(MemAddr)
                    .SetWriteParamLength(MemSize)
                    .SetWriteParamIncrement(MemOffset)
                    .SetWriteParamCommand(IsLong)
                    .ApplyWriteParam()
                End With
                _Stp.Enqueue(Protocol.ProcessIndex.WriteAmbHandleReadDataSetting, True)
            Case ProcIndex.Write
                ' The write setting is built the same way as the edit read but goes to
                ' WriteDataSetting; the values themselves are sent later by
                ' ProcessAfterWriteDataSetting.
                MemAddr = Convert.ToInt32(nudEditAddr0.Value).ToString("X8")
                MemOffset = 0
                If rbtEditSizeWord.Checked Then
                    IsLong = False
                    MemSize = 1
                Else
                    IsLong = True
                    MemSize = 2
                End If
                If rbtEditAccDual.Checked Then
                    MemSize *= 2
                    Try
                        MemOffset = Convert.ToInt16(nudEditAddr1.Value - nudEditAddr0.Value)
                    Catch tmpEx As OverflowException
                        SetObjectEnabled(True)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If
                With _Stp.Data.AmbHandle.WriteDataSetting
                    .SetWriteParamAddress(MemAddr)
                    .SetWriteParamLength(MemSize)
                    .SetWriteParamIncrement(MemOffset)
                    .SetWriteParamCommand(IsLong)
                    .ApplyWriteParam()
                End With
                _Stp.Enqueue(Protocol.ProcessIndex.WriteAmbHandleWriteDataSetting, True)
        End Select
    End Sub

    ' 外部イベント要求処理
    Private Sub ProcessAfterReadDataSetting()
        ' Runs after the read setting was sent. It polls bit 7 of the first AmbStatus word,
        ' waiting through Method.Wait(1) between checks, until the bit is set, as with a status of
        ' 0x80; only then is the data read enqueued. If the form closes meanwhile, the loop
        ' returns without enqueueing.
        While (CType(_Stp.Data.RunInfo89.AmbStatus(0), IntItem).Int32 >> 7 And 1) <> 1
            If _IsDialogClosed Then
                Exit Sub
            Else
                Method.Wait(1)
            End If
        End While
        _Stp.Enqueue(Protocol.ProcessIndex.ReadAmbHandleData, True)
    End Sub
    Private Sub ProcessAfterWriteDataSetting()
        ' Same wait as ProcessAfterReadDataSetting but on bit 8, as with a status of 0x100, before
        ' the write data is sent.
        While (CType(_Stp.Data.RunInfo89.AmbStatus(0), IntItem).Int32 >> 8 And 1) <> 1
            If _IsDialogClosed Then
                Exit Sub
            Else
                Method.Wait(1)
            End If
        End While
        ' Setup value to write
        Dim ValueToWrite As New StringBuilder
        ' The write data is one hex string taken from the decimal spinners. A long is sent low
        ' word first: 0x12345678 formats as 12345678 and goes out as 56781234. A word is four hex
        ' digits in two's complement, so -1 becomes FFFF. With dual access the second value
        ' follows the first in the same form.
        If rbtEditSizeLong.Checked Then
            Dim ValueUpper As String = Convert.ToInt32(nudEditDec0.Value).ToString("X8")
            ValueToWrite.Append(ValueUpper.Substring(4, 4))
            ValueToWrite.Append(ValueUpper.Substring(0, 4))
            If rbtEditAccDual.Checked Then
                ValueUpper = Convert.ToInt32(nudEditDec1.Value).ToString("X8")
                ValueToWrite.Append(ValueUpper.Substring(4, 4))
                ValueToWrite.Append(ValueUpper.Substring(0, 4))
            End If
        Else
            ValueToWrite.Append(Convert.ToInt16(nudEditDec0.Value).ToString("X4"))
            If rbtEditAccDual.Checked Then
                ValueToWrite.Append(Convert.ToInt16(nudEditDec1.Value).ToString("X4"))
            End If
        End If

        ' Stores the prepared string as the write parameter before the data write is enqueued.
        _Stp.Data.AmbHandle.Data.SetWriteParamHandle(ValueToWrite.ToString())

        _Stp.Enqueue(Protocol.ProcessIndex.WriteAmbHandleData, True)
    End Sub
    ''' <summary>
    ''' After the data read, fills the grid or the edit panel, depending on which request started
    ''' it, then restores the controls; nothing is touched once the form is closing.
    ''' </summary>
    Private Sub ProcessAfterDataRead()
        If _IsDialogClosed = False Then
            If _IsMemoryDump Then
                UpdateDumpMemory(rbtDumpSizeLong.Checked)
            Else
                UpdateEditMemory(rbtEditSizeLong.Checked, rbtEditAccDual.Checked)
            End If
            SetObjectEnabled(True)
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' With reload on, the controls stay disabled and a new read of the edit addresses begins,
    ''' which ends in ProcessAfterDataRead; otherwise the controls are restored here.
    ''' </summary>
    Private Sub ProcessAfterDataWrite(ByVal IsReloaded As Boolean)
        If _IsDialogClosed = False Then
            If IsReloaded Then
                LoadEditMemory()
            Else
                SetObjectEnabled(True)
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the freshly cleared grid from the received data. Word n is at ReceivedWordData(n + 1),
    ''' and its two bytes, upper first, are at ReceivedByteData(2n + 4) and (2n + 5). Addresses are
    ''' computed from the dump address and increment, not read back from the reply.
    ''' </summary>
    Private Sub UpdateDumpMemory(ByVal IsLong As Boolean)
        Dim MemAddr As Integer = Convert.ToInt32(nudDumpAddr.Value)
        Dim MemLength As Integer = Convert.ToInt32(nudDumpLen.Value)
        Dim MemIncrement As Integer = Convert.ToInt32(nudDumpInc.Value)
        Dim HexByte(1) As String
        Dim DecInt16(1) As Int16
        Dim DataByte(3) As Byte
        InitializeDumpDataGridView()
        With dgvDump
            If IsLong Then
                ' Long mode: long n uses words 2n + 1 (lower) and 2n + 2 (upper) and takes two
                ' rows, so 8 longs fill all 16 rows.
                For Index As Integer = 0 To (MemLength - 1)
                    With _Stp.Data.AmbHandle.Data
                        HexByte(1) = CType(.ReceivedWordData(Index * 2 + 2), IntItem).Hex
                        HexByte(0) = CType(.ReceivedWordData(Index * 2 + 1), IntItem).Hex
                        DecInt16(1) = .ReceivedWordData(Index * 2 + 2).Signed
                        DecInt16(0) = .ReceivedWordData(Index * 2 + 1).Signed
                        ' The float bytes are arranged for BitConverter on a little-endian
                        ' machine: the lower word's low and high bytes go to indexes 0 and 1, the
                        ' upper word's to 2 and 3.
                        DataByte(3) = .ReceivedByteData(Index * 4 + 6)
                        DataByte(2) = .ReceivedByteData(Index * 4 + 7)
                        DataByte(1) = .ReceivedByteData(Index * 4 + 4)
                        DataByte(0) = .ReceivedByteData(Index * 4 + 5)
                    End With
                    ' The first row shows the lower word and the long as 0x followed by the upper
                    ' then lower hex; the second row shows the upper word at address + 1 and the
                    ' long in decimal. With address 0x100 and increment 2, long 1 occupies rows 2
                    ' and 3 at 000102 and 000103.
                    .Item(HeaderIndex.Addr, Index * 2 + 0).Value = (MemAddr + Index * MemIncrement + 0).ToString("X6")
                    .Item(HeaderIndex.Hex, Index * 2 + 0).Value = HexByte(0)
                    .Item(HeaderIndex.Int16, Index * 2 + 0).Value = DecInt16(0)
                    .Item(HeaderIndex.CharHi, Index * 2 + 0).Value = Convert.ToChar(DataByte(1)).ToString()
                    .Item(HeaderIndex.CharLo, Index * 2 + 0).Value = Convert.ToChar(DataByte(0)).ToString()
                    .Item(HeaderIndex.Int32, Index * 2 + 0).Value = String.Format("0x{0}{1}", HexByte(1), HexByte(0))
                    .Item(HeaderIndex.Float, Index * 2 + 0).Value = BitConverter.ToSingle(DataByte, 0).ToString()
                    .Item(HeaderIndex.Addr, Index * 2 + 1).Value = (MemAddr + Index * MemIncrement + 1).ToString("X6")
                    .Item(HeaderIndex.Hex, Index * 2 + 1).Value = HexByte(1)
                    .Item(HeaderIndex.Int16, Index * 2 + 1).Value = DecInt16(1)
                    .Item(HeaderIndex.CharHi, Index * 2 + 1).Value = Convert.ToChar(DataByte(3)).ToString()
                    .Item(HeaderIndex.CharLo, Index * 2 + 1).Value = Convert.ToChar(DataByte(2)).ToString()
                    ' Convert.ToInt32 with base 16 reads eight digits as two's complement, so
                    ' FFFFFFFF shows as (-1).
                    .Item(HeaderIndex.Int32, Index * 2 + 1).Value = String.Format("({0})", Convert.ToInt32(HexByte(1) + HexByte(0), 16).ToString())
                    .Item(HeaderIndex.Float, Index * 2 + 1).Value = _NO_DATA
                Next
            Else
                ' Word mode: one row per word, at address + n * increment.
                For Index As Integer = 0 To (MemLength - 1)
                    With _Stp.Data.AmbHandle.Data
                        HexByte(0) = CType(.ReceivedWordData(Index + 1), IntItem).Hex
                        DecInt16(0) = .ReceivedWordData(Index + 1).Signed
                        DataByte(1) = .ReceivedByteData(Index * 2 + 4)
                        DataByte(0) = .ReceivedByteData(Index * 2 + 5)
                    End With
                    .Item(HeaderIndex.Addr, Index).Value = (MemAddr + Index * MemIncrement).ToString("X6")
                    .Item(HeaderIndex.Hex, Index).Value = HexByte(0)
                    .Item(HeaderIndex.Int16, Index).Value = DecInt16(0)
                    .Item(HeaderIndex.CharHi, Index).Value = Convert.ToChar(DataByte(1)).ToString()
                    .Item(HeaderIndex.CharLo, Index).Value = Convert.ToChar(DataByte(0)).ToString()
                    ' Only an increment of 1 makes neighbouring words contiguous in memory, so
                    ' only then is each even row paired with the next word into a long; the odd
                    ' row's long cells are written during its even neighbour's pass. Any other
                    ' increment leaves both long columns at the placeholder.
                    If MemIncrement = 1 Then
                        If Index Mod 2 = 0 Then
                            With _Stp.Data.AmbHandle.Data
                                HexByte(1) = CType(.ReceivedWordData(Index + 2), IntItem).Hex
                                DataByte(3) = .ReceivedByteData(Index * 2 + 6)
                                DataByte(2) = .ReceivedByteData(Index * 2 + 7)
                            End With
                            .Item(HeaderIndex.Int32, Index + 0).Value = String.Format("0x{0}{1}", HexByte(1), HexByte(0))
                            .Item(HeaderIndex.Float, Index + 0).Value = BitConverter.ToSingle(DataByte, 0).ToString()
                            .Item(HeaderIndex.Int32, Index + 1).Value = String.Format("({0})", Convert.ToInt32(HexByte(1) + HexByte(0), 16).ToString())
                            .Item(HeaderIndex.Float, Index + 1).Value = _NO_DATA
                        End If
                    Else
                        .Item(HeaderIndex.Int32, Index).Value = _NO_DATA
                        .Item(HeaderIndex.Float, Index).Value = _NO_DATA
                    End If
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Shows the edit read. The first value is word 1, or words 1 and 2 with bytes 4 to 7 for a
    ''' long. With dual access the second value follows: word 2 in word mode, or words 3 and 4 with
    ''' bytes 8 to 11 in long mode.
    ''' </summary>
    Private Sub UpdateEditMemory(ByVal IsLong As Boolean, ByVal IsDual As Boolean)
        Dim HexByte(1) As String
        Dim DecInt16(1) As Int16
        Dim DataByte(3) As Byte
        If IsLong Then
            With _Stp.Data.AmbHandle.Data
                HexByte(1) = CType(.ReceivedWordData(2), IntItem).Hex
                HexByte(0) = CType(.ReceivedWordData(1), IntItem).Hex
                DecInt16(1) = .ReceivedWordData(2).Signed
                DecInt16(0) = .ReceivedWordData(1).Signed
                DataByte(3) = .ReceivedByteData(6)
                DataByte(2) = .ReceivedByteData(7)
                DataByte(1) = .ReceivedByteData(4)
                DataByte(0) = .ReceivedByteData(5)
            End With
            ' A long is shown as 0x followed by the upper then lower word, and its decimal form
            ' reads those digits as two's complement.
            lblEditHex0.Text = String.Format("0x{0}{1}", HexByte(1), HexByte(0))
            lblEditDec0.Text = Convert.ToInt32(HexByte(1) + HexByte(0), 16).ToString()
            lblEditFloat0.Text = BitConverter.ToSingle(DataByte, 0).ToString()
            ' Setting the spinner raises its ValueChanged, which refills the decimal and float
            ' editing fields, so a following apply starts from the value just read.
            nudEditHex0.Value = Convert.ToInt32(HexByte(1) + HexByte(0), 16)
        Else
            With _Stp.Data.AmbHandle.Data
                HexByte(0) = CType(.ReceivedWordData(1), IntItem).Hex
                DecInt16(0) = .ReceivedWordData(1).Signed
            End With
            lblEditHex0.Text = HexByte(0)
            lblEditDec0.Text = DecInt16(0).ToString()
            lblEditFloat0.Text = _NO_DATA
            ' In word mode the signed value goes straight into the spinner, whose range is Int16
            ' in this mode.
            nudEditHex0.Value = DecInt16(0)
        End If
        If IsDual Then
            If IsLong Then
                With _Stp.Data.AmbHandle.Data
                    HexByte(1) = CType(.ReceivedWordData(4), IntItem).Hex
                    HexByte(0) = CType(.ReceivedWordData(3), IntItem).Hex
                    DataByte(3) = .ReceivedByteData(10)
                    DataByte(2) = .ReceivedByteData(11)
                    DataByte(1) = .ReceivedByteData(8)
                    DataByte(0) = .ReceivedByteData(9)
                End With
                lblEditHex1.Text = String.Format("0x{0}{1}", HexByte(1), HexByte(0))
                lblEditDec1.Text = Convert.ToInt32(HexByte(1) + HexByte(0), 16).ToString()
                lblEditFloat1.Text = BitConverter.ToSingle(DataByte, 0).ToString()
                nudEditHex1.Value = Convert.ToInt32(HexByte(1) + HexByte(0), 16)
            Else
                With _Stp.Data.AmbHandle.Data
                    HexByte(0) = CType(.ReceivedWordData(2), IntItem).Hex
                    DecInt16(0) = .ReceivedWordData(2).Signed
                End With
                lblEditHex1.Text = HexByte(0)
                lblEditDec1.Text = DecInt16(0).ToString()
                lblEditFloat1.Text = _NO_DATA
                nudEditHex1.Value = DecInt16(0)
            End If
        End If
    End Sub
#End Region

End Class

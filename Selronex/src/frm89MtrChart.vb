' Shows a live chart of sixteen motor readings taken from RunInfo89 reads. The chart has two
' cursors, and each reading has its own scale and visibility. On Shown, BeginDialogProc and
' BeginCommProc start an initial read phase. CheckCommRead handles each read completion raised by
' _Stp and copies the received data into _Crnt.RunInfo; once the first read completes, EndCommProc
' starts bgwUpdate. That worker samples _Crnt.RunInfo into the ChartItem buffers every configured
' interval, and the UI thread redraws the chart and the cursor, Min and Max columns for each
' sample. _Dialog.Activated gates reads, drawing and messages, and _Config.MtrDrvChart holds the
' settings shared with the property dialog and saved on close.
Imports System.ComponentModel
Imports System.Text
Imports Selronex.Stp
Imports Selronex.Stp.Config
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol.N1
Imports Selronex.Stp.SharedMemory
Imports Selronex.Stp.UI

Partial Public Class frm89MtrChart
    ''' <summary>
    ''' Dialog state shared by the read handling: Activated gates read handling, drawing and message
    ''' blinking, while Paused, ProcIndex, Message and ShownOnce carry state between CheckCommRead,
    ''' EndCommProc and the message timer.
    ''' </summary>
    Private _Dialog As UI.Dialog
    ''' <summary>
    ''' Read progress for the single ValueIndex entry, plus the latest RunInfo89 copy that
    ''' CollectData samples from on the worker thread.
    ''' </summary>
    Private _Crnt As Values
    ''' <summary>
    ''' One ChartItem per plotted value, Def.ItemNum long; index i is row i in both grids and
    ''' NewValue(i) in CollectData.
    ''' </summary>
    Private _Chart() As ChartItem
    ''' <summary>
    ''' Runs UpdateIndication off the UI thread; its ProgressChanged handler does all drawing back
    ''' on the UI thread.
    ''' </summary>
    Private WithEvents bgwUpdate As BackgroundWorker
    ''' <summary>
    ''' UpdateCommCycle(True) starts this after each successful running read, and its tick turns the
    ''' indicator back off, so the normal icon shows only while reads keep arriving.
    ''' </summary>
    Private WithEvents tmrCycle As Timer
    ''' <summary>
    ''' Blinks failure messages in tsslMsg; UpdateMessage stops it again whenever a normal message
    ''' is shown.
    ''' </summary>
    Private WithEvents tmrMsg As Timer
    Private WithEvents tspbProg As ToolStripProgressBar
    Private WithEvents tsslCycle As ToolStripStatusLabel
    Private WithEvents tsslMsg As ToolStripStatusLabel
    Private WithEvents tsslInfo As ToolStripStatusLabel
    Private WithEvents tsbCfg As ToolStripButton

    ''' <summary>
    ''' Init marks the first-read phase handled in CheckCommRead; None means running, where each
    ''' read refreshes the data and the cycle indicator.
    ''' </summary>
    Private Enum ProcIndex
        None
        Init
    End Enum

    ''' <summary>
    ''' Column order of dgvAnalysis; these values are used directly as column indexes, so they must
    ''' match the column setup in InitializeDataGridViewAnalysis.
    ''' </summary>
    Private Enum AnalysisHeaderIndex
        Visible
        Color
        CurA
        CurB
        Min
        Max
    End Enum

    ''' <summary>
    ''' Column order of dgvScale, used directly as column indexes in UpdateDataGridViewScale and
    ''' InitializeMeasurementName.
    ''' </summary>
    Private Enum ScaleHeaderIndex
        Color
        Min
        Max
    End Enum

    ''' <summary>
    ''' Fixed layout and timing constants. The derived sizes are HeightBase = 16 * 18 + 23 = 311
    ''' pixels for both grids, WidthBaseAnalysis = 20 + 20 + 50 * 4 + 3 = 243, and WidthBaseScale =
    ''' 20 + 50 * 2 + 3 = 123.
    ''' </summary>
    Private Class Def
        ''' <summary>
        ''' Number of plotted values. It sizes _Chart, the row count of both grids and the NewValue
        ''' array in CollectData, which fills exactly indexes 0 to 15.
        ''' </summary>
        Friend Shared ReadOnly Property ItemNum As Integer
            Get
                Return 16
            End Get
        End Property

        ''' <summary>
        ''' Buffer length each ChartItem is created with; InitializeChartItem replaces it with the
        ''' configured DataNum.
        ''' </summary>
        Friend Shared ReadOnly Property DefaultDataNum As Integer
            Get
                Return 600
            End Get
        End Property

        ''' <summary>
        ''' Half-width of the cursor triangle in pixels. The triangle is 2 * SizeCur wide and tall,
        ''' and two cursors closer than SizeCur / 2 are drawn at different heights.
        ''' </summary>
        Friend Shared ReadOnly Property SizeCur As Single
            Get
                Return 5.0!
            End Get
        End Property

        ''' <summary>
        ''' Slice length of the worker's wait loop, so a sampling deadline is overshot by at most
        ''' about this many milliseconds.
        ''' </summary>
        Friend Shared ReadOnly Property SleepMilliSeconds As Integer
            Get
                Return 50
            End Get
        End Property

#Region "Format Definition"
        Friend Shared ReadOnly Property PicOffset As Integer
            Get
                Return 50
            End Get
        End Property

        Friend Shared ReadOnly Property PicHeight As Integer
            Get
                Return 420
            End Get
        End Property

        Friend Shared ReadOnly Property PicWidth As Integer
            Get
                Return 500
            End Get
        End Property

        ''' <summary>
        ''' Left margin of the plot inside the bitmap. DrawChart and GetCursorIndex both subtract
        ''' it, so clicks land on drawn samples only while both use the same value.
        ''' </summary>
        Friend Shared ReadOnly Property FrX As Single
            Get
                Return 25
            End Get
        End Property

        ''' <summary>
        ''' Top and bottom margin of the plot; the plot height is bitmap height - 1 - 2 * FrY, so a
        ''' 420 pixel bitmap gives 369.
        ''' </summary>
        Friend Shared ReadOnly Property FrY As Single
            Get
                Return 25
            End Get
        End Property

        Friend Shared ReadOnly Property ColorBack As Drawing.Color
            Get
                Return Color.Black
            End Get
        End Property

        Friend Shared ReadOnly Property ColorGrid As Drawing.Color
            Get
                Return Color.FromArgb(255, 51, 153, 204)
            End Get
        End Property

        Friend Shared ReadOnly Property ColorStrings As Drawing.Color
            Get
                Dim c As Color = Color.White

                Return c
            End Get
        End Property

        Friend Shared ReadOnly Property ColorLable As Drawing.Color
            Get
                Dim c As Color = Color.White

                Return c
            End Get
        End Property

        Friend Shared ReadOnly Property ColorCurA As Drawing.Color
            Get
                Return Color.Tomato
            End Get
        End Property

        Friend Shared ReadOnly Property ColorCurB As Drawing.Color
            Get
                Return Color.FromArgb(255, 51, 102, 255)
            End Get
        End Property

        Friend Shared ReadOnly Property HeightRaw As Integer
            Get
                Return 18
            End Get
        End Property

        Friend Shared ReadOnly Property HeightOffset As Integer
            Get
                Return 23
            End Get
        End Property

        Friend Shared ReadOnly Property HeightBase As Integer
            Get
                Return ItemNum * HeightRaw + HeightOffset
            End Get
        End Property

        Friend Shared ReadOnly Property WidthVisible As Integer
            Get
                Return 20
            End Get
        End Property

        Friend Shared ReadOnly Property WidthColor As Integer
            Get
                Return 20
            End Get
        End Property

        Friend Shared ReadOnly Property WidthValue As Integer
            Get
                Return 50
            End Get
        End Property

        Friend Shared ReadOnly Property WidthBaseAnalysis As Integer
            Get
                Return WidthVisible + WidthColor + WidthValue * 4 + 3
            End Get
        End Property

        Friend Shared ReadOnly Property WidthBaseScale As Integer
            Get
                Return WidthColor + WidthValue * 2 + 3
            End Get
        End Property
#End Region
    End Class

    Private Enum ValueIndex
        RunInfo
    End Enum

    ''' <summary>
    ''' Read state for this form, built on UI.Initialization and sized by the number of ValueIndex
    ''' entries (one), so Initialized, Unavailable and Retry track only RunInfo.
    ''' </summary>
    Private Class Values
        Inherits UI.Initialization

        'Default value
        Friend Sub New()
            MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)

            Initialize()
        End Sub

        ''' <summary>
        ''' Resets the base flags and replaces RunInfo with a fresh RunInfo89, so an initial read
        ''' phase starts from empty data; BeginCommProc calls this before each Init phase.
        ''' </summary>
        Friend Overloads Sub Initialize()
            MyBase.Initialize()

            RunInfo = New Selronex.Stp.Protocol.N1.RunInfo89
        End Sub

        Friend RunInfo As Selronex.Stp.Protocol.N1.RunInfo89
    End Class

#Region "Form Event Handler"
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Initialize()
    End Sub

    ''' <summary>
    ''' BeginDialogProc may set _Dialog.Activated. UpdateIndicationDetailedConfig, and the DrawChart
    ''' call inside AdjustObject, do nothing until that flag is set, so the calls already made from
    ''' Initialize are repeated here.
    ''' </summary>
    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        BeginDialogProc()

        UpdateIndicationDetailedConfig()
        AdjustObject()
    End Sub

    Private Sub frmObj_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        AdjustObject()
    End Sub

    ''' <summary>
    ''' Activated is cleared first, so read completions, message blinks and redraws arriving during
    ''' close return early. CancelAsync only requests a stop, which the worker loop checks once per
    ''' interval.
    ''' </summary>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _Dialog.Activated = False
        bgwUpdate.CancelAsync()
    End Sub

    ''' <summary>
    ''' Runs after the form has closed, so EndDialogProc saves its final position and size.
    ''' </summary>
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        EndDialogProc()
    End Sub
#End Region

#Region "Chart Setting Event Handler"
    ''' <summary>
    ''' Both grids sit at the same place in pnlSetting; tab 0 shows the Analysis grid, and any other
    ''' tab shows the Scale grid.
    ''' </summary>
    Private Sub tbcChart_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcChart.SelectedIndexChanged
        dgvAnalysis.Visible = (tbcChart.SelectedIndex = 0)
        dgvScale.Visible = (tbcChart.SelectedIndex <> 0)
    End Sub

    ''' <summary>
    ''' Only the check box column (column 0) is handled. A check box edit stays pending until the
    ''' cell is left, so it is committed here to make CurrentCell.Value the new state. The row index
    ''' is the item index, and both the saved setting and the live chart item are updated.
    ''' </summary>
    Private Sub dgvAnalysis_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAnalysis.CurrentCellDirtyStateChanged
        If dgvAnalysis.CurrentCellAddress.X <> 0 Then
            Return
        End If

        If Not dgvAnalysis.IsCurrentCellDirty Then
            Return
        End If

        'チェック状態の切り替わったイベントを即座にコミットする
        dgvAnalysis.CommitEdit(DataGridViewDataErrorContexts.Commit)

        'チェックボックスの状態（CurrentCell.Value)によって表示を切り替える
        _Config.MtrDrvChart.Settings(dgvAnalysis.CurrentCellAddress.Y).Visible = System.Convert.ToBoolean(dgvAnalysis.CurrentCell.Value)
        _Chart(dgvAnalysis.CurrentCellAddress.Y).Setting.Visible = System.Convert.ToBoolean(dgvAnalysis.CurrentCell.Value)
    End Sub

    Private Sub dgvAnalysis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAnalysis.Leave
        dgvAnalysis.ClearSelection()
    End Sub
#End Region

#Region "Chart Background Event Handler"
    ''' <summary>
    ''' The left button places cursor A and the right button places cursor B at the clicked X.
    ''' </summary>
    Private Sub picChart_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChart.MouseDown
        UpdateIndicationCursor(e)
    End Sub

    ''' <summary>
    ''' Moves a cursor only while dragging with a button held; UpdateIndicationCursor ignores
    ''' buttons other than left and right.
    ''' </summary>
    Private Sub picChart_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picChart.MouseMove
        If Control.MouseButtons = Windows.Forms.MouseButtons.None Then
            Return
        End If

        UpdateIndicationCursor(e)
    End Sub
#End Region

#Region "Cursor Event Handler"
    Private Sub chkCur_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCur.CheckedChanged
        'チェック状態によってカーソルを表示するか非表示にするか切り替える
        _Config.MtrDrvChart.VisibleCursor = chkCur.Checked
    End Sub

    ''' <summary>
    ''' Each scroll bar value is a sample index, so scrolling moves its cursor directly.
    ''' </summary>
    Private Sub hsbCurA_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbCurA.Scroll
        UpdateIndicationCursor()
    End Sub

    Private Sub hsbCurB_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hsbCurB.Scroll
        UpdateIndicationCursor()
    End Sub
#End Region

#Region "Button Event Handler"
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub
#End Region

#Region "Background Event Handler"
    ''' <summary>
    ''' Runs on the worker thread and loops until cancellation is requested.
    ''' </summary>
    Private Sub bgwUpdate_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUpdate.DoWork
        UpdateIndication()
    End Sub

    ''' <summary>
    ''' Raised on the UI thread for each collected sample. Redrawing is skipped while minimized, but
    ''' samples are still collected.
    ''' </summary>
    Private Sub bgwUpdate_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwUpdate.ProgressChanged
        If Me.WindowState = FormWindowState.Minimized Then
            Return
        End If

        DrawChart()

        UpdateIndicationMeasurementValue()
    End Sub
#End Region

#Region "Timer Event Handler"
    Private Sub tmrCycle_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrCycle.Tick
        UpdateCommCycle(False)
    End Sub

    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMsg.Tick
        UpdateMessage()
    End Sub
#End Region

#Region "ToolStrip Event Handler"
    ''' <summary>
    ''' Clicking the cycle indicator toggles pause; SwitchUpdating applies its own conditions and
    ''' may ignore the click.
    ''' </summary>
    Private Sub tsslCycle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsslCycle.Click
        SwitchUpdating(Not _Dialog.Paused)
    End Sub

    Private Sub tsbCfg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbCfg.Click
        ShowFormConfigDialog()
    End Sub

    ''' <summary>
    ''' Added by InitializeStatusStrip. The track bar runs from 25 to 100, so opacity stays between
    ''' 0.25 and 1.0; a value of 60 gives 0.6.
    ''' </summary>
    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As EventArgs)
        Me.Opacity = System.Convert.ToDouble(DirectCast(sender, Windows.Forms.TrackBar).Value) / 100.0
    End Sub
#End Region

#Region "Stp Event Handler"
    ''' <summary>
    ''' Comm activation restarts the read phase only once this dialog is active, for example after
    ''' BeginCommProc found no link and left the NowLinking message.
    ''' </summary>
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _Dialog.Activated Then
            Return
        End If

        BeginCommProc()
    End Sub

    ''' <summary>
    ''' Failures after comm has been aborted are not reported; otherwise the failure message blinks.
    ''' </summary>
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
        If _Stp.IsAborted Then
            Return
        End If

        '通信が失敗した場合
        UpdateMessage(ShortMessage.CommunicationFailure, True)
    End Sub

    ''' <summary>
    ''' Every RunInfo89 read completion from _Stp, whether the read succeeded or not, goes to
    ''' CheckCommRead.
    ''' </summary>
    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(_Stp.Data.RunInfo89)
    End Sub
#End Region

#Region "Initialize"
    ''' <summary>
    ''' The order of these steps matters. _Crnt must exist before InitializeStatusStrip reads its
    ''' Initialized length. The grids need their rows before InitializeMeasurementName sets
    ''' tooltips. InitializeObject places pnlCur under the already sized dgvAnalysis.
    ''' InitializeChartItem runs after the configuration is initialized, so the grid updates that
    ''' follow show its colors and scales.
    ''' </summary>
    Private Sub Initialize()
        'Hide this form to avoid unexpected screen update
        Me.Hide()

        ' ReDim Preserve on an unallocated array just allocates Def.ItemNum empty slots, which the
        ' loop below fills.
        ReDim Preserve Me._Chart(Def.ItemNum - 1)

        _Dialog = New Dialog
        _Crnt = New Values()

        For i As Integer = 0 To _Chart.Length - 1
            _Chart(i) = New ChartItem(Def.DefaultDataNum)
        Next i

        bgwUpdate = New BackgroundWorker

        tmrCycle = New Timer
        tmrMsg = New Timer

        tspbProg = New System.Windows.Forms.ToolStripProgressBar
        tsslCycle = New System.Windows.Forms.ToolStripStatusLabel
        tsslMsg = New System.Windows.Forms.ToolStripStatusLabel
        tsslInfo = New System.Windows.Forms.ToolStripStatusLabel
        tsbCfg = New System.Windows.Forms.ToolStripButton

        ' Subscribes to _Stp events. EndDialogProc removes the same handlers by passing False, so
        ' _Stp stops calling into the closed form.
        InitializeEventHandler(True)

        InitializeDataGridViewAnalysis()
        InitializeDataGridViewScale()

        InitializeMeasurementName()

        InitializeObject()

        InitializeStatusStrip()

        _Config.MtrDrvChart.Initialize(_Config.MtrDrvChart, Nothing)

        InitializeChartItem()

        UpdateDataGridViewAnalysis()
        UpdateDataGridViewScale()

        UpdateIndicationDetailedConfig()
    End Sub

    ''' <summary>
    ''' The same three handlers are added or removed, so every add made in Initialize has a matching
    ''' remove in EndDialogProc.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            AddHandler _Stp.CommActivated, AddressOf Comm_Activated
            AddHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred
            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
        Else
            RemoveHandler _Stp.CommActivated, AddressOf Comm_Activated
            RemoveHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred
            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
        End If
    End Sub

    ''' <summary>
    ''' Applies the saved chart settings to the cursor check box, the scroll bars and every chart
    ''' item. Each scroll bar's Maximum is set before its Value, because a ScrollBar throws when
    ''' Value is assigned outside Minimum..Maximum.
    ''' </summary>
    Private Sub InitializeChartItem()
        With _Config.MtrDrvChart
            Dim MaxDataNum As Integer = .DataNum
            Dim CursorIndexA As Integer = .CursorIndexA
            Dim CursorIndexB As Integer = .CursorIndexB

            'カーソルの状態をチェックボックスに反映させる
            chkCur.Checked = .VisibleCursor

            'カーソルAをスクロールバーの状態・値に反映させる
            With hsbCurA
                .Maximum = MaxDataNum
                .Value = CursorIndexA
            End With

            'カーソルBをスクロールバーの状態・値に反映させる
            With hsbCurB
                .Maximum = MaxDataNum
                .Value = CursorIndexB
            End With

            ' Every chart item gets the same buffer length and cursor positions, so cursor index n
            ' refers to the same sample time in all 16 series.
            For i As Integer = 0 To _Chart.Length - 1
                With _Chart(i)
                    .SetMaxDataNum(MaxDataNum)
                    '各値ごとの表示・非表示の状態に反映させる
                    With .Setting
                        .MaximumScale = _Config.MtrDrvChart.Settings(i).MaximumScale
                        .MinimumScale = _Config.MtrDrvChart.Settings(i).MinimumScale
                        .Visible = _Config.MtrDrvChart.Settings(i).Visible
                        .SetDrawingColor(_Config.MtrDrvChart.Settings(i).DrawingColor)
                    End With
                    '各値ごとのカーソル位置を反映させる
                    .SetCursorIndexA(CursorIndexA)
                    .SetCursorIndexB(CursorIndexB)
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Runs after the grids are built, so dgvAnalysis.Top + Height is already 20 + 311 = 331 when
    ''' pnlCur is placed. The Opacity set here is also the value InitializeStatusStrip reads into
    ''' the slider.
    ''' </summary>
    Private Sub InitializeObject()
        'フォームの位置、サイズの設定
        StartPosition = FormStartPosition.Manual
        Size = New System.Drawing.Size(770, 480)
        Me.BackColor = Def.ColorBack
        CancelButton = btnQuit
        Me.Font = UI.Defined.Font(9)
        Me.Icon = frm89Main.Icon
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        MinimumSize = New Size(500, 480)
        Me.Text = FormItem.Title(FormIndex.MtrDrvChart)
        ' A saved location that is not on any screen is replaced by the center of the primary
        ' screen.
        Location = _Config.Forms.Form(FormIndex.MtrDrvChart).Location
        If Not Obj.CheckFormLocationOnScreen(Me) Then
            Location = Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If
        Opacity = _Config.Forms.Form(FormIndex.MtrDrvChart).Opacity

        With picChart
            .Location = New Point(0, 0)
            .Size = New System.Drawing.Size(Def.PicWidth, Def.PicHeight)
        End With

        With tbcChart
            .Parent = pnlSetting
            .Size = New Size(Def.WidthBaseAnalysis, 20)

            With .TabPages
                .Clear()
                .Add("Analysis")
                .Add("Scale")
            End With
        End With

        With pnlCur
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            .Location = New Point(0, dgvAnalysis.Top + dgvAnalysis.Height)
        End With

        With pnlSetting
            .Parent = Me
            .BackColor = Def.ColorBack
            ' The panel is 5 pixels wider than the tab control (243 + 5 = 248) and as tall as the
            ' minimum form height.
            .Size = New Size(tbcChart.Width + 5, MinimumSize.Height)
            .Visible = True
            'コントロールの位置をフォームサイズに合わせて調整
            .Left = Me.Width - .Width - 15
        End With

        chkCur.ForeColor = Def.ColorStrings

        ' These TimeRange maximums only hold until InitializeChartItem resets both bars to
        ' DataNum.
        With hsbCurA
            .Maximum = _Config.MtrDrvChart.TimeRange
            .Minimum = 0
            .Value = .Minimum
        End With

        With hsbCurB
            .Maximum = _Config.MtrDrvChart.TimeRange
            .Minimum = 0
            .Value = .Minimum
        End With

        With lblItemCurA
            .BackColor = Def.ColorBack
            .ForeColor = Def.ColorCurA
        End With

        With lblItemCurB
            .BackColor = Def.ColorBack
            .ForeColor = Def.ColorCurB
        End With

        With lblItemTimeDiff
            .BackColor = Def.ColorBack
            .ForeColor = Def.ColorStrings
        End With

        With lblTimeDiff
            .BackColor = Def.ColorBack
            .ForeColor = Def.ColorStrings
        End With

        ' Progress reporting carries each new sample to the UI thread, and cancellation support is
        ' needed for the CancelAsync call in FormClosing.
        With bgwUpdate
            .WorkerReportsProgress = True
            .WorkerSupportsCancellation = True
        End With

        tmrCycle.Interval = UI.Defined.CycleCommUpdated
        tmrMsg.Interval = UI.Defined.CycleMessageUpdated

        ' The group box is placed at a negative location outside the visible area. btnQuit is
        ' therefore not seen, but it still acts as CancelButton and closes the form on Esc.
        With gbxQuit
            .Parent = Me
            .Location = New Point(-gbxQuit.Width, -gbxQuit.Height)
            .Text = String.Empty
        End With

        With btnQuit
            .Parent = gbxQuit
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With
    End Sub

    ''' <summary>
    ''' Column 0 is added as a check box column. ColumnCount 6 then appends five text columns after
    ''' it, which gives the AnalysisHeaderIndex layout.
    ''' </summary>
    Private Sub InitializeDataGridViewAnalysis()
        With dgvAnalysis
            .SuspendLayout()
            .Parent = pnlSetting
            .RowTemplate.Height = Def.HeightRaw

            .Columns.Add(New DataGridViewCheckBoxColumn())

            .ColumnCount = [Enum].GetValues(GetType(AnalysisHeaderIndex)).Length
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            With .Columns(0)
                '表示・非表示チェックボックスのColumnの設定
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Name = String.Empty
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .ReadOnly = False
                .Width = Def.WidthColor
            End With

            With .Columns(1)
                '色を示すColumnの設定
                '色欄のカラムのため名前を設定しない
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Name = String.Empty
                .ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthColor
            End With

            With .Columns(2)
                '最初のカーソルを示すColumnの設定
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "A"
                .ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            With .Columns(3)
                '二つ目のカーソルを示すColumnの設定
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "B"
                .ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            With .Columns(4)
                'Minを表示するColumnの設定
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Min"
                .ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            With .Columns(5)
                'Maxを表示するColumnの設定
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Max"
                .ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            '行の追加・削除禁止
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            'カラムサイズの変更禁止
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            'フォントの設定
            .Font = UI.Defined.Font(7)
            'IMEを無効にする
            .ImeMode = Windows.Forms.ImeMode.Disable
            'DataGridViewの位置の設定
            .Location = New Point(0, 20)
            '複数行の同時選択を禁止
            .MultiSelect = False
            '行数の設定
            .RowCount = Def.ItemNum
            .RowHeadersVisible = False
            '行全体の同時選択を可能にする
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            'Widthの設定
            .Size = New System.Drawing.Size(Def.WidthBaseAnalysis, Def.HeightBase)
            .Visible = True
        End With

        dgvAnalysis.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Same layout as the analysis grid, but with only color, Min and Max columns; it starts hidden
    ''' until the Scale tab is selected.
    ''' </summary>
    Private Sub InitializeDataGridViewScale()
        With dgvScale
            .SuspendLayout()
            .Parent = pnlSetting
            .RowTemplate.Height = Def.HeightRaw
            .ColumnCount = [Enum].GetValues(GetType(ScaleHeaderIndex)).Length
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            With .Columns(0)
                '色を示すColumnの設定
                '色欄のカラムのため名前を設定しない
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Name = String.Empty
                .ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthColor
            End With

            With .Columns(1)
                'スケールの最小値を示すColumnの設定
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Min"
                .ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            With .Columns(2)
                'スケールの最大値を示すColumnの設定
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Name = "Max"
                .ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthValue
            End With

            '行の追加・削除禁止
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            'カラムサイズの変更禁止
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            'フォントの設定
            .Font = UI.Defined.Font(7)
            'IMEを無効にする
            .ImeMode = Windows.Forms.ImeMode.Disable
            'DataGridViewの位置の設定
            .Location = New Point(0, 20)
            '複数行の同時選択を禁止
            .MultiSelect = False
            '行数の設定
            .RowCount = Def.ItemNum
            .RowHeadersVisible = False
            '行全体の同時選択を可能にする
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            'Widthの設定
            .Size = New System.Drawing.Size(Def.WidthBaseScale, Def.HeightBase)
            .Visible = False
        End With

        dgvScale.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The progress bar's maximum equals the number of tracked values (one); CheckCommRead updates
    ''' it when that value is first read.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        With tspbProg
            .Maximum = _Crnt.Initialized.Length
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With

        With tsslCycle
            .AutoSize = False
            .Image = My.Resources.icon_st_off_black
            .ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = FormItem.ToolTipTextCycle
            .Width = 12
        End With

        tsslMsg.Text = String.Empty

        tsslInfo.Text = String.Empty

        With tsbCfg
            .Image = My.Resources.icon_config
            .ToolTipText = "Config"
        End With

        ' The empty spring label takes the free width, which pushes tsslInfo, the config button
        ' and the opacity slider to the right end.
        With stsInfo
            Dim stsDummy As New ToolStripStatusLabel
            With stsDummy
                .Spring = True
                .Text = String.Empty
            End With

            Dim trbOpacity As New System.Windows.Forms.TrackBar
            With trbOpacity
                .Maximum = 100
                .Minimum = 25
                .Orientation = System.Windows.Forms.Orientation.Horizontal
                .TickStyle = System.Windows.Forms.TickStyle.None
                ' Starts at the current Opacity, which InitializeObject has already loaded from
                ' the saved form settings; an opacity of 0.8 gives 80.
                .Value = System.Convert.ToInt32(Me.Opacity * 100.0)
                .Width = 50
            End With
            AddHandler trbOpacity.Scroll, AddressOf trbOpacity_Scroll
            Dim thpOpacity As New ToolStripControlHost(trbOpacity)
            thpOpacity.ToolTipText = FormItem.ToolTipTextSlider

            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .ShowItemToolTips = True
            .Text = String.Empty
            .BringToFront()

            With .Items
                .Clear()
                .AddRange(New ToolStripItem() {tsslCycle, tspbProg, tsslMsg, stsDummy, tsslInfo, tsbCfg, thpOpacity})
            End With

            For i As Integer = 0 To .Items.Count - 1
                With .Items(i)
                    .AutoToolTip = False
                    .BackColor = UI.Defined.ColorStatusStrip
                End With
            Next
        End With
    End Sub

    Private Sub ShowSample()
        '現状サンプル表示は無効
        Return
    End Sub
#End Region

#Region "Dialog Process"
    ''' <summary>
    ''' When comm is aborted no reads will arrive. The dialog is then activated only to show the
    ''' blinking NoCommunication message and allow drawing; otherwise the read phase starts.
    ''' </summary>
    Private Sub BeginDialogProc()
        If _Stp.IsAborted Then
            _Dialog.Activated = True

            UpdateMessage(ShortMessage.NoCommunication, True)

            Return
        End If

        BeginCommProc()
    End Sub

    ''' <summary>
    ''' Timers stop before saving so no tick runs while the form is torn down, and the handlers are
    ''' removed so _Stp no longer calls this form.
    ''' </summary>
    Private Sub EndDialogProc()
        tmrCycle.Stop()
        tmrMsg.Stop()

        _Config.Forms.Form(FormIndex.MtrDrvChart).SaveFormProperty(Me)
        _Config.MtrDrvChart.SaveXml(_Config.MtrDrvChart, Nothing)

        InitializeEventHandler(False)

        MyBase.Dispose()
    End Sub
#End Region

#Region "Communication Process Kernel"
    ''' <summary>
    ''' If the link is not active yet, only Activated is set, and Comm_Activated calls back here
    ''' later. Otherwise _Crnt is reset and ProcIndex is set to Init before Activated, so
    ''' CheckCommRead never sees an active dialog with stale read state.
    ''' </summary>
    Private Sub BeginCommProc()
        Me.Cursor = Cursors.AppStarting

        btnQuit.Focus()

        UpdateMessage(Nothing, False)

        Obj.UpdateProgressValue(tspbProg, 0, -1, True)

        If Not _Stp.IsActivated Then
            '初期化処理
            UpdateMessage(ShortMessage.NowLinking, False)
            _Dialog.Activated = True
            Return
        End If

        UpdateMessage(ShortMessage.NowLoading, False)

        _Crnt.Initialize()

        _Dialog.InitializeTickCount(True)
        _Dialog.ProcIndex = ProcIndex.Init
        _Dialog.Activated = True
    End Sub

    ''' <summary>
    ''' Ends the initial read phase. Success in Init shows Done, waits, then hides the progress bar
    ''' and starts the sampling worker; failure shows _Dialog.Message as a blinking error. In both
    ''' cases ProcIndex returns to None, so later reads take the running branch of CheckCommRead.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)
        If Not _Dialog.Activated Then
            Return
        End If

        If IsCompleted Then
            '通信が成功したら次へ
            Select Case _Dialog.ProcIndex
                Case ProcIndex.Init
                    UpdateMessage(ShortMessage.Done, False)

                    ' If the wait returns False, the method exits here. ProcIndex then stays Init,
                    ' the cursor stays unchanged, and the worker is not started.
                    If Not _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                        Exit Sub
                    End If

                    'Initialチェックを行う場合ここでチェックする
                    tspbProg.Visible = False

                    UpdateMessage(Nothing, False)

                    ' RunWorkerAsync requires bgwUpdate to be idle, so this line must only be
                    ' reached while the worker is not running.
                    bgwUpdate.RunWorkerAsync()
            End Select
        Else
            'Initialチェックで失敗した場合はここでMsgを消す
            tspbProg.Visible = False
            UpdateMessage(_Dialog.Message, True)
        End If

        _Dialog.ProcIndex = ProcIndex.None

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' After the modal property dialog closes, the buffer length, colors and scales are reapplied
    ''' from _Config.MtrDrvChart to the scroll bars and every chart item. The grids, the info text
    ''' and the chart are then refreshed; visibility and cursor positions are not reapplied here.
    ''' </summary>
    Private Sub ShowFormConfigDialog()
        Dim frmCfg As New frm89Property(FormIndex.MtrDrvChart)
        frmCfg.ShowDialog()
        frmCfg.Dispose()

        For i As Integer = 0 To _Chart.Length - 1
            With _Chart(i)
                Dim MaxDataNum As Integer = _Config.MtrDrvChart.DataNum
                hsbCurA.Maximum = MaxDataNum
                hsbCurB.Maximum = MaxDataNum
                .SetMaxDataNum(MaxDataNum)
                With .Setting
                    .DrawingColor = _Config.MtrDrvChart.Settings(i).DrawingColor
                    .MaximumScale = _Config.MtrDrvChart.Settings(i).MaximumScale
                    .MinimumScale = _Config.MtrDrvChart.Settings(i).MinimumScale
                End With
            End With
        Next

        UpdateDataGridViewAnalysis()
        UpdateDataGridViewScale()

        UpdateIndicationDetailedConfig()

        DrawChart()
    End Sub

    ''' <summary>
    ''' Pauses or resumes sampling. It acts only when comm is not aborted,
    ''' Operation.AltKeyDown(False) returns True and the user log is not busy. Pausing pushes a 0
    ''' into every series and redraws, and CollectData and CheckCommRead then ignore new data while
    ''' Paused. Resuming resets the tick count and clears the message.
    ''' </summary>
    Private Sub SwitchUpdating(ByVal IsPaused As Boolean)

        If _Stp.IsAborted Then
            Return
        End If

        If Not Operation.AltKeyDown(False) Then
            Return
        End If

        If _Log.User.IsBusy Then
            Return
        End If

        _Dialog.Paused = IsPaused

        If IsPaused Then
            UpdateMessage(ShortMessage.Paused)

            For i As Integer = 0 To Def.ItemNum - 1
                _Chart(i).SetNewData(0)
            Next

            DrawChart()
        Else
            _Dialog.InitializeTickCount(True)
            UpdateMessage(Nothing, False)
        End If
    End Sub
#End Region

#Region "Communication Process Check"
    ''' <summary>
    ''' Handles one RunInfo89 read. A NAK or a plain failure after the first read ends with an
    ''' error. A plain failure before the first read increments Retry and waits for the next read
    ''' until IsRetryFailed is reached. A NAK before the first read falls through and counts as
    ''' read, but no data is copied. In Init, the first accepted read marks the value initialized
    ''' and ends the phase once _Crnt.Completed; while running, each read is copied and the cycle
    ''' indicator is set.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As RunInfo89)
        If Not _Dialog.Activated OrElse _Dialog.Paused Then
            Return
        End If

        With Comm
            '数値が読み込めなかった場合のエラー処理
            If Not .IsReadSucceeded Then
                If _Stp.IsAborted Then
                    Exit Sub
                End If

                ' Unavailable records whether the failure was a NAK response rather than a missing
                ' answer.
                _Crnt.Unavailable(ValueIndex.RunInfo) = .IsNakResponse

                If .IsNakResponse Then
                    If _Crnt.Initialized(ValueIndex.RunInfo) Then
                        'Nakが帰ってきたら、データは古いがIncomplete
                        _Dialog.ShownOnce = True
                        _Dialog.Message = ShortMessage.InvalidOperation
                        EndCommProc(False)
                        Exit Sub
                    End If
                Else
                    If _Crnt.Initialized(ValueIndex.RunInfo) Then
                        'Nakも帰ってこず、通信に失敗したら、データは古く、欠落がある
                        _Dialog.Message = ShortMessage.CommunicationFailure
                        EndCommProc(False)
                        Exit Sub
                    Else
                        'Nakも帰ってこず、通信に失敗したら、永遠に読み込めない
                        _Crnt.Retry += 1

                        If _Crnt.IsRetryFailed Then
                            _Dialog.Message = ShortMessage.InitializationFailure
                            EndCommProc(False)
                            Exit Sub
                        End If

                        Exit Sub
                    End If
                End If
            End If
        End With

        Select Case _Dialog.ProcIndex
            Case ProcIndex.Init
                ' Further reads during Init, after the value is already initialized, change
                ' nothing.
                If Not _Crnt.Initialized(ValueIndex.RunInfo) Then
                    Obj.UpdateProgressValue(tspbProg, -1, -1, True)

                    _Crnt.Initialized(ValueIndex.RunInfo) = True

                    'Initじゃないときは読み込んでいるから、データを取得
                    If Not Comm.IsNakResponse Then
                        _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
                    End If

                    If _Crnt.Completed Then
                        EndCommProc(True)
                        Exit Sub
                    End If
                End If
            Case Else
                '起動中の処理
                _Crnt.RunInfo.SetReadReceived(Comm.ReadReceived, False)
                UpdateCommCycle(True)
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' The settings panel stays pinned to the right edge, and the chart takes the remaining width
    ''' and the form height less 70 pixels. Any exception from DrawChart, such as Bitmap rejecting a
    ''' zero size, is discarded so resizing goes on.
    ''' </summary>
    Private Sub AdjustObject()
        pnlSetting.Left = Me.Width - pnlSetting.Width - 12
        picChart.Size = New System.Drawing.Size(Me.Width - pnlSetting.Width - 15, Me.Height - 70)

        '描画処理
        Try
            DrawChart()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True marks a successful read. It sets the normal icon, shows the interval from
    ''' _Dialog.GetInterval as the message unless a ShownOnce message is up, and starts tmrCycle,
    ''' whose tick calls this with False to show the off icon until the next read.
    ''' </summary>
    Private Sub UpdateCommCycle(ByVal IsActivated As Boolean)
        Dim intCycleInterval As Integer

        If IsActivated Then
            tsslCycle.Image = My.Resources.icon_st_normal

            intCycleInterval = _Dialog.GetInterval(True)

            If Not _Dialog.ShownOnce Then
                UpdateMessage(intCycleInterval.ToString)
            End If

            tmrCycle.Start()
        Else
            tmrCycle.Stop()

            tsslCycle.Image = My.Resources.icon_st_off_black
        End If
    End Sub

    ''' <summary>
    ''' Normal messages stop the blink timer and show steadily on a transparent background. Failure
    ''' messages use the failure color and start tmrMsg, whose ticks toggle visibility. Passing
    ''' Nothing clears the text.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)
        If Not IsFailed Then
            tmrMsg.Stop()

            With tsslMsg
                .BackColor = Color.Transparent
                .Text = Value
                .Visible = True
            End With

            Exit Sub
        End If

        With tsslMsg
            .BackColor = UI.Defined.ColorFailureMessage
            .Text = Value
            .Visible = True
        End With

        tmrMsg.Start()
    End Sub

    ''' <summary>
    ''' Timer tick that toggles visibility to make the message blink. A ShownOnce message blinks
    ''' only once: the first tick hides it, clears ShownOnce and stops the timer.
    ''' </summary>
    Private Sub UpdateMessage()
        If Not _Dialog.Activated Then
            Exit Sub
        End If

        'メッセージの点滅処理
        tsslMsg.Visible = Not tsslMsg.Visible

        If _Dialog.ShownOnce Then
            _Dialog.ShownOnce = False

            tmrMsg.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Only the visibility and color cells are set here; the cursor, Min and Max columns are filled
    ''' by UpdateIndicationMeasurementValue after each sample.
    ''' </summary>
    Private Sub UpdateDataGridViewAnalysis()
        With dgvAnalysis
            For i As Integer = 0 To Def.ItemNum - 1
                .Item(AnalysisHeaderIndex.Visible, i).Value = _Chart(i).Setting.Visible
                .Item(AnalysisHeaderIndex.Color, i).Style.BackColor = _Chart(i).Setting.DrawingColor
            Next
        End With
    End Sub

    ''' <summary>
    ''' Scale limits are shown with one decimal, so 1500 appears as 1500.0.
    ''' </summary>
    Private Sub UpdateDataGridViewScale()
        With dgvScale
            For i As Integer = 0 To Def.ItemNum - 1
                .Item(ScaleHeaderIndex.Color, i).Style.BackColor = _Chart(i).Setting.DrawingColor
                .Item(ScaleHeaderIndex.Min, i).Value = _Chart(i).Setting.MinimumScale.ToString("F1")
                .Item(ScaleHeaderIndex.Max, i).Value = _Chart(i).Setting.MaximumScale.ToString("F1")
            Next
        End With
    End Sub

    Private Sub SetDrawingColor(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Using fd As New ColorDialog
            If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
                _Config.MtrDrvMonitor.Item(e.RowIndex).ColorChart = fd.Color
                _Chart(e.RowIndex).Setting.SetDrawingColor(fd.Color)
                dgvAnalysis.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = fd.Color
                dgvAnalysis.ClearSelection()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Reads each item's name and unit from Item.Info. The address starts 16 past the measurement
    ''' top address for AddressIndex.M3Rom and steps 2 per item, so item 3 uses start + 6. The text
    ''' becomes the tooltip of the color cell in both grids.
    ''' </summary>
    Private Sub InitializeMeasurementName()
        Dim Address As UInt32 = SharedMemory.Address.TopStatusMeasurement(AddressIndex.M3Rom) + 16UI
        For index As Integer = 0 To Def.ItemNum - 1
            Dim Info As SharedMemory.ItemInfo = Item.Info(Address + System.Convert.ToUInt32(index * 2))
            Dim strItem As String = String.Format("{0} {1}", Info.Name, Info.Unit)

            dgvAnalysis(AnalysisHeaderIndex.Color, index).ToolTipText = strItem
            dgvScale(ScaleHeaderIndex.Color, index).ToolTipText = strItem
        Next
    End Sub

    ''' <summary>
    ''' Does nothing while the cursors are hidden. Each scroll bar Value is set directly, so
    ''' GetCursorIndex must stay inside 0..DataNum, the bars' range.
    ''' </summary>
    Private Sub UpdateIndicationCursor(ByVal e As MouseEventArgs)
        If Not chkCur.Checked Then
            Return
        End If

        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                hsbCurA.Value = GetCursorIndex(e.X)
            Case Windows.Forms.MouseButtons.Right
                hsbCurB.Value = GetCursorIndex(e.X)
        End Select

        UpdateIndicationCursor()
    End Sub

    Private Function AdjustCursorValue(ByVal x As Integer) As Integer
        'x軸上に透けて見える軸をadjustする
        Dim adjusted As Integer = x - Def.PicOffset

        '値を0から選択されている時間の範囲にadjustする
        If adjusted < 0 Then
            adjusted = 0
        ElseIf adjusted > _Config.MtrDrvChart.TimeRange Then
            adjusted = _Config.MtrDrvChart.TimeRange
        End If

        Return adjusted
    End Function

    ''' <summary>
    ''' Sampling loop. A change of _Config.MtrDrvChart.Interval clears every series and restarts the
    ''' stopwatch; on the first pass intInterval is -1, which differs from a positive configured
    ''' interval, so sw is created before it is read. Deadlines accumulate from the stopwatch start,
    ''' so with Interval 200 the samples aim at 0, 200, 400 and 600 ms however long each CollectData
    ''' took. Cancellation is checked only once per interval.
    ''' </summary>
    Private Sub UpdateIndication()
        Dim intInterval As Integer = -1
        Dim intSleepMSec As Integer = 0
        Dim sw As Stopwatch = Nothing

        Do While Not bgwUpdate.CancellationPending
            If intInterval <> _Config.MtrDrvChart.Interval Then
                For i As Integer = 0 To _Chart.Length - 1
                    _Chart(i).ClearData()
                Next

                intInterval = _Config.MtrDrvChart.Interval
                intSleepMSec = 0

                sw = Stopwatch.StartNew()
            End If

            'データの収集が成功したときに描画処理を行う
            If CollectData() Then bgwUpdate.ReportProgress(0)

            '描画間隔を守りスレッドをSleep
            intSleepMSec += intInterval

            ' Waiting for the stopwatch to pass the accumulated deadline, in 50 ms slices, rather
            ' than sleeping a fixed time, keeps the sample rate from drifting.
            Do While sw.ElapsedMilliseconds < intSleepMSec
                Threading.Thread.Sleep(Def.SleepMilliSeconds)
            Loop
        Loop
    End Sub

    ''' <summary>
    ''' Samples the latest RunInfo copy into every series. It returns False only while paused, so
    ''' paused periods add no samples and trigger no redraw. The index order here sets which grid
    ''' row each reading occupies.
    ''' </summary>
    Private Function CollectData() As Boolean
        If _Dialog.Paused Then
            Return False
        End If

        Dim NewValue() As Double = Nothing
        ReDim Preserve NewValue( _
            Def.ItemNum - 1)

        With _Crnt.RunInfo
            NewValue(0) = .MtrSpeed.Hz
            NewValue(1) = .MtrLinkCurrent.UnsignedDivided
            NewValue(2) = .MtrLinkVoltage.UnsignedDivided
            NewValue(3) = .MtrLinkPower.SignedDivided
            NewValue(4) = .MtrPhaseCurrent(0).SignedDivided
            NewValue(5) = .MtrPhaseCurrent(1).SignedDivided
            NewValue(6) = .MtrPhaseCurrent(2).SignedDivided
            NewValue(7) = .MtrMotorTemp.SignedDivided
            NewValue(8) = .MtrCtrlTemp.SignedDivided
            NewValue(9) = .MtrBaseTemp.SignedDivided
            NewValue(10) = .MtrPumpIdResistor.UnsignedDivided
            NewValue(11) = .MtrReserved(0).SignedDivided
            NewValue(12) = .MtrReserved(1).SignedDivided
            NewValue(13) = .MtrReserved(2).SignedDivided
            NewValue(14) = .MtrReserved(3).SignedDivided
            NewValue(15) = .MtrReserved(4).SignedDivided
        End With

        For i As Integer = 0 To Def.ItemNum - 1
            _Chart(i).SetNewData(NewValue(i))
        Next

        Return True
    End Function

    ''' <summary>
    ''' Copies both scroll bar values into the saved settings and into every series, then shows the
    ''' cursor gap in seconds; cursors at 300 and 100 with ResolutionTime 0.5 give 200 * 0.5 =
    ''' 100.00.
    ''' </summary>
    Private Sub UpdateIndicationCursor()
        With _Config.MtrDrvChart
            .CursorIndexA = System.Convert.ToInt32(hsbCurA.Value)
            .CursorIndexB = System.Convert.ToInt32(hsbCurB.Value)

            For i As Integer = 0 To _Chart.Length - 1
                _Chart(i).SetCursorIndexA(.CursorIndexA)
                _Chart(i).SetCursorIndexB(.CursorIndexB)
            Next

            Dim Value As Double = Math.Abs(.CursorIndexA - .CursorIndexB) _
                * .ResolutionTime
            lblTimeDiff.Text = Value.ToString("F2")
        End With

        DrawChart()
    End Sub

    ''' <summary>
    ''' Shows DataNum and ResolutionTime in tsslInfo, so 600 and 0.5 appear as "Maximum Number Of
    ''' Data: 600" and "Resolution: 0.50s"; it does nothing before the dialog is activated.
    ''' </summary>
    Private Sub UpdateIndicationDetailedConfig()
        If Not _Dialog.Activated Then
            Return
        End If

        Dim sb As New StringBuilder()

        With _Config.MtrDrvChart

            sb.Append("Maximum Number Of Data: ")
            sb.Append(.DataNum.ToString())
            sb.Append("     ")

            sb.Append("Resolution: ")
            sb.Append(.ResolutionTime.ToString("F2"))
            sb.Append("s")
            sb.Append("     ")
        End With

        tsslInfo.Text = sb.ToString()
    End Sub

    ''' <summary>
    ''' Fills the cursor A, cursor B, Min and Max columns from each chart item with one decimal; it
    ''' is called after every sample on the UI thread.
    ''' </summary>
    Private Sub UpdateIndicationMeasurementValue()
        If Not _Dialog.Activated Then
            Return
        End If

        With dgvAnalysis
            For i As Integer = 0 To _Chart.Length - 1
                .Item(AnalysisHeaderIndex.CurA, i).Value = _Chart(i).CursorValueA.ToString("F1")
                .Item(AnalysisHeaderIndex.CurB, i).Value = _Chart(i).CursorValueB.ToString("F1")
                .Item(AnalysisHeaderIndex.Min, i).Value = _Chart(i).MinimumValue.ToString("F1")
                .Item(AnalysisHeaderIndex.Max, i).Value = _Chart(i).MaximumValue.ToString("F1")
            Next
        End With
    End Sub

    ''' <summary>
    ''' Converts a mouse X position into a sample index, bounded by Method.AdjustMinMax with 0 and
    ''' DataNum, the same range InitializeChartItem gives the scroll bars. With a width of 500, diff
    ''' is 464; PosX 257 is halfway, and with TimeRange 10 and ResolutionTime 1 that is index 300.
    ''' </summary>
    Private Function GetCursorIndex(ByVal PosX As Integer) As Integer
        ' diff matches chartWidth in DrawChart, and TimeRange * 60 / ResolutionTime is the number
        ' of samples spanning that width, so this inverts the sample X position that DrawChart
        ' uses.
        Dim diff As Double = _picChart.Width - 1 - Def.FrX - 10
        Dim NumData As Integer = _Config.MtrDrvChart.DataNum
        Dim min As Integer = 0
        Dim interval As Double = _Config.MtrDrvChart.ResolutionTime
        Dim itmNum As Double = _Config.MtrDrvChart.TimeRange * 60
        Dim min2 As Double = 0

        Return Method.AdjustMinMax( _
            System.Convert.ToInt32(((PosX - -min2 - Def.FrX) / diff) * (itmNum / interval)), _
            min, _
            NumData, _
            False)
    End Function

    ''' <summary>
    ''' Redraws the whole chart into a new bitmap sized to picChart: the dotted grid and frame, each
    ''' visible series, the axis labels and then the cursors. The bitmap is then handed to
    ''' Stp.UI.Obj.ReplaceImage; nothing is drawn before the dialog is activated.
    ''' </summary>
    Private Sub DrawChart()
        If Not _Dialog.Activated Then
            Return
        End If

        Dim bmp As New Bitmap(picChart.Width, picChart.Height)

        'グラフ描画の用の変数
        Dim chartWidth As Single = bmp.Width - 1 - Def.FrX - 10
        Dim chartHeight As Single = bmp.Height - 1 - Def.FrY * 2

        Dim divNumberY As Single = _Config.MtrDrvChart.DivNumPercent
        Dim divNumberX As Single = _Config.MtrDrvChart.DivNumTime
        ' timeDiff is seconds per grid division and divSizeX is pixels per second. TimeRange 10
        ' gives 600 s; with 10 divisions that is 60 s each, and 464 / 600 ≈ 0.773 pixels per
        ' second.
        Dim timeDiff As Single = _Config.MtrDrvChart.TimeRange * 60.0! / divNumberX
        Dim divSizeX As Single = chartWidth / (timeDiff * divNumberX)
        Dim scaleH As Single = 100 / divNumberY
        Dim interval As Single = Convert.ToSingle(_Config.MtrDrvChart.ResolutionTime) '1データあたりの秒数
        Dim itmMax As Single = 0
        Dim itmMin As Single = 0
        Dim itmDif As Single = 0
        Dim x1 As Single = 0
        Dim y1 As Single = 0
        Dim x2 As Single = 0
        Dim y2 As Single = 0
        Dim c As Single = 0
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
        Dim Str As String = String.Empty
        Dim stSize As Drawing.SizeF
        Dim pnArray() As Point = Nothing
        Dim pnCur As Single = 0
        Dim value As Single = 0

        Try
            g.Clear(Def.ColorBack)

            'グラフグリッドの描画
            Using pn As New Pen(Def.ColorGrid, 1)
                pn.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
                '縦の線
                For i As Integer = 1 To Convert.ToInt32(divNumberX) - 1
                    x1 = Def.FrX + (CType(i, Single) * chartWidth / divNumberX)
                    y1 = Def.FrY
                    x2 = x1
                    y2 = Def.FrY + chartHeight
                    g.DrawLine(pn, x1, y1, x2, y2)
                Next

                '横に線
                For i As Integer = 1 To Convert.ToInt32(divNumberY) - 1
                    x1 = Def.FrX
                    y1 = Def.FrY + (CType(i, Single) * chartHeight / divNumberY)
                    x2 = Def.FrX + chartWidth
                    y2 = y1
                    g.DrawLine(pn, x1, y1, x2, y2)
                Next

                '外枠（内側一ライン）
                pn.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                x1 = Def.FrX
                y1 = Def.FrY
                ' DrawRectangle takes a width and height, so x2 and y2 hold the plot size rather
                ' than a corner.
                x2 = chartWidth
                y2 = chartHeight
                g.DrawRectangle(pn, x1, y1, x2, y2)
            End Using

            '次に各項目の値を描画
            For i As Integer = 0 To Def.ItemNum - 1
                With _Chart(i).Setting
                    ' Hidden items and empty buffers are skipped; an empty buffer would fail on
                    ' data(0) below.
                    If Not .Visible OrElse _Chart(i).DataArray.Length <= 0 Then
                        Continue For
                    End If

                    Dim data() As Double = _Chart(i).DataArray

                    '描画量計算
                    itmMax = Convert.ToSingle(.MaximumScale)
                    itmMin = Convert.ToSingle(.MinimumScale)
                    itmDif = itmMax - itmMin

                    ' Equal Min and Max scales would divide by zero, so the range is treated as 1.
                    If itmDif = 0.0! Then itmDif = 1.0!

                    ' c is pixels per unit. With a scale of 0 to 100 and a height of 369, a value
                    ' of 50 lands at 25 + 369 - 184.5 = 209.5.
                    c = chartHeight / itmDif

                    '計算終了
                    x1 = Def.FrX + (0.0! * interval * divSizeX)
                    y1 = Def.FrY + chartHeight - ((Convert.ToSingle(data(0)) - itmMin) * c)
                    ' Points are clamped to the plot frame, so out-of-scale values run along the
                    ' top or bottom edge instead of outside it; x may go one pixel past either
                    ' side.
                    x1 = Method.AdjustMinMax(x1, Def.FrX - 1, Def.FrX + chartWidth + 1, False)
                    y1 = Method.AdjustMinMax(y1, Def.FrY, Def.FrY + chartHeight, False)

                    Using pn As New Pen(.DrawingColor, 1)
                        For n As Integer = 1 To data.Length - 1
                            ' Sample n is drawn n * ResolutionTime seconds from the left edge, so
                            ' with resolution 1, sample 300 sits at 25 + 300 * 0.773 ≈ 257.
                            x2 = Def.FrX + (CType(n, Single) * interval * divSizeX)
                            y2 = Def.FrY + chartHeight - ((Convert.ToSingle(data(n)) - itmMin) * c)

                            '描画値の調節
                            x2 = Method.AdjustMinMax(x2, Def.FrX - 1, Def.FrX + chartWidth + 1, False)
                            y2 = Method.AdjustMinMax(y2, Def.FrY, Def.FrY + chartHeight, False)

                            g.DrawLine(pn, x1, y1, x2, y2)
                            x1 = x2
                            y1 = y2
                        Next
                    End Using
                End With
            Next

            '軸ラベルの表示
            Using fn As New Font(Me.Font.FontFamily, 7), br As New SolidBrush(Def.ColorStrings)
                Str = "[%]"
                stSize = g.MeasureString(Str, fn)
                x1 = Def.FrX - stSize.Width
                y1 = 0
                g.DrawString( _
                    Str, _
                    fn, _
                    br, _
                    x1, _
                    y1)

                Str = "[sec]"
                stSize = g.MeasureString(Str, fn)
                x1 = Def.FrX + chartWidth - stSize.Width
                y1 = Def.FrY + chartHeight + stSize.Height
                g.DrawString( _
                    Str, _
                    fn, _
                    br, _
                    x1, _
                    y1)

                y1 = Def.FrY + chartHeight

                'x軸のグリッド表示
                For i As Integer = 0 To Convert.ToInt32(divNumberX) Step 2
                    value = CType(i, Single) * timeDiff
                    Str = value.ToString("F0")
                    stSize = g.MeasureString(Str, fn)
                    x1 = Def.FrX + (value * divSizeX) - (stSize.Width * 0.5!)
                    g.DrawString( _
                        Str, _
                        fn, _
                        br, _
                        x1, _
                        y1)
                Next

                'y軸のグリッド表示
                For i As Integer = 0 To Convert.ToInt32(divNumberY)
                    value = CType(i, Single) * 100 / divNumberY
                    Str = value.ToString()
                    stSize = g.MeasureString(Str, fn)
                    x1 = Def.FrX - stSize.Width
                    y1 = (Def.FrY + chartHeight) - (value * chartHeight / 100) - (stSize.Height * 0.5!)
                    g.DrawString( _
                        Str, _
                        fn, _
                        br, _
                        x1, _
                        y1)
                Next
            End Using

            'カーソル部分の描画
            If chkCur.Checked Then
                Dim pntCurA As Single
                Dim pntCurB As Single

                With _Config.MtrDrvChart
                    ' A cursor index converts to pixels the same way as a sample does, so each
                    ' cursor sits exactly on its sample.
                    pntCurA = CType(.CursorIndexA, Single) * interval * divSizeX
                    pntCurB = CType(.CursorIndexB, Single) * interval * divSizeX
                End With

                pnCur = 0.0!

                'カーソルBがカーソルAの周辺に位置している時カーソルB側をずらして描画
                If pntCurB > pntCurA - (Def.SizeCur * 0.5!) AndAlso pntCurB < pntCurA + (Def.SizeCur * 0.5!) Then
                    pnCur = (Def.SizeCur * 2)
                End If

                x1 = Def.FrX + pntCurB
                y1 = Def.FrY - pnCur
                x2 = x1
                y2 = Def.FrY + chartHeight

                Using pn As New Pen(Def.ColorCurB, 1)
                    pn.DashStyle = Drawing2D.DashStyle.Dash
                    g.DrawLine(pn, x1, y1, x2, y2)
                End Using

                x1 = Def.FrX + pntCurB
                y1 = Def.FrY - pnCur

                ReDim pnArray(2)
                pnArray(0) = New Point(System.Convert.ToInt32(x1), System.Convert.ToInt32(y1))
                ' The marker is a triangle with its point at the top of the line and a base 10
                ' pixels wide, 10 pixels above.
                pnArray(1) = New Point(System.Convert.ToInt32(x1 - Def.SizeCur), System.Convert.ToInt32(y1 - (Def.SizeCur * 2)))
                pnArray(2) = New Point(System.Convert.ToInt32(x1 + Def.SizeCur), System.Convert.ToInt32(y1 - (Def.SizeCur * 2)))

                Using br As New SolidBrush(Def.ColorCurB)
                    g.FillPolygon(br, pnArray)
                End Using

                ' Cursor A is drawn after B, so A is on top where the two overlap.
                x1 = Def.FrX + pntCurA
                y1 = Def.FrY
                x2 = x1
                y2 = Def.FrY + chartHeight

                Using pn As New Pen(Def.ColorCurA, 1)
                    pn.DashStyle = Drawing2D.DashStyle.Dash
                    g.DrawLine(pn, x1, y1, x2, y2)
                End Using

                x1 = Def.FrX + pntCurA
                y1 = Def.FrY

                ReDim pnArray(2)
                pnArray(0) = New Point(System.Convert.ToInt32(x1), System.Convert.ToInt32(y1))
                pnArray(1) = New Point(System.Convert.ToInt32(x1 - Def.SizeCur), System.Convert.ToInt32(y1 - (Def.SizeCur * 2)))
                pnArray(2) = New Point(System.Convert.ToInt32(x1 + Def.SizeCur), System.Convert.ToInt32(y1 - (Def.SizeCur * 2)))

                Using br As New SolidBrush(Def.ColorCurA)
                    g.FillPolygon(br, pnArray)
                End Using
            End If
        Finally
            ' The Graphics is disposed even if drawing throws; in that case the exception leaves
            ' before ReplaceImage, and picChart keeps its old image.
            If Not g Is Nothing Then DirectCast(g, IDisposable).Dispose()
        End Try

        Stp.UI.Obj.ReplaceImage(picChart, bmp)
    End Sub
End Class

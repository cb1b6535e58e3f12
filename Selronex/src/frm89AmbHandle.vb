' Drives a diagnostic window that sends single AmbHandle protocol requests over the shared
' GlobalVariable._Stp link and shows the raw replies in a grid whose rows map one to one onto
' ProcIndex. A Send click goes through BeginCommProc and PrepareComm, which copies the row's
' parameter text into the matching protocol object and enqueues a read or write process. When the
' process finishes, the object's ReadProcCompleted or WriteProcCompleted handler calls a typed
' CheckCommRead or CheckCommWrite overload. That overload fills the answer row, updates the eight
' error-bit labels and re-enables the grid through EndCommProc. The _Dialog flags gate every UI
' update, and the handlers on the shared objects are added on load and removed on close in
' matching pairs.
Imports Selronex.Stp.Protocol
Imports System.Text

Partial Public Class frm89AmbHandle

#Region " Defined Section "

    ''' <summary>
    ''' Fixed colours and pixel sizes for the grid; the composite properties derive the grid's outer
    ''' size from the parts, so changing one width or the row height changes the totals with it.
    ''' </summary>
    Private Class Def
        Friend Shared ReadOnly Property ColorRead() As System.Drawing.Color
            Get
                ' Background of read rows, including the Identification read-parameter row 12, so
                ' they stand apart from write rows.
                Return Color.Honeydew
            End Get
        End Property
        ''' <summary>
        ''' Write-parameter and write-reply rows use the shared default background.
        ''' </summary>
        Friend Shared ReadOnly Property ColorWrite() As System.Drawing.Color
            Get
                Return Stp.UI.Defined.ColorDefaultBack
            End Get
        End Property
        ''' <summary>
        ''' Number of rows the grid height is computed for; the grid actually holds 35 ProcIndex
        ''' rows, so one more than this count lies beyond the computed height.
        ''' </summary>
        Friend Shared ReadOnly Property NumRaw() As Integer
            Get
                Return 34
            End Get
        End Property
        ''' <summary>
        ''' Must equal the RowTemplate height set from it in InitializeDataGridView, or HeightBase
        ''' no longer matches the rows drawn.
        ''' </summary>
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
        Friend Shared ReadOnly Property HeightBase() As Integer
            Get
                ' With the values above, 34 * 18 + 23 = 635 pixels, the grid height set in
                ' InitializeDataGridView.
                Return NumRaw() * HeightRaw() + HeightOffset()
            End Get
        End Property
        ''' <summary>
        ''' Widths of the Item, Handle, Data and Send columns, applied to columns 0 to 3 in
        ''' InitializeDataGridView.
        ''' </summary>
        Friend Shared ReadOnly Property WidthItem() As Integer
            Get
                Return 185
            End Get
        End Property
        Friend Shared ReadOnly Property WidthHandle() As Integer
            Get
                Return 50
            End Get
        End Property
        Friend Shared ReadOnly Property WidthData() As Integer
            Get
                Return 510
            End Get
        End Property
        Friend Shared ReadOnly Property WidthButton() As Integer
            Get
                Return 35
            End Get
        End Property
        ''' <summary>
        ''' Added to WidthBase only for the grid's outer width, beyond the total of the four
        ''' columns.
        ''' </summary>
        Friend Shared ReadOnly Property WidthSlider() As Integer
            Get
                Return 17
            End Get
        End Property
        Friend Shared ReadOnly Property WidthBase() As Integer
            Get
                ' Sum of the four column widths plus 3 pixels: 185 + 50 + 510 + 35 + 3 = 783; with
                ' WidthSlider the grid becomes 800 pixels wide.
                Return WidthItem() + WidthHandle() + WidthData() + WidthButton() + 3
            End Get
        End Property
    End Class

#End Region

#Region " Enum Section "

    ''' <summary>
    ''' Column order of the grid. The first three members become text columns and Send is the button
    ''' column appended after them, so CellClick can compare ColumnIndex against Send (3); Send must
    ''' stay last for that to hold.
    ''' </summary>
    Private Enum HeaderIndex As Integer
        Item
        Handle
        Data
        ''' <summary>
        ''' Send is the only column CellClick reacts to.
        ''' </summary>
        Send
    End Enum

    ''' <summary>
    ''' One member per grid row, in row order: row r holds ProcIndex r, because CellClick casts the
    ''' clicked RowIndex straight to this enum and RowCount is its member count. Pairs named
    ''' WritePrm and WriteRep share one request: the Prm row holds the editable parameter, the Rep
    ''' row shows the reply. Inserting or reordering members shifts every literal row number in
    ''' InitializeDataGridView and PrepareComm.
    ''' </summary>
    Private Enum ProcIndex As Integer
        EchoReadAns
        EchoWritePrm
        EchoWriteRep
        PosReadAns
        PosWritePrm
        PosWriteRep
        CrntReadAns
        CrntWritePrm
        CrntWriteRep
        ScaleReadAns
        ScaleWritePrm
        ScaleWriteRep
        ''' <summary>
        ''' Identification is the one read that takes a parameter: row 12 holds it and row 13
        ''' receives the answer.
        ''' </summary>
        IdReadPrm
        IdReadAns
        WriteSetWritePrm
        WriteSetWriteRep
        DataReadAns
        DataWritePrm
        DataWriteRep
        ''' <summary>
        ''' ScopeDataReadAns is followed directly by the ReadDataSetting pair, so rows 19 to 21
        ''' belong to two different protocol objects.
        ''' </summary>
        ScopeDataReadAns
        ReadSetWritePrm
        ReadSetWriteRep
        ScopeSetReadAns
        ScopeSetWritePrm
        ScopeSetWriteRep
        TunSetReadAns
        TunSetWritePrm
        TunSetWriteRep
        TestBoxReadAns
        TestBoxWritePrm
        TestBoxWriteRep
        TestCrntReadAns
        TestCrntWritePrm
        TestCrntWriteRep
        ''' <summary>
        ''' Last member, index 34; the enum has 35 members, which sets RowCount.
        ''' </summary>
        TunPosReadAns
    End Enum

#End Region

#Region " Members Section "

    ''' <summary>
    ''' Carries the Activated flag that completion handlers, EndCommProc, UpdateIndication and the
    ''' timer tick test before touching the UI, and the ShownOnce flag that limits the next failure
    ''' message to one timer interval.
    ''' </summary>
    Private _Dialog As Stp.UI.Dialog
    ''' <summary>
    ''' The eight error-bit labels, in the order they are handed to UpdateBitList; filled by
    ''' InitializeGenericList.
    ''' </summary>
    Private _lblSt As System.Collections.Generic.List(Of Label)
    ''' <summary>
    ''' Shows the last handle error value in hex, decimal and binary over gbxSt.
    ''' </summary>
    Private WithEvents tipComm As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Blinks failure messages by toggling tsslMsg on each tick; only the failure branch of
    ''' UpdateMessage starts it.
    ''' </summary>
    Private WithEvents tmrMsg As System.Windows.Forms.Timer
    ''' <summary>
    ''' First item of the status strip; created in Initialize before InitializeStatusStrip places
    ''' it.
    ''' </summary>
    Private WithEvents tsslMsg As System.Windows.Forms.ToolStripStatusLabel

#End Region

    ''' <summary>
    ''' Everything, including the subscriptions on the shared link, is set up on Load; communication
    ''' waits until Shown.
    ''' </summary>
    Private Sub fmrObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Me.Initialize()
    End Sub

    Private Sub fmrObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Communication starts only once the form is on screen, after all initialisation has run.
        Call Me.BeginDialogProc()
    End Sub

    Private Sub fmrObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing Activated before the form goes away makes late completions and timer ticks skip
        ' their UI updates, since UpdateIndication, EndCommProc, Comm_Activated and the tick
        ' handler all test it first.
        Me._Dialog.Activated = False
    End Sub

    Private Sub fmrObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The protocol objects live in GlobalVariable._Stp and outlive this form, so every handler
        ' added on Load is removed here before the form is disposed.
        Call Me.EndDialogProc()
    End Sub

    Private Sub dgvAmbHandle_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAmbHandle.CellClick
        ' A click on this column's header arrives with RowIndex -1, which PrepareComm rejects as
        ' an invalid parameter.
        If e.ColumnIndex = HeaderIndex.Send Then
            Me.dgvAmbHandle.ClearSelection()
            ' The row index is used as the ProcIndex directly, relying on rows being in enum
            ' order.
            Call Me.BeginCommProc(CType(e.RowIndex, ProcIndex))
        End If
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        ' Closing raises FormClosing and then FormClosed, which clear Activated and then detach
        ' handlers and dispose.
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Each tick advances the failure-message blink.
    ''' </summary>
    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick
        Call Me.UpdateMessage()
    End Sub

    ''' <summary>
    ''' Attached with AddHandler in InitializeStatusStrip because the track bar is created at
    ''' runtime.
    ''' </summary>
    Private Sub trbOpacity_Scroll(ByVal sender As System.Object, ByVal e As EventArgs)
        ' The track bar runs from 25 to 100, so opacity ranges from 0.25 to 1.0; a value of 60
        ' gives 0.6.
        Me.Opacity = CType(CType(sender, System.Windows.Forms.TrackBar).Value, Double) / 100
    End Sub

    ''' <summary>
    ''' Raised by the shared link when it comes up. While the form waits after showing NowLinking,
    ''' this second pass through BeginCommProc ends the wait through EndCommProc(True) if the link
    ''' then reports IsActivated.
    ''' </summary>
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me._Dialog.Activated Then
            Call Me.BeginCommProc()
        End If
    End Sub

    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
        ' No failure is shown after an abort. This path does not set ShownOnce and does not
        ' re-enable the grid, so the message keeps blinking until a later non-failure message
        ' stops the timer.
        If Not GlobalVariable._Stp.IsAborted Then
            Call Me.UpdateMessage(Stp.Defined.ShortMessage.CommunicationFailure, True)
        End If
    End Sub

    ''' <summary>
    ''' Each read handler only forwards its protocol object; the argument's static type selects the
    ''' CheckCommRead overload, and with it the grid row that receives the answer.
    ''' </summary>
    Private Sub ReadProcCompleted_AmbHandleEchoBack(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.EchoBack)
    End Sub
    Private Sub ReadProcCompleted_AmbHandlePosition(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.Position)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleCurrent(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.Current)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleScale(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.Scale)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleIdentification(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.Identification)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleData(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.Data)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleScopeData(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.ScopeData)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleScopeSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.ScopeSetting)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleTuningSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.TuningSetting)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleTestBox(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.TestBox)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleTestCurrent(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.TestCurrent)
    End Sub
    Private Sub ReadProcCompleted_AmbHandleTuningPosition(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.TuningPosition)
    End Sub

    ''' <summary>
    ''' Write handlers follow the same pattern with CheckCommWrite. Identification, ScopeData and
    ''' TuningPosition get no write handler, and WriteDataSetting and ReadDataSetting get no read
    ''' handler, matching the rows the grid offers.
    ''' </summary>
    Private Sub WriteProcCompleted_AmbHandleEchoBack(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.EchoBack)
    End Sub
    Private Sub WriteProcCompleted_AmbHandlePosition(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.Position)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleCurrent(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.Current)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleScale(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.Scale)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleWriteDataSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.WriteDataSetting)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleData(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.Data)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleReadDataSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.ReadDataSetting)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleScopeSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.ScopeSetting)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleTuningSetting(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.TuningSetting)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleTestBox(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.TestBox)
    End Sub
    Private Sub WriteProcCompleted_AmbHandleTestCurrent(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.TestCurrent)
    End Sub

#Region " Procedure Section "

    Private Sub Initialize()
        Call Me.Hide()
        ' Runtime-created members must exist before the initialisers below use them:
        ' InitializeObject sets tmrMsg.Interval and InitializeStatusStrip adds tsslMsg.
        Me._Dialog = New Stp.UI.Dialog()
        With Me
            .tipComm = New System.Windows.Forms.ToolTip()
            .tmrMsg = New System.Windows.Forms.Timer()
            .tsslMsg = New System.Windows.Forms.ToolStripStatusLabel()
        End With
        ' Subscribes before any request can be sent; EndDialogProc removes the same handlers by
        ' passing False.
        Call Me.InitializeEventHandler(True)
        Call Me.InitializeGenericList()
        ' Must run before InitializeStatusStrip, which seeds the opacity track bar from the
        ' Opacity loaded here.
        Call Me.InitializeObject()
        Call Me.InitializeDataGridView(Me.dgvAmbHandle)
        Call Me.InitializeStatusStrip()
    End Sub

    ''' <summary>
    ''' Adds (True) or removes (False) the same set of handlers, so both branches must stay in step.
    ''' RemoveHandler with a method that was never added does nothing, and a handler left attached
    ''' keeps the shared object calling this form.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            With Me
                ' Link-wide events: activation repeats the startup check, and failures show a
                ' blinking message.
                AddHandler GlobalVariable._Stp.CommActivated, AddressOf .Comm_Activated
                AddHandler GlobalVariable._Stp.CommFailOccurred, AddressOf .Comm_FailOccurred

                ' Objects used in both directions get a read and a write handler; the
                ' one-direction objects further down get only one.
                With GlobalVariable._Stp.Data.AmbHandle.EchoBack
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleEchoBack
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleEchoBack
                End With
                With GlobalVariable._Stp.Data.AmbHandle.Position
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandlePosition
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandlePosition
                End With
                With GlobalVariable._Stp.Data.AmbHandle.Current
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleCurrent
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleCurrent
                End With
                With GlobalVariable._Stp.Data.AmbHandle.Scale
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleScale
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleScale
                End With
                ' Identification is only read, and WriteDataSetting is only written.
                AddHandler GlobalVariable._Stp.Data.AmbHandle.Identification.ReadProcCompleted, AddressOf .ReadProcCompleted_AmbHandleIdentification
                AddHandler GlobalVariable._Stp.Data.AmbHandle.WriteDataSetting.WriteProcCompleted, AddressOf .WriteProcCompleted_AmbHandleWriteDataSetting
                With GlobalVariable._Stp.Data.AmbHandle.Data
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleData
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleData
                End With
                ' ScopeData is only read, and ReadDataSetting is only written.
                AddHandler GlobalVariable._Stp.Data.AmbHandle.ScopeData.ReadProcCompleted, AddressOf .ReadProcCompleted_AmbHandleScopeData
                AddHandler GlobalVariable._Stp.Data.AmbHandle.ReadDataSetting.WriteProcCompleted, AddressOf .WriteProcCompleted_AmbHandleReadDataSetting
                With GlobalVariable._Stp.Data.AmbHandle.ScopeSetting
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleScopeSetting
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleScopeSetting
                End With
                With GlobalVariable._Stp.Data.AmbHandle.TuningSetting
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleTuningSetting
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleTuningSetting
                End With
                With GlobalVariable._Stp.Data.AmbHandle.TestBox
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleTestBox
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleTestBox
                End With
                With GlobalVariable._Stp.Data.AmbHandle.TestCurrent
                    AddHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleTestCurrent
                    AddHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleTestCurrent
                End With
                ' TuningPosition is read-only.
                AddHandler GlobalVariable._Stp.Data.AmbHandle.TuningPosition.ReadProcCompleted, AddressOf .ReadProcCompleted_AmbHandleTuningPosition
            End With
        Else
            With Me
                ' Mirror of the additions above; each AddressOf must name the same method for the
                ' removal to take effect.
                RemoveHandler GlobalVariable._Stp.CommActivated, AddressOf .Comm_Activated
                RemoveHandler GlobalVariable._Stp.CommFailOccurred, AddressOf .Comm_FailOccurred

                With GlobalVariable._Stp.Data.AmbHandle.EchoBack
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleEchoBack
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleEchoBack
                End With
                With GlobalVariable._Stp.Data.AmbHandle.Position
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandlePosition
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandlePosition
                End With
                With GlobalVariable._Stp.Data.AmbHandle.Current
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleCurrent
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleCurrent
                End With
                With GlobalVariable._Stp.Data.AmbHandle.Scale
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleScale
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleScale
                End With
                RemoveHandler GlobalVariable._Stp.Data.AmbHandle.Identification.ReadProcCompleted, AddressOf .ReadProcCompleted_AmbHandleIdentification
                RemoveHandler GlobalVariable._Stp.Data.AmbHandle.WriteDataSetting.WriteProcCompleted, AddressOf .WriteProcCompleted_AmbHandleWriteDataSetting
                With GlobalVariable._Stp.Data.AmbHandle.Data
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleData
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleData
                End With
                RemoveHandler GlobalVariable._Stp.Data.AmbHandle.ScopeData.ReadProcCompleted, AddressOf .ReadProcCompleted_AmbHandleScopeData
                RemoveHandler GlobalVariable._Stp.Data.AmbHandle.ReadDataSetting.WriteProcCompleted, AddressOf .WriteProcCompleted_AmbHandleReadDataSetting
                With GlobalVariable._Stp.Data.AmbHandle.ScopeSetting
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleScopeSetting
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleScopeSetting
                End With
                With GlobalVariable._Stp.Data.AmbHandle.TuningSetting
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleTuningSetting
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleTuningSetting
                End With
                With GlobalVariable._Stp.Data.AmbHandle.TestBox
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleTestBox
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleTestBox
                End With
                With GlobalVariable._Stp.Data.AmbHandle.TestCurrent
                    RemoveHandler .ReadProcCompleted, AddressOf Me.ReadProcCompleted_AmbHandleTestCurrent
                    RemoveHandler .WriteProcCompleted, AddressOf Me.WriteProcCompleted_AmbHandleTestCurrent
                End With
                RemoveHandler GlobalVariable._Stp.Data.AmbHandle.TuningPosition.ReadProcCompleted, AddressOf .ReadProcCompleted_AmbHandleTuningPosition
            End With
        End If
    End Sub

    Private Sub InitializeGenericList()
        With Me
            ' This order is the order the labels reach UpdateBitList, and the list's Count (8)
            ' also sets the digit count of the binary tooltip.
            ._lblSt = New List(Of Label)(
                New Label() {.lblSt00, .lblSt01, .lblSt02, .lblSt03, .lblSt04, .lblSt05, .lblSt06, .lblSt07}
            )
            For Each lblObj As System.Windows.Forms.Label In ._lblSt
                ' All bits start in the off colour until the first reply arrives.
                lblObj.BackColor = Stp.UI.Defined.ColorStateOff
            Next lblObj
        End With
    End Sub

    Private Sub InitializeObject()
        With Me
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            ' Manual placement lets the saved location from configuration slot 19 apply.
            .StartPosition = System.Windows.Forms.FormStartPosition.Manual
            .Size = New System.Drawing.Size(1000, 690)
            .CancelButton = Me.btnQuit
            .Font = Stp.UI.Defined.Font(9)
            .Icon = frm89Main.Icon
            .MaximizeBox = False
            .MaximizedBounds = New Rectangle(0, 0, .Size.Width, .Size.Height)
            .MinimizeBox = True
            .Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.AmbHandle)

            ' Slot 19 is read here and written back by EndDialogProc; both must use the same
            ' index.
            .Location = GlobalVariable._Config.Forms.Form(19).Location
            ' A saved position that is no longer on any screen falls back to the centre of the
            ' primary screen.
            If Not Stp.UI.Obj.CheckFormLocationOnScreen(Me) Then
                .Location = Stp.UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
            End If
            ' This opacity must map into the track bar's 25 to 100 range later, because setting
            ' TrackBar.Value outside Minimum and Maximum throws ArgumentOutOfRangeException.
            .Opacity = GlobalVariable._Config.Forms.Form(19).Opacity

            ' Caption k becomes the ErrorBit name for index k, k from 0 to 7.
            With New List(Of Label)(
                New Label() {.lblItemSt00, .lblItemSt01, .lblItemSt02, .lblItemSt03, .lblItemSt04, .lblItemSt05, .lblItemSt06, .lblItemSt07}
            )
                For idx As Integer = 0 To .Count - 1
                    .Item(idx).Text = Stp.Protocol.AmbHandle.ErrorBit.Name(CType(idx, Stp.Protocol.AmbHandle.ErrorBitIndex))
                Next
            End With

            ' Sets the blink period of failure messages.
            .tmrMsg.Interval = Stp.UI.Defined.CycleMessageUpdated
            ' The group box is moved entirely off the form by its own negative size. btnQuit
            ' inside it is not visible yet still serves as CancelButton, so Esc closes the form,
            ' and BeginCommProc can still give it focus.
            With .gbxQuit
                .Parent = Me
                .Location = New System.Drawing.Point(0 - .Width, 0 - .Height)
                .Text = String.Empty
            End With
            With .btnQuit
                ' Re-parented into the hidden group box so it shares its off-screen position.
                .Parent = Me.gbxQuit
                ' With CausesValidation False, moving focus to this button does not trigger
                ' validation on the control that held focus.
                .CausesValidation = False
                .TabStop = False
                .Text = "&Quit"
            End With
        End With
    End Sub

    Private Sub InitializeDataGridView(ByVal dgvObj As System.Windows.Forms.DataGridView)
        With dgvObj
            ' Layout is suspended while the 35 rows are built and resumed at the end.
            Call .SuspendLayout()

            ' Row height and Def.HeightRaw must agree, or the computed grid height no longer fits
            ' the rows.
            .RowTemplate.Height = Def.HeightRaw
            ' Four HeaderIndex members minus one gives three text columns; Send is added
            ' separately below as a button column at index 3.
            .ColumnCount = System.Enum.GetValues(GetType(HeaderIndex)).Length - 1
            .ColumnHeadersDefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            With .Columns.Item(0)
                .AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                .Name = "Item"
                .SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthItem
            End With
            With .Columns.Item(1)
                .AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                .Name = "Handle"
                .SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthHandle
            End With
            With .Columns.Item(2)
                .AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
                .DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
                .Name = "Data"
                .SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
                .Width = Def.WidthData
            End With
            ' Shows "..." on every row because UseColumnTextForButtonValue ignores cell values;
            ' appended last, it gets index 3, matching HeaderIndex.Send.
            Dim btnCol As New System.Windows.Forms.DataGridViewButtonColumn()
            With btnCol
                .HeaderText = "Send"
                .Text = "..."
                .UseColumnTextForButtonValue = True
                .Width = Def.WidthButton
            End With
            Call .Columns.Add(btnCol)
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .Font = Stp.UI.Defined.Font(8)
            .ImeMode = System.Windows.Forms.ImeMode.Disable
            .Location = New System.Drawing.Point(0, 0)
            .MultiSelect = False
            ' The grid is editable so the operator can change a parameter row's Data text before
            ' pressing Send. PrepareComm reads only column 2 of parameter rows, so edits in the
            ' Item or Handle columns change nothing that is sent.
            .ReadOnly = False
            ' 35 rows, one per ProcIndex member; the hard-coded row numbers below run from 0 to 34
            ' in the same order.
            .RowCount = System.Enum.GetValues(GetType(ProcIndex)).Length
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' 800 by 635 pixels with the current Def values.
            .Size = New System.Drawing.Size(Def.WidthBase + Def.WidthSlider, Def.HeightBase)
            ' Each block below sets one row: the background marks read or write, column 0 names
            ' the row, column 1 holds a code PrepareComm never reads, and parameter rows get
            ' default text in column 2.
            Dim row As Integer = 0
            ' Read Answer/Echo Back
            row = 0
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Echo Back: Read Answer" : .Item(1, row).Value = "20"
            ' Write Param/Echo Back
            row = 1
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Echo Back: Write Param" : .Item(1, row).Value = "A0"
            ' Default parameter text the operator may edit; only rows PrepareComm reads from (1,
            ' 4, 7, 10, 12, 14, 17, 20, 23, 26, 29, 32) carry such defaults.
            .Item(2, row).Value = "000100020003000400050006000700080009000A000B000C000D000E000F0001"
            ' Write Reply/Echo Back
            row = 2
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Echo Back: Write Reply" : .Item(1, row).Value = "A0"
            ' Read Answer/Position
            row = 3
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Position: Read Answer" : .Item(1, row).Value = "21"
            ' Write Param/Position
            row = 4
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Position: Write Param" : .Item(1, row).Value = "A1"
            .Item(2, row).Value = "00070000"
            ' Write Reply/Position
            row = 5
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Position: Write Reply" : .Item(1, row).Value = "A1"
            ' Read Answer/Current
            row = 6
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Current: Read Answer" : .Item(1, row).Value = "22"
            ' Write Param/Current
            row = 7
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Current: Write Param" : .Item(1, row).Value = "A2"
            .Item(2, row).Value = "00070000"
            ' Write Reply/Current
            row = 8
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Current: Write Reply" : .Item(1, row).Value = "A2"
            ' Read Answer/Scale
            row = 9
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Scale: Read Answer" : .Item(1, row).Value = "23"
            ' Write Param/Scale
            row = 10
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Scale: Write Param" : .Item(1, row).Value = "A3"
            .Item(2, row).Value = "0001"
            ' Write Reply/Scale
            row = 11
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Scale: Write Reply" : .Item(1, row).Value = "A3"
            ' Read Param/Identification
            row = 12
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Identification: Read Param" : .Item(1, row).Value = "24"
            ' Identification's read parameter sits in a read-coloured row; PrepareComm still hands
            ' it to SetWriteParamHandle before enqueuing a read.
            .Item(2, row).Value = "0000"
            ' Read Answer/Identification
            row = 13
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Identification: Read Answer" : .Item(1, row).Value = "24"
            ' Write Param/WriteDataSetting
            row = 14
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Write Data Setting: Write Param" : .Item(1, row).Value = "A4"
            .Item(2, row).Value = "C0400000000100000001"
            ' Write Reply/WriteDataSetting
            row = 15
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Write Data Setting: Write Reply" : .Item(1, row).Value = "A4"
            ' Read Answer/Data
            row = 16
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Data: Read Answer" : .Item(1, row).Value = "25"
            ' Write Param/Data
            row = 17
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Data: Write Param" : .Item(1, row).Value = "A5"
            .Item(2, row).Value = "55AA"
            ' Write Reply/Data
            row = 18
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Data: Write Reply" : .Item(1, row).Value = "A5"
            ' Read Answer/ScopeData
            row = 19
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Scope Data: Read Answer" : .Item(1, row).Value = "26"
            ' Write Param/ReadDataSetting
            row = 20
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Read Data Setting: Write Param" : .Item(1, row).Value = "A6"
            .Item(2, row).Value = "C0400000000100000001"
            ' Write Reply/ReadDataSetting
            row = 21
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Read Data Setting: Write Reply" : .Item(1, row).Value = "A6"
            ' Read Answer/ScopeSetting
            row = 22
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Scope Setting: Read Answer" : .Item(1, row).Value = "27"
            ' Write Param/ScopeSetting
            row = 23
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Scope Setting: Write Param" : .Item(1, row).Value = "A7"
            .Item(2, row).Value = "0000"
            ' Write Reply/ScopeSetting
            row = 24
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Scope Setting: Write Reply" : .Item(1, row).Value = "A7"
            ' Read Answer/TuningSetting
            row = 25
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Tuning Setting: Read Answer" : .Item(1, row).Value = "28"
            ' Write Param/TuningSetting
            row = 26
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Tuning Setting: Write Param" : .Item(1, row).Value = "A8"
            .Item(2, row).Value = "4000400040004000400000000000000000000000"
            ' Write Reply/TuningSetting
            row = 27
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Tuning Setting: Write Reply" : .Item(1, row).Value = "A8"
            ' Read Answer/TestBox
            row = 28
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "TestBox: Read Answer" : .Item(1, row).Value = "29"
            ' Write Param/TestBox
            row = 29
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "TestBox: Write Param" : .Item(1, row).Value = "A9"
            .Item(2, row).Value = "0000000000000000040404048C068C048C028018000000000000000000000000"
            ' Write Reply/TestBox
            row = 30
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "TestBox: Write Reply" : .Item(1, row).Value = "A9"
            ' Read Answer/TestCurrent
            row = 31
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            .Item(0, row).Value = "Test Current: Read Answer" : .Item(1, row).Value = "2A"
            ' Write Param/TestCurrent
            row = 32
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Test Current: Write Param" : .Item(1, row).Value = "AA"
            .Item(2, row).Value = "0440044004400440044000000000000000000000"
            ' Write Reply/TestCurrent
            row = 33
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorWrite
            .Item(0, row).Value = "Test Current: Write Reply" : .Item(1, row).Value = "AA"
            ' Read/Tuning Position
            row = 34
            .Rows.Item(row).DefaultCellStyle.BackColor = Def.ColorRead
            ' Row 34 matches ProcIndex.TunPosReadAns and has no write counterpart.
            .Item(0, row).Value = "Tuning Position: Read" : .Item(1, row).Value = "2B"

            Call .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' tsslMsg comes first, then a springing empty label that takes the free width and pushes the
    ''' opacity track bar to the right end.
    ''' </summary>
    Private Sub InitializeStatusStrip()
        With Me.tsslMsg
            .AutoToolTip = False
            .BackColor = Color.Transparent
            .Text = String.Empty
        End With
        With Me.stsInfo
            .AutoSize = False
            .BackColor = Stp.UI.Defined.ColorStatusStrip
            .Font = Stp.UI.Defined.Font(8)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty
            With .Items
                Dim tsslInfo As New ToolStripStatusLabel()
                Dim trbOpacity As New TrackBar()
                ' The track bar can only sit in the strip through a ToolStripControlHost.
                Dim tshTrackBar As New System.Windows.Forms.ToolStripControlHost(trbOpacity)

                With tsslInfo
                    .AutoToolTip = False
                    .BackColor = Color.Transparent
                    .Spring = True
                    .Text = String.Empty
                End With
                With trbOpacity
                    .Maximum = 100
                    .Minimum = 25
                    .Orientation = System.Windows.Forms.Orientation.Horizontal
                    .TickStyle = TickStyle.None
                    ' Takes the opacity already set by InitializeObject; 0.8 becomes 80, for
                    ' example.
                    .Value = CType(Me.Opacity * 100, Integer)
                    .Width = 50
                    AddHandler .Scroll, AddressOf Me.trbOpacity_Scroll
                End With
                With tshTrackBar
                    .AutoToolTip = False
                    .ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider
                End With
                ' Clear drops any existing items so the strip holds just these three.
                .Clear()
                .AddRange(New ToolStripItem() {Me.tsslMsg, tsslInfo, tshTrackBar})
            End With
        End With
    End Sub

    Private Sub ShowSample()
    End Sub

    ''' <summary>
    ''' After an abort no request can be sent. Activated is still set because the tick handler only
    ''' toggles the message while it is True, so the NoCommunication message can blink.
    ''' </summary>
    Private Sub BeginDialogProc()
        If GlobalVariable._Stp.IsAborted Then
            Me._Dialog.Activated = True
            Call UpdateMessage(Stp.Defined.ShortMessage.NoCommunication, True)
        Else
            ' Otherwise the startup path either waits for the link or confirms it at once.
            Call Me.BeginCommProc()
        End If
    End Sub

    Private Sub EndDialogProc()
        ' The timer stops first so no tick runs against a form being torn down.
        Call Me.tmrMsg.Stop()
        With GlobalVariable._Config
            ' Stores the form's properties in slot 19, the same slot InitializeObject read.
            .Forms.Form(19).SaveFormProperty(Me)
        End With
        Call Me.InitializeEventHandler(False)
        ' Disposes the form only after its handlers have been removed.
        Call MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Startup path with no request: the grid is disabled and a wait cursor shown until the link is
    ''' known to be up. If the link is not active yet, the form waits for CommActivated; if it is,
    ''' EndCommProc(True) re-enables at once.
    ''' </summary>
    Private Sub BeginCommProc()
        With Me
            .Cursor = Cursors.AppStarting
            ' Moves focus off the grid before the grid is disabled.
            Call .btnQuit.Focus()
            Call .SetObjectEnabled(False)
            ' Nothing with the default IsFailed clears the message text and stops any blinking.
            Call .UpdateMessage(Nothing)
            If Not GlobalVariable._Stp.IsActivated Then
                Call .UpdateMessage(Stp.Defined.ShortMessage.NowLinking)
                ' Activated must be set in both branches: Comm_Activated only retries while it is
                ' True, and EndCommProc skips re-enabling while it is False.
                ._Dialog.Activated = True
            Else
                ._Dialog.Activated = True
                Call .EndCommProc(True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sends the request of one row. While the link is aborted or not yet active, nothing at all
    ''' changes: no cursor, message or enabled state.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)
        If Not GlobalVariable._Stp.IsAborted Then
            If GlobalVariable._Stp.IsActivated Then
                With Me
                    .Cursor = Cursors.AppStarting
                    Call .btnQuit.Focus()
                    Call .SetObjectEnabled(False)
                    Call .UpdateMessage(Nothing)
                    ' On success the grid stays disabled and the cursor busy until a completion
                    ' handler reaches EndCommProc; on failure both are restored here.
                    If Not .PrepareComm(Index) Then
                        ' The InvalidParameter message shows for one timer interval: the first
                        ' tick hides it, clears ShownOnce and stops the timer.
                        ._Dialog.ShownOnce = True
                        Call .UpdateMessage(Stp.Defined.ShortMessage.InvalidParameter, True)
                        Call .SetObjectEnabled(True)
                        .Cursor = Cursors.Default
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns a row into a queued request and returns False only when the row cannot be sent. Read
    ''' rows enqueue their read process. Either row of a write pair takes its text from the
    ''' parameter row, passes it to the object's SetWriteParamHandle and enqueues the write. On
    ''' success Index ends on the row that will receive the result, and that row's Data cell is
    ''' cleared.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex) As Boolean
        Dim strPrm As String = String.Empty
        Select Case Index
            Case ProcIndex.EchoReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleEchoBack, False)
            ' Both rows of a pair send the same request, so Send on the reply row resends the
            ' parameter row's text. Only a Nothing cell is refused; any other text, even an empty
            ' string, goes on without further checks here.
            Case ProcIndex.EchoWritePrm, ProcIndex.EchoWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 1).Value Is Nothing) Then
                    ' Index moves to the reply row so the old reply is cleared below, not the
                    ' parameter the operator typed.
                    Index = ProcIndex.EchoWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 1).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.EchoBack.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleEchoBack, False)
                Else
                    Return False
                End If
            Case ProcIndex.PosReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandlePosition, False)
            Case ProcIndex.PosWritePrm, ProcIndex.PosWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 4).Value Is Nothing) Then
                    Index = ProcIndex.PosWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 4).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.Position.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandlePosition, False)
                Else
                    Return False
                End If
            Case ProcIndex.CrntReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleCurrent, False)
            Case ProcIndex.CrntWritePrm, ProcIndex.CrntWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 7).Value Is Nothing) Then
                    Index = ProcIndex.CrntWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 7).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.Current.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleCurrent, False)
                Else
                    Return False
                End If
            Case ProcIndex.ScaleReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleScale, False)
            Case ProcIndex.ScaleWritePrm, ProcIndex.ScaleWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 10).Value Is Nothing) Then
                    Index = ProcIndex.ScaleWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 10).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.Scale.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleScale, False)
                Else
                    Return False
                End If
            ' Identification reads with a parameter: row 12's text goes through
            ' SetWriteParamHandle, a read is enqueued, and answer row 13 is cleared.
            Case ProcIndex.IdReadPrm, ProcIndex.IdReadAns
                If Not (Me.dgvAmbHandle.Item(2, 12).Value Is Nothing) Then
                    Index = ProcIndex.IdReadAns
                    strPrm = Me.dgvAmbHandle.Item(2, 12).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.Identification.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleIdentification, False)
                Else
                    Return False
                End If
            Case ProcIndex.WriteSetWritePrm, ProcIndex.WriteSetWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 14).Value Is Nothing) Then
                    Index = ProcIndex.WriteSetWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 14).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.WriteDataSetting.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleWriteDataSetting, False)
                Else
                    Return False
                End If
            Case ProcIndex.DataReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleData, False)
            Case ProcIndex.DataWritePrm, ProcIndex.DataWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 17).Value Is Nothing) Then
                    Index = ProcIndex.DataWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 17).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.Data.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleData, False)
                Else
                    Return False
                End If
            Case ProcIndex.ScopeDataReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleScopeData, False)
            Case ProcIndex.ReadSetWritePrm, ProcIndex.ReadSetWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 20).Value Is Nothing) Then
                    Index = ProcIndex.ReadSetWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 20).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.ReadDataSetting.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleReadDataSetting, False)
                Else
                    Return False
                End If
            Case ProcIndex.ScopeSetReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleScopeSetting, False)
            Case ProcIndex.ScopeSetWritePrm, ProcIndex.ScopeSetWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 23).Value Is Nothing) Then
                    Index = ProcIndex.ScopeSetWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 23).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.ScopeSetting.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleScopeSetting, False)
                Else
                    Return False
                End If
            Case ProcIndex.TunSetReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleTuningSetting, False)
            Case ProcIndex.TunSetWritePrm, ProcIndex.TunSetWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 26).Value Is Nothing) Then
                    Index = ProcIndex.TunSetWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 26).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.TuningSetting.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleTuningSetting, False)
                Else
                    Return False
                End If
            Case ProcIndex.TestBoxReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleTestBox, False)
            Case ProcIndex.TestBoxWritePrm, ProcIndex.TestBoxWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 29).Value Is Nothing) Then
                    Index = ProcIndex.TestBoxWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 29).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.TestBox.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleTestBox, False)
                Else
                    Return False
                End If
            Case ProcIndex.TestCrntReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleTestCurrent, False)
            Case ProcIndex.TestCrntWritePrm, ProcIndex.TestCrntWriteRep
                If Not (Me.dgvAmbHandle.Item(2, 32).Value Is Nothing) Then
                    Index = ProcIndex.TestCrntWriteRep
                    strPrm = Me.dgvAmbHandle.Item(2, 32).Value.ToString()
                    Call GlobalVariable._Stp.Data.AmbHandle.TestCurrent.SetWriteParamHandle(strPrm)
                    Call GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleTestCurrent, False)
                Else
                    Return False
                End If
            Case ProcIndex.TunPosReadAns
                Call GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleTuningPosition, False)
            ' Indexes outside the enum, such as -1 from a header click, are rejected here.
            Case Else
                Return False
        End Select
        ' Pressing Send on row 4 (PosWritePrm) sets Index to 5, so row 5's old reply is blanked
        ' while row 4's parameter stays.
        Me.dgvAmbHandle.Item(2, Index).Value = String.Empty
        Return True
    End Function

    ''' <summary>
    ''' Common end of every request and of the startup wait. It does nothing once Activated is
    ''' False, so completions arriving after closing begins leave the UI alone. A failure sets
    ''' ShownOnce, so its message shows for one timer interval.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)
        If Me._Dialog.Activated Then
            If IsCompleted Then
                Call Me.UpdateMessage(Nothing)
            Else
                Me._Dialog.ShownOnce = True
                Call Me.UpdateMessage(Stp.Defined.ShortMessage.CommunicationFailure, True)
            End If
            ' SetObjectEnabled still keeps the grid disabled if the link has aborted in the
            ' meantime.
            Call Me.SetObjectEnabled(True)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' All CheckCommRead overloads share this shape and differ only in protocol type and target
    ''' row. On failure the whole received text is shown and the error byte is 255, all eight bits
    ''' set; on success the first three characters are dropped and the object's ReceivedHandleError
    ''' is used.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.EchoBack)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                ' Substring(3) throws ArgumentOutOfRangeException for text shorter than three
                ' characters, so a succeeded read must have received at least three.
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            ' The answer is written before EndCommProc re-enables the grid.
            Call Me.UpdateIndication(ProcIndex.EchoReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.Position)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            ' Position's answer goes to row 3.
            Call Me.UpdateIndication(ProcIndex.PosReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.Current)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.CrntReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.Scale)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.ScaleReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.Identification)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            ' Identification's answer goes to row 13, the row PrepareComm cleared when sending
            ' with row 12's parameter.
            Call Me.UpdateIndication(ProcIndex.IdReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.Data)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.DataReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.ScopeData)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            ' Scope data has only an answer row, 19.
            Call Me.UpdateIndication(ProcIndex.ScopeDataReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.ScopeSetting)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.ScopeSetReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.TuningSetting)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.TunSetReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.TestBox)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.TestBoxReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.TestCurrent)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.TestCrntReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub
    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.TuningPosition)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsReadSucceeded Then
                strRcv = .ReadReceived
            Else
                strRcv = .ReadReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            ' TuningPosition's answer goes to the last row, 34.
            Call Me.UpdateIndication(ProcIndex.TunPosReadAns, strRcv, bytErr)
            Call Me.EndCommProc(.IsReadSucceeded)
        End With
    End Sub

    ''' <summary>
    ''' Write overloads mirror the read ones but use IsWriteSucceeded and WriteReceived, and fill
    ''' the reply row of each pair, the row PrepareComm cleared before sending.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.EchoBack)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                ' Same three-character cut as for reads; the error byte comes from the same
                ' ReceivedHandleError property.
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.EchoWriteRep, strRcv, bytErr)
            ' A failed write also re-enables the grid, through EndCommProc's failure branch with a
            ' one-interval CommunicationFailure message.
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.Position)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.PosWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.Current)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.CrntWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.Scale)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.ScaleWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.WriteDataSetting)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            ' WriteDataSetting's reply goes to row 15.
            Call Me.UpdateIndication(ProcIndex.WriteSetWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub

    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.Data)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.DataWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.ReadDataSetting)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            ' ReadDataSetting's reply goes to row 21.
            Call Me.UpdateIndication(ProcIndex.ReadSetWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.ScopeSetting)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.ScopeSetWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.TuningSetting)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.TunSetWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.TestBox)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.TestBoxWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.TestCurrent)
        With Comm
            Dim strRcv As String = String.Empty
            Dim bytErr As Byte = Byte.MaxValue
            If Not .IsWriteSucceeded Then
                strRcv = .WriteReceived
            Else
                strRcv = .WriteReceived.Substring(3)
                bytErr = .ReceivedHandleError
            End If
            Call Me.UpdateIndication(ProcIndex.TestCrntWriteRep, strRcv, bytErr)
            Call Me.EndCommProc(.IsWriteSucceeded)
        End With
    End Sub

    ''' <summary>
    ''' Only the grid is toggled; after an abort it stays disabled whatever the caller asks.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        With GlobalVariable._Stp
            Dim isEnabled As Boolean = Enabled AndAlso Not .IsAborted
            Me.dgvAmbHandle.Enabled = isEnabled
        End With
    End Sub

    ''' <summary>
    ''' Two display modes. A normal message stops the blink timer and shows steadily on a
    ''' transparent background, replacing any failure. A failure message is coloured and starts the
    ''' timer, which toggles it on each tick.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)
        If Not IsFailed Then
            Call Me.tmrMsg.Stop()
            With Me.tsslMsg
                .BackColor = Color.Transparent
                .Text = Value
                .Visible = True
            End With
        Else
            With Me.tsslMsg
                .BackColor = Stp.UI.Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With
            Call Me.tmrMsg.Start()
        End If
    End Sub

    ''' <summary>
    ''' Timer tick: while Activated it toggles the message, so a failure blinks once per interval.
    ''' With ShownOnce set, the first tick hides the message, clears the flag and stops the timer,
    ''' and it stays hidden until the next UpdateMessage call shows text again.
    ''' </summary>
    Private Sub UpdateMessage()
        If Me._Dialog.Activated Then
            Me.tsslMsg.Visible = Not Me.tsslMsg.Visible
            If Me._Dialog.ShownOnce Then
                Me._Dialog.ShownOnce = False
                Call Me.tmrMsg.Stop()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one result into column 2 of the given row. All Data cells are first reset to the
    ''' grid's default fore colour and then only this cell is coloured, so the colour marks the most
    ''' recent result. Like the other UI updates, it is skipped once Activated is False.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Index As ProcIndex, ByVal Value As String, ByVal HandleError As Byte)
        If Me._Dialog.Activated Then
            With Me.dgvAmbHandle
                For idx As Integer = 0 To .RowCount - 1
                    .Item(2, idx).Style.ForeColor = .DefaultCellStyle.ForeColor
                Next
                With .Item(2, Index)
                    .Style.ForeColor = Stp.UI.Defined.ColorStateFailure(True)
                    .Value = Value
                End With
                ' The byte is widened to an Integer from 0 to 255.
                Call Me.UpdateInticationHandleError(Convert.ToInt32(HandleError))
            End With
        End If
    End Sub

    ''' <summary>
    ''' Shows the error byte in two places: on the eight status labels through UpdateBitList, and as
    ''' a three-line tooltip over gbxSt. The binary line is built by ToBin with the label count, 8,
    ''' then passed to Separate with a space and 4.
    ''' </summary>
    Private Sub UpdateInticationHandleError(ByVal Value As Integer)
        Call Stp.UI.Obj.UpdateBitList(Me._lblSt, Me._lblSt.Count, Value, Stp.UI.Defined.ColorStateFailure(False), Stp.UI.Defined.ColorStateOff)
        Dim SbObj As StringBuilder = New StringBuilder
        Dim StBin As String = Stp.Conv.Cast.ToBin(Value, Me._lblSt.Count)
        ' X2 gives two hex digits: 5 becomes "05" and the failure value 255 becomes "FF".
        SbObj.AppendLine(Stp.Conv.Strings.With0x(Value.ToString("X2")))
        SbObj.AppendLine(Value.ToString())
        SbObj.AppendLine(Stp.Conv.Strings.Separate(StBin, " ", 4, True))
        Call tipComm.SetToolTip(gbxSt, SbObj.ToString)
    End Sub

#End Region

End Class

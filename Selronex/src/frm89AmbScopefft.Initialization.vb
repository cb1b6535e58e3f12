' Builds this FFT scope form's runtime state in one ordered pass. Initialize hides the form, sizes
' the per-channel receive and plot buffers, creates the worker, timers and status-strip items, and
' runs the other setup routines; it then applies default selections and parameters and redraws.
' InitializeEventHandler attaches or detaches one fixed set of communication and data-transfer
' completion handlers on the shared _Stp object, chosen by its flag. InitializeGenericList gathers
' designer controls into indexed lists so other code can reach them by channel or enum index: plot
' boxes, cursor scrollbars, channel panels, radio buttons, and range, offset and measurement
' labels. It also lays out the per-channel panels. These lists must exist before any default
' selection is made, because setting Checked on a listed radio button raises its handler.
Partial Class frm89AmbScopefft
    Inherits System.Windows.Forms.Form

#Region " Private Method "

    ''' <summary>
    ''' The order of steps matters: buffers and controls are created first, then handlers and lists
    ''' are wired, then defaults are applied, and Redraw runs last so the first drawing sees every
    ''' value set here.
    ''' </summary>
    Private Sub Initialize()
        '----------------------------------------------------------------------
        ' Initialize this object.
        '----------------------------------------------------------------------
        Me.Hide()

        ' One status label slot per StateIndex value, so the array length follows the enum;
        ' Array.Resize on a Nothing array simply allocates a new array of that length.
        Array.Resize(Me.tsslSt, [Enum].GetValues(GetType(StateIndex)).Length)
        ' One receive buffer per channel; each slot gets an empty List(Of Short) in the loop
        ' below, so code that appends samples finds a list rather than Nothing.
        Array.Resize(Me._Recv, Def.NumCh)
        ' Two cursor slots, matching the CursorA and CursorB scrollbars gathered in
        ' InitializeGenericList.
        Array.Resize(Me._CursorIndex, 2)
        ' Five plot series per channel; with the two channels the panel and label lists provide,
        ' this gives ten lists, each created empty in the second loop below.
        Array.Resize(Me._Plot, Def.NumCh * 5)
        Array.Resize(Me._DebugData, 10)

        Me._Dialog = New Stp.UI.Dialog()
        ' The window-type field starts at Rectangular, the same value passed to ApplyWindowType
        ' further down, so the field and the combo box begin in agreement.
        Me._WinTypeIndex = Stp.Defined.FftWindowIndex.Rectangular
        For i As Integer = 0 To Me._Recv.Length - 1
            Me._Recv(i) = New List(Of Short)
        Next i

        For i As Integer = 0 To Me._Plot.Length - 1
            Me._Plot(i) = New List(Of Double)
        Next i

        ' The worker, timers, progress bar and status-strip items are created here, ahead of the
        ' InitializeObject and InitializeStatusStrip calls below.
        Me.bgwStw = New System.ComponentModel.BackgroundWorker
        Me.tmrWait = New System.Windows.Forms.Timer
        Me.tmrMsg = New System.Windows.Forms.Timer
        Me.tspbProg = New System.Windows.Forms.ToolStripProgressBar
        ' Fills every slot sized from StateIndex above, so each state has its own status label
        ' instance.
        For i As Integer = 0 To Me.tsslSt.Length - 1
            Me.tsslSt(i) = New System.Windows.Forms.ToolStripStatusLabel
        Next i
        Me.tsslMsg = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslStw = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsddbOpt = New System.Windows.Forms.ToolStripDropDownButton

        ' The amplitude, control and Mr group boxes and their radio buttons start hidden. They are
        ' still added to _rbtFft and get the shared CheckedChanged handler, so only their
        ' visibility keeps them out of the user's reach.
        Me.gbxFftAmp.Visible = False
        Me.gbxFftCtrl.Visible = False
        Me.gbxFftMr.Visible = False
        Me.rbtFftAmp.Visible = False
        Me.rbtFftCtrl.Visible = False
        Me.rbtFftMr.Visible = False

        '----------------------------------------------------------------------
        ' For initialize this form.
        '----------------------------------------------------------------------
        Me.InitializeEventHandler(True)
        ' InitializeGenericList has to run before the default selections further down, because
        ' those index _rbtPlot and _rbtFft, which it builds.
        Me.InitializeGenericList()
        Me.InitializeObject()
        Me.InitializeStatusStrip()

        '----------------------------------------------------------------------
        ' Initialize.
        '----------------------------------------------------------------------
        ' For ComboBox object.
        Me.ApplyWindowType(Stp.Defined.FftWindowIndex.Rectangular)

        ' The test box list is loaded from the path held in _Config.AmbScopeFft.TestBoxFilePath,
        ' before the config object's own Initialize call further down.
        Me.InitializeTestboxList(_Config.AmbScopeFft.TestBoxFilePath)

        '----------------------------------------------------------------------
        ' Dummy Code.
        '----------------------------------------------------------------------
        Me._ScopeData = _
            "000000080000FFE0000000080000FFE80008FFE8000800000010FFE00018FFF0002000000028FFE00030FFF80040FFE00048FFD00058FFE80068FFB80078FFB80080FFB80090FF9000A0FF9800B0FF7800C0FF4800D0FF4800E0FF1800F0FF100100FEF80110FEC00120FEB80128FE980130FE700138FE680140FE480140FE280140FE280140FE080138FE080130FDF00120FDE80110FDF80100FDE800E8FDF800C8FE1800A8FE180080FE380058FE580030FE780008FEB8FFE0FEE0FFB0FF18FF88FF60FF60FF98FF30FFE8FF100020FEF00068FED800B8FEC80108FEC00140FEC00180FEC801C0FED801E0FEF00218FF180230FF480230FF780228FFB00218FFF00200002801C80060018800A0013000D800D001000070012800100138FFA00140FF480140FEE00128FE800100FE4000C8FE080090FDE00048FDE80000FDF0FFB8FE28FF70FE70FF28FED0FEF8FF40FED0FFC8FEC00048FEC000D0FED80158FF0001C8FF400230FF900260FFE00290003002880088024800D801F001100178013800E0014000300138FF780108FEC800C8FE280078FD900018FD28FFB8FCE0FF60FCD0FF10FD08FED8FD58FEC0FDF8FEC8FE98FEF0FF60FF300040FF900100FFF801C00060025800C002C0010802F8013802E8014002900120022800E00188008000D000100028FFA0FF68FF40FED8FEF0FE70FEC0FE18FEC0FE18FEF0FE28FF48FE70FFB8FEE00030FF4800A0FFC80100002801380068014000B8011000C800B800C0004000B0FFC80080FF480068FEF00040FEC00010FEC80028FF080020FF780038000000500080005800F0006001380058014000180108000000A0FFC00018FF68FF88FF50FF10FF18FEC8FF20FEC0FF38FF00FF58FF78FFA80000FFE80098002801080070014000880130009000D8009000480058FFB00040FF280010FED0FFF8FEC00000FF08FFF8FF8800100020003000B8003001200058014000380108001000880000FFE8FFC0FF48FFA8FED8FF98FEC0FF88FF00FFB8FF88FFD00030000000D00040013000380138004800E0004000400008FF980000FF00FFE0FEC0FFD8FEE0FFF0FF6000000010002800B80050013000480138005000D800280030FFF8FF78FFF8FEF0FFB8FEC0FFB8FF08FFD8FFA0FFE00060002001000020014000280108003800700000FFB8FFE0FF08FFD0FEC0FFB8FEF0FFE8FF9000000050001001000040014000300100003800580020FF90FFE8FEF0FFF8FEC0FFE0FF18FFE0FFD8001000A00018012800380130003800B00010FFE80000FF20FFE8FEC0FFD0FEF8FFE8FFA0FFE800780008011800200138001000C00018FFF80000FF28FFE0FEC0FFF0FEF8FFE8FFB8000000980020012800200128002800900018FFB0FFF8FEF8FFF0FEC8FFE0FF38FFF80010001000E800080140003000E800100010FFF8FF38FFF0FEC0FFE0FF00FFE8FFD0000000B80008013800200108001800380000FF500000FEC8FFE0FEF8FFF0FFC8000000B80008013800280100001800280000FF380000FEC0FFE0FF10FFF8FFF8000800E000080140002000D00018FFE00000FF00FFF8FEC8FFE0FF60FFF000600008012000080120002000580008FF58FFF0FEC8FFF0FF08FFF00000000000E800180138000800A80010FFA00000FED8FFE8FEE8FFF8FFC0000000C800100140002000C80008FFC80008FEE8FFF0FEE0FFF8FFB8000800C000100140001000C80018FFB80000FEE00000FEE8FFF0FFD8FFF000E000100138000800980000FF800000FEC8FFE8FF10000000180008011000000120002000380000FF28FFF8FEC8FFF8FF70FFF8009000080138001000D00008FFB00000FED8FFF8FF00FFF800080008011000080120001000280000FF10FFF0FED00000FFA8FFF800D000000138001800800000FF500000FEC00000FF60FFF0009000100138000800B00000FF800000FEC8FFE8FF400000007000080138000000C80010FF900000FEC8FFF0FF380000007000000138001000C00010FF80FFF8FEC80000FF50FFF8009000080138001800980000FF580000FEC80000FF88000000C800080138001000500008FF180000FED8FFF0FFE000080108000001100000FFE80008FED8FFF8FF180000005800080138000800B00008FF600000FEC8FFF8FF98000000E000080128000800100008FEE8FFF8FF080000004800100138000000A80010FF50FFF8FEC8FFF0FFC000000100000001080010FFD00000FED0FFF8FF50000000A800080130000800380008FEF8FFF8FF08FFF8005000080138000800880008FF28FFF8FEE00000000800080128000000C00010FF600008FED00000FFE000080118000000E00000FF780008FEC80000FFC000000110000800E80000FF880000FEC8FFF8FFC000000110000800E80000FF800000FEC80000FFD000000118001000D00008FF600000FED000000000FFF80128000800A80008FF300000FEE80000003800000138000000680008FF000000FF180000008800080130000000000000FED80000FF68000000E0000801000008FF980000FED00000FFE800000128000800A00000FF200000FF000000007800000130000000000000FED0FFF8FF8800000100000800E00000FF580000FEE00000004000000138000800300000FED80000FF70000000F0000800E80008FF580000FEE80000004800000138000000080000FED00000FF9800000110001000B80008FF200000FF10000000A0000001180008FFA8FFF8FED00000000800080138000000380000FED80000FF8800000110000800B00000FF180000FF20000000C0000001000000FF700000FEE800000068000001280008FFC80000FED00000000800000138000000180008FED00000FFC800000128000000580000FEE00000FF8800000118000800900008FEF80000FF6000000100000000B00000FF080000FF48000000F0000000C00000FF180000FF38000000E8000000C80008FF180000FF38000000E8000000C80000FF180000FF40000000F0000800B80000FF080000FF5000000100000800A00008FEF80000FF7800000118000000700000FEE00000FFA800000128000800380000FED00000FFE8000001300008FFF00000FED000000038000001280008FF980000FEE800000098000000F80008FF400000FF28000800F0000000A80000FEF00000FF9000000128000000300000FED000000010000001280000FFA80000FEF0000000A0000000E80000FF200000FF5800000110000000580000FED800000000000001300008FFB00000FEF0000000A8000000D80000FF080000FF7800000120000000200000FED000000048000001180000FF500000FF3000000100000000700008FED8FFF80008000801280008FF800000FF10000000E8000000880000FED80000FFF8000001280000FF880000FF10000000E8000800800000FED800000008000801200000FF680000FF2800000100000000500000FED000000048000001080000FF300000FF68000001280000FFF80000FEE0000000A8000000C00000FEE80000FFE8000001280000FF700000FF3000080110000000280000FED800080088000000D00008FEF00000FFD8000001280000FF680000FF3800080118000000100008FEE0000000B0000000A00000FEE000000020000001080000FF200008FF90000001300000FF980000FF2000080108000000180000FEE0000000B8000000900000FED800000048000000F00000FF000000FFE0000001200000FF480008FF78000001280000FF980000FF28000001180000FFF80008FEF8000000E8000000480000FED8000800B0000800900000FED800080070000000C80000FEE000080030000000F00000FEF800000000000001080000FF100008FFD0000001200000FF300008FFA8000001280000FF480000FF90000001280000FF600008FF78000801280000FF700000FF6800000128FFF8FF780000FF6000080128FFF8FF780008FF60000801280000FF700008FF68000001280000FF680000FF78000801280000FF580000FF9000100128FFF8FF400000FFB000080120FFF0FF280008FFD000000110FFF0FF0800080000000000F8FFF8FEF000080030000000D00000FEE000100070000000A0FFF8FED8000800A800000060FFF8FEE8001000E8000000100000FF0800100110FFF8FFB80000FF4000100128FFE8FF680008FF9800100118FFF8FF1800100000001000E8FFF0FEE00018007000000090FFF0FEE0002000D000000018FFF0FF0800200118FFF0FF98FFF8FF6800180120FFE0FF280008FFF8001800E8FFD8FEE00020008000000078FFE8FEE8002800F8FFF0FFD8FFF0FF4000280128FFE0FF400008FFE0002800F0FFC8FEE80020008000080068FFD8FEF000380108FFF0FFB0FFE8FF6800400120FFD0FF1000080028003000B8FFB8FED8003000D80010FFF8FFC8FF3800500128FFD8FF30FFF80000005800D0FFB0FED8002800C800200000FFA8FF3000680128FFD8FF30FFD00008006800C8FF98FEE0002000E00050FFE0FF80FF5800780120FFF0FF08FFB0004800900088FF80FEF0001801100060FF88FF58FFB0008000F8FFE8FEE0FF9800B000B80008FF68FF38002001200070FF10FF40004000A00080FFD8FEF8FF98011800D0FF60FF48FFE0003800D00068FEE0FF3800F000C0FFB0FFB8FF90FFB0010000D8FEE0FF3000C00060FFF00040FF60FF40011800D0FEF0FFA00098FFD8001800A8FF40FF3801200070FEF800180080FF78002800A8FF30FFA001200000FF0000780080FF6800280050FF3000180120FF98FEF800800090FFD00018FFD0FF4800700118FF90FEF0002000B00040FFF0FF90FF7000700100FFF0FEE0FFB000D80098FFB8FF80FFA8001800E00050FEE0FF68010800A0FF68FFD00000FFC800980098FF00FF7001200048FF1800280068FF8800280088FF48FFC00110FFE8FEE8006000D8FF98FFA80028FFC8002800C0FFA0FEF000580118FFF0FF28FFC8006000700028FFA0FF50000801080050FEE0FF8000F00078FF80FFE00000FFD000880080FF10FF9001200030FEF0002000C0FFA0FFB80068FFC8FFD000B8FFE8FEF800500120FFB8FF00001000A80038FFD0FFB0FFB8005000B80000FEF8FFB801200070FF00FFA800B00018FFC00030FFD0FFA000A80068FF08FFD80120FFE0FEF0005000D8FFC0FF880010000800280068FFC0FF38003001080008FEE0FFC801080058FF38FFC00070000800000030FFA0FFB000C00050FF00FFE80120FFF0FEF0004000E0FFC0FF700008003800280028FFC0FF78003000D80000FEF0FFD001200050FEF0FFB800E00010FF7000280038FFB800200040FF88FFF000C8FFF0FF0000300118FFE0FEE8000001000030FF38FFC000880030FFD00000FFE0FFD800700048FF48FFC800F00010FEF000100120FFD8FEF0002000F00000FF48FFF000780038FFD0FFE8FFE8000000600030FF58FFC000E00030FEF8FFF80118FFF8FEE000280110FFE8FF10000000C00020FF78FFD800480018FFF80000FFD0FFE000700030FF58FFD800D80000FF0000180110FFE0FEE0001001180008FEF8FFE000F00030FF30FFE800A00000FF9000200038FFE0FFF80020FFD800000058FFF8FF78002000B80000FF28FFF800F80028FEF8FFE001180028FEE000000118FFF8FEF000180100FFF0FF18000000D00018FF50FFF000900010FF9000080048FFE8FFE000200000FFF800000000000000100000FFE0000000000000FFF00008FFE80008FFF80010FFE00018FFE80020FFF00028FFD80030FFF00040FFE00048FFD00058FFE00068FFC00070FFB80080FFB80090FF9000A0FF9800B0FF7800C0FF5000D0FF5000E0FF2000F0FF080100FEF80110FEC80118FEC00128FEA00130FE780138FE780140FE500140FE300140FE300140FE080138FE080130FE000128FDE80118FDF80100FDF000E8FDF800C8FE1000A8FE180088FE380060FE580038FE780008FEB0FFE0FED8FFB8FF10FF88FF58FF60FF88FF38FFD0FF100020FEF00060FED800B0FEC800F8FEC00140FEC00188FEC801B8FED801E8FEF00218FF180228FF400238FF780238FFB00220FFE80200002001C8006001900098014000D000E001000078012000100138FFB00140FF400140FEE80128FE800100FE4000D0FE080090FDE00050FDF00000FDF0FFC0FE20FF78FE70FF30FEC0FEF8FF38FED0FFB8FEC00038FEC000C8FED80150FF0001C0FF400230FF880260FFD80288002802800080025800D0020801100180013800E8014000480138FF900110FED800D0FE300080FD980020FD30FFC0FCF0FF68FCE0FF18FD00FED8FD50FEC0FDE0FEC0FE88FEE8FF58FF280028FF8800F0FFF001B00050025800B802B0010002E8013802F0014002980128023800E801A0008800E000180030FFB0FF78FF40FEE0FEF0FE78FEC0FE20FEC0FE20FEF0FE20FF40FE68"
        '----------------------------------------------------------------------
        ' Initialize related object.
        '----------------------------------------------------------------------
        ' For Dialog object.
        Me._Dialog.Activated = True
        ' For RadioButton object.(Plot Type)
        Me._rbtPlot(4).Checked = True
        ' Like the plot-type default just above, where index 4 is rbtPlotOpen, the fifth button in
        ' _rbtPlot, checking this button raises the CheckedChanged handler attached in
        ' InitializeGenericList. The default therefore goes through the same path as a user click.
        Me._rbtFft(FftTypeIndex.Lev).Checked = True
        ' For NumericUpDown object.(Analysis parameter)
        Me.SetParamMr()
        Me.SetParamAmp()
        Me.SetParamCl()
        ' The Mr, Amp and Cl parameter setters and SetParamFrqRes, here given False, all run
        ' before the config Initialize call and before UpdateUserConfig.
        Me.SetParamFrqRes(False)
        _Config.AmbScopeFft.Initialize(_Config.AmbScopeFft, Nothing)
        ' For UserConfig object.
        Me.UpdateUserConfig(Me._FftTypeIndex)
        ' UpdateUserConfig reads _FftTypeIndex after the FFT radio button has been checked above,
        ' and the handle indication is updated next. Redraw comes last so the first drawing
        ' reflects all of these.
        Me.UpdateIndicationAmbHandle()
        Me.Redraw()

    End Sub

    ''' <summary>
    ''' Pass True to subscribe and False to unsubscribe. Both branches name the same nine event and
    ''' handler pairs, so a False call exactly undoes one True call. Calling with True twice
    ''' subscribes every handler twice, and each event then runs it twice until a matching removal.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            ' Communication failure and recovery events on _Stp each have their own handler.
            AddHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred
            AddHandler _Stp.CommFailRecovered, AddressOf Comm_FailRecovered
            ' On the AmbHandle data object, the write completions for test current, test box and
            ' scope setting, and the read completion for scope data, each go to a separate
            ' handler.
            AddHandler _Stp.Data.AmbHandle.TestCurrent.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestCurrent
            AddHandler _Stp.Data.AmbHandle.TestBox.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestBox
            AddHandler _Stp.Data.AmbHandle.ScopeSetting.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleScopeSetting
            AddHandler _Stp.Data.AmbHandle.ScopeData.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScopeData
            ' AmbScope89 has both a write and a read completion handler, while RunInfo89 only has
            ' a read completion handler.
            AddHandler _Stp.Data.AmbScope89.WriteProcCompleted, AddressOf WriteProcCompleted_AmbScope89
            AddHandler _Stp.Data.AmbScope89.ReadProcCompleted, AddressOf ReadProcCompleted_AmbScope89
            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
        Else
            ' RemoveHandler must name the same event and the same method as its AddHandler call.
            ' Any pair added above but left out here would stay subscribed, and _Stp would keep a
            ' reference to this form.
            RemoveHandler _Stp.CommFailOccurred, AddressOf Comm_FailOccurred
            RemoveHandler _Stp.CommFailRecovered, AddressOf Comm_FailRecovered
            RemoveHandler _Stp.Data.AmbHandle.TestCurrent.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestCurrent
            RemoveHandler _Stp.Data.AmbHandle.TestBox.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestBox
            RemoveHandler _Stp.Data.AmbHandle.ScopeSetting.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleScopeSetting
            RemoveHandler _Stp.Data.AmbHandle.ScopeData.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleScopeData
            RemoveHandler _Stp.Data.AmbScope89.WriteProcCompleted, AddressOf WriteProcCompleted_AmbScope89
            RemoveHandler _Stp.Data.AmbScope89.ReadProcCompleted, AddressOf ReadProcCompleted_AmbScope89
            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
        End If
    End Sub

    ''' <summary>
    ''' The order of each list defines the index other code uses: position 0 is channel A or cursor
    ''' A, and position 1 is channel B or cursor B. Arrays indexed by CInt of an enum need that
    ''' enum's values to run from zero upward without gaps, since they are sized by the enum's value
    ''' count.
    ''' </summary>
    Private Sub InitializeGenericList()
        '----------------------------------------------------------------------
        ' For initialize this form.
        '----------------------------------------------------------------------
        ' Related to PictureBox control.
        Me._picPlot = New List(Of PictureBox)(New PictureBox() {Me.picPlot0, Me.picPlot1})
        ' Both plot boxes share one MouseDown handler and one MouseMove handler.
        For i As Integer = 0 To Me._picPlot.Count - 1
            With Me._picPlot(i)
                AddHandler .MouseDown, AddressOf picPlot_MouseDown
                AddHandler .MouseMove, AddressOf picPlot_MouseMove
            End With
        Next
        '----------------------------------------------------------------------
        ' HorizontalScrollBar object.
        '----------------------------------------------------------------------
        ' Related to HorizontalScrollBar object(CursorA, CursorB).
        Me._hsbCur = New List(Of HScrollBar)(New HScrollBar() {Me.hsbCurA, Me.hsbCurB})
        ' Both cursor scrollbars get Def.CurMax as their Maximum and share one ValueChanged
        ' handler; their Minimum is left as it is here.
        For i As Integer = 0 To Me._hsbCur.Count - 1
            With Me._hsbCur(i)
                .Maximum = Def.CurMax
                AddHandler .ValueChanged, AddressOf hsbCur_ValueChanged
            End With
        Next
        '----------------------------------------------------------------------
        ' Panel object(for channel A/B condition).
        '----------------------------------------------------------------------
        ' Related to panel object(Ch A/B)
        Me._pnlCh = New List(Of Panel)(New Panel() {Me.pnlConsChA, Me.pnlConsChB})
        ' This loop and the label loops below run to Def.NumCh - 1 over two-element lists, so they
        ' rely on Def.NumCh being at most two.
        For i As Integer = 0 To Def.NumCh - 1
            With Me._pnlCh(i)
                .BackColor = Color.Transparent
                .BorderStyle = BorderStyle.FixedSingle
                ' The channel panels stack vertically: channel 0 sits at y = 165 and channel 1 at
                ' y = 165 + 105 = 270. With a height of 106, the first panel ends at 271, one row
                ' into the second, so their single borders overlap.
                .Location = New Point(0, 165 + 105 * i)
                .Size = New Size(136, 106)
                .Visible = True
            End With
        Next i
        '----------------------------------------------------------------------
        ' For RadioButton object.
        '----------------------------------------------------------------------
        ' RadioButton object(Plot Type)
        Me._rbtPlot = New List(Of System.Windows.Forms.RadioButton)( _
                                   New RadioButton() {Me.rbtPlotWave, Me.rbtPlotSpectA, Me.rbtPlotSpectB, Me.rbtPlotTrans, Me.rbtPlotOpen})
        ' The five plot-type buttons are placed in pnlConsPlot by setting Parent. Transparent
        ' backgrounds let that panel show through, and all five share rbtPlot_CheckedChanged.
        For i As Integer = 0 To Me._rbtPlot.Count - 1
            With Me._rbtPlot(i)
                .Parent = Me.pnlConsPlot
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorStrings
                AddHandler .CheckedChanged, AddressOf rbtPlot_CheckedChanged
            End With
        Next
        ' RadioButton object(FFT Type)
        Me._rbtFft = New List(Of System.Windows.Forms.RadioButton)( _
                                   New RadioButton() {Me.rbtFftFrqRes, Me.rbtFftCtrl, Me.rbtFftAmp, Me.rbtFftMr})
        ' All four FFT-type buttons share rbtFft_CheckedChanged, including the three hidden in
        ' Initialize.
        For i As Integer = 0 To Me._rbtFft.Count - 1
            With Me._rbtFft(i)
                AddHandler .CheckedChanged, AddressOf rbtFft_CheckedChanged
            End With
        Next
        '----------------------------------------------------------------------
        ' For Label control to setup ranges
        '----------------------------------------------------------------------
        Array.Resize(Me._lblDivY, [Enum].GetValues(GetType(DivYIndex)).Length)
        ' _lblDivY holds one list per DivYIndex value, each filled below with one label per
        ' channel in A, B order.
        For i As Integer = 0 To Me._lblDivY.Length - 1
            Me._lblDivY(i) = New List(Of Label)
        Next i
        ' Initialize LabelGen list(Divy)
        Me._lblDivY(CInt(DivYIndex.Div)).AddRange(New Label() {Me.lblDivYA, Me.lblDivYB})
        Me._lblDivY(CInt(DivYIndex.MagM)).AddRange(New Label() {Me.lblDivYmA, Me.lblDivYmB})
        Me._lblDivY(CInt(DivYIndex.MagP)).AddRange(New Label() {Me.lblDivYpA, Me.lblDivYpB})
        ' On each channel panel's y = 25 row, the division label sits at x = 15 and the minus and
        ' plus arrows at x = 95 and 115. At 16 pixels wide, the plus arrow ends at x = 131, inside
        ' the panel's 136-pixel width.
        For i As Integer = 0 To Def.NumCh - 1
            With Me._lblDivY(CInt(DivYIndex.Div))(i)
                .Parent = Me._pnlCh(i)
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorCh(i)
                .Location = New Point(15, 25)
            End With
            With Me._lblDivY(CInt(DivYIndex.MagM))(i)
                .Parent = Me._pnlCh(i)
                ' AutoSize is turned off so the fixed 16 by 16 size holds even though the text is
                ' empty and only the image is shown.
                .AutoSize = False
                .BackColor = Color.Transparent
                .BorderStyle = BorderStyle.FixedSingle
                ' TransformImage receives the down-triangle icon, Color.Black and the channel
                ' colour, so each channel's arrows come from one shared icon with that channel's
                ' colour passed in.
                .Image = Stp.UI.Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorCh(i), 0, 0)
                .Location = New Point(95, 25)
                .Size = New Size(16, 16)
                .Text = String.Empty
                ' Every arrow label shares lblObj_Mouse_Enter and lblObj_Mouse_Leave, while the
                ' MouseDown handler differs by arrow direction.
                AddHandler .MouseDown, AddressOf lblDivYm_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
            With Me._lblDivY(CInt(DivYIndex.MagP))(i)
                .Parent = Me._pnlCh(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .BorderStyle = BorderStyle.FixedSingle
                .Image = Stp.UI.Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorCh(i), 0, 0)
                .Location = New Point(115, 25)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblDivYp_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' _lblOfs holds one list per OffsetIndex value, again with one label per channel, and
        ' needs the same zero-based enum values as _lblDivY.
        Array.Resize(Me._lblOfs, [Enum].GetValues(GetType(OffsetIndex)).Length)
        For i As Integer = 0 To Me._lblOfs.Length - 1
            Me._lblOfs(i) = New List(Of Label)
        Next i
        ' Initialize LabelGen list(Ofs)
        Me._lblOfs(CInt(OffsetIndex.Xm)).AddRange(New Label() {Me.lblOfsXmA, Me.lblOfsXmB})
        Me._lblOfs(CInt(OffsetIndex.Xp)).AddRange(New Label() {Me.lblOfsXpA, Me.lblOfsXpB})
        Me._lblOfs(CInt(OffsetIndex.Ym)).AddRange(New Label() {Me.lblOfsYmA, Me.lblOfsYmB})
        Me._lblOfs(CInt(OffsetIndex.Yp)).AddRange(New Label() {Me.lblOfsYpA, Me.lblOfsYpB})
        ' The four offset arrows share the y = 5 row at x = 55, 75, 95 and 115, 20 pixels apart.
        ' The Y minus and Y plus pair sits directly above the magnitude arrows at 95 and 115, and
        ' unlike those arrows no border style is set on these labels.
        For i As Integer = 0 To Def.NumCh - 1
            With Me._lblOfs(CInt(OffsetIndex.Xm))(i)
                .Parent = Me._pnlCh(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Stp.UI.Obj.TransformImage(My.Resources.icon_triangle_left, Color.Black, Def.ColorCh(i), 0, 0)
                .Location = New Point(55, 5)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblOfsXm_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
            With Me._lblOfs(CInt(OffsetIndex.Xp))(i)
                .Parent = Me._pnlCh(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Stp.UI.Obj.TransformImage(My.Resources.icon_triangle_right, Color.Black, Def.ColorCh(i), 0, 0)
                .Location = New Point(75, 5)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblOfsXp_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
            With Me._lblOfs(CInt(OffsetIndex.Ym))(i)
                .Parent = Me._pnlCh(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Stp.UI.Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorCh(i), 0, 0)
                .Location = New Point(95, 5)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblOfsYm_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
            With Me._lblOfs(CInt(OffsetIndex.Yp))(i)
                .Parent = Me._pnlCh(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Stp.UI.Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorCh(i), 0, 0)
                .Location = New Point(115, 5)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblOfsYp_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' The measurement labels follow the same channel order, with lblMeasA at index 0 and
        ' lblMeasB at index 1.
        Me._lblMeas = New List(Of Label)
        Me._lblMeas.AddRange(New Label() {Me.lblMeasA, Me.lblMeasB})

        ' Each measurement label takes its channel's colour and the size-8 font from
        ' Stp.UI.Defined, and starts with empty text.
        For i As Integer = 0 To Def.NumCh - 1
            With Me._lblMeas(i)
                .BackColor = Color.Transparent
                .Font = Stp.UI.Defined.Font(8)
                .ForeColor = Def.ColorCh(i)
                .Text = String.Empty
            End With
        Next
    End Sub

#End Region

End Class

Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Selronex
Imports Selronex.Stp

''' <summary>
''' The measurement, logging, property, sequence and EEPROM forms as the program joins them,
''' against the device stand-in over the socket link (127.0.0.1, a free port).
''' </summary>
<Collection("Program")>
Public Class MeasureTests

    ' Sample replies the user measurement view itself uses in ShowSample (text after " CMD").
    Private Const Threshold89Data As String = "006400640064006400640050005000500018001817C00BE000B400B400B401C201F402760258012C015E0078006E004B0046005F005A19641AAE00000000002D003C"
    ''' <summary>
    ''' The tests parse this same reply text with the library's own classes, prefixed by a space and
    ''' the command code, so each expected value comes from the parser and none is read out of the
    ''' hex by hand.
    ''' </summary>
    Private Const RunInfo89Data As String = "03E803E80BB807FF0FA07FFF05A00007000003DF03FF0000000800100018FFF80168FE8001D802280028010000E800B801C0000000001F101D001E781D882D6827C82B5829F80B7816A025FD003400000000304500008B040000000000000000000017BF0009020D002A000D000C000C0021002700200014000000000000000000000000000000000000000000000000000000010464000208C80000050D0001D77F0000000617C017C000020001000000000000FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"

#Region "Jobs"

    ''' <summary>
    ''' Checks that the user measurement form fills its link voltage label from the polled run info
    ''' and takes its speed gauge maximum from the device thresholds.
    ''' </summary>
    <Fact>
    Public Sub UserMeasurementView_ShowsReadingsOfTheDevice()
        ' The key before each "=" is the command code that the parse below also puts in front of
        ' the reply text: 10105 for the thresholds and 10104 for the run info.
        Using dev As New StandIn(String.Format("10105={0}", Threshold89Data), String.Format("10104={0}", RunInfo89Data))
            ' Form work runs inside H8Ui.Run so the form lives on the shared UI thread, and the
            ' link is taken down even when an assertion throws.
            H8Ui.Run(Sub()
                       H8Ui.Link(dev.Port)
                       Dim frm As New frm89Measure()
                       frm.Show()
                       Dim crnt As Object = H8Ui.Fld(frm, "_Crnt")
                       ' Both conditions are needed: Completed on its own does not show that the
                       ' label has been written. The wait throws TimeoutException after 15 s.
                       H8Ui.WaitUntil(Function() CBool(H8Ui.Prop(crnt, "Completed")) AndAlso H8Ui.Fld(Of Label)(frm, "lblLinkVolt").Text <> String.Empty, 15000)

                       Dim expected As New Protocol.N1.RunInfo89()
                       ' The leading " 10104" matches the key given to the StandIn, so the parsed
                       ' object holds the same values the form received.
                       expected.SetReadReceived(" 10104" & RunInfo89Data, False)
                       ' "F1" gives one decimal place. The label text must match that format
                       ' character for character.
                       Assert.Equal(expected.MtrLinkVoltage.UnsignedDivided.ToString("F1"), H8Ui.Fld(Of Label)(frm, "lblLinkVolt").Text)
                       ' The speed gauge took its maximum from the device thresholds, not the default 700.
                       Dim cfg As Object = DirectCast(H8Ui.Fld(frm, "_DrwConf"), Array).GetValue(0)
                       ' Only the inequality with 700 is checked, so any maximum taken from the
                       ' thresholds passes.
                       Assert.NotEqual(700.0, CDbl(H8Ui.Prop(cfg, "ScaleMaximum")))
                       ' Closing inside the body keeps the close on the UI thread, before Run
                       ' unlinks.
                       frm.Close()
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub UserLogging_WritesTsvFileWithTheLoggingDialogSettings()
        ' A GUID in "N" form gives each run a folder of its own. Without it, files left from
        ' earlier runs would break the single-file check after the run.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "h8log-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Using dev As New StandIn(String.Format("10104={0}", RunInfo89Data))
            H8Ui.Run(Sub()
                       H8Ui.Link(dev.Port)
                       ' Make reaches the Friend constructor. MeasurementUser selects which
                       ' logger's settings the dialog edits, and Using disposes the dialog once
                       ' Apply has run.
                       Using dlg As frm89Logging = H8Ui.Make(Of frm89Logging)(Log.TypeIndex.MeasurementUser)
                           dlg.Show()
                           H8Ui.Fld(Of RadioButton)(dlg, "rbtFileTsv").Checked = True
                           H8Ui.Fld(Of RadioButton)(dlg, "rbtUnitSec").Checked = True
                           H8Ui.Fld(Of NumericUpDown)(dlg, "nudInt").Value = 1
                           H8Ui.Fld(Of TextBox)(dlg, "txtFolder").Text = folder
                           H8Ui.Fld(Of TextBox)(dlg, "txtComment").Text = "h8-comment"
                           ' [Call] picks the SelectItem overload that takes two Booleans by
                           ' matching argument count and types.
                           H8Ui.Call(dlg, "SelectItem", True, False)
                           ' The click handler is invoked directly, with the dialog as sender, in
                           ' place of a real button press.
                           H8Ui.Call(dlg, "btnApply_Click", dlg, EventArgs.Empty)
                       End Using
                       ' Checked after the dialog is disposed, so the TSV setting must be held by
                       ' the user logger's UserConfig and not by the dialog.
                       Assert.Equal(Log.FileTypeIndex.Tsv, H8Ui.LogUser().UserConfig.FileType)

                       Dim frm As New frm89Measure()
                       frm.Show()
                       ' Logging is started only after the form has finished one complete reading.
                       H8Ui.WaitUntil(Function() CBool(H8Ui.Prop(H8Ui.Fld(frm, "_Crnt"), "Completed")), 15000)
                       H8Ui.Call(frm, "RunLogging", True)
                       ' The wait needs both the file on disk and the logger's own TotalFileCount
                       ' to show the file.
                       H8Ui.WaitUntil(Function() IO.Directory.GetFiles(folder).Length > 0 AndAlso H8Ui.LogUser().TotalFileCount > 0, 10000)
                       ' With a 1-second interval, about 2.5 s of pumping lets records accumulate
                       ' while the message loop keeps running. A plain Sleep would halt the UI
                       ' thread and the polling.
                       H8Ui.Pump(2500)
                       H8Ui.Call(frm, "RunLogging", False)
                       ' Waiting until the logger is no longer busy keeps the file from being read
                       ' while it is still being written.
                       H8Ui.WaitUntil(Function() Not H8Ui.LogUser().IsBusy, 5000)
                       frm.Close()
                   End Sub)
        End Using
        ' Read after Run returns, when the form is closed and the link is down.
        Dim files() As String = IO.Directory.GetFiles(folder)
        ' Exactly one file is expected, so stopping the logger must not have opened a second file.
        Assert.Single(files)
        Assert.EndsWith(".tsv", files(0), StringComparison.OrdinalIgnoreCase)
        Dim text As String = IO.File.ReadAllText(files(0))
        Assert.Contains("h8-comment", text)
        ' A tab in the text shows that the TSV choice from the dialog reached the writer.
        Assert.Contains(CStr(ControlChars.Tab), text)
        ' The recursive delete runs only when every assertion passes, so a failed run leaves its
        ' folder in the temp path.
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Drives the service measurement form: its threshold lines, the operation port label, the
    ''' F-key commands, the service log and the angle switch.
    ''' </summary>
    <Fact>
    Public Sub ServiceMeasurementView_SendsPumpAndPortCommands()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "h8serv-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Using dev As New StandIn(String.Format("10105={0}", Threshold89Data), String.Format("10104={0}", RunInfo89Data))
            H8Ui.Run(Sub()
                       H8Ui.Link(dev.Port)
                       Dim frm As New frm89MeasureServ()
                       frm.Show()
                       ' ProcIndex 0 on _Dialog is taken as "no command in progress". The
                       ' BeginCommProc calls below start from that idle state.
                       H8Ui.WaitUntil(Function() CBool(H8Ui.Prop(H8Ui.Fld(frm, "_Crnt"), "Completed")) AndAlso CInt(H8Ui.Prop(H8Ui.Fld(frm, "_Dialog"), "ProcIndex")) = 0, 15000)

                       ' Position and peak of the Yh axis (ItemIndex 29 and 34) take the device's
                       ' imbalance 0 and disturbance 1 limits.
                       Dim limits As New Protocol.N1.Threshold89()
                       limits.SetReadReceived(" 10105" & Threshold89Data, False)
                       Dim conf As Array = DirectCast(H8Ui.Fld(frm, "_DrwConf"), Array)
                       For Each item As Integer In {29, 34}
                           ' The warning line sits 0.05 above the imbalance limit. A limit of 1.2,
                           ' for example, expects 1.25. The 6-digit precision absorbs
                           ' floating-point rounding of the sum.
                           Assert.Equal(limits.ImbalanceThreshold(0).UnsignedDivided + 0.05, CDbl(H8Ui.Prop(conf.GetValue(item), "ThresholdUpperWarning")), 6)
                           ' The failure line equals disturbance limit 1 exactly. CDbl brings both
                           ' sides to Double before comparing.
                           Assert.Equal(CDbl(limits.DisturbanceThreshold(1).UnsignedDivided), CDbl(H8Ui.Prop(conf.GetValue(item), "ThresholdUpperFailure")), 6)
                       Next

                       ' Word 82 of the run info, code 6, by the library's OpPort.
                       Assert.Equal("STP-LINK(CU)", frm.Controls.Find("lblMiscOpPort", True)(0).Text)

                       ' F2 starts a command through the same entry point the form's key handling
                       ' uses. Success is read from the library's write flag once the dialog is
                       ' idle again.
                       H8Ui.Call(frm, "BeginCommProc", Keys.F2)
                       H8Ui.WaitUntil(Function() CInt(H8Ui.Prop(H8Ui.Fld(frm, "_Dialog"), "ProcIndex")) = 0, 10000)
                       Assert.True(GlobalVariable._Stp.Data.PumpOperation.IsWriteSucceeded)

                       ' F7 selects the third port of the Option menu, X5 STP-LINK (port 6).
                       H8Ui.Call(frm, "BeginCommProc", Keys.F7)
                       H8Ui.WaitUntil(Function() CInt(H8Ui.Prop(H8Ui.Fld(frm, "_Dialog"), "ProcIndex")) = 0, 10000)
                       ' The port is read back from the device, so the assertion checks what was
                       ' actually written and not what the form shows.
                       GlobalVariable._Stp.SendOnce(Protocol.ProcessIndex.ReadOperationPort, 5000)
                       Assert.Equal(6, CInt(GlobalVariable._Stp.Data.OperationPort.Port.Unsigned))

                       ' The sample run data does not enable the second speed, so F9 sends nothing.
                       H8Ui.Call(frm, "BeginCommProc", Keys.F9)
                       ' No wait comes before this check: ProcIndex must already be 0 straight
                       ' after the F9 call, because nothing was started.
                       Assert.Equal(0, CInt(H8Ui.Prop(H8Ui.Fld(frm, "_Dialog"), "ProcIndex")))
                       ' The speed selection write flag stays False, which confirms no write went
                       ' out.
                       Assert.False(GlobalVariable._Stp.Data.SpeedSelection.IsWriteSucceeded)

                       ' the service log
                       Dim serv As Log.Measurement = DirectCast(H8Ui.Fld(GlobalVariable._Log, "Serv"), Log.Measurement)
                       serv.UserConfig.StorageFolder = folder
                       ' Select maps every element to True, so the array keeps its length while
                       ' every item is marked for logging.
                       serv.UserConfig.IsEachItemLogged = serv.UserConfig.IsEachItemLogged.Select(Function(x) True).ToArray()
                       H8Ui.Call(frm, "RunLogging", True)
                       ' The file is read once logging has ended: a read while the logger appends makes its write fail.
                       H8Ui.WaitUntil(Function() serv.TotalFileCount >= 1, 15000)
                       H8Ui.Call(frm, "RunLogging", False)
                       ' Asserted immediately after the stop, with no wait, unlike the user
                       ' logging test.
                       Assert.False(serv.IsBusy)
                       ' Single throws if the folder holds no file or more than one. The row must
                       ' carry the port code and its name between commas.
                       Assert.Contains(",6:STP-LINK(CU),", IO.File.ReadAllText(IO.Directory.GetFiles(folder).Single()))

                       H8Ui.Call(frm, "SwitchAngleIndication", True)
                       ' The switch is read back from the RunInfo object held by _Crnt, two
                       ' reflection hops deep.
                       Assert.True(CBool(H8Ui.Prop(H8Ui.Fld(H8Ui.Fld(frm, "_Crnt"), "RunInfo"), "IsAmbAngle360")))
                       frm.Close()
                   End Sub)
        End Using
        ' Removed only when everything above passed.
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Checks that Apply in the property dialog writes the EEPROM settings to their XML file.
    ''' </summary>
    <Fact>
    Public Sub PropertyGrid_ApplySavesTheEepromSettings()
        H8Ui.Run(Sub()
                   ' Init without Link: the dialog edits local settings and needs no device.
                   H8Ui.Init()
                   ' The original value is kept so the file can be restored at the end.
                   Dim before As Boolean = H8Ui.EepromConfig().IsVisibleRecordEx
                   Using dlg As frm89Property = H8Ui.Make(Of frm89Property)(Stp.Defined.FormIndex.Eeprom)
                       dlg.Show()
                       ' The toggle is made on the config object itself, not through the grid's
                       ' edit box.
                       H8Ui.EepromConfig().IsVisibleRecordEx = Not before
                       H8Ui.Call(dlg, "btnApply_Click", dlg, EventArgs.Empty)
                   End Using
                   Dim saved As New Config.Eeprom()
                   ' Loading into a fresh instance from PathMy makes the check read the file
                   ' rather than the object in memory.
                   saved.LoadXml(saved, H8Ui.EepromConfig().PathMy)
                   Assert.Equal(Not before, saved.IsVisibleRecordEx)
                   H8Ui.EepromConfig().IsVisibleRecordEx = before
                   ' Restoring and saving returns the settings file to its original value for
                   ' later tests and runs.
                   H8Ui.EepromConfig().SaveXml(H8Ui.EepromConfig())
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks that Default in the property dialog puts the chart's default values back into the
    ''' grid.
    ''' </summary>
    <Fact>
    Public Sub PropertyGrid_Default_ShowsTheChartDefaults()
        H8Ui.Run(Sub()
                   H8Ui.Init()
                   Dim chart As Config.MtrDrvChart = DirectCast(H8Ui.Fld(GlobalVariable._Config, "MtrDrvChart"), Config.MtrDrvChart)
                   ' Set before the dialog opens, so the grid starts by showing 20.
                   chart.TimeRange = 20
                   Using dlg As frm89Property = H8Ui.Make(Of frm89Property)(Stp.Defined.FormIndex.MtrDrvChart)
                       dlg.Show()
                       ' The grid shows the selected row (Time Range) in its edit box.
                       Dim shown As TextBox = AllControls(H8Ui.Fld(Of PropertyGrid)(dlg, "PropertyGrid")).OfType(Of TextBox)().First()
                       Assert.Equal("20", shown.Text)
                       ' Default changes the shown value from 20 to 10 without closing the dialog.
                       H8Ui.Call(dlg, "btnDefault_Click", dlg, EventArgs.Empty)
                       Assert.Equal("10", shown.Text)
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Runs three scripts and an abort, checking variables, sent commands and the row each error is
    ''' reported on.
    ''' </summary>
    <Fact>
    Public Sub SequenceScript_RunsLoopsJumpsAndPumpRows_ReportsTheBadRow_AndAborts()
        Using dev As New StandIn()
            H8Ui.Run(Sub()
                       H8Ui.Link(dev.Port)
                       Dim frm As New frm89Sequence()
                       frm.Show()
                       Dim txt As TextBox = H8Ui.Fld(Of TextBox)(frm, "txtSeq")
                       ' Expected trace: the loop runs PUMP START twice, so two " E" commands are
                       ' sent. IF_STR finds variable 0 equal to READY and stores MATCHED in
                       ' variable 1. GOTO Done reaches "done:", skipping SKIPPED. Row 10 is
                       ' unknown, so the error names row 10, counting from 1, and row 11 never
                       ' runs.
                       Dim script() As String = {"INIT_INT 0", "COPY F:0:READY", "LOOP 1:2", "PUMP START", "LOOP 1:END", "IF_STR 0:=:READY COPY F:1:MATCHED",
                                                 "GOTO Done", "COPY F:2:SKIPPED", "done: LOG STOP", "NO_SUCH_COMMAND", "COPY F:2:NEVER"}
                       txt.Lines = script
                       ' The same rows go into both the text box and the list.
                       H8Ui.Fld(Of ListBox)(frm, "lstSeq").Items.AddRange(script)
                       H8Ui.Call(frm, "btnSeqRun_Click", frm, EventArgs.Empty)
                       Dim info As ToolStripStatusLabel = H8Ui.Fld(Of ToolStripStatusLabel)(frm, "tsslInfo")
                       H8Ui.WaitUntil(Function() info.Text = "Error: row 10", 10000)
                       Dim vars() As Sequence.VariableItem = DirectCast(H8Ui.Fld(frm, "_Seq"), Sequence.Control).Variable
                       ' Take(3) reads variables 0 to 2. The empty third value shows that the GOTO
                       ' skipped its COPY.
                       Assert.Equal(New String() {"READY", "MATCHED", ""}, vars.Take(3).Select(Function(v) v.Stored).ToArray())
                       ' Received counts the messages the StandIn got that match " E". Two matches
                       ' equal the two loop passes.
                       Assert.Equal(2, dev.Received(" E").Count)

                       ' A bad speed fails its row instead of resending the old one; an hour past 23 fails its row.
                       txt.Lines = {"SET_SPD 50:HZ", "SET_SPD X:HZ"}
                       H8Ui.Call(frm, "btnSeqRun_Click", frm, EventArgs.Empty)
                       H8Ui.WaitUntil(Function() info.Text = "Error: row 2", 10000)
                       Assert.Equal(1, dev.Received(" h").Count)
                       ' An hour of 25 is out of range, so row 1 fails.
                       txt.Lines = {"IF_NOW 0:25:00 NOP"}
                       H8Ui.Call(frm, "btnSeqRun_Click", frm, EventArgs.Empty)
                       H8Ui.WaitUntil(Function() info.Text = "Error: row 1", 10000)

                       ' Abort ends a long wait at once.
                       txt.Lines = {"SLEEP 60:S"}
                       ' A Windows Forms timer ticks on the UI thread, the same thread the run
                       ' uses.
                       Dim tmr As New Windows.Forms.Timer() With {.Interval = 300}
                       AddHandler tmr.Tick, Sub()
                                                ' The timer is stopped first, so the abort is sent
                                                ' only once.
                                                tmr.Stop()
                                                H8Ui.Call(frm, "btnSeqAbort_Click", frm, EventArgs.Empty)
                                            End Sub
                       tmr.Start()
                       Dim sw As Stopwatch = Stopwatch.StartNew()
                       H8Ui.Call(frm, "btnSeqRun_Click", frm, EventArgs.Empty)
                       ' The 10 s bound is far below the script's 60 s sleep.
                       Assert.True(sw.ElapsedMilliseconds < 10000)
                       tmr.Dispose()
                       frm.Close()
                   End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Runs the timed start and stop cycle twice and checks that the controls are locked while it
    ''' runs.
    ''' </summary>
    <Fact>
    Public Sub SequenceTimedCycle_RunsStartAndStopPhasesUpToTheRepeatCount()
        ' Mode 01 (no levitation) asks for no switch, so the cycle only times its phases.
        Using dev As New StandIn("m=01")
            H8Ui.Run(Sub()
                         H8Ui.Link(dev.Port)
                         Dim frm As New frm89Sequence()
                         frm.Show()
                         ' The mode must be read from the device before the cycle starts, so the
                         ' cycle acts on mode 01.
                         H8Ui.WaitUntil(Function() GlobalVariable._Stp.Data.ModFonctWithWarning.IsReadSucceeded, 10000)
                         ' A start time of 0, a stop time of 1 and a repeat count of 2 keep the
                         ' whole cycle short.
                         H8Ui.Fld(Of NumericUpDown)(frm, "nudStartTime").Value = 0
                         H8Ui.Fld(Of NumericUpDown)(frm, "nudStopTime").Value = 1
                         H8Ui.Fld(Of NumericUpDown)(frm, "nudRepeatTime").Value = 2
                         Dim start As Button = H8Ui.Fld(Of Button)(frm, "btnSeqStart")
                         H8Ui.Call(frm, "btnSeqStart_Click", frm, EventArgs.Empty)
                         ' The start button and the time inputs are disabled while the cycle runs.
                         Assert.False(start.Enabled)
                         Assert.False(H8Ui.Fld(Of NumericUpDown)(frm, "nudStopTime").Enabled)
                         ' The start button is enabled again once the cycle ends. That moment is
                         ' the signal to check the result.
                         H8Ui.WaitUntil(Function() start.Enabled, 15000)
                         ' StartsWith allows more text after the repeat count.
                         Assert.StartsWith("Repeated: 2", H8Ui.Fld(Of ToolStripStatusLabel)(frm, "tsslInfo").Text)
                         Assert.True(H8Ui.Fld(Of NumericUpDown)(frm, "nudStopTime").Enabled)
                         frm.Close()
                     End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Reads, writes and checks the EEPROM image, saves and loads an .svc file, compares data sets
    ''' and pages through the map.
    ''' </summary>
    <Fact>
    Public Sub EepromEditor_ReadsAllWritesAnItemAndComparesWithTheFile()
        ' A unique temp path is used for the .svc image, and it is deleted at the end.
        Dim svc As String = IO.Path.Combine(IO.Path.GetTempPath(), "h8-" & Guid.NewGuid().ToString("N") & ".svc")
        ' The expected "1234" and "5678" below are the first two four-digit words of the 90007
        ' reply text.
        Using dev As New StandIn("90007@00000000=12345678", "10002=0000012301230123")
            H8Ui.Run(Sub()
                         H8Ui.Link(dev.Port)
                         Dim frm As New frm89Eeprom()
                         frm.Show()
                         Dim dlg As Object = H8Ui.Fld(frm, "_Dialog")
                         ' One idle test is reused after every command: ProcIndex 0 on _Dialog.
                         Dim idle As Func(Of Boolean) = Function() CInt(H8Ui.Prop(dlg, "ProcIndex")) = 0
                         H8Ui.WaitUntil(Function() CBool(H8Ui.Prop(dlg, "Activated")) AndAlso idle(), 10000)
                         ' the status strip (menus) and the right-hand group lie inside the window
                         Dim sts As StatusStrip = H8Ui.Fld(Of StatusStrip)(frm, "stsInfo")
                         ' The bounds go into the failure message, so a layout fault shows the
                         ' actual rectangle.
                         Assert.True(sts.Height > 0 AndAlso sts.Bottom <= frm.ClientSize.Height, sts.Bounds.ToString())
                         Assert.True(H8Ui.Fld(Of GroupBox)(frm, "gbxSum").Right <= frm.ClientSize.Width, frm.ClientSize.ToString())
                         H8Ui.Call(frm, "SelectCommData", Stp.Eeprom.DataIndex.EepImg, True)
                         ' The jagged array is held by reference, so later reads show up in data
                         ' without fetching it again.
                         Dim data()() As String = DirectCast(H8Ui.Fld(frm, "_Data"), String()())

                         ' read all
                         H8Ui.Call(frm, "btnReadAll_Click", frm, EventArgs.Empty)
                         ' Reading everything gets up to 60 s, far more than the single-item
                         ' commands.
                         H8Ui.WaitUntil(idle, 60000)
                         Assert.Equal("1234", data(Stp.Eeprom.DataIndex.EepImg)(0))
                         Assert.Equal("5678", data(Stp.Eeprom.DataIndex.EepImg)(1))

                         ' read item 25 (address 32), then write item 1 (address 2) from the first editor, both
                         ' selected in the grid, and read it back
                         Dim map0 As DataGridView = H8Ui.Fld(Of DataGridView)(frm, "dgvMap0")
                         map0.CurrentCell = map0(1, 25)
                         H8Ui.Call(frm, "btnRead_Click", frm, EventArgs.Empty)
                         H8Ui.WaitUntil(idle, 10000)
                         map0.CurrentCell = map0(1, 1)
                         ' &HBCD is 3021 decimal. The write and read-back below expect it as the
                         ' four-digit hex word "0BCD".
                         DirectCast(DirectCast(H8Ui.Fld(frm, "_nudDec"), IList)(0), NumericUpDown).Value = &HBCD
                         H8Ui.Call(frm, "btnWrite_Click", frm, EventArgs.Empty)
                         H8Ui.WaitUntil(idle, 10000)
                         H8Ui.Call(frm, "btnRead_Click", frm, EventArgs.Empty)
                         H8Ui.WaitUntil(idle, 10000)
                         ' The read-back must show the written value in the image slot.
                         Assert.Equal("0BCD", data(Stp.Eeprom.DataIndex.EepImg)(1))

                         ' the stored checksum of block 0
                         H8Ui.Call(frm, "btnReadSum0_Click", frm, EventArgs.Empty)
                         H8Ui.WaitUntil(idle, 10000)
                         ' Only a non-empty label is checked, not the checksum value.
                         Assert.NotEqual(String.Empty, DirectCast(DirectCast(H8Ui.Fld(frm, "_lblSumEep"), IList)(0), Label).Text)

                         ' save the image (.svc), load it back and compare it with the read data
                         UiThread.AnswerFileDialog(svc)
                         H8Ui.Call(frm, "tsmiOptSave_Click", frm, EventArgs.Empty)
                         ' Words 0 and 1 after the write, "1234" and "0BCD", appear at the start
                         ' of the file joined together.
                         Assert.StartsWith("12340BCD", IO.File.ReadAllText(svc))
                         UiThread.AnswerFileDialog(svc)
                         H8Ui.Call(frm, "tsmiOptLoad_Click", frm, EventArgs.Empty)
                         ' Loading fills the File slot and leaves the EEPROM image slot unchanged.
                         Assert.Equal("0BCD", data(Stp.Eeprom.DataIndex.File)(1))

                         Dim hex As DataGridViewCell = H8Ui.Fld(Of DataGridView)(frm, "dgvMap0")(2, 1)
                         H8Ui.Call(frm, "SelectIndicationData", Stp.Eeprom.DataIndex.EepImg, True)
                         H8Ui.Call(frm, "SelectComparisonData", Stp.Eeprom.DataIndex.File, True)
                         ' With the image compared to the file just saved from it, the cell's
                         ' colour is the "same" colour.
                         Dim same As Drawing.Color = hex.Style.BackColor
                         H8Ui.Call(frm, "SelectComparisonData", Stp.Eeprom.DataIndex.EepDir, True)
                         ' Comparing against EepDir must give a different back colour for the same
                         ' cell.
                         Assert.NotEqual(same, hex.Style.BackColor)

                         ' the second record page and the reserved page list their own addresses
                         H8Ui.Call(frm, "UpdateIndicationListMain", 13)
                         ' Page 13 begins at &H680, which is 13 × &H80. Each page spans 128
                         ' addresses.
                         Assert.Equal("0680", map0(1, 0).Value)
                         H8Ui.Call(frm, "UpdateIndicationListMain", 63)
                         ' Page 63 begins at &H1F80, which is 63 × 128 = 8064.
                         Assert.Equal("1F80", map0(1, 0).Value)
                         frm.Close()
                     End Sub)
        End Using
        ' Deleted after Run, once the form is closed.
        IO.File.Delete(svc)
    End Sub

    ''' <summary>
    ''' Checks that Apply saves the motor driver config to its file and that Cancel drops an unsaved
    ''' edit.
    ''' </summary>
    <Fact>
    Public Sub FirmwareDialog_ConfigGridAppliesAndCancelsTheBoardSettings()
        H8Ui.Run(Sub()
                     H8Ui.Init()
                     Using frm As New frm89Firmware()
                         frm.Show()
                         Dim grid As PropertyGrid = H8Ui.Fld(Of PropertyGrid)(frm, "ppgConf")
                         Dim mtr As Stp.Firmware.ConfigC28 = DirectCast(H8Ui.Fld(H8Ui.Fld(frm, "_Mtr"), "Config"), Stp.Firmware.ConfigC28)
                         ' The file path is kept so the saved file can be loaded back
                         ' independently of the form.
                         Dim path As String = mtr.PathMy

                         ' Apply writes the edited motor driver settings to its file.
                         H8Ui.Call(frm, "tsmiCfgMtr_Click", frm, EventArgs.Empty)
                         ' The menu item must put this same config object into the grid, so edits
                         ' to mtr are edits the grid holds.
                         Assert.Same(mtr, grid.SelectedObject)
                         Dim before As Long = mtr.WaitTimeFirstLoaderBoot
                         mtr.WaitTimeFirstLoaderBoot = before + 123
                         H8Ui.Call(frm, "btnApply_Click", frm, EventArgs.Empty)
                         Dim saved As New Stp.Firmware.ConfigC28()
                         saved.LoadXml(saved, path)
                         ' A fresh instance read from the path proves that the value reached the
                         ' file.
                         Assert.Equal(before + 123, saved.WaitTimeFirstLoaderBoot)

                         ' Cancel reloads the file, so an edit made in the grid is dropped.
                         H8Ui.Call(frm, "tsmiCfgMtr_Click", frm, EventArgs.Empty)
                         mtr.WaitTimeFirstLoaderBoot = before + 999
                         H8Ui.Call(frm, "btnCancel_Click", frm, EventArgs.Empty)
                         ' Config is fetched again after Cancel, so the check reads whatever
                         ' object _Mtr now holds.
                         mtr = DirectCast(H8Ui.Fld(H8Ui.Fld(frm, "_Mtr"), "Config"), Stp.Firmware.ConfigC28)
                         ' Expected is the applied value (+123), not the cancelled one (+999).
                         Assert.Equal(before + 123, mtr.WaitTimeFirstLoaderBoot)

                         mtr.WaitTimeFirstLoaderBoot = before
                         ' Restores the original value in the file for later runs.
                         mtr.SaveXml(mtr, path)
                         frm.Close()
                     End Using
                 End Sub)
    End Sub

#End Region

#Region "Rules"

    ''' <summary>
    ''' A pure calculation, with no form and no link.
    ''' </summary>
    <Fact>
    Public Sub EepromChecksum_AddsTheBytesOf254WordsAndRefusesBadData()
        ' words(253) holds 254 elements, indexes 0 to 253.
        Dim words(253) As String
        For i As Integer = 0 To words.Length - 1
            words(i) = "0102"
        Next
        ' Each "0102" gives bytes 01 + 02 = 3. Over 254 words that is 762, written as eight hex
        ' digits: "000002FA".
        Assert.Equal((254 * 3).ToString("X8"), Stp.Eeprom.Calc.Checksum(words))
        words(10) = "01G2"
        ' "G" is not a hex digit, so the whole sum is refused.
        Assert.Equal("No Data", Stp.Eeprom.Calc.Checksum(words))
        ' An array of 253 elements, all Nothing, is also refused.
        Assert.Equal("No Data", Stp.Eeprom.Calc.Checksum(New String(252) {}))
    End Sub

#End Region

End Class

''' <summary>Links the program's globals for the forms on the shared UI thread, and reaches private members.</summary>
Friend Module H8Ui

    ''' <summary>
    ''' Runs the body on the one UI thread all the tests share (forms and the link's message
    ''' loop stay on one thread, as in the program), then takes the link down.
    ''' </summary>
    Friend Sub Run(body As Action)
        ' The cleanup runs whether the body passes or throws.
        UiThread.Run(Sub()
                         Try
                             body()
                         Finally
                             ' Errors during teardown are swallowed, so a failing body reports its
                             ' own exception and not one from Unlink.
                             Try
                                 Unlink()
                             Catch
                             End Try
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Application mode is set up before the global variables.
    ''' </summary>
    Friend Sub Init()
        GlobalVariable.InitializeApplicationMode()
        GlobalVariable.InitializeGlobalVariable()
    End Sub

    ''' <summary>The link as the main window makes it for a socket: application linked, started, polling.</summary>
    Friend Sub Link(port As Integer)
        ' Init runs first, so each link starts from freshly set globals.
        Init()
        With GlobalVariable._Stp
            .TransSettings.IsSocketLinked = True
            .TransSettings.RS485ID = -1
            .Socket.Settings.IpAddress = "127.0.0.1"
            .Socket.Settings.IpPort = port
            ' The application is marked as linked before Start opens the socket.
            .SetAppLinked()
            ' If Start fails, the library's FailureMessage becomes the assertion text.
            Assert.True(.Start(), .FailureMessage)
            ' With the repeat flags set, the two reads enqueued below keep being polled. Unlink
            ' clears the flags again.
            .Data.ModFonctWithWarning.IsReadRepeated = True
            .Data.RunInfo89.IsReadRepeated = True
            .Enqueue(Protocol.ProcessIndex.ReadModFonctWithWarning, False)
            .Enqueue(Protocol.ProcessIndex.ReadRunInfo89, False)
            Dim activated As Boolean = False
            ' The handler is attached before SetActivated, so an activation reported at once is
            ' not missed.
            Dim onActivated As EventHandler = Sub(sender, e) activated = True
            AddHandler .CommActivated, onActivated
            .SetActivated()
            ' The activation is reported through the message loop; the forms open after it, as
            ' they do in the program.
            WaitUntil(Function() activated, 10000)
            ' Detached again, so later links do not keep this closure alive.
            RemoveHandler .CommActivated, onActivated
        End With
    End Sub

    Friend Sub Unlink()
        ' Returns early when the link global is Nothing, for example when the body failed before
        ' Link ran.
        If GlobalVariable._Stp Is Nothing Then Return
        ' Polling is turned off before Stop and Close.
        GlobalVariable._Stp.Data.ModFonctWithWarning.IsReadRepeated = False
        GlobalVariable._Stp.Data.RunInfo89.IsReadRepeated = False
        GlobalVariable._Stp.Stop()
        GlobalVariable._Stp.Close()
    End Sub

    ''' <summary>
    ''' Keeps the message loop running for a fixed time instead of blocking the UI thread.
    ''' </summary>
    Friend Sub Pump(ms As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            ' The 5 ms sleep keeps the loop from spinning a core.
            Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>
    ''' Like Pump, but it returns as soon as cond is True. If cond is still False once more than ms
    ''' milliseconds have passed, it throws.
    ''' </summary>
    Friend Sub WaitUntil(cond As Func(Of Boolean), ms As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' The condition is checked before the timeout, so a condition that is already True never
        ' throws.
        While Not cond()
            If sw.ElapsedMilliseconds > ms Then Throw New TimeoutException("condition not reached")
            Application.DoEvents()
            Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>
    ''' Finds public and non-public, instance and static members at once.
    ''' </summary>
    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' Walks from the runtime type up through its base types. DeclaredOnly makes each level return
    ''' only its own members, so private members of a base class are found at their level. At each
    ''' level a field wins over a property.
    ''' </summary>
    Friend Function Fld(obj As Object, name As String) As Object
        Dim t As Type = obj.GetType()
        While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, Any Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(obj)
            Dim p As PropertyInfo = t.GetProperty(name, Any Or BindingFlags.DeclaredOnly)
            ' Indexed properties are skipped, since they cannot be read without an index.
            If p IsNot Nothing AndAlso p.GetIndexParameters().Length = 0 Then Return p.GetValue(obj, Nothing)
            t = t.BaseType
        End While
        ' MissingFieldException names the runtime type and the member that was asked for.
        Throw New MissingFieldException(obj.GetType().Name, name)
    End Function

    Friend Function Fld(Of T)(obj As Object, name As String) As T
        ' DirectCast throws InvalidCastException if the member holds a different type.
        Return DirectCast(Fld(obj, name), T)
    End Function

    Friend Function Prop(obj As Object, name As String) As Object
        ' Unlike Fld, there is no walk up the base types. If GetProperty finds nothing, the call
        ' on its Nothing result throws NullReferenceException.
        Return obj.GetType().GetProperty(name, Any).GetValue(obj, Nothing)
    End Function

    ''' <summary>A form by its Friend constructor.</summary>
    Friend Function Make(Of T)(ParamArray args() As Object) As T
        ' Passing NonPublic with the arguments lets CreateInstance pick a Friend constructor by
        ' the argument types.
        Return DirectCast(Activator.CreateInstance(GetType(T), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, args, Nothing), T)
    End Function

    ''' <summary>The Friend settings and loggers of the program's globals.</summary>
    Friend Function LogUser() As Log.Measurement
        ' Read on every call, so each test gets the logger the current globals hold.
        Return DirectCast(Fld(GlobalVariable._Log, "User"), Log.Measurement)
    End Function

    Friend Function EepromConfig() As Config.Eeprom
        ' Read on every call, like LogUser.
        Return DirectCast(Fld(GlobalVariable._Config, "Eeprom"), Config.Eeprom)
    End Function

    Friend Function [Call](obj As Object, name As String, ParamArray args() As Object) As Object
        ' Takes the first method that has the name, the same argument count, and each argument
        ' either Nothing or assignable to its parameter. For example, Call(frm, "RunLogging",
        ' True) matches a one-Boolean overload. If no method matches, First throws
        ' InvalidOperationException.
        Dim m As MethodInfo = obj.GetType().GetMethods(Any).First(
            Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length AndAlso
                x.GetParameters().Select(Function(p, i) args(i) Is Nothing OrElse p.ParameterType.IsInstanceOfType(args(i)) OrElse
                    (p.ParameterType.IsEnum AndAlso args(i).GetType() = p.ParameterType)).All(Function(b) b))
        ' An exception thrown inside the invoked method arrives wrapped in
        ' TargetInvocationException.
        Return m.Invoke(obj, args)
    End Function

End Module

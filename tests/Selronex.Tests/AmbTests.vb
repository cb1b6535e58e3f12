Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Selronex

''' <summary>
''' The AMB forms (control, test box, handle console, memory, monitor, oscilloscope, FFT),
''' opened as the program opens them once its link is up, with GlobalVariable's STP layer linked by
''' socket to the device stand-in (stubs/DeviceStandIn), and the file formats and rules they rest on.
''' </summary>
<Collection("Program")>
Public Class AmbTests
    Inherits LinkedFormTests

    ''' <summary>The scale block (handle 23): Fsv position radial/axial 1000, current 3000, speed 2047, period 4000, voltage 32767, angle 1440.</summary>
    Private Const ScaleBlock As String = "@A23=0000" & "03E803E80BB807FF0FA07FFF05A0"

#Region "AMB Control"

    ''' <summary>
    ''' The tuning block read from handle 28 holds ten gains at Q14 4000, ten adjusts at zero and
    ''' ten movable-range words. The form must load it before gbxTun is enabled, and step 1 waits
    ''' for that.
    ''' </summary>
    <Fact>
    Public Sub AmbControl_ReadsTuning_WritesItToAmbAndEeprom_SendsTestBoxPatternAndCommands()
        ' Tuning: gains 100 % (Q14 4000), adjusts 0, movable range 0.5 (FSV 1000).
        Using Device As New StandIn(ScaleBlock, "@A28=0000" & "40004000400040004000" & "00000000000000000000" & "00010001000100010001")
            ' RunLinked runs the body while the link to Device is up. Device.Received gives the
            ' messages that start with the given text, and every assertion on sent data goes
            ' through it.
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89AmbControl()
                    Frm.Show()
                    Dim Gain As NumericUpDown = Ctl(Of NumericUpDown)(Frm, "nudGainXh")
                    Dim WriteTun As Button = Ctl(Of Button)(Frm, "btnWriteTun")
                    Assert.True(WaitFor(Function() Gain.Text = "100.0" AndAlso Ctl(Of GroupBox)(Frm, "gbxTun").Enabled), "step 1")
                    ' A gain of 110 % is 1.1 × 16384 = 18022.4. The expected 4666 (18022) shows it
                    ' written as a whole Q14 word.
                    Gain.Value = 110
                    ' An adjust of -50 % is -0.5 × 32768 = -16384 on the Q15 scale, which goes out
                    ' as the 16-bit two's complement C000.
                    Ctl(Of NumericUpDown)(Frm, "nudAdjXh").Value = -50
                    ' With chkTunEep checked, the same words also go out with the EEPROM command "
                    ' 90007". Step 2 waits for that write and for the button to be enabled again.
                    Ctl(Of CheckBox)(Frm, "chkTunEep").Checked = True
                    WriteTun.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 90007").Count = 1 AndAlso WriteTun.Enabled), "step 2")
                    ' The AMB first, then the EEPROM image at 01DE, then a read-back; a gain of 110 % is Q14 4666,
                    ' an adjust of -50 % Q15 C000.
                    Assert.Equal(" @AA8" & "4666" & "4000400040004000" & "C000" & New String("0"c, 16) & "EC00", Device.Received(" @AA8")(0))
                    Assert.Equal(" 9000701DE" & "4666" & "4000400040004000" & "C000" & New String("0"c, 16), Device.Received(" 90007")(0))
                    ' Two reads of handle 28 are expected: one when the form opened and one as the
                    ' read-back after the write.
                    Assert.Equal(2, Device.Received("?@A28").Count)

                    ' A test-box pattern from a .mlt list: its data after the first 8 characters.
                    Dim Mlt As String = Path.GetTempFileName()
                    ' The .mlt list starts with a count line. Each entry is three quoted CSV
                    ' fields: the name, a remark and the pattern. The first 8 characters of the
                    ' pattern field, "PATTERN:", are dropped before sending.
                    File.WriteAllLines(Mlt, {"1", """Step | 10 Hz"",""bench"",""PATTERN:0105000400090100" & New String("0"c, 48) & """"})
                    ' InitializeTestboxList is called by name with the temp path, so the grid is
                    ' filled without a file dialog. The file is deleted before the grid is used,
                    ' so the list must already have been read.
                    Run(Frm, "InitializeTestboxList", Mlt)
                    File.Delete(Mlt)
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvTestbox")
                    ' Selecting row 0 picks the pattern that btnWriteTestbox sends to handle A9.
                    Grid.Rows(0).Selected = True
                    Dim WriteBox As Button = Ctl(Of Button)(Frm, "btnWriteTestbox")
                    WriteBox.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA9").Count = 1 AndAlso WriteBox.Enabled), "step 3")
                    Assert.StartsWith(" @AA9" & "0105000400090100" & New String("0"c, 48), Device.Received(" @AA9")(0))
                    ' The history box shows "Step", the part of the entry name before " | ".
                    Assert.Equal("Step", Ctl(Of ComboBox)(Frm, "cboTestboxHistory").Text)
                    ' Test current (Option menu shows it): -1.5 A offset on Xh of FSV 3000 mA is C001.
                    Run(Frm, "SetObjectVisible", Nested(Frm, "MenuOptIndex", "TestCrnt"), True)
                    ' -1.5 A of a 3000 mA full scale is -0.5, and -0.5 × 32767 = -16383.5. The
                    ' expected C001 (-16383) shows the value ending toward zero, not at -16384.
                    Ctl(Of NumericUpDown)(Frm, "nudCrntOffsetXh").Value = -1.5D
                    Dim WriteCrnt As Button = Ctl(Of Button)(Frm, "btnWriteTestCrnt")
                    WriteCrnt.PerformClick()
                    ' The write is followed by a read-back of handle 2A, which brings the count of
                    ' 2A reads to two with the earlier read.
                    Assert.True(WaitFor(Function() Device.Received(" @AAA").Count = 1 AndAlso Device.Received("?@A2A").Count = 2 AndAlso WriteCrnt.Enabled), "step 6")
                    Assert.StartsWith(" @AAA" & "C001" & New String("0"c, 36), Device.Received(" @AAA")(0))

                    ' Test box on and off (in the test-current group).
                    Ctl(Of Button)(Frm, "btnWriteTestBoxOn").PerformClick()
                    ' The on and off buttons both reuse handle A9, so the A9 writes count from one
                    ' to two and then three. The two asserts after this check the first word: 0004
                    ' for on and 0000 for off.
                    Assert.True(WaitFor(Function() Device.Received(" @AA9").Count = 2 AndAlso WriteBox.Enabled), "step 4")
                    Ctl(Of Button)(Frm, "btnWriteTestBoxOff").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA9").Count = 3 AndAlso WriteBox.Enabled), "step 5")
                    Assert.StartsWith(" @AA90004", Device.Received(" @AA9")(1))
                    Assert.StartsWith(" @AA90000", Device.Received(" @AA9")(2))

                    ' Command bits (bits 0 to 2 of word 0 preset), levitate, delevitate, touch and go.
                    Run(Frm, "SetObjectVisible", Nested(Frm, "MenuOptIndex", "Cmd"), True)
                    Dim Lev As Button = Ctl(Of Button)(Frm, "btnAmbLevitate")
                    ' With bits 0 to 2 preset, the first command word goes out as 0007 and the
                    ' second as 0000.
                    Ctl(Of Button)(Frm, "btnWriteCmd").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA1").Count = 1 AndAlso Lev.Enabled), "step 7")
                    Assert.StartsWith(" @AA1" & "00070000", Device.Received(" @AA1")(0))
                    Lev.PerformClick()
                    ' Levitate is the plain command 3000E and delevitate is 3000D. Each is counted
                    ' by its own prefix.
                    Assert.True(WaitFor(Function() Device.Received(" 3000E").Count = 1 AndAlso Lev.Enabled), "step 8")
                    Ctl(Of Button)(Frm, "btnAmbDelevitate").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 3000D").Count = 1 AndAlso Lev.Enabled), "step 9")
                    ' Touch and go with a value of 50 sends one more delevitate and one more
                    ' levitate, so both counts reach two.
                    Ctl(Of NumericUpDown)(Frm, "nudTouchAndGo").Value = 50
                    Ctl(Of Button)(Frm, "btnAmbTouchAndGo").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 3000E").Count = 2 AndAlso Lev.Enabled), "step 10")
                    Assert.Equal(2, Device.Received(" 3000D").Count)
                    Frm.Close()
                End Sub)
        End Using
    End Sub

#End Region

#Region "Test box details, handle console, memory"

    <Fact>
    Public Sub AmbTestBox_ShowsTheHandleWords_AndWritesTheEditedOnes()
        ' Handle 29 answers with the test-box pattern. Its first four words are 0105, 0004, 0009
        ' and 0100, and the rest are zero.
        Using Device As New StandIn(ScaleBlock, "@A29=0000" & "0105000400090100")
            RunLinked(Device,
                Sub()
                    Dim Control As New frm89AmbControl()
                    Control.Show()
                    Assert.True(WaitFor(Function() Ctl(Of GroupBox)(Control, "gbxTun").Enabled), "control")
                    ' The details form is opened by the control form's click handler. That is why
                    ' it is taken from the open forms instead of being created here.
                    Run(Control, "btnTestBoxDetails_Click", Nothing, EventArgs.Empty)
                    Dim Frm As frm89AmbTestBox = Application.OpenForms.OfType(Of frm89AmbTestBox)().Single()
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvTestBox")
                    Dim Write As Button = Ctl(Of Button)(Frm, "btnWrite")
                    ' Column 1 holds each word in hex and column 2 holds its decimal value. Row 2
                    ' is the third word, 0009, and row 0 shows 0x0105 as 261.
                    Assert.True(WaitFor(Function() Write.Enabled AndAlso "0009".Equals(Grid(1, 2).Value)), "read")
                    Assert.Equal("261", Grid(2, 0).Value)

                    ' Lower-case "ff" in the last of the 16 rows goes out as 00FF. The 16 + 44 + 4
                    ' digits make the 64 digits of 16 words, and the grid then shows 255.
                    Grid(1, 15).Value = "ff"
                    Write.PerformClick()
                    ' The read-back after the write brings the reads of handle 29 to three.
                    Assert.True(WaitFor(Function() Device.Received(" @AA9").Count = 1 AndAlso Device.Received("?@A29").Count = 3 AndAlso Write.Enabled), "write")
                    Assert.StartsWith(" @AA9" & "0105000400090100" & New String("0"c, 44) & "00FF", Device.Received(" @AA9")(0))
                    Assert.Equal("255", Grid(2, 15).Value)
                    ' A word that is not 16-bit hex is refused before anything is sent.
                    Grid(1, 3).Value = "12345"
                    ' "12345" has five digits, so the write is stopped and the A9 count stays at
                    ' one.
                    Write.PerformClick()
                    Assert.Equal(1, Device.Received(" @AA9").Count)
                    Frm.Close()
                    Control.Close()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AmbHandleConsole_SendsTheRowOfTheClickedButton_AndShowsTheAnswer()
        ' Handle 21 answers with a zero status word followed by the data 0010FFF0.
        Using Device As New StandIn(ScaleBlock, "@A21=0000" & "0010FFF0")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89AmbHandle()
                    Frm.Show()
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvAmbHandle")
                    Assert.True(WaitFor(Function() Grid.Enabled), "open")
                    ' Row 3 reads the position handle; row 1 holds the echo-back write parameter.
                    Run(Frm, "dgvAmbHandle_CellClick", Grid, New DataGridViewCellEventArgs(3, 3))
                    Assert.True(WaitFor(Function() Grid.Enabled AndAlso CStr(Grid(2, 3).Value).Length > 0), "read")
                    Assert.StartsWith("2100" & "0000" & "0010FFF0", CStr(Grid(2, 3).Value))
                    ' Error byte 00: no error lamp lit.
                    Assert.Equal(Stp.UI.Defined.ColorStateOff, Ctl(Of Label)(Frm, "lblSt00").BackColor)
                    ' Row 12 holds the identification parameter, which goes out with the read.
                    Grid(2, 12).Value = "0001"
                    ' For the identification row, the answer is shown in row 13. The parameter
                    ' 0001 is sent after "?@A24", followed by the checksum of "240001", which is
                    ' the text after "?@A".
                    Run(Frm, "dgvAmbHandle_CellClick", Grid, New DataGridViewCellEventArgs(3, 12))
                    Assert.True(WaitFor(Function() Grid.Enabled AndAlso CStr(Grid(2, 13).Value).Length > 0), "identification")
                    Assert.Equal("?@A240001" & Stp.Protocol.AmbHandle.Base.Checksum("240001"), Device.Received("?@A24")(0))
                    Grid(2, 1).Value = "1234"
                    Run(Frm, "dgvAmbHandle_CellClick", Grid, New DataGridViewCellEventArgs(3, 1))
                    Assert.True(WaitFor(Function() Grid.Enabled AndAlso CStr(Grid(2, 2).Value).Length > 0), "write")
                    ' The write's checksum covers "A01234", the handle and parameter without the
                    ' leading "@A". Row 2 receives the echo A000, 0000, 1234.
                    Assert.Equal(" @AA01234" & Stp.Protocol.AmbHandle.Base.Checksum("A01234"), Device.Received(" @AA0")(0))
                    Assert.StartsWith("A000" & "0000" & "1234", CStr(Grid(2, 2).Value))
                    Frm.Close()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AmbMemory_DumpsWordsFromTheAddress_AndWritesAnEditedWord()
        Using Device As New StandIn(ScaleBlock, "@A@000100=41424344" & "0000803F")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89AmbMemory()
                    Frm.Show()
                    Dim Dump As Button = Ctl(Of Button)(Frm, "btnLoadDump")
                    Assert.True(WaitFor(Function() Dump.Enabled), "open")
                    ' Address 0x100, step 1 and length 4 set up the dump. The request to handle A6
                    ' carries address 0100, high word 0000, length 0004, step 0001 and a final
                    ' 0001.
                    Ctl(Of NumericUpDown)(Frm, "nudDumpAddr").Value = &H100
                    Ctl(Of NumericUpDown)(Frm, "nudDumpInc").Value = 1
                    Ctl(Of NumericUpDown)(Frm, "nudDumpLen").Value = 4
                    Dump.PerformClick()
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvDump")
                    ' Row 1 holding 4344 shows that a step of 1 moves one word per row.
                    Assert.True(WaitFor(Function() Dump.Enabled AndAlso Grid.RowCount >= 4 AndAlso "4344".Equals(Grid(1, 1).Value)), "dump")
                    ' Address, hex, characters, and the long of words 2 and 3 (0x3F800000 = 1.0).
                    Assert.Equal("000100", Grid(0, 0).Value)
                    Assert.Equal("4142", Grid(1, 0).Value)
                    Assert.StartsWith(" @AA6" & "0100" & "0000" & "0004" & "0001" & "0001", Device.Received(" @AA6")(0))

                    ' An edit first sends the address to A4 as 0101, 0000, a count of 0001, 0000
                    ' and 0001. It then sends the value to A5; 0x55AA is 21930.
                    Ctl(Of NumericUpDown)(Frm, "nudEditAddr0").Value = &H101
                    Dim Apply As Button = Ctl(Of Button)(Frm, "btnApplyEdit")
                    Ctl(Of NumericUpDown)(Frm, "nudEditDec0").Value = &H55AA
                    Apply.PerformClick()
                    ' The wait keys on A5, the data write, which comes after the A4 address setup.
                    Assert.True(WaitFor(Function() Device.Received(" @AA5").Count = 1 AndAlso Apply.Enabled), "edit")
                    Assert.StartsWith(" @AA4" & "0101" & "0000" & "0001" & "0000" & "0001", Device.Received(" @AA4")(0))
                    Assert.StartsWith(" @AA5" & "55AA", Device.Received(" @AA5")(0))
                    ' A negative word goes out as its four Int16 digits.
                    Ctl(Of NumericUpDown)(Frm, "nudEditDec0").Value = -1
                    Apply.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA5").Count = 2 AndAlso Apply.Enabled), "negative")
                    Assert.Equal(" @AA5" & "FFFF" & Stp.Protocol.AmbHandle.Base.Checksum("A5FFFF"), Device.Received(" @AA5")(1))
                    ' A length of one word becomes one long, not zero.
                    Ctl(Of NumericUpDown)(Frm, "nudDumpLen").Value = 1
                    Ctl(Of RadioButton)(Frm, "rbtDumpSizeLong").Checked = True
                    Assert.Equal(1D, Ctl(Of NumericUpDown)(Frm, "nudDumpLen").Value)
                    Ctl(Of RadioButton)(Frm, "rbtDumpSizeWord").Checked = True
                    Frm.Close()
                End Sub)
        End Using
    End Sub

#End Region

#Region "Monitor"

    <Fact>
    Public Sub AmbMonitor_ShowsIdentAndRunInfo_AndLogsEachPolledRowToCsv()
        ' Run info "10104": the seven scale words, four AMB status words, then position Xh.
        Dim RunInfo As String = "03E803E80BB807FF0FA07FFF05A0" & "0000000000000000" & "0CCD"
        ' Each character of "V1.23" becomes its UTF-16 code as four hex digits. This is the form
        ' in which the identification answer below carries the version text.
        Dim Version As String = String.Concat("V1.23".Select(Function(c) AscW(c).ToString("X4")))
        Dim Expected As New Stp.Protocol.N1.RunInfo89()
        ' RunInfo89 parses the same run info, padded with zeros to 404 characters after its
        ' command. The expected position therefore comes from the library's own scaling, not from
        ' a fixed number.
        Assert.True(Expected.SetReadReceived(Expected.WriteCommand & RunInfo.PadRight(404, "0"c)))
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "AmbTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Using Device As New StandIn(ScaleBlock, "10104=" & RunInfo, "@A240000=0007" & "0000" & Version)
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89AmbMonitor()
                    Frm.Show()
                    Dim PosXh As Label = Ctl(Of Label)(Frm, "lblPosXh")
                    ' The wait needs both the version label and a position, so the identification
                    ' answer and a run-info poll have both been shown.
                    Assert.True(WaitFor(Function() Ctl(Of Label)(Frm, "lblIdCtrlVer").Text.StartsWith("V1.23") AndAlso PosXh.Text.Trim().Length > 0), "init")
                    Dim Pos As String = Expected.AmbPos(0).SignedMagnified.ToString("F1")
                    Assert.Equal(Pos, PosXh.Text.Trim())

                    ' The AMB log is taken from GlobalVariable._Log by name. Its user config is
                    ' set here, before RunLogging True starts logging.
                    Dim Log As Stp.Log.AmbControl = Ctl(Of Stp.Log.AmbControl)(GlobalVariable._Log, "Amb")
                    With Log.UserConfig
                        .StorageFolder = Folder
                        .FileType = Stp.Log.FileTypeIndex.Csv
                        .IsManually = True
                        .LogNum = 1000
                        ' Every item is logged, so the position column is present in each row.
                        .IsEachItemLogged = Enumerable.Repeat(True, Log.ItemNum).ToArray()
                    End With
                    Run(Frm, "RunLogging", True)
                    ' Logging runs until the log's TotalFileCount reaches three. Afterwards the
                    ' folder must hold a single AMB_*.csv file.
                    Assert.True(WaitFor(Function() Log.TotalFileCount >= 3), "log")
                    Run(Frm, "RunLogging", False)
                    ' The log has ended when Stop returns, so the Alternative Command items are offered again.
                    Dim AltCmd As ToolStripMenuItem = CType(Ctl(Of ToolStripDropDownButton)(Frm, "tsddbOpt").DropDownItems(0), ToolStripMenuItem)
                    Assert.True(AltCmd.DropDownItems(0).Enabled, "stop")
                    Frm.Close()
                End Sub)
        End Using
        ' Single fails unless exactly one file matches AMB_*.csv.
        Dim Lines As String() = File.ReadAllLines(Directory.GetFiles(Folder, "AMB_*.csv").Single())
        Directory.Delete(Folder, True)
        ' Every polled row carries the position in its column, comma separated.
        Dim Rows = Lines.Where(Function(l) l.Split(","c).Contains(Expected.AmbPos(0).SignedMagnified.ToString("F1"))).ToList()
        Assert.True(Rows.Count >= 3, String.Join(vbLf, Lines))
    End Sub

#End Region

#Region "Oscilloscope"

    ''' <summary>Words of a cosine of Period samples and amplitude 1000, as 4 hex digits each.</summary>
    Private Shared Function Cosine(ByVal Count As Integer, ByVal Period As Integer) As String
        ' And &HFFFF keeps the low 16 bits, so a negative sample becomes its two's complement.
        ' With period 8, k = 3 gives -707, written FD3D, and k = 0 gives 1000, written 03E8.
        Return String.Concat(Enumerable.Range(0, Count).Select(Function(k) (CInt(Math.Round(1000 * Math.Cos(2 * Math.PI * k / Period))) And &HFFFF).ToString("X4")))
    End Function

    <Fact>
    Public Sub AmbScopeOsc_RunCapturesThroughTheHandles_ThenShowsTheSpectrum_AndAborts()
        ' Eight packets of one channel (12 samples each) from word memory 0: a cosine of period 8.
        Using Device As New StandIn(ScaleBlock, "@A@000000=" & Cosine(96, 8))
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89AmbScopeOsc()
                    Frm.Show()
                    Dim RunButton As Button = Ctl(Of Button)(Frm, "btnRun")
                    Assert.True(WaitFor(Function() RunButton.Enabled), "open")
                    ' Opened while linked, the initial load ends without a failure message.
                    Assert.NotEqual(Stp.UI.Defined.ColorFailureMessage, Ctl(Of ToolStripStatusLabel)(Frm, "tsslMsg").BackColor)
                    ' _Crnt is the form's current capture state. Its IsHandleUsed, Wave, Spct and
                    ' Conf members are read by name.
                    Dim Crnt As Object = Ctl(Of Object)(Frm, "_Crnt")
                    ' The handle path is switched on through its menu handler only when
                    ' IsHandleUsed is False.
                    If Not Ctl(Of Boolean)(Crnt, "IsHandleUsed") Then Run(Frm, "tsmiOptHandle_Click", Nothing, EventArgs.Empty)
                    Ctl(Of ComboBox)(Frm, "cboSig0").SelectedIndex = 1
                    Ctl(Of ComboBox)(Frm, "cboSmplPkt").SelectedIndex = 1
                    RunButton.PerformClick()
                    ' There is one read of handle 26 per packet, so eight reads fill channel 0
                    ' with 96 samples.
                    Assert.True(WaitFor(Function() Device.Received("?@A26").Count = 8 AndAlso Ctl(Of Button)(Frm, "btnAbort").Enabled AndAlso Ctl(Of List(Of Short)())(Crnt, "Wave")(0).Count = 96), "capture")
                    ' Start command 1, then ScopeSetting0 with packet index 1 at bit 7, channel 0 = address 1.
                    Dim Setting As String = Device.Received(" @AA7")(0).Substring(5, 64)
                    Assert.Equal("0001", Setting.Substring(0, 4))
                    Assert.Equal(1, (Convert.ToInt32(Setting.Substring(16, 4), 16) >> 7) And 7)
                    Assert.Equal("0001", Setting.Substring(24, 4))
                    Dim Wave As List(Of Short) = Ctl(Of List(Of Short)())(Crnt, "Wave")(0)
                    ' Samples come back as Int16. cos 45° × 1000 = 707.1 rounds to 707, and FD3D
                    ' reads back as -707.
                    Assert.Equal(New Short() {1000, 707, 0, -707, -1000}, Wave.Take(5).ToArray())

                    ' Spectrum with a Hamming window: the cosine's bin holds the peak.
                    Ctl(Of CheckBox)(Frm, "chkSpct").Checked = True
                    Run(Frm, "tsmiOptWinHam_Click", Nothing, EventArgs.Empty)
                    Dim Spct As List(Of Double) = Ctl(Of List(Of Double)())(Crnt, "Spct")(0)
                    Assert.True(Spct.Count > 0)
                    ' The spectrum's bins cover frequencies up to half the sample rate. A period
                    ' of 8 samples is a quarter of that range, so the peak sits at Count / 4,
                    ' written here as Count × 2 \ 8.
                    Assert.Equal(Spct.Count * 2 \ 8, Spct.IndexOf(Spct.Max()))

                    ' Save as .osc (id, scale, setting, data lines), then load it back.
                    Dim Osc As String = Path.Combine(Path.GetTempPath(), "AmbTests_" & Guid.NewGuid().ToString("N") & ".osc")
                    ' The folder is set on the capture config, and AnswerFileDialog supplies the
                    ' name that the save dialog asks for.
                    Ctl(Of Object)(Crnt, "Conf").DataFolderPath = Path.GetTempPath()
                    AnswerFileDialog(Osc)
                    Run(Frm, "SaveDataFile")
                    Dim Lines As String() = File.ReadAllLines(Osc)
                    Assert.Equal("STP-OSC89", Lines(0))
                    Assert.Equal("03E803E80BB807FF0FA07FFF05A0", Lines(1).Substring(0, 28))
                    Assert.Equal(Setting, Lines(2))
                    Assert.Equal(Cosine(96, 8), Lines(3))
                    ' Wave is cleared before loading, so the 96 samples must come from the file.
                    Wave.Clear()
                    AnswerFileDialog(Osc)
                    Run(Frm, "LoadDataFile")
                    File.Delete(Osc)
                    Assert.Equal(96, Ctl(Of List(Of Short)())(Crnt, "Wave")(0).Count)
                    ' Loading also restores the channel choice from the saved setting line.
                    Assert.Equal(1, Ctl(Of ComboBox)(Frm, "cboSig0").SelectedIndex)

                    ' Abort writes the stop code to the scope setting.
                    Ctl(Of Button)(Frm, "btnAbort").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA7").Count = 2 AndAlso RunButton.Enabled), "abort")
                    ' The second A7 write starts with ScopeStopCode instead of the start command
                    ' 0001.
                    Assert.StartsWith(" @AA7" & Stp.Protocol.AmbHandle.ScopeSetting.ScopeStopCode, Device.Received(" @AA7")(1))
                    Frm.Close()
                End Sub)
        End Using
    End Sub

#End Region

#Region "FFT frequency response"

    <Fact>
    Public Sub AmbScopeFft_RunsTheFrequencyResponse_PlotsGainAndPhase_SavesLoadsAndExports()
        ' 32 packets of two channels from word memory 0: channel B is half of channel A, a cosine
        ' of period 8.
        Dim Pairs As String = String.Concat(Enumerable.Range(0, 192).Select(Function(k) (CInt(Math.Round(1000 * Math.Cos(2 * Math.PI * k / 8))) And &HFFFF).ToString("X4") & (CInt(Math.Round(500 * Math.Cos(2 * Math.PI * k / 8))) And &HFFFF).ToString("X4")))
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "AmbTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Using Device As New StandIn(ScaleBlock, "@A@000000=" & Pairs)
            RunLinked(Device,
                Sub()
                    ' Handle capture and the data folder are set in the shared config before the
                    ' form is created.
                    Dim Conf As Object = Ctl(Of Object)(GlobalVariable._Config, "AmbScopeFft")
                    Conf.IsHandleUsed = True
                    Conf.DataFolderPath = Folder
                    Dim Frm As New frm89AmbScopefft()
                    Frm.Show()
                    Dim RunButton As Button = Ctl(Of Button)(Frm, "btnRun")
                    Assert.True(WaitFor(Function() RunButton.Enabled), "open")
                    ' Index 3 selects the 32 packets that the wait below counts as reads of handle
                    ' 26.
                    Ctl(Of ComboBox)(Frm, "cboFrPkt").SelectedIndex = 3
                    RunButton.PerformClick()
                    Dim Plot As List(Of Double)() = Ctl(Of List(Of Double)())(Frm, "_Plot")
                    ' WaitFor is given 20000 as its second argument for this longer run.
                    Assert.True(WaitFor(Function() Device.Received("?@A26").Count = 32 AndAlso RunButton.Enabled AndAlso Plot(6).Count > 0, 20000), "run")
                    ' Test box, scope setting (start), test box stop "00", then the data packets.
                    Assert.Equal(2, Device.Received(" @AA9").Count)
                    Assert.StartsWith(" @AA70001", Device.Received(" @AA7")(0))
                    ' Transfer function B / A: -6 dB and no phase at the cosine's bin.
                    Dim Bin As Integer = Plot(2).IndexOf(Plot(2).Max())
                    Assert.Equal(Plot(2).Count * 2 \ 8, Bin)
                    ' B is half of A, and 20 × log10(0.5) ≈ -6.02 dB. The two cosines are in
                    ' phase, so the phase is near 0.
                    Assert.InRange(Plot(6)(Bin), -6.1, -5.9)
                    Assert.InRange(Plot(7)(Bin), -0.1, 0.1)

                    ' Export of the transfer function's gain and phase, comma separated.
                    Ctl(Of RadioButton)(Frm, "rbtPlotTrans").Checked = True
                    Dim Csv As String = Path.Combine(Folder, "fr.csv")
                    AnswerFileDialog(Csv)
                    Run(Frm, "btnSave_Click", Nothing, EventArgs.Empty)
                    Dim Rows As String() = File.ReadAllLines(Csv)
                    ' One line comes before the header, so data row k is line k + 2 and the file
                    ' has Count + 2 lines.
                    Assert.Equal("No,Frequency,Gain,Phase", Rows(1))
                    Assert.Equal(Plot(6).Count + 2, Rows.Length)
                    ' The gain column uses Double.ToString() with its default format.
                    Assert.Equal(Plot(6)(Bin).ToString(), Rows(2 + Bin).Split(","c)(2))

                    ' Save as .fft, then load it back into a fresh plot.
                    Dim Fft As String = Path.Combine(Folder, "fr.fft")
                    AnswerFileDialog(Fft)
                    Run(Frm, "SaveDataFile")
                    Dim Gain As Double = Plot(6)(Bin)
                    ' Another packet count on screen, and channel B as a test-box list row leaves it.
                    Ctl(Of ComboBox)(Frm, "cboFrPkt").SelectedIndex = 6
                    Ctl(Of Object)(GlobalVariable._Config, "AmbScopeFft").Ch(1).ChannelIndex = Stp.Protocol.AmbHandle.ChannelAddressIndex.ChBUniversalPosition
                    For Each List As List(Of Double) In Plot
                        List.Clear()
                    Next
                    AnswerFileDialog(Fft)
                    Run(Frm, "LoadDataFile")
                    Assert.True(WaitFor(Function() Plot(6).Count > 0), "load")
                    ' Equal on Double checks that the loaded gain is exactly the saved one.
                    Assert.Equal(Gain, Plot(6)(Bin))
                    ' The file's 32 packets come back.
                    Assert.Equal(3, Ctl(Of ComboBox)(Frm, "cboFrPkt").SelectedIndex)
                    Frm.Close()
                End Sub)
        End Using
        ' The folder and every file written into it are deleted after the form has closed.
        Directory.Delete(Folder, True)
    End Sub

#End Region

End Class

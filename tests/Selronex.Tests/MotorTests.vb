Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Selronex

''' <summary>
''' The motor-driver, autotest, debug and inspection forms, opened as the program opens
''' them once its link is up, with GlobalVariable's STP layer linked by socket to the device
''' stand-in (stubs/DeviceStandIn).
''' </summary>
<Collection("Program")>
Public Class MotorTests
    Inherits LinkedFormTests

#Region "Autotest"

    ''' <summary>Pump ID table "10106": count, then center, lower, upper and an 8-character description per entry.</summary>
    Private Const PumpIdTable As String = "10106=0002" & "0014000E001A" & "AP089   " & "002D0021003C" & "AP189   "

    ''' <summary>
    ''' Opens the autotest form against a Device that answers the status read "10110", the pump ID
    ''' table "10106" and the ID read "1000B". It checks what the form shows from those replies,
    ''' then drives a pump ID write and each maintenance step, comparing the exact command text
    ''' Device received.
    ''' </summary>
    <Fact>
    Public Sub Autotest_ShowsStatusAndPumpId_WritesTheId_AndRunsItsMaintenanceMenu()
        ' The status reply "0001000000000000" sets only bit 0 of status word 0, and "1000B" holds
        ' four 4-digit hex IDs: 0014, 0014, 0014, 0015. PumpIdTable has two entries, with centers
        ' 0014 = 20 and 002D = 45.
        Using Device As New StandIn("10110=0001000000000000", PumpIdTable, "1000B=0014001400140015")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89Autotest()
                    Frm.Show()
                    Dim Write As Button = Ctl(Of Button)(Frm, "btnWriteInit")
                    ' The wait needs both the button enabled again and a measured ID on screen, so
                    ' the opening reads are done and their results are shown before any assert
                    ' runs.
                    Assert.True(WaitFor(Function() Write.Enabled AndAlso Ctl(Of Label)(Frm, "lblIdMeas").Text.Length > 0))

                    ' Recognized, EEPROM, AMB and measured IDs in the order of the reply.
                    Assert.Equal("20", Ctl(Of Label)(Frm, "lblIdRecog").Text)
                    ' The measured ID is the fourth value of the "1000B" reply, 0015 = 21, which
                    ' is why it differs from the recognized ID, 0014 = 20.
                    Assert.Equal("21", Ctl(Of Label)(Frm, "lblIdMeas").Text)
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvTable")
                    ' The table's count field "0002" gives exactly two rows.
                    Assert.Equal(2, Grid.RowCount)
                    ' Row 1 is the second entry: column 1 holds its center 002D = 45, and column 4
                    ' holds its 8-character description with the trailing spaces kept.
                    Assert.Equal("45", Grid(1, 1).Value)
                    Assert.Equal("AP189   ", Grid(4, 1).Value)
                    ' Status word 0 bit 0 lights in the failure colour; the step group stays hidden.
                    Assert.Equal(Stp.UI.Defined.ColorStateFailure(False), Ctl(Of Label)(Frm, "lblSt0Bit00").BackColor)
                    ' Bit 1 of "0001" is clear, so its label shows the off colour.
                    Assert.Equal(Stp.UI.Defined.ColorStateOff, Ctl(Of Label)(Frm, "lblSt0Bit01").BackColor)
                    Assert.False(Ctl(Of GroupBox)(Frm, "gbxStep").Visible)

                    ' Writing the pump ID chosen from the table.
                    Ctl(Of ComboBox)(Frm, "cboInit").Text = "45"
                    ' The value 45 goes out as four hex digits, 002D, after " 1000B", which gives
                    ' the text asserted two lines down.
                    Write.PerformClick()
                    ' Received filters by leading text, so " 1000B" with a leading space counts
                    ' only the write and not the "?" reads of the same item.
                    Assert.True(WaitFor(Function() Device.Received(" 1000B").Count = 1 AndAlso Write.Enabled))
                    Assert.Equal(" 1000B002D", Device.Received(" 1000B")(0))

                    ' Maintenance menu: checksums, tuning-completed flag, forced reboot.
                    Dim Steps As New List(Of String) From {"DestSum1", "UpdateSum0", "SetTun", "ResetTun", "Reboot"}
                    For Each StepName As String In Steps
                        ' Each step is started through the form's private BeginCommProc, called by
                        ' name with the nested ProcIndex value of the same name.
                        Run(Frm, "BeginCommProc", Nested(Frm, "ProcIndex", StepName))
                        ' The loop does not wait on the button after Reboot.
                        If StepName <> "Reboot" Then Assert.True(WaitFor(Function() Write.Enabled), StepName)
                    Next
                    ' Waiting for exactly one " 9FFFF" command gives the last step time to reach
                    ' Device before the per-command checks below.
                    Assert.True(WaitFor(Function() Device.Received(" 9FFFF").Count = 1))
                    ' Each of these commands arrives exactly once, so no step was sent twice.
                    Assert.Equal(New String() {" 9000603FC00000000"}, Device.Received(" 90006").ToArray())
                    Assert.Equal(New String() {" 10002"}, Device.Received(" 10002").ToArray())
                    ' Both writes go to address 01DC and differ only in the last word, 00FF then
                    ' 0000, matching the loop order SetTun then ResetTun.
                    Assert.Equal(New String() {" 9000701DC00FF", " 9000701DC0000"}, Device.Received(" 90007").ToArray())
                    Assert.Equal(New String() {" 9F00000FF"}, Device.Received(" 9F000").ToArray())
                    Frm.Close()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Autotest_SingleStatusReadRefused_EndsAndEnablesTheControls()
        ' The "NAK " entry has Device refuse the "10110" status read, while the table read is
        ' still answered so the form can finish opening.
        Using Device As New StandIn("NAK 10110=", PumpIdTable)
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89Autotest()
                    Frm.Show()
                    Dim Write As Button = Ctl(Of Button)(Frm, "btnWriteInit")
                    ' Opening already reads the status once, so the test waits for the controls
                    ' before it starts the explicit read.
                    Assert.True(WaitFor(Function() Write.Enabled), "open")
                    Run(Frm, "BeginCommProc", Nested(Frm, "ProcIndex", "ReadAutoSt"))
                    ' There are two "?10110" reads, one from opening and one from the ReadAutoSt
                    ' step. The button must come back enabled, showing that a refused read still
                    ' ends the procedure.
                    Assert.True(WaitFor(Function() Device.Received("?10110").Count = 2 AndAlso Write.Enabled), "status")
                    Frm.Close()
                End Sub)
        End Using
    End Sub

#End Region

#Region "Debug parameter snapshot and raw value monitor"

    <Fact>
    Public Sub DebugParam_ReadsEveryParameterBlockOnce_AndShowsIt()
        ' Only "d" and "h" carry data here: "d" has two words, 0064 = 100 and 0032 = 50, and "h"
        ' has one word, 0096 = 150.
        Using Device As New StandIn("d=00640032", "h=0096")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89DebugParam()
                    Frm.Show()
                    ' Waiting for both the "h" value and the "?70013" read lets the count checks
                    ' below run after the whole snapshot has been requested.
                    Assert.True(WaitFor(Function() Ctl(Of Label)(Frm, "lblHSpdSet").Text.Length > 0 AndAlso Device.Received("?70013").Count = 1))
                    Assert.Equal("100", Ctl(Of Label)(Frm, "lblDSpdSet").Text)
                    Assert.Equal("50", Ctl(Of Label)(Frm, "lblDTmsSet").Text)
                    Assert.Equal("150", Ctl(Of Label)(Frm, "lblHSpdSet").Text)
                    ' Each of the eleven blocks is read exactly once, so the snapshot is taken
                    ' once and not polled.
                    For Each Command As String In New String() {"?=", "?A", "?G", "?d", "?f", "?h", "?00010", "?00011", "?00014", "?00016", "?70013"}
                        Assert.Equal(1, Device.Received(Command).Count)
                    Next
                    Frm.Close()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub UserOption_SpeedWrite_KeepsTheDeviceLimits()
        ' "00010": set point 800 Hz, upper limit 800 Hz, lower limit 500 Hz; a write carries the set point only.
        Using Device As New StandIn("00010=0320032001F4")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89UserOption()
                    Frm.Show()
                    Dim Apply As Button = Ctl(Of Button)(Frm, "btnApply")
                    ' The 15 s timeout covers the form's opening reads, and Device.ToString()
                    ' supplies the message if the wait fails.
                    Assert.True(WaitFor(Function() Apply.Enabled AndAlso Device.Received("?00010").Count = 1, 15000), Device.ToString())
                    ' The speed editor is on the second tab, and its controls are reached through
                    ' the private list _nudEdit.
                    Ctl(Of TabControl)(Frm, "tbcOpt").SelectedIndex = 1
                    ' 700 Hz is 02BC in hex, which lies inside the device's range of 500 to 800.
                    Ctl(Of List(Of NumericUpDown))(Frm, "_nudEdit")(0).Value = 700
                    Apply.PerformClick()
                    ' Apply reads, writes what changed, then reads everything again.
                    Assert.True(WaitFor(Function() Device.Received("?00010").Count = 3 AndAlso Apply.Enabled, 15000), Device.ToString())
                    ' Single also proves that only one write went out, for the one item that
                    ' changed.
                    Assert.Equal(" 0001002BC", Device.Received(" 00010").Single())
                    ' After the re-read, the label still shows the limits from the reply: 01F4 =
                    ' 500 and 0320 = 800.
                    Assert.Equal("Speed Set Point [Hz]  (500 - 800)", Ctl(Of List(Of Label))(Frm, "_lblItem")(0).Text)
                    Frm.Close()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DebugValue_PollsTheRawValues_AndWritesTheMessageLength()
        ' "[": 5 peaks and 10 currents (bytes), TMS and motor temperature, link, speeds, pump ID,
        ' three sensitivities and the controller temperature: the 68 characters Measure reads.
        Dim Measure As String = "[=" & New String("0"c, 30) & "01230045" & "0000" & "0000" & "00" & "0000" & "000A000A000A" & "0030"
        ' "e" gives 00FA = 250 for the motor temperature label. "D" begins with 4B = 75, the TMS
        ' temperature. In Measure, the TMS word 0123 = 291 follows the 30 characters of peaks and
        ' currents.
        Using Device As New StandIn("e=00FA", "D=4B2D640A0BB8140BB8", Measure)
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89DebugValue()
                    Frm.Show()
                    ' The wait covers labels filled from two different replies, so both reads have
                    ' been answered.
                    Assert.True(WaitFor(Function() Ctl(Of Label)(Frm, "lblETempMtr").Text = "250" AndAlso Ctl(Of Label)(Frm, "lblDPumpId").Text.Length > 0), Device.ToString())
                    ' The reads repeat while the monitor is open.
                    Assert.True(WaitFor(Function() Device.Received("?e").Count >= 2))
                    Assert.Equal("75", Ctl(Of Label)(Frm, "lblDTempTms").Text)
                    Assert.Equal("291", Ctl(Of Label)(Frm, "lblSyTempTms").Text)

                    ' Each length goes out as one byte: 18 = 12 and 5 = 05 in hex.
                    Ctl(Of NumericUpDown)(Frm, "nudLenMsg0").Value = 18
                    Ctl(Of NumericUpDown)(Frm, "nudLenMsg1").Value = 5
                    Ctl(Of Button)(Frm, "btnWriteMsgLen").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 90007").Count = 1))
                    ' The command is " 90007", then address 0074, then the bytes 12 and 05.
                    Assert.Equal(" 9000700741205", Device.Received(" 90007")(0))

                    Frm.Close()
                    ' The poll count is taken right after closing.
                    Dim Polled As Integer = Device.Received("?e").Count
                    WaitFor(Function() False, 300)
                    ' At most one read that was already under way may still arrive. A larger count
                    ' would mean polling continued after the close.
                    Assert.InRange(Device.Received("?e").Count, Polled, Polled + 1)
                End Sub)
        End Using
    End Sub

#End Region

#Region "Inspection"

    ''' <summary>
    ''' Pads Text with spaces to Width characters and writes each character code as two hex digits,
    ''' so the result is 2 × Width long. For example, Hex("FPUMP", 10) gives "4650554D50" followed
    ''' by five "20" pairs.
    ''' </summary>
    Private Shared Function Hex(ByVal Text As String, ByVal Width As Integer) As String
        Return String.Concat(Text.PadRight(Width).Select(Function(c) AscW(c).ToString("X2")))
    End Function

    ''' <summary>Words of a RunInfo89 answer (101 words); Set puts a word at its index.</summary>
    Private Shared Function RunInfo(ParamArray Words() As KeyValuePair(Of Integer, String)) As String
        ' A RunInfo89 answer has 101 words, all "0000" unless set; a key of 101 or more would
        ' throw.
        Dim All As String() = Enumerable.Repeat("0000", 101).ToArray()
        For Each Word As KeyValuePair(Of Integer, String) In Words
            All(Word.Key) = Word.Value
        Next
        ' The joined words become Device's answer entry for "10104".
        Return "10104=" & String.Concat(All)
    End Function

    <Fact>
    Public Sub Inspection_ChecksVersions_InitialisesTheEepromFromASvcFile_ClearsHistory_AndTunes()
        ' The .svc image: six 256-byte blocks as one line; identity at characters 12 to 91 of block
        ' 0, the format version at 232 to 243 of block 5.
        Dim Block0 As String = New String("1"c, 12) & Hex("FILEMODEL", 20) & Hex("FPUMP", 10) & Hex("FCTRL", 10)
        ' Each block is padded to 512 hex characters, which is 256 bytes.
        Block0 &= New String("1"c, 512 - Block0.Length)
        ' Character 232 of block 5 is byte 116, so the version sits at address 0x500 + 0x74 =
        ' 0x574, the address Device answers below.
        Dim Block5 As String = New String("5"c, 232) & Hex("010203", 6)
        Block5 &= New String("5"c, 512 - Block5.Length)
        Dim Svc As String = Path.GetTempFileName()
        ' Block0, four filler blocks and Block5 make 3072 characters: six blocks on one line.
        File.WriteAllText(Svc, Block0 & New String("2"c, 512 * 4) & Block5)
        Try
            ' Address 0006 is byte 6, which is character 12 of block 0 where the model starts.
            ' Address 0032 is byte 50, which is character 100. The 0574 entry matches the file
            ' version's address.
            Using Device As New StandIn("90006@0574=303132333435", "90006@0006=" & Hex("DEVMODEL", 20), "90006@0032=ABCD", "90006@01B8=0001")
                RunLinked(Device,
                    Sub()
                        Dim Frm As New frm89Inspection()
                        Frm.Show()
                        Dim ReadVer As Button = Ctl(Of Button)(Frm, "btnReadVer")
                        Assert.True(WaitFor(Function() ReadVer.Enabled))

                        ' Version check: version service and the EEPROM format ID.
                        Run(Frm, "btnReadVer_Click", ReadVer, EventArgs.Empty)
                        Dim Ver As DataGridView = Ctl(Of DataGridView)(Frm, "dgvVer")
                        Assert.True(WaitFor(Function() ReadVer.Enabled AndAlso Ver(1, 3).Value IsNot Nothing), Device.ToString())
                        ' The bytes 30 to 35 read at 0574 appear as the characters 012345 inside
                        ' the parentheses.
                        Assert.Equal("(AF012345)", Ver(1, 3).Value)
                        Assert.Equal(1, Device.Received("?U").Count)

                        ' EEPROM initialisation from the file, keeping the configuration and
                        ' clearing the history.
                        Ctl(Of TextBox)(Frm, "txtInitFile").Text = Svc
                        ' Loading the file fills the model label from block 0's identity, turned
                        ' back from hex into text.
                        Run(Frm, "btnInitFile_Click", ReadVer, EventArgs.Empty)
                        Assert.Equal("FILEMODEL", Ctl(Of Label)(Frm, "lblInitFileModel").Text.Trim())
                        Ctl(Of CheckBox)(Frm, "chkInitConf").Checked = True
                        Ctl(Of CheckBox)(Frm, "chkInitTun").Checked = False
                        Ctl(Of CheckBox)(Frm, "chkInitClr").Checked = True
                        Run(Frm, "btnInitWrite_Click", ReadVer, EventArgs.Empty)
                        ' There is one write per 256-byte block, six in all, and the 30 s timeout
                        ' covers them.
                        Assert.True(WaitFor(Function() ReadVer.Enabled AndAlso Device.Received(" 90007").Count = 6, 30000), Device.ToString())
                        Dim Writes As List(Of String) = Device.Received(" 90007")
                        For i As Integer = 0 To 5
                            ' Each write is " 90007", then the block address i × 256 in four hex
                            ' digits (0000, 0100 … 0500), then the data from character 10.
                            Assert.Equal(" 90007" & (i * 256).ToString("X4"), Writes(i).Substring(0, 10))
                        Next
                        Dim Written As String() = Writes.Select(Function(w) w.Substring(10)).ToArray()
                        ' Identity characters 12 to 91 pass through unchanged from the file.
                        Assert.Equal(Block0.Substring(12, 80), Written(0).Substring(12, 80))
                        ' Character 100 is address 0032. With the configuration kept, the device's
                        ' "ABCD" replaces the file's "1111".
                        Assert.Equal("ABCD", Written(0).Substring(100, 4))
                        ' Character 440 of block 1 is byte 220, which is address 0x1DC, the
                        ' address SetTun and ResetTun write in the autotest. It goes out as 00FF
                        ' instead of the file's "2222".
                        Assert.Equal("00FF", Written(1).Substring(440, 4))
                        ' Clearing the history zeroes the second half of block 5, addresses 0580
                        ' to 05FF.
                        Assert.Equal(New String("0"c, 256), Written(5).Substring(256, 256))
                        ' The last four bytes of block 3 are also sent as zero.
                        Assert.EndsWith("00000000", Written(3))
                        ' The current model label comes from the 0006 read, not from the file.
                        Assert.Equal("DEVMODEL", Ctl(Of Label)(Frm, "lblInitCrntModel").Text.Trim())

                        ' Clear history alone.
                        Run(Frm, "btnInitClear_Click", ReadVer, EventArgs.Empty)
                        Assert.True(WaitFor(Function() ReadVer.Enabled AndAlso Device.Received(" 90007").Count = 7))
                        ' Clearing alone writes 128 zero bytes at 0580, the same range the
                        ' initialisation cleared.
                        Assert.Equal(" 900070580" & New String("0"c, 256), Device.Received(" 90007")(6))

                        ' AMB tuning: the tuning parameters, then the tuning command.
                        Run(Frm, "btnReadTun_Click", ReadVer, EventArgs.Empty)
                        ' The tuning read is done once the dgvTun grid has a value.
                        Assert.True(WaitFor(Function() ReadVer.Enabled AndAlso Ctl(Of DataGridView)(Frm, "dgvTun")(1, 0).Value IsNot Nothing))
                        Run(Frm, "btnWriteTun_Click", ReadVer, EventArgs.Empty)
                        Assert.True(WaitFor(Function() ReadVer.Enabled AndAlso Device.Received(" 30009").Count = 1))
                        ' The tuning write sends " 30009" once, and "30015" is read exactly once.
                        Assert.Equal(1, Device.Received("?30015").Count)
                        Frm.Close()
                    End Sub)
            End Using
        Finally
            ' The temporary .svc file is removed even when an assert fails.
            File.Delete(Svc)
        End Try
    End Sub

    <Fact>
    Public Sub Inspection_InputAndOutputTests_RunUnderTheServiceKey()
        ' Service mode working (word 86 bit 2), remote input bit 2 (Start), remote output 0, LED 5.
        Dim Info As String = RunInfo(New KeyValuePair(Of Integer, String)(86, "0004"),
                                     New KeyValuePair(Of Integer, String)(79, "0004"),
                                     New KeyValuePair(Of Integer, String)(78, "0005"))
        ' "90100=1234" is the service key the form reads before each test.
        Using Device As New StandIn(Info, "90100=1234")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89Inspection()
                    Frm.Show()
                    Dim StartIn As Button = Ctl(Of Button)(Frm, "btnStartInput")
                    Assert.True(WaitFor(Function() StartIn.Enabled), Device.ToString())
                    ' frm89Main keeps RunInfo89 polling while the link is up.
                    GlobalVariable._Stp.Data.RunInfo89.IsReadRepeated = True
                    ' Enqueue starts the first read, and IsReadRepeated keeps it coming, so the
                    ' grids keep updating.
                    GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadRunInfo89)

                    ' The input test is on tab 3 and the output test on tab 4.
                    Ctl(Of TabControl)(Frm, "tbcInspc").SelectedIndex = 3
                    Run(Frm, "btnStartInput_Click", StartIn, EventArgs.Empty)
                    Dim RemIn As DataGridView = Ctl(Of DataGridView)(Frm, "dgvRemIn")
                    Dim StopIn As Button = Ctl(Of Button)(Frm, "btnStopInput")
                    ' Bit 2 of "0004" lights row 0 in the normal colour, while row 1 stays off.
                    Assert.True(WaitFor(Function() StopIn.Enabled AndAlso RemIn(2, 0).Style.BackColor = Stp.UI.Defined.ColorStateNormal(False)), Device.ToString())
                    Assert.Equal(Stp.UI.Defined.ColorStateOff, RemIn(2, 1).Style.BackColor)
                    Run(Frm, "btnStopInput_Click", StopIn, EventArgs.Empty)
                    Assert.True(WaitFor(Function() StartIn.Enabled), Device.ToString())

                    Ctl(Of TabControl)(Frm, "tbcInspc").SelectedIndex = 4
                    ' Only the event arguments matter here, so StartIn serves as the sender.
                    Run(Frm, "btnStartOutput_Click", StartIn, EventArgs.Empty)
                    Dim StopOut As Button = Ctl(Of Button)(Frm, "btnStopOutput")
                    Assert.True(WaitFor(Function() StopOut.Enabled), Device.ToString())
                    ' Relay row 0 (Accel, bit 12) on; power LED (bits 8 to 11) "Green ON".
                    Run(Frm, "dgvRemOut_CellClick", StartIn, New DataGridViewCellEventArgs(5, 0))
                    ' The relay click sends a single " 90010" write and disables the grid until
                    ' the write is answered.
                    Assert.True(WaitFor(Function() Device.Received(" 90010").Count = 1 AndAlso Ctl(Of DataGridView)(Frm, "dgvRemOut").Enabled), Device.ToString())
                    ' LED choice index 5 produces the " 90012" write asserted below.
                    Ctl(Of ComboBox)(Frm, "cboLedPwr").SelectedIndex = 5
                    Run(Frm, "btnLed_Click", Ctl(Of Button)(Frm, "btnLedPwr"), EventArgs.Empty)
                    Assert.True(WaitFor(Function() Device.Received(" 90012").Count = 1 AndAlso Ctl(Of DataGridView)(Frm, "dgvRemOut").Enabled), Device.ToString())
                    Run(Frm, "btnStopOutput_Click", StopOut, EventArgs.Empty)
                    Assert.True(WaitFor(Function() Ctl(Of Button)(Frm, "btnStartOutput").Enabled), Device.ToString())

                    ' Bit 12 alone is 1000 in hex.
                    Assert.Equal(New String() {" 900101000"}, Device.Received(" 90010").ToArray())
                    Assert.Equal(New String() {" 900120505"}, Device.Received(" 90012").ToArray())
                    ' The service key is read and written back to start each test, and the exit
                    ' code "0000" is written when each test stops.
                    Assert.Equal(2, Device.Received("?90100").Count)
                    Dim Keys As List(Of String) = Device.Received(" 90100")
                    ' There are four key writes: 1234 then 0000 for the input test, and the same
                    ' pair for the output test. Keys(2), the second start write, is not checked.
                    Assert.Equal(4, Keys.Count)
                    Assert.Equal(" 901001234", Keys(0))
                    Assert.Equal(" 901000000", Keys(1))
                    Assert.Equal(" 901000000", Keys(3))
                    Frm.Close()
                End Sub)
        End Using
    End Sub

#End Region

#Region "Motor-driver chart and monitor"

    ''' <summary>frm89Main keeps RunInfo89 polling while the link is up.</summary>
    Private Shared Sub PollRunInfo()
        ' Setting IsReadRepeated before the single Enqueue keeps RunInfo89 re-read, so the forms
        ' get a stream of values instead of one.
        GlobalVariable._Stp.Data.RunInfo89.IsReadRepeated = True
        GlobalVariable._Stp.Enqueue(Stp.Protocol.ProcessIndex.ReadRunInfo89)
    End Sub

    <Fact>
    Public Sub MtrChart_TrendsTheMotorDriverValues()
        ' Motor speed is word 49 of RunInfo89; word 64 is the fifth reserved word, the sixteenth item.
        Using Device As New StandIn(RunInfo(New KeyValuePair(Of Integer, String)(49, "0064"), New KeyValuePair(Of Integer, String)(64, "0064")))
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89MtrChart()
                    Frm.Show()
                    PollRunInfo()
                    Dim Analysis As DataGridView = Ctl(Of DataGridView)(Frm, "dgvAnalysis")
                    ' Column 5 is the maximum of each item over the chart.
                    Assert.True(WaitFor(Function() Analysis(5, 0).Value IsNot Nothing AndAlso CDbl(Analysis(5, 0).Value) > 0), Device.ToString())
                    ' Row 1's word is left at 0000, so its maximum stays 0.0.
                    Assert.Equal(0.0, CDbl(Analysis(5, 1).Value))
                    ' Row 15, the sixteenth item, is word 64.
                    Assert.True(CDbl(Analysis(5, 15).Value) > 0, Device.ToString())
                    Assert.NotNull(Ctl(Of PictureBox)(Frm, "picChart").Image)
                    Frm.Close()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub MtrMonitor_ShowsTheDriver_WritesCommandBits_AndLogs()
        ' Motor status word 0 (word 41) bit 0 and the speed (word 49).
        Using Device As New StandIn(RunInfo(New KeyValuePair(Of Integer, String)(41, "0001"), New KeyValuePair(Of Integer, String)(49, "0064")))
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89MtrMonitor()
                    Frm.Show()
                    PollRunInfo()
                    Dim Write As Button = Ctl(Of Button)(Frm, "btnWriteCmd0")
                    ' A filled lblMeas00 shows that RunInfo89 data has arrived.
                    Assert.True(WaitFor(Function() Write.Enabled AndAlso Ctl(Of Label)(Frm, "lblMeas00").Text.Length > 0), Device.ToString())
                    Assert.Equal(Stp.UI.Defined.ColorStateNormal, Ctl(Of Label)(Frm, "lblSt0Bit00").BackColor)
                    Assert.Equal(Stp.UI.Defined.ColorStateOff, Ctl(Of Label)(Frm, "lblSt0Bit01").BackColor)
                    ' The polling memory "?>50" is read once when the form opens.
                    Assert.Equal(1, Device.Received("?>50").Count)

                    ' Pump command bits 0 and 3.
                    Ctl(Of CheckBox)(Frm, "chkCmd0Bit00").Checked = True
                    Ctl(Of CheckBox)(Frm, "chkCmd0Bit03").Checked = True
                    ' Bits 0 and 3 give 0001 + 0008 = 0009.
                    Write.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" >02").Count = 1 AndAlso Write.Enabled), Device.ToString())
                    Assert.EndsWith("0009", Device.Received(" >02")(0))

                    ' Alternative command "Only": the polling memory is read repeatedly instead.
                    Run(Frm, "tsmiOptCommOnly_Click", Nothing, EventArgs.Empty)
                    ' At least four "?>50" reads means at least three more than at opening.
                    Assert.True(WaitFor(Function() Device.Received("?>50").Count >= 4), Device.ToString())
                    Run(Frm, "tsmiOptCommNone_Click", Nothing, EventArgs.Empty)
                    Assert.False(GlobalVariable._Stp.Data.MemMtrDrvPolling.IsReadRepeated)

                    ' Motor-driver logging writes a file while RunInfo89 keeps arriving.
                    Dim Log As Object = Ctl(Of Object)(GlobalVariable._Log, "Mtr")
                    Run(Frm, "tsmiLogStart_Click", Nothing, EventArgs.Empty)
                    Assert.True(WaitFor(Function() CBool(CallByName(Log, "IsBusy", CallType.Get))))
                    ' The 1.5 s wait lets several RunInfo89 answers be logged.
                    WaitFor(Function() False, 1500)
                    Run(Frm, "tsmiLogStop_Click", Nothing, EventArgs.Empty)
                    Assert.True(WaitFor(Function() Not CBool(CallByName(Log, "IsBusy", CallType.Get))))
                    Dim LogFile As String = CStr(CallByName(Log, "FileName", CallType.Get))
                    Dim Folder As String = CStr(CallByName(CallByName(Log, "UserConfig", CallType.Get), "StorageFolder", CallType.Get))
                    ' The file is searched in all subfolders of the storage folder; Single fails
                    ' unless exactly one file of that name exists.
                    Dim Written As String = Directory.GetFiles(Folder, Path.GetFileName(LogFile), SearchOption.AllDirectories).Single()
                    Assert.Contains("Motor Driver Data Logging", File.ReadAllText(Written))
                    ' More than three lines means rows were written beyond the first lines.
                    Assert.True(File.ReadAllLines(Written).Length > 3)
                    File.Delete(Written)
                    Frm.Close()
                End Sub)
        End Using
    End Sub

#End Region

#Region "Motor-driver memory editor"

    <Fact>
    Public Sub MtrMemory_ReadsAndWritesWords_Cable_AndAll_SavesTheC28Log_AndTheImage()
        ' RAM image (90005): ROM area at 2007F000, RAM area at 2007F800, C28 log from 2007F200.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "MotorTests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Try
            ' ROM starts with 1234, RAM with 5678, and the C28 log with the words FFFE and 0001.
            Using Device As New StandIn("90005@2007F000=1234", "90005@2007F800=5678", "90005@2007F200=FFFE0001")
                RunLinked(Device,
                    Sub()
                        Dim Frm As New frm89MtrMemory()
                        Frm.Show()
                        Dim ReadBoth As Button = Ctl(Of Button)(Frm, "btnReadBoth")
                        Assert.True(WaitFor(Function() ReadBoth.Enabled))
                        Dim Map As DataGridView = Ctl(Of DataGridView)(Frm, "dgvMap")
                        Dim Strip As StatusStrip = Ctl(Of StatusStrip)(Frm, "stsInfo")
                        ' The status strip must have a height and sit inside the client area.
                        Assert.True(Strip.Height > 0 AndAlso Strip.Bottom <= Frm.ClientSize.Height, Strip.Bounds.ToString())
                        ' The button must be fully visible, and the map must end above the strip.
                        Assert.True(Frm.ClientRectangle.Contains(Frm.RectangleToClient(ReadBoth.RectangleToScreen(ReadBoth.ClientRectangle))) AndAlso Map.Bottom <= Strip.Top, Frm.ClientSize.ToString())

                        ' Read all: two ROM and two RAM blocks of 256 bytes.
                        ReadBoth.PerformClick()
                        Assert.True(WaitFor(Function() Device.Received("?90005").Count = 4 AndAlso ReadBoth.Enabled), Device.ToString())
                        ' The four reads are 2007F000, 2007F100, 2007F800 and 2007F900, each
                        ' followed by "00".
                        Assert.Equal(New String() {"?900052007F00000", "?900052007F10000", "?900052007F80000", "?900052007F90000"}, Device.Received("?90005").ToArray())
                        ' Column 2 shows the first ROM word and column 6 the first RAM word.
                        Assert.Equal("1234", Map(2, 0).Value)
                        Assert.Equal("5678", Map(6, 0).Value)

                        ' One word written to RAM from the edit group.
                        Ctl(Of NumericUpDown)(Frm, "nudRamAddr0").Value = &H2007F802
                        Ctl(Of NumericUpDown)(Frm, "nudRamDec0").Value = 1234
                        Run(Frm, "btnWrite_Click", Ctl(Of Button)(Frm, "btnWrite0"), EventArgs.Empty)
                        Assert.True(WaitFor(Function() Device.Received(" 90005").Count = 1 AndAlso ReadBoth.Enabled), Device.ToString())
                        ' The command is " 90005", then the 8-digit address, then the 4-digit
                        ' value.
                        Assert.Equal(" 900052007F80204D2", Device.Received(" 90005")(0))

                        ' Cable type: the standard length word.
                        Run(Frm, "tsmiCommCabStd_Click", Nothing, EventArgs.Empty)
                        Assert.True(WaitFor(Function() Device.Received(" 90005").Count = 2 AndAlso ReadBoth.Enabled))
                        ' The standard cable length goes to 2007F8E8 as 006E = 110.
                        Assert.Equal(" 900052007F8E8006E", Device.Received(" 90005")(1))

                        ' Write all: both RAM blocks from the shown data, then everything read back.
                        Dim Reads As Integer = Device.Received("?90005").Count
                        Run(Frm, "tsmiCommWriteAll_Click", Nothing, EventArgs.Empty)
                        Assert.True(WaitFor(Function() Device.Received("?90005").Count = Reads + 4 AndAlso ReadBoth.Enabled, 15000), Device.ToString())
                        Dim All As List(Of String) = Device.Received(" 90005")
                        ' Two single-word writes from earlier plus the two block writes.
                        Assert.Equal(4, All.Count)
                        ' The first RAM block starts at 2007F800 with the 5678 that was read.
                        Assert.StartsWith(" 900052007F8005678", All(2))
                        ' The length is 6 command characters, 8 address characters and 512 hex
                        ' characters for 256 bytes.
                        Assert.Equal(6 + 8 + 512, All(2).Length)
                        Assert.StartsWith(" 900052007F900", All(3))

                        ' The C28 log: six 256-byte blocks saved as TSV.
                        Dim LogFile As String = Path.Combine(Folder, "c28.tsv")
                        ' AnswerFileDialog sets the path the next file dialog returns.
                        AnswerFileDialog(LogFile)
                        Run(Frm, "tsmiCommReadC28Log_Click", Nothing, EventArgs.Empty)
                        Assert.True(WaitFor(Function() File.Exists(LogFile) AndAlso ReadBoth.Enabled, 15000), Device.ToString())
                        ' The six reads cover 2007F200 through 2007F700. They are counted by
                        ' comparing each command between 2007F200 and 2007F800 and requiring a
                        ' trailing "00".
                        Assert.Equal(6, Device.Received("?900052007F").Where(Function(c) c.EndsWith("00") AndAlso String.CompareOrdinal(c, "?900052007F200") >= 0 AndAlso String.CompareOrdinal(c, "?900052007F800") < 0).Count())
                        Dim LogLines As String() = File.ReadAllLines(LogFile)
                        Assert.Equal("STP-C28LogData89", LogLines(0))
                        Assert.StartsWith("No" & vbTab & "Log1(hex)", LogLines(2))
                        Assert.Equal("001", LogLines(3).Split(ControlChars.Tab)(0))
                        ' Column 1 holds the first word as hex.
                        Assert.Equal("FFFE", LogLines(3).Split(ControlChars.Tab)(1))
                        ' Column 7 holds the same word as a signed value: FFFE = 65534 − 65536 =
                        ' −2.
                        Assert.Equal("-2", LogLines(3).Split(ControlChars.Tab)(7))
                        ' Three header lines plus 128 rows: 768 words, six to a row.
                        Assert.Equal(3 + 128, LogLines.Length)

                        ' Save the image, change one RAM word in the file, load it back and compare
                        ' it with the link's data.
                        Dim Image As String = Path.Combine(Folder, "image.txt")
                        AnswerFileDialog(Image)
                        Run(Frm, "tsmiOptSave_Click", Nothing, EventArgs.Empty)
                        ' The save has already written the file when the handler returns.
                        Dim Lines As String() = File.ReadAllLines(Image)
                        Assert.Equal("STP-SharedMem89", Lines(0))
                        Assert.StartsWith("1234", Lines(1))
                        Assert.StartsWith("5678", Lines(2))
                        ' The first RAM word is replaced by 9999 and the last by 8888. Length − 8
                        ' removes the two 4-character ends and keeps the middle.
                        Lines(2) = "9999" & Lines(2).Substring(4, Lines(2).Length - 8) & "8888"
                        File.WriteAllLines(Image, Lines)
                        AnswerFileDialog(Image)
                        Run(Frm, "tsmiOptLoad_Click", Nothing, EventArgs.Empty)
                        ' Loading puts 9999 in the first RAM cell.
                        Assert.Equal("9999", Map(6, 0).Value)
                        Run(Frm, "tsmiOptCompFile_Click", Nothing, EventArgs.Empty)
                        ' Compared with the link's data, row 0 now differs (MistyRose) and row 1
                        ' matches (Honeydew).
                        Assert.Equal(System.Drawing.Color.MistyRose, Map(5, 0).Style.BackColor)
                        Assert.Equal(System.Drawing.Color.Honeydew, Map(5, 1).Style.BackColor)

                        ' Write all sends the loaded image, both blocks.
                        Dim Writes As Integer = Device.Received(" 90005").Count
                        Run(Frm, "tsmiCommWriteAll_Click", Nothing, EventArgs.Empty)
                        Assert.True(WaitFor(Function() Device.Received(" 90005").Count = Writes + 2 AndAlso ReadBoth.Enabled, 15000), Device.ToString())
                        ' The loaded line spans both RAM blocks: 9999 starts the first block and
                        ' 8888 ends the second.
                        Assert.StartsWith(" 900052007F8009999", Device.Received(" 90005")(Writes))
                        Assert.EndsWith("8888", Device.Received(" 90005")(Writes + 1))
                        Frm.Close()
                    End Sub)
            End Using
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub MtrMemory_RefusesImageFilesOfAnotherFormat_AndPagesNotYetRead()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "MotorTests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Try
            ' Device has no answer entries in this test.
            Using Device As New StandIn()
                RunLinked(Device,
                    Sub()
                        Dim Frm As New frm89MtrMemory()
                        Frm.Show()
                        Dim ReadBoth As Button = Ctl(Of Button)(Frm, "btnReadBoth")
                        Assert.True(WaitFor(Function() ReadBoth.Enabled))
                        Dim Map As DataGridView = Ctl(Of DataGridView)(Frm, "dgvMap")
                        Dim Message As ToolStripStatusLabel = Ctl(Of ToolStripStatusLabel)(Frm, "tsslMsg")

                        ' Nothing read yet: a page write sends nothing.
                        Run(Frm, "tsmiCommWritePage_Click", Nothing, EventArgs.Empty)
                        Assert.True(WaitFor(Function() ReadBoth.Enabled))
                        Assert.Equal(Stp.Defined.ShortMessage.InvalidDataFormat, Message.Text)
                        ' The 300 ms wait gives any late write time to arrive before the test
                        ' asserts that none did.
                        WaitFor(Function() False, 300)
                        Assert.Empty(Device.Received(" 90005"))

                        ' An image file needs the title line and two lines of 256 hex words.
                        Dim Words As String = String.Concat(Enumerable.Repeat("0001", 256))
                        Dim Image As String = Path.Combine(Folder, "image.txt")
                        ' The title and first data line are valid. The second line's first word
                        ' "XXXX" is not hex, which makes the load fail.
                        File.WriteAllLines(Image, {"STP-SharedMem89", Words, "XXXX" & Words.Substring(4)})
                        ' Clearing the message first means the next assert sees only the load's
                        ' own message.
                        Message.Text = String.Empty
                        AnswerFileDialog(Image)
                        Run(Frm, "tsmiOptLoad_Click", Nothing, EventArgs.Empty)
                        Assert.Equal(Stp.Defined.ShortMessage.InvalidDataFormat, Message.Text)
                        ' The cell does not show "0001", so nothing from the file reached the map.
                        Assert.NotEqual("0001", Map(6, 1).Value)
                        Frm.Close()
                    End Sub)
            End Using
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub

#End Region

End Class

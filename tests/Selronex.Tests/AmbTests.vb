Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Selronex

''' <summary>
''' Issue 9: the AMB forms (control, test box, handle console, memory, monitor, oscilloscope, FFT),
''' opened as the program opens them once its link is up, with GlobalVariable's STP layer linked by
''' socket to the device stand-in (stubs/DeviceStandIn), and the file formats and rules they rest on.
''' </summary>
<Collection("Program")>
Public Class AmbTests

#Region "Device stand-in and program link"

    ''' <summary>
    ''' The stand-in as a process on a free loopback port, started with the given start values
    ''' ("KEY=DATA" lines). Every command it receives is kept ("&lt;- " lines of its output).
    ''' </summary>
    Private NotInheritable Class StandIn
        Implements IDisposable

        Private ReadOnly _Process As Process
        Private ReadOnly _DataFile As String
        Private ReadOnly _Received As New List(Of String)
        Private ReadOnly _Listening As New ManualResetEventSlim(False)
        Public ReadOnly Port As Integer

        Public Sub New(ParamArray Data() As String)
            Dim Dir As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Dim Exe As String = Nothing
            While Dir IsNot Nothing AndAlso Exe Is Nothing
                Dim Candidate As String = Path.Combine(Dir.FullName, "stubs", "DeviceStandIn", "bin", "Debug", "net48", "DeviceStandIn.exe")
                If File.Exists(Candidate) Then Exe = Candidate
                Dir = Dir.Parent
            End While
            Assert.True(Exe IsNot Nothing, "stubs/DeviceStandIn is not built")

            Dim Probe As New TcpListener(IPAddress.Loopback, 0)
            Probe.Start()
            Port = CType(Probe.LocalEndpoint, IPEndPoint).Port
            Probe.Stop()

            _DataFile = Path.GetTempFileName()
            File.WriteAllLines(_DataFile, Data)

            _Process = New Process()
            With _Process.StartInfo
                .FileName = "mono"
                .Arguments = String.Format("""{0}"" {1} --data ""{2}""", Exe, Port, _DataFile)
                .UseShellExecute = False
                .RedirectStandardOutput = True
                .CreateNoWindow = True
            End With
            AddHandler _Process.OutputDataReceived, AddressOf Output
            _Process.Start()
            _Process.BeginOutputReadLine()
            Assert.True(_Listening.Wait(15000), "the stand-in does not listen")
        End Sub

        Private Sub Output(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
            If e.Data Is Nothing Then Return
            If e.Data.StartsWith("Listening") Then _Listening.Set()
            If e.Data.StartsWith("<- ") Then
                SyncLock _Received
                    _Received.Add(e.Data.Substring(3))
                End SyncLock
            End If
        End Sub

        ''' <summary>The commands received so far that start with Head, in order.</summary>
        Public Function Received(ByVal Head As String) As List(Of String)
            SyncLock _Received
                Return _Received.Where(Function(c) c.StartsWith(Head, StringComparison.Ordinal)).ToList()
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                If Not _Process.HasExited Then _Process.Kill()
                _Process.WaitForExit(5000)
            Catch ex As InvalidOperationException
            End Try
            _Process.Dispose()
            File.Delete(_DataFile)
        End Sub
    End Class

    ''' <summary>
    ''' Runs Body on its own UI thread after the program's globals are made (InitializeGlobalVariable)
    ''' and the STP layer is linked to the stand-in by socket and activated, as frm89Main's link
    ''' loop leaves it. The layer is stopped afterwards.
    ''' </summary>
    Private Shared Sub RunLinked(ByVal Device As StandIn, ByVal Body As Action)
        Dim Failure As ExceptionDispatchInfo = Nothing
        Dim Ui As New Thread(
            Sub()
                Try
                    SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                    GlobalVariable.InitializeGlobalVariable()
                    With GlobalVariable._Stp
                        .Socket.Settings.IpAddress = "127.0.0.1"
                        .Socket.Settings.IpPort = Device.Port
                        .TransSettings.IsSocketLinked = True
                        Assert.True(.Start(), .FailureMessage)
                        .SetAppLinked()
                        .SetActivated()
                        ' frm89Main polls the run info once linked; the AMB forms wait on its AMB status.
                        .Data.RunInfo89.IsReadRepeated = True
                        .Enqueue(Stp.Protocol.ProcessIndex.ReadRunInfo89)
                    End With
                    Try
                        Body()
                    Finally
                        File.WriteAllText("/tmp/h9/recv.txt", String.Join(vbLf, Device.Received("")))
                        GlobalVariable._Stp.Stop()
                        GlobalVariable._Stp.Close()
                    End Try
                Catch ex As Exception
                    Failure = ExceptionDispatchInfo.Capture(ex)
                End Try
            End Sub)
        Ui.SetApartmentState(ApartmentState.STA)
        Ui.Start()
        Ui.Join()
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    ''' <summary>Pumps the UI thread until Condition holds; False after Milliseconds.</summary>
    Private Shared Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Milliseconds As Integer = 8000) As Boolean
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        While Not Condition()
            If Watch.ElapsedMilliseconds > Milliseconds Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        End While
        Return True
    End Function

    Private Const Members As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>A control or field of a form by its name (designer controls are Friend WithEvents).</summary>
    Private Shared Function Ctl(Of T)(ByVal Owner As Object, ByVal Name As String) As T
        Dim Prop As PropertyInfo = Owner.GetType().GetProperty(Name, Members)
        If Prop IsNot Nothing Then Return CType(Prop.GetValue(Owner, Nothing), T)
        Return CType(Owner.GetType().GetField(Name, Members).GetValue(Owner), T)
    End Function

    ''' <summary>Calls a form's own (private) method or handler.</summary>
    Private Shared Function Run(ByVal Owner As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Dim Method As MethodInfo = Owner.GetType().GetMethods(Members).First(
            Function(m) m.Name = Name AndAlso m.GetParameters().Length = Args.Length AndAlso
                m.GetParameters().Select(Function(p, i) Args(i) Is Nothing OrElse p.ParameterType.IsInstanceOfType(Args(i)) OrElse p.ParameterType.IsEnum).All(Function(b) b))
        Return Method.Invoke(Owner, Args)
    End Function

    ''' <summary>A nested enum member of a form, e.g. ProcIndex.Reboot.</summary>
    Private Shared Function Nested(ByVal Owner As Object, ByVal EnumName As String, ByVal Member As String) As Object
        Return [Enum].Parse(Owner.GetType().GetNestedType(EnumName, Members), Member)
    End Function

#End Region

    ''' <summary>The scale block (handle 23): Fsv position radial/axial 1000, current 3000, speed 2047, period 4000, voltage 32767, angle 1440.</summary>
    Private Const ScaleBlock As String = "@A23=0000" & "03E803E80BB807FF0FA07FFF05A0"

#Region "AMB Control"

    <Fact>
    Public Sub AmbControl_ReadsTuning_WritesItToAmbAndEeprom_SendsTestBoxPatternAndCommands()
        ' Tuning: gains 100 % (Q14 4000), adjusts 0, movable range 0.5 (FSV 1000).
        Using Device As New StandIn(ScaleBlock, "@A28=0000" & "40004000400040004000" & "00000000000000000000" & "00010001000100010001")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89AmbControl()
                    Frm.Show()
                    Dim Gain As NumericUpDown = Ctl(Of NumericUpDown)(Frm, "nudGainXh")
                    Dim WriteTun As Button = Ctl(Of Button)(Frm, "btnWriteTun")
                    Assert.True(WaitFor(Function() Gain.Text = "100.0" AndAlso Ctl(Of GroupBox)(Frm, "gbxTun").Enabled), "step 1")
                    Gain.Value = 110
                    Ctl(Of CheckBox)(Frm, "chkTunEep").Checked = True
                    WriteTun.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 90007").Count = 1 AndAlso WriteTun.Enabled), "step 2")
                    ' The AMB first, then the EEPROM image at 01DE, then a read-back; 110 % is Q14 4666.
                    Assert.Equal(" @AA8" & "4666" & "4000400040004000" & New String("0"c, 20) & "AC00", Device.Received(" @AA8")(0))
                    Assert.Equal(" 9000701DE" & "4666" & "4000400040004000" & New String("0"c, 20), Device.Received(" 90007")(0))
                    Assert.Equal(2, Device.Received("?@A28").Count)

                    ' A test-box pattern from a .mlt list: its data after the first 8 characters.
                    Dim Mlt As String = Path.GetTempFileName()
                    File.WriteAllLines(Mlt, {"1", """Step | 10 Hz"",""bench"",""PATTERN:0105000400090100" & New String("0"c, 48) & """"})
                    Run(Frm, "InitializeTestboxList", Mlt)
                    File.Delete(Mlt)
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvTestbox")
                    Grid.Rows(0).Selected = True
                    Dim WriteBox As Button = Ctl(Of Button)(Frm, "btnWriteTestbox")
                    WriteBox.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA9").Count = 1 AndAlso WriteBox.Enabled), "step 3")
                    Assert.StartsWith(" @AA9" & "0105000400090100" & New String("0"c, 48), Device.Received(" @AA9")(0))
                    Assert.Equal("Step", Ctl(Of ComboBox)(Frm, "cboTestboxHistory").Text)
                    ' Test current (Option menu shows it): 1.5 A offset on Xh of FSV 3000 mA is 3FFF.
                    Run(Frm, "SetObjectVisible", Nested(Frm, "MenuOptIndex", "TestCrnt"), True)
                    Ctl(Of NumericUpDown)(Frm, "nudCrntOffsetXh").Value = 1.5D
                    Dim WriteCrnt As Button = Ctl(Of Button)(Frm, "btnWriteTestCrnt")
                    WriteCrnt.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AAA").Count = 1 AndAlso Device.Received("?@A2A").Count = 2 AndAlso WriteCrnt.Enabled), "step 6")
                    Assert.StartsWith(" @AAA" & "3FFF" & New String("0"c, 36), Device.Received(" @AAA")(0))

                    ' Test box on and off (in the test-current group).
                    Ctl(Of Button)(Frm, "btnWriteTestBoxOn").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA9").Count = 2 AndAlso WriteBox.Enabled), "step 4")
                    Ctl(Of Button)(Frm, "btnWriteTestBoxOff").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA9").Count = 3 AndAlso WriteBox.Enabled), "step 5")
                    Assert.StartsWith(" @AA90004", Device.Received(" @AA9")(1))
                    Assert.StartsWith(" @AA90000", Device.Received(" @AA9")(2))

                    ' Command bits (bits 0 to 2 of word 0 preset), levitate, delevitate, touch and go.
                    Run(Frm, "SetObjectVisible", Nested(Frm, "MenuOptIndex", "Cmd"), True)
                    Dim Lev As Button = Ctl(Of Button)(Frm, "btnAmbLevitate")
                    Ctl(Of Button)(Frm, "btnWriteCmd").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA1").Count = 1 AndAlso Lev.Enabled), "step 7")
                    Assert.StartsWith(" @AA1" & "00070000", Device.Received(" @AA1")(0))
                    Lev.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 3000E").Count = 1 AndAlso Lev.Enabled), "step 8")
                    Ctl(Of Button)(Frm, "btnAmbDelevitate").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 3000D").Count = 1 AndAlso Lev.Enabled), "step 9")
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
        Using Device As New StandIn(ScaleBlock, "@A29=0000" & "0105000400090100")
            RunLinked(Device,
                Sub()
                    Dim Control As New frm89AmbControl()
                    Control.Show()
                    Assert.True(WaitFor(Function() Ctl(Of GroupBox)(Control, "gbxTun").Enabled), "control")
                    Run(Control, "btnTestBoxDetails_Click", Nothing, EventArgs.Empty)
                    Dim Frm As frm89AmbTestBox = Application.OpenForms.OfType(Of frm89AmbTestBox)().Single()
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvTestBox")
                    Dim Write As Button = Ctl(Of Button)(Frm, "btnWrite")
                    Assert.True(WaitFor(Function() Write.Enabled AndAlso "0009".Equals(Grid(1, 2).Value)), "read")
                    Assert.Equal("261", Grid(2, 0).Value)

                    Grid(1, 15).Value = "ff"
                    Write.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA9").Count = 1 AndAlso Device.Received("?@A29").Count = 3 AndAlso Write.Enabled), "write")
                    Assert.StartsWith(" @AA9" & "0105000400090100" & New String("0"c, 44) & "00FF", Device.Received(" @AA9")(0))
                    Assert.Equal("255", Grid(2, 15).Value)
                    ' A word that is not 16-bit hex is refused before anything is sent.
                    Grid(1, 3).Value = "12345"
                    Write.PerformClick()
                    Assert.Equal(1, Device.Received(" @AA9").Count)
                    Frm.Close()
                    Control.Close()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AmbHandleConsole_SendsTheRowOfTheClickedButton_AndShowsTheAnswer()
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
                    Grid(2, 1).Value = "1234"
                    Run(Frm, "dgvAmbHandle_CellClick", Grid, New DataGridViewCellEventArgs(3, 1))
                    Assert.True(WaitFor(Function() Grid.Enabled AndAlso CStr(Grid(2, 2).Value).Length > 0), "write")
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
                    Ctl(Of NumericUpDown)(Frm, "nudDumpAddr").Value = &H100
                    Ctl(Of NumericUpDown)(Frm, "nudDumpInc").Value = 1
                    Ctl(Of NumericUpDown)(Frm, "nudDumpLen").Value = 4
                    Dump.PerformClick()
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvDump")
                    Assert.True(WaitFor(Function() Dump.Enabled AndAlso Grid.RowCount >= 4 AndAlso "4344".Equals(Grid(1, 1).Value)), "dump")
                    ' Address, hex, characters, and the long of words 2 and 3 (0x3F800000 = 1.0).
                    Assert.Equal("000100", Grid(0, 0).Value)
                    Assert.Equal("4142", Grid(1, 0).Value)
                    Assert.StartsWith(" @AA6" & "0100" & "0000" & "0004" & "0001" & "0001", Device.Received(" @AA6")(0))

                    Ctl(Of NumericUpDown)(Frm, "nudEditAddr0").Value = &H101
                    Dim Apply As Button = Ctl(Of Button)(Frm, "btnApplyEdit")
                    Ctl(Of NumericUpDown)(Frm, "nudEditDec0").Value = &H55AA
                    Apply.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" @AA5").Count = 1 AndAlso Apply.Enabled), "edit")
                    Assert.StartsWith(" @AA4" & "0101" & "0000" & "0001" & "0000" & "0001", Device.Received(" @AA4")(0))
                    Assert.StartsWith(" @AA5" & "55AA", Device.Received(" @AA5")(0))
                    Frm.Close()
                End Sub)
        End Using
    End Sub

#End Region

End Class

Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Selronex

''' <summary>
''' Issue 10: the motor-driver, autotest, debug and inspection forms, opened as the program opens
''' them once its link is up, with GlobalVariable's STP layer linked by socket to the device
''' stand-in (stubs/DeviceStandIn).
''' </summary>
<Collection("Program")>
Public Class MotorTests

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

        ''' <summary>Every command received, for failure messages.</summary>
        Public Overrides Function ToString() As String
            SyncLock _Received
                Return String.Join(" | ", _Received)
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
                    End With
                    Try
                        Body()
                    Finally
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

#Region "Autotest"

    ''' <summary>Pump ID table "10106": count, then center, lower, upper and an 8-character description per entry.</summary>
    Private Const PumpIdTable As String = "10106=0002" & "0014000E001A" & "AP089   " & "002D0021003C" & "AP189   "

    <Fact>
    Public Sub Autotest_ShowsStatusAndPumpId_WritesTheId_AndRunsItsMaintenanceMenu()
        Using Device As New StandIn("10110=0001000000000000", PumpIdTable, "1000B=0014001400140015")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89Autotest()
                    Frm.Show()
                    Dim Write As Button = Ctl(Of Button)(Frm, "btnWriteInit")
                    Assert.True(WaitFor(Function() Write.Enabled AndAlso Ctl(Of Label)(Frm, "lblIdMeas").Text.Length > 0))

                    ' Recognized, EEPROM, AMB and measured IDs in the order of the reply.
                    Assert.Equal("20", Ctl(Of Label)(Frm, "lblIdRecog").Text)
                    Assert.Equal("21", Ctl(Of Label)(Frm, "lblIdMeas").Text)
                    Dim Grid As DataGridView = Ctl(Of DataGridView)(Frm, "dgvTable")
                    Assert.Equal(2, Grid.RowCount)
                    Assert.Equal("45", Grid(1, 1).Value)
                    Assert.Equal("AP189   ", Grid(4, 1).Value)
                    ' Status word 0 bit 0 lights in the failure colour; the step group stays hidden.
                    Assert.Equal(Stp.UI.Defined.ColorStateFailure(False), Ctl(Of Label)(Frm, "lblSt0Bit00").BackColor)
                    Assert.Equal(Stp.UI.Defined.ColorStateOff, Ctl(Of Label)(Frm, "lblSt0Bit01").BackColor)
                    Assert.False(Ctl(Of GroupBox)(Frm, "gbxStep").Visible)

                    ' Writing the pump ID chosen from the table.
                    Ctl(Of ComboBox)(Frm, "cboInit").Text = "45"
                    Write.PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 1000B").Count = 1 AndAlso Write.Enabled))
                    Assert.Equal(" 1000B002D", Device.Received(" 1000B")(0))

                    ' Maintenance menu: checksums, tuning-completed flag, forced reboot.
                    Dim Steps As New List(Of String) From {"DestSum1", "UpdateSum0", "SetTun", "ResetTun", "Reboot"}
                    For Each StepName As String In Steps
                        Run(Frm, "BeginCommProc", Nested(Frm, "ProcIndex", StepName))
                        If StepName <> "Reboot" Then Assert.True(WaitFor(Function() Write.Enabled), StepName)
                    Next
                    Assert.True(WaitFor(Function() Device.Received(" 9FFFF").Count = 1))
                    Assert.Equal(New String() {" 9000603FC00000000"}, Device.Received(" 90006").ToArray())
                    Assert.Equal(New String() {" 10002"}, Device.Received(" 10002").ToArray())
                    Assert.Equal(New String() {" 9000701DC00FF", " 9000701DC0000"}, Device.Received(" 90007").ToArray())
                    Assert.Equal(New String() {" 9F00000FF"}, Device.Received(" 9F000").ToArray())
                    Frm.Close()
                End Sub)
        End Using
    End Sub

#End Region

#Region "Debug parameter snapshot and raw value monitor"

    <Fact>
    Public Sub DebugParam_ReadsEveryParameterBlockOnce_AndShowsIt()
        Using Device As New StandIn("d=00640032", "h=0096")
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89DebugParam()
                    Frm.Show()
                    Assert.True(WaitFor(Function() Ctl(Of Label)(Frm, "lblHSpdSet").Text.Length > 0 AndAlso Device.Received("?70013").Count = 1))
                    Assert.Equal("100", Ctl(Of Label)(Frm, "lblDSpdSet").Text)
                    Assert.Equal("50", Ctl(Of Label)(Frm, "lblDTmsSet").Text)
                    Assert.Equal("150", Ctl(Of Label)(Frm, "lblHSpdSet").Text)
                    For Each Command As String In New String() {"?=", "?A", "?G", "?d", "?f", "?h", "?00010", "?00011", "?00014", "?00016", "?70013"}
                        Assert.Equal(1, Device.Received(Command).Count)
                    Next
                    Frm.Close()
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DebugValue_PollsTheRawValues_AndWritesTheMessageLength()
        ' "[": 5 peaks and 10 currents (bytes), TMS and motor temperature, link, speeds, pump ID,
        ' three sensitivities, a spare word and the controller temperature.
        Dim Measure As String = "[=" & New String("0"c, 30) & "01230045" & "0000" & "0000" & "00" & "0000" & "000A000A000A" & "0000" & "0030"
        Using Device As New StandIn("e=00FA", "D=4B2D640A0BB8140BB8", Measure)
            RunLinked(Device,
                Sub()
                    Dim Frm As New frm89DebugValue()
                    Frm.Show()
                    Assert.True(WaitFor(Function() Ctl(Of Label)(Frm, "lblETempMtr").Text = "250" AndAlso Ctl(Of Label)(Frm, "lblDPumpId").Text.Length > 0), Device.ToString())
                    ' The reads repeat while the monitor is open.
                    Assert.True(WaitFor(Function() Device.Received("?e").Count >= 2))
                    Assert.Equal("75", Ctl(Of Label)(Frm, "lblDTempTms").Text)
                    Assert.Equal("291", Ctl(Of Label)(Frm, "lblSyTempTms").Text)

                    Ctl(Of NumericUpDown)(Frm, "nudLenMsg0").Value = 18
                    Ctl(Of NumericUpDown)(Frm, "nudLenMsg1").Value = 5
                    Ctl(Of Button)(Frm, "btnWriteMsgLen").PerformClick()
                    Assert.True(WaitFor(Function() Device.Received(" 90007").Count = 1))
                    Assert.Equal(" 9000700741205", Device.Received(" 90007")(0))

                    Frm.Close()
                    Dim Polled As Integer = Device.Received("?e").Count
                    WaitFor(Function() False, 300)
                    Assert.InRange(Device.Received("?e").Count, Polled, Polled + 1)
                End Sub)
        End Using
    End Sub

#End Region

End Class

Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' The serial path: the main window's serial link (baud rate scan and switch) and a firmware update
''' of each kind (Firmware.TransM3, TransC28, TransH8 from frm89Firmware), against the device
''' stand-in (stubs/DeviceStandIn) reached through a socat pseudo-terminal. Mono's SerialPort needs
''' stubs/ptyshim preloaded into the test host on a pseudo-terminal (the test project builds it and
''' sets LD_PRELOAD).
''' </summary>
<Collection("WinForms")>
Public Class SerialTests

#Region " Harness "

    ''' <summary>
    ''' The stand-in on a free loopback port and socat linking it to the pseudo-terminal
    ''' /dev/ttyUSB + port (a name Mono lists among the serial ports). Its output is kept.
    ''' </summary>
    Private NotInheritable Class SerialStandIn
        Implements IDisposable

        Private ReadOnly _StandIn As New Process
        Private ReadOnly _Socat As New Process
        Private ReadOnly _Output As New List(Of String)
        Public ReadOnly PortName As String

        Public Sub New(Loader As Boolean, ParamArray Data() As String)
            Assert.True((Environment.GetEnvironmentVariable("LD_PRELOAD") & "").Contains("ptyshim"), "stubs/ptyshim is not preloaded (LD_PRELOAD)")
            Dim Dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until Dir Is Nothing OrElse File.Exists(Path.Combine(Dir.FullName, "stubs", "DeviceStandIn", "bin", "Debug", "net48", "DeviceStandIn.exe"))
                Dir = Dir.Parent
            Loop
            Assert.True(Dir IsNot Nothing, "stubs/DeviceStandIn is not built")
            Dim Probe As New TcpListener(IPAddress.Loopback, 0)
            Probe.Start()
            Dim Port As Integer = CType(Probe.LocalEndpoint, IPEndPoint).Port
            Probe.Stop()
            Dim DataFile As String = Path.GetTempFileName()
            File.WriteAllLines(DataFile, Data)
            PortName = "/dev/ttyUSB" & Port
            Start(_StandIn, "mono", String.Format("""{0}"" {1} --data ""{2}""{3}", Path.Combine(Dir.FullName, "stubs", "DeviceStandIn", "bin", "Debug", "net48", "DeviceStandIn.exe"), Port, DataFile, If(Loader, " --loader", "")))
            Wait(Function() Has("Listening"), "the stand-in listening")
            Start(_Socat, "socat", String.Format("pty,link={0},raw,echo=0 tcp:127.0.0.1:{1}", PortName, Port))
            Wait(Function() Has("== link opened") AndAlso File.Exists(PortName), "socat linking " & PortName)
        End Sub

        Private Sub Start(P As Process, FileName As String, Arguments As String)
            With P.StartInfo
                .FileName = FileName
                .Arguments = Arguments
                .UseShellExecute = False
                .RedirectStandardOutput = True
                .RedirectStandardError = True
            End With
            AddHandler P.OutputDataReceived, Sub(s, e)
                                                 If e.Data Is Nothing Then Return
                                                 SyncLock _Output
                                                     _Output.Add(e.Data)
                                                 End SyncLock
                                             End Sub
            P.Start()
            P.BeginOutputReadLine()
            P.BeginErrorReadLine()
        End Sub

        ''' <summary>Lines the stand-in printed so far that start with Head.</summary>
        Public Function Lines(Head As String) As List(Of String)
            SyncLock _Output
                Return _Output.Where(Function(l) l.StartsWith(Head, StringComparison.Ordinal)).ToList()
            End SyncLock
        End Function

        Private Function Has(Head As String) As Boolean
            Return Lines(Head).Count > 0
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each P As Process In {_Socat, _StandIn}
                Try
                    If Not P.HasExited Then P.Kill()
                    P.WaitForExit(5000)
                Catch ex As InvalidOperationException
                End Try
            Next
            ' A killed socat leaves its link behind.
            File.Delete(PortName)
        End Sub
    End Class

    Private Shared Sub Wait(Condition As Func(Of Boolean), What As String, Optional Ms As Integer = 15000)
        Dim Watch As Stopwatch = Stopwatch.StartNew
        Do Until Condition() OrElse Watch.ElapsedMilliseconds > Ms
            Thread.Sleep(5)
        Loop
        Assert.True(Condition(), "timed out waiting for " & What)
    End Sub

    ''' <summary>The program's main window (MainWindowTests shows it once and keeps its settings).</summary>
    Private Shared Function MainWindow() As Form
        Return CType(GetType(MainWindowTests).GetMethod("Main", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, Nothing), Form)
    End Function

    ''' <summary>
    ''' Opens frm89Firmware on the serial port of Device, picks the firmware with the radio button,
    ''' puts Files in the file boxes from First on, lets Setup adjust the board's transfer object
    ''' (as its property grid would), clicks Transfer and returns the message box texts.
    ''' </summary>
    Private Shared Function TransferByForm(Device As SerialStandIn, Radio As String, First As Integer, Files() As String, Board As String, Setup As Action(Of Object)) As List(Of String)
        Dim Texts As List(Of String) = Nothing
        Dim Kept As New Dictionary(Of String, Byte())
        UiThread.Run(Sub()
               ' The program opens the dialog from its main window, which sets up the settings.
               MainWindow()
               Dim Link As Object = Member(Selronex.GlobalVariable._Config, "Link")
               Dim WasPort As String = Link.PortName
               Link.PortName = Device.PortName
               ' Closing the dialog saves the boards' settings: the saved files are put back afterwards.
               For Each Saved As String In {Selronex.Stp.Config.Path.PathFwSpv, Selronex.Stp.Config.Path.PathFwMtr, Selronex.Stp.Config.Path.PathFwAmb, Selronex.Stp.Config.Path.PathFwDpu}
                   Kept(Saved) = If(File.Exists(Saved), File.ReadAllBytes(Saved), Nothing)
               Next
               Dim F As Form = New Selronex.frm89Firmware
               F.Show()
               CType(Member(F, Radio), RadioButton).Checked = True
               For i As Integer = 0 To Files.Length - 1
                   CType(Member(F, "txtFile0" & (First + i)), TextBox).Text = Files(i)
               Next
               If Setup IsNot Nothing Then Setup(Member(F, Board))
               Try
                   Texts = AnswerBoxes(Sub() Click(F, "btnTrans_Click"))
               Finally
                   F.Close()
                   Link.PortName = WasPort
               End Try
           End Sub)
        For Each Saved As KeyValuePair(Of String, Byte()) In Kept
            If Saved.Value Is Nothing Then File.Delete(Saved.Key) Else File.WriteAllBytes(Saved.Key, Saved.Value)
        Next
        Return Texts
    End Function

#End Region

#Region " Serial link "

    <Fact>
    Public Sub SerialLink_MainWindowScansAndSwitchesBaudRate_ShowsStatus()
        Dim Mode As Integer = Selronex.Stp.Defined.PumpOpMode.Values(3)
        Using Device As New SerialStandIn(False, "m=" & Mode.ToString("X2") & "000000")
            UiThread.Run(Sub()
                   Dim F As Form = MainWindow()
                   ' The link settings of the other tests are put back afterwards.
                   Dim Link As Object = Member(Selronex.GlobalVariable._Config, "Link")
                   Dim Was() As Object = {Link.IsSocketLinked, Link.PortName, Link.Rs485Id}
                   Link.IsSocketLinked = False
                   Link.PortName = Device.PortName
                   Link.Rs485Id = 3
                   Dim Seen As String = Nothing
                   Dim T As New System.Windows.Forms.Timer With {.Interval = 20}
                   Dim Watch As Stopwatch = Stopwatch.StartNew
                   AddHandler T.Tick, Sub()
                                          If (Device.Lines("<- [ID 03] ?m").Count < 2 OrElse Not CType(Member(F, "lblLcdUp"), Label).Text.StartsWith("NORMAL")) AndAlso Watch.ElapsedMilliseconds < 15000 Then Return
                                          T.Stop()
                                          Seen = CType(Member(F, "lblLcdUp"), Label).Text & "|" & CType(Member(F, "btnLink"), Button).Text
                                          Click(F, "btnLink_Click")
                                      End Sub
                   T.Start()
                   Try
                       Click(F, "btnLink_Click")
                   Finally
                       T.Dispose()
                       Link.IsSocketLinked = Was(0)
                       Link.PortName = Was(1)
                       Link.Rs485Id = Was(2)
                   End Try
                   Assert.StartsWith("NORMAL", Seen)
                   Assert.EndsWith("|Disconnect", Seen)
                   Assert.Equal("Link to >>", CType(Member(F, "btnLink"), Button).Text)
               End Sub)
            ' The scan finds the application by " T" (its first entry is a loader's, without the ID),
            ' then switches the baud rate (90008) and polls, both with the RS485 ID again.
            Assert.NotEmpty(Device.Lines("<-  T"))
            Assert.NotEmpty(Device.Lines("<- [ID 03]  90008"))
        End Using
    End Sub

#End Region

#Region " Firmware update "

    <Fact>
    Public Sub FirmwareM3_FromApplication_BootsLoaderAndWritesImage()
        Dim Image As String = Path.GetTempFileName()
        File.WriteAllBytes(Image, Enumerable.Range(0, 40).Select(Function(i) CByte(i)).ToArray())
        Using Device As New SerialStandIn(False)
            Dim Texts As List(Of String) = TransferByForm(Device, "rbtFw00", 0, {Image}, "_Spv",
                Sub(Spv)
                    Spv.Config.SectorFGHISkip = False
                    Spv.Config.WaitTimeFlashModeBoot = 100
                End Sub)
            Assert.Contains(Texts, Function(t) t.Contains("Supervisor firmware transfer is succeeded."))
            Assert.NotEmpty(Device.Lines("<-  90001"))
            Assert.NotEmpty(Device.Lines("<-  zA"))
            ' Download at 00200030 of 0x30 bytes (40 padded with FF), three data packets, reset.
            Assert.Equal({"<- [M3 loader] 0B A1 21 00 20 00 30 00 00 00 30"}, Device.Lines("<- [M3 loader] 0B"))
            Assert.Equal(3, Device.Lines("<- [M3 loader] 13").Count)
            Assert.EndsWith("20 21 22 23 24 25 26 27 FF FF FF FF FF FF FF FF", Device.Lines("<- [M3 loader] 13").Last)
            Assert.Equal({"== M3 reset: 48 flash bytes stored"}, Device.Lines("== M3"))
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareC28_MotorDriver_EchoesLoaderThenApplication()
        Dim Loader As String = Path.GetTempFileName()
        Dim App As String = Path.GetTempFileName()
        ' X00 lines: 15 characters before the hex bytes.
        File.WriteAllLines(Loader, {":000000        1011121314151617", ":000008        18191A1B"})
        File.WriteAllLines(App, {":000000        " & String.Concat(Enumerable.Range(&H40, 30).Select(Function(i) i.ToString("X2")))})
        Using Device As New SerialStandIn(False)
            Dim Texts As List(Of String) = TransferByForm(Device, "rbtFw01", 1, {Loader, App}, "_Mtr",
                Sub(Mtr)
                    Mtr.Config.WaitTimeFirstLoaderBoot = 100
                    Mtr.Config.WaitTimeFlashMemoryErase = 100
                End Sub)
            Assert.Contains(Texts, Function(t) t.Contains("Motor driver firmware transfer is succeeded."))
            Assert.NotEmpty(Device.Lines("<-  90002"))
            ' "A", 12 loader bytes, "A", 30 application bytes, each echoed.
            Dim Echoed As List(Of String) = Device.Lines("<- [C28 loader]")
            Assert.Equal(1 + 12 + 1 + 30, Echoed.Count)
            Assert.Equal("<- [C28 loader] 41 -> 41", Echoed(0))
            Assert.Equal("<- [C28 loader] 1B -> 1B", Echoed(12))
            Assert.Equal("<- [C28 loader] 41 -> 41", Echoed(13))
            Assert.Equal("<- [C28 loader] 5D -> 5D", Echoed.Last)
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareH8_DisplayUnit_SendsCrcBlocksToLoader()
        Dim Flash As String = Path.GetTempFileName()
        ' S2 records: 16 bytes at 8010, 8 bytes at 8200 (two 512-byte blocks), then the end record.
        File.WriteAllLines(Flash, {"S00600004844521B", "S2140080100102030405060708090A0B0C0D0E0F10D3", "S20C008200AAAAAAAAAAAAAAAA21", "S804000000FB"})
        Using Device As New SerialStandIn(True)
            Dim Texts As List(Of String) = TransferByForm(Device, "rbtFw05", 5, {Flash}, "_Dpu", Nothing)
            Assert.Contains(Texts, Function(t) t.Contains("Display unit firmware transfer is succeeded."))
            Assert.Equal({"<- [H8 loader] block 1/2 at 00008000", "<- [H8 loader] block 2/2 at 00008200"}, Device.Lines("<- [H8 loader]"))
            ' Each block's CRC is right: both answered ACK.
            Assert.Equal({"-> 06 01 00 01 00 02", "-> 06 01 00 02 00 02"}, Device.Lines("-> 06 01"))
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareC28_ApplicationShorterThanHeader_ReportsInvalidDataAndSendsNoLoaderBytes()
        Dim Loader As String = Path.GetTempFileName()
        Dim App As String = Path.GetTempFileName()
        File.WriteAllLines(Loader, {":000000        1011121314151617"})
        ' 10 bytes: fewer than the 24-byte application header.
        File.WriteAllLines(App, {":000000        40414243444546474849"})
        Using Device As New SerialStandIn(False)
            Dim Texts As List(Of String) = TransferByForm(Device, "rbtFw01", 1, {Loader, App}, "_Mtr",
                Sub(Mtr) Mtr.Config.WaitTimeFirstLoaderBoot = 100)
            Assert.Equal(1, Texts.Count)
            Assert.Contains("invalid data", Texts(0))
            Assert.Empty(Device.Lines("<- [C28 loader]"))
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareC28_WithoutApplication_ReportsFailureAndSendsNoLoaderBytes()
        Dim Loader As String = Path.GetTempFileName()
        File.WriteAllLines(Loader, {":000000        10111213"})
        ' The stand-in runs as the loader: the C28 update needs the application to boot its loader.
        Using Device As New SerialStandIn(True)
            Dim Texts As List(Of String) = TransferByForm(Device, "rbtFw01", 1, {Loader, Loader}, "_Mtr", Nothing)
            Assert.Equal(1, Texts.Count)
            Assert.Contains("Communication failed.", Texts(0))
            Assert.Empty(Device.Lines("<-  90002"))
            Assert.Empty(Device.Lines("<- [C28 loader]"))
        End Using
    End Sub

#End Region

End Class

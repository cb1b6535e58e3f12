Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports Selronex.Stp.Protocol

''' <summary>
''' The start and the main window. The forms run as the program joins them: the default
''' instances on one UI thread (My.Forms keeps them per thread), linked by socket to the device
''' stand-in (StandIn).
''' </summary>
<Collection("WinForms")>
Public Class MainWindowTests

#Region " Harness "

    ''' <summary>The program's default form instance (My.Forms) of the UI thread.</summary>
    Private Shared Function Frm(Name As String) As Form
        ' Finds the project's My type by its name as a string, through the assembly that holds
        ' frm89Main, so a renamed type fails only when the code runs.
        Dim MyProject As Type = GetType(Selronex.frm89Main).Assembly.GetType("Selronex.My.MyProject")
        ' Forms is a static property, so GetValue takes Nothing; the flags include both NonPublic
        ' and Public, so the property is found whichever of the two it is.
        Dim Forms As Object = MyProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        ' Name must match a property of the Forms object exactly; for an unknown name GetProperty
        ' returns Nothing and the chained GetValue throws. Because the instances are kept per
        ' thread, this must run on the UI thread that owns the window.
        Return CType(Forms.GetType().GetProperty(Name).GetValue(Forms), Form)
    End Function

    ''' <summary>
    ''' Polls Condition while pumping messages, so timers, handlers and BeginInvoke calls on this
    ''' same thread keep running during the wait. The default limit is 15000 ms.
    ''' </summary>
    Private Shared Sub WaitFor(Condition As Func(Of Boolean), What As String, Optional Ms As Integer = 15000)
        Dim Watch As Stopwatch = Stopwatch.StartNew
        ' Condition is tested before any DoEvents, so a condition that is already true returns at
        ' once. The > comparison lets the loop run up to one more 5 ms step past Ms.
        Do Until Condition() OrElse Watch.ElapsedMilliseconds > Ms
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        ' Condition runs once more after the loop, so it is called at least twice and must have no
        ' side effects. A condition that turns true on the last pass still passes.
        Assert.True(Condition(), "timed out waiting for " & What)
    End Sub

    ''' <summary>
    ''' Holds _Stp, _Config and _Log, in that order, as they were right after the main window's
    ''' first Load. Indexes 0 to 2 match the restores in Main.
    ''' </summary>
    Private Shared _Globals() As Object

    ''' <summary>
    ''' The main window, shown once (closing it ends the program). Its handlers hang on the globals
    ''' its Load made, so those are put back when another test class has made new ones since.
    ''' </summary>
    Private Shared Function Main() As Form
        Dim F As Form = Frm("frm89Main")
        ' Only the first call shows the window; later calls reuse the visible one. If the window
        ' was ever shown without this function, _Globals stays Nothing and the restore below
        ' throws.
        If Not F.Visible Then
            F.Show()
            ' Show can return before the window is ready; waiting for _Dialog to report Activated
            ' means the globals captured on the next line are the ones Load made.
            WaitFor(Function() CBool(Member(Member(F, "_Dialog"), "Activated")), "main window shown")
            _Globals = {Selronex.GlobalVariable._Stp, Selronex.GlobalVariable._Config, Selronex.GlobalVariable._Log}
        End If
        ' Runs on every call, the first included, where it writes back the same values. The casts
        ' throw InvalidCastException if a global of another type was stored.
        Selronex.GlobalVariable._Stp = CType(_Globals(0), Selronex.Stp.Protocol.Application.Layer)
        Selronex.GlobalVariable._Config = CType(_Globals(1), Selronex.Stp.Config.Collection)
        Selronex.GlobalVariable._Log = CType(_Globals(2), Selronex.Stp.Log.Collection)
        Return F
    End Function

    Private Shared Function LinkConfig() As Object
        ' Reads Link from whatever _Config holds now, so call it after Main has put the main
        ' window's config back. It returns Object, so callers set its properties by late binding.
        Return Member(Selronex.GlobalVariable._Config, "Link")
    End Function

    ''' <summary>The main window with its link settings pointed at Device by socket (not yet linked).</summary>
    Private Shared Function MainPointedAt(Device As StandIn) As Form
        Dim F As Form = Main()
        ' The With block sets properties on an Object late-bound, so a misspelled property name
        ' fails only when it runs, with a missing-member error.
        With LinkConfig()
            .IsSocketLinked = True
            .IpAddress = "127.0.0.1"
            .IpPort = Device.Port
        End With
        Return F
    End Function

    ''' <summary>
    ''' Links the main window to Device by socket (btnLink), runs Script once the status is read,
    ''' then disconnects with the same button. Link returns only after the disconnect.
    ''' </summary>
    Private Shared Sub Linked(Device As StandIn, Script As Action(Of Form))
        ' The link settings now aim at Device's loopback port; nothing is linked until btnLink is
        ' clicked below.
        Dim F As Form = MainPointedAt(Device)
        ' Set inside the Tick handler, where a thrown exception would reach the message loop
        ' rather than the caller of this method.
        Dim Failure As Exception = Nothing
        ' Started before the link click, so the 15000 ms limit also covers the time the link takes
        ' to come up.
        Dim Watch As Stopwatch = Stopwatch.StartNew
        ' A Windows Forms timer raises Tick on this thread, so it fires only while the link loop
        ' inside the Click below pumps messages.
        Dim T As New System.Windows.Forms.Timer With {.Interval = 20}
        ' The link loop (ProcComm) must go on until the status is read, so the script starts from a
        ' later tick, not by waiting inside this one.
        AddHandler T.Tick, Sub()
                               ' The tick returns until the layer is activated and Device has
                               ' received at least two "?10104" requests. After 15000 ms it goes
                               ' on anyway, and the assertion below then fails with "linked".
                               If Not (Selronex.GlobalVariable._Stp.IsActivated AndAlso Device.Received("?10104").Count >= 2) AndAlso Watch.ElapsedMilliseconds < 15000 Then Return
                               ' Stopped first: Script's WaitFor pumps messages, and a running
                               ' timer would enter this handler again inside that wait.
                               T.Stop()
                               Try
                                   Assert.True(Selronex.GlobalVariable._Stp.IsActivated, "linked")
                                   Script(F)
                               Catch ex As Exception
                                   ' Stored rather than thrown, so the Finally still disconnects
                                   ' and the error comes out only after the link loop has ended.
                                   Failure = ex
                               Finally
                                   ' The same button disconnects. It is skipped when the layer has
                                   ' already aborted, for example after a script unlinked the
                                   ' window itself, so the button is not pressed again while it
                                   ' reads "Link to >>".
                                   If Not Selronex.GlobalVariable._Stp.IsAborted Then Click(F, "btnLink_Click")
                               End Try
                           End Sub
        ' The timer must be running before the click, because the click does not return until the
        ' Finally above has disconnected.
        T.Start()
        Click(F, "btnLink_Click")
        T.Dispose()
        ' ExceptionDispatchInfo rethrows with the stack trace taken where the error happened, so a
        ' failed assertion in Script fails the test at its own line.
        If Failure IsNot Nothing Then ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    Private Shared Function Ctl(F As Form, Name As String) As Control
        ' Throws InvalidCastException when the named member is not a Control, and fails when it is
        ' Nothing or does not exist.
        Return CType(Member(F, Name), Control)
    End Function

#End Region

#Region " Start "

    ''' <summary>
    ''' Builds the application object and runs its splash and main form steps directly, with no
    ''' application message loop, then checks each form shows what it loads.
    ''' </summary>
    <Fact>
    Public Sub Start_SplashThenMainWindow_WithResources()
        UiThread.Run(Sub()
               Dim AppType As Type = GetType(Selronex.frm89Main).Assembly.GetType("Selronex.My.MyApplication")
               ' The True argument lets Activator use a non-public parameterless constructor.
               Dim App As Object = Activator.CreateInstance(AppType, True)
               Calls(App, "OnCreateSplashScreen")
               Calls(App, "OnCreateMainForm")
               Assert.IsType(Of Selronex.frm89Splash)(Member(App, "SplashScreen"))
               ' MainForm must be the very default instance My.Forms gives on this thread, not a
               ' second frm89Main.
               Assert.Same(Frm("frm89Main"), Member(App, "MainForm"))

               Dim Splash As Form = CType(Member(App, "SplashScreen"), Form)
               ' Shown, so the splash's background image and version label are set before they are
               ' checked.
               Splash.Show()
               Assert.NotNull(Splash.BackgroundImage)
               Assert.StartsWith("Version ", Ctl(Splash, "lblVer").Text)
               Splash.Close()

               ' Goes through Main, so the shared main window is shown and its globals captured if
               ' no earlier test has done so.
               Dim F As Form = Main()
               Assert.Equal("Link to >>", Ctl(F, "btnLink").Text)
               Assert.NotNull(F.Icon)
           End Sub)
    End Sub

#End Region

#Region " Link and status "

    ''' <summary>
    ''' A status with two messages runs through the LCD lines while linked, then the same window is
    ''' checked once the link has ended.
    ''' </summary>
    <Fact>
    Public Sub LinkBySocket_ShowsStatus_ThenUnlinks()
        ' Mode code of entry 3 (NORMAL), one warning bit, two messages (codes 1 and 2).
        Dim Mode As Integer = Selronex.Stp.Defined.PumpOpMode.Values(3)
        ' X2 gives two uppercase hex digits, so a mode value of 10 would build "m=0A0001020102".
        Using Device As New StandIn("m=" & Mode.ToString("X2") & "0001" & "02" & "01" & "02")
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      ' The lower line reading "1/2 " means the first of the two
                                      ' messages has been shown.
                                      WaitFor(Function() Ctl(F, "lblLcdLo").Text.StartsWith("1/2 "), "message line")
                                      ' UP scrolls to the next message and from the last one back to the first.
                                      Dim Up As Object = [Enum].ToObject(GetType(Selronex.frm89Main.SwitchIndex), 3)
                                      Calls(F, "OperateSwitchFunction", Up, False)
                                      Assert.StartsWith("2/2 ", Ctl(F, "lblLcdLo").Text)
                                      Calls(F, "OperateSwitchFunction", Up, False)
                                      Assert.StartsWith("1/2 ", Ctl(F, "lblLcdLo").Text)
                                      Assert.Equal("Disconnect", Ctl(F, "btnLink").Text)
                                      Assert.StartsWith("NORMAL", Ctl(F, "lblLcdUp").Text)
                                      Assert.True(Ctl(F, "lblLcdWarn").Visible)
                                      Assert.Contains("Warning Message:", Ctl(F, "lblWarnList").Text)
                                  End Sub)
                   ' Linked has returned, so the window is unlinked; Main also puts the globals
                   ' back.
                   Dim M As Form = Main()
                   Assert.Equal("Link to >>", Ctl(M, "btnLink").Text)
                   Assert.Equal(String.Empty, Ctl(M, "lblLcdUp").Text)
                   ' Two or more "?m" requests show that the status was requested more than once
                   ' during the link.
                   Assert.True(Device.Received("?m").Count >= 2)
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FreshStart_IsNotLinked_ExitIsAllowed()
        UiThread.Run(Sub()
               Dim F As Form = Main()
               ' The globals as the main window's Load makes them at start, before any link.
               Selronex.GlobalVariable.InitializeGlobalVariable()
               Dim Closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
               ' Calls the closing handler directly instead of Close, so the shared main window
               ' stays open for later tests; Cancel left False means an exit would be allowed.
               Calls(F, "frmObj_FormClosing", F, Closing)
               Assert.False(Closing.Cancel)
           End Sub)
    End Sub

    <Fact>
    Public Sub ManualSend_RepeatWhileUnlinked_EndsWhenUnchecked()
        Using Dev As New StandIn()
            UiThread.Run(Sub()
                   ' The window points at Dev but is never linked, so the manual send must open
                   ' the socket itself.
                   Dim F As Form = MainPointedAt(Dev)
                   Ctl(F, "cboManu00").Text = "?V"
                   Dim Repeat As CheckBox = CType(Ctl(F, "chkManu00"), CheckBox)
                   Repeat.Checked = True
                   ' The window must take input while the row repeats: a timer unchecks Repeat.
                   Dim T As New System.Windows.Forms.Timer With {.Interval = 20}
                   ' Keeps Repeat checked while fewer than three "?V" requests have arrived:
                   ' counts 0, 1 and 2 leave it True, and 3 clears it, which ends the repeat.
                   AddHandler T.Tick, Sub() Repeat.Checked = Dev.Received("?V").Count < 3
                   T.Start()
                   ' Row 0 is picked by passing btnManu00 as the sender. The handler runs the
                   ' repeat itself and returns only once the box is unchecked, so the timer can be
                   ' disposed right after.
                   Calls(F, "btnManu_Click", Ctl(F, "btnManu00"), EventArgs.Empty)
                   T.Dispose()
                   ' Dev received requests though the window never linked; once the repeat ends,
                   ' the socket must be closed and the layer aborted.
                   Assert.False(Member(Selronex.GlobalVariable._Stp.Socket, "_TcpClient").Connected)
                   Assert.True(Selronex.GlobalVariable._Stp.IsAborted)
               End Sub)
        End Using
    End Sub

#End Region

#Region " Operation "

    <Fact>
    Public Sub PumpStartStopReset_WriteOperationCommands_NakShowsInvalidStart()
        ' The stand-in refuses the operation command (NAK), as the device refuses an operation it cannot take.
        Using Device As New StandIn("NAK E=")
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      ' The three handlers run in a fixed order, which the
                                      ' Distinct check below depends on.
                                      For Each Handler As String In {"tsmiOprPumpStart_Click", "tsmiOprPumpStop_Click", "tsmiOprPumpReset_Click"}
                                          ' The count before each click, so the wait below needs a
                                          ' request newer than the ones already seen.
                                          Dim Before As Integer = Device.Received(" E").Count
                                          Click(F, Handler)
                                          ' The wait also requires the cursor to be back to
                                          ' Default, so the next click does not start while the
                                          ' previous command is still under way.
                                          WaitFor(Function() Device.Received(" E").Count > Before AndAlso F.Cursor = Cursors.Default, Handler)
                                      Next
                                      With Selronex.GlobalVariable._Stp.Data.PumpOperation
                                          ' Distinct keeps the order in which entries first
                                          ' appear, so the array must hold start, stop and reset
                                          ' in that order, built from the codes PumpOperation
                                          ' holds.
                                          Assert.Equal(New String() {" E" & .StartCode, " E" & .StopCode, " E" & .ResetCode}, Device.Received(" E").Distinct().ToArray)
                                      End With
                                      ' A refused start shows its message on the lower line and holds it there.
                                      Click(F, "tsmiOprPumpStart_Click")
                                      WaitFor(Function() Ctl(F, "lblLcdLo").Text = Selronex.Stp.Defined.ShortMessage.InvalidStart, "invalid start shown")
                                  End Sub)
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SecondSpeedOnOff_AndTuning_WriteTheirCommands()
        Using Device As New StandIn()
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      Click(F, "tsmiOprSpd2nd_Click")
                                      ' Count = 1 exactly, so the single click must send exactly
                                      ' one " 00015" write.
                                      WaitFor(Function() Device.Received(" 00015").Count = 1 AndAlso F.Cursor = Cursors.Default, "second speed on")
                                      Click(F, "tsmiOprSpdOrg_Click")
                                      WaitFor(Function() Device.Received(" 00015").Count = 2 AndAlso F.Cursor = Cursors.Default, "second speed off")
                                      ' Second speed on and off both write " 00015", but they must
                                      ' send different data.
                                      Assert.NotEqual(Device.Received(" 00015")(0), Device.Received(" 00015")(1))
                                      Click(F, "tsmiOprPumpTun_Click")
                                      WaitFor(Function() Device.Received(" 30009").Count = 1 AndAlso F.Cursor = Cursors.Default, "tuning")
                                  End Sub)
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ServiceKeyEnterExit_ReadThenWriteKey()
        ' Device answers the "90100" read with 1234.
        Using Device As New StandIn("90100=1234")
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      Click(F, "tsmiOptServEnter_Click")
                                      WaitFor(Function() Device.Received(" 90100").Count = 1 AndAlso F.Cursor = Cursors.Default, "service key enter")
                                      ' Entering reads the key once, then writes it.
                                      Assert.Equal(1, Device.Received("?90100").Count)
                                      Click(F, "tsmiOptServExit_Click")
                                      WaitFor(Function() Device.Received(" 90100").Count = 2 AndAlso F.Cursor = Cursors.Default, "service key exit")
                                      ' Exiting writes the key again without a second read, so the
                                      ' read count stays at 1.
                                      Assert.Equal(1, Device.Received("?90100").Count)
                                  End Sub)
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub PauseResume_StopsAndRestartsPolling()
        Using Device As New StandIn()
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      Click(F, "tsmiOprCommPause_Click")
                                      ' The pause flag is set by the click itself, before any
                                      ' further message is pumped.
                                      Assert.True(Selronex.GlobalVariable._Stp.IsCommPaused)
                                      Dim Sw As Stopwatch = Stopwatch.StartNew
                                      ' Waits 200 ms before counting, so a request already under
                                      ' way can arrive and is not taken for polling during the
                                      ' pause.
                                      WaitFor(Function() Sw.ElapsedMilliseconds > 200, "pause settles")
                                      Dim Count As Integer = Device.Received("?m").Count
                                      Sw.Restart()
                                      WaitFor(Function() Sw.ElapsedMilliseconds > 400, "paused")
                                      ' No new "?m" request in the next 400 ms shows that polling
                                      ' stopped.
                                      Assert.Equal(Count, Device.Received("?m").Count)
                                      Click(F, "tsmiOprCommResume_Click")
                                      Assert.False(Selronex.GlobalVariable._Stp.IsCommPaused)
                                      ' Any new "?m" request after resume shows that polling has
                                      ' started again.
                                      WaitFor(Function() Device.Received("?m").Count > Count, "polling resumed")
                                  End Sub)
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Stopwatch_RunsAndStops()
        UiThread.Run(Sub()
               Dim F As Form = Main()
               ' The stopwatch runs on this BackgroundWorker; IsBusy turning False marks its end.
               Dim Worker As System.ComponentModel.BackgroundWorker = CType(Member(F, "bgwStw"), System.ComponentModel.BackgroundWorker)
               Click(F, "btnStw_Click")
               ' "00''00'00.000" is the label's reset text, so any other text means it has started
               ' counting.
               WaitFor(Function() Ctl(F, "lblStw").Text <> "00''00'00.000", "stopwatch counting")
               Click(F, "btnStw_Click")
               ' The first click starts it and the second stops it; the stop is complete once the
               ' worker is idle and the button is enabled again.
               WaitFor(Function() Not Worker.IsBusy AndAlso Ctl(F, "btnStw").Enabled, "stopwatch stopped")
               Dim Shown As String = Ctl(F, "lblStw").Text
               ' Sleeps without pumping, then lets any queued update run; an unchanged label shows
               ' that nothing is still writing to it.
               Thread.Sleep(100)
               Application.DoEvents()
               Assert.Equal(Shown, Ctl(F, "lblStw").Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub ManualSend_SendsRawTextAndShowsAnswer()
        Using Device As New StandIn("e=00FA")
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      Ctl(F, "cboManu00").Text = "?e"
                                      ' Sends row 0 directly through SendManual, without the row's
                                      ' button.
                                      Calls(F, "SendManual", 0)
                                      WaitFor(Function() Ctl(F, "txtManu00").Text <> String.Empty, "manual answer")
                                      Assert.Equal(1, Device.Received("?e").Count)
                                      ' The reply set up as "e=00FA" must appear in the row's
                                      ' answer box as " e00FA".
                                      Assert.Contains(" e00FA", Ctl(F, "txtManu00").Text)
                                      ' The row's button must be enabled again once the answer is
                                      ' shown.
                                      Assert.True(Ctl(F, "btnManu00").Enabled)
                                  End Sub)
               End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' With the pump's keep-running function on, unlinking asks first: No keeps the link, Yes unlinks.
    ''' </summary>
    <Fact>
    Public Sub Disconnect_WithKeepRunning_AsksConfirmation()
        ' Where RunInfo89 reads SpvActivatedFunction, found through the library's own parser.
        Dim Data As String = Nothing
        ' Tries each offset from 0 to 400: Probe is i zeros followed by "0002", padded with zeros
        ' to 404 characters, and the first probe that parses with bit value 2 set in
        ' SpvActivatedFunction is kept. For example, i = 3 gives "0000002" before the padding.
        For i As Integer = 0 To 400
            Dim Probe As String = New String("0"c, i) & "0002"
            Dim Info As New Selronex.Stp.Protocol.N1.RunInfo89
            ' The probe counts only if SetReadReceived returns True and the And with 2 leaves 2.
            If Info.SetReadReceived(" 10104" & Probe.PadRight(404, "0"c)) AndAlso (Info.SpvActivatedFunction.Unsigned And 2) = 2 Then
                Data = Probe
                Exit For
            End If
        Next
        ' When no offset sets the bit, the test stops here, before any window is shown.
        Assert.NotNull(Data)
        Using Device As New StandIn("10104=" & Data)
            UiThread.Run(Sub()
                   ' Counts confirmation boxes across both rounds: 1 after the No round, 2 after
                   ' the Yes round.
                   Dim Asked As Integer = 0
                   Linked(Device, Sub(F)
                                      AnswerBoxes(Sub()
                                                      Click(F, "btnLink_Click")
                                                      Assert.Equal("Disconnect", Ctl(F, "btnLink").Text)
                                                      ' After No, the link must still be up: the button
                                                      ' still reads "Disconnect" and the layer has not
                                                      ' aborted.
                                                      Assert.False(Selronex.GlobalVariable._Stp.IsAborted)
                                                  End Sub,
                                                  Function(Box)
                                                      If TypeOf Box Is Selronex.frm89Message Then
                                                          Asked += 1
                                                          Click(Box, "btnNo_Click")
                                                          Return True
                                                      End If
                                                      Return False
                                                  End Function)
                                      Assert.Equal(1, Asked)
                                      ' This time Yes unlinks from inside the script; Linked's
                                      ' Finally then sees IsAborted and does not click btnLink
                                      ' again.
                                      AnswerBoxes(Sub() Click(F, "btnLink_Click"),
                                                  Function(Box)
                                                      If TypeOf Box Is Selronex.frm89Message Then
                                                          Asked += 1
                                                          Click(Box, "btnYes_Click")
                                                          Return True
                                                      End If
                                                      Return False
                                                  End Function)
                                      Assert.Equal(2, Asked)
                                      Assert.True(Selronex.GlobalVariable._Stp.IsAborted)
                                  End Sub)
               End Sub)
        End Using
    End Sub

#End Region

#Region " Dialogs "

    <Fact>
    Public Sub About_ShowsVersionAndWarning()
        UiThread.Run(Sub()
               Dim About As Form = Frm("frm89About")
               About.Show()
               Assert.StartsWith("Version ", Ctl(About, "lblVer").Text)
               ' The warning label must show exactly the text of Legal.Warning.
               Assert.Equal(Selronex.Tellerix.Identity.Legal.Warning, Ctl(About, "lblWarn").Text)
               Assert.NotNull(About.BackgroundImage)
               About.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub PcConfig_ConnectionTest_ReportsApplication_AndRefusedLink()
        Using Device As New StandIn()
            UiThread.Run(Sub()
                   Main()
                   Dim Cfg As Form = Frm("frm89Config")
                   Cfg.Show()
                   ' Socket mode with loopback and Device's port, so the connection test opens
                   ' Device.
                   CType(Ctl(Cfg, "rbtDevSck"), RadioButton).Checked = True
                   Ctl(Cfg, "txtSckAddr").Text = "127.0.0.1"
                   Ctl(Cfg, "txtSckPort").Text = Device.Port.ToString
                   ' Texts collects the texts of the boxes shown during the click; a success must
                   ' be reported, and exactly one " T" must reach Device.
                   Dim Texts As List(Of String) = AnswerBoxes(Sub() Click(Cfg, "btnTest_Click"))
                   Assert.Contains(Texts, Function(t) t.Contains("Succeeded"))
                   Assert.Equal(1, Device.Received(" T").Count)
                   ' A port nothing listens on: the open fails and says so.
                   Dim Free As New TcpListener(IPAddress.Loopback, 0)
                   Free.Start()
                   Ctl(Cfg, "txtSckPort").Text = CType(Free.LocalEndpoint, IPEndPoint).Port.ToString
                   Free.Stop()
                   Texts = AnswerBoxes(Sub() Click(Cfg, "btnTest_Click"))
                   ' The failed open must show exactly one box, and that box must not report
                   ' success.
                   Assert.Single(Texts)
                   Assert.DoesNotContain(Texts, Function(t) t.Contains("Succeeded"))
                   Cfg.Close()
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub PcConfig_ShowsSavedStopBitsAndParity_ApplyKeepsThem()
        UiThread.Run(Sub()
               Main()
               Dim Link As Object = LinkConfig()
               ' Saves the three values so the Finally can put them back and save them, keeping
               ' the changed settings away from later tests.
               Dim Was() As Object = {Link.StopBits, Link.Parity, Link.IsOtherComConfigUsed}
               Link.StopBits = IO.Ports.StopBits.Two
               Link.Parity = IO.Ports.Parity.Even
               Link.IsOtherComConfigUsed = True
               Try
                   Dim Cfg As Form = Frm("frm89Config")
                   Cfg.Show()
                   ' The combo boxes must show the saved values, "2" and "Even", when the form
                   ' opens.
                   Assert.Equal("2 Even", Ctl(Cfg, "cboComStopBits").Text & " " & Ctl(Cfg, "cboComParity").Text)
                   Click(Cfg, "btnApply_Click")
                   ' After Apply, the enum values must still be Two and Even, written as their
                   ' enum names.
                   Assert.Equal("Two Even", Link.StopBits.ToString & " " & Link.Parity.ToString)
               Finally
                   Link.StopBits = Was(0)
                   Link.Parity = Was(1)
                   Link.IsOtherComConfigUsed = Was(2)
                   ' Saves the restored values, so the file on disk also holds the settings from
                   ' before the test.
                   Link.SaveXml(Link, Nothing)
               End Try
           End Sub)
    End Sub

    <Fact>
    Public Sub UserOption_ComParityEven_ReadsBackEven()
        Using Dev As New StandIn()
            ' Runs the action on a window linked to Dev through LinkedFormTests.RunLinked.
            LinkedFormTests.RunLinked(Dev, Sub()
                   Dim Opt As Form = Frm("frm89UserOption")
                   Opt.Show()
                   ' Apply becomes usable only after the read, so this waits for the "?70015"
                   ' request and the enabled button together.
                   WaitFor(Function() Dev.Received("?70015").Count >= 1 AndAlso Ctl(Opt, "btnApply").Enabled, "COM settings read")
                   CType(Ctl(Opt, "tbcOpt"), TabControl).SelectedIndex = 4
                   ' Edit combo 3 of the form's _cboEdit set is set to "Even" on tab 4.
                   Member(Opt, "_cboEdit")(3).Text = "Even"
                   Click(Opt, "btnApply_Click")
                   ' Apply reads, writes the changed block, then reloads all five.
                   WaitFor(Function() Dev.Received(" 70015").Count >= 1 AndAlso Ctl(Opt, "btnApply").Enabled, "COM settings written and reloaded", 15000)
                   ' Value label 3 must read "Even" after the reload, so the write was read back.
                   Assert.Equal("Even", Member(Opt, "_lblValue")(3).Text)
                   Opt.Close()
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Password_CtrlShiftZInPcConfig_RefusesWrongPassword()
        UiThread.Run(Sub()
               Main()
               ' Saved so the test can check afterward that a refused password left service mode
               ' as it was.
               Dim ServiceMode As Boolean = Selronex.GlobalVariable._IsServiceMode
               Dim Cfg As Form = Frm("frm89Config")
               Cfg.Show()
               Dim Shown As Boolean = False
               Dim Texts As List(Of String) = AnswerBoxes(
                   Sub() Calls(Cfg, "frmObj_KeyDown", Cfg, New KeyEventArgs(Keys.Z Or Keys.Control Or Keys.Shift)),
                   Function(Box)
                       If TypeOf Box Is Selronex.frm89Pw Then
                           ' On the first sighting of the box, a wrong password is entered and
                           ' False is returned, so the box stays open while the posted click runs.
                           If Not Shown Then
                               Shown = True
                               Ctl(Box, "txtPw").Text = "not the password"
                               ' Later, so that this tick ends and the next one answers the box it shows.
                               Box.BeginInvoke(New MethodInvoker(Sub() Click(Box, "btnReg_Click")))
                               Return False
                           End If
                           ' On a later sighting, after the refusal, the password box is closed;
                           ' this is the only case that returns True.
                           Box.Close()
                           Return True
                       End If
                       Return False
                   End Function)
               Assert.True(Shown)
               ' One of the shown boxes must carry the InvalidPassword text.
               Assert.Contains(Texts, Function(t) t.Contains(Selronex.Stp.Defined.ShortMessage.InvalidPassword))
               Assert.False(Selronex.GlobalVariable._IsAdminMode)
               Assert.Equal(ServiceMode, Selronex.GlobalVariable._IsServiceMode)
               Cfg.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub MessageList_ShowsCountsOfTheStatus()
        ' Unlike the status in the link test, this one has mode 00 and 0003 where that one had
        ' 0001. The list must count two warnings.
        Using Device As New StandIn("m=00" & "0003" & "02" & "01" & "02")
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      Dim List As Form = Frm("frm89MessageList")
                                      List.Show()
                                      Dim Msg As ToolStripItem = CType(Member(List, "tsslMsg"), ToolStripItem)
                                      ' Concatenating with "" turns a Nothing text into an empty
                                      ' string, so Contains cannot throw before the status bar is
                                      ' first set.
                                      WaitFor(Function() ("" & Msg.Text).Contains("Number Of Message = 2"), "message counts")
                                      Assert.Contains("Number Of Warning = 2", Msg.Text)
                                      List.Close()
                                  End Sub)
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ProtocolPanel_AltEInServiceMode_ReadsLedOutputAndSecondSpeedOption()
        ' The last reply holds sixteen X4 values from 0001 to 0010; for example, i = 16 gives
        ' "0010", the value checked in lblDebugGlobal15.
        Using Device As New StandIn("L=05", "90009=05", "00014=157C00FF1388", "9F001=" & String.Concat(Enumerable.Range(1, 16).Select(Function(i) i.ToString("X4"))))
            UiThread.Run(Sub()
                   ' Saved before the try and restored in the Finally, since the script sets
                   ' service mode both off and on.
                   Dim ServiceMode As Boolean = Selronex.GlobalVariable._IsServiceMode
                   Try
                       Linked(Device, Sub(F)
                                          ' Alt+E opens nothing outside service mode.
                                          Selronex.GlobalVariable._IsServiceMode = False
                                          Calls(F, "LoadDialogByKeyCode", Keys.E)
                                          ' Application.OpenForms must hold no frm89Protocol after
                                          ' Alt+E outside service mode.
                                          Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(x) TypeOf x Is Selronex.frm89Protocol)
                                          Selronex.GlobalVariable._IsServiceMode = True
                                          Calls(F, "LoadDialogByKeyCode", Keys.E)
                                          ' Single throws if no panel opened or if more than one
                                          ' is open.
                                          Dim Panel As Form = Application.OpenForms.Cast(Of Form).Single(Function(x) TypeOf x Is Selronex.frm89Protocol)
                                          Click(Panel, "btnReadLed_Click")
                                          WaitFor(Function() Ctl(Panel, "lblLedVal").Text <> String.Empty, "LED value")
                                          ' Exactly one "?L" request, so reading the LED sent one
                                          ' read only.
                                          Assert.Equal(1, Device.Received("?L").Count)
                                          ' Code 5 is COM2 in the library's OpPort, the copy the program builds.
                                          Click(Panel, "btnOpPortR_Click")
                                          WaitFor(Function() Ctl(Panel, "lblOpPort").Text = "COM2", "operation port name")
                                          ' Option word 00FF is the enabled state, shown beside set 5500 and current 5000.
                                          Click(Panel, "btn2ndSpdR_Click")
                                          WaitFor(Function() Ctl(Panel, "lbl2ndSpdCrnt").Text = "5000", "2nd speed")
                                          Assert.Equal("Enable", Ctl(Panel, "lbl2ndSpdOpt").Text)
                                          ' A write with its text boxes left empty queues nothing and leaves the group usable.
                                          Click(Panel, "btn2ndSpdW_Click")
                                          ' Checked at once, with no wait, because nothing was
                                          ' queued and the group must still be usable.
                                          Assert.True(Ctl(Panel, "btn2ndSpdW").Enabled AndAlso Panel.Cursor = Cursors.Default)
                                          Click(Panel, "btnProfAddrW_Click")
                                          Assert.True(Ctl(Panel, "btnProfAddrW").Enabled AndAlso Panel.Cursor = Cursors.Default)
                                          Click(Panel, "btnSpdSelW_Click")
                                          Assert.True(Ctl(Panel, "btnSpdSelW").Enabled AndAlso Panel.Cursor = Cursors.Default)
                                          ' Debug globals: a write before any read sends nothing (the blank labels
                                          ' would go out as 0000); after a read, unedited variables keep their values.
                                          Ctl(Panel, "txtDebugGlobal00").Text = "1234"
                                          ' This write comes before any read, so it must send
                                          ' nothing; the single write checked at the end shows
                                          ' that it did not.
                                          Click(Panel, "btnDebugGlobalW_Click")
                                          Click(Panel, "btnDebugGlobalR_Click")
                                          WaitFor(Function() Ctl(Panel, "lblDebugGlobal15").Text.Length = 4, "debug globals read")
                                          ' "0010" is 16 in X4 form, the last value of the reply,
                                          ' now in the sixteenth label.
                                          Assert.Equal("0010", Ctl(Panel, "lblDebugGlobal15").Text)
                                          Click(Panel, "btnDebugGlobalW_Click")
                                          WaitFor(Function() Ctl(Panel, "lblDebugGlobal00").Text = "1234", "debug globals written and read back")
                                          ' Exactly one write went out: variable 00 carries the
                                          ' edited 1234, and variables 01 to 15 keep the values
                                          ' read, 0002 to 0010.
                                          Assert.Equal(New String() {" 9F001" & "1234" & String.Concat(Enumerable.Range(2, 15).Select(Function(i) i.ToString("X4")))}, Device.Received(" 9F001").ToArray())
                                          Panel.Close()
                                      End Sub)
                   Finally
                       Selronex.GlobalVariable._IsServiceMode = ServiceMode
                   End Try
               End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Diagnostic_SavesHistoryAndFailureRecorder_ReadsNothingUnlinked()
        ' A new temporary folder for each run, removed with all its contents after the test.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "h7diag" & Guid.NewGuid.ToString("N"))
        ' An empty failure list, and "no failure" (FF) in record block 0.
        Using Device As New StandIn("10109FFFE=00", "101090000=FF")
            UiThread.Run(Sub()
                   Dim Diag As Form = Nothing
                   Linked(Device, Sub(F)
                                      Diag = Frm("frm89Diagnostic")
                                      Diag.Show()
                                      ' Both history and failure recorder files are saved to the
                                      ' temporary folder.
                                      With Member(Selronex.GlobalVariable._Config, "Diagnostic")
                                          .FolderPathHistoryInfo = Folder
                                          .FolderPathFailureRecorder = Folder
                                      End With
                                      Click(Diag, "btnHistRead_Click")
                                      WaitFor(Function() Ctl(Diag, "btnHistRead").Enabled, "history read")
                                      ' Reading the history must send exactly three "?1000A"
                                      ' requests.
                                      Assert.Equal(3, Device.Received("?1000A").Count)
                                      ' Once a save completes, lblMsg holds the saved file's path,
                                      ' which is then checked on disk.
                                      Dim Saved As String = Ctl(Diag, "lblMsg").Text
                                      Assert.True(File.Exists(Saved), Saved)
                                      Assert.StartsWith("No,Data", File.ReadAllText(Saved))

                                      Click(Diag, "btnFailRecRead_Click")
                                      WaitFor(Function() Ctl(Diag, "btnFailRecRead").Enabled, "failure recorder read")
                                      Saved = Ctl(Diag, "lblMsg").Text
                                      Assert.True(File.Exists(Saved), Saved)
                                      Assert.StartsWith("List,Data", File.ReadAllText(Saved))
                                  End Sub)
                   ' Unlinked, a read sends nothing and says so.
                   Click(Diag, "btnHistRead_Click")
                   Assert.Equal(Selronex.Stp.Defined.ShortMessage.NoCommunication, Ctl(Diag, "lblMsg").Text)
                   Assert.True(Ctl(Diag, "btnHistRead").Enabled)
                   ' Still three requests, so the read while unlinked sent nothing.
                   Assert.Equal(3, Device.Received("?1000A").Count)
                   ' Diag was captured inside the script through the outer variable, so the window
                   ' can still be used after Linked returns.
                   Diag.Close()
               End Sub)
        End Using
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub Camera_TakesAndSavesPictureOfMainWindow()
        ' The folder named in Target is never created here, so the save must create it for the
        ' file to be read back.
        Dim Target As String = Path.Combine(Path.GetTempPath(), "h7cam" & Guid.NewGuid.ToString("N"), "shot.png")
        UiThread.Run(Sub()
               Dim F As Form = Main()
               Dim Cam As Form = Frm("frm89Camera")
               Cam.Show()
               Dim Pic As PictureBox = CType(Ctl(Cam, "picView"), PictureBox)
               ' The view holds a picture of the main window at the window's own size.
               Assert.Equal(F.Size, Pic.Image.Size)
               ' SaveImage must return the path it saved to.
               Assert.Equal(Target, Calls(Cam, "SaveImage", Target))
               ' Using disposes the image, so the file is no longer in use when the folder is
               ' deleted.
               Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(Target)
                   Assert.Equal(F.Size, Img.Size)
               End Using
               Cam.Close()
           End Sub)
        Directory.Delete(Path.GetDirectoryName(Target), True)
    End Sub

    <Fact>
    Public Sub PumpInformation_ExportsStpFile()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "h7stp" & Guid.NewGuid.ToString("N"))
        ' Condition read as "A" characters: the file name takes the pump model from it.
        Using Device As New StandIn("101090000=FF", "10109FFFE=00", "{=" & String.Concat(Enumerable.Repeat("41", 34)))
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      Dim Info As Form = Frm("frm89Info")
                                      Info.Show()
                                      ' Created here, unlike in the camera test, so export can
                                      ' place its file straight into the folder.
                                      Directory.CreateDirectory(Folder)
                                      Member(Selronex.GlobalVariable._Config, "Info").PathStp = Folder
                                      Dim Saved As Boolean = False
                                      ' The save dialog proposes <model>_<serial>_<time>.stp in the folder; Save takes it.
                                      AnswerBoxes(Sub()
                                                      Click(Info, "tsmiOptExport_Click")
                                                      ' Waits up to 20000 ms for a Save click and exactly
                                                      ' one .stp file in the folder.
                                                      WaitFor(Function() Saved AndAlso Directory.GetFiles(Folder, "*.stp").Length = 1, "stp file", 20000)
                                                  End Sub,
                                                  Function(Box)
                                                      ' Finds the box's Save button by its text with any
                                                      ' "&" removed, so a mnemonic marker does not stop
                                                      ' the match.
                                                      Dim Save As Button = AllControls(Box).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Save")
                                                      ' Boxes without a Save button return False and are
                                                      ' not answered here.
                                                      If Save Is Nothing Then Return False
                                                      Saved = True
                                                      Save.PerformClick()
                                                      Return True
                                                  End Function)
                                      Dim Lines() As String = File.ReadAllLines(Directory.GetFiles(Folder, "*.stp")(0))
                                      ' The first two lines of the file start with quoted "Model:
                                      ' " and "S/N: " fields.
                                      Assert.StartsWith("""Model: ", Lines(0))
                                      Assert.StartsWith("""S/N: ", Lines(1))
                                      ' The export must have read "?V", "?U" and "?c" at least
                                      ' once each.
                                      Assert.True(Device.Received("?V").Count >= 1 AndAlso Device.Received("?U").Count >= 1 AndAlso Device.Received("?c").Count >= 1)
                                      Info.Close()
                                  End Sub)
               End Sub)
        End Using
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub UserOption_ReadsFiveBlocks_AndWritesOperationPort()
        Using Device As New StandIn("90009=05")
            UiThread.Run(Sub()
                   Linked(Device, Sub(F)
                                      Dim Opt As Form = Frm("frm89UserOption")
                                      Opt.Show()
                                      ' Opening the form must request all five blocks; each one is
                                      ' waited for separately.
                                      For Each Cmd As String In {"?90009", "?00010", "?00014", "?70013", "?70015"}
                                          WaitFor(Function() Device.Received(Cmd).Count >= 1, Cmd)
                                      Next
                                      ' Code 05 returned for "90009" must appear as "COM2" in both
                                      ' the value label and the edit combo of row 0.
                                      WaitFor(Function() Member(Opt, "_lblValue")(0).Text = "COM2", "operation port name")
                                      Assert.Equal("COM2", Member(Opt, "_cboEdit")(0).Text)
                                      Click(Opt, "tsmiDbg5_Click")
                                      ' The debug menu item must write " 90009" exactly once.
                                      WaitFor(Function() Device.Received(" 90009").Count = 1, "operation port write")
                                      Opt.Close()
                                  End Sub)
               End Sub)
        End Using
    End Sub

#End Region

End Class

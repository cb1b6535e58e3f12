Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' The one UI thread of all the test classes: forms, the program's default instances (My.Forms
''' keeps them per thread) and the STP layer's callbacks stay on one thread, as in the program.
''' Mono's WindowsFormsSynchronizationContext posts through one static control owned by the first
''' thread that made a control, so this thread posts through a control of its own instead.
''' </summary>
Friend Module UiThread

    Private ReadOnly _Lock As New Object()
    Private _Work As Concurrent.BlockingCollection(Of Action)
    Private _Thread As Thread
    Private _Context As ControlContext

    ''' <summary>Runs Body on the UI thread and rethrows what it throws.</summary>
    Friend Sub Run(ByVal Body As Action)
        Dim Work As Concurrent.BlockingCollection(Of Action)
        SyncLock _Lock
            If _Thread Is Nothing Then
                _Work = New Concurrent.BlockingCollection(Of Action)
                Dim Queue As Concurrent.BlockingCollection(Of Action) = _Work
                _Thread = New Thread(Sub() Serve(Queue)) With {.IsBackground = True}
                _Thread.SetApartmentState(ApartmentState.STA)
                _Thread.Start()
            End If
            Work = _Work
        End SyncLock
        Dim Failure As ExceptionDispatchInfo = Nothing
        ' Not disposed: a body that overruns still sets it later.
        Dim Done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Dim Before As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
                     Try
                         SynchronizationContext.SetSynchronizationContext(_Context)
                         Body()
                     Catch ex As Exception
                         Failure = ExceptionDispatchInfo.Capture(ex)
                     Finally
                         StopAnswering()
                         ' The forms the test left open go with it; the main window stays for the other tests.
                         For Each Left As Form In Application.OpenForms.Cast(Of Form)().Except(Before).Where(Function(f) TypeOf f IsNot Selronex.frm89Main).ToArray()
                             Left.Dispose()
                         Next
                         Done.Set()
                     End Try
                 End Sub)
        If Not Done.Wait(120000) Then
            ' The dialogs the test waits in are cancelled, so that it ends and the thread serves the next test.
            ' A thread that never came to serve (no context yet) is left at once.
            Dim Context As ControlContext = _Context
            If Context IsNot Nothing Then
                Context.Post(Sub(State)
                                 For Each Modal As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToArray()
                                     Modal.DialogResult = DialogResult.Cancel
                                 Next
                             End Sub, Nothing)
            End If
            If Context Is Nothing OrElse Not Done.Wait(60000) Then
                ' The hung thread is left behind; the next test gets a thread of its own.
                SyncLock _Lock
                    _Thread = Nothing
                End SyncLock
            End If
            Throw New TimeoutException("the UI thread did not finish")
        End If
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    Private Sub Serve(ByVal Work As Concurrent.BlockingCollection(Of Action))
        WindowsFormsSynchronizationContext.AutoInstall = False
        Dim Marshal As New Control()
        Marshal.CreateControl()
        _Context = New ControlContext(Marshal)
        SynchronizationContext.SetSynchronizationContext(_Context)
        Do
            Dim Item As Action = Nothing
            If Work.TryTake(Item, 10) Then
                Item()
            Else
                Application.DoEvents()
            End If
        Loop
    End Sub

    Private _Answer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Answers the file dialog the form opens next (Storage.Dialog's modal Save/Open dialog) with
    ''' FilePath: a UI-thread timer types the name into the dialog and presses its accept button,
    ''' and presses again on a later tick while the dialog stays open, however slow it is to come up
    ''' or to take the name; a box the dialog raises is confirmed the same way. It stops once the
    ''' dialog has closed, or at the next call or the end of the test's Run.
    ''' </summary>
    Friend Sub AnswerFileDialog(ByVal FilePath As String)
        StopAnswering()
        Dim Tick As New System.Windows.Forms.Timer With {.Interval = 100}
        _Answer = Tick
        Dim Pressing As New List(Of Form)
        Dim Pressed As Boolean = False
        AddHandler Tick.Tick,
            Sub()
                Dim Dialogs As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.DialogResult = DialogResult.None AndAlso Not f.GetType().FullName.StartsWith("Selronex.")).ToList()
                If Pressed AndAlso Dialogs.Count = 0 Then Tick.Stop()
                For Each Dlg As Form In Dialogs.Except(Pressing)
                    Dim Accept As Button = AllControls(Dlg).OfType(Of Button)().FirstOrDefault(Function(b) {"Save", "Open", "OK"}.Contains(b.Text.Replace("&", "")))
                    If Accept Is Nothing Then Continue For
                    Dim Name As ComboBox = AllControls(Dlg).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    ' The dialog starts in the given folder, else in the one it last showed, else on the
                    ' Desktop, and refuses any name while its folder is missing: its Personal place
                    ' (HOME) is chosen first.
                    Dim Personal As Control = AllControls(Dlg).FirstOrDefault(Function(c) c.GetType().Name = "PopupButton" AndAlso c.Text = "Personal")
                    Pressing.Add(Dlg)
                    Pressed = Pressed OrElse Name IsNot Nothing
                    ' Pressed after this tick returns, so that the next ticks answer a box the press raises.
                    Dlg.BeginInvoke(New Action(Sub()
                                                   Try
                                                       If Personal IsNot Nothing Then Calls(Personal, "OnClick", EventArgs.Empty)
                                                       If Name IsNot Nothing Then Name.Text = FilePath
                                                       Accept.PerformClick()
                                                   Catch ex As Exception
                                                       ' Tried again: the dialog keeps its recent files under HOME, which other runs write too.
                                                   Finally
                                                       Pressing.Remove(Dlg)
                                                   End Try
                                               End Sub))
                    Return
                Next
            End Sub
        Tick.Start()
    End Sub

    Private Sub StopAnswering()
        If _Answer IsNot Nothing Then _Answer.Dispose()
        _Answer = Nothing
    End Sub

    Friend Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Friend Function Member(Target As Object, Name As String) As Object
        Dim T As Type = Target.GetType()
        Do
            Dim F As FieldInfo = T.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If F IsNot Nothing Then Return F.GetValue(Target)
            Dim P As PropertyInfo = T.GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If P IsNot Nothing Then Return P.GetValue(Target)
            T = T.BaseType
        Loop
    End Function

    Friend Function Calls(Target As Object, Name As String, ParamArray Args() As Object) As Object
        Dim M As MethodInfo = Target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).First(Function(x) x.Name = Name AndAlso x.GetParameters().Length = Args.Length)
        Try
            Return M.Invoke(Target, Args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    Friend Sub Click(Target As Object, Handler As String)
        Calls(Target, Handler, Target, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Answers the next modal boxes while Action runs: a message box is closed with Yes/OK and its
    ''' text kept; a form the caller names is handed to OnForm.
    ''' </summary>
    Friend Function AnswerBoxes(Action As Action, Optional OnForm As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim Texts As New List(Of String)
        Dim T As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler T.Tick, Sub()
                               For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If F.GetType().Name = "MessageBoxForm" AndAlso F.Visible Then
                                       Texts.Add(String.Join("|", F.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(F)))))
                                       F.DialogResult = DialogResult.Yes
                                       F.Close()
                                       Return
                                   End If
                               Next
                               ' One box a tick: the form under a message box waits for the next.
                               For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If OnForm IsNot Nothing AndAlso F.Visible AndAlso OnForm(F) Then
                                       OnForm = Nothing
                                       Return
                                   End If
                               Next
                           End Sub
        T.Start()
        Try
            Action()
        Finally
            T.Dispose()
        End Try
        Return Texts
    End Function

    ''' <summary>Posts and sends through Control.BeginInvoke/Invoke of a control of the UI thread.</summary>
    Private NotInheritable Class ControlContext
        Inherits SynchronizationContext
        Private ReadOnly _Target As Control
        Public Sub New(ByVal Target As Control)
            _Target = Target
        End Sub
        Public Overrides Sub Post(ByVal d As SendOrPostCallback, ByVal state As Object)
            _Target.BeginInvoke(d, New Object() {state})
        End Sub
        Public Overrides Sub Send(ByVal d As SendOrPostCallback, ByVal state As Object)
            _Target.Invoke(d, New Object() {state})
        End Sub
        Public Overrides Function CreateCopy() As SynchronizationContext
            Return Me
        End Function
    End Class

End Module

''' <summary>
''' The device stand-in (stubs/DeviceStandIn) as a process on a free loopback port, started with the
''' given start values ("KEY=DATA" lines). Every command it receives is kept ("&lt;- " lines of its
''' output).
''' </summary>
Friend NotInheritable Class StandIn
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
''' Test classes of the program's forms linked to the stand-in: the link as frm89Main's link loop
''' leaves it, and the members the forms are driven through.
''' </summary>
Public MustInherit Class LinkedFormTests

    ''' <summary>
    ''' Runs Body on the shared UI thread after the program's globals are made (InitializeGlobalVariable)
    ''' and the STP layer is linked to the stand-in by socket and activated, as frm89Main's link
    ''' loop leaves it. The layer is stopped afterwards.
    ''' </summary>
    Friend Shared Sub RunLinked(ByVal Device As StandIn, ByVal Body As Action)
        UiThread.Run(
            Sub()
                GlobalVariable.InitializeGlobalVariable()
                With GlobalVariable._Stp
                    .Socket.Settings.IpAddress = "127.0.0.1"
                    .Socket.Settings.IpPort = Device.Port
                    .TransSettings.IsSocketLinked = True
                    Assert.True(.Start(), .FailureMessage)
                    .SetAppLinked()
                    Dim Activated As Boolean = False
                    AddHandler .CommActivated, Sub(sender, e) Activated = True
                    .SetActivated()
                    ' CommActivated reaches the handlers before any form opens, as in the program.
                    Assert.True(WaitFor(Function() Activated), "activated")
                    ' frm89Main polls the run info once linked; the forms wait on its status.
                    .Data.RunInfo89.IsReadRepeated = True
                    .Enqueue(Stp.Protocol.ProcessIndex.ReadRunInfo89)
                End With
                Try
                    Body()
                Finally
                    GlobalVariable._Stp.Stop()
                    GlobalVariable._Stp.Close()
                End Try
            End Sub)
    End Sub

    ''' <summary>Pumps the UI thread until Condition holds; False after Milliseconds.</summary>
    Protected Shared Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Milliseconds As Integer = 8000) As Boolean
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
    Protected Shared Function Ctl(Of T)(ByVal Owner As Object, ByVal Name As String) As T
        Dim Prop As PropertyInfo = Owner.GetType().GetProperty(Name, Members)
        If Prop IsNot Nothing Then Return CType(Prop.GetValue(Owner, Nothing), T)
        Return CType(Owner.GetType().GetField(Name, Members).GetValue(Owner), T)
    End Function

    ''' <summary>Calls a form's own (private) method or handler.</summary>
    Protected Shared Function Run(ByVal Owner As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Dim Method As MethodInfo = Owner.GetType().GetMethods(Members).First(
            Function(m) m.Name = Name AndAlso m.GetParameters().Length = Args.Length AndAlso
                m.GetParameters().Select(Function(p, i) Args(i) Is Nothing OrElse p.ParameterType.IsInstanceOfType(Args(i)) OrElse p.ParameterType.IsEnum).All(Function(b) b))
        Return Method.Invoke(Owner, Args)
    End Function

    ''' <summary>A nested enum member of a form, e.g. ProcIndex.Reboot.</summary>
    Protected Shared Function Nested(ByVal Owner As Object, ByVal EnumName As String, ByVal Member As String) As Object
        Return [Enum].Parse(Owner.GetType().GetNestedType(EnumName, Members), Member)
    End Function

End Class

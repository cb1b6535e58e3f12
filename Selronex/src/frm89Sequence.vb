' Runs a pump in two ways. A timed loop presses the main form's Start and Stop switches for set
' numbers of seconds and repeats that cycle. A script runner, Sequence.Control, steps through text
' lines. When the runner raises ProcessRequired, this form loads the device data and queues a
' protocol request. When the device reports a read, write or manual reply as completed, the form
' calls SetExternalProcessCompleted so the runner can move on. The loop's settings live in a deep
' copy of the global sequence config, which is copied back and saved only when the form closes.
Option Explicit On
Option Strict On
Option Infer Off
Imports Selronex.Stp

Public Class frm89Sequence
    ''' <summary>
    ''' Working copy of the global sequence settings. SetConfig fills it from the controls when a
    ''' timed run starts, and SaveConfig writes it back.
    ''' </summary>
    Private _Cf As Config.Sequence
    ''' <summary>
    ''' Current phase of the timed loop, which RunSequence moves from Start to Stop and back, then
    ''' to Fin.
    ''' </summary>
    Private _SimpleSeq As SimpleSeq
    ''' <summary>
    ''' Number of finished Start+Stop cycles, counted at the end of each Stop phase.
    ''' </summary>
    Private _RepeatCnt As Integer
    ''' <summary>
    ''' Time the current phase began; RunSequence measures elapsed seconds from it.
    ''' </summary>
    Private _DtBase As DateTime

    Private _Seq As Sequence.Control = New Sequence.Control(8, 4, 4)
    Private WithEvents tmrSeq As Timer
    Private WithEvents tsslInfo As ToolStripStatusLabel

    ''' <summary>
    ''' Phases of the timed loop. Stop is bracketed because it is a Visual Basic keyword.
    ''' </summary>
    Private Enum SimpleSeq As Integer
        Start = 0
        [Stop] = 1
        Fin = 2
    End Enum

#Region "Form Event Procedures"
    Private Sub frmObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Initialize()
    End Sub
    Private Sub frmObj_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The timer is stopped before the form goes away, so no Tick can call RunSequence on a
        ' closing form.
        Me.tmrSeq.Stop()
    End Sub
    Private Sub frmObj_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.SaveConfig()

        ' The global data objects outlive this form, so their handlers must be removed here or
        ' they would keep calling into a disposed form.
        Me.InitializeEventHandler(False)
        Me.Dispose()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub
    Private Sub btnSeqStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqStart.Click
        Me.StartSequence()
    End Sub
    Private Sub btnSeqStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqStop.Click
        Me.StopSequence()
    End Sub

    ''' <summary>
    ''' Attached by hand in InitializeStatusStrip. The track bar runs 25 to 100, so opacity ranges
    ''' from 0.25 to 1.0; for example, 60 gives 0.6.
    ''' </summary>
    Private Sub trbOpacity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Opacity = Convert.ToDouble(DirectCast(sender, TrackBar).Value) / 100.0
    End Sub
    Private Sub tmrSeq_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSeq.Tick
        Me.RunSequence()
    End Sub

#End Region

#Region "Sequence Event Procedures"
    Private Sub Seq_SystemUpdated(ByVal sender As System.Object, ByVal e As System.EventArgs, _
            ByVal Index As Sequence.SystemUpdatedIndex)

        Select Case Index
            Case Sequence.SystemUpdatedIndex.SyntaxError
                ' The run ends at the row that failed; the row number is shown.
                Me.tsslInfo.Text = String.Format("Error: row {0}", Me._Seq.Row)

            Case Sequence.SystemUpdatedIndex.SystemInitialized

            Case Sequence.SystemUpdatedIndex.IndexUpdated
                ' Row appears to count from 1 while the list counts from 0, so row 3 highlights
                ' list item 2. lstSeq holds the lines as loaded from the file, so the highlight
                ' matches txtSeq only while its lines match that file.
                Me.lstSeq.SelectedIndex = Me._Seq.Row - 1

        End Select
    End Sub

    Private Sub Seq_ProcessRequired(ByVal sender As System.Object, ByVal e As System.EventArgs, _
            ByVal Index As Sequence.ProcessRequiredIndex)

        Select Case Index
            Case Sequence.ProcessRequiredIndex.LogStart
                GlobalVariable._Log.Serv.PumpSt = GlobalVariable._Stp.Data.ModFonctWithWarning
                GlobalVariable._Log.Serv.RunInfo = GlobalVariable._Stp.Data.RunInfo89
                GlobalVariable._Log.Serv.Start()
                ' The logger starts at once, so the row is released here.
                Me._Seq.SetExternalProcessCompleted()

            Case Sequence.ProcessRequiredIndex.LogStop
                GlobalVariable._Log.Serv.Stop()
                Me._Seq.SetExternalProcessCompleted()

            Case Sequence.ProcessRequiredIndex.Manual0
                ' Each Manual case hands the runner's outgoing data for that channel to the
                ' matching Manual item, then queues its exchange. The reply comes back through
                ' Manual_CommProcCompleted.
                GlobalVariable._Stp.Data.Manual(0).SetCommSent(Me._Seq.ManualSent(0))
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.Manual0, True)

            Case Sequence.ProcessRequiredIndex.Manual1
                GlobalVariable._Stp.Data.Manual(1).SetCommSent(Me._Seq.ManualSent(1))
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.Manual1, True)

            Case Sequence.ProcessRequiredIndex.Manual2
                GlobalVariable._Stp.Data.Manual(2).SetCommSent(Me._Seq.ManualSent(2))
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.Manual2, True)

            Case Sequence.ProcessRequiredIndex.PumpReset
                ' Pump commands and speed writes only queue a request here. The row is released
                ' later, by the WriteProcCompleted handler for that data item.
                GlobalVariable._Stp.Data.PumpOperation.SetWriteParamCommandReset()
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WritePumpOperationCommand, True)

            Case Sequence.ProcessRequiredIndex.PumpStart
                GlobalVariable._Stp.Data.PumpOperation.SetWriteParamCommandStart()
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WritePumpOperationCommand, True)

            Case Sequence.ProcessRequiredIndex.PumpStop
                GlobalVariable._Stp.Data.PumpOperation.SetWriteParamCommandStop()
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WritePumpOperationCommand, True)

            Case Sequence.ProcessRequiredIndex.SetSpeedSelection
                GlobalVariable._Stp.Data.SpeedSelection.SetWriteParamIndex(Me._Seq.Speed.SpeedSelectionSetting)
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteSpeedSelection, True)

            Case Sequence.ProcessRequiredIndex.SetSpeedValue
                ' The value written comes from the speed setting held by the runner.
                GlobalVariable._Stp.Data.SpeedSetPoint.SetWriteParam(0, Me._Seq.Speed.SpeedSetting, 4)
                GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteSpeedSetPoint, True)

        End Select
    End Sub

    Private Sub ModFonctWithWarning_ReadProcessCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Device reads complete whether or not a script is running; the mode is passed on only
        ' while the runner is busy.
        If Me._Seq.IsBusy Then
            Me._Seq.Mode.SetCurrentMode(DirectCast(GlobalVariable._Stp.Data.ModFonctWithWarning.PumpOperationMode, Stp.Item.IntItem).Int32)

        End If
    End Sub

    Private Sub RunInfo89_ReadProcessCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me._Seq.IsBusy Then
            ' Feeds the speed read from the device, in Hz, into the runner's speed state.
            Me._Seq.Speed.SetCurrentSpeed(GlobalVariable._Stp.Data.RunInfo89.SpvCurrentSpeed.Hz)

        End If
    End Sub

    Private Sub SecondSpeedSetPoint_WriteProcessCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each write-completed handler releases the row that is waiting on that write.
        Me._Seq.SetExternalProcessCompleted()
    End Sub

    Private Sub SpeedSetPoint_WriteProcessCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        Me._Seq.SetExternalProcessCompleted()
    End Sub

    Private Sub PumpOperationCommand_WriteProcessCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        Me._Seq.SetExternalProcessCompleted()
    End Sub

    Private Sub SpeedSelection_WriteProcessCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        Me._Seq.SetExternalProcessCompleted()
    End Sub

    Private Sub Manual_CommProcCompleted(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The reply goes to the channel of the manual item that answered, and releases the row.
        Dim Index As Integer = Array.IndexOf(GlobalVariable._Stp.Data.Manual, sender)
        Me._Seq.SetManualReceived(DirectCast(sender, Protocol.Base.Manual).ReadReceived, Index)
        Me._Seq.SetExternalProcessCompleted()
    End Sub

#End Region

#Region "Initialize/Terminate such objects as Windows and others"

    Private Sub Initialize()
        ' Kept hidden while settings and position are applied, so the form appears only once it is
        ' set up.
        Me.Hide()

        Me._Cf = New Config.Sequence()
        ' Assigning the WithEvents field connects its Handles tmrSeq.Tick handler. tsslInfo must
        ' exist before InitializeStatusStrip adds it to the strip.
        Me.tmrSeq = New Timer()
        Me.tsslInfo = New ToolStripStatusLabel()

        Me.InitializeEventHandler(True)
        ' InitializeObject must run before InitializeStatusStrip, which reads the opacity set
        ' here. It must also run before ShowConfig, because the numeric ranges need to be in place
        ' before values are loaded.
        Me.InitializeObject()
        Me.InitializeStatusStrip()
        Me.LoadConfig()
        Me.ShowConfig()
    End Sub

    ''' <summary>
    ''' Passing True attaches, and False detaches, the same set of runner and device handlers. Both
    ''' branches must list the same pairs so that closing removes everything that loading added.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            AddHandler Me._Seq.SystemUpdated, AddressOf Me.Seq_SystemUpdated
            AddHandler Me._Seq.ProcessRequired, AddressOf Me.Seq_ProcessRequired

            AddHandler GlobalVariable._Stp.Data.ModFonctWithWarning.ReadProcCompleted, AddressOf Me.ModFonctWithWarning_ReadProcessCompleted
            AddHandler GlobalVariable._Stp.Data.RunInfo89.ReadProcCompleted, AddressOf Me.RunInfo89_ReadProcessCompleted

            AddHandler GlobalVariable._Stp.Data.PumpOperation.WriteProcCompleted, AddressOf Me.PumpOperationCommand_WriteProcessCompleted
            AddHandler GlobalVariable._Stp.Data.SpeedSetPoint.WriteProcCompleted, AddressOf Me.SpeedSetPoint_WriteProcessCompleted
            AddHandler GlobalVariable._Stp.Data.SecondSpeedOption.WriteProcCompleted, AddressOf Me.SecondSpeedSetPoint_WriteProcessCompleted
            AddHandler GlobalVariable._Stp.Data.SpeedSelection.WriteProcCompleted, AddressOf Me.SpeedSelection_WriteProcessCompleted
            For Each Item As Protocol.Base.Manual In GlobalVariable._Stp.Data.Manual
                AddHandler Item.CommProcCompleted, AddressOf Me.Manual_CommProcCompleted
            Next
        Else
            RemoveHandler Me._Seq.SystemUpdated, AddressOf Me.Seq_SystemUpdated
            RemoveHandler Me._Seq.ProcessRequired, AddressOf Me.Seq_ProcessRequired

            RemoveHandler GlobalVariable._Stp.Data.ModFonctWithWarning.ReadProcCompleted, AddressOf Me.ModFonctWithWarning_ReadProcessCompleted
            RemoveHandler GlobalVariable._Stp.Data.RunInfo89.ReadProcCompleted, AddressOf Me.RunInfo89_ReadProcessCompleted

            RemoveHandler GlobalVariable._Stp.Data.PumpOperation.WriteProcCompleted, AddressOf Me.PumpOperationCommand_WriteProcessCompleted
            RemoveHandler GlobalVariable._Stp.Data.SpeedSetPoint.WriteProcCompleted, AddressOf Me.SpeedSetPoint_WriteProcessCompleted
            RemoveHandler GlobalVariable._Stp.Data.SecondSpeedOption.WriteProcCompleted, AddressOf Me.SecondSpeedSetPoint_WriteProcessCompleted
            RemoveHandler GlobalVariable._Stp.Data.SpeedSelection.WriteProcCompleted, AddressOf Me.SpeedSelection_WriteProcessCompleted
            For Each Item As Protocol.Base.Manual In GlobalVariable._Stp.Data.Manual
                RemoveHandler Item.CommProcCompleted, AddressOf Me.Manual_CommProcCompleted
            Next

        End If

    End Sub

    Private Sub InitializeObject()
        With Me
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            .StartPosition = FormStartPosition.Manual
            .Size = New Size(320, 205)
            .AcceptButton = Me.btnSeqStart
            .CancelButton = Me.btnQuit
            .Font = UI.Defined.Font(9.0F)
            .Icon = My.Forms.frm89Main.Icon
            .MaximizeBox = False
            ' Maximized bounds equal the fixed size, so the form's size stays at 320 by 205.
            .MaximizedBounds = New Rectangle(0, 0, .Size.Width, .Size.Height)
            .MinimizeBox = True
            .Text = Defined.FormItem.Title(Defined.FormIndex.Sequence)

            ' Restores the saved position, but centres the form on the primary screen if that
            ' position is no longer on any screen.
            Me.Location = GlobalVariable._Config.Forms.Form(Defined.FormIndex.Sequence).Location
            If Not (UI.Obj.CheckFormLocationOnScreen(Me)) Then
                Me.Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
            End If
            .Opacity = GlobalVariable._Config.Forms.Form(Defined.FormIndex.Sequence).Opacity

            'controls
            Me.pnlSeq.Enabled = False

            With Me.nudStartTime
                .ImeMode = Windows.Forms.ImeMode.Disable
                .Maximum = Convert.ToDecimal(Int32.MaxValue)
                .Minimum = Decimal.Zero
                .Value = .Minimum
                .TextAlign = HorizontalAlignment.Center
            End With

            With Me.nudStopTime
                .ImeMode = Windows.Forms.ImeMode.Disable
                .Maximum = Convert.ToDecimal(Int32.MaxValue)
                .Minimum = Decimal.Zero
                .Value = .Minimum
                .TextAlign = HorizontalAlignment.Center
            End With

            With Me.nudRepeatTime
                .ImeMode = Windows.Forms.ImeMode.Disable
                .Maximum = Convert.ToDecimal(Int32.MaxValue)
                ' The repeat count cannot go below 1, so a timed run always makes at least one
                ' Start+Stop cycle.
                .Minimum = Decimal.One
                .Value = .Minimum
                .TextAlign = HorizontalAlignment.Center
            End With

            Me.chkKeepRot.Checked = False


            Me.btnSeqStop.Enabled = False
            Me.btnSeqAbort.Enabled = False

            ' The timed loop checks its phase and elapsed time every 500 ms, so phase changes land
            ' up to half a second after the set time.
            Me.tmrSeq.Interval = 500

            With Me.btnQuit
                .CausesValidation = False
                .TabStop = False
                .Text = "&Quit"
            End With

            With Me.gbxQuit
                ' The group holding Quit is moved off screen. Quit stays the CancelButton, so Esc
                ' still closes the form.
                .Location = New Point(-.Width, -.Height)
                .Text = String.Empty
            End With

        End With
    End Sub

    Private Sub InitializeStatusStrip()
        With Me.stsInfo
            With .Items
                Dim tsslDummy As New ToolStripStatusLabel()
                With tsslDummy
                    .AutoToolTip = False
                    ' The spring label fills the free space, pushing the opacity slider to the
                    ' right end of the strip.
                    .Spring = True
                    .Text = String.Empty
                End With

                Dim tbrOpacity As New TrackBar()
                With tbrOpacity
                    .BackColor = UI.Defined.ColorStatusStrip
                    .Maximum = 100
                    .Minimum = 25
                    .Orientation = Orientation.Horizontal
                    .TickStyle = TickStyle.None
                    ' Starts the slider at the opacity already set by InitializeObject; 0.8
                    ' becomes 80.
                    .Value = Convert.ToInt32(Me.Opacity * 100.0)
                    .Width = 50      ' orientation : horizontal
                    AddHandler .Scroll, AddressOf Me.trbOpacity_Scroll
                End With

                Dim tsChangeAlpha As New ToolStripControlHost(tbrOpacity)
                With tsChangeAlpha
                    .AutoToolTip = False
                    .ToolTipText = Defined.FormItem.ToolTipTextSlider
                End With

                With Me.stsInfo
                    .AutoSize = False
                    .ShowItemToolTips = True
                    .BackColor = UI.Defined.ColorStatusStrip
                    .Font = UI.Defined.Font(8.0F)
                    .SizingGrip = False
                    .Text = String.Empty
                End With

                ' The strip is cleared first, so only the status text, the spacer and the slider
                ' remain, in that order.
                .Clear()
                .AddRange(New ToolStripItem() {Me.tsslInfo, tsslDummy, tsChangeAlpha})
            End With
        End With
    End Sub

#End Region

#Region "Common Processes"

    Private Sub LoadConfig()
        GlobalVariable._Config.Sequence.Initialize(GlobalVariable._Config.Sequence, Nothing)
        ' A deep clone is used so that edits on this form don't touch the global config until
        ' SaveConfig copies them back.
        Me._Cf = Defined.Method.CloneDeep(Of Config.Sequence)(GlobalVariable._Config.Sequence)
    End Sub

    Private Sub ShowConfig()
        With Me._Cf
            Try
                ' Each value is set separately inside its own Try. A stored value outside the
                ' control's range is dropped, the control keeps its minimum, and the other fields
                ' still load.
                Me.nudStartTime.Value = Convert.ToDecimal(.StartSec)
            Catch ex As Exception
            End Try

            Try
                Me.nudStopTime.Value = Convert.ToDecimal(.StopSec)
            Catch ex As Exception
            End Try

            Try
                Me.nudRepeatTime.Value = Convert.ToDecimal(.RepeatNum)
            Catch ex As Exception
            End Try

            Me.chkKeepRot.Checked = .IsRotationKept
        End With
    End Sub

    Private Sub SetConfig()
        With Me._Cf
            .StartSec = Convert.ToInt32(Me.nudStartTime.Value)
            .StopSec = Convert.ToInt32(Me.nudStopTime.Value)
            .RepeatNum = Convert.ToInt32(Me.nudRepeatTime.Value)
            .IsRotationKept = Me.chkKeepRot.Checked
        End With
    End Sub

    Private Sub SaveConfig()
        ' Stores this form's properties, then replaces the global sequence config with a clone of
        ' the working copy and writes it out as XML.
        GlobalVariable._Config.Forms.Form(Defined.FormIndex.Sequence).SaveFormProperty(Me)
        GlobalVariable._Config.Sequence = Defined.Method.CloneDeep(Of Config.Sequence)(Me._Cf)
        GlobalVariable._Config.Sequence.SaveXml(GlobalVariable._Config.Sequence, Nothing)
    End Sub

    Private Sub StartSequence()
        ' Nothing happens while the device link reports an abort, so the controls stay editable.
        If Not GlobalVariable._Stp.IsAborted Then
            Me.Cursor = Cursors.AppStarting
            Me.btnSeqStart.Enabled = False
            Me.SetObjectEnabled(False)

            Me.tsslInfo.Text = String.Empty

            ' Settings are taken from the controls now, so changes typed before pressing Start
            ' apply to this run.
            Me.SetConfig()
            Me._SimpleSeq = SimpleSeq.Start
            Me._RepeatCnt = 0

            Me._DtBase = DateTime.Now
            ' Runs one step at once, so the first switch press doesn't wait for the first 500 ms
            ' tick.
            Me.RunSequence()
            Me.tmrSeq.Start()

            With Me.btnSeqStop
                .Enabled = True
                .Focus()
            End With       ' Stop
        End If
    End Sub

    Private Sub RunSequence()

        ' The pump mode and elapsed time are read fresh on every tick, so the switch chosen
        ' follows the device's current state.
        Dim siPumpOpMode As Integer = DirectCast(GlobalVariable._Stp.Data.ModFonctWithWarning.PumpOperationMode, Stp.Item.IntItem).Int32
        Dim dblPastTime As Double = (DateTime.Now - Me._DtBase).TotalSeconds

        Select Case Me._SimpleSeq
            Case SimpleSeq.Start
                Select Case siPumpOpMode         ' Internal
                    Case Defined.PumpOpMode.Values(0)
                        ' While the pump is in mode Values(0) or Values(4), Start is pressed again
                        ' on each tick of the Start phase.
                        My.Forms.frm89Main.OperateSwitchFunction(frm89Main.SwitchIndex.Start, False)

                    Case Defined.PumpOpMode.Values(4)
                        My.Forms.frm89Main.OperateSwitchFunction(frm89Main.SwitchIndex.Start, False)

                End Select

                ' Example: StartSec 10, StopSec 5, RepeatNum 2. Stop begins at about 10 s and
                ' Start again at about 15 s, when the count becomes 1. Fin is reached at about 30
                ' s, when the count becomes 2.
                If dblPastTime >= Me._Cf.StartSec Then
                    Me._DtBase = DateTime.Now
                    Me._SimpleSeq = SimpleSeq.Stop

                End If


                ' The elapsed time shown is measured before any phase change on this tick, rounded
                ' to whole seconds.
                Me.tsslInfo.Text = String.Format("Repeated: {0},  Start[s]: {1}", Me._RepeatCnt.ToString(), dblPastTime.ToString("0"))

            Case SimpleSeq.Stop
                Select Case siPumpOpMode         ' Internal
                    Case Defined.PumpOpMode.Values(2)
                        ' In the Stop phase, Stop is pressed on each tick while the pump is in
                        ' mode Values(2) or Values(3).
                        My.Forms.frm89Main.OperateSwitchFunction(frm89Main.SwitchIndex.Stop, False)

                    Case Defined.PumpOpMode.Values(3)
                        My.Forms.frm89Main.OperateSwitchFunction(frm89Main.SwitchIndex.Stop, False)


                End Select

                If dblPastTime >= Me._Cf.StopSec Then
                    Me._RepeatCnt += 1

                    ' The count is compared after it is incremented, so RepeatNum 1 ends after the
                    ' first Stop phase.
                    If Me._RepeatCnt < Me._Cf.RepeatNum Then
                        Me._DtBase = DateTime.Now
                        Me._SimpleSeq = SimpleSeq.Start

                    Else
                        Me._SimpleSeq = SimpleSeq.Fin

                    End If

                End If


                Me.tsslInfo.Text = String.Format("Repeated: {0},  Stop[s]: {1}", Me._RepeatCnt.ToString(), dblPastTime.ToString("0"))

            Case SimpleSeq.Fin
                ' This test compares the mode with the literals 2 and 3. With rotation kept, Start
                ' is pressed on every tick and the loop stays in Fin. It stops only when this test
                ' fails or the user presses Stop.
                If Me._Cf.IsRotationKept AndAlso siPumpOpMode <> 2 AndAlso siPumpOpMode <> 3 Then
                    My.Forms.frm89Main.OperateSwitchFunction(frm89Main.SwitchIndex.Start, False)
                Else
                    Me.StopSequence()

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Only the timer and the controls are reset here; no switch is pressed, so the pump stays in
    ''' whatever state the last tick left it.
    ''' </summary>
    Private Sub StopSequence()
        Me.btnSeqStop.Enabled = False

        Me.tmrSeq.Stop()
        Me.SetObjectEnabled(True)

        With Me.btnSeqStart
            .Enabled = True
            .Focus()
        End With

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        Me.nudStartTime.Enabled = Enabled
        Me.nudStopTime.Enabled = Enabled
        Me.nudRepeatTime.Enabled = Enabled
        Me.chkKeepRot.Enabled = Enabled
    End Sub

#End Region

#Region "Sequence Commands"

    Private Sub btnSeqRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqRun.Click
        ' Abort is enabled only around the Run call, and both buttons return to their idle state
        ' as soon as Run returns.
        Me.btnSeqRun.Enabled = False
        Me.btnSeqAbort.Enabled = True

        Dim straLines As String() = Me.txtSeq.Lines
        ' The script run reads the text box lines, not the list shown beside it.
        Me._Seq.Run(straLines, False)

        Me.btnSeqAbort.Enabled = False
        Me.btnSeqRun.Enabled = True
    End Sub

    Private Sub btnSeqAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqAbort.Click
        Me.btnSeqAbort.Enabled = False

        ' The button is disabled first, so a second Abort click can't be made.
        Me._Seq.Abort()
    End Sub

    Private Sub btnSeqLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeqLoad.Click
        ' strFilePath starts as the default folder and is then read as the chosen file's path, so
        ' SelectOpenFile must hand the selection back through it.
        Dim strFilePath As String = Storage.FolderPath.MyDocCompanyStpProduct(Nothing)
        Dim strDlgFilter As String = Storage.DialogFilter.TextAll

        If Storage.Dialog.SelectOpenFile(strFilePath, strDlgFilter) Then
            Dim strAll As String = String.Empty
            ' The file is read twice: whole into the editable text box, then line by line into the
            ' list that IndexUpdated highlights.
            Storage.File.ReadAll(strFilePath, strAll, Nothing)
            Me.txtSeq.Text = strAll.ToString()

            Dim lstCmds As New List(Of String)
            Storage.File.ReadEachLine(strFilePath, lstCmds, Nothing)
            With Me.lstSeq
                .Items.Clear()
                .Items.AddRange(lstCmds.ToArray())
            End With
        End If
    End Sub

#End Region

End Class

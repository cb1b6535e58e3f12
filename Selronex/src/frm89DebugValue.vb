' Shows values read through the shared _Stp.Data objects and lets the user write a pair of message
' lengths to EEPROM. On Load the form subscribes to ReadProcCompleted on several data objects. On
' Shown it marks itself valid, sets repeated reading and enqueues the read processes. On
' FormClosed it reverses all of that, saves its placement and disposes itself. Each completion
' handler hands its data object to a CheckCommRead overload, and a 10 ms timer counts down the
' _Cnt slots and clears label highlights.
Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.Base
Imports Selronex.Stp.Protocol.N0
Imports Selronex.Stp.Protocol.N1
Imports Selronex.Stp.Protocol.N7
Imports Selronex.Stp.Protocol.N9
Imports Selronex.Stp.Protocol.[Char]
Imports Selronex.Stp.UI


Partial Public Class frm89DebugValue
    Inherits System.Windows.Forms.Form

 ' Declarations
    Private WithEvents tmrUpdate As Timer    ' Dim WithEvents解除用


#Region "event procedure for form"

    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load runs before Shown, so the handlers are attached before BeginDialogProc enqueues any
        ' read.
        Initialize()
    End Sub

    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown fires after Load and after the form is first displayed, so reads begin only once
        ' the controls exist.
        BeginDialogProc()
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed is the single teardown point: it undoes what Load and Shown set up.
        EndDialogProc()
    End Sub

#End Region


#Region "event procedure for button"

    Private Sub btnWriteMsgLen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteMsgLen.Click
        ' The button only stages and queues the write; it does not wait for the write to finish.
        WriteMessageNum()
    End Sub

#End Region

#Region "Event procedure for Control"

    ' SetParameter用タイマー
    Private Sub tmrUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick

        ' Each _Cnt slot is a countdown in timer ticks, and a slot holding zero is idle and
        ' skipped.
        Dim u As Integer

        ' A slot resets its labels only on the tick where it drops from 1 to 0. For example, a
        ' slot holding 3 goes 2, 1, 0 and clears on the third tick, nominally 30 ms at this
        ' interval.
        For u = 0 To _Cnt.Length - 1
            If _Cnt(u) > 0 Then
                _Cnt(u) -= 1
                If _Cnt(u) = 0 Then
                    ' Slots 0 to 8 map to fixed label groups, and slots 0 and 1 each cover two
                    ' labels. A new slot needs both a Case here and a larger ReDim in Initialize.
                    Select Case u
                        Case 0
                            lblItem10104a.BackColor = Color.Transparent
                            lblItem10104b.BackColor = Color.Transparent
                        Case 1
                            lblItemSy0.BackColor = Color.Transparent
                            lblItemSy1.BackColor = Color.Transparent
                        Case 2
                            lblItem00008.BackColor = Color.Transparent
                        Case 3
                            lblItemD.BackColor = Color.Transparent
                        Case 4
                            lblItemE.BackColor = Color.Transparent
                        Case 5
                            lblItem70012.BackColor = Color.Transparent
                        Case 6
                            lblItemMsg0.BackColor = Color.Transparent
                        Case 7
                            lblItemMsg1.BackColor = Color.Transparent
                        Case 8
                            lblItemMsg2.BackColor = Color.Transparent
                    End Select
                End If
            End If
        Next
    End Sub

#End Region

#Region "Event procedure for ProtocolHandler"
    ' Rotating[RPM], CaseTemp[Kelvin], DriveTemp[Kelvin], MotorPower[W], Voltage[V], Current[A], RotatingRaw ,TempRaw, DriveTempRaw 
    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each completion handler passes its data object to the CheckCommRead overload chosen by
        ' the object's static type.
        CheckCommRead(_Stp.Data.RunInfo89)
    End Sub

    Private Sub ReadProcCompleted_Measure(sender As Object, e As EventArgs)
        CheckCommRead(_Stp.Data.Measure)
    End Sub

    Private Sub ReadProcCompleted_RotorVibration(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.Vibration)
    End Sub

    Private Sub ReadProcCompleted_MeasureD(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.MeasureD)
    End Sub

    Private Sub ReadProcCompleted_MotorTemp(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.MotorTemp)
    End Sub

    Private Sub ReadProcCompleted_DpuRunningInfo(sender As Object, e As EventArgs)
        CheckCommRead(_Stp.Data.DpuRunningInfo)
    End Sub

    ' 00008 Warning状態
    Private Sub ReadProcCompleted_ModFonctWithWarning(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This handler is attached and detached like the others, but BeginDialogProc neither
        ' enqueues ModFonctWithWarning nor sets it to repeat.
        CheckCommRead(_Stp.Data.ModFonctWithWarning)
    End Sub


    ' 00008 Warning状態
    Private Sub ReadProcCompleted_ModFonct(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.ModFonct)
    End Sub


    ' FailMessages
    Private Sub ReadProcCompleted_FailMessage(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckCommRead(_Stp.Data.FailMessage)
    End Sub

#End Region


#Region "Procedures of Form level"

    '
    ' Common Routine Procedures of Form level
    '
    '******************************************************************************
    '* Form Initialize
    '******************************************************************************
    Private Sub Initialize()
        Me.Hide()

        ' Declarations
        _IsValid = False
        ' Gives _Cnt nine elements, indexes 0 to 8, matching the Case branches in tmrUpdate_Tick;
        ' Preserve keeps counts already stored.
        ReDim Preserve _Cnt(8)

        ' SetParameter用タイマー作成
        tmrUpdate = New Timer
        ' The interval sets the unit of the _Cnt countdowns, so changing it rescales every
        ' highlight duration.
        tmrUpdate.Interval = 10

        ' EventHandler addition
        InitializeEventHandler(True)

        ' Initializeing of Form
        FormBorderStyle = FormBorderStyle.FixedSingle
        StartPosition = FormStartPosition.Manual
        ' Config slot 29 is read here and written back in EndDialogProc, so both places must use
        ' the same index.
        Location = _Config.Forms.Form(29).Location
        MaximizeBox = False
        ' Maximizing is disabled, and the maximized bounds are pinned to the form's current size.
        MaximizedBounds = New System.Drawing.Rectangle(0, 0, Width, Height)
        MinimizeBox = True
        Text = FormItem.Title(FormIndex.DebugValue)

        ' If the saved location is not on a visible screen, the form is centered on the primary
        ' screen instead.
        If Not Obj.CheckFormLocationOnScreen(Me) Then
            Location = Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If

    End Sub

    '******************************************************************************
    '* EventHandler着脱
    '******************************************************************************
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then ' EventHandler addition
            ' The method references here must match the RemoveHandler list exactly, because
            ' RemoveHandler detaches only an identical delegate.
            AddHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
            AddHandler _Stp.Data.Measure.ReadProcCompleted, AddressOf ReadProcCompleted_Measure

            AddHandler _Stp.Data.Vibration.ReadProcCompleted, AddressOf ReadProcCompleted_RotorVibration
            AddHandler _Stp.Data.MeasureD.ReadProcCompleted, AddressOf ReadProcCompleted_MeasureD
            AddHandler _Stp.Data.MotorTemp.ReadProcCompleted, AddressOf ReadProcCompleted_MotorTemp
            AddHandler _Stp.Data.DpuRunningInfo.ReadProcCompleted, AddressOf ReadProcCompleted_DpuRunningInfo
            AddHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, AddressOf ReadProcCompleted_ModFonctWithWarning
            AddHandler _Stp.Data.ModFonct.ReadProcCompleted, AddressOf ReadProcCompleted_ModFonct
            AddHandler _Stp.Data.FailMessage.ReadProcCompleted, AddressOf ReadProcCompleted_FailMessage
        Else
            ' Detaching stops the shared data objects from calling into this form after it is
            ' disposed.
            RemoveHandler _Stp.Data.RunInfo89.ReadProcCompleted, AddressOf ReadProcCompleted_RunInfo89
            RemoveHandler _Stp.Data.Measure.ReadProcCompleted, AddressOf ReadProcCompleted_Measure
            RemoveHandler _Stp.Data.Vibration.ReadProcCompleted, AddressOf ReadProcCompleted_RotorVibration
            RemoveHandler _Stp.Data.MeasureD.ReadProcCompleted, AddressOf ReadProcCompleted_MeasureD
            RemoveHandler _Stp.Data.MotorTemp.ReadProcCompleted, AddressOf ReadProcCompleted_MotorTemp
            RemoveHandler _Stp.Data.DpuRunningInfo.ReadProcCompleted, AddressOf ReadProcCompleted_DpuRunningInfo
            RemoveHandler _Stp.Data.ModFonctWithWarning.ReadProcCompleted, AddressOf ReadProcCompleted_ModFonctWithWarning
            RemoveHandler _Stp.Data.ModFonct.ReadProcCompleted, AddressOf ReadProcCompleted_ModFonct
            RemoveHandler _Stp.Data.FailMessage.ReadProcCompleted, AddressOf ReadProcCompleted_FailMessage
        End If
    End Sub

    ' Processing contents are described after dialog is shown.
    Private Sub BeginDialogProc()
        ' This is set before any read is enqueued, so completions from those reads pass the
        ' CheckCommRead gate. When _Stp.IsAborted is true, nothing is queued, but the timer still
        ' runs.
        _IsValid = True

        ' Start processing here.
        tmrUpdate.Start()

        ' Reading and updating of information that form manages is executed there.
        If _Stp.IsAborted = False Then

            ' Set infinite repeat
            With _Stp.Data
                ' The repeat flags are set before enqueuing, and EndDialogProc clears the same
                ' seven flags.
                .Measure.IsReadRepeated = True      ' 0x00000
                .Vibration.IsReadRepeated = True        ' 0x0000E
                .MeasureD.IsReadRepeated = True         ' 0x0000D
                .MotorTemp.IsReadRepeated = True        ' 0x00100
                .DpuRunningInfo.IsReadRepeated = True   ' 0x70001
                .ModFonct.IsReadRepeated = True     ' 0x00008 
                .FailMessage.IsReadRepeated = True  ' 0x00180
            End With

            ' Enqueue the read process which you execute synchronizing with timer here.
            _Stp.Enqueue(CType(85, ProcessIndex), False) ' Measure
            ' All reads are queued in one batch, in the order shown.
            _Stp.Enqueue(ProcessIndex.ReadVibration, False)     ' Vibration 0x0000E
            _Stp.Enqueue(ProcessIndex.ReadMeasureD, False) ' Measure D
            _Stp.Enqueue(ProcessIndex.ReadMotorTemp, False)       ' MotorTemp
            _Stp.Enqueue(ProcessIndex.ReadDpuRunningInfo, False)       ' DpuRunningInfo
            _Stp.Enqueue(ProcessIndex.ReadModFonct, False)         ' 0x00008
            _Stp.Enqueue(ProcessIndex.ReadFailMessage, False)           ' FailMessage
        End If
    End Sub

    ' Processing contents are described before dialog is closed.
    Private Sub EndDialogProc()
        ' This is cleared first, so a completion that arrives during teardown is dropped by
        ' CheckCommRead and does not touch controls about to be disposed.
        _IsValid = False

        ' Stop the highlight timer so that it does not touch labels after the form is gone.
        tmrUpdate.Stop()
        ' Stopping before disposing prevents any further Tick from touching the labels.
        tmrUpdate.Dispose()

        ' Reset infinite repeat
        With _Stp.Data
            .Measure.IsReadRepeated = False             ' 0x00000
            .Vibration.IsReadRepeated = False           ' 0x0000E
            .MeasureD.IsReadRepeated = False            ' 0x0000D
            .MotorTemp.IsReadRepeated = False           ' 0x00100
            .DpuRunningInfo.IsReadRepeated = False      ' 0x70001
            .ModFonct.IsReadRepeated = False            ' 0x00008 
            .FailMessage.IsReadRepeated = False          ' 0x00180
        End With

        ' Save form property to config file
        _Config.Forms.Form(29).SaveFormProperty(Me)

        ' EventHandler removal
        InitializeEventHandler(False)

        ' Dispose comes last, after the timer is stopped, the flags are reset and the handlers are
        ' detached.
        Dispose()
    End Sub


    '******************************************************************************
    '* 信号数書込み
    '******************************************************************************
    Private Sub WriteMessageNum()
        Dim upperValue As String = String.Empty
        Dim lowerValue As String = String.Empty
        ' Each spinner value is formatted as hexadecimal, padded to at least two digits. For
        ' example, 3 and 26 give "03" and "1A", which combine into "031A". A value above 255 would
        ' yield more than two digits and lengthen the data string.
        upperValue = Convert.ToInt32(nudLenMsg0.Value).ToString("X2")
        lowerValue = Convert.ToInt32(nudLenMsg1.Value).ToString("X2")

        With _Stp.Data.EepromImage(0)
            ' Both the address and the data are staged on EepromImage(0) before WriteEepromImage0
            ' is enqueued.
            .SetWriteParamAddress("0074")   ' 注意すべし
            .SetWriteParamData(String.Format("{0}{1}", upperValue, lowerValue))
        End With
        _Stp.Enqueue(ProcessIndex.WriteEepromImage0, False)
    End Sub

#End Region


#Region "Procedures of CheckCommRead from Form level"


    ' Rotating[RPM], CaseTemp[Kelvin], DriveTemp[Kelvin], MotorPower[W], Voltage[V], Current[A], RotatingRaw ,TempRaw, DriveTempRaw 
    Private Sub CheckCommRead(ByVal Comm As RunInfo89)
        ' Values are forwarded to UpdateMeasurementValue only while the form is between Shown and
        ' close and the read reported success. Failed reads leave the display unchanged.
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub

    Private Sub CheckCommRead(ByVal Comm As Measure)
        ' The same gate is repeated in every overload, so a new data type needs its own overload
        ' here, plus a handler and the matching Add and RemoveHandler lines.
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub

    Private Sub CheckCommRead(ByVal Comm As Vibration)
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub

    Private Sub CheckCommRead(ByVal Comm As MeasureD)
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub

    Private Sub CheckCommRead(ByVal Comm As MotorTemp)
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub

    Private Sub CheckCommRead(ByVal Comm As DpuRunningInfo)
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub

    ' 00008 Warning状態
    Private Sub CheckCommRead(ByVal Comm As ModFonctWithWarning)
        ' This overload is reached only through ReadProcCompleted_ModFonctWithWarning.
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub


    ' 00008 Warning状態
    Private Sub CheckCommRead(ByVal Comm As ModFonct)
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub

    ' FailMessages
    Private Sub CheckCommRead(ByVal Comm As FailMessage)
        ' FailMessage is gated the same way as the other overloads, and it is one of the seven
        ' reads set to repeat while the form is shown.
        If _IsValid AndAlso Comm.IsReadSucceeded Then
            UpdateMeasurementValue(Comm)
        End If
    End Sub
#End Region
End Class

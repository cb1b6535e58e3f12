' Runs a text sequence of commands on a BackgroundWorker, one row at a time. Run hands the rows to
' ProcSequence, which strips comments and records labels, then passes each row's tokens to Decode.
' Decode's handlers either change state kept here (loop slots, time targets, variables, interval,
' path) or ask the host to act by reporting a progress code. RaiseSequenceEvent turns those codes
' into SystemUpdated or ProcessRequired on the thread that called Run, and after a ProcessRequired
' request the worker waits for SetExternalProcessCompleted. Abort and END stop the run through a
' shared flag, and a syntax run only checks arguments for most commands.
Option Compare Binary
Option Explicit On
Option Strict Off

Imports Selronex.Stp.Defined
Imports Selronex.Stp.Storage
Imports System.ComponentModel
Imports System.Threading

Namespace Sequence
''' <summary>
''' ProcSequence resets the interval, resume row, row index, loop slots and wait slots at the start
''' of each run. Variable contents, array sizes and the script path carry over from earlier runs
''' unless an INIT_ command changes them.
''' </summary>
Public Class Control
    ''' <summary>
    ''' Positions in _TYPE_COMM. Each short code sits next to its long alias, so both spellings
    ''' select the same COMM mode.
    ''' </summary>
    Private Enum CommTypeIndex
        F = 0
        Free = 1
        V = 2
        Var = 3
        S = 4
        Script = 5
    End Enum

    ''' <summary>
    ''' Positions in _TYPE_COPY_SRC, matched against the first field of a COPY argument, in short
    ''' and long pairs.
    ''' </summary>
    Private Enum CopySourceTypeIndex
        C = 0
        Comm = 1
        V = 2
        Var = 3
        F = 4
        Free = 5
    End Enum

    ''' <summary>
    ''' Positions in _UNIT_TIME; ProcSleep treats each short/long pair as one unit.
    ''' </summary>
    Private Enum TimeUnitIndex
        Ms = 0 ' "MS"
        Msec = 1
        S = 2
        Sec = 3
        M = 4
        Min = 5
    End Enum

    ''' <summary>
    ''' Progress codes at or above this value mean a host action, and RaiseSequenceEvent subtracts
    ''' it: log start 1000 becomes 0, pump start 1002 becomes 2, and manual channel 1 (1009) becomes
    ''' 9.
    ''' </summary>
    Private Const _PROC_OFFSET As Integer = 1000
    ''' <summary>
    ''' Number of manual send/receive channels; COMM and COPY C accept channels 0 to 2, which gives
    ''' process codes 8 to 10.
    ''' </summary>
    Private Const _NUM_MANU As Integer = 3
    ''' <summary>
    ''' Lower bounds handed to AdjustMinMax when sizing the variable, loop and time-wait arrays;
    ''' Byte.MaxValue is the upper bound in each case.
    ''' </summary>
    Private Const _MIN_VAR As Integer = 8
    Private Const _MIN_LOOP As Integer = 4
    Private Const _MIN_NOW As Integer = 4
    Private Const _LOOP_CHK As Integer = -2
    ''' <summary>
    ''' Marks a loop slot as unarmed and, in GOTO and SKIP, means that no slot was given. LOOP n:END
    ''' on an unarmed slot fails the row. It is also the starting row index, so the first increment
    ''' lands on row 0.
    ''' </summary>
    Private Const _LOOP_INIT As Integer = -1
    Private Const _LOOP_INFI As Integer = 0
    Private Const _LOOP_END As String = "END"
    ''' <summary>
    ''' Default milliseconds waited before each non-empty row; a syntax run uses 0 instead.
    ''' </summary>
    Private Const _DEF_INTERVAL As Integer = 100
    ''' <summary>
    ''' Default for _Resume, the value RESUME turns into the next row.
    ''' </summary>
    Private Const _DEF_RESUME As Integer = 1

    ''' <summary>
    ''' Accepted SLEEP units, compared after uppercasing the argument.
    ''' </summary>
    Private Shared _UNIT_TIME() As String = {"MS", "MSEC", "S", "SEC", "M", "MIN"}

    Private Shared _TYPE_COPY_SRC() As String = {"C", "COMM", "V", "VAR", "F", "FREE"}
    Private Shared _TYPE_COMM() As String = {"F", "FREE", "V", "VAR", "S", "SCRIPT"}

    ''' <summary>
    ''' Set by Abort and END, and polled by every wait loop on the worker thread; cleared at the
    ''' start of ProcSequence.
    ''' </summary>
    Private _IsAborted As Boolean
    ''' <summary>
    ''' True while a host action requested through ProcessRequired is outstanding. The worker spins
    ''' until SetExternalProcessCompleted clears it.
    ''' </summary>
    Private _IsExtProc As Boolean
    ''' <summary>
    ''' Validation-only run: handlers check their arguments but skip most side effects and waits.
    ''' </summary>
    Private _IsSyntax As Boolean
    ''' <summary>
    ''' Rows as passed to Run. The array is the caller's own, and ProcSequence rewrites its entries
    ''' in place with the trimmed text.
    ''' </summary>
    Private _SeqOrder() As String
    ''' <summary>
    ''' Uppercase label for each row, or Nothing where a row has none; GOTO looks names up here by
    ''' index.
    ''' </summary>
    Private _SeqLabel() As String
    ''' <summary>
    ''' Zero-based index of the row being run. Jump commands set it one below their target because
    ''' the main loop increments before reading.
    ''' </summary>
    Private _SeqIndex As Integer
    Private _Interval As Integer
    ''' <summary>
    ''' Zero-based index of the row RESUME continues at, which is row number _Resume + 1.
    ''' </summary>
    Private _Resume As Integer
    ''' <summary>
    ''' Per loop slot, the row index of the LOOP command that armed it; paired by slot number with
    ''' _LoopCnt.
    ''' </summary>
    Private _LoopStart() As Integer
    ''' <summary>
    ''' Remaining count per loop slot, 0 for an endless loop, or _LOOP_INIT when the slot is
    ''' unarmed.
    ''' </summary>
    Private _LoopCnt() As Integer
    ''' <summary>
    ''' Target time per slot, latched by IF_NOW/CHK_NOW until it is reached; Nothing means no target
    ''' yet.
    ''' </summary>
    Private _WaitDateTime() As Date
    ''' <summary>
    ''' Folder where COMM S looks for script files; INIT_PATH changes it.
    ''' </summary>
    Private _Path As String
    ''' <summary>
    ''' Text per channel for the host to send, written by COMM before it raises the matching process
    ''' code.
    ''' </summary>
    Private _ManualSent() As String
    ''' <summary>
    ''' Text per channel reported back by the host through SetManualReceived, read by COPY C.
    ''' </summary>
    Private _ManualRecv() As String
    Private _Mode As ModeItem
    Private _Warn As WarningItem
    Private _Fail As FailureItem
    Private _Spd As SpeedItem
    ''' <summary>
    ''' Numbered variables used by CLR, COPY, REPLACE, IF_STR, IF_VAL and COMM V.
    ''' </summary>
    Private _Var() As VariableItem

    ''' <summary>
    ''' Raised on the host thread for progress codes 0 to 999: 0 after a failed command, 1 after
    ''' settings are reset or changed, and 2 before each row.
    ''' </summary>
    Public Event SystemUpdated(ByVal sender As Object, ByVal e As System.EventArgs, ByVal Index As SystemUpdatedIndex)
    ''' <summary>
    ''' Raised with the code minus 1000. Handlers must call SetExternalProcessCompleted, or the
    ''' worker keeps waiting.
    ''' </summary>
    Public Event ProcessRequired(ByVal sender As Object, ByVal e As System.EventArgs, ByVal Index As ProcessRequiredIndex)
    ''' <summary>
    ''' Its ProgressChanged handler is where both events come from, on the thread that started the
    ''' worker.
    ''' </summary>
    Private WithEvents bgwSeq As BackgroundWorker

    ''' <summary>
    ''' Sizes the variable, loop and wait arrays from the optional counts via AdjustMinMax, with the
    ''' _MIN_ constants and Byte.MaxValue as bounds. It also sets the default interval and script
    ''' folder.
    ''' </summary>
    Public Sub New(Optional ByVal NumVariable As Integer = _MIN_VAR, _
                   Optional ByVal NumLoop As Integer = _MIN_LOOP, _
                   Optional ByVal NumNow As Integer = _MIN_NOW)

        System.Array.Resize(_ManualSent, _NUM_MANU)
        System.Array.Resize(_ManualRecv, _NUM_MANU)

        _Mode = New ModeItem
        _Warn = New WarningItem
        _Fail = New FailureItem
        _Spd = New SpeedItem

        ' Progress reporting carries every command code to the host; cancellation support lets Run
        ' and Abort call CancelAsync.
        bgwSeq = New BackgroundWorker
        With bgwSeq
            .WorkerReportsProgress = True
            .WorkerSupportsCancellation = True
        End With

        _Interval = _DEF_INTERVAL
        InitializeVariable(NumVariable)
        InitializeLoop(NumLoop)
        InitializeNow(NumNow)
        _Path = FolderPath.MyDocCompanyStpProduct("Seq")

    End Sub

    '----------------------------------------------------------------
    ' ProcSequence - Sub process.
    '----------------------------------------------------------------
    Private Sub bgwSeq_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSeq.DoWork
        ' The whole run happens here on the worker thread; the host learns of its progress only
        ' through ReportProgress codes.
        ProcSequence()
    End Sub

    Private Sub bgwSeq_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwSeq.ProgressChanged
        ' ProgressPercentage carries a command code, not a percentage. Negative values, such as
        ' the -1 sent for a duplicate label, match no case in RaiseSequenceEvent.
        RaiseSequenceEvent(Index:=e.ProgressPercentage)
    End Sub

    '****************************************************************
    ' Property
    '****************************************************************
    '----------------------------------------------------------------
    ' IsBusy - property.
    '----------------------------------------------------------------
    Public ReadOnly Property IsBusy() As Boolean
        Get
            Return bgwSeq.IsBusy
        End Get
    End Property

    '----------------------------------------------------------------
    ' Row - property.
    '----------------------------------------------------------------
    Public ReadOnly Property Row() As Integer
        Get
            ' One-based row number for display. It reads 0 before the first row, since the index
            ' starts at -1.
            Return _SeqIndex + 1
        End Get
    End Property

    '----------------------------------------------------------------
    ' Interval - property.
    '----------------------------------------------------------------
    Public ReadOnly Property Interval() As Integer
        Get
            Return _Interval
        End Get
    End Property

    '----------------------------------------------------------------
    ' ManualSent - property.
    '----------------------------------------------------------------
    Public ReadOnly Property ManualSent() As String()
        Get
            ' Returns the internal array itself, so the host reads what ProcCommManual wrote for
            ' the channel named by the process code.
            Return _ManualSent
        End Get
    End Property

    '----------------------------------------------------------------
    ' ManualReceived - property.
    '----------------------------------------------------------------
    Public ReadOnly Property ManualReceived() As String()
        Get
            ' Returns the internal array; SetManualReceived writes into it with a bounds check.
            Return _ManualRecv
        End Get
    End Property

    '----------------------------------------------------------------
    ' Mode - property.
    '----------------------------------------------------------------
    Public ReadOnly Property Mode() As ModeItem
        Get
            Return _Mode
        End Get
    End Property

    '----------------------------------------------------------------
    ' Warning - property.
    '----------------------------------------------------------------
    Public ReadOnly Property Warning() As WarningItem
        Get
            Return _Warn
        End Get
    End Property

    '----------------------------------------------------------------
    ' Failure - property.
    '----------------------------------------------------------------
    Public ReadOnly Property Failure() As FailureItem
        Get
            Return _Fail
        End Get
    End Property

    '----------------------------------------------------------------
    ' Speed - property.
    '----------------------------------------------------------------
    Public ReadOnly Property Speed() As SpeedItem
        Get
            Return _Spd
        End Get
    End Property

    '----------------------------------------------------------------
    ' Variable - property.
    '----------------------------------------------------------------
    Public ReadOnly Property Variable() As VariableItem()
        Get
            ' Returns the internal array. INIT_VAR resizes it and replaces every item with a new
            ' VariableItem, so items the host held on to stop belonging to it.
            Return _Var
        End Get
    End Property

    '****************************************************************
    ' Public
    '****************************************************************
    '----------------------------------------------------------------
    ' Run - Public sub.
    '----------------------------------------------------------------
    Public Sub Run(ByVal Sequence() As String, ByVal IsSyntax As Boolean)

        ' Blocks the caller until the run ends, while pumping messages so that ProgressChanged,
        ' and with it both events, can reach the host during the run.
        _IsSyntax = IsSyntax

        ' The caller's array is used directly, so the comment stripping and label removal done in
        ' ProcSequence show up in it afterwards.
        _SeqOrder = Sequence
        ' A fresh label array is needed on each run, because the label pass treats any name
        ' already present as a duplicate.
        _SeqLabel = Nothing
        System.Array.Resize(_SeqLabel, _SeqOrder.Length)

        ' Start process.
        bgwSeq.CancelAsync()
        ' RunWorkerAsync throws while the worker is still busy, so this waits for any earlier run
        ' to return first.
        While bgwSeq.IsBusy
            Application.DoEvents()
            Thread.Sleep(1)
        End While
        bgwSeq.RunWorkerAsync()
        ' Waits out the run itself with DoEvents so events raised through ProgressChanged are
        ' handled meanwhile; Run returns only after ProcSequence has exited.
        While bgwSeq.IsBusy
            Application.DoEvents()
            Thread.Sleep(1)
        End While

    End Sub

    '----------------------------------------------------------------
    ' Abort - Public sub.
    '----------------------------------------------------------------
    Public Sub Abort()

        ' The flag is what stops the run, since the main loop and every wait loop poll it. Abort
        ' then pumps messages until the worker has returned.
        _IsAborted = True
        bgwSeq.CancelAsync()
        While bgwSeq.IsBusy
            Application.DoEvents()
            Thread.Sleep(1)
        End While

    End Sub

    '----------------------------------------------------------------
    ' SetExternalProcessCompleted - Public sub.
    '----------------------------------------------------------------
    Public Sub SetExternalProcessCompleted()
        ' Releases the worker from its wait after a ProcessRequired request; a COMM S script moves
        ' on to its next line only after this call.
        _IsExtProc = False
    End Sub

    '----------------------------------------------------------------
    ' SetManualReceived - Public sub.
    '----------------------------------------------------------------
    Public Sub SetManualReceived(ByVal Value As String, _
                                 ByVal Index As Integer)

        ' Out-of-range channel numbers are ignored without any error.
        If Index >= 0 AndAlso _
           Index <= (_ManualRecv.Length - 1) Then

            _ManualRecv(Index) = Value
        End If

    End Sub

    '****************************************************************
    ' Private
    '****************************************************************
    '----------------------------------------------------------------
    ' InitializeVariable - Private sub.
    '----------------------------------------------------------------
    Private Sub InitializeVariable(ByVal Value As Integer)

        Dim i As Integer, _
            n As Integer

        ' Count is bounded by AdjustMinMax with _MIN_VAR and Byte.MaxValue. Every slot gets a new
        ' VariableItem, so earlier contents are dropped.
        n = Method.AdjustMinMax(Value, _MIN_VAR, Byte.MaxValue, False)

        System.Array.Resize(_Var, n)
        For i = 0 To n - 1
            _Var(i) = New VariableItem
        Next i

    End Sub

    '----------------------------------------------------------------
    ' InitializeLoop - Private sub.
    '----------------------------------------------------------------
    Private Sub InitializeLoop(ByVal Value As Integer)

        Dim i As Integer, _
            n As Integer

        ' Both loop arrays are sized together so one slot number indexes both, and every slot
        ' starts unarmed.
        n = Method.AdjustMinMax(Value, _MIN_LOOP, Byte.MaxValue, False)

        System.Array.Resize(_LoopCnt, n)
        System.Array.Resize(_LoopStart, n)
        For i = 0 To n - 1
            _LoopCnt(i) = _LOOP_INIT
            _LoopStart(i) = _LOOP_INIT
        Next i

    End Sub

    '----------------------------------------------------------------
    ' InitializeNow - Private sub.
    '----------------------------------------------------------------
    Private Sub InitializeNow(ByVal Value As Integer)

        Dim i As Integer, _
            n As Integer

        ' Every wait slot starts empty, so the next IF_NOW on a slot computes a new target.
        n = Method.AdjustMinMax(Value, _MIN_NOW, Byte.MaxValue, False)

        System.Array.Resize(_WaitDateTime, n)
        For i = 0 To n - 1
            _WaitDateTime(i) = Nothing
        Next i

    End Sub

    '----------------------------------------------------------------
    ' RaiseSequenceEvent - Private sub.
    '----------------------------------------------------------------
    Private Sub RaiseSequenceEvent(ByVal Index As Integer)

        ' Codes from 1000 go to ProcessRequired as code minus 1000, codes 0 to 999 go to
        ' SystemUpdated unchanged, and negative codes raise nothing. Case order matters, because
        ' the >= 0 case would also catch codes of 1000 and above.
        Select Case Index
            Case Is >= _PROC_OFFSET
                RaiseEvent ProcessRequired(Me, New EventArgs, Index - _PROC_OFFSET)
            Case Is >= 0
                RaiseEvent SystemUpdated(Me, New EventArgs, Index)
        End Select

    End Sub

    '----------------------------------------------------------------
    ' ProcSequence - Private sub.
    '----------------------------------------------------------------
    Private Sub ProcSequence()

        Dim Cmd As String, _
            Args() As String, _
            Pos As Integer, _
            Result As Boolean

        Pos = 0
        Result = False

        ' Processing information initialize.
        _IsAborted = False
        ' Syntax runs skip the per-row delay. INIT_INT is ignored in those runs, so the interval
        ' stays 0.
        _Interval = If(_IsSyntax, 0, _DEF_INTERVAL)
        _Resume = _DEF_RESUME
        ' Starts at -1 so the first increment in the main loop lands on row 0.
        _SeqIndex = _LOOP_INIT
        ' Loop and wait slots start unarmed and empty on every run, including slots left armed by
        ' a previous run.
        For i As Integer = 0 To _LoopCnt.Length - 1
            _LoopCnt(i) = _LOOP_INIT
            _LoopStart(i) = _LOOP_INIT
        Next i
        For i As Integer = 0 To _WaitDateTime.Length - 1
            _WaitDateTime(i) = Nothing
        Next i

        ' Notice the STP initializer of the sequence control.
        bgwSeq.ReportProgress(percentProgress:=1)

        ' Trim each command-line.
        ' ( Delete comment,Change tabulator to space.)
        For i As Integer = 0 To _SeqOrder.Length - 1
            ' Abort is honoured between rows in both preparation passes.
            If _IsAborted Then
                Exit Sub
            End If

            ' First pass: text from the first semicolon on is dropped, tabs and commas become
            ' spaces, and ends are trimmed. So "SLEEP 5:S ; wait" becomes "SLEEP 5:S" and
            ' "COPY,F:0:A" becomes "COPY F:0:A".
            Cmd = _SeqOrder(i)

            ' Delete comment.
            Pos = Cmd.IndexOf(CharCode.Semicolon)
            ' A semicolon at position 0 empties the row, and the main loop then passes over that
            ' row without waiting.
            If CBool(Pos <> -1) Then
                Cmd = Cmd.Substring(0, Pos)
            End If

            ' Change tabulator to space.
            Cmd = Cmd.Replace(CharCode.Tab, CharCode.Space)

            ' Change comma to space.
            Cmd = Cmd.Replace(CharCode.Comma, CharCode.Space)

            ' Commas and spaces both end up as separators. A comma followed by a space leaves two
            ' spaces, which later split into an empty token and change the token count.
            _SeqOrder(i) = Cmd.Trim
        Next i

        ' Processing label.
        For i As Integer = 0 To _SeqOrder.Length - 1
            If _IsAborted Then
                Exit Sub
            End If

            ' Second pass: a first token ending in a colon is a label. Every colon in it is
            ' removed and the rest is uppercased, so "Top:" is stored as "TOP".
            Args = _SeqOrder(i).Split(CharCode.Space)
            If Not String.IsNullOrEmpty(Args(0)) AndAlso _
               Args(0).EndsWith(CStr(CharCode.Colon)) Then

                Cmd = Args(0).Replace(CStr(CharCode.Colon), String.Empty).ToUpper
                ' A name already recorded for an earlier row stops the run before any command
                ' runs. The index is set to i + 1, so for a duplicate in zero-based row 4, Row
                ' reads 6, and code -1 raises neither event.
                If System.Array.IndexOf(_SeqLabel, Cmd) <> -1 Then
                    _SeqIndex = i + 1
                    bgwSeq.ReportProgress(percentProgress:=-1)
                    Exit Sub
                Else
                    ' Stored at the row's own index, so GOTO can turn IndexOf into a one-based row
                    ' number by adding one.
                    _SeqLabel(i) = Cmd
                    ' The label token is no command: the row runs what follows it, or nothing.
                    _SeqOrder(i) = _SeqOrder(i).Substring(Args(0).Length).Trim
                End If
            End If
        Next i

        ' Processing each command.
        Do While True
            If _IsAborted Then
                Exit Do
            End If

            ' The index advances first and code 2 follows, so the host sees the row about to run;
            ' every jump command relies on this increment by storing its target minus one.
            _SeqIndex += 1
            bgwSeq.ReportProgress(percentProgress:=2)

            ' Splitting on single spaces means the token count selects the form: 1 is a command
            ' alone, 2 is a command with its argument, 3 is a check plus a follow command, 4 is a
            ' check plus a follow command with its argument. Five or more tokens end the run
            ' without a failure code.
            Args = _SeqOrder(_SeqIndex).Split(CharCode.Space)
            Pos = Args.Length
            ' Empty rows, such as comment-only or label-only rows, are passed over without the
            ' interval wait.
            If Not String.IsNullOrEmpty(Args(0)) Then

                ' The interval is waited before every command, and an abort during that wait ends
                ' the run.
                If Not ProcWait(Value:=_Interval, IsSec:=False) Then
                    Exit Sub
                End If

                ' Cleared before each row, so the wait below blocks only when a handler has asked
                ' the host for something.
                _IsExtProc = False

                Select Case Pos
                    Case 1
                        ' Any handler failure ends the run; Decode has already reported code 0.
                        If Not Decode(Cmd:=Args(0), Arg:=Nothing, AfterMatched:=False) Then
                            Exit Sub
                        End If

                    Case 2
                        If Not Decode(Cmd:=Args(0), _
                                      Arg:=Args(1), _
                                      AfterMatched:=False) Then

                            Exit Sub
                        End If

                    ' Three tokens: the follow command runs only when the check reports no match,
                    ' and it gets no argument. For example, in "CHK_NOW 0:12:30 RESUME" the RESUME
                    ' runs only while 12:30 has not yet been reached.
                    Case 3
                        ' First command is comparison.
                        Result = False
                        If Not Decode(Cmd:=Args(0), _
                                      Arg:=Args(1), _
                                      AfterMatched:=False, _
                                      Result:=Result) Then

                            ' Leaving the loop ends the run just as Exit Sub does, since nothing
                            ' follows the loop.
                            Exit Do
                        End If

                        ' Not matched.
                        If Not Result Then
                            ' Second command is after matched.
                            If Not Decode(Cmd:=Args(2), _
                                          Arg:=Nothing, _
                                          AfterMatched:=True) Then

                                Exit Sub
                            End If

                        End If
                    ' Four tokens: the follow command and its argument run only on a match, e.g.
                    ' "IF_NOW 0:08:00 GOTO DONE".
                    Case 4
                        ' First command is comparison.
                        Result = False
                        If Not Decode(Cmd:=Args(0), _
                                      Arg:=Args(1), _
                                      AfterMatched:=False, _
                                      Result:=Result) Then

                            Exit Do
                        End If

                        ' Is matched.
                        If Result Then
                            ' Second command is after matched.
                            If Not Decode(Cmd:=Args(2), _
                                          Arg:=Args(3), _
                                          AfterMatched:=True) Then

                                Exit Do
                            End If

                        End If
                    Case Else
                        Exit Sub
                End Select

                ' In a syntax run no host answers, so the request flag is cleared and the next row
                ' follows at once. This also covers SET_SPD and SET_2NDSPD, which set the flag
                ' even when only checking.
                If _IsSyntax Then
                    _IsExtProc = False
                End If

                ' Spins until SetExternalProcessCompleted or Abort; an abort ends the run.
                While _IsExtProc
                    If _IsAborted Then
                        Exit Do
                    End If

                    Thread.Sleep(1)
                End While
            End If

            ' The run ends after the last row. After RESUME with _Resume equal to the row count,
            ' the index already sits on the last row, so the run ends without running that row.
            If _SeqIndex >= _SeqOrder.Length - 1 Then
                Exit Do
            End If
        Loop

    End Sub

    '----------------------------------------------------------------
    ' Decode - Public function.
    '----------------------------------------------------------------
    Public Function Decode(ByVal Cmd As String, _
                           ByVal Arg As String, _
                           ByVal AfterMatched As Boolean, _
                           Optional ByRef Result As Boolean = False) As Boolean

        Dim b As Boolean, _
            Slept As Boolean

        b = False
        ' Matches the uppercased command; an unknown command leaves b False and so counts as a
        ' failure.
        Select Case Cmd.ToUpper
            ' INIT_INT
            Case "INIT_INT"
                b = ProcInitInterval(Arg)

                ' INIT_VAR
            Case "INIT_VAR"
                b = ProcInitVariable(Arg)

                ' INIT_LOOP
            Case "INIT_LOOP"
                b = ProcInitLoop(Arg)

                ' INIT_NOW
            Case "INIT_NOW"
                b = ProcInitNow(Arg)

                ' INIT_PATH
            Case "INIT_PATH"
                b = ProcInitPath(Arg)

                ' INIT_RESUME
            Case "INIT_RESUME"
                b = ProcInitResume(Arg)

                ' NOP
            Case "NOP"
                b = True

                ' END
            Case _LOOP_END
                b = ProcEnd(Arg)

                ' RESUME
            Case "RESUME"
                b = ProcResume(Arg)

                ' GOTO
            Case "GOTO"
                b = ProcGoto(Arg)

                ' SKIP
            Case "SKIP"
                b = ProcSkip(Arg)

                ' LOOP
            Case "LOOP"
                b = ProcLoop(Arg)

                ' SLP, SLEEP
            Case "SLP", "SLEEP"
                ' ProcSleep's return value reflects only its argument checks. An abort during the
                ' sleep is caught by the main loop's _IsAborted test.
                Slept = False
                b = ProcSleep(Arg, Slept)

                ' LOG
            Case "LOG"
                b = ProcLog(Arg)

                ' PUMP
            Case "PUMP"
                b = ProcPumpOperation(Arg)

                ' SET_SPD, SET_SPEED
            Case "SET_SPD", "SET_SPEED"
                b = ProcSpeedSet(Arg)

                ' SET_2NDSPD, SET_2NDSPEED
            Case "SET_2NDSPD", "SET_2NDSPEED"
                b = ProcSpeedSelection(Arg)

                ' COMM
            Case "COMM"
                b = ProcComm(Arg)

                ' CLR, CLEAR
            Case "CLR", "CLEAR"
                b = ProcClear(Arg)

                ' COPY
            Case "COPY"
                b = ProcCopy(Arg)

                ' REPLACE
            Case "REPLACE"
                b = ProcReplace(Arg)

                ' IF_NOW, CHK_NOW
            Case "IF_NOW", "CHK_NOW"
                ' Checks are valid only as the first command of a row. As a follow command they
                ' fail, AndAlso skips the comparison, and Result keeps its value.
                b = Not AfterMatched AndAlso ProcNowComparison(Arg, Result)

                ' IF_MOD, CHK_MOD
            Case "IF_MOD", "CHK_MOD"
                b = Not AfterMatched AndAlso ProcModeComparison(Arg, Result)

                ' IF_WARN, CHK_WARN
            Case "IF_WARN", "CHK_WARN"
                b = Not AfterMatched AndAlso ProcWarningComparison(Arg, Result)

                ' IF_FAIL, CHK_FAIL
            Case "IF_FAIL", "CHK_FAIL"
                b = Not AfterMatched AndAlso ProcFailureComparison(Arg, Result)

                ' IF_SPD, CHK_SPD
            Case "IF_SPD", "CHK_SPD"
                b = Not AfterMatched AndAlso ProcSpeedComparison(Arg, Result)

                ' IF_STR, CHK_STR
            Case "IF_STR", "CHK_STR"
                b = Not AfterMatched AndAlso ProcVariableComparison(Arg, IsValue:=False, Result:=Result)

                ' IF_VAL, CHK_VAL
            Case "IF_VAL", "CHK_VAL"
                b = Not AfterMatched AndAlso ProcVariableComparison(Arg, IsValue:=True, Result:=Result)

        End Select

        ' Code 0 is sent from here alone, so each failing command, including the follow command of
        ' a row, reports it once.
        If Not b Then
            bgwSeq.ReportProgress(percentProgress:=0)
        End If

        Return b

    End Function

    '----------------------------------------------------------------
    ' ProcInitInterval - Private function.
    '----------------------------------------------------------------
    Private Function ProcInitInterval(ByVal Arg As String) As Boolean

        Dim b As Boolean, _
            i As Integer

        b = True
        i = 0

        ' A non-numeric argument fails. In a syntax run a valid number is accepted but ignored,
        ' and negative values go to AdjustMinMax with a lower bound of 0.
        If Not Integer.TryParse(Arg, i) Then
            b = False
        ElseIf _IsSyntax Then
            b = True
        Else
            _Interval = Method.AdjustMinMax(i, 0, Integer.MaxValue, False)
            bgwSeq.ReportProgress(percentProgress:=1)
            b = True
        End If

        Return b

    End Function

    '----------------------------------------------------------------
    ' ProcInitResume - Private function.
    '----------------------------------------------------------------
    Private Function ProcInitResume(ByVal Arg As String) As Boolean

        Dim b As Boolean, _
            i As Integer

        b = True
        i = 0

        If Not Integer.TryParse(Arg, i) Then
            b = False
        ElseIf _IsSyntax Then
            b = True
        Else
            ' Bounded by AdjustMinMax to 1 through the row count. When 3 passes through unchanged,
            ' RESUME sets the index to 2, and the main loop's increment runs zero-based row 3, the
            ' fourth row.
            _Resume = Method.AdjustMinMax(i, 1, _SeqOrder.Length, False)
            bgwSeq.ReportProgress(percentProgress:=1)
            b = True
        End If

        Return b

    End Function

    '----------------------------------------------------------------
    ' ProcInitVariable - Private function.
    '----------------------------------------------------------------
    Private Function ProcInitVariable(ByVal Arg As String) As Boolean

        Dim b As Boolean, _
            i As Integer

        b = True
        i = 0

        If Not Integer.TryParse(Arg, i) Then
            b = False
        ElseIf _IsSyntax Then
            b = True
        Else
            ' Replaces every variable, which discards all stored text, then reports code 1.
            InitializeVariable(i)
            bgwSeq.ReportProgress(percentProgress:=1)
            b = True
        End If

        Return b

    End Function

    '----------------------------------------------------------------
    ' ProcInitLoop - Private function.
    '----------------------------------------------------------------
    Private Function ProcInitLoop(ByVal Arg As String) As Boolean

        Dim b As Boolean, _
            i As Integer

        b = True
        i = 0

        If Not Integer.TryParse(Arg, i) Then
            b = False
        ElseIf _IsSyntax Then
            b = True
        Else
            ' Re-sizing also disarms every loop slot, including any loop the sequence is currently
            ' inside.
            InitializeLoop(i)
            bgwSeq.ReportProgress(percentProgress:=1)
            b = True
        End If

        Return b

    End Function

    '----------------------------------------------------------------
    ' ProcInitNow - Private function.
    '----------------------------------------------------------------
    Private Function ProcInitNow(ByVal Arg As String) As Boolean

        Dim b As Boolean, _
            i As Integer

        b = True
        i = 0

        If Not Integer.TryParse(Arg, i) Then
            b = False
        ElseIf _IsSyntax Then
            b = True
        Else
            ' Drops every latched IF_NOW target, along with resizing the slots.
            InitializeNow(i)
            bgwSeq.ReportProgress(percentProgress:=1)
            b = True
        End If

        Return b

    End Function

    '----------------------------------------------------------------
    ' ProcInitPath - Private function.
    '----------------------------------------------------------------
    Private Function ProcInitPath(ByVal Arg As String) As Boolean

        Dim msg As String, _
            b As Boolean

        msg = String.Empty

        ' The folder is created if it is missing, even in a syntax run; failing both to find it
        ' and to create it fails the command.
        If Not IO.Directory.Exists(Arg) AndAlso _
           Not Folder.Create(Arg, msg) Then

            b = False
        ElseIf _IsSyntax Then
            b = True
        Else
            _Path = Arg
            bgwSeq.ReportProgress(percentProgress:=1)
            b = True
        End If

        Return b

    End Function

    '----------------------------------------------------------------
    ' ProcEnd - Private function.
    '----------------------------------------------------------------
    Private Function ProcEnd(ByVal Arg As String) As Boolean

        ' END ends the run by raising the abort flag, which the main loop sees before the next
        ' row; its argument is ignored.
        If _IsSyntax Then
            Return True
        Else
            _IsAborted = True
            Return True
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcResume - Private function.
    '----------------------------------------------------------------
    Private Function ProcResume(ByVal Arg As String) As Boolean

        If _IsSyntax Then
            Return True
        Else
            ' Processing information re-initialize.
            For i As Integer = 0 To _LoopCnt.Length - 1
                _LoopCnt(i) = _LOOP_INIT
                _LoopStart(i) = _LOOP_INIT
            Next i
            For i As Integer = 0 To _WaitDateTime.Length - 1
                _WaitDateTime(i) = Nothing
            Next i

            ' The main loop's increment makes the next row zero-based _Resume. With the default of
            ' 1, execution continues at zero-based row 1, the second row.
            _SeqIndex = _Resume - 1
            Return True
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcGoto - Private function.
    '----------------------------------------------------------------
    Private Function ProcGoto(ByVal Arg As String) As Boolean

        Dim Temp() As String, _
            Index As Integer, _
            Count As Integer

        Index = 0
        Count = 0

        ' The argument is a target with an optional loop slot after a colon, e.g. "GOTO 12" or
        ' "GOTO TOP:1".
        If String.IsNullOrEmpty(Arg) Then
            Return False

        Else
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 1, 2
                Case Else
                    Return False
            End Select

            If String.IsNullOrEmpty(Temp(0)) Then
                Return False
            Else
                ' A target that parses as an integer is a one-based row number, and anything else
                ' is a label, so a label made only of digits cannot be reached by name. A label's
                ' zero-based index plus one gives the same kind of one-based number.
                If Not Integer.TryParse(Temp(0), Index) Then
                    Index = System.Array.IndexOf(_SeqLabel, Temp(0).ToUpper)
                    If Index = -1 Then
                        Return False
                    Else
                        Index += 1
                    End If
                End If
            End If

            ' -1 equals _LOOP_INIT, so without a slot number no loop is disarmed.
            Count = -1
            If Temp.Length = 2 Then
                If Not Integer.TryParse(Temp(1), Count) Then
                    Return False
                ElseIf Count < 0 OrElse _
                       Count > _LoopCnt.Length - 1 Then

                    Return False
                End If
            End If
        End If

        If _IsSyntax Then
            Return True
        Else
            ' Disarming the slot lets a GOTO leave a loop. A later LOOP n:END on that slot fails
            ' until LOOP n:count arms it again.
            If CBool(Count <> _LOOP_INIT) Then
                _LoopCnt(Count) = _LOOP_INIT
            End If

            ' Minus two: one makes the row number zero-based, and one offsets the main loop's
            ' increment. If AdjustMinMax returns 12, the index becomes 10, and zero-based row 11,
            ' row number 12, runs next.
            _SeqIndex = Method.AdjustMinMax(Index, 1, _SeqOrder.Length, False) - 2
            Return True
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcSkip - Private function.
    '----------------------------------------------------------------
    Private Function ProcSkip(ByVal Arg As String) As Boolean

        Dim Temp() As String, _
            Indx As Integer, _
            Cnct As Integer

        Indx = 0
        Cnct = 0

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 1, 2
                Case Else
                    Return False
            End Select

            ' The count is relative and may be negative; only numbers are accepted here, not
            ' labels.
            If Not Integer.TryParse(Temp(0), Indx) Then
                Return False
            Else
                Cnct = -1
                If Temp.Length = 2 Then
                    If Not Integer.TryParse(Temp(1), Cnct) Then
                        Return False
                    ElseIf Cnct < 0 OrElse _
                           Cnct > _LoopCnt.Length - 1 Then

                        Return False
                    End If
                End If

            End If
        End If

        If _IsSyntax Then
            Return True
        Else
            If CBool(Cnct <> _LOOP_INIT) Then
                _LoopCnt(Cnct) = _LOOP_INIT
            End If

            ' Minus one offsets the main loop's increment. When AdjustMinMax leaves the sum
            ' unchanged, SKIP 1 acts like the ordinary next row, SKIP 2 passes over one row, and
            ' SKIP 0 reruns this row.
            _SeqIndex = Method.AdjustMinMax(_SeqIndex + Indx, 0, _SeqOrder.Length - 1, False) - 1
            Return True
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcLoop - Private function.
    '----------------------------------------------------------------
    Private Function ProcLoop(ByVal Arg As String) As Boolean

        Dim Temp() As String, _
            Icnt As Integer, _
            Ccnt As Integer

        Icnt = 0
        Ccnt = 0

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else
            ' The argument is slot:count to arm a loop, or slot:END to close it, and the slot must
            ' lie within the loop arrays.
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 2
                Case Else
                    Return False
            End Select

            If Not Integer.TryParse(Temp(0), Icnt) Then
                Return False
            ElseIf Icnt < 0 OrElse _
                   Icnt > _LoopCnt.Length - 1 Then

                Return False
            ElseIf String.IsNullOrEmpty(Temp(1)) Then
                Return False
            ElseIf Temp(1).ToUpper = _LOOP_END Then
                Return ProcLoopEnd(Icnt)
            Else
                If Not Integer.TryParse(Temp(1), Ccnt) Then
                    Return False
                Else
                    ' Arming is done even in a syntax run. The start is the LOOP row itself, so
                    ' each jump back resumes at the row after it, and a count of 0 gives an
                    ' endless loop.
                    _LoopCnt(Icnt) = Method.AdjustMinMax(Ccnt, 0, Integer.MaxValue, False)
                    _LoopStart(Icnt) = _SeqIndex
                    Return True
                End If
            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcLoopEnd - Private function.
    '----------------------------------------------------------------
    Private Function ProcLoopEnd(ByVal Index As Integer) As Boolean

        ' With count n the body runs n times. For LOOP 0:3, END counts 3 to 2 and jumps, 2 to 1
        ' and jumps, then 1 to 0 and falls through, setting the slot back to unarmed. A count of 1
        ' runs the body once.
        Select Case _LoopCnt(Index)
            Case Is > 0
                ' In a syntax run the slot is disarmed without a jump, so the check passes through
                ' each loop body once.
                If _IsSyntax Then
                    _LoopCnt(Index) = _LOOP_INIT
                Else
                    _LoopCnt(Index) -= 1
                    If _LoopCnt(Index) > 0 Then
                        _SeqIndex = _LoopStart(Index)
                    Else
                        _LoopCnt(Index) = _LOOP_INIT
                    End If
                End If
            ' Count 0 never counts down: every END jumps back until GOTO, SKIP or RESUME disarms
            ' the slot, or the run is stopped.
            Case 0
                If _IsSyntax Then
                    _LoopCnt(Index) = _LOOP_INIT
                Else
                    _SeqIndex = _LoopStart(Index)
                End If
            ' An unarmed slot, -1, fails the row.
            Case Else
                Return False
        End Select

        Return True

    End Function

    '----------------------------------------------------------------
    ' ProcSleep - Private function.
    '----------------------------------------------------------------
    Private Function ProcSleep(ByVal Arg As String, _
                               ByRef Result As Boolean) As Boolean

        Dim Temp() As String, _
            Time As Integer, _
            Unit As Integer

        Time = 0
        Unit = 0

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else
            ' The argument is amount:unit, e.g. "SLEEP 30:S", and the unit must be one of
            ' _UNIT_TIME.
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 2
                Case Else
                    Return False
            End Select

            If Not Integer.TryParse(Temp(0), Time) Then
                Return False
            ElseIf String.IsNullOrEmpty(Temp(1)) Then
                Return False
            ElseIf System.Array.IndexOf(_UNIT_TIME, Temp(1).ToUpper) = -1 Then
                Return False
            ElseIf _IsSyntax Then
                Return True
            Else
                Unit = 0
                Select Case Temp(1).ToUpper
                    Case _UNIT_TIME(TimeUnitIndex.Ms), _
                         _UNIT_TIME(TimeUnitIndex.Msec)

                        ' Negative amounts go to AdjustMinMax with a lower bound of 0.
                        Unit = Method.AdjustMinMax(Time, 0, Integer.MaxValue, False)
                        Result = ProcWait(Value:=Unit, IsSec:=False)

                    Case _UNIT_TIME(TimeUnitIndex.S), _
                         _UNIT_TIME(TimeUnitIndex.Sec)

                        Unit = Method.AdjustMinMax(Time, 0, Integer.MaxValue, False)
                        Result = ProcWait(Value:=Unit, IsSec:=True)

                    Case _UNIT_TIME(TimeUnitIndex.M), _
                         _UNIT_TIME(TimeUnitIndex.Min)

                        ' Minutes are capped at 35791394, because 35791394 × 60 = 2,147,483,640 is
                        ' the largest multiple of 60 that fits in Integer. Seconds need no cap,
                        ' since ProcWait multiplies in Long.
                        Unit = Method.AdjustMinMax(Time, 0, 35791394, False)
                        Result = ProcWait(Value:=Unit * 60, IsSec:=True)

                    Case Else
                        Result = False
                End Select

                ' Returns True after any valid argument, whatever the wait's outcome; Result
                ' carries whether the wait ran to its end.
                Return True
            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcLog - Private function.
    '----------------------------------------------------------------
    Private Function ProcLog(ByVal Arg As String) As Boolean

        Dim Sts As Integer

        Sts = -1

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else

            ' START requests process code 0 and STOP requests code 1. The flag makes the main loop
            ' wait for the host to confirm.
            Select Case Arg.ToUpper
                Case "START"
                    Sts = 0
                Case "STOP"
                    Sts = 1
                Case Else
                    Return False
            End Select

            If _IsSyntax Then
                Return True
            Else
                _IsExtProc = True
                bgwSeq.ReportProgress(percentProgress:=_PROC_OFFSET + Sts)
                Return True
            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcPumpOperation - Private function.
    '----------------------------------------------------------------
    Private Function ProcPumpOperation(ByVal Arg As String) As Boolean

        Dim Opr As Integer

        Opr = -1

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else

            ' Maps to process codes 2 to 5; TUN and TUNING are the same request.
            Select Case Arg.ToUpper
                Case "START"
                    Opr = 2
                Case "STOP"
                    Opr = 3
                Case "RESET"
                    Opr = 4
                Case "TUN", "TUNING"
                    Opr = 5
                Case Else
                    Return False
            End Select

            If _IsSyntax Then
                Return True
            Else
                _IsExtProc = True
                bgwSeq.ReportProgress(percentProgress:=_PROC_OFFSET + Opr)
                Return True
            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcSpeedSet - Private function.
    '----------------------------------------------------------------
    Private Function ProcSpeedSet(ByVal Arg As String) As Boolean

        ' SpeedItem checks and takes the argument. There is no syntax test on this path, so a
        ' syntax run also raises process code 6.
        If Not _Spd.SetSpeedSetting(Arg) Then
            Return False
        Else
            _IsExtProc = True
            bgwSeq.ReportProgress(percentProgress:=_PROC_OFFSET + 6)
            Return True
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcSpeedSelection - Private function.
    '----------------------------------------------------------------
    Private Function ProcSpeedSelection(ByVal Arg As String) As Boolean

        ' Same pattern as SET_SPD through SpeedItem, raising process code 7, again without a
        ' syntax test.
        If Not _Spd.SetSpeedSelectionSetting(Arg) Then
            Return False
        Else
            _IsExtProc = True
            bgwSeq.ReportProgress(percentProgress:=_PROC_OFFSET + 7)
            Return True
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcComm - Private function.
    '----------------------------------------------------------------
    Private Function ProcComm(ByVal Arg As String) As Boolean

        Dim Temp() As String

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else
            ' The argument is type:channel:data in exactly three parts. F sends data as written, V
            ' sends the text stored in the variable numbered by data, and S sends each line of the
            ' script file named by data.
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 3
                Case Else
                    Return False
            End Select

            If String.IsNullOrEmpty(Temp(0)) Then
                Return False
            Else

                Select Case Temp(0).ToUpper
                    Case _TYPE_COMM(CommTypeIndex.F), _
                         _TYPE_COMM(CommTypeIndex.Free)

                        Return ProcCommManual(Arg:=Temp, IsVariable:=False)

                    Case _TYPE_COMM(CommTypeIndex.V), _
                         _TYPE_COMM(CommTypeIndex.Var)

                        Return ProcCommManual(Arg:=Temp, IsVariable:=True)

                    Case _TYPE_COMM(CommTypeIndex.S), _
                         _TYPE_COMM(CommTypeIndex.Script)

                        Return ProcCommScript(Arg:=Temp)

                    Case Else
                        Return False
                End Select
            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcCommManual - Private function.
    '----------------------------------------------------------------
    Private Function ProcCommManual(ByVal Arg() As String, _
                                    ByVal IsVariable As Boolean) As Boolean

        Dim Index As Integer, _
            Stdy As Integer, _
            Temp As String

        Index = 0
        Stdy = 0

        ' The channel range comes from _ManualRecv, which the constructor sizes to _NUM_MANU
        ' entries, like _ManualSent.
        If Not Integer.TryParse(Arg(1), Index) Then
            Return False
        ElseIf Index < 0 OrElse _
               Index > _ManualRecv.Length - 1 Then

            Return False
        ElseIf IsVariable Then
            ' For V, the data field must be a variable number within the variable array.
            If Not Integer.TryParse(Arg(2), Stdy) Then
                Return False
            ElseIf Stdy < 0 OrElse _
                   Stdy > _Var.Length - 1 Then

                Return False
            End If
        End If

        If _IsSyntax Then
            Return True
        Else
            ' Spaces split rows into tokens, so literal text cannot contain one; a leading
            ' underscore is turned into a space instead. For example, "COMM F:0:_ABC" sends "
            ' ABC". Only the first character is changed.
            Temp = If(IsVariable, _Var(Stdy).Stored, Arg(2))
            If Not String.IsNullOrEmpty(Temp) AndAlso _
               Temp.Substring(0, 1) = CharCode.UnderScore Then

                Mid(Temp, 1, 1) = CharCode.Space
            End If

            _ManualSent(Index) = Temp
            _IsExtProc = True
            ' The process code is 8 plus the channel, so channel 2 asks the host with code 10 to
            ' send _ManualSent(2).
            bgwSeq.ReportProgress(percentProgress:=_PROC_OFFSET + 8 + Index)
            Return True
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcCommScript - Private function.
    '----------------------------------------------------------------
    Private Function ProcCommScript(ByVal Arg() As String) As Boolean

        Dim Index As Integer, _
            FileName As String, _
            FilePath As String, _
            Temp As List(Of String), _
            Msg As String, _
            Para() As String

        Index = 0
        Temp = New List(Of String)
        Msg = Nothing
        Para = Nothing

        ' Get argument.
        If Not Integer.TryParse(Arg(1), Index) Then
            Return False

            ' Is it available Index?
        ElseIf Index < 0 OrElse _
               Index > _ManualSent.Length - 1 Then

            Return False
        Else
            ' A name without an extension gets FileExtension.Sls(True), and any other extension
            ' fails the command.
            FileName = Arg(2)
            If Not IO.Path.HasExtension(FileName) Then
                FileName = IO.Path.ChangeExtension(FileName, FileExtension.Sls(True))
            ElseIf IO.Path.GetExtension(FileName) <> FileExtension.Sls(True) Then
                Return False
            End If

            ' The path is relative to _Path. The file is read and decoded even in a syntax run, so
            ' a missing or undecodable script fails the check.
            FilePath = IO.Path.Combine(_Path, FileName)
            If Not File.ReadEachLine(FilePath, Temp, Msg) Then
                Return False
            Else
                ' Decode script file.
                If Not Script.Decode(Temp, Para) Then
                    Return False

                ElseIf _IsSyntax Then
                    Return True
                Else
                    ' Each decoded line is handed to the host in turn: the flag is raised, the
                    ' host is asked with code 8 plus the channel, and the next line waits for
                    ' SetExternalProcessCompleted and then for the interval.
                    For i As Integer = 0 To Para.Length - 1
                        _IsExtProc = True
                        _ManualSent(Index) = Para(i)
                        bgwSeq.ReportProgress(percentProgress:=_PROC_OFFSET + 8 + Index)

                        While _IsExtProc
                            ' An abort ends the script early but still returns True; the main loop
                            ' then stops on _IsAborted.
                            If Not ProcWait(Value:=1, IsSec:=False) Then
                                Return True
                            End If

                            Thread.Sleep(1)
                        End While

                        If Not ProcWait(Value:=_Interval, IsSec:=False) Then
                            Return True
                        End If
                    Next i

                    Return True
                End If
            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcClear - Private function.
    '----------------------------------------------------------------
    Private Function ProcClear(ByVal Arg As String) As Boolean

        Dim Index As Integer

        Index = 0

        If String.IsNullOrEmpty(Arg) Then
            Return False
        ElseIf Not Integer.TryParse(Arg, Index) Then
            Return False
        ElseIf Index < 0 OrElse _
               Index > _Var.Length - 1 Then

            Return False
        Else
            If _IsSyntax Then
                Return True
            Else
                ' Besides emptying the text, the variable records CLR, the one-based row and the
                ' time, as every variable write in this class does.
                With _Var(Index)
                    .Stored = String.Empty
                    .Operator = "CLR"
                    .Row = _SeqIndex + 1
                    .UpdatedTime = Date.Now
                    Return True
                End With

            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcCopy - Private function.
    '----------------------------------------------------------------
    Private Function ProcCopy(ByVal Arg As String) As Boolean

        Dim Temp() As String, _
            Length As Integer

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else
            ' Forms: C:channel:var and V:src:var, each optionally followed by :pos:size to copy a
            ' slice, and F:var:text with an optional :char whose occurrences become spaces. Part
            ' counts that don't fit a form fail in its handler.
            Temp = Arg.Split(":")

            Length = Temp.Length
            Select Case Length
                Case 3, 4, 5
                Case Else
                    Return False
            End Select

            If String.IsNullOrEmpty(Temp(0)) Then
                Return False
            Else

                Select Case Temp(0).ToUpper
                    Case _TYPE_COPY_SRC(CopySourceTypeIndex.C), _
                         _TYPE_COPY_SRC(CopySourceTypeIndex.Comm)

                        Return ProcCopyExisting(Arg:=Temp, IsVariable:=False)

                    Case _TYPE_COPY_SRC(CopySourceTypeIndex.V), _
                         _TYPE_COPY_SRC(CopySourceTypeIndex.Var)

                        Return ProcCopyExisting(Arg:=Temp, IsVariable:=True)

                    Case _TYPE_COPY_SRC(CopySourceTypeIndex.F), _
                         _TYPE_COPY_SRC(CopySourceTypeIndex.Free)

                        Return ProcCopyFree(Arg:=Temp)

                    Case Else
                        Return False
                End Select

            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcCopyExisting - Private function.
    '----------------------------------------------------------------
    Private Function ProcCopyExisting(ByVal Arg() As String, _
                                      ByVal IsVariable As Boolean) As Boolean

        Dim Indx As Integer, _
            VarI As Integer, _
            Posi As Integer, _
            Size As Integer, _
            Temp As String

        Select Case Arg.Length
            Case 3, 5
            Case Else
                Return False
        End Select

        Indx = 0
        VarI = 0
        Posi = 0
        Size = 0

        ' The source number is checked against the variables for V and against the receive
        ' channels for C.
        If Not Integer.TryParse(Arg(1), Indx) Then
            Return False
        ElseIf IsVariable Then
            If Indx < 0 OrElse _
               Indx > _Var.Length - 1 Then

                Return False
            End If
        ElseIf Indx < 0 OrElse _
               Indx > _ManualRecv.Length - 1 Then

            Return False
        End If

        If Not Integer.TryParse(Arg(2), VarI) Then
            Return False
        ElseIf VarI < 0 OrElse _
               VarI > _Var.Length - 1 Then

            Return False
        Else

            Posi = 0
            If Arg.Length = 5 Then
                If Not Integer.TryParse(Arg(3), Posi) Then
                    Return False
                ElseIf Posi < 0 Then
                    Return False
                End If
            End If

            Size = 0
            If Arg.Length = 5 Then
                If Not Integer.TryParse(Arg(4), Size) Then
                    Return False
                ElseIf Size < 1 Then
                    Return False
                End If
            End If

            If _IsSyntax Then
                Return True
            Else
                Temp = If(IsVariable, _Var(Indx).Stored, _ManualRecv(Indx))
                ' The slice uses a zero-based position and a size. For "ABCDEFG", pos 2 size 3
                ' gives "CDE", pos 5 size 5 gives "FG", and pos 7 gives an empty string. An empty
                ' source is copied as it is.
                If Arg.Length = 5 AndAlso _
                   Not String.IsNullOrEmpty(Temp) Then

                    If Posi >= Temp.Length Then
                        Temp = String.Empty
                    ElseIf Posi + Size > Temp.Length Then
                        Temp = Temp.Substring(Posi)
                    Else
                        Temp = Temp.Substring(Posi, Size)
                    End If
                End If

                ' The slice is taken before the write, so in V mode the destination may be the
                ' source itself.
                With Me._Var(VarI)
                    .Stored = Temp
                    .Operator = If(IsVariable, "COPY: V", "COPY: C")
                    .Row = _SeqIndex + 1
                    .UpdatedTime = Date.Now
                    Return True
                End With

            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcCopyFree - Private function.
    '----------------------------------------------------------------
    Private Function ProcCopyFree(ByVal Arg() As String) As Boolean

        Select Case Arg.Length
            Case 3, 4
            Case Else
                Return False
        End Select

        Dim Index As Integer, _
            Temp As String

        Index = 0

        If Not Integer.TryParse(Arg(1), Index) Then
            Return False
        ElseIf Index < 0 OrElse _
               Index > _Var.Length - 1 Then

            Return False
        Else

            ' The replacement marker must be exactly one character. The text is checked only in
            ' the four-part form, so "F:3:" stores an empty string.
            If Arg.Length = 4 Then
                If String.IsNullOrEmpty(Arg(2)) Then
                    Return False
                End If
                If String.IsNullOrEmpty(Arg(3)) Then
                    Return False
                End If
                If Arg(3).Length <> 1 Then
                    Return False
                End If
            End If

            If _IsSyntax Then
                Return True
            Else
                Temp = Arg(2)
                If Arg.Length = 4 Then
                    ' Every occurrence becomes a space, e.g. "COPY F:1:HELLO_WORLD:_" stores
                    ' "HELLO WORLD".
                    Temp = Temp.Replace(Arg(3), CharCode.Space.ToString)
                End If

                With Me._Var(Index)
                    .Stored = Temp
                    .Operator = "COPY: F"
                    .Row = _SeqIndex + 1
                    .UpdatedTime = Date.Now
                    Return True
                End With

            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcReplace - Private function.
    '----------------------------------------------------------------
    Private Function ProcReplace(ByVal Arg As String) As Boolean

        Dim Temp() As String, _
            Index As Integer, _
            Posi As Integer, _
            Size As Integer, _
            Comp As String

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else
            ' The argument is var:pos:size:text, which overwrites text at a zero-based position in
            ' the variable without changing its length.
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 4
                Case Else
                    Return False
            End Select

            Index = 0
            If Not Integer.TryParse(Temp(0), Index) Then
                Return False
            ElseIf Index < 0 OrElse _
                   Index > _Var.Length - 1 Then

                Return False
            Else
                Posi = 0
                If Not Integer.TryParse(Temp(1), Posi) Then
                    Return False
                ElseIf Posi < 0 Then
                    Return False
                Else
                    Size = 0
                    If Not Integer.TryParse(Temp(2), Size) Then
                        Return False
                    ElseIf Size < 1 Then
                        Return False
                    ElseIf _IsSyntax Then
                        Return True
                    Else
                        Comp = _Var(Index).Stored
                        ' Mid assignment overwrites at most size characters, and never more than
                        ' the new text or the room left. For "ABCDEFG", 2:3:XY gives "ABXYEFG" and
                        ' 2:3:XYZW gives "ABXYZFG". An empty value or a position past the end
                        ' leaves the text unchanged, but the write is still recorded as REP.
                        If Not String.IsNullOrEmpty(Comp) AndAlso _
                           Posi < Comp.Length Then

                            ' When the size runs past the end, the length limit is lifted, so
                            ' replacing stops only at the end of the stored text or of the new
                            ' text.
                            If Posi + Size > Comp.Length Then
                                Mid(Comp, Posi + 1, Integer.MaxValue) = Temp(3)

                            Else
                                Mid(Comp, Posi + 1, Size) = Temp(3)

                            End If
                        End If

                        With _Var(Index)
                            .Stored = Comp
                            .Operator = "REP"
                            .Row = _SeqIndex + 1
                            .UpdatedTime = Date.Now
                            Return True
                        End With

                    End If
                End If
            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcNowComparison - Private function.
    '----------------------------------------------------------------
    Private Function ProcNowComparison(ByVal Arg As String, _
                                       ByRef Result As Boolean) As Boolean

        Dim Temp() As String, _
            Index As Integer, _
            Stdy As Date

        If String.IsNullOrEmpty(Arg) Then
            Return False
        Else
            ' The argument is slot:HH:MM; DecodeNow turns the time into today's date at that hour
            ' and minute.
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 3
                Case Else
                    Return False
            End Select

            Index = 0
            If Not Integer.TryParse(Temp(0), Index) Then
                Return False
            ElseIf Index < 0 OrElse _
                   Index > _WaitDateTime.Length - 1 Then

                Result = False
                Return False
            Else
                Stdy = Nothing
                If Not DecodeNow(Temp(1), Temp(2), Stdy) Then
                    Return False

                ElseIf _IsSyntax Then
                    Return True
                Else
                    ' The target is latched on first use of the slot, so wildcard times are
                    ' resolved once and kept until reached. Only the time of day is compared, so
                    ' the check holds from the target until midnight: with a target of 23:50, a
                    ' check at 00:10 is false.
                    If _WaitDateTime(Index) = Nothing Then
                        _WaitDateTime(Index) = Stdy
                    End If

                    Result = CBool(Date.Now.TimeOfDay.CompareTo(_WaitDateTime(Index).TimeOfDay) >= 0)
                    ' A reached target is cleared, so the next check on this slot computes a fresh
                    ' one.
                    If Result Then
                        _WaitDateTime(Index) = Nothing
                    End If

                    Return True
                End If
            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcModeComparison - Private function.
    '----------------------------------------------------------------
    Private Function ProcModeComparison(ByVal Arg As String, _
                                        ByRef Result As Boolean) As Boolean

        Dim Temp() As String

        If String.IsNullOrEmpty(Arg) Then
            Result = False
            Return False
        Else
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 2
                Case Else
                    Result = False
                    Return False
            End Select

            ' The operator and comparison text go to ModeItem as written. CompareMode sets Result
            ' and reports whether the text was valid, and it is not given the syntax flag.
            With _Mode
                .Row = _SeqIndex + 1
                .Operator = Temp(0)
                .Comparison = Temp(1)
                If Not _Mode.CompareMode(Result) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcWarningComparison - Private function.
    '----------------------------------------------------------------
    Private Function ProcWarningComparison(ByVal Arg As String, _
                                           ByRef Result As Boolean) As Boolean

        Dim Temp() As String

        If String.IsNullOrEmpty(Arg) Then
            Result = False
            Return False
        Else
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 2
                Case Else
                    Result = False
                    Return False
            End Select

            ' Same pattern as the mode check, but WarningItem also receives the syntax flag.
            With _Warn
                .Row = _SeqIndex + 1
                .Operator = Temp(0)
                .Comparison = Temp(1)
                If Not _Warn.CompareWarning(Result, _
                                            _IsSyntax) Then

                    Return False
                Else
                    Return True
                End If
            End With
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcFailureComparison - Private function.
    '----------------------------------------------------------------
    Private Function ProcFailureComparison(ByVal Arg As String, _
                                           ByRef Result As Boolean) As Boolean

        Dim Temp() As String

        If String.IsNullOrEmpty(Arg) Then
            Result = False
            Return False
        Else
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 2
                Case Else
                    Result = False
                    Return False
            End Select

            ' Same pattern for FailureItem, without the syntax flag.
            With _Fail
                .Row = _SeqIndex + 1
                .Operator = Temp(0)
                .Comparison = Temp(1)
                If Not _Fail.CompareFailure(Result) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcSpeedComparison - Private function.
    '----------------------------------------------------------------
    Private Function ProcSpeedComparison(ByVal Arg As String, _
                                         ByRef Result As Boolean) As Boolean

        Dim Temp() As String

        If String.IsNullOrEmpty(Arg) Then
            Result = False
            Return False
        Else
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 3
                Case Else
                    Result = False
                    Return False
            End Select

            ' Speed checks take a third field, the unit, so the argument is
            ' operator:comparison:unit.
            With _Spd
                .Row = _SeqIndex + 1
                .Operator = Temp(0)
                .Comparison = Temp(1)
                .Unit = Temp(2)
                If Not _Spd.CompareSpeed(Result) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcVariableComparison - Private function.
    '----------------------------------------------------------------
    Private Function ProcVariableComparison(ByVal Arg As String, _
                                            ByVal IsValue As Boolean, _
                                            ByRef Result As Boolean) As Boolean

        Dim Temp() As String, _
            Index As Integer

        If String.IsNullOrEmpty(Arg) Then
            Result = False
            Return False
        Else
            Temp = Arg.Split(CharCode.Colon)

            Select Case Temp.Length
                Case 3
                Case Else
                    Result = False
                    Return False
            End Select

            Index = 0
            If Not Integer.TryParse(Temp(0), Index) Then
                Return False
            ElseIf Index < 0 OrElse _
                   Index > _Var.Length - 1 Then

                Result = False
                Return False
            Else

                ' The variable keeps the row, operator and comparison of its last check and, when
                ' the check succeeds, its Result. IF_VAL passes the syntax flag to CompareValue,
                ' while IF_STR uses CompareStrings.
                With _Var(Index)
                    .Row = _SeqIndex + 1
                    .Operator = Temp(1)
                    .Comparison = Temp(2)
                    If IsValue Then
                        If Not _Var(Index).CompareValue(Result, _
                                                        _IsSyntax) Then

                            Return False
                        End If
                    Else
                        If Not _Var(Index).CompareStrings(Result) Then
                            Return False
                        End If
                    End If
                    _Var(Index).Result = Result
                    Return True
                End With

            End If
        End If

    End Function

    '----------------------------------------------------------------
    ' ProcWait - Private function.
    '----------------------------------------------------------------
    Private Function ProcWait(ByVal Value As Integer, _
                              ByVal IsSec As Boolean) As Boolean

        Dim sw As Stopwatch, _
            rslt As Long

        ' Counts in Long, so seconds × 1000 cannot overflow. It polls the abort flag about once
        ' per millisecond and returns False when aborted, or True after the full time; a value of
        ' 0 returns at once.
        rslt = Value
        sw = Stopwatch.StartNew

        If IsSec Then
            rslt *= 1000
        End If

        While sw.ElapsedMilliseconds < rslt
            If _IsAborted Then
                Return False
            End If

            Thread.Sleep(1)
        End While

        Return True

    End Function

    '----------------------------------------------------------------
    ' DecodeNow - Private function.
    '----------------------------------------------------------------
    Private Function DecodeNow(ByVal Hour As String, _
                               ByVal Min As String, _
                               ByRef Result As Date) As Boolean

        Dim IsCont As Boolean, _
            Dttm As Date, _
            CntH As Integer, _
            CntM As Integer

        ' Hour and minute must each be exactly two characters, e.g. "08", not "8".
        If String.IsNullOrEmpty(Hour) Then
            Return False
        ElseIf Hour.Length <> 2 Then
            Return False
        ElseIf String.IsNullOrEmpty(Min) Then
            Return False
        ElseIf Min.Length <> 2 Then
            Return False

            ' Check Hour value.
        Else
            IsCont = False
            Dttm = Date.Now
            CntH = 0
            CntM = 0

            Select Case True
                ' "**" takes the current hour and allows a wildcard minute.
                Case Hour.StartsWith("**")
                    IsCont = True
                    CntH = Date.Now.Hour

                Case Hour.StartsWith("*")
                    IsCont = True
                    ' A leading * is replaced by the tens digit of the current hour. If that hour
                    ' has already passed, 10 is added, and a result above 20 wraps to 0. At 14:xx,
                    ' "*5" gives 15, "*0" gives 10 then 20, and "*3" gives 13 then 23, which wraps
                    ' to 0.
                    Hour = Hour.Replace("*", CStr(Dttm.Hour.ToString("00")).Substring(0, 1))
                    If Not Integer.TryParse(Hour, CntH) Then
                        Return False
                    ElseIf CBool(Dttm.Hour > CntH) Then
                        CntH += 10
                        If CntH > 20 Then
                            CntH = 0
                        End If
                    End If

                ' A fixed hour rules out a wildcard minute.
                Case Else
                    IsCont = False
                    If Not Integer.TryParse(Hour, CntH) Then
                        Return False
                    End If

            End Select

            Select Case True
                Case Min.StartsWith("**")
                    ' "**" is never accepted for minutes.
                    Return False

                Case Min.StartsWith("*")
                    If Not IsCont Then
                        Return False
                    Else
                        ' Minutes follow the same scheme, wrapping at 60, and the hour is not
                        ' advanced. At 14:47, "*8" gives 48, "*5" gives 45 then 55, and "*3" gives
                        ' 43 then 53; at 14:57, "*3" gives 53, then 63, which wraps to 0.
                        Min = Min.Replace("*", CStr(Dttm.Minute.ToString("00")).Substring(0, 1))
                        If Not Integer.TryParse(Min, CntM) Then
                            Return False
                        ElseIf CBool(Dttm.Minute > CntM) Then
                            CntM += 10
                            If CntM >= 60 Then
                                CntM = 0
                            End If
                        End If
                    End If

                Case Else
                    If Not Integer.TryParse(Min, CntM) Then
                        Return False
                    End If

            End Select

            ' Values out of range, such as 25 or 60, fail here, including those produced by
            ' wildcards.
            If CntH < 0 OrElse CntH > 23 OrElse CntM < 0 OrElse CntM > 59 Then
                Return False
            End If
            ' The date is today's, with seconds set to zero; only its time of day is compared
            ' later.
            Result = New Date(Dttm.Year, Dttm.Month, Dttm.Day, CntH, CntM, 0)
            Return True
        End If

    End Function

End Class
End Namespace

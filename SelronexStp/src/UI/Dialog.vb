' Keeps the state of a wait or progress dialog: flags for open, paused, shown once and processing,
' a step index and count, a message, and two timing helpers. Wait blocks the calling thread for a
' period of milliseconds. While it waits, it runs Application.DoEvents and raises WaitTimeUpdated
' in each pass, and it ends early when Activated becomes False. InitializeTickCount and
' GetInterval measure elapsed milliseconds from Environment.TickCount and handle the counter
' wrapping. Initialize resets every field and is run by the constructor, so a single instance can
' be reused for each showing.
Option Strict On
Option Explicit On

Imports System.Threading
Imports System.Diagnostics
Namespace UI
Public Class Dialog

    Private _IsActivated As Boolean
    Private _IsPaused As Boolean
    Private _IsShownOnce As Boolean
    Private _IsProcessing As Boolean
    Private _ProcIndex As Integer
    Private _ProcCnt As Integer
    Private _Msg As String
    Private _IsNextZero As Boolean
    Private _TickCount As Integer
    Private _Period As Long
    Private _Elapsed As Long

    ''' <summary>
    ''' Raised from inside Wait, on the thread that called Wait, right after Elapsed is updated.
    ''' Handlers can read Elapsed or Remain to show a countdown.
    ''' </summary>
    Public Event WaitTimeUpdated As EventHandler

    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' 0：Dialog Close / 1：Dialog Open
    ''' </summary>
    Public Property Activated() As Boolean
        Get
            Return _IsActivated
        End Get
        Set(value As Boolean)
            _IsActivated = value
        End Set
    End Property
    ''' <summary>
    ''' 0：Dialog Paused / 1：Dialog Active
    ''' </summary>
    Public Property Paused() As Boolean
        Get
            Return _IsPaused
        End Get
        Set(value As Boolean)
            _IsPaused = value
        End Set
    End Property
    Public Property ShownOnce() As Boolean
        Get
            Return _IsShownOnce
        End Get
        Set(value As Boolean)
            _IsShownOnce = value
        End Set
    End Property
    Public Property Processing() As Boolean
        Get
            Return _IsProcessing
        End Get
        Set(value As Boolean)
            _IsProcessing = value
        End Set
    End Property
    Public Property ProcIndex() As Integer
        Get
            Return _ProcIndex
        End Get
        Set(value As Integer)
            _ProcIndex = value
        End Set
    End Property
    Public Property ProcCount() As Integer
        Get
            Return _ProcCnt
        End Get
        Set(value As Integer)
            _ProcCnt = value
        End Set
    End Property
    Public Property Message() As String
        Get
            Return _Msg
        End Get
        Set(value As String)
            _Msg = value
        End Set
    End Property

    Public ReadOnly Property TickCount() As Integer
        Get
            Return _TickCount
        End Get
    End Property
    Public ReadOnly Property Period() As Long
        Get
            Return _Period
        End Get
    End Property
    Public ReadOnly Property Elapsed() As Long
        Get
            Return _Elapsed
        End Get
    End Property
    ''' <summary>
    ''' Period minus the last Elapsed sample, floored at 0, because the final sample can pass
    ''' Period. For example, Period 100 with Elapsed 103 gives 0 rather than -3.
    ''' </summary>
    Public ReadOnly Property Remain() As Long
        Get
            Dim Result As Long = _Period - _Elapsed
            If Result < 0 Then Result = 0
            Return Result
        End Get
    End Property

    Public Sub Initialize()
        _IsActivated = False
        _IsPaused = False
        _IsShownOnce = False
        _IsProcessing = False
        _ProcIndex = 0
        _ProcCnt = 0
        _Msg = String.Empty
        _IsNextZero = False
        _TickCount = 0
        _Period = 0
        _Elapsed = 0
    End Sub

    'PeriodはＩ／Ｆの型に合わせてLong
    Public Function Wait(ByVal Period As Long) As Boolean
        _Period = Period
        _Elapsed = 0
        With Stopwatch.StartNew
            Do
                ' Checked at the top of each pass, so closing the dialog from a handler ends the
                ' wait within about one pass. Elapsed then keeps its last sample.
                If Not _IsActivated Then   'Dialogは閉じられた
                    Return False
                End If
                Thread.Sleep(1)
                Application.DoEvents()
                _Elapsed = .ElapsedMilliseconds
                RaiseEvent WaitTimeUpdated(Me, New EventArgs())
            Loop While .ElapsedMilliseconds < Period
        End With
        Return True
    End Function

    ''' <summary>
    ''' Stores the start tick masked to 31 bits. With IsNextZero True, the default, the next
    ''' GetInterval call replaces this start with its own tick and returns 0, so timing really
    ''' begins at that first GetInterval call.
    ''' </summary>
    Public Sub InitializeTickCount(Optional ByVal IsNextZero As Boolean = True)
        _IsNextZero = IsNextZero
        _TickCount = Environment.TickCount And Integer.MaxValue
    End Sub

    Public Function GetInterval(Optional ByVal IsReset As Boolean = False) As Integer
        Dim Timecount As Integer = Environment.TickCount And Integer.MaxValue  'MaxValueと比較するためHi Bit(Sign=1)をTurn-Off
        If _IsNextZero Then
            'Interval計測直後にGetIntervalをCallすると変な値が返ってしまうため。
            _IsNextZero = False
            _TickCount = Timecount
        End If
        Dim Result As Integer = Timecount - _TickCount
        ' The masked counter runs from 0 to Integer.MaxValue and then wraps to 0, so a negative
        ' difference means it wrapped, and 2^31 is added back. For example, a start of 2147483600
        ' and a current value of 50 give -2147483550 + 2147483647 + 1 = 98 ms.
        If Result < 0 Then Result = Result + Integer.MaxValue + 1
        ' With IsReset, the next interval counts from this call, so repeated GetInterval(True)
        ' calls return lap times instead of a running total.
        If IsReset Then
            _TickCount = Timecount
        End If
        Return Result
    End Function

End Class
End Namespace

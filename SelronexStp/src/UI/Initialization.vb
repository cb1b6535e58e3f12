' Tracks initialization for a fixed number of items, each by index. It keeps an initialized flag
' and an unavailable flag per item, plus a retry counter checked against a limit that defaults to
' 2. Completed is True only when every initialized flag is set. IsRetryFailed turns True once
' Retry passes MaxRetry. Initialize clears both flag arrays and Retry but keeps MaxRetry, so a
' custom limit survives a restart.
Option Strict On
Option Explicit On
Namespace UI
Public Class Initialization

    Private Const _DEF_MAX_RETRY As Integer = 2

    Private _Init() As Boolean
    Private _Unavailable() As Boolean  'True = Init returns Error

    Private _Retry As Integer
    Private _Max As Integer

    ''' <summary>
    ''' Num sets the length of both arrays, and Array.Resize creates them from Nothing. With Num 0
    ''' both arrays are empty, so Completed is True right away.
    ''' </summary>
    Public Sub New(ByVal Num As Integer)
        Array.Resize(_Init, Num)
        Array.Resize(_Unavailable, Num)
        _Max = _DEF_MAX_RETRY
        Initialize()
    End Sub

    ''' <summary>
    ''' The getter hands out the live array, so callers can set single elements. The setter replaces
    ''' the array, and Completed and Initialize then act on the new one.
    ''' </summary>
    Public Property Initialized() As Boolean()
        Get
            Return _Init
        End Get
        Set(value As Boolean())
            _Init = value
        End Set
    End Property
    Public ReadOnly Property Completed() As Boolean
        Get
            Dim IsCompleted As Boolean = True
            For i = 0 To _Init.Length - 1
                IsCompleted = IsCompleted AndAlso _Init(i)
            Next
            Return IsCompleted
        End Get
    End Property
    Public Property Unavailable() As Boolean()
        Get
            Return _Unavailable
        End Get
        Set(value As Boolean())
            _Unavailable = value
        End Set
    End Property
    Public Property Retry() As Integer
        Get
            Return _Retry
        End Get
        Set(value As Integer)
            _Retry = value
        End Set
    End Property
    Public Property MaxRetry() As Integer
        Get
            Return _Max
        End Get
        Set(value As Integer)
            _Max = value
        End Set
    End Property
    ''' <summary>
    ''' The test is strictly greater than. With MaxRetry 2, Retry values 0, 1 and 2 are not
    ''' failures, and 3 is.
    ''' </summary>
    Public ReadOnly Property IsRetryFailed() As Boolean
        Get
            Return _Retry > _Max
        End Get
    End Property

    Public Sub Initialize()
        Array.Clear(_Init, 0, _Init.Length)
        Array.Clear(_Unavailable, 0, _Unavailable.Length)
        _Retry = 0
    End Sub

End Class
End Namespace

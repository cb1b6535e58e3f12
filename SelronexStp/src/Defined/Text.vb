Imports System

Namespace Defined
''' <summary>
''' Fixed English labels and two member names, each returning the same literal on every read. The
''' brackets let VB keywords such as Stop, Resume, Set and On serve as property names. Callers write
''' these names unbracketed after the class name.
''' </summary>
Public Class Text

    ''' <summary>
    ''' When assigned to a list control's ValueMember and DisplayMember, these require the bound
    ''' source to expose members named exactly "VAL" and "DISP". The binding works by name, so
    ''' renaming either side breaks it.
    ''' </summary>
    Public Shared ReadOnly Property [ValueMember]() As String
        Get
            Return "VAL"
        End Get
    End Property

    Public Shared ReadOnly Property [DisplayMember]() As String
        Get
            Return "DISP"
        End Get
    End Property

    Public Shared ReadOnly Property Start() As String
        Get
            Return "Start"
        End Get
    End Property

    Public Shared ReadOnly Property [Stop]() As String
        Get
            Return "Stop"
        End Get
    End Property

    Public Shared ReadOnly Property Pause() As String
        Get
            Return "Pause"
        End Get
    End Property

    Public Shared ReadOnly Property [Resume]() As String
        Get
            Return "Resume"
        End Get
    End Property

    Public Shared ReadOnly Property Enable() As String
        Get
            Return "Enable"
        End Get
    End Property

    Public Shared ReadOnly Property Disable() As String
        Get
            Return "Disable"
        End Get
    End Property

    Public Shared ReadOnly Property [Set]() As String
        Get
            Return "Set"
        End Get
    End Property

    Public Shared ReadOnly Property Reset() As String
        Get
            Return "Reset"
        End Get
    End Property

    Public Shared ReadOnly Property Detected() As String
        Get
            Return "Detected"
        End Get
    End Property

    Public Shared ReadOnly Property NotDetected() As String
        Get
            Return "Not Detected"
        End Get
    End Property

    Public Shared ReadOnly Property Completed() As String
        Get
            Return "Completed"
        End Get
    End Property

    Public Shared ReadOnly Property NotCompleted() As String
        Get
            Return "Not Completed"
        End Get
    End Property

    ''' <summary>
    ''' On and Off are upper case, unlike the other labels, which are in title case.
    ''' </summary>
    Public Shared ReadOnly Property [On]() As String
        Get
            Return "ON"
        End Get
    End Property

    Public Shared ReadOnly Property [Off]() As String
        Get
            Return "OFF"
        End Get
    End Property

    ''' <summary>
    ''' With WithAsterisk True this returns "*Undefined", marking the text with a leading asterisk.
    ''' The default is the plain word.
    ''' </summary>
    Public Shared ReadOnly Property [Undefined](Optional ByVal WithAsterisk As Boolean = False) As String
        Get
            If WithAsterisk = False Then
                Return "Undefined"
            End If
            Return "*Undefined"
        End Get
    End Property

    Public Shared ReadOnly Property Unknown() As String
        Get
            Return "Unknown"
        End Get
    End Property

    Public Shared ReadOnly Property Unavailable() As String
        Get
            Return "Unavailable"
        End Get
    End Property

    Public Shared ReadOnly Property Flash() As String
        Get
            Return "Flash"
        End Get
    End Property

End Class
End Namespace

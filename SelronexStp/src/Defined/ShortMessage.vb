Imports System

Namespace Defined
''' <summary>
''' Fixed English status and error texts, each property returning the same interned literal on every
''' read. Most texts ending in "!" report a failure or a rejected action. Those ending in "..."
''' describe an action under way or paused.
''' </summary>
Public Class ShortMessage

    ''' <summary>
    ''' These defaults feed Separator's optional parameters, and VB requires optional parameter
    ''' defaults to be compile-time constants.
    ''' </summary>
    Private Const _DEF_SEP_NUM As Integer = 20
    Private Const _DEF_SEP_CHR As Char = "-"c

    ''' <summary>
    ''' Returns Num copies of Chr, so the defaults give a line of 20 dashes. Num 0 gives an empty
    ''' string, and a negative Num makes the String constructor throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Shared ReadOnly Property Separator(Optional ByVal Num As Integer = _DEF_SEP_NUM, Optional ByVal Chr As Char = _DEF_SEP_CHR) As String
        Get
            Return New String(Chr, Num)
        End Get
    End Property

    ''' <summary>
    ''' Among the No* texts, only NoCommunication ends with an exclamation mark. NoCaution,
    ''' NoWarning, NoFailure and NoData are plain phrases.
    ''' </summary>
    Public Shared ReadOnly Property NoCommunication() As String
        Get
            Return "No Communication!"
        End Get
    End Property

    Public Shared ReadOnly Property NoCaution() As String
        Get
            Return "No Caution"
        End Get
    End Property

    Public Shared ReadOnly Property NoWarning() As String
        Get
            Return "No Warning"
        End Get
    End Property

    Public Shared ReadOnly Property NoFailure() As String
        Get
            Return "No Failure"
        End Get
    End Property

    Public Shared ReadOnly Property NoData() As String
        Get
            Return "No Data"
        End Get
    End Property

    Public Shared ReadOnly Property CommunicationFailure() As String
        Get
            Return "Communication Failure!"
        End Get
    End Property

    ''' <summary>
    ''' CommFail is a shorter form of the CommunicationFailure text, without the trailing
    ''' exclamation mark.
    ''' </summary>
    Public Shared ReadOnly Property CommFail() As String
        Get
            Return "Comm. Fail"
        End Get
    End Property

    Public Shared ReadOnly Property InitializationFailure() As String
        Get
            Return "Initialization Failure!"
        End Get
    End Property

    Public Shared ReadOnly Property UnsupportedModel() As String
        Get
            Return "Unsupported Model!"
        End Get
    End Property

    ''' <summary>
    ''' Every Invalid* text follows the wording "Invalid &lt;Thing&gt;!", from InvalidOperation down
    ''' to InvalidPassword.
    ''' </summary>
    Public Shared ReadOnly Property InvalidOperation() As String
        Get
            Return "Invalid Operation!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidStart() As String
        Get
            Return "Invalid Start!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidStop() As String
        Get
            Return "Invalid Stop!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidReset() As String
        Get
            Return "Invalid Reset!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidTuning() As String
        Get
            Return "Invalid Tuning!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidFile() As String
        Get
            Return "Invalid File!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidData() As String
        Get
            Return "Invalid Data!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidArgument() As String
        Get
            Return "Invalid Argument!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidProtocol() As String
        Get
            Return "Invalid Protocol!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidParameter() As String
        Get
            Return "Invalid Parameter!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidAddressFormat() As String
        Get
            Return "Invalid Address Format!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidDataFormat() As String
        Get
            Return "Invalid Data Format!"
        End Get
    End Property

    Public Shared ReadOnly Property InvalidPassword() As String
        Get
            Return "Invalid Password!"
        End Get
    End Property

    ''' <summary>
    ''' The Now* texts and InProgress each end with an ellipsis and name an action still running.
    ''' </summary>
    Public Shared ReadOnly Property NowInitializing() As String
        Get
            Return "Now Initializing..."
        End Get
    End Property

    Public Shared ReadOnly Property NowLinking() As String
        Get
            Return "Now Linking..."
        End Get
    End Property

    Public Shared ReadOnly Property NowLoading() As String
        Get
            Return "Now Loading..."
        End Get
    End Property

    Public Shared ReadOnly Property NowLogging() As String
        Get
            Return "Now Logging..."
        End Get
    End Property

    Public Shared ReadOnly Property NowWaiting() As String
        Get
            Return "Now Waiting..."
        End Get
    End Property

    Public Shared ReadOnly Property InProgress() As String
        Get
            Return "In Progress..."
        End Get
    End Property

    Public Shared ReadOnly Property Paused() As String
        Get
            Return "Paused..."
        End Get
    End Property

    ''' <summary>
    ''' Done is the only completion text here; it ends with an exclamation mark like the failure
    ''' notices.
    ''' </summary>
    Public Shared ReadOnly Property Done() As String
        Get
            Return "Done!"
        End Get
    End Property

End Class
End Namespace

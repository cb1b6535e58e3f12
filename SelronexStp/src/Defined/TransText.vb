Namespace Defined
''' <summary>
''' Process and failure texts of the firmware transmission (Firmware.BaseTrans and the Trans
''' classes), written to the transmission log and shown as process information.
''' </summary>
Public Module TransText

    ''' <summary>
    ''' As a Module member, this property and every other member here can be read without the module
    ''' name. Each read returns the same fixed text, so two results compare equal with =.
    ''' </summary>
    Public ReadOnly Property ProcessAborted() As String
        Get
            Return "Process Aborted."
        End Get
    End Property

    Public ReadOnly Property ProcessSkip() As String
        Get
            Return "Skip..."
        End Get
    End Property

    Public ReadOnly Property ProcessCompleted() As String
        Get
            Return "Process Completed."
        End Get
    End Property

    ''' <summary>
    ''' These three stage names end without a period, unlike the outcome texts above and the failure
    ''' sentences below.
    ''' </summary>
    Public ReadOnly Property ProcessLoadData() As String
        Get
            Return "Load Firmware Data"
        End Get
    End Property

    Public ReadOnly Property ProcessLoader() As String
        Get
            Return "Loader Protocol Process"
        End Get
    End Property

    Public ReadOnly Property ProcessApplication() As String
        Get
            Return "Application Protocol Process"
        End Get
    End Property

    ''' <summary>
    ''' Each failure text is a full sentence ending in a period.
    ''' </summary>
    Public ReadOnly Property FailureCommFailed() As String
        Get
            Return "Communication failed."
        End Get
    End Property

    Public ReadOnly Property FailureLoaderBoot() As String
        Get
            Return "The loader could not be booted."
        End Get
    End Property

    Public ReadOnly Property FailureInvalidFileData() As String
        Get
            Return "The firmware file holds invalid data."
        End Get
    End Property

    Public ReadOnly Property FailureInvalidFilePath() As String
        Get
            Return "The firmware file does not exist."
        End Get
    End Property

    Public ReadOnly Property FailureReceivedNum() As String
        Get
            Return "More bytes were received than expected."
        End Get
    End Property

    ''' <summary>
    ''' Step counter of a process text: GetStep(2, 4) gives "(2/4)".
    ''' </summary>
    Public Function GetStep(ByVal [Step] As Integer, ByVal Total As Integer) As String
        ' Neither argument is checked, so any pair is formatted as given: GetStep(5, 3) gives
        ' "(5/3)" and GetStep(0, 0) gives "(0/0)". A negative step keeps its minus sign, because
        ' both numbers use the default integer format of the current culture.
        Return String.Format("({0}/{1})", [Step], Total)
    End Function

End Module
End Namespace

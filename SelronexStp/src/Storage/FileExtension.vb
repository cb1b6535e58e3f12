Namespace Storage
''' <summary>
''' Command Style Extension
''' </summary>
Public Class FileExtension
    ''' <summary>
    ''' WithPeriod True gives the form Path.GetExtension returns, such as ".bin", for comparing with
    ''' or appending to file names. False gives the bare name, as used in patterns like "*.bin".
    ''' </summary>
    Public Shared ReadOnly Property Bin(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            ' All values are lower case, while Windows file names ignore case, so compare against
            ' them ignoring case.
            If Not WithPeriod Then
                ' With WithPeriod False the bare name comes back, so "*." & Bin(False) builds the
                ' search pattern "*.bin".
                Return "bin"
            Else
                ' A call with no argument, such as Bin, takes this branch and returns ".bin", the
                ' same text Path.GetExtension gives for "data.bin".
                Return ".bin"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Config is the only value here longer than three letters, so code that assumes three-letter
    ''' extensions does not hold for it.
    ''' </summary>
    Public Shared ReadOnly Property Config(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            ' The two strings returned by each property differ only by the leading period, so a
            ' new property added here must keep both branches in step.
            If Not WithPeriod Then
                Return "config"
            Else
                Return ".config"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Appending Csv() to "report" gives "report.csv", while appending Csv(False) gives
    ''' "reportcsv", so the dotted default is the one for building file names.
    ''' </summary>
    Public Shared ReadOnly Property Csv(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "csv"
            Else
                Return ".csv"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property Fft(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "fft"
            Else
                Return ".fft"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property Fls(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "fls"
            Else
                Return ".fls"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Qualify this as FileExtension.Hex, because Visual Basic also has a Hex conversion function
    ''' with the same name.
    ''' </summary>
    Public Shared ReadOnly Property Hex(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "hex"
            Else
                Return ".hex"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property Mlt(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "mlt"
            Else
                Return ".mlt"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property Mot(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "mot"
            Else
                Return ".mot"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property Sls(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "sls"
            Else
                Return ".sls"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property Svc(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "svc"
            Else
                Return ".svc"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The property is named Text, but the value is "txt", so names built from it end in ".txt".
    ''' </summary>
    Public Shared ReadOnly Property Text(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            ' Path.GetExtension("notes.text") returns ".text", which does not equal Text(), so
            ' files ending in .text are not matched by comparisons against this value.
            If Not WithPeriod Then
                Return "txt"
            Else
                Return ".txt"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property Tsv(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "tsv"
            Else
                Return ".tsv"
            End If
        End Get
    End Property
    ''' <summary>
    ''' The Get body runs again on every read and no field backs it, so none of these properties
    ''' hold any shared state.
    ''' </summary>
    Public Shared ReadOnly Property Xml(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "xml"
            Else
                Return ".xml"
            End If
        End Get
    End Property

    ''' <summary>
    ''' X00 is the only value that contains digits, and its last two characters are zeros rather
    ''' than the letter O.
    ''' </summary>
    Public Shared ReadOnly Property X00(Optional ByVal WithPeriod As Boolean = True) As String
        Get
            If Not WithPeriod Then
                Return "x00"
            Else
                ' With the default True, "image" & X00 yields "image.x00".
                Return ".x00"
            End If
        End Get
    End Property

End Class
End Namespace

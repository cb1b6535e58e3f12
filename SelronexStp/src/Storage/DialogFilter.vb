Namespace Storage
''' <summary>
''' Dialog filters list
''' </summary>
Public Class DialogFilter
    ''' <summary>
    ''' all file filter
    ''' </summary>
    Public Shared ReadOnly Property All As String
        Get
            ' Each filter is "label|pattern" pairs joined by vertical bars, the format
            ' FileDialog.Filter expects. An odd number of parts makes the dialog throw when the
            ' filter is assigned.
            Return "all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' Binary files
    ''' </summary>
    Public Shared ReadOnly Property BinAll As String
        Get
            ' The specific type comes first and "all files" last, so the dialog's default
            ' FilterIndex of 1 shows the specific type.
            Return "binary files (*.bin)|*.bin|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' config files
    ''' </summary>
    Public Shared ReadOnly Property ConfigAll As String
        Get
            Return "config files (*.config)|*.config|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' CSV/TSV filters
    ''' </summary>
    Public Shared ReadOnly Property CsvTsvAll As String
        Get
            ' There are two typed pairs before "all files": FilterIndex 1 is csv, 2 is tsv and 3
            ' is all files. Code that reads FilterIndex depends on this order.
            Return "csv files (*.csv)|*.csv|tsv files (*.tsv)|*.tsv|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' osc dack files
    ''' </summary>
    Public Shared ReadOnly Property OscAll As String
        Get
            Return "osc files (*.osc)|*.osc|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' fft files
    ''' </summary>
    Public Shared ReadOnly Property FftAll As String
        Get
            Return "fft files (*.fft)|*.fft|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' fls files
    ''' </summary>
    Public Shared ReadOnly Property FlsAll As String
        Get
            Return "fls files (*.fls)|*.fls|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' Intel hex files
    ''' </summary>
    Public Shared ReadOnly Property HexAll As String
        Get
            Return "hex files (*.hex)|*.hex|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' mlt files
    ''' </summary>
    Public Shared ReadOnly Property MltAll As String
        Get
            Return "mlt files (*.mlt)|*.mlt|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' sls files
    ''' </summary>
    Public Shared ReadOnly Property SlsAll As String
        Get
            Return "sls files (*.sls)|*.sls|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' Scheduled Video Capture(.svc) files
    ''' </summary>
    Public Shared ReadOnly Property SvcAll As String
        Get
            Return "svc files (*.svc)|*.svc|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' Scheduled video data(.svd) files
    ''' </summary>
    Public Shared ReadOnly Property SvdAll As String
        Get
            Return "svd files (*.svd)|*.svd|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' scheduled video event(.sve) files
    ''' </summary>
    Public Shared ReadOnly Property SveAll As String
        Get
            Return "sve files (*.sve)|*.sve|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' text files
    ''' </summary>
    Public Shared ReadOnly Property TextAll As String
        Get
            ' The label says text but the pattern is *.txt, matching FileExtension.Text.
            Return "text files (*.txt)|*.txt|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' x00 file
    ''' </summary>
    Public Shared ReadOnly Property X00All As String
        Get
            Return "x00 files (*.x00)|*.x00|all files (*.*)|*.*"
        End Get
    End Property

    ''' <summary>
    ''' stp file
    ''' </summary>
    Public Shared ReadOnly Property StpAll As String
        Get
            Return "stp files (*.stp)|*.stp|all files (*.*)|*.*"
        End Get
    End Property
End Class
End Namespace

Imports System.ComponentModel
Imports System.Text

Namespace Stp.Log

''' <summary>
''' Logging engine shared by the Measurement, AmbControl and MotorDriver logs. A derived class
''' fills FileConfig and UserConfig in Initialize and builds one row of values in Aquire; this
''' class writes the rows to CSV or TSV files in UserConfig.StorageFolder, one row per interval,
''' or one row per AquireManually call when UserConfig.IsManually is set. A new file is begun
''' after UserConfig.LogNum rows.
''' </summary>
''' <remarks>The file work runs on a BackgroundWorker; the events are raised on the thread that
''' called Start (the UI thread in the program).</remarks>
Public MustInherit Class Base

#Region "Constants & Fields"
    ''' <summary>
    ''' Polling period of the worker loop in msec, while it waits for the interval, a manual
    ''' request or a stop.
    ''' </summary>
    Private Const _POLL_PERIOD As Integer = 10
    Private Const _PROGRESS_COUNT As Integer = 0
    Private Const _PROGRESS_FILE As Integer = 1

    Private ReadOnly _FileConfig As New FileConfig
    Private ReadOnly _UserConfig As New UserConfig
    Private WithEvents bgwLog As BackgroundWorker

    Private _UpdatedCount As Integer
    Private _TotalCount As Integer
    Private _FileRowCount As Integer
    Private _FilePath As String = String.Empty
    ''' <summary>
    ''' Manual requests not yet written; AquireManually adds one, the worker takes them.
    ''' </summary>
    Private _ManualRequest As Integer
    Private _Message As String = String.Empty
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised after each row written; TotalFileCount holds the new count.
    ''' </summary>
    Public Event CountUpdated As EventHandler

    ''' <summary>
    ''' Raised when a new log file is begun; FileName holds its name.
    ''' </summary>
    Public Event FileChanged As EventHandler
#End Region

#Region "Constructor"
    Protected Sub New()
        bgwLog = New BackgroundWorker
        With bgwLog
            .WorkerReportsProgress = True
            .WorkerSupportsCancellation = True
        End With
    End Sub
#End Region

#Region "Accessor"
    ''' <summary>
    ''' File prefix, header title, item names and units, set by the derived class.
    ''' </summary>
    Public ReadOnly Property FileConfig() As FileConfig
        Get
            Return _FileConfig
        End Get
    End Property

    ''' <summary>
    ''' The user's settings: file type, rows per file, interval, manual mode, folder, comment and
    ''' the logged flag of each item.
    ''' </summary>
    Public ReadOnly Property UserConfig() As UserConfig
        Get
            Return _UserConfig
        End Get
    End Property

    ''' <summary>
    ''' Number of items (columns) the derived class offers.
    ''' </summary>
    Public ReadOnly Property ItemNum() As Integer
        Get
            Return _FileConfig.ItemName.Length
        End Get
    End Property

    ''' <summary>
    ''' Number of data updates counted by IncreaseUpdatedCount since Start.
    ''' </summary>
    Public ReadOnly Property UpdatedCount() As Integer
        Get
            Return _UpdatedCount
        End Get
    End Property

    ''' <summary>
    ''' Comma for CSV, tab for TSV, after UserConfig.FileType.
    ''' </summary>
    Public ReadOnly Property Delimiter() As Char
        Get
            If _UserConfig.FileType = FileTypeIndex.Tsv Then
                Return Defined.DelimiterTsv
            End If
            Return Defined.DelimiterCsv
        End Get
    End Property

    ''' <summary>
    ''' Name of the file being written (empty before the first Start).
    ''' </summary>
    ''' <param name="IsFullPath">True gives the full path, False the file name only.</param>
    Public ReadOnly Property FileName(Optional ByVal IsFullPath As Boolean = False) As String
        Get
            If IsFullPath OrElse String.IsNullOrEmpty(_FilePath) Then
                Return _FilePath
            End If
            Return IO.Path.GetFileName(_FilePath)
        End Get
    End Property

    ''' <summary>
    ''' Number of rows written since Start, over all files.
    ''' </summary>
    Public ReadOnly Property TotalFileCount() As Integer
        Get
            Return _TotalCount
        End Get
    End Property

    ''' <summary>
    ''' True from Start until the worker has ended after Stop.
    ''' </summary>
    Public ReadOnly Property IsBusy() As Boolean
        Get
            Return bgwLog.IsBusy
        End Get
    End Property

    ''' <summary>
    ''' True when not logging and at least one item is selected.
    ''' </summary>
    Public ReadOnly Property IsStartEnabled() As Boolean
        Get
            Return (Not bgwLog.IsBusy) AndAlso _UserConfig.IsItemSelected
        End Get
    End Property

    ''' <summary>
    ''' Error text of the last failed file operation (empty when none failed).
    ''' </summary>
    Public ReadOnly Property Message() As String
        Get
            Return _Message
        End Get
    End Property
#End Region

#Region "Method - Overridable"
    ''' <summary>
    ''' Sets FileConfig and UserConfig; called by the derived class's constructor.
    ''' </summary>
    Protected Overridable Sub Initialize()
    End Sub

    ''' <summary>
    ''' Returns one row of the logged items joined by Delimiter and ended by a line break, or an
    ''' empty string when no item is logged.
    ''' </summary>
    Protected Overridable Function Aquire() As String
        Return String.Empty
    End Function
#End Region

#Region "Method - Public"
    ''' <summary>
    ''' Counts one data update (IsCleared = False) or clears the count (IsCleared = True).
    ''' </summary>
    Public Sub IncreaseUpdatedCount(ByVal IsCleared As Boolean)
        If IsCleared Then
            _UpdatedCount = 0
        Else
            Threading.Interlocked.Increment(_UpdatedCount)
        End If
    End Sub

    ''' <summary>
    ''' Opens the storage folder in the file manager.
    ''' </summary>
    Public Function OpenStorageFolder() As Boolean
        Return Storage.Folder.Open(_UserConfig.StorageFolder, _Message)
    End Function

    ''' <summary>
    ''' Begins logging to a new file; does nothing while logging. In interval mode the first row
    ''' is written one interval after Start.
    ''' </summary>
    Public Sub Start()
        If bgwLog.IsBusy Then
            Return
        End If
        _UpdatedCount = 0
        _TotalCount = 0
        _FileRowCount = 0
        _ManualRequest = 0
        _Message = String.Empty
        bgwLog.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Ends logging; returns when the worker has ended, so IsBusy is False after it.
    ''' </summary>
    Public Sub [Stop]()
        If bgwLog.IsBusy Then
            bgwLog.CancelAsync()
        End If
        While bgwLog.IsBusy
            Stp.Defined.Method.Wait(_POLL_PERIOD)
        End While
    End Sub

    ''' <summary>
    ''' Writes one row now (manual mode); ignored when not logging.
    ''' </summary>
    Public Sub AquireManually()
        If bgwLog.IsBusy Then
            Threading.Interlocked.Increment(_ManualRequest)
        End If
    End Sub
#End Region

#Region "Method - Worker"
    Private Sub bgwLog_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgwLog.DoWork
        Dim IsManually As Boolean = _UserConfig.IsManually
        Dim Interval As Long = _UserConfig.Interval
        Dim Watch As Stopwatch = Stopwatch.StartNew
        Dim NextTime As Long = Interval

        If Not BeginFile() Then
            Return
        End If
        Do Until bgwLog.CancellationPending
            Dim IsDue As Boolean
            If IsManually Then
                IsDue = (_ManualRequest > 0)
                If IsDue Then
                    Threading.Interlocked.Decrement(_ManualRequest)
                End If
            Else
                IsDue = (Watch.ElapsedMilliseconds >= NextTime)
                If IsDue Then
                    NextTime += Interval
                End If
            End If
            If IsDue Then
                If Not WriteRow() Then
                    Exit Do
                End If
            Else
                Threading.Thread.Sleep(_POLL_PERIOD)
            End If
        Loop
    End Sub

    Private Sub bgwLog_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgwLog.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            _Message = e.Error.Message
        End If
    End Sub

    Private Sub bgwLog_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles bgwLog.ProgressChanged
        If e.ProgressPercentage = _PROGRESS_FILE Then
            RaiseEvent FileChanged(Me, EventArgs.Empty)
        Else
            RaiseEvent CountUpdated(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Writes one row from Aquire, beginning a new file first when the current one holds
    ''' UserConfig.LogNum rows.
    ''' </summary>
    Private Function WriteRow() As Boolean
        Dim Row As String = Aquire()
        If String.IsNullOrEmpty(Row) Then
            Return True
        End If
        If _FileRowCount >= _UserConfig.LogNum Then
            If Not BeginFile() Then
                Return False
            End If
        End If
        Dim Stamp As DateTime = DateTime.Now
        Dim Line As New StringBuilder
        Line.Append(Defined.NormalizedDate(Stamp))
        Line.Append(Delimiter)
        Line.Append(Defined.NormalizedTime(Stamp, True))
        Line.Append(Delimiter)
        Line.Append(Row)
        If Not Storage.File.WriteAppend(_FilePath, Line.ToString, _Message) Then
            Return False
        End If
        _FileRowCount += 1
        _TotalCount += 1
        bgwLog.ReportProgress(_PROGRESS_COUNT)
        Return True
    End Function

    ''' <summary>
    ''' Creates a new file named prefix + date and time in the storage folder and writes the
    ''' header: title, comment, then the names and the units of the logged items.
    ''' </summary>
    Private Function BeginFile() As Boolean
        Dim Folder As String = _UserConfig.StorageFolder
        If Not Storage.Folder.Create(Folder, _Message) Then
            Return False
        End If
        Dim Extension As String = Defined.FileExtensionCsv
        If _UserConfig.FileType = FileTypeIndex.Tsv Then
            Extension = Defined.FileExtensionTsv
        End If
        Dim Name As String = _FileConfig.FilePrefix & Defined.NormalizedDateTime(DateTime.Now, False, String.Empty, String.Empty)
        Dim Path As String = IO.Path.Combine(Folder, Name & Extension)
        Dim Number As Integer = 1
        While IO.File.Exists(Path)
            Path = IO.Path.Combine(Folder, String.Format("{0}_{1}{2}", Name, Number, Extension))
            Number += 1
        End While

        Dim IsLogged() As Boolean = _UserConfig.IsEachItemLogged
        Dim ItemName() As String = _FileConfig.ItemName
        Dim ItemUnit() As String = _FileConfig.ItemUnit
        Dim Header As New StringBuilder
        Header.AppendLine(_FileConfig.HeaderTitle)
        Header.Append("Comment")
        Header.Append(Delimiter)
        Header.AppendLine(_UserConfig.Comment)
        Dim Names As New StringBuilder("Date" & Delimiter & "Time")
        Dim Units As New StringBuilder(Delimiter)
        For Cnt As Integer = 0 To ItemName.Length - 1
            If Cnt < IsLogged.Length AndAlso IsLogged(Cnt) Then
                Names.Append(Delimiter)
                Names.Append(ItemName(Cnt))
                Units.Append(Delimiter)
                If Cnt < ItemUnit.Length Then
                    Units.Append(ItemUnit(Cnt))
                End If
            End If
        Next
        Header.AppendLine(Names.ToString)
        Header.AppendLine(Units.ToString)
        If Not Storage.File.WriteNew(Path, Header.ToString, _Message) Then
            Return False
        End If
        _FilePath = Path
        _FileRowCount = 0
        bgwLog.ReportProgress(_PROGRESS_FILE)
        Return True
    End Function
#End Region

End Class

End Namespace

Imports System.Threading
Imports Selronex.Stp

''' <summary>
''' The program's Stp classes: the logging engine behind every data log.
''' </summary>
Public Class StpTests

#Region "Logging"

    Private Shared Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "StpTests_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    Private Shared Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        While Not Condition() AndAlso Watch.ElapsedMilliseconds < 10000
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' A user-mode measurement log in manual mode, as frm89Measure runs it: each AquireManually
    ''' writes one row of the selected columns, and a new file begins after LogNum rows.
    ''' </summary>
    <Fact>
    Public Sub MeasurementLog_WritesSelectedColumnsAsTsv_AndBeginsANewFileAfterLogNumRows()
        Dim Folder As String = NewFolder()
        Dim Logger As New Stp.Log.Measurement(True)
        ' The pump state as read by the "m" command: operation mode 1, no warning, no message.
        Dim PumpSt As New Protocol.Char.ModFonctWithWarning()
        Assert.True(PumpSt.SetReadReceived(PumpSt.WriteCommand & "01" & "0000" & "00" & New String("0"c, 72)))
        Logger.PumpSt = PumpSt
        Dim FileEvents As Integer = 0
        Dim CountEvents As Integer = 0
        AddHandler Logger.FileChanged, Sub(s, e) Interlocked.Increment(FileEvents)
        AddHandler Logger.CountUpdated, Sub(s, e) Interlocked.Increment(CountEvents)

        Dim Flags(Logger.ItemNum - 1) As Boolean
        Flags(0) = True     ' Operation Mode
        Flags(3) = True     ' Failure Num
        With Logger.UserConfig
            .StorageFolder = Folder
            .FileType = Stp.Log.FileTypeIndex.Tsv
            .LogNum = 2
            .IsManually = True
            .Comment = "bench"
            .IsEachItemLogged = Flags
        End With
        Assert.Equal(vbTab, Logger.Delimiter.ToString())
        Assert.True(Logger.IsStartEnabled)

        Logger.Start()
        Assert.True(Logger.IsBusy)
        For Row As Integer = 1 To 3
            Logger.IncreaseUpdatedCount(False)
            Logger.AquireManually()
            Dim Expected As Integer = Row
            WaitFor(Function() Logger.TotalFileCount >= Expected)
        Next
        Logger.Stop()
        WaitFor(Function() Not Logger.IsBusy)
        WaitFor(Function() CountEvents >= 3 AndAlso FileEvents >= 2)

        Assert.False(Logger.IsBusy)
        Assert.Equal(3, Logger.TotalFileCount)
        Assert.Equal(3, CountEvents)
        Assert.Equal(2, FileEvents)
        Assert.Equal(Logger.FileName, Path.GetFileName(Logger.FileName(True)))

        Dim Files As String() = Directory.GetFiles(Folder, "STP_*.tsv")
        Assert.Equal(2, Files.Length)
        Dim Rows As New List(Of Integer)
        For Each FilePath As String In Files
            Dim Lines As String() = File.ReadAllLines(FilePath)
            Assert.StartsWith("***  Data Logging", Lines(0))
            Assert.Equal("Comment" & vbTab & "bench", Lines(1))
            Assert.Equal("Date" & vbTab & "Time" & vbTab & "Operation Mode" & vbTab & "Failure Num", Lines(2))
            Dim Data As String() = Lines.Skip(4).ToArray()
            For Each Line As String In Data
                Dim Fields As String() = Line.Split(ControlChars.Tab)
                Assert.Equal(4, Fields.Length)
                Assert.Matches("^\d{4}/\d{2}/\d{2}$", Fields(0))
                Assert.Equal("1", Fields(2))
                Assert.Equal("0", Fields(3))
            Next
            Rows.Add(Data.Length)
        Next
        Rows.Sort()
        Assert.Equal(New Integer() {1, 2}, Rows.ToArray())
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Start is offered only with a column selected; a manual acquire while stopped writes
    ''' nothing; with every column selected a CSV row holds one field per header column.
    ''' </summary>
    <Fact>
    Public Sub MotorDriverLog_StartNeedsASelectedColumn_AndCsvRowsKeepOneFieldPerColumn()
        Dim Folder As String = NewFolder()
        Dim Logger As New Stp.Log.MotorDriver()
        Dim Flags(Logger.ItemNum - 1) As Boolean
        With Logger.UserConfig
            .StorageFolder = Folder
            .FileType = Stp.Log.FileTypeIndex.Csv
            .LogNum = 10
            .IsManually = True
            .IsEachItemLogged = Flags
        End With
        Assert.False(Logger.IsStartEnabled)
        Logger.AquireManually()
        Assert.Empty(Directory.GetFiles(Folder))

        ' All columns: the status words in binary hold spaces, the speeds hold decimals.
        For i As Integer = 0 To Flags.Length - 1
            Flags(i) = True
        Next
        Logger.UserConfig.IsEachItemLogged = Flags
        Assert.True(Logger.IsStartEnabled)
        Logger.Start()
        Logger.AquireManually()
        WaitFor(Function() Logger.TotalFileCount >= 1)
        Logger.Stop()
        WaitFor(Function() Not Logger.IsBusy)

        Dim Lines As String() = File.ReadAllLines(Directory.GetFiles(Folder, "MD_*.csv").Single())
        Dim Names As String() = Lines(2).Split(","c)
        Assert.Equal(Logger.ItemNum + 2, Names.Length)
        Assert.Equal("Updated Count", Names(Names.Length - 1))
        Assert.Equal(Logger.ItemNum + 2, Lines(4).Split(","c).Length)
        Assert.Equal(5, Lines.Length)
        Directory.Delete(Folder, True)
    End Sub

#End Region

End Class

Imports System.Threading
Imports Selronex.Stp

''' <summary>
''' The program's Stp classes (issue 6): the logging engine behind every data log, the settings
''' files of the forms, and the item tables of the EEPROM and shared-memory editors.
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

#Region "Settings files"

    ''' <summary>
    ''' The scope settings file of frm89AmbScopeOsc: Initialize creates a missing file with the
    ''' defaults, and the common and per-channel settings come back from the saved XML.
    ''' </summary>
    <Fact>
    Public Sub AmbScopeOscConfig_SavesAndLoadsCommonAndChannelSettings()
        Dim Folder As String = NewFolder()
        Dim FilePath As String = Path.Combine(Folder, "StpAmbScopeOsc.config")

        Dim Created As New Stp.Config.AmbScopeOsc()
        Created.Initialize(Created, FilePath)
        Assert.True(File.Exists(FilePath))
        Assert.Equal(Protocol.AmbHandle.PacketQtyIndex.P096, Created.Settings.PacketQtyIndex)

        Dim Conf As New Stp.Config.AmbScopeOsc()
        With Conf
            .IsRepeated = True
            .Settings.TriggerLevel = 40
            .Settings.TriggerPolarityIndex = Protocol.AmbHandle.TriggerPolarityIndex.Minus
            .Settings.PacketQtyIndex = Protocol.AmbHandle.PacketQtyIndex.P384
            .Settings.TimeDivIndex = 2
            .Ch(1).ChannelIndex = Protocol.AmbHandle.ChannelAddressIndex.PositionZ
            .Ch(2).ChannelIndex = Protocol.AmbHandle.ChannelAddressIndex.CurrntYbM
            .Ch(2).MagnitudeIndex = 1
        End With
        Conf.SaveXml(Conf, FilePath)

        Dim Loaded As New Stp.Config.AmbScopeOsc()
        Loaded.Initialize(Loaded, FilePath)
        Assert.True(Loaded.IsRepeated)
        Assert.Equal(40, Loaded.Settings.TriggerLevel)
        Assert.Equal(Protocol.AmbHandle.TriggerPolarityIndex.Minus, Loaded.Settings.TriggerPolarityIndex)
        Assert.Equal(Protocol.AmbHandle.PacketQtyIndex.P384, Loaded.Settings.PacketQtyIndex)
        Assert.Equal(2, Loaded.Settings.TimeDivIndex)
        Assert.Equal(Protocol.AmbHandle.ChannelAddressIndex.PositionZ, Loaded.Ch(1).ChannelIndex)
        Assert.True(Loaded.Ch(1).Visible)
        Assert.Equal(Protocol.AmbHandle.ChannelAddressIndex.CurrntYbM, Loaded.Ch(2).ChannelIndex)
        ' The channel's division text (its default property) follows the loaded channel type.
        Assert.Equal(Conf.Ch(2)(False), Loaded.Ch(2)(False))
        Assert.EndsWith(Defined.ScopeType.UnitStrings(CInt(Defined.ScopeTypeIndex.Current)), Loaded.Ch(2)(False))
        Assert.False(Loaded.Ch(0).Visible)
        Directory.Delete(Folder, True)
    End Sub

#End Region

#Region "Editor item tables"

    ''' <summary>
    ''' The EEPROM editor limits each word by its item's type (unsigned words 0..65535, signed
    ''' words -32768..32767), and the memory editors show each word by the same type.
    ''' </summary>
    <Fact>
    Public Sub EepromAndSharedMemoryItems_TakeTheirRangeFromTheConversionType()
        Dim PumpId As Stp.Eeprom.ItemInfo = Stp.Eeprom.Item.Info(&H2UI)
        Assert.Equal("Pump_ID", PumpId.Name)
        Assert.Equal(Conv.TypeIndex.UInt16, PumpId(True))
        Assert.False(PumpId.IsSigned)
        Assert.Equal(65535, PumpId.Maximum)
        Assert.Equal(0, PumpId.Minimum)
        Assert.Equal(Stp.Eeprom.Address.EepromTop + 2UI, PumpId.AddressEeprom)

        Dim Model As Stp.Eeprom.ItemInfo = Stp.Eeprom.Item.Info(&H8UI)
        Assert.Equal("Pump_Model [02..03]", Model.Name)
        Assert.Equal("AB", Conv.Display.Convert16("4142", Model(True)))


        ' Word 11 of the status and measurement block.
        Dim Top As UInteger = SharedMemory.Address.TopStatusMeasurement(SharedMemory.AddressIndex.M3Rom)
        Dim Power As SharedMemory.ItemInfo = SharedMemory.Item.Info(Top + 22UI)
        Assert.Equal("Link_Power", Power.Name)
        Assert.Equal(Conv.TypeIndex.Int16, Power(True))
        Assert.True(Power.IsSigned)
        Assert.Equal(-32768, Power.Minimum)
        Assert.Equal("-2", Conv.Display.Convert16("FFFE", Power(True)))
        Dim Status As SharedMemory.ItemInfo = SharedMemory.Item.Info(Top)
        Assert.Equal("0000 0000 0000 0101", Conv.Display.Convert16("0005", Status(True)).TrimEnd())
    End Sub

#End Region

End Class

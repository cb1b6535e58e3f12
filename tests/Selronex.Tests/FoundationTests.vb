Imports System.Numerics
Imports System.Threading
Imports System.Windows.Forms
Imports Selronex.Stp
Imports Selronex.Stp.Defined

''' <summary>
''' Library foundation (issue 3): sequence scripts, FFT and windows, the log user config, and the
''' value tables, converters and firmware settings the jobs rest on.
''' </summary>
Public Class FoundationTests

#Region "Sequence scripts"

    ''' <summary>
    ''' Runs a script through Sequence.Control the way frm89Sequence hosts it: the events come back
    ''' on the shared UI thread while Run pumps messages, and a LOG request is released by the host.
    ''' </summary>
    Private Class SeqHost
        Public WithEvents Seq As New Sequence.Control()
        Public Required As New List(Of Sequence.ProcessRequiredIndex)
        Public Updated As New List(Of Sequence.SystemUpdatedIndex)
        Public ErrorRow As Integer = -1

        Public Sub Run(ByVal Lines As String(), ByVal IsSyntax As Boolean)
            UiThread.Run(Sub()
                             Seq.Run(Lines, IsSyntax)
                             ' Progress reports posted just before the worker ended are still queued.
                             For i As Integer = 1 To 20
                                 Application.DoEvents()
                                 Thread.Sleep(5)
                             Next
                         End Sub)
        End Sub

        Private Sub Seq_ProcessRequired(ByVal sender As Object, ByVal e As EventArgs, ByVal Index As Sequence.ProcessRequiredIndex) Handles Seq.ProcessRequired
            Required.Add(Index)
            Seq.SetExternalProcessCompleted()
        End Sub

        Private Sub Seq_SystemUpdated(ByVal sender As Object, ByVal e As EventArgs, ByVal Index As Sequence.SystemUpdatedIndex) Handles Seq.SystemUpdated
            Updated.Add(Index)
            If Index = Sequence.SystemUpdatedIndex.SyntaxError Then ErrorRow = Seq.Row
        End Sub
    End Class

    <Fact>
    Public Sub SequenceScript_RunsLoopCopyAndCompare_ThenReportsTheBadRow()
        Dim Host As New SeqHost()
        Host.Run(New String() {
            "INIT_INT 0          ; no delay between rows",
            "COPY F:0:READY",
            "LOOP 1:3",
            "LOG START",
            "LOOP 1:END",
            "IF_STR 0:=:READY COPY F:1:MATCHED",
            "BOGUS 1",
            "COPY F:2:NEVER"}, False)

        Assert.Equal(3, Host.Required.Count)
        Assert.True(Host.Required.All(Function(r) r = Sequence.ProcessRequiredIndex.LogStart))
        Assert.Equal("READY", Host.Seq.Variable(0).Stored)
        Assert.Equal("MATCHED", Host.Seq.Variable(1).Stored)
        Assert.Contains(Sequence.SystemUpdatedIndex.SyntaxError, Host.Updated)
        Assert.Equal(7, Host.ErrorRow)
        Assert.Equal(String.Empty, Host.Seq.Variable(2).Stored)
    End Sub

    <Fact>
    Public Sub SequenceScript_GotoLabelJumpsToTheLabelledRow()
        Dim Host As New SeqHost()
        Host.Run(New String() {
            "INIT_INT 0",
            "GOTO Done",
            "COPY F:0:SKIPPED",
            "done: COPY F:1:REACHED",
            "Tail:"}, False)

        Assert.DoesNotContain(Sequence.SystemUpdatedIndex.SyntaxError, Host.Updated)
        Assert.Equal(String.Empty, Host.Seq.Variable(0).Stored)
        Assert.Equal("REACHED", Host.Seq.Variable(1).Stored)
    End Sub

    <Fact>
    Public Sub SequenceScript_SyntaxCheckRequestsNothingAndStopsAtBadArgument()
        Dim Host As New SeqHost()
        Host.Run(New String() {"LOG START", "COPY F:0:X", "LOOP 0:2", "LOOP 0:END", "SLEEP 1:HOURS", "NOP"}, True)

        Assert.Empty(Host.Required)
        Assert.Equal(String.Empty, Host.Seq.Variable(0).Stored)
        Assert.Equal(5, Host.ErrorRow)
    End Sub

#End Region

#Region "FFT and window functions"

    <Fact>
    Public Sub Fft_CosineLandsInItsBin()
        Const N As Integer = 64
        Dim Re(N - 1) As Double
        Dim Im(N - 1) As Double
        For i As Integer = 0 To N - 1
            Re(i) = 2.0 + Math.Cos(2 * Math.PI * 5 * i / N)
        Next

        Dim Spec As Complex() = Conv.Calc.Fft(Re, Im, N)

        Assert.Equal(N \ 2, Spec.Length)
        Assert.Equal(2.0 * N, Spec(0).Magnitude, 6)
        Assert.Equal(N / 2.0, Spec(5).Magnitude, 6)
        For k As Integer = 1 To Spec.Length - 1
            If k <> 5 Then Assert.True(Spec(k).Magnitude < 0.000001, "bin " & k)
        Next
    End Sub

    <Fact>
    Public Sub FftWindow_WeightsAndNonPowerOfTwo()
        Dim Han() As Double = Enumerable.Repeat(1.0, 8).ToArray()
        Conv.Calc.FftWindow(Han, 8, FftWindowIndex.Hanning)
        Assert.Equal(0.0, Han(0), 9)
        Assert.Equal(0.5, Han(2), 9)
        Assert.Equal(1.0, Han(4), 9)

        Dim Ham() As Double = Enumerable.Repeat(2.0, 8).ToArray()
        Conv.Calc.FftWindow(Ham, 8, FftWindowIndex.Hamming)
        Assert.Equal(0.16, Ham(0), 9)
        Assert.Equal(2.0, Ham(4), 9)

        Dim Rect() As Double = {3.0, 3.0, 3.0, 3.0}
        Conv.Calc.FftWindow(Rect, 4, FftWindowIndex.Rectangular)
        Assert.Equal(New Double() {3.0, 3.0, 3.0, 3.0}, Rect)

        Assert.ThrowsAny(Of Exception)(Sub() Conv.Calc.Fft(New Double(11) {}, New Double(11) {}, 12))
    End Sub

#End Region

#Region "Log user config"

    <Fact>
    Public Sub LogUserConfig_SaveThenLoadRestoresEverySetting()
        Dim Dir As String = Path.Combine(Path.GetTempPath(), "h3-log-" & Guid.NewGuid().ToString("N"))
        Dim FilePath As String = Path.Combine(Dir, "sub", "LogUser.cfg")
        Try
            Dim Src As New Log.UserConfig()
            Src.InitializeFilePath(FilePath)
            Src.FileType = Log.FileTypeIndex.Tsv
            Src.LogNum = 120
            Src.IntervalValue = 5
            Src.IntervalUnit = Log.IntervalUnitIndex.Min
            Src.IsManually = True
            Src.IsEachItemLogged = {True, False, True}
            Assert.True(Src.Save())

            Dim Dst As New Log.UserConfig()
            Dst.InitializeFilePath(FilePath)
            Dst.InitializeItemLogged(3)
            Assert.True(Dst.Load())
            Assert.Equal(Log.FileTypeIndex.Tsv, Dst.FileType)
            Assert.Equal(120, Dst.LogNum)
            Assert.Equal(5 * 60 * 1000, Dst.Interval)
            Assert.True(Dst.IsManually)
            Assert.Equal(New Boolean() {True, False, True}, Dst.IsEachItemLogged)
        Finally
            If Directory.Exists(Dir) Then Directory.Delete(Dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub LogUserConfig_LoadRejectsMissingOrForeignFile()
        Dim FilePath As String = Path.Combine(Path.GetTempPath(), "h3-log-" & Guid.NewGuid().ToString("N") & ".cfg")
        Try
            Dim Cfg As New Log.UserConfig()
            Cfg.InitializeFilePath(FilePath)
            Assert.False(Cfg.Load())

            File.WriteAllLines(FilePath, {"*** Other ***", "tsv", "7", "9", "min", "1"})
            Assert.False(Cfg.Load())
            Assert.Equal(Log.FileTypeIndex.Csv, Cfg.FileType)
            Assert.Equal(Log.Defined.MaximumLogNum, Cfg.LogNum)
        Finally
            If File.Exists(FilePath) Then File.Delete(FilePath)
        End Try
    End Sub

#End Region

#Region "Value tables and converters"

    ''' <summary>
    ''' The EEPROM and memory views show device codes through Conv.Display; the serial settings
    ''' are stored as positions in BaudRateIndex and DriverTypeBit order, the parity as its
    ''' System.IO.Ports.Parity value.
    ''' </summary>
    <Fact>
    Public Sub DisplayConvert16_DecodesSerialSettingCodes()
        Assert.Equal("9600", Conv.Display.Convert16("0003", Conv.TypeIndex.BaudRate))
        Assert.Equal("921600", Conv.Display.Convert16("000D", Conv.TypeIndex.BaudRate))
        Assert.Equal(Text.Undefined, Conv.Display.Convert16("000E", Conv.TypeIndex.BaudRate))
        Assert.Equal("Even", Conv.Display.Convert16("0002", Conv.TypeIndex.Parity))
        Assert.Equal("Network Option", Conv.Display.Convert16("0010", Conv.TypeIndex.DriverType))
        Assert.Equal(Text.Undefined, Conv.Display.Convert16("0003", Conv.TypeIndex.DriverType))
    End Sub

    <Fact>
    Public Sub SequenceModeItem_ComparesTheModeByScriptNames()
        Dim Mode As New Sequence.ModeItem()
        Mode.SetCurrentMode(7)
        Assert.Equal("Tuning", Mode.CurrentMode)
        Mode.Operator = "="
        Mode.Comparison = "brake|tuning"
        Dim Result As Boolean
        Assert.True(Mode.CompareMode(Result))
        Assert.True(Result)

        Mode.SetCurrentMode(3)
        Mode.Operator = "<>"
        Assert.True(Mode.CompareMode(Result))
        Assert.True(Result)

        Mode.Comparison = "brake|running"
        Assert.False(Mode.CompareMode(Result))
    End Sub

    ''' <summary>
    ''' Exposes the H8 loader's block checksum (SetBlockCrc) to compare it with a bitwise CRC-16.
    ''' </summary>
    Private Class H8Block
        Inherits Firmware.TransH8Spv
        Public Sub Stamp(ByVal Bytes() As Byte)
            SetBlockCrc(Bytes)
        End Sub
    End Class

    <Fact>
    Public Sub H8LoaderBlock_CarriesTheCrc16OfItsFrame()
        Dim Frame(525) As Byte
        For i As Integer = 0 To 523
            Frame(i) = CByte((i * 37 + 11) And &HFF)
        Next
        Dim Reg As Integer = &HFFFF
        For i As Integer = 0 To 523
            Reg = Reg Xor Frame(i)
            For b As Integer = 1 To 8
                Reg = If((Reg And 1) = 1, (Reg >> 1) Xor &HA001, Reg >> 1)
            Next
        Next

        Call New H8Block().Stamp(Frame)

        Assert.Equal(CByte(Reg And &HFF), Frame(524))
        Assert.Equal(CByte(Reg >> 8), Frame(525))
    End Sub

    <Fact>
    Public Sub HexConverters_RejectBadTextWithTheirMessage()
        Assert.Equal(CSByte(-1), Conv.Cast.HexToInt08("FF"))
        Assert.Equal(CSByte(0), Conv.Cast.HexToInt08("G1"))
        Dim Ex = Assert.Throws(Of ArgumentOutOfRangeException)(Sub() Conv.Cast.HexToInt08("G1", False))
        Assert.Contains(CustomException.Message(CustomExceptionIndex.InvalidHexChar), Ex.Message)
        Dim ExNull = Assert.Throws(Of ArgumentNullException)(Sub() Conv.Cast.HexToInt08("", False))
        Assert.Contains(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex), ExNull.Message)
    End Sub

#End Region

#Region "Firmware settings"

    <Fact>
    Public Sub FirmwareConfig_InitializeWritesMissingFileAndKeepsLogSettings()
        Dim Dir As String = Path.Combine(Path.GetTempPath(), "h3-fw-" & Guid.NewGuid().ToString("N"))
        Dim FilePath As String = Path.Combine(Dir, "FwSpv.config")
        Try
            Dim Cfg As New Firmware.ConfigM3()
            Cfg.IsLogged = True
            Cfg.PathLog = Dir
            Cfg.LoaderBaudRate = 56000
            Cfg.Initialize(Cfg, FilePath)
            Assert.True(File.Exists(FilePath))

            Dim Back As New Firmware.ConfigM3()
            Back.Initialize(Back, FilePath)
            Assert.True(Back.IsLogged)
            Assert.Equal(Dir, Back.PathLog)
            Assert.Equal(56000, Back.LoaderBaudRate)

            Back.SetDefault()
            Assert.False(Back.IsLogged)
            Assert.Equal(115200, Back.LoaderBaudRate)

        Finally
            If Directory.Exists(Dir) Then Directory.Delete(Dir, True)
        End Try
    End Sub

#End Region

End Class

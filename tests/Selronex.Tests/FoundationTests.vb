Imports System.Numerics
Imports Selronex.Stp
Imports Selronex.Stp.Defined

''' <summary>
''' Library foundation: FFT and windows, the log user config, and the sequence mode
''' names the jobs rest on.
''' </summary>
Public Class FoundationTests

#Region "FFT and window functions"

    <Fact>
    Public Sub Fft_CosineLandsInItsBin()
        ' 64 is a power of two. The input is a constant of 2 plus a cosine of 5 cycles over the 64
        ' samples.
        Const N As Integer = 64
        Dim Re(N - 1) As Double
        Dim Im(N - 1) As Double
        For i As Integer = 0 To N - 1
            Re(i) = 2.0 + Math.Cos(2 * Math.PI * 5 * i / N)
        Next

        ' Fft returns N / 2 bins, and the magnitudes are not divided by N. The constant bin holds
        ' the sum 2 × 64 = 128, and bin 5 holds half the amplitude times N, which is 32.
        Dim Spec As Complex() = Conv.Calc.Fft(Re, Im, N)

        Assert.Equal(N \ 2, Spec.Length)
        Assert.Equal(2.0 * N, Spec(0).Magnitude, 6)
        Assert.Equal(N / 2.0, Spec(5).Magnitude, 6)
        For k As Integer = 1 To Spec.Length - 1
            ' Every other bin must be below 1e-6. A cosine with a whole number of cycles in the
            ' record leaks into no other bin.
            If k <> 5 Then Assert.True(Spec(k).Magnitude < 0.000001, "bin " & k)
        Next
    End Sub

    <Fact>
    Public Sub FftWindow_WeightsAndNonPowerOfTwo()
        Dim Han() As Double = Enumerable.Repeat(1.0, 8).ToArray()
        ' The Hanning weights follow 0.5 × (1 − cos(2πi/N)) with N = 8, so i = 2 gives 0.5 and i =
        ' 4 gives 1.
        Conv.Calc.FftWindow(Han, 8, FftWindowIndex.Hanning)
        Assert.Equal(0.0, Han(0), 9)
        Assert.Equal(0.5, Han(2), 9)
        Assert.Equal(1.0, Han(4), 9)

        Dim Ham() As Double = Enumerable.Repeat(2.0, 8).ToArray()
        ' Hamming weights 0.54 − 0.46 × cos(2πi/8) scale the input 2.0. i = 0 gives 0.08 × 2 =
        ' 0.16, and i = 4 gives 1.0 × 2 = 2.0.
        Conv.Calc.FftWindow(Ham, 8, FftWindowIndex.Hamming)
        Assert.Equal(0.16, Ham(0), 9)
        Assert.Equal(2.0, Ham(4), 9)

        Dim Rect() As Double = {3.0, 3.0, 3.0, 3.0}
        Conv.Calc.FftWindow(Rect, 4, FftWindowIndex.Rectangular)
        Assert.Equal(New Double() {3.0, 3.0, 3.0, 3.0}, Rect)

        ' 12 is not a power of two, so Fft throws instead of returning bins.
        Assert.ThrowsAny(Of Exception)(Sub() Conv.Calc.Fft(New Double(11) {}, New Double(11) {}, 12))
    End Sub

#End Region

#Region "Log user config"

    <Fact>
    Public Sub LogUserConfig_SaveThenLoadRestoresEverySetting()
        Dim Dir As String = Path.Combine(Path.GetTempPath(), "h3-log-" & Guid.NewGuid().ToString("N"))
        ' The "sub" folder does not exist yet, so Save must create it.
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
            ' The item count is set before Load so that the three saved flags fit the array.
            Dst.InitializeItemLogged(3)
            Assert.True(Dst.Load())
            Assert.Equal(Log.FileTypeIndex.Tsv, Dst.FileType)
            Assert.Equal(120, Dst.LogNum)
            ' Interval comes back in milliseconds: 5 min = 5 × 60 × 1000 = 300000.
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

            ' A file whose first line is not the expected header is refused. The settings then
            ' stay at their defaults, Csv and MaximumLogNum.
            File.WriteAllLines(FilePath, {"*** Other ***", "tsv", "7", "9", "min", "1"})
            Assert.False(Cfg.Load())
            Assert.Equal(Log.FileTypeIndex.Csv, Cfg.FileType)
            Assert.Equal(Log.Defined.MaximumLogNum, Cfg.LogNum)
        Finally
            If File.Exists(FilePath) Then File.Delete(FilePath)
        End Try
    End Sub

#End Region

#Region "Sequence mode"

    <Fact>
    Public Sub SequenceModeItem_ComparesTheModeByScriptNames()
        Dim Mode As New Sequence.ModeItem()
        ' Mode 7 maps to the script name "Tuning".
        Mode.SetCurrentMode(7)
        Assert.Equal("Tuning", Mode.CurrentMode)
        Mode.Operator = "="
        ' The comparison lists names separated by "|" and matches "tuning" to "Tuning" regardless
        ' of case.
        Mode.Comparison = "brake|tuning"
        Dim Result As Boolean
        Assert.True(Mode.CompareMode(Result))
        Assert.True(Result)

        Mode.SetCurrentMode(3)
        Mode.Operator = "<>"
        ' Mode 3's name is neither brake nor tuning, so "<>" gives True.
        Assert.True(Mode.CompareMode(Result))
        Assert.True(Result)

        Mode.Comparison = "brake|running"
        ' CompareMode's return value is separate from Result. With the list "brake|running" it
        ' returns False.
        Assert.False(Mode.CompareMode(Result))
    End Sub

#End Region

End Class

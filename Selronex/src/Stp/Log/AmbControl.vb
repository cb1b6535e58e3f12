' Turns the latest magnetic-bearing readings into one delimited text line per call to Aquire, with
' file naming, header and column names set up once by Initialize when the object is constructed.
' Callers first hand in snapshots through the write-only RunInfo, AmbPosition and AmbCurrent
' properties, and IsAlternativeCommandUsed picks the source. When it is False every column comes
' from the RunInfo89 snapshot. Otherwise the same columns come from the Position and Current
' snapshots together. Columns the user config marks as not logged are dropped before the line is
' returned.
Imports Selronex.Stp.Protocol

Namespace Stp.Log
Public Class AmbControl
    Inherits Log.Base

    ''' <summary>
    ''' Read only when IsAlternativeCommandUsed is False; the New instance lets Aquire run before
    ''' any snapshot has been set.
    ''' </summary>
    Private _RunInfo As New Protocol.N1.RunInfo89
    ''' <summary>
    ''' _AmbPos and _AmbCrnt feed the alternative path together: positions, peaks, vibration and
    ''' angles come from _AmbPos, and status, currents, speed, voltage and reserved values from
    ''' _AmbCrnt. Both setters must be fed or half the line stays at default values.
    ''' </summary>
    Private _AmbPos As New Protocol.AmbHandle.Position
    Private _AmbCrnt As New Protocol.AmbHandle.Current
    Private _IsAlt As Boolean = False
    Public Sub New()
        Initialize()
    End Sub
#Region "Accessor"
    Public WriteOnly Property RunInfo() As N1.RunInfo89
        Set(ByVal value As N1.RunInfo89)
            _RunInfo = value
        End Set
    End Property
    Public WriteOnly Property AmbPosition() As AmbHandle.Position
        Set(ByVal value As AmbHandle.Position)
            _AmbPos = value
        End Set
    End Property
    Public WriteOnly Property AmbCurrent() As AmbHandle.Current
        Set(ByVal value As AmbHandle.Current)
            _AmbCrnt = value
        End Set
    End Property
    ''' <summary>
    ''' Only switches the source Aquire reads. Names and units are not rebuilt, so both branches of
    ''' Aquire must fill the same columns in the same order.
    ''' </summary>
    Public Property IsAlternativeCommandUsed() As Boolean
        Get
            Return _IsAlt
        End Get
        Set(ByVal value As Boolean)
            _IsAlt = value
        End Set
    End Property
#End Region
#Region "Method - Base Overrides"
    ''' <summary>
    ''' Runs from New, so the header and column lists are fixed at construction; _IsAlt is still
    ''' False at that point.
    ''' </summary>
    Protected Overrides Sub Initialize()
        With Me.FileConfig
            .FilePrefix = "AMB_"
            Const HeaderTitleFmt As String = "***  AMB Control Data Logging  ({0}  ver.{1})  ***"
            .HeaderTitle = String.Format(HeaderTitleFmt, Windows.Forms.Application.ProductName, Stp.Defined.Misc.Version(_IsServiceMode))
            Dim ItemList As New List(Of String)
            ItemList.Clear()
            ' UpdatedCountName is appended after the AMB names, so the update count is the last
            ' column, matching the last value Aquire writes.
            ItemList.AddRange(Item.AmbName)
            ItemList.Add(Item.UpdatedCountName) ' added for development.
            .ItemName = ItemList.ToArray()
            ItemList.Clear()
            ItemList.AddRange(Item.AmbUnit)
            ItemList.Add(Item.UpdatedCountUnit) ' added for development.
            .ItemUnit = ItemList.ToArray()
        End With
        With Me.UserConfig
            .StorageFolder = Storage.FolderPath.MyDocCompanyStpProduct()
            Const UserConfigFileName As String = "StpLogAmb.config"
            Dim Dir As String = Storage.FolderPath.LocalUserAppDataCompanyStpProduct
            ' The folder is created before the config path is set and loaded, so Load never
            ' targets a missing directory.
            Storage.Folder.Create(Dir)
            .InitializeFilePath(IO.Path.Combine(Dir, UserConfigFileName))
            ' One logged flag per item is prepared before Load, so the flag index lines up with
            ' the value index j used in Aquire.
            .InitializeItemLogged(ItemNum)
            .Load()
        End With
    End Sub
    ''' <summary>
    ''' Fills a(), one slot per item, by walking a running index i through the snapshot in a fixed
    ''' column order. It then joins the logged slots with Delimiter. If no item is logged it returns
    ''' an empty string with no line break.
    ''' </summary>
    Protected Overrides Function Aquire() As String
        Dim i As Integer = 0
        Dim a(ItemNum - 1) As String
        Dim Bld As New Text.StringBuilder
        If _IsAlt = False Then
            With _RunInfo
                ' Each status word is written twice, first as hex and then, in the next loop, as
                ' spaced binary. All hex columns come before all binary ones.
                For j As Integer = 0 To .AmbStatus.Length - 1
                    a(i) = .AmbStatus(j).Hex
                    i += 1
                Next
                For j As Integer = 0 To .AmbStatus.Length - 1
                    a(i) = CType(.AmbStatus(j), Stp.Item.IntItem).BinWithSpace()
                    i += 1
                Next
                For j As Integer = 0 To .AmbPos.Length - 1
                    a(i) = .AmbPos(j).SignedMagnified.ToString("F1")
                    i += 1
                Next
                For j As Integer = 0 To .AmbPeak.Length - 1
                    a(i) = .AmbPeak(j).SignedMagnified.ToString("F1")
                    i += 1
                Next
                ' R and Q values are interleaved per vibration channel; with NumVib of 2 the order
                ' is R0, Q0, R1, Q1.
                For j As Integer = 0 To Stp.Item.Amb.Defined.NumVib - 1
                    a(i) = .AmbVibR(j).SignedMagnified.ToString("F1")
                    i += 1
                    a(i) = .AmbVibQ(j).SignedMagnified.ToString("F1")
                    i += 1
                Next
                For j As Integer = 0 To .AmbVibration.Length - 1
                    a(i) = .AmbVibration(j).ToString("F1")
                    i += 1
                Next
                For j As Integer = 0 To .AmbAngle.Length - 1
                    a(i) = .AmbAngle(j).ToString("F1")
                    i += 1
                Next
                ' Plus and minus currents alternate per axis, each with two decimals, unlike the
                ' one-decimal position columns.
                For j As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1
                    a(i) = .AmbCurrentPlus(j).SignedMagnified.ToString("F2")
                    i += 1
                    a(i) = .AmbCurrentMinus(j).SignedMagnified.ToString("F2")
                    i += 1
                Next
                With .AmbSpeed
                    a(i) = .Hz.ToString("F1")
                    i += 1
                    a(i) = .Rpm.ToString("F0")
                    i += 1
                End With
                a(i) = .AmbVoltage.SignedMagnified().ToString("F0")
                i += 1
                a(i) = .AmbReserved(0).Signed.ToString
                i += 1
                a(i) = .AmbReserved(1).Signed.ToString
                i += 1
            End With
        Else
            ' Alternative source: the same sequence as above, with status and currents taken from
            ' _AmbCrnt and motion values from _AmbPos.
            With _AmbCrnt
                For j As Integer = 0 To .Status.Length - 1
                    a(i) = .Status(j).Hex
                    i += 1
                Next
                For j As Integer = 0 To .Status.Length - 1
                    a(i) = CType(.Status(j), Stp.Item.IntItem).BinWithSpace()
                    i += 1
                Next
            End With
            With _AmbPos
                For j As Integer = 0 To .Pos.Length - 1
                    a(i) = .Pos(j).SignedMagnified.ToString("F1")
                    i += 1
                Next
                For j As Integer = 0 To .Peak.Length - 1
                    a(i) = .Peak(j).SignedMagnified.ToString("F1")
                    i += 1
                Next
                For j As Integer = 0 To Stp.Item.Amb.Defined.NumVib - 1
                    a(i) = .VibR(j).SignedMagnified.ToString("F1")
                    i += 1
                    a(i) = .VibQ(j).SignedMagnified.ToString("F1")
                    i += 1
                Next
                For j As Integer = 0 To .Vibration.Length - 1
                    a(i) = .Vibration(j).ToString("F1")
                    i += 1
                Next
                For j As Integer = 0 To .Angle.Length - 1
                    a(i) = .Angle(j).ToString("F1")
                    i += 1
                Next
            End With
            With _AmbCrnt
                For j As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1
                    a(i) = .CurrentPlus(j).SignedMagnified.ToString("F2")
                    i += 1
                    a(i) = .CurrentMinus(j).SignedMagnified.ToString("F2")
                    i += 1
                Next
                With .Speed
                    a(i) = .Hz.ToString("F1")
                    i += 1
                    a(i) = .Rpm.ToString("F0")
                    i += 1
                End With
                a(i) = .Voltage.SignedMagnified().ToString("F0")
                i += 1
                a(i) = .Reserved0.Signed.ToString
                i += 1
                a(i) = .Reserved1.Signed.ToString
                i += 1
            End With
        End If
        ' Written last in both branches, after i has passed every AMB column.
        a(i) = UpdatedCount.ToString
        i += 1
        Bld.Clear()
        For j As Integer = 0 To ItemNum - 1
            ' j indexes both the value and its logged flag, so skipping an item leaves no empty
            ' column.
            If Me.UserConfig.IsEachItemLogged(j) = True Then
                If Delimiter = Stp.Defined.CharCode.Comma Then
                    ' With a comma delimiter, any comma inside a value becomes Period so the value
                    ' cannot split into two columns.
                    a(j) = a(j).Replace(Stp.Defined.CharCode.Comma, Stp.Defined.CharCode.Period)
                End If
                Bld.Append(a(j))
                Bld.Append(Delimiter)
            End If
        Next
        If Bld.Length > 0 Then
            ' Each logged value was followed by one delimiter; dropping the final character
            ' removes the trailing one. With values 1 and 2 and a comma delimiter, "1,2," becomes
            ' "1,2" before the line break.
            Bld.Remove(Bld.Length - 1, 1)
            Bld.AppendLine()
        End If
        Return Bld.ToString
    End Function
#End Region
End Class
End Namespace

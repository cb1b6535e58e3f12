' Builds one delimited log line per Aquire call from motor-driver readings, after Initialize has
' set the MD_ file prefix, the header and the column names at construction. The readings come
' either from a RunInfo89 snapshot or, when IsAlternativeCommandUsed is True, from a
' MemoryMtrDrvPolling snapshot. Both are given through write-only properties, and the two branches
' emit the same columns in the same order. Unlogged columns are filtered out, and any commas
' inside values are replaced when the delimiter is a comma.
Imports Selronex.Stp.Protocol

Namespace Stp.Log
Public Class MotorDriver
    Inherits Log.Base
    Private _RunInfo As New N1.RunInfo89
    ''' <summary>
    ''' Starts as an instance built with Nothing until the MtrDrvPolling setter replaces it; only
    ''' the alternative branch of Aquire reads it.
    ''' </summary>
    Private _MtrDrvPolling As New Protocol.[Char].MemoryMtrDrvPolling(Nothing)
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
    Public WriteOnly Property MtrDrvPolling() As Protocol.[Char].MemoryMtrDrvPolling
        Set(value As Protocol.[Char].MemoryMtrDrvPolling)
            _MtrDrvPolling = value
        End Set
    End Property
    ''' <summary>
    ''' Selects the snapshot Aquire reads. Column names stay the same, so both sources must map to
    ''' the same order.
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
    ''' Same setup as the other logs, but with its own prefix, its own item lists and the
    ''' StpLogMtr.config file; the update count column is again appended last.
    ''' </summary>
    Protected Overrides Sub Initialize()
        With Me.FileConfig
            .FilePrefix = "MD_"
            Const HeaderTitleFmt As String = "***  Motor Driver Data Logging  ({0}  ver.{1})  ***"
            .HeaderTitle = String.Format(HeaderTitleFmt, Windows.Forms.Application.ProductName, Stp.Defined.Misc.Version(_IsServiceMode))
            Dim ItemList As New List(Of String)
            ItemList.Clear()
            ItemList.AddRange(Item.MtrName)
            ItemList.Add(Item.UpdatedCountName) ' added for development.
            .ItemName = ItemList.ToArray()
            ItemList.Clear()
            ItemList.AddRange(Item.MtrUnit)
            ItemList.Add(Item.UpdatedCountUnit) ' added for development.
            .ItemUnit = ItemList.ToArray()
        End With
        With Me.UserConfig
            .StorageFolder = Storage.FolderPath.MyDocCompanyStpProduct()
            Const UserConfigFileName As String = "StpLogMtr.config"
            Dim Dir As String = Storage.FolderPath.LocalUserAppDataCompanyStpProduct
            Storage.Folder.Create(Dir)
            .InitializeFilePath(IO.Path.Combine(Dir, UserConfigFileName))
            ' Flags are sized to ItemNum before Load, so flag j matches value a(j) in Aquire.
            .InitializeItemLogged(ItemNum)
            .Load()
        End With
    End Sub
    ''' <summary>
    ''' Writes values into a() in column order through the running index i, then joins the logged
    ''' entries. Besides raw values, it writes a decoded state name and one bit taken from the
    ''' status words. The RunInfo path reads at least three status words: index 0 for the name and
    ''' index 2 for the bit.
    ''' </summary>
    Protected Overrides Function Aquire() As String
        Dim i As Integer = 0
        Dim a(ItemNum - 1) As String
        Dim b As Integer = 0
        Dim Bld As New Text.StringBuilder
        If _IsAlt = False Then
            With _RunInfo
                For j As Integer = 0 To .MtrStatus.Length - 1
                    a(i) = .MtrStatus(j).Hex
                    i += 1
                Next
                For j As Integer = 0 To .MtrStatus.Length - 1
                    a(i) = CType(.MtrStatus(j), Stp.Item.IntItem).BinWithSpace()
                    i += 1
                Next
                ' Status word 0 is also logged as the name MdStValueName gives for its integer
                ' value.
                a(i) = SharedMemory.Item.MdStValueName(.MtrStatus(0).Int32)
                i += 1
                b = 8
                ' In VB the shift binds tighter than And, so this is bit 8 of status word 2: a
                ' value with &H100 set gives 1, and &HFF gives 0.
                a(i) = (.MtrStatus(2).Int32 >> b And &H1).ToString
                i += 1
                With .MtrSpeed
                    a(i) = .Hz.ToString("F1")
                    i += 1
                    a(i) = .Rpm.ToString("F0")
                    i += 1
                End With
                ' Link current and voltage are logged unsigned with one decimal, while link power
                ' is a signed integer.
                a(i) = .MtrLinkCurrent.UnsignedMagnified.ToString("F1")
                i += 1
                a(i) = .MtrLinkVoltage.UnsignedMagnified.ToString("F1")
                i += 1
                a(i) = .MtrLinkPower.Signed.ToString
                i += 1
                For j As Integer = 0 To .MtrPhaseCurrent.Length - 1
                    a(i) = .MtrPhaseCurrent(j).SignedMagnified.ToString("F1")
                    i += 1
                Next
                a(i) = .MtrMotorTemp.Signed.ToString
                i += 1
                a(i) = .MtrCtrlTemp.Signed.ToString
                i += 1
                a(i) = .MtrBaseTemp.Signed.ToString
                i += 1
                a(i) = .MtrPumpIdResistor.Unsigned.ToString
                i += 1
                For j As Integer = 0 To .MtrReserved.Length - 1
                    a(i) = .MtrReserved(j).Signed.ToString
                    i += 1
                Next
            End With
        Else
            ' Alternative source: the same column sequence, including the name lookup and bit 8,
            ' read from the polling snapshot.
            With _MtrDrvPolling
                For j As Integer = 0 To .Status.Length - 1
                    a(i) = .Status(j).Hex
                    i += 1
                Next
                For j As Integer = 0 To .Status.Length - 1
                    a(i) = CType(.Status(j), Stp.Item.IntItem).BinWithSpace()
                    i += 1
                Next
                a(i) = SharedMemory.Item.MdStValueName(.Status(0).Int32)
                i += 1
                b = 8
                a(i) = (.Status(2).Int32 >> b And &H1).ToString
                i += 1
                With .Speed
                    a(i) = .Hz.ToString("F1")
                    i += 1
                    a(i) = .Rpm.ToString("F0")
                    i += 1
                End With
                a(i) = .LinkCurrent.UnsignedMagnified.ToString("F1")
                i += 1
                a(i) = .LinkVoltage.UnsignedMagnified.ToString("F1")
                i += 1
                a(i) = .LinkPower.Signed.ToString
                i += 1
                For j As Integer = 0 To .PhaseCurrent.Length - 1
                    a(i) = .PhaseCurrent(j).SignedMagnified.ToString("F1")
                    i += 1
                Next
                a(i) = .MotorTemp.Signed.ToString
                i += 1
                a(i) = .CtrlTemp.Signed.ToString
                i += 1
                a(i) = .BaseTemp.Signed.ToString
                i += 1
                a(i) = .PumpIdResistor.Unsigned.ToString
                i += 1
                For j As Integer = 0 To .Reserved.Length - 1
                    a(i) = .Reserved(j).Signed.ToString
                    i += 1
                Next
            End With
        End If
        ' Last column in both branches, matching UpdatedCountName at the end of the name list.
        a(i) = UpdatedCount.ToString
        i += 1
        Bld.Clear()
        For j As Integer = 0 To ItemNum - 1
            If Me.UserConfig.IsEachItemLogged(j) = True Then
                If Delimiter = Stp.Defined.CharCode.Comma Then
                    ' Replacing commas keeps a value from being read as two columns when Delimiter
                    ' is a comma.
                    a(j) = a(j).Replace(Stp.Defined.CharCode.Comma, Stp.Defined.CharCode.Period)
                End If
                Bld.Append(a(j))
                Bld.Append(Delimiter)
            End If
        Next
        If Bld.Length > 0 Then
            ' Removes the single trailing delimiter left after the last logged value, then ends
            ' the line.
            Bld.Remove(Bld.Length - 1, 1)
            Bld.AppendLine()
        End If
        Return Bld.ToString
    End Function
#End Region
End Class
End Namespace

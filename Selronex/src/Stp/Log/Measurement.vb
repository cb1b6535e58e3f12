' Builds one delimited text line per call from the pump state (_PumpSt) and run data (_RunInfo).
' It works inside the logging base class Base by overriding Initialize and Aquire. The constructor
' fixes whether the short "limited" layout or the full layout is used. Initialize then sets the
' file prefix, the header, the column names and units, and the per-user config that says which
' columns are logged. Aquire must write its values in exactly the order of the names and units set
' in Initialize, because a column's position is its only link to its name, its unit and its logged
' flag. Callers set RunInfo and PumpSt before each acquisition.
Imports Selronex.Stp.Protocol.N1

Namespace Stp.Log

    Public Class Measurement
        Inherits Base

#Region "Public Property"

        ''' <summary>
        ''' Starts as a fresh instance, so Aquire has an object to read even if the setter has not
        ''' been used yet. The property is write-only, so only this class reads the data.
        ''' </summary>
        Private _RunInfo As New RunInfo89
        Public WriteOnly Property RunInfo() As RunInfo89
            Set(ByVal value As RunInfo89)
                _RunInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Also starts as a fresh instance, for the same reason as _RunInfo. Aquire reads it first
        ''' in both layouts.
        ''' </summary>
        Private _PumpSt As New Protocol.[Char].ModFonctWithWarning
        Public WriteOnly Property PumpSt() As Protocol.[Char].ModFonctWithWarning
            Set(ByVal value As Protocol.[Char].ModFonctWithWarning)
                _PumpSt = value
            End Set
        End Property

        ''' <summary>
        ''' Set only by the constructor. It picks the header version argument, the column set and
        ''' the config file name, so all three stay consistent for the object's lifetime.
        ''' </summary>
        Private _IsLimited As Boolean
        Public ReadOnly Property IsLimited() As Boolean
            Get
                Return _IsLimited
            End Get
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' _IsLimited must be assigned before Initialize is called, because Initialize branches on
        ''' it for the header, the columns and the config file.
        ''' </summary>
        Public Sub New(ByVal IsLimited As Boolean)
            _IsLimited = IsLimited
            Me.Initialize()
        End Sub

#End Region

        Protected Overrides Sub Initialize()
            With Me.FileConfig
                .FilePrefix = "STP_"

                ' The version call gets the inverse of _IsLimited, so the limited log and the full
                ' log pass opposite flags.
                .HeaderTitle = String.Format("***  Data Logging  ({0}  ver.{1})  ***", Application.ProductName, Stp.Defined.Misc.Version(Not _IsLimited))

                ' One list is reused for names and then for units, with a Clear between them. The
                ' two If blocks below must add their groups in the same order so that name i and
                ' unit i describe the same column.
                Dim ItemList As New List(Of String)

                ' ***** Set item name *****
                ItemList.Clear()
                ' The pump-state group comes first in both layouts, matching Aquire, which writes
                ' the _PumpSt values before it branches on _IsLimited.
                ItemList.AddRange(Item.PumpStName)
                If _IsLimited = True Then
                    ItemList.AddRange(Item.LimitedName)
                Else
                    ItemList.AddRange(Item.AmbName)
                    ItemList.AddRange(Item.MtrName)
                    ItemList.AddRange(Item.SpvName)
                    ' Added with Add rather than AddRange, so it is one column. It is last in the
                    ' full layout, matching the single UpdatedCount value that Aquire writes last.
                    ItemList.Add(Item.UpdatedCountName)
                End If
                .ItemName = ItemList.ToArray
                ' ***** Set item unit *****
                ItemList.Clear()
                ItemList.AddRange(Item.PumpStUnit)
                If _IsLimited = True Then
                    ItemList.AddRange(Item.LimitedUnit)
                Else
                    ItemList.AddRange(Item.AmbUnit)
                    ItemList.AddRange(Item.MtrUnit)
                    ItemList.AddRange(Item.SpvUnit)
                    ItemList.Add(Item.UpdatedCountUnit)
                End If
                .ItemUnit = ItemList.ToArray
            End With

            ' ***** User setting *****
            With Me.UserConfig
                ' Sets where the log files go. The config file gets its own folder below.
                .StorageFolder = Storage.FolderPath.MyDocCompanyStpProduct()

                Dim FileName As String
                ' Each layout keeps its own config file, because the two layouts have different
                ' column counts and positions, so their logged-item flags cannot be shared.
                If _IsLimited = True Then
                    FileName = "StpLogUser.config"
                Else
                    FileName = "StpLogServ.config"
                End If

                Dim UserConfigFolderPath As String = Storage.FolderPath.LocalUserAppDataCompanyStpProduct
                ' The folder is created before the path is initialized and Load runs, so the
                ' config file has a folder to live in.
                Storage.Folder.Create(UserConfigFolderPath)

                .InitializeFilePath(IO.Path.Combine(UserConfigFolderPath, FileName))
                ' Sized with ItemNum, the same count Aquire uses for its buffer and for
                ' IsEachItemLogged indices. It runs before Load so the loaded flags have slots to
                ' fill.
                .InitializeItemLogged(Me.ItemNum)
                .Load()
            End With
        End Sub

        ''' <summary>
        ''' Fills BufferArray in column order through a running index, raising index by one after
        ''' each write. The values it writes must add up to no more than ItemNum, or the array index
        ''' overflows. It then joins the logged columns into one line. BitBuffer is reused as
        ''' scratch for the code lists and the operation-port text, and finally for the output line.
        ''' </summary>
        Protected Overrides Function Aquire() As String
            Dim index As Integer = 0
            ' In VB the bound is the upper index, so ItemNum - 1 gives ItemNum slots, one per
            ' column.
            Dim BufferArray(Me.ItemNum - 1) As String
            Dim BitBuffer As New Text.StringBuilder
            Dim BitPos As Integer = 0

            ' Mode
            With _PumpSt
                BufferArray(index) = .PumpOperationMode.Signed.ToString : index += 1
                BufferArray(index) = .WarningNum.ToString : index += 1
                BitBuffer.Clear()
                ' Warning codes become one bracketed column; for example, codes 3 and 12 give
                ' "[3][12]". Nothing is appended when WarningBitNum is 0, even if WarningNum is
                ' positive, and entries whose text is empty are skipped.
                If .WarningNum > 0 Then
                    For count = 0 To .WarningNum - 1 Step 1
                        If .WarningBitNum > 0 Then
                            If Not String.IsNullOrEmpty(.WarningBitCodes(count).ToString) Then
                                BitBuffer.Append(String.Format("[{0}]", .WarningBitCodes(count)))
                            End If
                        End If
                    Next
                End If
                BufferArray(index) = BitBuffer.ToString : index += 1 ' Advance to next AmbData

                BufferArray(index) = .FailureNum.ToString : index += 1
                BitBuffer.Clear()
                If .FailureNum > 0 Then
                    For count = 0 To .FailureNum - 1 Step 1
                        ' Emptiness is tested on the Hex form, but the Unsigned value is written;
                        ' for example, unsigned values 5 and 9 give "[5][9]". With no failures the
                        ' column is an empty string.
                        If Not String.IsNullOrEmpty(.MessageCode(count).Hex) Then
                            BitBuffer.Append(String.Format("[{0}]", .MessageCode(count).Unsigned))
                        End If
                    Next
                End If
                BufferArray(index) = BitBuffer.ToString : index += 1 ' Advance to next AmbData
            End With

            ' Full layout: the groups below must follow the order AmbName, MtrName, SpvName and
            ' then UpdatedCountName, as built in Initialize.
            If Not _IsLimited Then
                With _RunInfo
                    ' AmbStatus
                    For count = 0 To .AmbStatus.Length - 1 Step 1 : BufferArray(index) = .AmbStatus(count).Hex : index += 1 : Next
                    For count = 0 To .AmbStatus.Length - 1 Step 1 : BufferArray(index) = .AmbStatus(count).BinWithSpace : index += 1 : Next
                    ' AmbPos
                    For count = 0 To .AmbPos.Length - 1 Step 1 : BufferArray(index) = .AmbPos(count).SignedMagnified.ToString("F1") : index += 1 : Next
                    ' AmbPeek
                    For count = 0 To .AmbPeak.Length - 1 Step 1 : BufferArray(index) = .AmbPeak(count).SignedMagnified.ToString("F1") : index += 1 : Next
                    ' AmbVibR AmbVibQ
                    For count = 0 To Stp.Item.Amb.Defined.NumVib - 1 Step 1
                        BufferArray(index) = .AmbVibR(count).SignedMagnified.ToString("F1") : index += 1
                        BufferArray(index) = .AmbVibQ(count).SignedMagnified.ToString("F1") : index += 1
                    Next
                    ' AmbVibration
                    For count = 0 To .AmbVibration.Length - 1 Step 1 : BufferArray(index) = .AmbVibration(count).ToString("F1") : index += 1 : Next
                    ' AmbAngle
                    For count = 0 To .AmbAngle.Length - 1 Step 1 : BufferArray(index) = .AmbAngle(count).ToString("F1") : index += 1 : Next
                    ' AmbCurrentPlus AmbCurrentMinus
                    For count = 0 To Stp.Item.Amb.Defined.NumAxis - 1 Step 1
                        BufferArray(index) = .AmbCurrentPlus(count).SignedMagnified.ToString("F2") : index += 1
                        BufferArray(index) = .AmbCurrentMinus(count).SignedMagnified.ToString("F2") : index += 1
                    Next
                    ' AmbSpeed
                    With .AmbSpeed
                        BufferArray(index) = .Hz.ToString("F1") : index += 1
                        BufferArray(index) = .Rpm.ToString("F0") : index += 1
                    End With
                    ' AmbVoltage
                    BufferArray(index) = .AmbVoltage.UnsignedMagnified.ToString("F0") : index += 1
                    ' AmbReserved
                    For count = 0 To .AmbReserved.Length - 1 Step 1 : BufferArray(index) = .AmbReserved(count).Signed.ToString : index += 1 : Next

                    ' MtrStatus
                    For count = 0 To .MtrStatus.Length - 1 Step 1 : BufferArray(index) = .MtrStatus(count).Hex : index += 1 : Next
                    For count = 0 To .MtrStatus.Length - 1 Step 1 : BufferArray(index) = .MtrStatus(count).BinWithSpace : index += 1 : Next
                    ' MtrStatus(0) as Int32 selects a name from MdStValueName. The next column is
                    ' bit 8 of MtrStatus(2) as 0 or 1; for example, &H0100 >> 8 And 1 = 1.
                    BufferArray(index) = SharedMemory.Item.MdStValueName(.MtrStatus(0).Int32) : index += 1
                    BitPos = 8
                    BufferArray(index) = ((.MtrStatus(2).Int32 >> BitPos) And 1).ToString : index += 1
                    ' MtrSpeed
                    With .MtrSpeed
                        BufferArray(index) = .Hz.ToString("F1") : index += 1
                        BufferArray(index) = .Rpm.ToString("F0") : index += 1
                    End With
                    ' MtrLinkCurrent MtrLinkVoltage MtrLinkPower
                    BufferArray(index) = .MtrLinkCurrent.UnsignedMagnified.ToString("F1") : index += 1
                    BufferArray(index) = .MtrLinkVoltage.UnsignedMagnified.ToString("F1") : index += 1
                    ' Link power is written as a plain signed integer, unlike the one-decimal
                    ' current and voltage before it.
                    BufferArray(index) = .MtrLinkPower.Signed.ToString : index += 1
                    ' MtrPhaseCurrent
                    For count = 0 To .MtrPhaseCurrent.Length - 1 Step 1 : BufferArray(index) = .MtrPhaseCurrent(count).SignedMagnified.ToString("F1") : index += 1 : Next
                    ' MtrMotorTemp MtrCtrlTemp MtrBaseTemp
                    BufferArray(index) = .MtrMotorTemp.Signed.ToString : index += 1
                    BufferArray(index) = .MtrCtrlTemp.Signed.ToString : index += 1
                    BufferArray(index) = .MtrBaseTemp.Signed.ToString : index += 1
                    ' MtrPumpIdResistor
                    BufferArray(index) = .MtrPumpIdResistor.Unsigned.ToString : index += 1
                    ' MtrReserved
                    For count = 0 To .MtrReserved.Length - 1 Step 1 : BufferArray(index) = .MtrReserved(count).Signed.ToString : index += 1 : Next

                    ' SpvPumpRunning SpvCtrlRunning
                    BufferArray(index) = .SpvPumpRunning.Hour(True).ToString : index += 1
                    BufferArray(index) = .SpvCtrlRunning.Hour(True).ToString : index += 1
                    BufferArray(index) = .SpvPumpRunning.Min.ToString : index += 1
                    BufferArray(index) = .SpvCtrlRunning.Min.ToString : index += 1
                    ' SpvHwDswInput
                    BufferArray(index) = .SpvHwDswInput.Hex : index += 1
                    ' SpvLedOutput
                    BufferArray(index) = .SpvLedOutput.Hex : index += 1
                    ' SpvRemoteInput
                    BufferArray(index) = .SpvRemoteInput.Hex : index += 1
                    ' SpvRemoteOutput
                    BufferArray(index) = .SpvRemoteOutput.Hex : index += 1
                    ' SpvOptionInput
                    BufferArray(index) = .SpvOptionInput.Hex : index += 1
                    ' SpvOperationPort
                    With .SpvOperationPort
                        BitBuffer.Clear()
                        BitBuffer.Append(.Unsigned.ToString)
                        BitBuffer.Append(":")
                        ' Gives "value:decoded text" in one column, with the raw number before the
                        ' colon and the Decode result after it.
                        BitBuffer.Append(Stp.Defined.OpPort.Decode(.Unsigned))
                        BufferArray(index) = BitBuffer.ToString : index += 1
                    End With
                    ' SpvCurrentSpeedSetting
                    BufferArray(index) = .SpvCurrentSpeedSetting.Hz.ToString : index += 1
                    ' SpvCurrentSpeed
                    With .SpvCurrentSpeed
                        BufferArray(index) = .Hz.ToString("F1") : index += 1
                        BufferArray(index) = .Rpm.ToString("F0") : index += 1
                    End With
                    ' SpvActivatedSetting
                    With .SpvActivatedSetting
                        BufferArray(index) = .Hex : index += 1
                        BufferArray(index) = .BinWithSpace : index += 1
                    End With
                    ' SpvActivatedFunction
                    With .SpvActivatedFunction
                        BufferArray(index) = .Hex : index += 1
                        BufferArray(index) = .BinWithSpace : index += 1
                    End With
                    ' SpvDamageTd SpvDamageAir
                    BufferArray(index) = .SpvDamageTd.Unsigned.ToString : index += 1
                    BufferArray(index) = .SpvDamageAir.Unsigned.ToString : index += 1
                    ' SpvSerialCommTimeout SpvReserved(11)
                    BufferArray(index) = .SpvSerialCommTimeout.Unsigned.ToString : index += 1
                    ' Only SpvReserved indices 3 through 10 are written, which is eight columns;
                    ' the other indices are not logged.
                    BufferArray(index) = .SpvReserved(3).Signed.ToString : index += 1
                    BufferArray(index) = .SpvReserved(4).Signed.ToString : index += 1
                    BufferArray(index) = .SpvReserved(5).Signed.ToString : index += 1
                    BufferArray(index) = .SpvReserved(6).Signed.ToString : index += 1
                    BufferArray(index) = .SpvReserved(7).Signed.ToString : index += 1
                    BufferArray(index) = .SpvReserved(8).Signed.ToString : index += 1
                    BufferArray(index) = .SpvReserved(9).Signed.ToString : index += 1
                    BufferArray(index) = .SpvReserved(10).Signed.ToString : index += 1
                    ' SpvLedOutput2-0
                    BufferArray(index) = ((.SpvLedOutput.Unsigned >> 8) And &HF).ToString : index += 1
                    BufferArray(index) = ((.SpvLedOutput.Unsigned >> 4) And &HF).ToString : index += 1
                    BufferArray(index) = ((.SpvLedOutput.Unsigned >> 0) And &HF).ToString : index += 1
                    ' SpvRemoteInput2-0
                    BitPos = 2
                    BufferArray(index) = ((.SpvRemoteInput.Unsigned >> (BitPos And &HF)) And &H1).ToString : index += 1
                    BitPos = 3
                    BufferArray(index) = ((.SpvRemoteInput.Unsigned >> (BitPos And &HF)) And &H1).ToString : index += 1
                    BitPos = 7
                    BufferArray(index) = ((.SpvRemoteInput.Unsigned >> (BitPos And &HF)) And &H1).ToString : index += 1
                    BitPos = 5
                    BufferArray(index) = ((.SpvRemoteInput.Unsigned >> (BitPos And &HF)) And &H1).ToString : index += 1
                    BitPos = 0
                    BufferArray(index) = ((.SpvRemoteInput.Unsigned >> (BitPos And &HF)) And &H1).ToString : index += 1
                    ' SpvRemoteOutput14-6
                    BitPos = 12
                    ' SpvRemoteOutput bits are inverted: a clear bit logs "1" and a set bit logs
                    ' "0". The order is 12, 11, 9, 10, 14, 15, 8, 7. For example, &H1000 gives "0"
                    ' for bit 12 and "1" for the rest.
                    If ((.SpvRemoteOutput.Unsigned >> (BitPos And &HF)) And &H1) = 0 Then BufferArray(index) = "1" Else BufferArray(index) = "0"
                    index += 1
                    BitPos = 11
                    If ((.SpvRemoteOutput.Unsigned >> (BitPos And &HF)) And &H1) = 0 Then BufferArray(index) = "1" Else BufferArray(index) = "0"
                    index += 1
                    BitPos = 9
                    If ((.SpvRemoteOutput.Unsigned >> (BitPos And &HF)) And &H1) = 0 Then BufferArray(index) = "1" Else BufferArray(index) = "0"
                    index += 1
                    BitPos = 10
                    If ((.SpvRemoteOutput.Unsigned >> (BitPos And &HF)) And &H1) = 0 Then BufferArray(index) = "1" Else BufferArray(index) = "0"
                    index += 1
                    BitPos = 14
                    If ((.SpvRemoteOutput.Unsigned >> (BitPos And &HF)) And &H1) = 0 Then BufferArray(index) = "1" Else BufferArray(index) = "0"
                    index += 1
                    BitPos = 15
                    If ((.SpvRemoteOutput.Unsigned >> (BitPos And &HF)) And &H1) = 0 Then BufferArray(index) = "1" Else BufferArray(index) = "0"
                    index += 1
                    BitPos = 8
                    If ((.SpvRemoteOutput.Unsigned >> (BitPos And &HF)) And &H1) = 0 Then BufferArray(index) = "1" Else BufferArray(index) = "0"
                    index += 1
                    BitPos = 7
                    If ((.SpvRemoteOutput.Unsigned >> (BitPos And &HF)) And &H1) = 0 Then BufferArray(index) = "1" Else BufferArray(index) = "0"
                    index += 1
                    ' SpvOptionInput2-0
                    BitPos = 0
                    ' Option-input bits 0, 1 and 2 are written as they are, without the inversion
                    ' used for the remote output.
                    BufferArray(index) = ((.SpvOptionInput.Unsigned >> (BitPos And &HF)) And &H1).ToString : index += 1
                    BitPos = 1
                    BufferArray(index) = ((.SpvOptionInput.Unsigned >> (BitPos And &HF)) And &H1).ToString : index += 1
                    BitPos = 2
                    BufferArray(index) = ((.SpvOptionInput.Unsigned >> (BitPos And &HF)) And &H1).ToString : index += 1

                    ' UpdatedCount
                    BufferArray(index) = Me.UpdatedCount.ToString : index += 1

                End With
            Else
                ' Limited layout: a subset whose order must match LimitedName. These loops are
                ' bounded by the Defined constants rather than by the array lengths.
                With _RunInfo
                    ' AmbPeek
                    For count = 0 To Stp.Item.Amb.Defined.NumAxis - 1 Step 1 : BufferArray(index) = .AmbPeak(count).SignedMagnified.ToString("F1") : index += 1 : Next
                    ' AmbVibration
                    For count = 0 To Stp.Item.Amb.Defined.NumVib - 1 Step 1 : BufferArray(index) = .AmbVibration(count).ToString("F1") : index += 1 : Next
                    ' AmbCurrentPlus AmbCurrentMinus
                    For count = 0 To Stp.Item.Amb.Defined.NumAxis - 1 Step 1
                        BufferArray(index) = .AmbCurrentPlus(count).SignedMagnified.ToString("F2") : index += 1
                        BufferArray(index) = .AmbCurrentMinus(count).SignedMagnified.ToString("F2") : index += 1
                    Next
                    ' MtrLinkCurrent MtrLinkVoltage MtrLinkPower
                    BufferArray(index) = .MtrLinkCurrent.UnsignedMagnified.ToString("F1") : index += 1
                    BufferArray(index) = .MtrLinkVoltage.UnsignedMagnified.ToString("F1") : index += 1
                    BufferArray(index) = .MtrLinkPower.Signed.ToString : index += 1
                    ' MtrMotorTemp MtrCtrlTemp MtrBaseTemp
                    BufferArray(index) = .MtrMotorTemp.Signed.ToString : index += 1
                    BufferArray(index) = .MtrCtrlTemp.Signed.ToString : index += 1
                    BufferArray(index) = .MtrBaseTemp.Signed.ToString : index += 1
                    ' SpvPumpRunning SpvCtrlRunning
                    BufferArray(index) = .SpvPumpRunning.Hour(True).ToString : index += 1
                    BufferArray(index) = .SpvCtrlRunning.Hour(True).ToString : index += 1
                    BufferArray(index) = .SpvPumpRunning.Min.ToString : index += 1
                    BufferArray(index) = .SpvCtrlRunning.Min.ToString : index += 1
                    ' SpvCurrentSpeed
                    With .SpvCurrentSpeed
                        BufferArray(index) = .Hz.ToString("F1") : index += 1
                        BufferArray(index) = .Rpm.ToString("F0") : index += 1
                    End With
                End With
            End If

            ' ***** Format Buffer to Line data *****
            BitBuffer.Clear()
            ' Every value has already been computed; only the columns flagged in the user config
            ' go into the line. When the delimiter is a comma, commas inside a value become
            ' periods so the field count stays right.
            For count = 0 To Me.ItemNum - 1 Step 1
                If Me.UserConfig.IsEachItemLogged(count) = True Then
                    If Me.Delimiter = Stp.Defined.CharCode.Comma Then BufferArray(count) = BufferArray(count).Replace(Stp.Defined.CharCode.Comma, Stp.Defined.CharCode.Period)
                    BitBuffer.Append(BufferArray(count))
                    BitBuffer.Append(Me.Delimiter)
                End If
            Next
            ' Delete last delimiter and Add cr-lf
            If BitBuffer.Length > 0 Then BitBuffer.Remove(BitBuffer.Length - 1, 1) : BitBuffer.AppendLine()
            Return BitBuffer.ToString
        End Function


    End Class

End Namespace

' Builds the EEPROM editor's communication requests and turns their replies into the shared _Data
' word table. PrepareComm maps a procedure index to an address, size and hex payload and records
' the index in _Dialog.ProcIndex. It then hands reads and writes to PrepareCommReadEeprom or
' PrepareCommWrite, which pick the target data object and address offset from
' _Config.Eeprom.CommIndex and queue a process on _Stp. The CheckCommRead and CheckCommWrite
' overloads act on a reply only while the dialog is active and its ProcIndex is one they handle;
' they end the procedure, store words through SetEepromData, or chain the next request. LoadFile
' and SaveFile move the same table to and from a one-line hex text file.
Imports System.Text
Imports Selronex.Stp
Imports Selronex.Stp.Custom
Imports Selronex.Stp.Eeprom
Imports Selronex.Stp.Eeprom.Address
Imports Selronex.Stp.Protocol.[Char]
Imports Selronex.Stp.Protocol.N1
Imports Selronex.Stp.Protocol.N9
Imports Selronex.Stp.Storage

Partial Public Class frm89Eeprom
    Inherits System.Windows.Forms.Form

#Region "Definition"

    ''' <summary>
    ''' The first index is a DataIndex source (device image or direct EEPROM, RAM, memory or file)
    ''' and the second is a word index. Each entry holds one 16-bit word as a hex string.
    ''' SetEepromData and LoadFile fill it, and page writes, bulk writes and SaveFile read from the
    ''' slot chosen by IndicationIndex.
    ''' </summary>
    Private _Data()() As String

#End Region

#Region "Private Method"

    ''' <summary>
    ''' Returns False only when WritePage or WriteAll meets an entry that is not hex. In that case
    ''' nothing is queued. Every other branch queues at most one process and returns True.
    ''' </summary>
    Private Function PrepareComm(Index As ProcIndex) As Boolean

        Dim Message As String = String.Empty
        Dim NumAddr As UInt32 = 0
        Dim NumSize As Integer = 0
        Dim NumData As Integer = 0
        Dim SttData As Text.StringBuilder = New Text.StringBuilder
        ' This is stored before queueing so that the reply handlers, which switch on
        ' _Dialog.ProcIndex, recognise the response to the request queued below.
        _Dialog.ProcIndex = Index

        Select Case Index

            Case ProcIndex.ReadEach

                ClearIndication(Index)

                NumSize = Def.SizeEach
                ' Single-word access uses the address in the editor row selected by _EditIndex.
                NumAddr = _nudAddr(_EditIndex).Value

                PrepareCommReadEeprom(NumAddr, NumSize)

            Case ProcIndex.ReadPage

                NumSize = Def.SizePage
                ' Each tab covers SizePage bytes from EepromTop, so tab 2 starts at EepromTop + 2
                ' * SizePage.
                NumAddr = Address.EepromTop + CUInt(_TabIndex * NumSize)

                PrepareCommReadEeprom(NumAddr, NumSize)

            Case ProcIndex.ReadAll

                ' ReadAll runs as repeated calls with a growing _Dialog.ProcCount. Only the first
                ' call resets the progress bar and shows the loading message.
                If _Dialog.ProcCount = 0 Then

                    UI.Obj.UpdateProgressValue(tspbProg, 0, Def.NumAllProc(_Config.Eeprom.IsVisibleRecordEx), True)
                    UpdateMessage(Stp.Defined.ShortMessage.NowLoading, False)

                End If

                NumSize = BaseEeprom.MaxSizeBytes
                ' Chunk n starts n * MaxSizeBytes past EepromTop, so successive calls read
                ' adjacent blocks.
                NumAddr = Address.EepromTop + CUInt(_Dialog.ProcCount * NumSize)

                PrepareCommReadEeprom(NumAddr, NumSize)

            Case ProcIndex.WriteEach

                NumSize = Def.SizeEach
                NumAddr = _nudAddr(_EditIndex).Value
                NumData = _nudDec(_EditIndex).Value

                ' X4 on a negative Integer gives eight two's-complement digits and Right keeps the
                ' low four, so -1 becomes FFFF. A value above FFFF also keeps only its low four
                ' digits.
                PrepareCommWrite(NumSize, NumAddr, Strings.Right(NumData.ToString("X4"), 4))

            Case ProcIndex.WritePage

                NumSize = Def.SizePage
                NumAddr = Address.EepromTop + CUInt(_TabIndex * NumSize)

                ' Each stored hex string is parsed and reformatted as four uppercase digits, then
                ' appended. An empty or non-hex entry aborts before anything is queued.
                For i As Integer = 0 To (Def.NumRaw * 2) - 1
                    If Not Integer.TryParse(_Data(_Config.Eeprom.IndicationIndex)(_TabIndex * Def.NumItemPage + i), Globalization.NumberStyles.HexNumber, Nothing, NumData) Then Return False
                    SttData.Append(NumData.ToString("X4"))
                Next

                PrepareCommWrite(NumSize, NumAddr, SttData.ToString)

            Case ProcIndex.WriteAll

                If _Dialog.ProcCount = 0 Then

                    UI.Obj.UpdateProgressValue(tspbProg, 0, Def.NumAllProc(_Config.Eeprom.IsVisibleRecordEx), True)
                    UpdateMessage(Stp.Defined.ShortMessage.InProgress, False)

                End If

                NumSize = BaseEeprom.MaxSizeBytes
                NumAddr = Address.EepromTop + CUInt(_Dialog.ProcCount * NumSize)

                ' Each bulk-write call takes NumItemPage * 2 entries, starting at ProcCount *
                ' NumItemPage * 2, from the source currently shown.
                For i As Integer = 0 To (Def.NumItemPage * 2) - 1
                    If Not Integer.TryParse(_Data(_Config.Eeprom.IndicationIndex)(_Dialog.ProcCount * Def.NumItemPage * 2 + i), Globalization.NumberStyles.HexNumber, Nothing, NumData) Then Return False
                    SttData.Append(NumData.ToString("X4"))
                Next

                PrepareCommWrite(NumSize, NumAddr, SttData.ToString)

            Case ProcIndex.ReadTun

                NumSize = Def.SizeEach
                NumAddr = Def.AddrTun

                PrepareCommReadEeprom(NumAddr, NumSize)

            Case ProcIndex.WriteCabStd

                NumSize = Def.SizeEach
                ' The cab setting is a single word at a fixed address, and standard or extended
                ' differ only in the constant written.
                NumAddr = Def.AddrCab
                NumData = Def.DataCabStd

                PrepareCommWrite(NumSize, NumAddr, NumData.ToString("X4"))

            Case ProcIndex.WriteCabExt

                NumSize = Def.SizeEach
                NumAddr = Def.AddrCab
                NumData = Def.DataCabExt

                PrepareCommWrite(NumSize, NumAddr, NumData.ToString("X4"))

            Case ProcIndex.WriteTunSet

                NumSize = Def.SizeEach
                NumAddr = Def.AddrTun
                ' The tun flag is written as 0001 to set and 0000 to reset, at the same address
                ' that ReadTun reads.
                NumData = 1

                PrepareCommWrite(NumSize, NumAddr, NumData.ToString("X4"))

            Case ProcIndex.WriteTunReset

                NumSize = Def.SizeEach
                NumAddr = Def.AddrTun
                NumData = 0

                PrepareCommWrite(NumSize, NumAddr, NumData.ToString("X4"))

            Case ProcIndex.ReadSum0

                ClearIndication(Index)

                ' Checksum procedures carry no address or data from this form and are queued
                ' directly.
                _Stp.Enqueue(Protocol.ProcessIndex.ReadChecksum0, True)

            Case ProcIndex.WriteSum0

                ClearIndication(Index)

                _Stp.Enqueue(Protocol.ProcessIndex.WriteChecksum0, True)

            Case ProcIndex.ReadSum1

                ClearIndication(Index)

                _Stp.Enqueue(Protocol.ProcessIndex.ReadChecksum1, True)

            Case ProcIndex.WriteSum1

                ClearIndication(Index)

                _Stp.Enqueue(Protocol.ProcessIndex.WriteChecksum1, True)

            Case ProcIndex.ReadServ

                _Stp.Enqueue(Protocol.ProcessIndex.ReadServiceKey, True)

            Case ProcIndex.WriteServ

                ' The parameter code is placed on the shared ServiceKey object before queueing.
                ' WriteServ and WriteServExit differ only in this code.
                _Stp.Data.ServiceKey.SetWriteParamCodeMyself()
                _Stp.Enqueue(Protocol.ProcessIndex.WriteServiceKey, True)

            Case ProcIndex.WriteServExit

                _Stp.Data.ServiceKey.SetWriteParamCodeExit()
                _Stp.Enqueue(Protocol.ProcessIndex.WriteServiceKey, True)

        End Select

        Return True

    End Function

    ''' <summary>
    ''' Routes a read of Size bytes at EEPROM-relative Addr to the object chosen by CommIndex. The
    ''' two EEPROM variants take Addr as is. The RAM and memory variants add ImageTop or DirectTop,
    ''' so that image and direct views share one object each. Any other CommIndex queues nothing.
    ''' </summary>
    Private Sub PrepareCommReadEeprom(Addr As UInt32, Size As Integer)

        Select Case _Config.Eeprom.CommIndex

            Case DataIndex.EepImg

                With _Stp.Data.EepromImage(0)

                    .SetReadParamAddress(Addr)
                    .SetReadParamSize(Size)

                    _Stp.Enqueue(Protocol.ProcessIndex.ReadEepromImage0, True)

                End With

            Case DataIndex.EepDir

                With _Stp.Data.EepromDirect

                    .SetReadParamAddress(Addr)
                    .SetReadParamSize(Size)

                    _Stp.Enqueue(Protocol.ProcessIndex.ReadEepromDirect, True)

                End With

            Case DataIndex.RamImg

                With _Stp.Data.RamEeprom

                    ' SetEepromData subtracts this offset again, so the reply lands at the same
                    ' _Data index as an EEPROM read would.
                    .SetReadParamAddress(Addr + Address.ImageTop)
                    .SetReadParamSize(Size)

                    _Stp.Enqueue(Protocol.ProcessIndex.ReadRamEeprom, True)

                End With

            Case DataIndex.RamDir

                With _Stp.Data.RamEeprom

                    .SetReadParamAddress(Addr + Address.DirectTop)
                    .SetReadParamSize(Size)

                    _Stp.Enqueue(Protocol.ProcessIndex.ReadRamEeprom, True)

                End With

            Case DataIndex.MemImg

                With _Stp.Data.MemEeprom

                    .SetReadParamAddress(Addr + Address.ImageTop)
                    .SetReadParamSize(Size)

                    _Stp.Enqueue(Protocol.ProcessIndex.ReadMemEeprom, True)

                End With

            Case DataIndex.MemDir

                With _Stp.Data.MemEeprom

                    .SetReadParamAddress(Addr + Address.DirectTop)
                    .SetReadParamSize(Size)

                    _Stp.Enqueue(Protocol.ProcessIndex.ReadMemEeprom, True)

                End With

        End Select

    End Sub

    ''' <summary>
    ''' Mirrors PrepareCommReadEeprom for writes. Data is the concatenated four-digit hex words, and
    ''' the same address offsets are added.
    ''' </summary>
    Private Sub PrepareCommWrite(Size As Integer, Addr As UInt32, Data As String)

        Select Case _Config.Eeprom.CommIndex

            Case DataIndex.EepImg

                With _Stp.Data.EepromImage(0)

                    .SetWriteParamAddress(Addr)
                    .SetWriteParamData(Data)

                    _Stp.Enqueue(Protocol.ProcessIndex.WriteEepromImage0, True)

                End With

            Case DataIndex.EepDir

                With _Stp.Data.EepromDirect

                    .SetWriteParamAddress(Addr)
                    .SetWriteParamData(Data)

                    _Stp.Enqueue(Protocol.ProcessIndex.WriteEepromDirect, True)

                End With

            Case DataIndex.RamImg

                With _Stp.Data.RamEeprom

                    .SetWriteParamAddress(Addr + Address.ImageTop)
                    .SetWriteParamData(Data)

                    _Stp.Enqueue(Protocol.ProcessIndex.WriteRamEeprom, True)

                End With

            Case DataIndex.RamDir

                With _Stp.Data.RamEeprom

                    .SetWriteParamAddress(Addr + Address.DirectTop)
                    .SetWriteParamData(Data)

                    _Stp.Enqueue(Protocol.ProcessIndex.WriteRamEeprom, True)

                End With

            Case DataIndex.MemImg

                With _Stp.Data.MemEeprom

                    ' The memory object is the only one given an explicit byte count. The other
                    ' objects receive only the address and data.
                    .SetWriteParamSize(Size)
                    .SetWriteParamAddress(Addr + Address.ImageTop)
                    .SetWriteParamData(Data)

                    _Stp.Enqueue(Protocol.ProcessIndex.WriteMemEeprom, True)

                End With

            Case DataIndex.MemDir

                With _Stp.Data.MemEeprom

                    .SetWriteParamSize(Size)
                    .SetWriteParamAddress(Addr + Address.DirectTop)
                    .SetWriteParamData(Data)

                    _Stp.Enqueue(Protocol.ProcessIndex.WriteMemEeprom, True)

                End With

        End Select

    End Sub

    ''' <summary>
    ''' Handles EEPROM image and direct read replies. A reply is ignored when the dialog is inactive
    ''' or running another procedure. A failed read ends the procedure with a communication message
    ''' and unparsable data ends it with an invalid-data message. Of the read handlers, only this
    ''' one also accepts ReadTun.
    ''' </summary>
    Private Sub CheckCommRead(Comm As BaseEeprom)

        If _Dialog.Activated Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.ReadEach,
                     ProcIndex.ReadPage,
                     ProcIndex.ReadAll,
                     ProcIndex.ReadTun

                    If Not Comm.IsReadSucceeded Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        Exit Sub

                    End If

                    ' Stores the words under the current CommIndex. During ReadAll each successful
                    ' chunk fills the next part of the table.
                    If Not SetEepromData(_Config.Eeprom.CommIndex, Comm) Then

                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidData
                        EndCommProc(False)

                        Exit Sub

                    End If

                    EndCommProc(True)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the EEPROM handler for RAM replies, except that the image or direct base is
    ''' removed before storing so indices stay EEPROM-relative.
    ''' </summary>
    Private Sub CheckCommRead(Comm As RamImage)

        If _Dialog.Activated Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.ReadEach,
                     ProcIndex.ReadPage,
                     ProcIndex.ReadAll

                    If Not Comm.IsReadSucceeded Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        Exit Sub

                    End If

                    Dim Offset As UInt32 = 0

                    ' Memory CommIndex values are mapped as well. Any other value leaves Offset at
                    ' 0.
                    Select Case _Config.Eeprom.CommIndex

                        Case DataIndex.RamImg,
                             DataIndex.MemImg
                            Offset = Address.ImageTop

                        Case DataIndex.RamDir,
                             DataIndex.MemDir
                            Offset = Address.DirectTop

                    End Select

                    If Not SetEepromData(_Config.Eeprom.CommIndex, Comm, Offset) Then

                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidData
                        EndCommProc(False)

                        Exit Sub

                    End If

                    EndCommProc(True)

            End Select

        End If

    End Sub

    Private Sub CheckCommRead(Comm As Memory)

        If _Dialog.Activated Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.ReadEach,
                     ProcIndex.ReadPage,
                     ProcIndex.ReadAll

                    If Not Comm.IsReadSucceeded Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        Exit Sub

                    End If

                    ' Only MemImg and MemDir set an offset. Any other CommIndex stores at the raw
                    ' reply address.
                    Dim Offset As UInt32 = 0

                    Select Case _Config.Eeprom.CommIndex

                        Case DataIndex.MemImg : Offset = Address.ImageTop
                        Case DataIndex.MemDir : Offset = Address.DirectTop

                    End Select

                    If Not SetEepromData(_Config.Eeprom.CommIndex, Comm, Offset) Then

                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidData
                        EndCommProc(False)

                        Exit Sub

                    End If

                    EndCommProc(True)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Accepts either checksum read. The caller's Index goes to the indication update, which runs
    ''' before the procedure is ended.
    ''' </summary>
    Private Sub CheckCommRead(Index As Integer, Comm As BaseChecksum)

        If _Dialog.Activated Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.ReadSum0,
                     ProcIndex.ReadSum1

                    If Not Comm.IsReadSucceeded Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        Exit Sub

                    End If

                    UpdateIndicationChacksumRead(Index, Comm)

                    EndCommProc(True)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' A successful service key read does not end the procedure. It chains WriteServ, which changes
    ''' _Dialog.ProcIndex so that the next ServiceKey reply is handled by
    ''' CheckCommWrite(ServiceKey).
    ''' </summary>
    Private Sub CheckCommRead(Comm As ServiceKey)

        If _Dialog.Activated Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.ReadServ

                    If Not Comm.IsReadSucceeded Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        Exit Sub

                    End If

                    If Not PrepareComm(ProcIndex.WriteServ) Then

                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidParameter
                        EndCommProc(False)

                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Not tied to any procedure. Whenever run info arrives successfully and no procedure is
    ''' running, the write controls are enabled. This handler never ends a procedure or disables the
    ''' controls.
    ''' </summary>
    Private Sub CheckCommRead(Comm As RunInfo89)

        If _Dialog.Activated Then

            If Comm.IsReadSucceeded AndAlso Not _Dialog.Processing Then

                SetObjectEnabledWriteItems(True)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Generic write acknowledgement for the word, page, bulk, cab and tun writes. The frame's
    ''' write result alone decides between success and communication failure.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As Protocol.Base.Frame)

        If _Dialog.Activated Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.WriteEach,
                     ProcIndex.WritePage,
                     ProcIndex.WriteAll,
                     ProcIndex.WriteCabStd,
                     ProcIndex.WriteCabExt,
                     ProcIndex.WriteTunSet,
                     ProcIndex.WriteTunReset

                    If Not Comm.IsWriteSucceeded Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        Exit Sub

                    End If

                    EndCommProc(True)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' The checksum indication is updated from the reply before the procedure is ended.
    ''' </summary>
    Private Sub CheckCommWrite(Index As Integer, Comm As BaseChecksum)

        If _Dialog.Activated Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.WriteSum0,
                     ProcIndex.WriteSum1

                    If Not Comm.IsWriteSucceeded Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        Exit Sub

                    End If

                    UpdateIndicationChecksumWrite(Index, Comm)

                    EndCommProc(True)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Ends both WriteServ, including the one chained after ReadServ, and WriteServExit.
    ''' </summary>
    Private Sub CheckCommWrite(Comm As ServiceKey)

        If _Dialog.Activated Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.WriteServ,
                     ProcIndex.WriteServExit

                    If Not Comm.IsWriteSucceeded Then

                        _Dialog.Message = Stp.Defined.ShortMessage.CommunicationFailure
                        EndCommProc(False)

                        Exit Sub

                    End If

                    EndCommProc(True)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Copies a read reply into _Data(Index). The byte address is halved to a word index, and each
    ''' Int16Item.Length-character slice of ReadData becomes one entry. For example, address 0010h
    ''' with size 8 fills entries 8 through 11. An odd address is rejected and an odd size drops its
    ''' last byte. Entries written before a failing slice stay changed.
    ''' </summary>
    Private Function SetEepromData(Index As DataIndex, Comm As BaseEeprom) As Boolean

        Dim ReadAddr As UInt32 = Comm.ReadAddress.UInt32
        Dim ReadSize As Integer = Comm.ReadSize
        Dim ReadData As String = String.Empty
        Dim Idx As Integer = ReadAddr >> 1

        If (ReadAddr Mod 2) <> 0 Then Return False

        For i As Integer = 0 To (ReadSize >> 1) - 1

            ReadData = Comm.ReadData.Substring(i * Stp.Item.Int16Item.Length, Stp.Item.Int16Item.Length)

            ' Int16 with HexNumber accepts up to four hex digits, including 8000 to FFFF, so any
            ' 16-bit word passes. Only the check result is used, and the text is stored
            ' uppercased.
            If Not Short.TryParse(ReadData, Globalization.NumberStyles.HexNumber, Nothing, Nothing) Then Return False

            _Data(Index)(Idx + i) = ReadData.ToUpper

        Next

        Return True

    End Function

    Private Function SetEepromData(Index As DataIndex, Comm As RamImage, Offset As UInt32) As Boolean

        ' Removing the offset added in PrepareCommReadEeprom restores the EEPROM-relative address.
        ' For example, DirectTop + 20h becomes 20h, which is word index 10h.
        Dim ReadAddr As UInt32 = Comm.ReadAddress.UInt32 - Offset
        Dim ReadSize As Integer = Comm.ReadSize
        Dim ReadData As String = String.Empty
        Dim Idx As Integer = ReadAddr >> 1

        If (ReadAddr Mod 2) <> 0 Then Return False

        For i As Integer = 0 To (ReadSize >> 1) - 1

            ReadData = Comm.ReadData.Substring(i * Stp.Item.Int16Item.Length, Stp.Item.Int16Item.Length)

            If Not Short.TryParse(ReadData, Globalization.NumberStyles.HexNumber, Nothing, Nothing) Then Return False

            _Data(Index)(Idx + i) = ReadData.ToUpper

        Next

        Return True

    End Function

    Private Function SetEepromData(Index As DataIndex, Comm As Memory, Offset As UInt32) As Boolean

        Dim ReadAddr As UInt32 = Comm.ReadAddress.UInt32 - Offset
        Dim ReadSize As Integer = Comm.ReadSize.Int32
        Dim ReadData As String = String.Empty
        Dim Idx As Integer = ReadAddr >> 1

        If (ReadAddr Mod 2) <> 0 Then Return False

        If ReadSize = 0 Then

            'ReadAddr = 4000H, ReadSize = [2-255] が復帰すると、ReadSize = 0 と誤判定する場合の救済措置
            ReadSize = 256

        End If

        ' With the substituted size of 256 bytes, the loop stores 128 words.
        For i As Integer = 0 To (ReadSize >> 1) - 1

            ReadData = Comm.ReadData.Substring(i * Stp.Item.Int16Item.Length, Stp.Item.Int16Item.Length)

            If Not Short.TryParse(ReadData, Globalization.NumberStyles.HexNumber, Nothing, Nothing) Then Return False

            _Data(Index)(Idx + i) = ReadData.ToUpper

        Next

        Return True

    End Function

    ''' <summary>
    ''' Loads the first line of a chosen file into the File slot of _Data. The line holds
    ''' back-to-back four-digit hex words with no separators, as SaveFile writes them. It must cover
    ''' at least the words outside the extra records, and a longer line also fills those. Returns
    ''' False after a cancelled dialog or after showing an error.
    ''' </summary>
    Private Function LoadFile() As Boolean

        Dim File As String = _Config.Eeprom.SvcFolderPath

        If Not Dialog.SelectOpenFile(File, DialogFilter.SvcAll) Then Return False

        ' The folder is remembered even when reading the file later fails.
        _Config.Eeprom.SvcFolderPath = IO.Path.GetDirectoryName(File)

        Dim FileData As New List(Of String)
        Dim ErrorMessage As String = String.Empty

        If Not Storage.File.ReadEachLine(File, FileData, ErrorMessage) Then

            UpdateMessage(ErrorMessage, True)
            Return False

        ElseIf String.IsNullOrEmpty(FileData(0)) Then

            UpdateMessage(Stp.Defined.ShortMessage.InvalidDataFormat, True)
            Return False

        ElseIf FileData(0).Length < (Def.NumItemExceptRecEx * 4) Then

            UpdateMessage(Stp.Defined.ShortMessage.InvalidDataFormat, True)
            Return False

        End If

        Dim ReadData As String = String.Empty

        ' Length >> 2 counts whole four-character words, so a 10-character line yields two words
        ' and its last two characters are ignored.
        For i As Integer = 0 To (FileData(0).Length >> 2) - 1

            ReadData = FileData(0).Substring(i * Stp.Item.Int16Item.Length, Stp.Item.Int16Item.Length)

            If Not Short.TryParse(ReadData, Globalization.NumberStyles.HexNumber, Nothing, Nothing) Then

                UpdateMessage(Stp.Defined.ShortMessage.InvalidDataFormat, True)
                Return False

            End If

            ' Stored as read, without uppercasing, unlike SetEepromData. A bad word stops the loop
            ' with the earlier words already replaced.
            _Data(DataIndex.File)(i) = ReadData

        Next

        Return True

    End Function

    ''' <summary>
    ''' Writes the source currently shown (IndicationIndex) as one line of hex words. The extra
    ''' records are included only while they are visible, so the line is NumItemAll or
    ''' NumItemExceptRecEx words long.
    ''' </summary>
    Private Function SaveFile() As Boolean

        Dim File As String = _Config.Eeprom.SvcFolderPath

        If Not Dialog.SelectSaveFile(File, DialogFilter.SvcAll, True) Then Return False

        _Config.Eeprom.SvcFolderPath = IO.Path.GetDirectoryName(File)

        Dim DataEnd As Integer = 0

        If _Config.Eeprom.IsVisibleRecordEx Then

            DataEnd = Def.NumItemAll

        Else

            DataEnd = Def.NumItemExceptRecEx

        End If

        Dim ReadData As String = String.Empty
        Dim SttData As New StringBuilder

        For i As Integer = 0 To DataEnd - 1

            ReadData = _Data(_Config.Eeprom.IndicationIndex)(i)

            ' Empty or Nothing entries are saved as 0000, and shorter ones are zero-padded, so A
            ' becomes 000A. This keeps every word four characters long, so LoadFile can slice the
            ' line.
            If String.IsNullOrEmpty(ReadData) Then ReadData = "0000"

            SttData.Append(ReadData.PadLeft(4, "0"c))

        Next

        Dim ErrorMessage As String = String.Empty

        ' WriteNew is given the whole line at once, and its error text is shown to the user on
        ' failure.
        If Not Storage.File.WriteNew(File, SttData.ToString, ErrorMessage) Then

            UpdateMessage(ErrorMessage, True)
            Return False

        End If

        Return True

    End Function

#End Region

End Class

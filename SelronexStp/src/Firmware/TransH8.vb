' Turns S-record firmware text into a flash image filled with &HFF, stamps a CRC over its data
' area, cuts the image into 526-byte framed blocks and sends them one by one to a loader through
' the base class's send helpers. Process_DecodeData runs three steps in order: DecodeSformatFile
' fills the FlashH8 image, SetFlashCrc finds the data end and writes the CRC, and
' MakeTransmissionData builds _TransData from that end address. Process_ApplicationTransmission
' probes for a working baud rate and boots the loader. Process_LoaderTransmission then sends
' _TransData and accepts each block only on an Ack reply. TransH8Spv and TransH8Dpu only fix the
' device index, which selects the loader boot table.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol

Namespace Firmware

    ''' <summary>
    ''' Keeps the decoded image (_FlashData) and the framed blocks (_TransData) between the decode
    ''' step and the send step, so one instance carries a run from loading through sending.
    ''' </summary>
    Public Class TransH8 : Inherits BaseTrans

#Region "Definition"

        ''' <summary>
        ''' Fixed values for this transfer: the reply length, the progress step count, the flash
        ''' address window, and the log and failure texts.
        ''' </summary>
        Private Class Def
            ''' <summary>
            ''' Passed to InitializeReceivedByteNum in the constructor as the reply length in bytes.
            ''' Process_JudgeReceivedData looks only at the first of these bytes.
            ''' </summary>
            Friend Shared ReadOnly Property ReceiveByteNum As Integer
                Get
                    Return 6
                End Get
            End Property
            ''' <summary>
            ''' Equals the number of UpdateProcInfo calls on a successful run: 1 for loading, 4 for
            ''' the baud scan (real or skipped), 3 for the loader boot (real or skipped), 1 for
            ''' sending and 1 for completion.
            ''' </summary>
            Friend Shared ReadOnly Property MaxProcNum As Integer
                Get
                    Return 10
                End Get
            End Property
            ''' <summary>
            ''' First address of the image. SetFlashCrc writes the two CRC bytes to this address and
            ''' the next one, so they lie outside the span the CRC covers.
            ''' </summary>
            Friend Shared ReadOnly Property AddrTop As Integer
                Get
                    Return &H8000
                End Get
            End Property
            ''' <summary>
            ''' Start of the span covered by the CRC, and the lowest address SetFlashCrc will accept
            ''' as the data end.
            ''' </summary>
            Friend Shared ReadOnly Property AddrTopData As Integer
                Get
                    Return &H8010
                End Get
            End Property
            ''' <summary>
            ''' Last address kept from the S-records; bytes above it are dropped. With AddrTop this
            ''' gives an image of &amp;H37FFE bytes. AddrEnd - AddrTopData is odd, so the
            ''' even-length rounding in SetFlashCrc can never step past this address.
            ''' </summary>
            Friend Shared ReadOnly Property AddrEnd As Integer
                Get
                    Return &H3FFFD
                End Get
            End Property
            ''' <summary>
            ''' Failure texts passed to UpdateFailMsg by the decode steps; each one names the check
            ''' that stopped decoding.
            ''' </summary>
            Friend Shared ReadOnly Property FailSFormatByte As String
                Get
                    Return "S Format Failure: Byte Code"
                End Get
            End Property
            Friend Shared ReadOnly Property FailSFormatLength As String
                Get
                    Return "S Format Failure: Data Length"
                End Get
            End Property
            Friend Shared ReadOnly Property FailSFormatBody As String
                Get
                    Return "S Format Failure: Body Code"
                End Get
            End Property
            Friend Shared ReadOnly Property FailSFormatSum As String
                Get
                    Return "S Format Failure: Checksum"
                End Get
            End Property
            Friend Shared ReadOnly Property FailSFormatEnd As String
                Get
                    Return "S Format Failure: End Data"
                End Get
            End Property
            Friend Shared ReadOnly Property FailFlashErase As String
                Get
                    Return "Flash Erase Failure"
                End Get
            End Property
            ''' <summary>
            ''' Log and progress texts. The parameterised ones embed the baud rate, step label, wait
            ''' time or block count in the message.
            ''' </summary>
            Friend Shared ReadOnly Property ProcH8 As String
                Get
                    Return "H8 Firmaware Transmission Process"
                End Get
            End Property
            Friend Shared ReadOnly Property ProcLoadDataInit As String
                Get
                    Return ">> Initialize..."
                End Get
            End Property
            Friend Shared ReadOnly Property ProcLoadDataDecode As String
                Get
                    Return ">> Decode..."
                End Get
            End Property
            Friend Shared ReadOnly Property ProcLoadDataCrc As String
                Get
                    Return ">> Set CRC..."
                End Get
            End Property
            Friend Shared ReadOnly Property ProcLoadDataMake As String
                Get
                    Return ">> Make Transmission Data..."
                End Get
            End Property
            Friend Shared ReadOnly Property ProcCheckLdrComm(ByVal BaudRate As Integer, ByVal Proc As String) As String
                Get
                    Return String.Format("Check Communication Config... (Loader With {0}bps) {1}", BaudRate.ToString, Proc)
                End Get
            End Property
            Friend Shared ReadOnly Property ProcCheckAppComm(ByVal BaudRate As Integer, ByVal Proc As String) As String
                Get
                    Return String.Format("Check Communication Config... (Application With {0}bps) {1}", BaudRate.ToString, Proc)
                End Get
            End Property
            Friend Shared ReadOnly Property ProcSwitchLoader As String
                Get
                    Return "Switch Loader..."
                End Get
            End Property
            Friend Shared ReadOnly Property ProcWaitLoaderBoot(ByVal MSec As Long) As String
                Get
                    Return String.Format("Waiting For Loader Boot... ({0}msec)", MSec.ToString)
                End Get
            End Property
            Friend Shared ReadOnly Property ProcCheckLoaderBoot As String
                Get
                    Return "Check Loader Boot..."
                End Get
            End Property
            Friend Shared ReadOnly Property ProcEraseFlash As String
                Get
                    Return "Erase Flash Memory..."
                End Get
            End Property
            Friend Shared ReadOnly Property ProcWaitFlashErase(ByVal MSec As Long) As String
                Get
                    Return String.Format("Waiting For Flash Memory Erase... ({0}msec)", MSec.ToString)
                End Get
            End Property
            Friend Shared ReadOnly Property ProcCheckFlashInfo As String
                Get
                    Return "Check Flash Memory Information..."
                End Get
            End Property
            Friend Shared ReadOnly Property ProcSendData(ByVal Max As Integer) As String
                Get
                    Return String.Format("Send Data... (Block = {0})", Max.ToString)
                End Get
            End Property
        End Class

        ''' <summary>
        ''' In-memory copy of the flash area. ByteData index 0 maps to RomTopAddress, so address A
        ''' is stored at A - RomTopAddress. DataTopAddress and DataEndAddress mark the span covered
        ''' by the CRC and sent as real data.
        ''' </summary>
        Private Class FlashH8
            Private _AddrRomTop As Integer
            Private _AddrRomEnd As Integer
            Private _AddrDataTop As Integer
            Private _AddrDataEnd As Integer
            Private _ByteData() As Byte
            ''' <summary>
            ''' Starts with a one-byte array so that ByteData is never Nothing; the real size comes
            ''' only from Initialize.
            ''' </summary>
            Friend Sub New()
                _AddrRomTop = 0
                _AddrRomEnd = 0
                _AddrDataTop = 0
                _AddrDataEnd = 0
                Array.Resize(_ByteData, 1)
                _ByteData(0) = Convert.ToByte(0)
            End Sub
            Friend Property RomTopAddress() As Integer
                Get
                    Return _AddrRomTop
                End Get
                Set(ByVal Value As Integer)
                    _AddrRomTop = Value
                End Set
            End Property
            Friend Property RomEndAddress() As Integer
                Get
                    Return _AddrRomEnd
                End Get
                Set(ByVal Value As Integer)
                    _AddrRomEnd = Value
                End Set
            End Property
            Friend Property DataTopAddress() As Integer
                Get
                    Return _AddrDataTop
                End Get
                Set(ByVal Value As Integer)
                    _AddrDataTop = Value
                End Set
            End Property
            Friend Property DataEndAddress() As Integer
                Get
                    Return _AddrDataEnd
                End Get
                Set(ByVal Value As Integer)
                    _AddrDataEnd = Value
                End Set
            End Property
            Friend Property ByteData() As Byte()
                Get
                    Return _ByteData
                End Get
                Set(ByVal Value As Byte())
                    _ByteData = Value
                End Set
            End Property

            ''' <summary>
            ''' Must be called after RomTopAddress and RomEndAddress are set. Sizes the array to
            ''' cover both ends inclusively and fills every byte with &amp;HFF, so bytes that no
            ''' S-record writes stay &amp;HFF. SetFlashCrc relies on this to find where the data
            ''' ends.
            ''' </summary>
            Friend Sub Initialize()
                With Me
                    Dim Data As Byte() = .ByteData
                    ' Array.Resize keeps the old contents, so the loop below overwrites every byte
                    ' instead of relying on a fresh array.
                    Array.Resize(Data, .RomEndAddress - .RomTopAddress + 1)
                    .ByteData = Data
                    For i As Integer = 0 To _ByteData.Length - 1 Step 1
                        _ByteData(i) = &HFFS
                    Next i
                End With
            End Sub
        End Class

#End Region


#Region "Constructor of Class 'TransH8'"

        ''' <summary>
        ''' Each instance gets a fresh ConfigH8, an empty image and an empty block list. BytesData
        ''' and StringData start as Nothing, so the firmware is read from Config.PathFirmware unless
        ''' a caller sets one of them.
        ''' </summary>
        Public Sub New(ByVal Index As DeviceH8Index)
            InitializeReceivedByteNum(Def.ReceiveByteNum)
            Config = New ConfigH8
            _DevIndex = Index
            _FlashData = New FlashH8
            _TransData = New List(Of Byte())
            _BytesData = Nothing
            _StringData = Nothing
        End Sub
        ''' <summary>
        ''' Reported to the base class as the total number of progress steps; Def.MaxProcNum shows
        ''' how the 10 steps add up.
        ''' </summary>
        Public Overrides ReadOnly Property MaximumProcessNum As Integer
            Get
                Return Def.MaxProcNum
            End Get
        End Property

#End Region


#Region "Properties of Class 'TransH8'"

        ''' <summary>
        ''' Public field that supplies the firmware and log paths, wait times, block delay and the
        ''' wanted loader baud rate. The constructor replaces it with a new ConfigH8.
        ''' </summary>
        Public Config As ConfigH8
        Private _DevIndex As DeviceH8Index
        ''' <summary>
        ''' Optional in-memory firmware as UTF-8 bytes; takes priority over StringData when both are
        ''' set.
        ''' </summary>
        Private _BytesData() As Byte
        ''' <summary>
        ''' Optional in-memory firmware text, used only when BytesData is Nothing.
        ''' </summary>
        Private _StringData As String
        Private _FlashData As FlashH8
        ''' <summary>
        ''' One 526-byte frame per block, in send order. Cleared on each decode and filled by
        ''' MakeTransmissionData.
        ''' </summary>
        Private _TransData As List(Of Byte())
        Public Property BytesData() As Byte()
            Get
                Return _BytesData
            End Get
            Set(ByVal Value As Byte())
                _BytesData = Value
            End Set
        End Property
        Public Property StringData() As String
            Get
                Return _StringData
            End Get
            Set(ByVal Value As String)
                _StringData = Value
            End Set
        End Property

#End Region


#Region "Method of Class 'TransH8'"

        ''' <summary>
        ''' Writes the run header and the load-step banner to the log, then hands a path to
        ''' LoadData. The path is Config.PathFirmware only when neither BytesData nor StringData is
        ''' set; otherwise it stays empty. This matches Process_DecodeData, which reads a file only
        ''' in that same case.
        ''' </summary>
        Protected Overrides Function Process_LoadData() As Boolean
            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "*"c))
                .AppendLine(String.Format("   {0}", Def.ProcH8))
                .AppendLine(ShortMessage.Separator(50, "*"c))
                .AppendLine(DateTime.Now.ToString)
            End With
            _Log.AppendLine(_LogSub.ToString)
            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "-"c))
                .AppendLine(String.Format("   {0}", Defined.ProcessLoadData))
                .AppendLine(ShortMessage.Separator(50, "-"c))
            End With
            _Log.Append(_LogSub.ToString)
            UpdateProcInfo(Defined.ProcessLoadData)
            Dim Path As String = String.Empty
            If _BytesData Is Nothing AndAlso _StringData Is Nothing Then Path = Config.PathFirmware
            If Not LoadData(Path) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Rebuilds the image and the block list from scratch on every call, so a repeated decode
        ''' keeps no bytes or frames from an earlier file. Any failing step returns False with its
        ''' own failure message already set.
        ''' </summary>
        Protected Overrides Function Process_DecodeData(ByVal Path As String) As Boolean
            _Log.AppendLine(Def.ProcLoadDataInit)
            With _FlashData
                .RomTopAddress = Def.AddrTop
                .RomEndAddress = Def.AddrEnd
                .DataTopAddress = Def.AddrTopData
                ' Temporary end address; SetFlashCrc replaces it with the rounded end of the data
                ' before the CRC and framing use it.
                .DataEndAddress = Def.AddrEnd
                .Initialize()
            End With
            _TransData.Clear()
            _Log.AppendLine(Def.ProcLoadDataDecode)
            Dim SFormatLines() As String = Nothing
            ' Select Case on a constant True takes the first Case whose condition is True. Bytes
            ' therefore win over the string, and the file named by Path is read only when both are
            ' Nothing.
            Const Use_Bytes As Boolean = True
            Select Case Use_Bytes
                Case _BytesData IsNot Nothing
                    ' The bytes are decoded as UTF-8 and split with StringReader, which accepts
                    ' CR, LF or CRLF line ends.
                    Dim Str As String = System.Text.Encoding.UTF8.GetString(_BytesData)
                    Dim Lines As List(Of String) = New List(Of String)
                    Using SR As IO.StringReader = New IO.StringReader(Str)
                        ' Peek returns -1 only at the end of the text, so every line is read,
                        ' including a last line with no line end.
                        While (SR.Peek > -1)
                            Lines.Add(SR.ReadLine())
                        End While
                    End Using
                    ' An empty text gives no lines. Decoding then writes nothing, and SetFlashCrc
                    ' fails with the end-data message.
                    SFormatLines = Lines.ToArray()
                Case _StringData IsNot Nothing
                    Dim Lines As List(Of String) = New List(Of String)
                    Using SR As IO.StringReader = New IO.StringReader(_StringData)
                        While (SR.Peek > -1)
                            Lines.Add(SR.ReadLine())
                        End While
                    End Using
                    SFormatLines = Lines.ToArray()
                Case Else
                    SFormatLines = IO.File.ReadAllLines(Path, New System.Text.UTF8Encoding(False))
            End Select
            If Not DecodeSformatFile(SFormatLines) Then Return False
            _Log.AppendLine(Def.ProcLoadDataCrc)
            If Not SetFlashCrc() Then Return False
            _Log.AppendLine(Def.ProcLoadDataMake)
            ' Uses the DataEndAddress set by SetFlashCrc to decide how many blocks to build.
            MakeTransmissionData()
            Return True
        End Function

        ''' <summary>
        ''' Finds a baud rate at which the device answers, then starts the loader on it. Each
        ''' failure sets the abort message if the session was aborted and a failure message
        ''' otherwise, then returns False. Any index other than Supervisor or DisplayUnit returns
        ''' False below, even when BootLoader skipped its own index check because the loader was
        ''' already running.
        ''' </summary>
        Protected Overrides Function Process_ApplicationTransmission() As Boolean
            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "-"c))
                .AppendLine(String.Format("   {0}", ProcessApplication))
                .AppendLine(ShortMessage.Separator(50, "-"c))
            End With
            _Log.Append(_LogSub.ToString)
            If Not ScanCommConfig() Then
                If _Stp.IsAborted Then UpdateFailMsg(ProcessAborted) Else UpdateFailMsg(FailureCommFailed)
                Return False
            End If
            If Not BootLoader() Then
                If _Stp.IsAborted Then UpdateFailMsg(ProcessAborted) Else UpdateFailMsg(FailureLoaderBoot)
                Return False
            End If
            Select Case _DevIndex
                Case DeviceH8Index.Supervisor
                Case DeviceH8Index.DisplayUnit
                Case Else : Return False
            End Select
            _Log.AppendLine()
            Return True 'End of Application Transmission Process
        End Function

        ''' <summary>
        ''' Sends every frame of _TransData in order. Each frame gets one CommunicateLoader call
        ''' that waits up to WaitTimeLoaderDataReply for a reply, which Process_JudgeReceivedData
        ''' judges. The first failed block ends the run, so later blocks are never sent after a gap.
        ''' </summary>
        Protected Overrides Function Process_LoaderTransmission() As Boolean
            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "-"c))
                .AppendLine(String.Format("   {0}", ProcessLoader))
                .AppendLine(ShortMessage.Separator(50, "-"c))
            End With
            _Log.Append(_LogSub.ToString)
            Dim MaxPacket As Integer = _TransData.Count
            Dim MaxRetry As Integer = 1
            Dim ProcName As String = String.Empty
            Dim WaitTime As Long = 0
            ProcName = Def.ProcSendData(MaxPacket)
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            WaitTime = Config.WaitTimeLoaderDataReply
            ' The packet total and count feed the progress display. UpdatePacketCount runs only
            ' after a block has been accepted.
            UpdateMaxPacketNum(MaxPacket)
            StartTransStopwatch(True)
            For i As Integer = 0 To MaxPacket - 1 Step 1
                UpdateSendBuffer(_TransData(i))
                If Not CommunicateLoader(WaitTime, MaxRetry) Then
                    If _Stp.IsAborted Then UpdateFailMsg(ProcessAborted) Else UpdateFailMsg(FailureCommFailed)
                    Return False
                End If
                UpdatePacketCount()
                ' Pauses for Config.BlockDelay between blocks, including after the last one. A
                ' False return from Wait is reported as an abort.
                If Not Wait(Config.BlockDelay, False) Then
                    UpdateFailMsg(Defined.ProcessAborted)
                    Return False
                End If
            Next i
            StopTransferStopwatch(False)
            ' Short wait after the last block, before the completion banner. If this wait fails,
            ' the method returns False without setting a message.
            WaitTime = 100
            If Not Wait(WaitTime, False) Then Return False
            _Log.AppendLine()
            ProcName = Defined.ProcessCompleted
            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "-"c))
                .AppendLine(String.Format("   {0}", ProcName))
                .AppendLine(ShortMessage.Separator(50, "-"c))
                .AppendLine(DateTime.Now.ToString)
            End With
            _Log.AppendLine(_LogSub.ToString)
            UpdateProcInfo(ProcName)
            ' A failed log save only records the error text; the transmission still returns True.
            If Config.IsLogged Then
                Dim LogOutputError As String = String.Empty
                If Not SaveLog(Config.PathLog, LogOutputError) Then _
                UpdateFailMsg(LogOutputError)
            End If
            Return True 'End of Loader Transmission Process
        End Function

        ''' <summary>
        ''' A reply is accepted when its first byte is Ack; the other received bytes are not
        ''' checked. Buf must hold at least one byte.
        ''' </summary>
        Protected Overrides Function Process_JudgeReceivedData(ByVal Buf() As Byte) As Boolean
            Return Buf(0) = ByteCode.Ack
        End Function

#Region "Sub Method of Method 'Process_LoadData'"

        ''' <summary>
        ''' Parses S-record lines into _FlashData. Each line splits into type (2 chars), byte count
        ''' (2 hex digits), address, data and checksum. Example: an S1 line of 42 chars with count
        ''' 13 hex = 19 bytes holds a 2-byte address, 16 data bytes and the checksum. There are 40
        ''' chars after the type, and 40 - 2 = 38 = 19 * 2, so it passes the length check. WriteNum
        ''' = 42 - 10 = 32 hex chars, which is 16 bytes.
        ''' </summary>
        Protected Function DecodeSformatFile(ByVal Lines() As String) As Boolean
            Dim S1S9 As String = String.Empty
            Dim Str As String = String.Empty
            Dim Count As Integer = 0
            Dim WriteNum As Integer = 0
            Dim WriteSPos As Integer = 0
            Dim WriteAddr As Integer = 0
            Dim WriteData As String = String.Empty
            Dim Length As Integer = 0
            For i As Integer = 0 To Lines.Length - 1 Step 1
                Length = Lines(i).Length
                ' Lines under 10 chars are skipped without error. The shortest S1 line with no
                ' data is exactly 10 chars, so blank lines and stray short text are ignored.
                If Length < 10 Then Continue For
                ' The type is upper-cased, so lower-case record types match the cases below.
                S1S9 = Lines(i).Substring(0, 2).ToUpper()
                Str = Lines(i).Substring(2).ToUpper()
                If Not Integer.TryParse(Str.Substring(0, 2).ToUpper(), Globalization.NumberStyles.HexNumber, Nothing, Count) Then
                    UpdateFailMsg(Def.FailSFormatByte)
                    Return False
                End If
                ' The count covers address, data and checksum, which is everything after the count
                ' field, so that tail must be exactly Count * 2 hex digits. This check also makes
                ' Str even in length, which the pairwise sum check below needs.
                If Not ((Str.Length - 2) = Count * 2) Then
                    UpdateFailMsg(Def.FailSFormatLength)
                    Return False
                End If
                ' The checksum is checked before the type is looked at, so records that write
                ' nothing must still have a correct checksum.
                If Not CheckSFormatSumCorrect(Str) Then Return False
                ' The address width follows the record type: 4, 6 or 8 hex digits. WriteNum is the
                ' number of data hex digits: the line length minus the type, count, address and
                ' checksum fields (2 + 2 + WriteSPos + 2).
                Select Case S1S9
                    Case "S1", "S9"
                        WriteSPos = 4
                        WriteNum = Length - 10
                    Case "S2", "S8"
                        WriteSPos = 6
                        WriteNum = Length - 12
                    Case "S3", "S7"
                        WriteSPos = 8
                        WriteNum = Length - 14
                    ' Other types such as S0 pass the length and checksum checks but write
                    ' nothing.
                    Case Else
                        WriteSPos = 0
                        WriteNum = 0
                End Select
                ' End records with no data give WriteNum 0, as do unknown types, and they are
                ' skipped here.
                If WriteNum <= 0 Then Continue For
                WriteAddr = Convert.ToInt32(Str.Substring(2, WriteSPos), 16)
                WriteData = Str.Substring(WriteSPos + 2, WriteNum)
                ' Steps two hex digits per byte. The address advances for every byte, even a
                ' dropped one, so data that straddles the window keeps its correct offsets. Bytes
                ' outside RomTopAddress..RomEndAddress are dropped without error, and a later
                ' record overwrites an earlier one at the same address.
                For n As Integer = 0 To WriteNum - 1 Step 2
                    With _FlashData
                        If .RomTopAddress <= WriteAddr And WriteAddr <= .RomEndAddress Then _
                        .ByteData(WriteAddr - .RomTopAddress) = Convert.ToByte(WriteData.Substring(n, 2), 16)
                    End With
                    WriteAddr = WriteAddr + 1
                Next
            Next
            Return True
        End Function

        ''' <summary>
        ''' s is everything after the type: count, address, data and checksum, as hex pairs. Their
        ''' sum modulo 256 must be &amp;HFF, because the checksum is the ones' complement of the sum
        ''' of the other bytes. Example: count 03, address 0010, checksum EC: 03 + 00 + 10 = 13, and
        ''' 13 + EC = FF.
        ''' </summary>
        Protected Function CheckSFormatSumCorrect(ByVal s As String) As Boolean
            Dim Data As Integer = 0
            Dim Sum As Integer = 0
            For i As Integer = 0 To s.Length - 1 Step 2
                If Not Integer.TryParse(s.Substring(i, 2), Globalization.NumberStyles.HexNumber, Nothing, Data) Then
                    UpdateFailMsg(Def.FailSFormatBody)
                    Return False
                End If
                ' Masking on each step keeps Sum within 0 to 255.
                Sum = (Sum + Data) And CInt(Byte.MaxValue)
            Next
            If Sum <> CInt(Byte.MaxValue) Then
                UpdateFailMsg(Def.FailSFormatSum)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Finds the data end by walking down from RomEndAddress past trailing &amp;HFF bytes. It
        ''' then rounds the span DataTopAddress..DataEndAddress up to an even byte count and runs a
        ''' table-driven 16-bit CRC over it, with both register bytes starting at &amp;HFF. H and L
        ''' go to image bytes 0 and 1, which lie outside the covered span.
        ''' </summary>
        Protected Function SetFlashCrc() As Boolean
            Dim R As Integer = 0
            Dim H As Byte = Byte.MaxValue
            Dim L As Byte = Byte.MaxValue
            With _FlashData
                .DataEndAddress = .RomEndAddress
                ' &HFF bytes inside the data still count; only the trailing run is cut off. If
                ' everything from DataTopAddress upward is &HFF, the end falls below
                ' DataTopAddress and decoding fails.
                While .ByteData(.DataEndAddress - .RomTopAddress) = CInt(Byte.MaxValue)
                    .DataEndAddress = .DataEndAddress - 1
                    If .DataEndAddress < .DataTopAddress Then
                        UpdateFailMsg(Def.FailSFormatEnd)
                        Return False
                    End If
                End While
                ' Example: DataTopAddress &H8010 with the last data byte at &H8020 gives a
                ' difference of &H10. That is even, so the end moves to &H8021 and the CRC covers
                ' &H12 = 18 bytes. An odd difference already gives an even count.
                If (.DataEndAddress - .DataTopAddress) Mod 2 = CInt(0) Then .DataEndAddress = .DataEndAddress + 1
                For i As Integer = .DataTopAddress To .DataEndAddress Step 1
                    ' Each step XORs the high register byte with the next data byte and uses the
                    ' result, 0 to 255, as a CrcMap index: new H = old L XOR High(R), new L =
                    ' Low(R).
                    R = H Xor .ByteData(i - .RomTopAddress)
                    H = L Xor CrcMap.High(R)
                    L = CrcMap.Low(R)
                Next i
                .ByteData(0) = H
                .ByteData(1) = L
            End With
            Return True
        End Function

        ''' <summary>
        ''' Cuts the image into 512-byte blocks from RomTopAddress up to DataEndAddress and wraps
        ''' each block in a 526-byte frame. The frame holds: Stx, Soh, the 1-based block number and
        ''' block total (2 bytes each, high byte first), the start address (4 bytes, high byte
        ''' first), 512 data bytes, Null, Etx on the last block or Etb otherwise, then the 2-byte
        ''' block CRC. The first block carries the image CRC at frame offsets 10 and 11.
        ''' </summary>
        Protected Sub MakeTransmissionData()
            Dim RomAddr As Integer = _FlashData.RomTopAddress
            ' Example: DataEndAddress &H8021 gives &H21 \ 512 + 1 = 1 block, &H81FF gives 511 \
            ' 512 + 1 = 1 block, and &H8200 gives 512 \ 512 + 1 = 2 blocks.
            Dim SumPacket As Integer = (_FlashData.DataEndAddress - _FlashData.RomTopAddress) \ 512 + 1 '// Equal to 'Math.Ceiling'
            Dim BytesData(525) As Byte
            For i As Integer = 0 To SumPacket - 1 Step 1
                BytesData(0) = ByteCode.Stx
                BytesData(1) = ByteCode.Soh
                BytesData(2) = Convert.ToByte(((i + 1) >> 8) And CInt(Byte.MaxValue))
                BytesData(3) = Convert.ToByte(((i + 1) >> 0) And CInt(Byte.MaxValue))
                BytesData(4) = Convert.ToByte((SumPacket >> 8) And CInt(Byte.MaxValue))
                BytesData(5) = Convert.ToByte((SumPacket >> 0) And CInt(Byte.MaxValue))
                BytesData(6) = Convert.ToByte((RomAddr >> 24) And CInt(Byte.MaxValue))
                BytesData(7) = Convert.ToByte((RomAddr >> 16) And CInt(Byte.MaxValue))
                BytesData(8) = Convert.ToByte((RomAddr >> 8) And CInt(Byte.MaxValue))
                BytesData(9) = Convert.ToByte((RomAddr >> 0) And CInt(Byte.MaxValue))
                For m As Integer = 0 To 511 Step 1
                    ' Bytes past DataEndAddress are sent as &HFF instead of read from the image,
                    ' so the tail of the last block is padding.
                    If (RomAddr + m) > _FlashData.DataEndAddress Then
                        BytesData(m + 10) = &HFFS
                    Else
                        BytesData(m + 10) = _FlashData.ByteData((RomAddr + m) - _FlashData.RomTopAddress)
                    End If
                Next
                BytesData(522) = ByteCode.Null
                If i = SumPacket - 1 Then
                    BytesData(523) = ByteCode.Etx
                Else
                    BytesData(523) = ByteCode.Etb
                End If
                ' Fills offsets 524 and 525 of BytesData in place.
                SetBlockCrc(BytesData)
                ' BytesData is reused for every block, so each frame is copied into a new array.
                ' Adding BytesData itself would leave every list entry pointing at the same, last
                ' frame.
                Dim Buf(BytesData.Length - 1) As Byte
                For n As Integer = 0 To BytesData.Length - 1 Step 1
                    Buf(n) = BytesData(n)
                Next n
                _TransData.Add(Buf)
                RomAddr = RomAddr + 512
            Next i
            ' Each frame is logged as one line of 1052 hex digits.
            For i As Integer = 0 To _TransData.Count - 1 Step 1
                Dim Str As New System.Text.StringBuilder
                For s As Integer = 0 To 525 Step 1 : Str.Append(_TransData(i)(s).ToString("X2")) : Next s
                _Log.AppendLine(Str.ToString)
            Next i
            _Log.AppendLine()
        End Sub

        ''' <summary>
        ''' Uses the same CRC steps as SetFlashCrc, starting from &amp;HFF, &amp;HFF, over frame
        ''' bytes 0 to 523 (header, data, Null and Etx/Etb). The result is written high byte first
        ''' to 524 and 525. Bytes must hold at least 526 entries.
        ''' </summary>
        Protected Sub SetBlockCrc(ByRef Bytes() As Byte)
            Dim R As Integer = 0
            Dim H As Byte = Byte.MaxValue
            Dim L As Byte = Byte.MaxValue
            For i As Integer = 0 To 523 Step 1
                R = H Xor Bytes(i)
                H = L Xor CrcMap.High(R)
                L = CrcMap.Low(R)
            Next i
            Bytes(524) = H
            Bytes(525) = L
        End Sub

        ''' <summary>
        ''' Tries up to four ways to reach the device, in a fixed order: the loader at its default
        ''' baud, the application at its default base baud, then the application at _BrAppSwitch and
        ''' at _BrAppBase. The first success wins, and the remaining steps are logged as skipped so
        ''' every successful run reports four steps. An abort between steps ends the scan with
        ''' False.
        ''' </summary>
        Protected Function ScanCommConfig() As Boolean
            Dim StepNo As Integer = 0
            Dim CurrentBaudRate As Integer = 0
            Dim ProcName As String = String.Empty
            Dim WaitTime As Long = 0
            _Stp.TransSettings.RS485ID = -1 'In case of the Vacuum Indicator that has become a state off RS-485.
            StepNo = StepNo + 1
            CurrentBaudRate = ConfigH8.DefaultBaudRateLoader
            WaitTime = Config.WaitTimeTestCommandReplyLoader
            ProcName = Def.ProcCheckLdrComm(CurrentBaudRate, GetStep(StepNo, 4))
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            If CheckCommWithLoader(CurrentBaudRate, WaitTime) Then
                ' The loop runs 4 - StepNo times: three skip entries follow a success at step 1,
                ' and one follows a success at step 3.
                For i As Integer = 0 To 3 - StepNo Step 1
                    ProcName = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", ProcName))
                    UpdateProcInfo(ProcName)
                    Threading.Thread.Sleep(10)
                Next i
                Return True
            End If
            If _Stp.IsAborted Then Return False
            StepNo = StepNo + 1
            CurrentBaudRate = ConfigH8.DefaultBaudRateAppBase
            WaitTime = Config.WaitTimeTestCommandReplyApplication
            ProcName = Def.ProcCheckAppComm(CurrentBaudRate, GetStep(StepNo, 4))
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            If CheckCommWithApplication(CurrentBaudRate, WaitTime) Then
                For i As Integer = 0 To 3 - StepNo Step 1
                    ProcName = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", ProcName))
                    UpdateProcInfo(ProcName)
                    Threading.Thread.Sleep(10)
                Next i
                Return True
            End If
            If _Stp.IsAborted Then Return False
            StepNo = StepNo + 1
            CurrentBaudRate = _BrAppSwitch
            WaitTime = Config.WaitTimeTestCommandReplyApplication
            ProcName = Def.ProcCheckAppComm(CurrentBaudRate, GetStep(StepNo, 4))
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            If CheckCommWithApplication(CurrentBaudRate, WaitTime) Then
                For i As Integer = 0 To 3 - StepNo Step 1
                    ProcName = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", ProcName))
                    UpdateProcInfo(ProcName)
                    Threading.Thread.Sleep(10)
                Next i
                Return True
            End If
            If _Stp.IsAborted Then Return False
            StepNo = StepNo + 1
            CurrentBaudRate = _BrAppBase
            WaitTime = Config.WaitTimeTestCommandReplyApplication
            ProcName = Def.ProcCheckAppComm(CurrentBaudRate, GetStep(StepNo, 4))
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            ' The last step has no skip entries because no steps remain.
            If CheckCommWithApplication(CurrentBaudRate, WaitTime) Then Return True
            If _Stp.IsAborted Then Return False
            Return False
        End Function

        ''' <summary>
        ''' If the loader is already running, logs three skips to match the three real steps and
        ''' only sets the loader baud to ConfigH8.DefaultBaudRateLoader. Otherwise it looks up the
        ''' configured baud in the device's boot table and sends the boot command with the matching
        ''' parameter. It then waits Config.WaitTimeLoaderBoot and checks that the loader answers at
        ''' that baud. Only after that check succeeds is the baud stored in _Ldr.Settings.
        ''' </summary>
        Protected Function BootLoader() As Boolean
            Dim BaudRate As Integer = 0
            Dim WaitTime As Long = 0
            Dim ProcName As String = String.Empty
            Dim Index As Integer = 0
            Dim Param As Integer = 0
            If _Stp.Data.Test.IsLoaderExecuted Then
                For i As Integer = 0 To 2 Step 1
                    ProcName = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", ProcName))
                    UpdateProcInfo(ProcName)
                    Threading.Thread.Sleep(10)
                Next i
                _Ldr.Settings.BaudRate = ConfigH8.DefaultBaudRateLoader
                Return True
            End If
            ProcName = Def.ProcSwitchLoader
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            Select Case _DevIndex
                Case DeviceH8Index.Supervisor
                    ' A configured rate that is not in the table falls back to a fixed index per
                    ' device. The boot parameter and the baud used for the check therefore always
                    ' come from the same table row.
                    Index = Array.IndexOf(LoaderBootH8Spv.BaudRate, Config.LoaderBaudRate)
                    If Index < 0 Then Index = 5 'Default
                    Param = LoaderBootH8Spv.Values(Index)
                    BaudRate = LoaderBootH8Spv.BaudRate(Index)
                Case DeviceH8Index.DisplayUnit
                    Index = Array.IndexOf(LoaderBootH8Dpu.BaudRate, Config.LoaderBaudRate)
                    If Index < 0 Then Index = 0 'Default
                    Param = LoaderBootH8Dpu.Values(Index)
                    BaudRate = LoaderBootH8Dpu.BaudRate(Index)
                ' Any other device index fails the boot without sending a command.
                Case Else : Return False
            End Select
            If Not WriteLoaderBootCommand(Param) Then Return False
            WaitTime = Config.WaitTimeLoaderBoot
            ProcName = Def.ProcWaitLoaderBoot(WaitTime)
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            If Not Wait(WaitTime, True) Then Return False
            WaitTime = Config.WaitTimeTestCommandReplyLoader
            ProcName = Def.ProcCheckLoaderBoot
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            If Not CheckCommWithLoader(BaudRate, WaitTime) Then Return False
            _Ldr.Settings.BaudRate = BaudRate
            Return True
        End Function

        ''' <summary>
        ''' Sends the erase command, waits Config.WaitTimeLoaderBoot (the same setting as the loader
        ''' boot wait), then reads the flash information. Each step must succeed before the next one
        ''' runs.
        ''' </summary>
        Protected Function EraseFlashMemory() As Boolean
            Dim WaitTime As Long = 0
            Dim ProcName As String = String.Empty
            ProcName = Def.ProcEraseFlash
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            If Not WriteFlashMemoryErase() Then Return False
            WaitTime = Config.WaitTimeLoaderBoot
            ProcName = Def.ProcWaitFlashErase(WaitTime)
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            If Not Wait(WaitTime, True) Then Return False
            ProcName = Def.ProcCheckFlashInfo
            _Log.AppendLine(String.Format("> {0}", ProcName))
            UpdateProcInfo(ProcName)
            If Not ReadFlashMemoryInfo() Then Return False
            Return True
        End Function

#End Region


#Region "Sub Method: Communication"

        ''' <summary>
        ''' Stores Param in the shared boot data, sends one WriteBootH8 request, and returns the
        ''' success flag that this request leaves in _Stp.Data.BootH8.
        ''' </summary>
        Protected Function WriteLoaderBootCommand(ByVal Param As Integer) As Boolean
            _Stp.Data.BootH8.SetWriteParamBaudRate(Param)
            _Stp.SendOnce(ProcessIndex.WriteBootH8, -1L)
            Return _Stp.Data.BootH8.IsWriteSucceeded
        End Function

        ''' <summary>
        ''' Sends one WriteFlash request and returns the success flag it leaves in _Stp.Data.Flash.
        ''' </summary>
        Protected Function WriteFlashMemoryErase() As Boolean
            _Stp.SendOnce(ProcessIndex.WriteFlash, -1L)
            Return _Stp.Data.Flash.IsWriteSucceeded
        End Function

        ''' <summary>
        ''' Sends one ReadFlash request and returns the read success flag from _Stp.Data.Flash.
        ''' </summary>
        Protected Function ReadFlashMemoryInfo() As Boolean
            _Stp.SendOnce(ProcessIndex.ReadFlash, -1L)
            Return _Stp.Data.Flash.IsReadSucceeded
        End Function

#End Region

#End Region

    End Class

    ''' <summary>
    ''' Fixes the device index to Supervisor, which selects the LoaderBootH8Spv table in BootLoader.
    ''' </summary>
    Public Class TransH8Spv : Inherits TransH8
        Public Sub New()
            MyBase.New(DeviceH8Index.Supervisor)
        End Sub
    End Class
    ''' <summary>
    ''' Fixes the device index to DisplayUnit, which selects the LoaderBootH8Dpu table in
    ''' BootLoader.
    ''' </summary>
    Public Class TransH8Dpu : Inherits TransH8
        Public Sub New()
            MyBase.New(DeviceH8Index.DisplayUnit)
        End Sub
    End Class

End Namespace

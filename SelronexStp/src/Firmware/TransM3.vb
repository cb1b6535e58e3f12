' Drives a firmware update for an M3 target: the image file is read, optionally stamped with a
' 16-bit CRC, padded to 16-byte rows and then sent in two stages. The application stage uses _Stp
' requests to find a baud rate the target answers at, boot the loader, switch the loader's rate,
' read the user version and request flash writer mode, stopping at the first failing step. The
' loader stage rebuilds the shared _Packet for each command (ping, download, one data packet per
' 16-byte row, reset) and accepts each reply only when it is the two-byte null/ACK pair.
' _FlashData, _WithCrc and _WithLdr, set or filled during decoding, decide which part of the image
' the loader stage sends, so decoding must have filled _FlashData first.
Imports Selronex.Stp.Defined

Namespace Firmware
    Public Class TransM3
        Inherits BaseTrans


        ''' <summary>
        ''' Fixed packet sizes, flash addresses, reply and command codes, and log/progress texts
        ''' used by the stages below; every member is a Shared read-only property, so none of these
        ''' values change at run time.
        ''' </summary>
        Protected Class Def
            ''' <summary>
            ''' Bytes of image carried by one data packet; the image is padded to a multiple of
            ''' this, and a data packet is this plus the three header bytes, 19 in all.
            ''' </summary>
            Friend Shared ReadOnly Property SendByteNum As Integer
                Get
                    Return 16
                End Get
            End Property

            ''' <summary>
            ''' Reply length handed to the base class in the constructor; Process_JudgeReceivedData
            ''' reads exactly these two bytes.
            ''' </summary>
            Friend Shared ReadOnly Property ReceiveByteNum As Integer
                Get
                    Return 2
                End Get
            End Property

            Friend Shared ReadOnly Property MaxProcNum As Integer
                Get
                    Return 20
                End Get
            End Property

            ''' <summary>
            ''' File offset 0 of the image maps to AddrTopData (&amp;H200030), not to AddrTop, so an
            ''' address A is found at index A - AddrTopData throughout this class.
            ''' </summary>
            Friend Shared ReadOnly Property AddrTop As Integer
                Get
                    Return CInt(&H200000)
                End Get
            End Property

            Friend Shared ReadOnly Property AddrTopData As Integer
                Get
                    Return AddrTop + &H30
                End Get
            End Property

            ''' <summary>
            ''' Start of the application area at &amp;H20C000; with CRC and no loader update, the
            ''' download starts here and data packets start at file index &amp;HBFD0 (49104).
            ''' </summary>
            Friend Shared ReadOnly Property AddrTopApp As Integer
                Get
                    Return AddrTop + &HC000
                End Get
            End Property

            ''' <summary>
            ''' The two CRC bytes are written over the first two bytes of the application area, that
            ''' is file indexes &amp;HBFD0 and &amp;HBFD1.
            ''' </summary>
            Friend Shared ReadOnly Property AddrTopCrcSet As Integer
                Get
                    Return AddrTopApp
                End Get
            End Property

            ''' <summary>
            ''' CRC calculation starts 16 bytes after the stored CRC, at file index &amp;HBFE0, so
            ''' the stored CRC bytes are not part of their own sum.
            ''' </summary>
            Friend Shared ReadOnly Property AddrTopCrcCalc As Integer
                Get
                    Return AddrTopApp + &H10
                End Get
            End Property

            ''' <summary>
            ''' The range from &amp;H220000 up to, not including, &amp;H260000 is the sector left
            ''' out when Config.SectorFGHISkip is set; as a file index it begins at &amp;H1FFD0.
            ''' </summary>
            Friend Shared ReadOnly Property AddrTopSecI As Integer
                Get
                    Return CInt(&H220000)
                End Get
            End Property

            Friend Shared ReadOnly Property AddrTopSecE As Integer
                Get
                    Return CInt(&H260000)
                End Get
            End Property

            Friend Shared ReadOnly Property AddrEnd As Integer
                Get
                    Return CInt(&H27FFFF)
                End Get
            End Property

            ''' <summary>
            ''' Length of the loader part of the image: &amp;H20C000 - &amp;H200030 = &amp;HBFD0 =
            ''' 49104 bytes, a multiple of 16, so packet counts that subtract it stay whole.
            ''' </summary>
            Friend Shared ReadOnly Property SizeLoader As Integer
                Get
                    Return AddrTopApp - AddrTopData
                End Get
            End Property

            ''' <summary>
            ''' &amp;H260000 - &amp;H220000 = &amp;H40000 = 262144 bytes, left out of both the CRC
            ''' and the data packets when skipping.
            ''' </summary>
            Friend Shared ReadOnly Property SizeSkipSector As Integer
                Get
                    Return AddrTopSecE - AddrTopSecI
                End Get
            End Property

            ''' <summary>
            ''' Character written by WriteFlashWriterModeSwitch: A for an application-only update, B
            ''' when the loader is updated too.
            ''' </summary>
            Friend Shared ReadOnly Property CodeFlashMode(ByVal WithLoader As Boolean) As Char
                Get
                    If WithLoader = False Then
                        Return "A"c
                    Else
                        Return "B"c
                    End If
                End Get
            End Property

            ''' <summary>
            ''' First reply byte required before the ACK.
            ''' </summary>
            Friend Shared ReadOnly Property CodeNull As Byte
                Get
                    Return Convert.ToByte(&H0)
                End Get
            End Property

            ''' <summary>
            ''' Second reply byte meaning success; any other second byte, CodeNak included, makes
            ''' Process_JudgeReceivedData return False.
            ''' </summary>
            Friend Shared ReadOnly Property CodeAck As Byte
                Get
                    Return Convert.ToByte(&HCC)
                End Get
            End Property

            Friend Shared ReadOnly Property CodeNak As Byte
                Get
                    Return Convert.ToByte(&H33)
                End Get
            End Property

            ''' <summary>
            ''' Command bytes are placed at packet index 2; the Proc texts below repeat these values
            ''' for the log.
            ''' </summary>
            Friend Shared ReadOnly Property CodePingCmd As Byte
                Get
                    Return Convert.ToByte(&H20)
                End Get
            End Property

            Friend Shared ReadOnly Property CodeDownCmd As Byte
                Get
                    Return Convert.ToByte(&H21)
                End Get
            End Property

            Friend Shared ReadOnly Property CodeRunCmd As Byte
                Get
                    Return Convert.ToByte(&H22)
                End Get
            End Property

            Friend Shared ReadOnly Property CodeStatusCmd As Byte
                Get
                    Return Convert.ToByte(&H23)
                End Get
            End Property

            Friend Shared ReadOnly Property CodeDataCmd As Byte
                Get
                    Return Convert.ToByte(&H24)
                End Get
            End Property

            Friend Shared ReadOnly Property CodeResetCmd As Byte
                Get
                    Return Convert.ToByte(&H25)
                End Get
            End Property

            Friend Shared ReadOnly Property ProcM3 As String
                Get
                    Return "M3 Firmaware Transmission Process"
                End Get
            End Property

            Friend Shared ReadOnly Property ProcLoadFileDecode As String
                Get
                    Return ">> Decode..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcLoadFileMake As String
                Get
                    Return ">> Make Transmission Data..."
                End Get
            End Property

            ''' <summary>
            ''' Progress text for one probe in ScanCommConfig; Proc is the step label from GetStep,
            ''' such as step 2 of 5.
            ''' </summary>
            Friend Shared ReadOnly Property ProcCheckLdrComm(ByVal BaudRate As Integer, ByVal Proc As String) As String
                Get
                    Return String.Format("Check Communication Config... (Loader With {0}bps) {1}", BaudRate.ToString(), Proc)
                End Get
            End Property

            Friend Shared ReadOnly Property ProcCheckAppComm(ByVal BaudRate As Integer, ByVal Proc As String) As String
                Get
                    Return String.Format("Check Communication Config... (Application With {0}bps) {1}", BaudRate.ToString(), Proc)
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSwitchLoader As String
                Get
                    Return "Switch Loader..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcWaitLoaderBoot(ByVal Msec As Long) As String
                Get
                    Return String.Format("Waiting For Loader Boot... ({0}msec)", Msec.ToString())
                End Get
            End Property

            Friend Shared ReadOnly Property ProcCheckLoaderBoot As String
                Get
                    Return "Check Loader Boot..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSwitchBaudRate As String
                Get
                    Return "Switch Baud Rate..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcWaitBaudRateSwitch(ByVal Msec As Long) As String
                Get
                    Return String.Format("Waiting For Baud Rate Switch... ({0}msec)", Msec.ToString())
                End Get
            End Property

            Friend Shared ReadOnly Property ProcCheckBaudRateSwitched As String
                Get
                    Return "Check Baud Rate Switched..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcCheckLoaderVersion As String
                Get
                    Return "Check Loader Version..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcWriteFlashModeSwitch As String
                Get
                    Return "Write Flash Writer Mode Switch..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcWaitFlashModeBoot(ByVal Msec As Long) As String
                Get
                    Return String.Format("Waiting For Flash Writer Mode Boot... ({0}msec)", Msec.ToString())
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSendPingCmd As String
                Get
                    Return "Send 'Ping' Command (&H20)..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSendDownCmd As String
                Get
                    Return "Send 'Download' Command (&H21)..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSendRunCmd As String
                Get
                    Return "Send 'Run' Command (&H22)..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSendStatusCmd As String
                Get
                    Return "Send 'Get Status' Command (&H23)..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSendDataCmd As String
                Get
                    Return "Send 'Send Data' Command (&H24)..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSendResetCmd As String
                Get
                    Return "Send 'Reset' Command (&H25)..."
                End Get
            End Property

            Friend Shared ReadOnly Property ProcSkipSec As String
                Get
                    Return "Skip the Sector..."
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Byte buffer for one loader packet: byte 0 holds the total length, byte 1 the checksum,
        ''' byte 2 the command, and bytes from 3 on hold big-endian 32-bit fields or data. The
        ''' Prepare methods set PacketSize first, then the fields, then CalculateChecksum, and that
        ''' order is needed because resizing happens only in PacketSize.
        ''' </summary>
        Protected Class LoaderPacketFormat
            ''' <summary>
            ''' Header length (size, checksum, command); a packet never shrinks below it.
            ''' </summary>
            Private Const _MIN_PKT_SIZE As Integer = 3
            Private _b() As Byte

            ''' <summary>
            ''' ReDim Preserve on the unassigned array simply allocates a zeroed three-byte header.
            ''' </summary>
            Friend Sub New()
                ReDim Preserve _b(_MIN_PKT_SIZE - 1)
            End Sub

            Friend Property PacketSize As Byte
                Get
                    Return _b(PacketDataIndex.PktSize)
                End Get
                Set(value As Byte)
                    ' Clamps to the header length so the Sum and Cmd indexes stay valid; the
                    ' stored size byte then reads 3, not the smaller value given.
                    If value < _MIN_PKT_SIZE Then
                        value = _MIN_PKT_SIZE
                    End If

                    ' Resizing keeps the leading bytes, so fields from the previous packet survive
                    ' up to the new length and added bytes are zero; every field a packet needs
                    ' must be set again after this.
                    ReDim Preserve _b(value - 1)
                    _b(PacketDataIndex.PktSize) = value
                End Set
            End Property

            Friend Property Checksum As Byte
                Get
                    Return _b(PacketDataIndex.Sum)
                End Get
                Set(value As Byte)
                    _b(PacketDataIndex.Sum) = value
                End Set
            End Property

            Friend Property Command As Byte
                Get
                    Return _b(PacketDataIndex.Cmd)
                End Get
                Set(value As Byte)
                    _b(PacketDataIndex.Cmd) = value
                End Set
            End Property

            ''' <summary>
            ''' Both address properties read and write the same four bytes at index 3, since
            ''' ExecAddr and PrgAddr are both 3 in PacketDataIndex.
            ''' </summary>
            Friend Property ExecuteAddress As Integer
                Get
                    Return Combinate4ByteArrayData(PacketDataIndex.ExecAddr)
                End Get
                Set(value As Integer)
                    Distribute4ByteArrayData(PacketDataIndex.ExecAddr, value)
                End Set
            End Property

            Friend Property ProgramAddress As Integer
                Get
                    Return Combinate4ByteArrayData(PacketDataIndex.ExecAddr)
                End Get
                Set(value As Integer)
                    Distribute4ByteArrayData(PacketDataIndex.ExecAddr, value)
                End Set
            End Property

            ''' <summary>
            ''' Second 32-bit field at bytes 7 to 10, filled only by the 11-byte download packet.
            ''' </summary>
            Friend Property ProgramSize As Integer
                Get
                    Return Combinate4ByteArrayData(PacketDataIndex.PrgSize)
                End Get
                Set(value As Integer)
                    Distribute4ByteArrayData(PacketDataIndex.PrgSize, value)
                End Set
            End Property

            Friend Property SendData As Byte()
                Get
                    ' Returns a copy of everything after the header, so its length follows
                    ' PacketSize: 16 bytes for a 19-byte data packet.
                    Dim Temp(_b.Length - PacketDataIndex.SendData - 1) As Byte
                    Array.Copy(_b, PacketDataIndex.SendData, Temp, 0, Temp.Length)
                    Return Temp
                End Get
                Set(value As Byte())
                    ' Writes into the existing buffer from index 3; PacketSize must already allow
                    ' 3 + value.Length bytes or Array.Copy throws.
                    Array.Copy(value, 0, _b, PacketDataIndex.SendData, value.Length)
                End Set
            End Property

            ''' <summary>
            ''' Hands out the internal array itself, not a copy, so UpdateSendBuffer receives the
            ''' live packet; assigning replaces the buffer without touching its size byte.
            ''' </summary>
            Friend Property PacketData As Byte()
                Get
                    Return _b
                End Get
                Set(value As Byte())
                    _b = value
                End Set
            End Property

            ''' <summary>
            ''' Adds every byte from the command to the end, leaving out the size and checksum
            ''' bytes, and keeps the low 8 bits. Example: a ping packet with command &amp;H20 gets
            ''' checksum &amp;H20; a packet whose command and data add up to &amp;H1A5 gets
            ''' &amp;HA5.
            ''' </summary>
            Friend Sub CalculateChecksum()
                Dim Sum As Integer = 0
                For i As Integer = PacketDataIndex.Cmd To _b.Length - 1
                    Sum += _b(i)
                Next
                _b(PacketDataIndex.Sum) = Convert.ToByte(Sum And Convert.ToInt32(Byte.MaxValue))
            End Sub

            ''' <summary>
            ''' Reads four bytes from Index as a big-endian value by joining them as hex text and
            ''' parsing it: bytes 00 20 C0 00 give &amp;H0020C000. Parsing in base 16 treats a first
            ''' byte of &amp;H80 or more as a negative Integer.
            ''' </summary>
            Private Function Combinate4ByteArrayData(ByVal Index As PacketDataIndex) As Integer
                Dim sbTemp As New System.Text.StringBuilder
                For i As Integer = 0 To 3
                    sbTemp.Append(Convert.ToString(_b(Index + i), 16).PadLeft(2, "0"c))
                Next
                Return Convert.ToInt32(sbTemp.ToString(), 16)
            End Function

            ''' <summary>
            ''' Writes Value big-endian, lowest byte at Index + 3 and highest at Index; &amp;H20C000
            ''' becomes 00 20 C0 00. The shift is arithmetic, but each byte is masked, so a negative
            ''' value still splits into its two's-complement bytes.
            ''' </summary>
            Private Sub Distribute4ByteArrayData(ByVal Index As PacketDataIndex, ByVal Value As Integer)
                For i As Integer = 3 To 0 Step -1
                    _b(Index + i) = Convert.ToByte(Value And Convert.ToInt32(Byte.MaxValue))
                    Value = Value >> 8
                Next
            End Sub
        End Class


        ''' <summary>
        ''' Byte offsets into LoaderPacketFormat; ExecAddr, PrgAddr and SendData all name offset 3
        ''' because each packet type uses the bytes after the header differently.
        ''' </summary>
        Protected Enum PacketDataIndex
            PktSize = 0
            Sum
            Cmd
            ExecAddr = 3
            PrgAddr = 3
            PrgSize = 7
            SendData = 3
        End Enum


        ''' <summary>
        ''' Settings read throughout: file and log paths, wait times, retry count, loader baud rate,
        ''' sector skip and logging.
        ''' </summary>
        Public Config As ConfigM3
        ''' <summary>
        ''' One packet buffer reused for every command; each Prepare method rebuilds it in place
        ''' before it goes to UpdateSendBuffer.
        ''' </summary>
        Protected _Packet As LoaderPacketFormat
        ''' <summary>
        ''' Image bytes as read from the file, then CRC-stamped and padded to 16-byte rows by
        ''' Process_DecodeData; index 0 corresponds to address AddrTopData.
        ''' </summary>
        Protected _FlashData As Byte()
        ''' <summary>
        ''' Fixed at construction; when set, decoding writes the CRC and, unless _WithLdr is set,
        ''' only the application part is downloaded.
        ''' </summary>
        Protected _WithCrc As Boolean
        Protected _WithLdr As Boolean
        Protected _ViaDpu As Boolean


        ''' <summary>
        ''' Starts with loader update and display-unit routing off; WithLoaderUpdated and
        ''' ViaDiplayUnit change them, and they are read during the application and loader stages.
        ''' </summary>
        Public Sub New(ByVal WithCrc As Boolean)
            Call InitializeReceivedByteNum(Def.ReceiveByteNum)

            Config = New ConfigM3
            _Packet = New LoaderPacketFormat
            _WithCrc = WithCrc
            _WithLdr = False
            _ViaDpu = False
        End Sub

        Public Overrides ReadOnly Property MaximumProcessNum As Integer
            Get
                Return Def.MaxProcNum
            End Get
        End Property

        ''' <summary>
        ''' When true, the flash writer mode code becomes B and the whole image from AddrTopData is
        ''' downloaded even with CRC; when false with CRC on, the loader part is left out.
        ''' </summary>
        Public Property WithLoaderUpdated As Boolean
            Get
                Return _WithLdr
            End Get
            Set(value As Boolean)
                _WithLdr = value
            End Set
        End Property

        ''' <summary>
        ''' When true, SwitchLoaderBaudRate uses the Br38k4 rate and the _Ldr rate at the end of the
        ''' application stage becomes DefaultBaudRateLoaderBase instead of Config.LoaderBaudRate.
        ''' </summary>
        Public Property ViaDiplayUnit As Boolean
            Get
                Return _ViaDpu
            End Get
            Set(value As Boolean)
                _ViaDpu = value
            End Set
        End Property

        ''' <summary>
        ''' Writes the run banner with the current time and a stage header to the log, reports
        ''' progress, then loads the file at Config.PathFirmware; a LoadData failure ends the stage
        ''' with False.
        ''' </summary>
        Protected Overrides Function Process_LoadData() As Boolean
            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "*"c))
                .AppendLine(String.Format("   {0}", Def.ProcM3))
                .AppendLine(ShortMessage.Separator(50, "*"c))
                .AppendLine(Date.Now.ToString())
            End With
            _Log.AppendLine(_LogSub.ToString())

            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "-"c))
                .AppendLine(String.Format("   {0}", ProcessLoadData))
                .AppendLine(ShortMessage.Separator(50, "-"c))
            End With
            _Log.Append(_LogSub.ToString())
            Call UpdateProcInfo(ProcessLoadData)

            If LoadData(Config.PathFirmware) = False Then Return False

            _Log.AppendLine()

            Return True
        End Function

        ''' <summary>
        ''' Turns the file at Path into _FlashData: read, optionally CRC-stamped, padded with
        ''' &amp;HFF to a multiple of 16, and dumped to the log as one hex row per 16 bytes. A read
        ''' or CRC exception is reported through UpdateFailMsg and returns False.
        ''' </summary>
        Protected Overrides Function Process_DecodeData(ByVal Path As String) As Boolean
            _Log.AppendLine(Def.ProcLoadFileDecode)
            Try
                _FlashData = IO.File.ReadAllBytes(Path)
            Catch ex As Exception
                Call UpdateFailMsg(ex.ToString())
                Return False
            End Try

            _Log.AppendLine(Def.ProcLoadFileMake)
            ' The CRC runs before padding, so the &HFF fill bytes never enter it.
            If _WithCrc = True Then
                Try
                    Call SetFlashCrc()
                Catch ex As Exception
                    Call UpdateFailMsg(ex.ToString())
                    Return False
                End Try
            End If

            Dim Size As Integer = _FlashData.Length
            Dim Surplus As Integer
            Dim CntX As Integer
            ' Example: a 100-byte file leaves Surplus 4, so 12 bytes of &HFF are appended for 112
            ' bytes in seven rows; a length that is already a multiple of 16 stays as is.
            Surplus = Size Mod Def.SendByteNum
            If Surplus <> 0 Then
                CntX = Def.SendByteNum - Surplus
                Array.Resize(_FlashData, Size + CntX)
                For i As Integer = 0 To CntX - 1
                    _FlashData(Size + i) = Byte.MaxValue
                Next
            End If

            ' Each i + j stays within the array because the length is now a multiple of 16.
            Dim EndIndex As Integer = _FlashData.Length - 1
            For i As Integer = 0 To EndIndex Step Def.SendByteNum
                With _LogSub
                    .Clear()
                    For j As Integer = 0 To Def.SendByteNum - 1
                        .Append(_FlashData(i + j).ToString("X2"))
                    Next
                End With
                _Log.AppendLine(_LogSub.ToString())
            Next

            Return True
        End Function

        ''' <summary>
        ''' Brings the target from its running state into flash writer mode in a fixed order: find a
        ''' working baud rate, boot the loader, switch the loader rate, read the version, enter
        ''' flash writer mode. Each step relies on the previous one; the first failure ends the
        ''' stage, reporting ProcessAborted when _Stp reports an abort and otherwise that step's
        ''' failure message.
        ''' </summary>
        Protected Overrides Function Process_ApplicationTransmission() As Boolean
            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "-"c))
                .AppendLine(String.Format("   {0}", ProcessApplication))
                .AppendLine(ShortMessage.Separator(50, "-"c))
            End With
            _Log.Append(_LogSub.ToString())

            If ScanCommConfig() = False Then
                If _Stp.IsAborted = True Then
                    Call UpdateFailMsg(ProcessAborted)
                Else
                    Call UpdateFailMsg(FailureCommFailed)
                End If
                Return False
            End If

            ' BootLoader is the only step whose failure is reported as FailureLoaderBoot; the
            ' others report FailureCommFailed.
            If BootLoader() = False Then
                If _Stp.IsAborted = True Then
                    Call UpdateFailMsg(ProcessAborted)
                Else
                    Call UpdateFailMsg(FailureLoaderBoot)
                End If
                Return False
            End If

            If SwitchLoaderBaudRate() = False Then
                If _Stp.IsAborted = True Then
                    Call UpdateFailMsg(ProcessAborted)
                Else
                    Call UpdateFailMsg(FailureCommFailed)
                End If
                Return False
            End If

            If CheckLoaderVersion() = False Then
                If _Stp.IsAborted = True Then
                    Call UpdateFailMsg(ProcessAborted)
                Else
                    Call UpdateFailMsg(FailureCommFailed)
                End If
                Return False
            End If

            If BootFlashWriterMode() = False Then
                If _Stp.IsAborted = True Then
                    Call UpdateFailMsg(ProcessAborted)
                Else
                    Call UpdateFailMsg(FailureCommFailed)
                End If
                Return False
            End If

            _Log.AppendLine()

            ' Sets the _Ldr baud rate as the last step of this stage, after flash writer mode has
            ' been requested.
            If _ViaDpu = True Then
                _Ldr.Settings.BaudRate = ConfigM3.DefaultBaudRateLoaderBase
            Else
                _Ldr.Settings.BaudRate = Config.LoaderBaudRate
            End If

            Return True
        End Function

        ''' <summary>
        ''' Sends the image to the loader as a packet sequence: ping, download with start address
        ''' and size, one data packet per 16-byte row, then reset. Each packet goes through
        ''' CommunicateLoader with its own wait time; the first failure returns False with
        ''' ProcessAborted or FailureCommFailed.
        ''' </summary>
        Protected Overrides Function Process_LoaderTransmission() As Boolean
            With _LogSub
                .Clear()
                .AppendLine(ShortMessage.Separator(50, "-"c))
                .AppendLine(String.Format("   {0}", ProcessLoader))
                .AppendLine(ShortMessage.Separator(50, "-"c))
            End With
            _Log.Append(_LogSub.ToString())

            ' Retry limit used for every packet of this stage.
            Dim TestTimeMax As Integer = Config.MaximumLoaderTryCount
            Dim ProcInfo As String = String.Empty
            Dim WaitTime As Long = 0

            ProcInfo = Def.ProcSendPingCmd
            _Log.AppendLine(String.Format("> {0}", ProcInfo))
            Call UpdateProcInfo(ProcInfo)
            Call PreparePingCommandPacket()
            Call UpdateSendBuffer(_Packet.PacketData)
            WaitTime = Config.WaitTimePingCommandReply
            If CommunicateLoader(WaitTime, TestTimeMax) = False Then

                If _Stp.IsAborted = True Then
                    Call UpdateFailMsg(ProcessAborted)
                Else
                    Call UpdateFailMsg(FailureCommFailed)
                End If
                Return False

            Else
                _Log.AppendLine()

                ProcInfo = Def.ProcSendDownCmd
                _Log.AppendLine(String.Format("> {0}", ProcInfo))
                Call UpdateProcInfo(ProcInfo)

                Dim ProgramAddress As Integer = 0
                Dim ProgramSize As Integer = 0
                ' With CRC and no loader update, only the application part is sent. Example: a
                ' padded image of &H20000 bytes gives address &H20C000 and size &H20000 - &HBFD0 =
                ' &H14030; otherwise the address is &H200030 and the size is the full length.
                If _WithCrc = True AndAlso _WithLdr = False Then
                    ProgramAddress = Def.AddrTopApp
                    ProgramSize = _FlashData.Length - Def.SizeLoader
                Else
                    ProgramAddress = Def.AddrTopData
                    ProgramSize = _FlashData.Length
                End If
                Call PrepareDownloadCommandPacket(ProgramAddress, ProgramSize)
                Call UpdateSendBuffer(_Packet.PacketData)
                WaitTime = Config.WaitTimeDownloadCommandReply
                If CommunicateLoader(WaitTime, TestTimeMax) = False Then

                    If _Stp.IsAborted = True Then
                        Call UpdateFailMsg(ProcessAborted)
                    Else
                        Call UpdateFailMsg(FailureCommFailed)
                    End If
                    Return False

                Else
                    _Log.AppendLine()

                    ProcInfo = Def.ProcSendDataCmd
                    _Log.AppendLine(String.Format("> {0}", ProcInfo))
                    Call UpdateProcInfo(ProcInfo)

                    ' Index is the file offset of the next row; with CRC and no loader update it
                    ' starts at &HBFD0 to match the download address chosen above.
                    Dim Index As Integer = 0
                    Dim AdditionalIndex As Integer = 0
                    Dim Temp(Def.SendByteNum - 1) As Byte
                    WaitTime = Config.WaitTimeSendDataCommandReply
                    If _WithCrc = True AndAlso _WithLdr = False Then
                        Index = Def.AddrTopApp - Def.AddrTopData
                        AdditionalIndex = Def.SizeLoader
                    Else
                        Index = 0
                        AdditionalIndex = 0
                    End If

                    ' Packet count is the rows left after the loader part and, when skipping,
                    ' after the 262144-byte sector. All terms are multiples of 16, so the division
                    ' is exact. Example: &H70000 bytes with CRC, no loader and skip give (458752 -
                    ' 262144 - 49104) / 16 = 9219 packets.
                    If Config.SectorFGHISkip = True Then
                        Call UpdateMaxPacketNum(Convert.ToInt32((_FlashData.Length - Def.SizeSkipSector - AdditionalIndex) / Def.SendByteNum))
                    Else
                        Call UpdateMaxPacketNum(Convert.ToInt32((_FlashData.Length - AdditionalIndex) / Def.SendByteNum))
                    End If

                    Call StartTransStopwatch(True)
                    ' Temp is reused for each row; the SendData setter copies it into the packet
                    ' before the next row overwrites it.
                    For i As Integer = 0 To MaximumPacketNum - 1
                        Array.Copy(_FlashData, Index, Temp, 0, Def.SendByteNum)
                        Call PrepareSendDataCommandPacket(Temp)
                        Call UpdateSendBuffer(_Packet.PacketData)
                        If CommunicateLoader(WaitTime, TestTimeMax) = False Then

                            If _Stp.IsAborted = True Then
                                Call UpdateFailMsg(ProcessAborted)
                            Else
                                Call UpdateFailMsg(FailureCommFailed)
                            End If
                            Return False

                        Else
                            Call UpdatePacketCount()
                            Index += Def.SendByteNum
                            ' After the row ending just below &H220000, Index equals &H1FFD0 and
                            ' jumps by &H40000 to &H5FFD0, address &H260000, so the skipped sector
                            ' is neither sent nor counted.
                            If Config.SectorFGHISkip = True AndAlso Index = Def.AddrTopSecI - Def.AddrTopData Then
                                Index += Def.SizeSkipSector
                            End If

                        End If
                    Next
                    Call StopTransferStopwatch(False)
                    _Log.AppendLine()

                    ProcInfo = Def.ProcSendResetCmd
                    _Log.AppendLine(String.Format("> {0}", ProcInfo))
                    Call UpdateProcInfo(ProcInfo)
                    Call PrepareResetCommandPacket()
                    Call UpdateSendBuffer(_Packet.PacketData)
                    WaitTime = Config.WaitTimeResetCommandReply
                    ' When logging is configured, the log is saved whether reset succeeds or
                    ' fails; a save error only adds a failure message and does not change the
                    ' returned result.
                    If CommunicateLoader(WaitTime, TestTimeMax) = False Then

                        If _Stp.IsAborted = True Then
                            Call UpdateFailMsg(ProcessAborted)
                        Else
                            Call UpdateFailMsg(FailureCommFailed)
                        End If

                        If Config.IsLogged = True Then
                            Dim ErrString As String = String.Empty
                            If SaveLog(Config.PathLog, ErrString) = False Then
                                Call UpdateFailMsg(ErrString)
                            End If
                        End If

                        Return False

                    Else
                        _Log.AppendLine()

                        ProcInfo = ProcessCompleted
                        With _LogSub
                            .Clear()
                            .AppendLine(ShortMessage.Separator(50, "-"c))
                            .AppendLine(String.Format("   {0}", ProcInfo))
                            .AppendLine(ShortMessage.Separator(50, "-"c))
                            .AppendLine(Date.Now.ToString())
                        End With
                        _Log.AppendLine(_LogSub.ToString())

                        Call UpdateProcInfo(ProcInfo)

                        If Config.IsLogged = True Then
                            Dim ErrString As String = String.Empty
                            If SaveLog(Config.PathLog, ErrString) = False Then
                                Call UpdateFailMsg(ErrString)
                            End If
                        End If

                        Return True

                    End If

                End If

            End If
        End Function

        ''' <summary>
        ''' Accepts a reply only when its first byte is &amp;H00 and its second is the ACK &amp;HCC;
        ''' a NAK &amp;H33 or any other pair returns False. Buf must hold at least two bytes.
        ''' </summary>
        Protected Overrides Function Process_JudgeReceivedData(ByVal Buf() As Byte) As Boolean
            If Buf(0) = Def.CodeNull AndAlso _
               Buf(1) = Def.CodeAck Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Computes a 16-bit CRC over the image from index &amp;HBFE0 to the end, starting from
        ''' &amp;HFFFF and stepping one byte at a time through the CrcMap tables, then stores it
        ''' upper byte first at indexes &amp;HBFD0 and &amp;HBFD1. An image too short to hold index
        ''' &amp;HBFD1 makes the store throw, which Process_DecodeData catches; otherwise the result
        ''' is True.
        ''' </summary>
        Protected Function SetFlashCrc() As Boolean
            Dim Key As Integer = 0
            Dim CrcUpper As Byte = &HFF
            Dim CrcLower As Byte = &HFF

            Dim BaseAddr As Integer = Def.AddrTopData
            Dim SizeCrcCalc As Integer = Def.AddrTopCrcCalc - BaseAddr

            For i As Integer = SizeCrcCalc To _FlashData.Length - 1
                ' Key is the upper CRC byte mixed with the data byte, 0 to 255; its table entries
                ' give the new upper byte, after mixing with the old lower byte, and the new lower
                ' byte.
                Key = CrcUpper Xor _FlashData(i)
                CrcUpper = CByte(CrcLower Xor CrcMap.High(Key))
                CrcLower = CrcMap.Low(Key)

                ' On the last byte before &H220000 (index &H1FFCF), i jumps by the sector size so
                ' the loop's own increment lands on &H5FFD0, address &H260000; the skipped sector
                ' is left out of the CRC just as it is left out of the data packets.
                If Config.SectorFGHISkip = True AndAlso i = Def.AddrTopSecI - BaseAddr - 1 Then
                    i += Def.SizeSkipSector
                End If
            Next

            _FlashData(Def.AddrTopCrcSet - BaseAddr + 0) = CrcUpper
            _FlashData(Def.AddrTopCrcSet - BaseAddr + 1) = CrcLower

            Return True
        End Function

        ''' <summary>
        ''' Finds a baud rate at which the target answers by trying five candidates in fixed order:
        ''' the loader base rate checked as a loader, then four rates checked as an application
        ''' (ConfigM3 defaults, _BrAppSwitch and _BrAppBase). The first success returns True; an
        ''' abort returns False at once, and a plain failure moves to the next candidate, so False
        ''' also means all five failed.
        ''' </summary>
        Protected Function ScanCommConfig() As Boolean
            Dim cTry As Integer = 0
            Dim BaudRate As Integer = 0
            Dim Proc As String = String.Empty
            Dim WaitTime As Long = Config.WaitTimeTestCommandReply

            With _Stp
                .TransSettings.RS485ID = -1
            End With

#Region "Data Transmission with Loader Base Baud Rate"

            cTry += 1
            BaudRate = ConfigM3.DefaultBaudRateLoaderBase
            Proc = Def.ProcCheckLdrComm(BaudRate, GetStep(cTry, 5))
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If CheckCommWithLoader(BaudRate, WaitTime) Then
                ' Logs one skip line per remaining step so the progress always shows five: success
                ' at step 1 gives four skip lines, at step 2 three, and so on.
                For i As Integer = 0 To 4 - cTry
                    Proc = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", Proc))
                    Call UpdateProcInfo(Proc)
                    System.Threading.Thread.Sleep(10)
                Next
                Return True
            Else
                If _Stp.IsAborted = True Then
                    Return False
                End If
            End If

#End Region

#Region "Data Transmission with Application Base Baud Rate"

            cTry += 1
            BaudRate = ConfigM3.DefaultBaudRateAppBase
            Proc = Def.ProcCheckAppComm(BaudRate, GetStep(cTry, 5))
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If CheckCommWithApplication(BaudRate, WaitTime) Then
                For i As Integer = 0 To 4 - cTry
                    Proc = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", Proc))
                    Call UpdateProcInfo(Proc)
                    System.Threading.Thread.Sleep(10)
                Next
                Return True
            Else
                If _Stp.IsAborted = True Then
                    Return False
                End If
            End If

#End Region

#Region "Data Transmission with Application Switched Baud Rate"

            cTry += 1
            BaudRate = _BrAppSwitch
            Proc = Def.ProcCheckAppComm(BaudRate, GetStep(cTry, 5))
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If CheckCommWithApplication(BaudRate, WaitTime) Then
                For i As Integer = 0 To 4 - cTry
                    Proc = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", Proc))
                    Call UpdateProcInfo(Proc)
                    System.Threading.Thread.Sleep(10)
                Next
                Return True
            Else
                If _Stp.IsAborted = True Then
                    Return False
                End If
            End If

#End Region

#Region "Data Transmission with Application BaudRate Initialized"

            cTry += 1
            BaudRate = ConfigM3.DefaultBaudRateAppSwitch
            Proc = Def.ProcCheckAppComm(BaudRate, GetStep(cTry, 5))
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If CheckCommWithApplication(BaudRate, WaitTime) Then
                For i As Integer = 0 To 4 - cTry
                    Proc = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", Proc))
                    Call UpdateProcInfo(Proc)
                    System.Threading.Thread.Sleep(10)
                Next
                Return True
            Else
                If _Stp.IsAborted = True Then
                    Return False
                End If
            End If


#End Region

#Region "Data Transmission with Flash Base Baud Rate"

            ' Last candidate: no skip lines follow because no steps remain.
            cTry += 1
            BaudRate = _BrAppBase
            Proc = Def.ProcCheckAppComm(BaudRate, GetStep(cTry, 5))
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If CheckCommWithApplication(BaudRate, WaitTime) Then
                Return True
            Else
                If _Stp.IsAborted = True Then
                    Return False
                End If
            End If

#End Region

            Return False
        End Function

        ''' <summary>
        ''' Switches the target from application to loader. If _Stp already records the loader as
        ''' running, the three steps (switch, wait, check) are logged as skipped. Otherwise the boot
        ''' command is written, the configured boot time is waited out, and the boot is then judged
        ''' by the application no longer answering.
        ''' </summary>
        Protected Function BootLoader() As Boolean
            Dim BaudRate As Integer = 0
            Dim WaitTime As Long = 0
            Dim Proc As String = String.Empty

            If _Stp.Data.Test.IsLoaderExecuted = True Then
                For i As Integer = 0 To 2
                    Proc = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", Proc))
                    Call UpdateProcInfo(Proc)
                    System.Threading.Thread.Sleep(10)
                Next

                Return True
            End If

            Proc = Def.ProcSwitchLoader
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If WriteLoaderBootCommand() = False Then
                Return False
            End If

            WaitTime = Config.WaitTimeLoaderBoot
            Proc = Def.ProcWaitLoaderBoot(WaitTime)
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If Wait(WaitTime, True) = False Then
                Return False
            End If

            WaitTime = Config.WaitTimeTestCommandReply
            BaudRate = ConfigM3.DefaultBaudRateLoaderBase
            Proc = Def.ProcCheckLoaderBoot
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            ' A successful check here means failure: if the application still answers at the
            ' loader base rate, the switch did not take place and False is returned.
            If CheckCommWithApplication(BaudRate, WaitTime) = True Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Moves the loader to its working rate in three steps: write the switch, wait, then
        ''' confirm with a loader check at the new rate. When the target rate already equals the
        ''' loader base rate, nothing is sent and three skip lines keep the step count.
        ''' </summary>
        Protected Function SwitchLoaderBaudRate() As Boolean
            Dim BaudRate As Integer = Config.LoaderBaudRate
            Dim WaitTime As Long = Config.WaitTimeTestCommandReply
            Dim Proc As String = String.Empty

            ' Via the display unit, the rate written is always the Br38k4 table entry, whatever
            ' Config.LoaderBaudRate holds.
            If _ViaDpu = True Then
                BaudRate = Defined.BaudRate.Values(BaudRateIndex.Br38k4)
            End If

            If BaudRate = ConfigM3.DefaultBaudRateLoaderBase Then
                For i As Integer = 0 To 2
                    Proc = ProcessSkip
                    _Log.AppendLine(String.Format("> {0}", Proc))
                    Call UpdateProcInfo(Proc)
                    System.Threading.Thread.Sleep(10)
                Next

                Return True
            End If

            Proc = Def.ProcSwitchBaudRate
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Def.ProcSwitchBaudRate)
            If WriteBaudRateSwitch(BaudRate) = False Then
                Return False
            End If

            WaitTime = Config.WaitTimeBaudRateSwitch
            Proc = Def.ProcWaitBaudRateSwitch(WaitTime)
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If Wait(WaitTime, True) = False Then
                Return False
            End If

            WaitTime = Config.WaitTimeTestCommandReply
            Proc = Def.ProcCheckBaudRateSwitched
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If CheckCommWithLoader(BaudRate, WaitTime) = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Passes whenever the user version read succeeds; the version value is not compared here.
        ''' </summary>
        Protected Function CheckLoaderVersion() As Boolean
            Dim Proc As String = String.Empty

            Proc = Def.ProcCheckLoaderVersion
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If ReadUserVersion() = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Writes the flash writer mode code and waits Config.WaitTimeFlashModeBoot; the method
        ''' itself makes no reply check after the wait.
        ''' </summary>
        Protected Function BootFlashWriterMode() As Boolean
            Dim WaitTime As Long = 0
            Dim Proc As String = String.Empty

            Proc = Def.ProcWriteFlashModeSwitch
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If WriteFlashWriterModeSwitch() = False Then
                Return False
            End If

            WaitTime = Config.WaitTimeFlashModeBoot
            Proc = Def.ProcWaitFlashModeBoot(WaitTime)
            _Log.AppendLine(String.Format("> {0}", Proc))
            Call UpdateProcInfo(Proc)
            If Wait(WaitTime, True) = False Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Asks _Stp for one loader boot write with the Br38k4 table index as its parameter; the
        ''' result is the write status _Stp.Data records for that request.
        ''' </summary>
        Protected Function WriteLoaderBootCommand() As Boolean
            _Stp.Data.LoaderBootSpv.SetWriteParamBaudRateIndex(BaudRateIndex.Br38k4)
            _Stp.SendOnce(Protocol.ProcessIndex.WriteLoaderBootSpv, -1)
            Return _Stp.Data.LoaderBootSpv.IsWriteSucceeded
        End Function

        Protected Function WriteBaudRateSwitch(ByVal BaudRate As Integer) As Boolean
            ' Maps the rate to its position in Defined.BaudRate.Values; a rate missing from the
            ' table gives -1, which is passed on unchanged.
            Dim BrIndex As BaudRateIndex = Array.IndexOf(Defined.BaudRate.Values, BaudRate)

            _Stp.Data.BaudRateSwitch.SetWriteParamBaudRateIndex(BrIndex)
            _Stp.SendOnce(Protocol.ProcessIndex.WriteBaudRateSwitch, -1)

            Return _Stp.Data.BaudRateSwitch.IsWriteSucceeded
        End Function

        Protected Function ReadUserVersion() As Boolean
            _Stp.SendOnce(Protocol.ProcessIndex.ReadVersionUser, -1)
            Return _Stp.Data.VersionUser.IsReadSucceeded
        End Function

        ''' <summary>
        ''' The code comes from Def.CodeFlashMode, so it follows WithLoaderUpdated at the time of
        ''' the call.
        ''' </summary>
        Protected Function WriteFlashWriterModeSwitch() As Boolean
            Dim SwCode As String = Def.CodeFlashMode(_WithLdr)

            _Stp.Data.Flash.SetWriteParam(0, SwCode, -1, False)
            _Stp.SendOnce(Protocol.ProcessIndex.WriteFlash, -1)

            Return _Stp.Data.Flash.IsWriteSucceeded
        End Function

        ''' <summary>
        ''' Three-byte packet: size 3, checksum &amp;H20, command &amp;H20.
        ''' </summary>
        Protected Sub PreparePingCommandPacket()
            With _Packet
                .PacketSize = 3
                .Command = Def.CodePingCmd
                .CalculateChecksum()
            End With
        End Sub

        ''' <summary>
        ''' Eleven bytes: header, program address at 3 to 6 and size at 7 to 10, both big-endian,
        ''' checksum over bytes 2 to 10.
        ''' </summary>
        Protected Sub PrepareDownloadCommandPacket(ByVal ProgramAddress As Integer, ByVal ProgramSize As Integer)
            With _Packet
                .PacketSize = 11
                .Command = Def.CodeDownCmd
                .ProgramAddress = ProgramAddress
                .ProgramSize = ProgramSize
                .CalculateChecksum()
            End With
        End Sub

        ''' <summary>
        ''' Seven bytes: header plus the execute address at 3 to 6.
        ''' </summary>
        Protected Sub PrepareRunCommandPacket(ByVal ExecuteAddress As Integer)
            With _Packet
                .PacketSize = 7
                .Command = Def.CodeRunCmd
                .ExecuteAddress = ExecuteAddress
                .CalculateChecksum()
            End With
        End Sub

        Protected Sub PrepareGetStatusCommandPacket()
            With _Packet
                .PacketSize = 3
                .Command = Def.CodeStatusCmd
                .CalculateChecksum()
            End With
        End Sub

        ''' <summary>
        ''' Nineteen bytes: header plus one row; SendData should hold 16 bytes, since a shorter
        ''' array would leave earlier packet bytes in place after it.
        ''' </summary>
        Protected Sub PrepareSendDataCommandPacket(ByVal SendData As Byte())
            With _Packet
                .PacketSize = Convert.ToByte(3 + Def.SendByteNum)
                .Command = Def.CodeDataCmd
                .SendData = SendData
                .CalculateChecksum()
            End With
        End Sub

        ''' <summary>
        ''' Three-byte packet with command &amp;H25, the last one sent in the loader stage.
        ''' </summary>
        Protected Sub PrepareResetCommandPacket()
            With _Packet
                .PacketSize = 3
                .Command = Def.CodeResetCmd
                .CalculateChecksum()
            End With
        End Sub
    End Class
End Namespace

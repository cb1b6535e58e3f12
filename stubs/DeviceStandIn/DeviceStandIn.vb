' DeviceStandIn: a stand-in for the pump controller device (motor driver and AMB controller).
' It is not the device and holds none of its firmware. For runs and tests on machines without
' the device, it listens on 127.0.0.1 at the port given on its command line and answers the
' frames that Protocol.Transmission.Layer sends, by generic rules over stored data:
' - a write (" CMD" + params) replaces the leading part of the data stored under its command
'   (what follows stays) and answers ACK (the output tests and debug variables answer " CMD" +
'   the data held before);
' - a read ("?CMD" + params) answers " CMD" + the echoed params + the stored data, padded with
'   "0" to the length that the command's class reads (Commands.txt);
' - ">" (memory), 90005 (RAM image) and 90006/90007 (EEPROM) read and write byte memory maps
'   by address;
' - "T" answers as the application, or with --loader as the loader; a loader boot command makes it
'   the loader, and the loaders take the firmware transfers of Firmware.TransM3, TransC28 and
'   TransH8 (see "Loaders" below), storing what is written;
' - AMB "@A" handles keep blocks of 18 words; the data handles read and write a word memory at
'   the address set by the data-setting handles;
' - an unknown command, or one refused by a start value "NAK CMD", answers NAK. Every exchange is printed.
' Start: mono DeviceStandIn.exe PORT [--loader] [--data FILE]
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Program

    Private Const STX As Byte = &H2
    Private Const ETX As Byte = &H3
    Private Const ACK As Byte = &H6
    Private Const LF As Byte = &HA
    Private Const CR As Byte = &HD
    Private Const NAK As Byte = &H15
    Private Const ETB As Byte = &H17
    Private Const AT_MARK As Byte = &H40
    ''' <summary>Answer text per block; a longer answer goes out in several blocks (ETB ... ETX).</summary>
    Private Const BLOCK_TEXT As Integer = 1024

    ''' <summary>Byte-transparent text: one character per byte.</summary>
    Private ReadOnly _Latin1 As Encoding = Encoding.GetEncoding(28591)
    ''' <summary>Command -> characters its class reads after " CMD" (Commands.txt).</summary>
    Private ReadOnly _ReadLength As New Dictionary(Of String, Integer)(StringComparer.Ordinal)
    ''' <summary>Command, or command + echoed read params -> stored data.</summary>
    Private ReadOnly _Stored As New Dictionary(Of String, String)(StringComparer.Ordinal)
    ''' <summary>Byte memory maps by name (">", "90005", "EEPROM"): address -> byte.</summary>
    Private ReadOnly _Maps As New Dictionary(Of String, Dictionary(Of Long, Byte))
    ''' <summary>AMB word memory: address -> word.</summary>
    Private ReadOnly _Words As New Dictionary(Of Long, Integer)
    ''' <summary>AMB handle blocks of 18 words by read handle ("21"), read handle + param words, or "A4"/"A6".</summary>
    Private ReadOnly _Blocks As New Dictionary(Of String, Integer())(StringComparer.Ordinal)
    ''' <summary>ScopeData packets read since the last scope or data setting.</summary>
    Private _ScopePacket As Integer
    ''' <summary>RunInfo89 (10104) holds AMB status word 0 after seven full-scale words.</summary>
    Private Const RUN_INFO As String = "10104"
    Private Const AMB_STATUS_AT As Integer = 7 * 4
    ''' <summary>
    ''' Commands whose class reads an answer to a write (BaseOutputTest: Remote/Led/TmsOutputTest,
    ''' DebugGlobalVariableAccess): " CMD" + the data held before the write.
    ''' </summary>
    Private ReadOnly WRITE_ANSWERED() As String = {"90010", "90012", "90014", "9F001"}
    Private _IsLoader As Boolean
    ''' <summary>T answers as the loader from the start (--loader); each new link starts so again.</summary>
    Private _IsLoaderAtStart As Boolean
    ''' <summary>Raw loader that takes the bytes instead of the command framing: "M3" or "C28", else Nothing.</summary>
    Private _RawLoader As String
    ''' <summary>Next flash address of an M3 download; C28 bytes are stored one after another from 0.</summary>
    Private _FlashAddress As Long

    Function Main(ByVal args() As String) As Integer
        Console.WriteLine("DeviceStandIn - a stand-in for the pump controller device, not the device itself.")
        Console.WriteLine("Answers the frames of Protocol.Transmission.Layer from stored data and prints every exchange.")
        Dim port As Integer
        If args.Length < 1 OrElse Not Integer.TryParse(args(0), port) Then
            Console.WriteLine("Usage: mono DeviceStandIn.exe PORT [--loader] [--data FILE]")
            Return 2
        End If
        Dim dataFile As String = Nothing
        For i As Integer = 1 To args.Length - 1
            If args(i) = "--loader" Then
                _IsLoader = True
            ElseIf args(i) = "--data" AndAlso i + 1 < args.Length Then
                i += 1
                dataFile = args(i)
            End If
        Next
        _IsLoaderAtStart = _IsLoader
        LoadCommands(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Commands.txt"))
        If dataFile IsNot Nothing Then LoadData(dataFile)

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Listening on 127.0.0.1:{0} as the {1}.", port, If(_IsLoader, "loader", "application"))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Console.WriteLine("== link opened ({0})", client.Client.RemoteEndPoint)
                Try
                    Serve(client.GetStream())
                Catch ex As IOException
                Catch ex As SocketException
                End Try
                Console.WriteLine("== link closed")
                _IsLoader = _IsLoaderAtStart
                _RawLoader = Nothing
            End Using
        Loop
    End Function

#Region "Stored data"
    ''' <summary>Lines "CMD LENGTH [class]"; "#" starts a comment line.</summary>
    Private Sub LoadCommands(ByVal FileName As String)
        For Each line As String In File.ReadAllLines(FileName)
            If line.Trim().Length = 0 OrElse line.StartsWith("#") Then Continue For
            Dim parts() As String = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            _ReadLength(parts(0)) = Integer.Parse(parts(1))
        Next
        Console.WriteLine("{0} commands known ({1}).", _ReadLength.Count, FileName)
    End Sub

    ''' <summary>
    ''' Start data, lines "KEY=DATA": KEY a command ("m", "10104"), or a command + its read params
    ''' ("10107" + "01"); "&gt;@ADDR", "90005@ADDR", "90006@ADDR" (EEPROM) put hex bytes into a memory
    ''' map; "@A@ADDR" puts hex words into the AMB word memory; "@AHH" (HH = read handle, optionally
    ''' followed by the param words of a read) sets the 18 hex words of a handle block; "NAK CMD" refuses
    ''' command CMD. "#" starts a comment line.
    ''' </summary>
    Private Sub LoadData(ByVal FileName As String)
        Dim count As Integer = 0
        For Each line As String In File.ReadAllLines(FileName)
            Dim eq As Integer = line.IndexOf("="c)
            If line.StartsWith("#") OrElse eq < 1 Then Continue For
            Dim key As String = line.Substring(0, eq).Trim()
            Dim data As String = line.Substring(eq + 1)
            Dim at As Integer = key.LastIndexOf("@"c)
            If key.StartsWith("@A@") Then
                Dim addr As Long = ParseHex(key.Substring(3))
                For i As Integer = 0 To data.Trim().Length \ 4 - 1
                    _Words(addr + i) = CInt(ParseHex(data.Trim().Substring(i * 4, 4)))
                Next
            ElseIf key.StartsWith("@A") Then
                Dim block() As Integer = GetBlock(key.Substring(2).ToUpperInvariant())
                For i As Integer = 0 To Math.Min(data.Trim().Length \ 4, block.Length) - 1
                    block(i) = CInt(ParseHex(data.Trim().Substring(i * 4, 4)))
                Next
            ElseIf at > 0 Then
                PutBytes(GetMap(MapName(key.Substring(0, at))), ParseHex(key.Substring(at + 1)), data.Trim())
            Else
                _Stored(key) = data
            End If
            count += 1
        Next
        Console.WriteLine("{0} start values loaded ({1}).", count, FileName)
    End Sub

    Private Function MapName(ByVal Command As String) As String
        Return If(Command = "90006" OrElse Command = "90007", "EEPROM", Command)
    End Function

    Private Function GetMap(ByVal Name As String) As Dictionary(Of Long, Byte)
        If Not _Maps.ContainsKey(Name) Then _Maps(Name) = New Dictionary(Of Long, Byte)
        Return _Maps(Name)
    End Function

    Private Function GetBlock(ByVal Key As String) As Integer()
        If Not _Blocks.ContainsKey(Key) Then _Blocks(Key) = New Integer(17) {}
        Return _Blocks(Key)
    End Function

    Private Sub PutBytes(ByVal Map As Dictionary(Of Long, Byte), ByVal Address As Long, ByVal Hex As String)
        For i As Integer = 0 To Hex.Length \ 2 - 1
            Map(Address + i) = CByte(ParseHex(Hex.Substring(i * 2, 2)))
        Next
    End Sub

    Private Function GetBytes(ByVal Map As Dictionary(Of Long, Byte), ByVal Address As Long, ByVal Size As Integer) As String
        Dim sb As New StringBuilder
        For i As Integer = 0 To Size - 1
            Dim value As Byte = 0
            Map.TryGetValue(Address + i, value)
            sb.Append(value.ToString("X2"))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Hex text to a number; text that is not hex throws FormatException (answered NAK).</summary>
    Private Function ParseHex(ByVal Text As String) As Long
        Dim value As Long
        If Text.Length = 0 OrElse Not Long.TryParse(Text, NumberStyles.AllowHexSpecifier, CultureInfo.InvariantCulture, value) Then
            Throw New FormatException("not hex: " & Text)
        End If
        Return value
    End Function
#End Region

#Region "Framing (as Protocol.Transmission.Layer writes it)"
    ''' <summary>
    ''' Commands end with CR. ACK/NAK bytes (the master's answer to a block) and stray LF or NUL
    ''' between commands are skipped. A raw loader (M3, C28) takes the bytes instead; as the loader,
    ''' an STX where a command starts begins an H8 block.
    ''' </summary>
    Private Sub Serve(ByVal Stream As NetworkStream)
        Dim line As New List(Of Byte)
        Do
            Dim b As Integer = Stream.ReadByte()
            If b < 0 Then Exit Sub
            If _RawLoader = "M3" Then
                LoaderPacketM3(Stream, b)
            ElseIf _RawLoader = "C28" Then
                LoaderEchoC28(Stream, CByte(b))
            ElseIf b = STX AndAlso line.Count = 0 AndAlso _IsLoader Then
                LoaderBlockH8(Stream)
            ElseIf b = CR Then
                If line.Count > 0 Then Exchange(Stream, _Latin1.GetString(line.ToArray()))
                line.Clear()
            ElseIf b <> ACK AndAlso b <> NAK AndAlso b <> LF AndAlso b <> 0 Then
                line.Add(CByte(b))
            End If
        Loop
    End Sub

    ''' <summary>
    ''' One exchange: [ID ID] text CR in; ACK or NAK [ID ID], or for an answer
    ''' ([ACK [ID ID]] before a read's answer) "@" [ID ID] STX text ETB/ETX LRC per block.
    ''' </summary>
    Private Sub Exchange(ByVal Stream As NetworkStream, ByVal Received As String)
        Dim id As String = String.Empty
        Dim text As String = Received
        ' An RS485 ID is two hex digits before the "?" or " " of the command.
        If text.Length >= 3 AndAlso (text(2) = "?"c OrElse text(2) = " "c) AndAlso IsHex(text.Substring(0, 2)) Then
            id = text.Substring(0, 2)
            text = text.Substring(2)
        End If
        Console.WriteLine("<- {0}{1}", If(id.Length > 0, "[ID " & id & "] ", String.Empty), Printable(text))
        Dim answer As String = Nothing
        Dim accepted As Boolean
        Try
            accepted = Respond(text, answer)
        Catch ex As FormatException
            accepted = False
        Catch ex As ArgumentOutOfRangeException
            accepted = False
        End Try
        Dim idBytes() As Byte = _Latin1.GetBytes(id)
        If id = "00" Then
            ' ID 00 is the broadcast: every device takes the command and none answers.
            Console.WriteLine("-> (broadcast, no answer)")
            Exit Sub
        End If
        If Not accepted Then
            Write(Stream, New Byte() {NAK}, idBytes)
            Console.WriteLine("-> NAK")
            Exit Sub
        End If
        If answer Is Nothing Then
            Write(Stream, New Byte() {ACK}, idBytes)
            Console.WriteLine("-> ACK")
            Exit Sub
        End If
        ' A read is acknowledged before its answer; an answer to a write comes without ACK.
        If text.StartsWith("?") Then Write(Stream, New Byte() {ACK}, idBytes)
        Write(Stream, New Byte() {AT_MARK}, idBytes)
        Dim pos As Integer = 0
        Do
            Dim part As String = answer.Substring(pos, Math.Min(BLOCK_TEXT, answer.Length - pos))
            pos += part.Length
            Dim isLast As Boolean = pos >= answer.Length
            Dim block As New List(Of Byte)
            block.Add(STX)
            block.AddRange(_Latin1.GetBytes(part))
            block.Add(If(isLast, ETX, ETB))
            Dim lrc As Byte = 0
            For i As Integer = 1 To block.Count - 1
                lrc = lrc Xor block(i)
            Next
            block.Add(lrc)
            Write(Stream, block.ToArray(), New Byte() {})
            If isLast Then Exit Do
            ' The master answers each block with ACK (next block) or NAK (exchange ends).
            Dim reply As Integer
            Do
                reply = Stream.ReadByte()
            Loop Until reply = ACK OrElse reply = NAK OrElse reply < 0
            If reply <> ACK Then Exit Do
        Loop
        Console.WriteLine("-> {0}@ {1}", If(text.StartsWith("?"), "ACK ", String.Empty), Printable(answer))
    End Sub

    Private Sub Write(ByVal Stream As NetworkStream, ByVal Head() As Byte, ByVal Id() As Byte)
        Stream.Write(Head, 0, Head.Length)
        Stream.Write(Id, 0, Id.Length)
    End Sub

    Private Function IsHex(ByVal Text As String) As Boolean
        Dim value As Long
        Return Long.TryParse(Text, NumberStyles.AllowHexSpecifier, CultureInfo.InvariantCulture, value)
    End Function

    Private Function Printable(ByVal Text As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In Text
            If AscW(c) < 32 OrElse AscW(c) > 126 Then sb.AppendFormat("<{0:X2}>", AscW(c)) Else sb.Append(c)
        Next
        Return sb.ToString()
    End Function
#End Region

#Region "Loaders (Firmware.TransM3, TransC28, TransH8)"
    ''' <summary>
    ''' M3 flash writer: a packet is size, checksum (low byte of the sum from the command on),
    ''' command, payload. It answers 00 CC (ACK) or 00 33 (NAK). 21 download sets the address
    ''' (4 bytes, big-endian) and size; 24 stores its data there; 25 reset ends the mode.
    ''' </summary>
    Private Sub LoaderPacketM3(ByVal Stream As NetworkStream, ByVal Size As Integer)
        Dim packet As New List(Of Byte) From {CByte(Size)}
        Do While packet.Count < Size
            Dim b As Integer = Stream.ReadByte()
            If b < 0 Then Exit Sub
            packet.Add(CByte(b))
        Loop
        Dim sum As Integer = 0
        For i As Integer = 2 To packet.Count - 1
            sum += packet(i)
        Next
        Dim ok As Boolean = Size >= 3 AndAlso (sum And &HFF) = packet(1) AndAlso packet(2) >= &H20 AndAlso packet(2) <= &H25
        If ok AndAlso packet(2) = &H21 Then
            _FlashAddress = BigEndian(packet, 3)
        ElseIf ok AndAlso packet(2) = &H24 Then
            For i As Integer = 3 To packet.Count - 1
                GetMap("FLASH")(_FlashAddress) = packet(i)
                _FlashAddress += 1
            Next
        End If
        Stream.Write(New Byte() {0, If(ok, CByte(&HCC), CByte(&H33))}, 0, 2)
        Console.WriteLine("<- [M3 loader] {0}", HexBytes(packet, 0, packet.Count))
        Console.WriteLine("-> 00 {0}", If(ok, "CC", "33"))
        If ok AndAlso packet(2) = &H25 Then
            Console.WriteLine("== M3 reset: {0} flash bytes stored", GetMap("FLASH").Count)
            _RawLoader = Nothing
            _IsLoader = _IsLoaderAtStart
        End If
    End Sub

    ''' <summary>C28 boot loader: every byte is echoed and stored in order.</summary>
    Private Sub LoaderEchoC28(ByVal Stream As NetworkStream, ByVal Value As Byte)
        Stream.Write(New Byte() {Value}, 0, 1)
        GetMap("C28")(_FlashAddress) = Value
        _FlashAddress += 1
        Console.WriteLine("<- [C28 loader] {0:X2} -> {0:X2}", Value)
    End Sub

    ''' <summary>
    ''' H8 loader block of 526 bytes: STX, SOH, block number and total (2 bytes each), address
    ''' (4), 512 data bytes, NUL, ETB (ETX on the last), CRC-16 (reflected A001, seed FFFF, low
    ''' byte first) over bytes 0 to 523. The data is stored at the address; the answer is ACK (NAK
    ''' for a bad block) + SOH, block number and total. The last block ends the loader.
    ''' </summary>
    Private Sub LoaderBlockH8(ByVal Stream As NetworkStream)
        Dim block As New List(Of Byte) From {STX}
        Do While block.Count < 526
            Dim b As Integer = Stream.ReadByte()
            If b < 0 Then Exit Sub
            block.Add(CByte(b))
        Loop
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To 523
            crc = crc Xor block(i)
            For j As Integer = 0 To 7
                crc = If((crc And 1) = 1, (crc >> 1) Xor &HA001, crc >> 1)
            Next
        Next
        Dim ok As Boolean = block(1) = &H1 AndAlso block(524) = (crc And &HFF) AndAlso block(525) = (crc >> 8)
        If ok Then
            Dim address As Long = BigEndian(block, 6)
            For i As Integer = 0 To 511
                GetMap("FLASH")(address + i) = block(10 + i)
            Next
        End If
        Dim answer() As Byte = {If(ok, ACK, NAK), block(1), block(2), block(3), block(4), block(5)}
        Stream.Write(answer, 0, answer.Length)
        Console.WriteLine("<- [H8 loader] block {0}/{1} at {2:X8}", block(2) * 256 + block(3), block(4) * 256 + block(5), BigEndian(block, 6))
        Console.WriteLine("-> {0}", HexBytes(New List(Of Byte)(answer), 0, answer.Length))
        If ok AndAlso block(523) = ETX Then
            Console.WriteLine("== H8 last block: {0} flash bytes stored", GetMap("FLASH").Count)
            _IsLoader = _IsLoaderAtStart
        End If
    End Sub

    Private Function BigEndian(ByVal Bytes As List(Of Byte), ByVal Index As Integer) As Long
        Return CLng(Bytes(Index)) << 24 Or CLng(Bytes(Index + 1)) << 16 Or CLng(Bytes(Index + 2)) << 8 Or Bytes(Index + 3)
    End Function

    Private Function HexBytes(ByVal Bytes As List(Of Byte), ByVal Index As Integer, ByVal Count As Integer) As String
        Dim sb As New StringBuilder
        For i As Integer = Index To Index + Count - 1
            sb.Append(Bytes(i).ToString("X2")).Append(" "c)
        Next
        Return sb.ToString().TrimEnd()
    End Function
#End Region

#Region "Answers"
    ''' <summary>
    ''' Applies the rules to one command text. Returns False for NAK; Answer stays Nothing for ACK.
    ''' </summary>
    Private Function Respond(ByVal Text As String, ByRef Answer As String) As Boolean
        If Text.Length < 2 OrElse (Text(0) <> "?"c AndAlso Text(0) <> " "c) Then Return False
        Dim isRead As Boolean = Text(0) = "?"c
        Dim body As String = Text.Substring(1)
        If body.StartsWith("@A") Then Return RespondAmbHandle(isRead, body.Substring(2), Answer)
        ' The longest known command that starts the text ("w0" before "w").
        Dim cmd As String = Nothing
        For Each known As String In _ReadLength.Keys
            If body.StartsWith(known, StringComparison.Ordinal) AndAlso (cmd Is Nothing OrElse known.Length > cmd.Length) Then cmd = known
        Next
        ' A start value "NAK CMD" refuses the command, as the device refuses what it cannot take now.
        If cmd Is Nothing OrElse _Stored.ContainsKey("NAK " & cmd) Then Return False
        Dim prm As String = body.Substring(cmd.Length)
        Select Case cmd
            Case "T"
                ' The application acknowledges " T"; the loader answers with the command itself.
                If _IsLoader Then
                    Answer = " T"
                ElseIf isRead Then
                    Answer = " T" & ChrW(ACK)
                End If
                Return True
            Case ">"
                ' Size (2, 00 = 256) and address (8) come first, then the data of a write.
                Return RespondMap(">", isRead, cmd, prm, 0, 2, 8, Answer)
            Case "90005"
                ' Address (8), then size (2) of a read or the data of a write.
                Return RespondMap("90005", isRead, cmd, prm, 8, 0, 8, Answer)
            Case "90006", "90007"
                ' Address (4), then size (2) of a read or the data of a write.
                Return RespondMap("EEPROM", isRead, cmd, prm, 4, 0, 4, Answer)
        End Select
        If Not isRead Then
            Select Case cmd
                Case "90001"
                    ' Supervisor loader boot (TransM3): T answers as the loader from now on.
                    _IsLoader = True
                Case "90002", "90003"
                    ' Motor driver / AMB control loader boot (TransC28): the boot loader echoes bytes.
                    _RawLoader = "C28"
                    _FlashAddress = 0
                Case "z"
                    ' " z" + a digit boots the H8 loader (BootH8); " z" + "A"/"B" (Flash, as the loader)
                    ' starts the flash writer mode that takes M3 loader packets.
                    If prm.Length > 0 AndAlso Char.IsDigit(prm(0)) Then
                        _IsLoader = True
                    ElseIf _IsLoader AndAlso (prm = "A" OrElse prm = "B") Then
                        _RawLoader = "M3"
                    End If
            End Select
        End If
        If isRead Then
            Dim data As String = Nothing
            If Not _Stored.TryGetValue(cmd & prm, data) AndAlso Not _Stored.TryGetValue(cmd, data) Then data = String.Empty
            Answer = " " & cmd & prm & data.PadRight(Math.Max(0, _ReadLength(cmd) - prm.Length), "0"c)
        Else
            If Array.IndexOf(WRITE_ANSWERED, cmd) >= 0 Then
                Dim before As String = Nothing
                If Not _Stored.TryGetValue(cmd, before) Then before = String.Empty
                Answer = " " & cmd & before.PadRight(_ReadLength(cmd), "0"c)
            End If
            ' The write replaces the leading part of the stored data; what follows it stays.
            Dim held As String = Nothing
            If Not _Stored.TryGetValue(cmd, held) OrElse held.Length < prm.Length Then held = prm
            _Stored(cmd) = prm & held.Substring(prm.Length)
        End If
        Return True
    End Function

    ''' <summary>
    ''' A byte memory map: the size field at SizeAt (00 = 256 bytes), the address of AddrLength hex
    ''' digits at AddrAt. A read answers " CMD" + the echoed fields + the bytes; a write stores the
    ''' data that follows the fields.
    ''' </summary>
    Private Function RespondMap(ByVal Name As String, ByVal IsRead As Boolean, ByVal Cmd As String, ByVal Prm As String,
                                ByVal SizeAt As Integer, ByVal AddrAt As Integer, ByVal AddrLength As Integer, ByRef Answer As String) As Boolean
        Dim map As Dictionary(Of Long, Byte) = GetMap(Name)
        Dim address As Long = ParseHex(Prm.Substring(AddrAt, AddrLength))
        If IsRead Then
            Dim size As Integer = CInt(ParseHex(Prm.Substring(SizeAt, 2)))
            If size = 0 Then size = 256
            ' ">" echoes size and address; the RAM image and EEPROM echo the address only.
            Dim echo As String = If(SizeAt < AddrAt, Prm.Substring(0, 2 + AddrLength), Prm.Substring(0, AddrLength))
            Answer = " " & Cmd & echo & GetBytes(map, address, size)
        Else
            PutBytes(map, address, Prm.Substring(AddrAt + AddrLength))
        End If
        Return True
    End Function

    ''' <summary>
    ''' AMB handle "@A". Request: HH (handle) + param words (4 hex, from block word 1) + CS.
    ''' Answer to reads and writes: " @A" + HH + EE (error bits) + 18 words + CS, where CS is the
    ''' two's complement of the byte sum from HH on, as 2 hex digits + "00".
    ''' </summary>
    Private Function RespondAmbHandle(ByVal IsRead As Boolean, ByVal Prm As String, ByRef Answer As String) As Boolean
        If Prm.Length < 6 OrElse Prm.Length Mod 2 <> 0 Then Return False
        Dim handleText As String = Prm.Substring(0, 2).ToUpperInvariant()
        Dim handle As Integer = CInt(ParseHex(handleText))
        Dim wordsText As String = Prm.Substring(2, Prm.Length - 6).ToUpperInvariant()
        Dim words As New List(Of Integer)
        For i As Integer = 0 To wordsText.Length \ 4 - 1
            words.Add(CInt(ParseHex(wordsText.Substring(i * 4, 4))))
        Next
        ' ErrorBitIndex bits: 4 handle mismatch, 5 incorrect checksum, 6 illegal handle.
        Dim err As Integer = 0
        If String.Compare(Checksum(Prm.Substring(0, Prm.Length - 4)), Prm.Substring(Prm.Length - 4), True) <> 0 Then err = err Or &H20
        If (handle And &H7F) < &H20 OrElse (handle And &H7F) > &H2B Then
            err = err Or &H40
        ElseIf (handle >= &H80) = IsRead Then
            err = err Or &H10
        End If
        Dim block() As Integer = If(err = 0, AccessBlock(handle, words, wordsText), New Integer(17) {})
        Dim sb As New StringBuilder(handleText & err.ToString("X2"))
        For Each word As Integer In block
            sb.Append((word And &HFFFF).ToString("X4"))
        Next
        Answer = " @A" & sb.ToString() & Checksum(sb.ToString())
        Return True
    End Function

    ''' <summary>
    ''' A write handle (read handle + &amp;H80) stores its words into the block of its read handle
    ''' from word 1; a read answers that block with the request's words at word 1. The data-setting
    ''' handles (A4 write, A6 read: address low/high, length, increment, command) address the word
    ''' memory for Data (25/A5) and ScopeData (26, 12 words per packet); they and the scope setting
    ''' (A7) set the ready bits of AMB status word 0 that the program waits for.
    ''' </summary>
    Private Function AccessBlock(ByVal Handle As Integer, ByVal Words As List(Of Integer), ByVal WordsText As String) As Integer()
        Dim block(17) As Integer
        Select Case Handle
            Case &HA4, &HA6
                block = GetBlock(Handle.ToString("X2"))
                PutWords(block, Words)
                SetAmbStatus(If(Handle = &HA6, 7, 8), True)
                _ScopePacket = 0
            Case &H25, &HA5
                Dim addresses As List(Of Long) = DataAddresses(GetBlock(If(Handle = &H25, "A6", "A4")))
                For i As Integer = 0 To Math.Min(addresses.Count, 16) - 1
                    If Handle = &HA5 AndAlso i < Words.Count Then _Words(addresses(i)) = Words(i)
                    block(1 + i) = WordAt(addresses(i))
                Next
                SetAmbStatus(If(Handle = &H25, 7, 8), False)
            Case &H26
                Dim setting() As Integer = GetBlock("A6")
                Dim address As Long = (CLng(setting(2)) << 16 Or setting(1)) + _ScopePacket * 12
                For i As Integer = 0 To 11
                    block(1 + i) = WordAt(address + i)
                Next
                _ScopePacket += 1
            Case Else
                Dim key As String = (Handle And &H7F).ToString("X2")
                If Handle < &H80 Then
                    ' A read copies the block, so its param words are echoed but not stored.
                    If _Blocks.ContainsKey(key & WordsText) Then key &= WordsText
                    Array.Copy(GetBlock(key), block, block.Length)
                Else
                    block = GetBlock(key)
                    If Handle = &HA7 Then
                        ' A scope start (command word not 0) completes at once: bit 6; a stop clears it.
                        SetAmbStatus(6, Words.Count > 0 AndAlso Words(0) <> 0)
                        _ScopePacket = 0
                    End If
                End If
                PutWords(block, Words)
        End Select
        Return block
    End Function

    Private Sub PutWords(ByVal Block() As Integer, ByVal Words As List(Of Integer))
        For i As Integer = 0 To Math.Min(Words.Count, Block.Length - 1) - 1
            Block(1 + i) = Words(i)
        Next
    End Sub

    Private Function WordAt(ByVal Address As Long) As Integer
        Dim value As Integer = 0
        _Words.TryGetValue(Address, value)
        Return value
    End Function

    ''' <summary>
    ''' Word addresses of a data setting: Length words from the address, Increment apart; with the
    ''' long-word bit (command bit 1) Length \ 2 longs, each two words from its address.
    ''' </summary>
    Private Function DataAddresses(ByVal Setting() As Integer) As List(Of Long)
        Dim address As Long = CLng(Setting(2)) << 16 Or Setting(1)
        Dim increment As Integer = If(Setting(4) > &H7FFF, Setting(4) - &H10000, Setting(4))
        Dim list As New List(Of Long)
        If (Setting(5) And 2) <> 0 Then
            For j As Integer = 0 To Setting(3) \ 2 - 1
                list.Add(address + j * increment)
                list.Add(address + j * increment + 1)
            Next
        Else
            For i As Integer = 0 To Setting(3) - 1
                list.Add(address + i * increment)
            Next
        End If
        Return list
    End Function

    ''' <summary>Sets or clears a bit of AMB status word 0 (word 7 of the RunInfo89 data, 10104).</summary>
    Private Sub SetAmbStatus(ByVal Bit As Integer, ByVal IsOn As Boolean)
        Dim data As String = Nothing
        If Not _Stored.TryGetValue(RUN_INFO, data) Then data = String.Empty
        data = data.PadRight(AMB_STATUS_AT + 4, "0"c)
        Dim word As Integer = CInt(ParseHex(data.Substring(AMB_STATUS_AT, 4)))
        word = If(IsOn, word Or (1 << Bit), word And Not (1 << Bit))
        _Stored(RUN_INFO) = data.Substring(0, AMB_STATUS_AT) & word.ToString("X4") & data.Substring(AMB_STATUS_AT + 4)
    End Sub

    ''' <summary>Two's complement of the byte sum (2 hex digits each), as 2 hex digits + "00".</summary>
    Private Function Checksum(ByVal Text As String) As String
        Dim sum As Integer = 0
        For i As Integer = 0 To Text.Length - 2 Step 2
            sum += CInt(ParseHex(Text.Substring(i, 2)))
        Next
        Return ((256 - sum Mod 256) Mod 256).ToString("X2") & "00"
    End Function
#End Region

End Module

Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Selronex.Stp.Protocol

''' <summary>
''' Protocol.Application.Layer as the program creates it, linked by socket to a loopback
''' listener that answers with the framing of Protocol.Transmission.Layer.
''' </summary>
Public Class ProtocolTests

    ''' <summary>
    ''' STX starts a block, ETX ends the last block, ETB ends a block that has more following, and
    ''' ACK and NAK are one-byte answers.
    ''' </summary>
    Private Const STX As Byte = &H2
    Private Const ETX As Byte = &H3
    Private Const ACK As Byte = &H6
    Private Const NAK As Byte = &H15
    Private Const ETB As Byte = &H17

    ''' <summary>
    ''' Loopback listener: collects each command line (up to CR, ACK/NAK bytes between commands
    ''' skipped) and writes the bytes its responder returns (Nothing = no answer).
    ''' </summary>
    Private NotInheritable Class Listener
        Implements IDisposable

        Private ReadOnly _Server As TcpListener
        Private ReadOnly _Thread As Thread
        Private ReadOnly _Responder As Func(Of String, Byte())
        ''' <summary>
        ''' The serving thread fills Commands and MasterCodes under a lock.
        ''' </summary>
        Public ReadOnly Commands As New List(Of String)
        Public ReadOnly MasterCodes As New List(Of Byte)

        Public Sub New(Responder As Func(Of String, Byte()))
            _Responder = Responder
            ' Port 0 lets the system choose a free port, which Port reads back.
            _Server = New TcpListener(IPAddress.Loopback, 0)
            _Server.Start()
            ' A background thread does not keep the test process alive if Serve is still blocked.
            _Thread = New Thread(AddressOf Serve) With {.IsBackground = True}
            _Thread.Start()
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                Return CType(_Server.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Private Sub Serve()
            Try
                ' Only one client is accepted, the connection opened by NewLayer.
                Using Client As TcpClient = _Server.AcceptTcpClient()
                    Dim Stream As NetworkStream = Client.GetStream()
                    Dim Line As New StringBuilder
                    Do
                        ' Bytes are read one at a time, and −1 at end of stream ends the loop.
                        Dim b As Integer = Stream.ReadByte()
                        If b < 0 Then Exit Do
                        ' ACK and NAK bytes from the master are recorded separately and never
                        ' enter the command text.
                        If b = ACK OrElse b = NAK Then
                            SyncLock MasterCodes
                                MasterCodes.Add(CByte(b))
                            End SyncLock
                        ElseIf b = 13 Then
                            Dim Command As String = Line.ToString
                            Line.Clear()
                            SyncLock Commands
                                Commands.Add(Command)
                            End SyncLock
                            Dim Reply() As Byte = _Responder(Command)
                            ' A reply of Nothing sends no bytes, so the master waits until it
                            ' times out.
                            If Reply IsNot Nothing Then Stream.Write(Reply, 0, Reply.Length)
                        Else
                            ' Each byte becomes one character, which is enough for ASCII commands.
                            Line.Append(ChrW(b))
                        End If
                    Loop
                End Using
            Catch ex As Exception
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _Server.Stop()
        End Sub
    End Class

    ''' <summary>"@" STX text ETB/ETX LRC, LRC = XOR after STX through the end code.</summary>
    Private Shared Function Block(Text As String, Optional IsLast As Boolean = True) As Byte()
        ' The LRC covers the text and the end code. STX is inserted after the sum, and the LRC is
        ' appended last. For example, Block("A") gives 02 41 03 42, since 41 xor 03 = 42.
        Dim Bytes As New List(Of Byte)(Encoding.ASCII.GetBytes(Text))
        Bytes.Add(If(IsLast, ETX, ETB))
        Dim Lrc As Byte = 0
        For Each b As Byte In Bytes
            Lrc = Lrc Xor b
        Next
        Bytes.Insert(0, STX)
        Bytes.Add(Lrc)
        Return Bytes.ToArray
    End Function

    Private Shared Function Answer(Text As String) As Byte()
        ' ACK answers the command, "@" comes next, and then the framed block.
        Return New Byte() {ACK, AscW("@"c)}.Concat(Block(Text)).ToArray
    End Function

    Private Shared Function NewLayer(Device As Listener) As Application.Layer
        Dim Stp As New Application.Layer
        Stp.Socket.Settings.IpAddress = "127.0.0.1"
        Stp.Socket.Settings.IpPort = Device.Port
        ' IsSocketLinked makes the layer use the socket set above, and a failed Open fails the
        ' test with the layer's message.
        Stp.TransSettings.IsSocketLinked = True
        Assert.True(Stp.Open(), Stp.FailureMessage)
        Return Stp
    End Function

    <Fact>
    Public Sub ReadAndWrite_ReachDeviceAsFrameText_AndComeBackOnItems()
        ' Only "?e" gets data; every other command gets a bare ACK.
        Using Device As New Listener(Function(Command) If(Command = "?e", Answer(" e00FA"), New Byte() {ACK}))
            Dim Stp As Application.Layer = NewLayer(Device)
            Try
                Stp.SendOnce(ProcessIndex.ReadMotorTemp)
                Stp.Data.PumpOperation.SetWriteParamCommandStop()
                Stp.SendOnce(ProcessIndex.WritePumpOperationCommand)

                Assert.True(Stp.Data.MotorTemp.IsReadSucceeded, Stp.TransInfo)
                ' 00FA = 250.
                Assert.Equal(250, CInt(Stp.Data.MotorTemp.Value.Signed))
                Assert.True(Stp.Data.PumpOperation.IsWriteSucceeded)
                ' The write goes out as " E" followed by the stop code.
                Assert.Equal(New String() {"?e", " E" & [Char].PumpOperation.StopCode}, Device.Commands.ToArray)
                ' The answer block is acknowledged by the master.
                Assert.Equal(New Byte() {ACK}, Device.MasterCodes.ToArray)
            Finally
                Stp.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReadDrvStatus_SendsItsReadAndParsesTheAnswer()
        ' 0012 = 18.
        Using Device As New Listener(Function(Command) If(Command = "?K", Answer(" K0012"), New Byte() {ACK}))
            Dim Stp As Application.Layer = NewLayer(Device)
            Try
                Stp.SendOnce(ProcessIndex.ReadDrvStatus)
                Assert.True(Stp.Data.DrvStatus.IsReadSucceeded, Stp.TransInfo)
                Assert.Equal(18, CInt(Stp.Data.DrvStatus.DrvSts.Signed))
                Assert.Equal(New String() {"?K"}, Device.Commands.ToArray)
            Finally
                Stp.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WriteBaudRateSwitch_RaisesTheWriteCompletedEvent()
        Using Device As New Listener(Function(Command) New Byte() {ACK})
            Dim Stp As Application.Layer = NewLayer(Device)
            Try
                Dim Written As Boolean = False
                ' The flag is checked after SendOnce returns, so the event must be raised before
                ' then.
                AddHandler Stp.Data.BaudRateSwitch.WriteProcCompleted, Sub() Written = True
                Stp.Data.BaudRateSwitch.SetWriteParamBaudRateIndex(Global.Selronex.Stp.Defined.BaudRateIndex.Br115k2)
                Stp.SendOnce(ProcessIndex.WriteBaudRateSwitch)
                Assert.True(Stp.Data.BaudRateSwitch.IsWriteSucceeded, Stp.TransInfo)
                Assert.True(Written)
            Finally
                Stp.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub DspConfig_ReadGainsKeepTheAxesOfTheWrite()
        ' Gains in frame order Xh, Xb, Yh, Yb, Z, then Z adjust and the four current offsets.
        Const Data As String = "0100" & "0200" & "0300" & "0400" & "0500" & "0600" & "0007" & "0008" & "0009" & "000A"
        Using Device As New Listener(Function(Command) If(Command = "?N", Answer(" N" & Data), New Byte() {ACK}))
            Dim Stp As Application.Layer = NewLayer(Device)
            Try
                Stp.SendOnce(ProcessIndex.ReadDspConfig49)
                Dim Dsp As [Char].DspConfig49 = Stp.Data.DspConfig49
                Assert.True(Dsp.IsReadSucceeded, Stp.TransInfo)
                ' Yh is the third gain, "0300".
                Assert.Equal("0300", Dsp.Gain(Selronex.Stp.Item.Amb.Axis.Yh).Hex)
                Assert.Equal(Data, Dsp.CombinedData)
                ' The gains read, written back by axis, go out as they came in.
                For Axis As Integer = 0 To 4
                    Dsp.SetWriteParamGain(Axis, Dsp.Gain(Axis).Hex)
                Next
                Stp.SendOnce(ProcessIndex.WriteDspConfig49)
                ' Commands(1) is the write, and only its first 20 characters (the five gains) are
                ' sent.
                Assert.Equal(" N" & Data.Substring(0, 20), Device.Commands(1))
            Finally
                Stp.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NakAndNoAnswer_TakeTheirErrorPaths()
        Using Device As New Listener(Function(Command) If(Command = "?e", New Byte() {NAK}, Nothing))
            Dim Stp As Application.Layer = NewLayer(Device)
            Try
                ' With two tries of 300 ms each, the unanswered read takes about 600 ms.
                Stp.TransSettings.TryTimes = 2
                Stp.TransSettings.TimeoutComm = 300
                ' A NAK is an answer: no retry, NAK flag set, failure not counted.
                Stp.SendOnce(ProcessIndex.ReadMotorTemp)
                Assert.False(Stp.Data.MotorTemp.IsReadSucceeded)
                Assert.True(Stp.Data.MotorTemp.IsNakResponse)
                Assert.Equal(0, Stp.CommFailCount)

                ' No answer: every try times out, the failure is counted.
                Stp.SendOnce(ProcessIndex.ReadCounter)
                Assert.False(Stp.Data.Counter.IsReadSucceeded)
                Assert.False(Stp.Data.Counter.IsNakResponse)
                Assert.Equal(1, Stp.CommFailCount)
                ' "?e" appears once because a NAK is not retried, and the counter command appears
                ' twice, once per try.
                Assert.Equal(New String() {"?e", Stp.Data.Counter.ReadCommand, Stp.Data.Counter.ReadCommand}, Device.Commands.ToArray)
            Finally
                Stp.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Abort_StopsARunningExchange()
        Using Device As New Listener(Function(Command) Nothing)
            Dim Stp As Application.Layer = NewLayer(Device)
            Try
                ' With a 20 s timeout, a return within 5 s can only come from the abort.
                Stp.TransSettings.TimeoutComm = 20000
                Dim Aborter As New Thread(Sub()
                                              Thread.Sleep(300)
                                              ' IsAborted is set from another thread after 300 ms,
                                              ' while SendOnce is still waiting.
                                              Stp.IsAborted = True
                                          End Sub)
                Dim Watch As Stopwatch = Stopwatch.StartNew
                Aborter.Start()
                Stp.SendOnce(ProcessIndex.ReadMotorTemp)
                Watch.Stop()
                Assert.False(Stp.Data.MotorTemp.IsReadSucceeded)
                Assert.InRange(Watch.ElapsedMilliseconds, 0L, 5000L)
                ' Only one command was sent, so the abort ended the exchange without a retry.
                Assert.Single(Device.Commands)
            Finally
                Stp.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Framing_BadLrcIsRefusedAndRetried_BlocksAreJoined_IdIsChecked()
        Dim Count As Integer = 0
        Using Device As New Listener(
            Function(Command)
                ' Count advances once per command, so each case answers exactly one send.
                Count += 1
                Select Case Count
                    Case 1 ' LRC spoiled
                        Dim Bad() As Byte = Answer(" e00FA")
                        ' Inverting all eight bits of the LRC byte spoils the check.
                        Bad(Bad.Length - 1) = CByte(Bad(Bad.Length - 1) Xor &HFF)
                        Return Bad
                    Case 2 ' two blocks
                        ' " e00" ends with ETB and "7B" with ETX; joined they give " e007B", and
                        ' 7B = 123.
                        Return New Byte() {ACK, AscW("@"c)}.Concat(Block(" e00", False)).Concat(Block("7B")).ToArray
                    Case 3 ' right ID after ACK and "@"
                        Return New Byte() {ACK}.Concat(Encoding.ASCII.GetBytes("05@05")).Concat(Block(" e0001")).ToArray
                    Case Else ' another device's ID
                        Return New Byte() {ACK}.Concat(Encoding.ASCII.GetBytes("06@06")).Concat(Block(" e0002")).ToArray
                End Select
            End Function)
            Dim Stp As Application.Layer = NewLayer(Device)
            Try
                ' The first try is refused for its LRC, and the second try gets the two-block
                ' answer.
                Stp.TransSettings.TryTimes = 2
                Stp.SendOnce(ProcessIndex.ReadMotorTemp)
                Assert.True(Stp.Data.MotorTemp.IsReadSucceeded)
                Assert.Equal(123, CInt(Stp.Data.MotorTemp.Value.Signed))

                Stp.TransSettings.TryTimes = 1
                ' RS485ID 5 prefixes each command with "05" and makes the layer expect ID 05 in
                ' the answer.
                Stp.TransSettings.RS485ID = 5
                Stp.SendOnce(ProcessIndex.ReadMotorTemp)
                Assert.True(Stp.Data.MotorTemp.IsReadSucceeded)
                Assert.Equal(1, CInt(Stp.Data.MotorTemp.Value.Signed))
                Stp.SendOnce(ProcessIndex.ReadMotorTemp)
                Assert.False(Stp.Data.MotorTemp.IsReadSucceeded)
                Assert.Contains("Mismuch", Stp.TransInfo)
                ' The commands are "?e", "?e", "05?e" and "05?e".
                Assert.Equal("05?e", Device.Commands(3))
                ' NAK for the spoiled block, ACK for each good block; none for the wrong ID.
                Assert.Equal(New Byte() {NAK, ACK, ACK, ACK}, Device.MasterCodes.ToArray)
            Finally
                Stp.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AmbHandle_ReadParsesBlock_ChecksHandleAndChecksum()
        ' The words are 0000, then 0010 through 0100 (16 × 1 to 16 × 16), then 0001. Good prefixes
        ' handle "21" and error byte "00".
        Dim Words As String = "0000" & String.Concat(Enumerable.Range(1, 16).Select(Function(i) (i * 16).ToString("X4"))) & "0001"
        Dim Good As String = "21" & "00" & Words
        Using Device As New Listener(
            Function(Command)
                ' The first five characters pick the handle that was asked for.
                Select Case Command.Substring(0, 5)
                    ' These answers start with "@" and no ACK.
                    Case "?@A21" : Return New Byte() {AscW("@"c)}.Concat(Block(" @A" & Good & AmbHandle.Base.Checksum(Good))).ToArray
                    ' Same body, but the checksum is "0000".
                    Case "?@A22" : Return New Byte() {AscW("@"c)}.Concat(Block(" @A" & Good & "0000")).ToArray
                    ' The checksum is valid, but the echoed handle is "21", not the handle
                    ' requested.
                    Case Else : Return New Byte() {AscW("@"c)}.Concat(Block(" @A" & Good & AmbHandle.Base.Checksum(Good))).ToArray
                End Select
            End Function)
            Dim Stp As Application.Layer = NewLayer(Device)
            Try
                Stp.SendOnce(ProcessIndex.ReadAmbHandlePosition)
                With Stp.Data.AmbHandle.Position
                    Assert.True(.IsReadSucceeded, Stp.TransInfo & .ReadReceived)
                    Assert.Equal(CByte(0), .ReceivedHandleError)
                    Assert.Equal(1, CInt(.Status(1).Signed))
                    ' The third word, 0020, is 32.
                    Assert.Equal(32, CInt(.ReceivedWordData(2).Signed))
                End With
                ' Wrong checksum and a handle echo of another handle are refused.
                Stp.SendOnce(ProcessIndex.ReadAmbHandleCurrent)
                Assert.False(Stp.Data.AmbHandle.Current.IsReadSucceeded)
                Stp.SendOnce(ProcessIndex.ReadAmbHandleScale)
                Assert.False(Stp.Data.AmbHandle.Scale.IsReadSucceeded)
                ' The read command ends with the checksum of "21".
                Assert.Equal("?@A21" & AmbHandle.Base.Checksum("21"), Device.Commands(0))
            Finally
                Stp.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Socket_OpenAfterThePeerDropped_ReconnectsAndReceives()
        ' The program opens the link on its UI thread; the receive worker of the dropped link
        ' is still running when Open is called again.
        Dim L As New TcpListener(IPAddress.Loopback, 0)
        L.Start()
        Dim Port As Integer = CType(L.LocalEndpoint, IPEndPoint).Port
        ' UiThread.Run runs the whole body on a UI thread.
        UiThread.Run(Sub()
                         Dim S As New Stp.Device.Socket()
                         S.Settings.IpAddress = "127.0.0.1"
                         S.Settings.IpPort = Port
                         S.IsAborted = False
                         Try
                             Assert.True(S.Open())
                             ' Accepting and closing at once drops the link from the peer's side.
                             L.AcceptTcpClient().Close()
                             Dim Tries As Integer = 0
                             ' The loop keeps sending until Send returns False, which shows the
                             ' drop was noticed; it gives up after 50 × 20 ms = 1 s.
                             Do While S.Send(New Byte() {65, 13}) AndAlso Tries < 50
                                 Tries += 1
                                 Thread.Sleep(20)
                             Loop
                             ' The accept is started before the second Open, and its result is
                             ' collected after Open.
                             Dim Pending As Task(Of TcpClient) = L.AcceptTcpClientAsync()
                             Assert.True(S.Open(), S.Message)
                             Using Peer As TcpClient = Pending.Result
                                 Peer.GetStream().Write(New Byte() {1, 2, 3}, 0, 3)
                                 Dim W As Stopwatch = Stopwatch.StartNew()
                                 ' DoEvents pumps this UI thread while the loop waits up to 3 s
                                 ' for the three bytes.
                                 Do While S.ReceivedByteNum < 3 AndAlso W.ElapsedMilliseconds < 3000
                                     System.Windows.Forms.Application.DoEvents()
                                     Thread.Sleep(5)
                                 Loop
                                 Assert.Equal(3, S.ReceivedByteNum)
                                 Assert.True(S.Close())
                             End Using
                         Finally
                             ' Dispose and Stop run even when an assert fails.
                             S.Dispose()
                             L.Stop()
                         End Try
                     End Sub)
    End Sub

End Class

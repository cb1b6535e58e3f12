Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol

Namespace Firmware
  ''' <summary>Firmware Transmission For C28</summary>
  Public Class TransC28
    Inherits BaseTrans

#Region " Internal Declarations "

    ''' <summary>
    ''' Protocol sizes, step counts and log texts. Every loader exchange sends one byte and checks
    ''' the single byte that comes back.
    ''' </summary>
    Private Class Def
      ' ReSharper disable UnusedMember.Local

      ''' <summary>Send Data Length: For Protocol</summary>
      Friend Shared ReadOnly Property SendByteNum() As Integer
        Get
          Return 1
        End Get
      End Property

      ''' <summary>Receive Data Length: For Protocol</summary>
      Friend Shared ReadOnly Property ReceiveByteNum() As Integer
        Get
          Return 1
        End Get
      End Property

      ''' <summary> Application Header Byte Num (Application Data Num Is ApplicationHeaderNum-16bytes </summary>
      Friend Shared ReadOnly Property ApplicationHeaderNum() As Integer
        Get
          ' The first 24 bytes of the application image are sent before the flash erase wait, and
          ' the rest of the image follows it.
          Return 24
        End Get
      End Property

      ''' <summary>Maximum Process Number: For ProgressBar</summary>
      Friend Shared ReadOnly Property MaxProcNum() As Integer
        Get
          Return 16
        End Get
      End Property

      ''' <summary>Baud Rate Adjustment Code for Comm Config Judgement ('A')</summary>
      Friend Shared ReadOnly Property BaudRateAdjCode() As Byte
        Get
          Return &H41
        End Get
      End Property

      ''' <summary>Failure Message: Target Device Not Selected</summary>
      Friend Shared ReadOnly Property FailTargetDevice() As String
        Get
          Return "C28: Target device has not been selected."
        End Get
      End Property

      ''' <summary>Process Name For Log File: C28 Firmware Transmission Process</summary>
      Friend Shared ReadOnly Property ProcC28() As String
        Get
          Return "C28 Firmaware Transmission Process"
        End Get
      End Property

      ''' <summary>Process Name For Log File: Decode...</summary>
      Friend Shared ReadOnly Property ProcLoadFileDecode() As String
        Get
          Return ">> Decode..."
        End Get
      End Property

      ''' <summary>Process Name For Log File: Make Transmission Data...</summary>
      Friend Shared ReadOnly Property ProcLoadFileMake() As String
        Get
          Return ">> Make Transmission Data..."
        End Get
      End Property

      ''' <summary>Process Name: For Log File</summary>
      Friend Shared ReadOnly Property ProcAppComm(ByVal BaudRate As Integer, ByVal Proc As String) As String
        Get
          Return String.Format("Check Communication Config... (Application With {0}bps) {1}", BaudRate.ToString, Proc)
        End Get
      End Property

      ''' <summary>Process Name For Log File: Switch First Loader...</summary>
      Friend Shared ReadOnly Property ProcSwitchFirstLdr() As String
        Get
          Return "Switch First Loader..."
        End Get
      End Property

      ''' <summary>Process Name For Log File: Waiting For First Loader Boot ({0}msec)...</summary>
      ''' <remarks>{0}: Milliseconds</remarks>
      Friend Shared ReadOnly Property ProcWaitFirstLdrBoot(ByVal WaitMilliseconds As Long) As String
        Get
          Return String.Format("Waiting For First Loader Boot ({0}msec)...", WaitMilliseconds.ToString)
        End Get
      End Property

      ''' <summary>Process Name For Log File:: Load Loader File...</summary>
      Friend Shared ReadOnly Property ProcLoadFileLdr() As String
        Get
          Return "Load Loader File..."
        End Get
      End Property

      ''' <summary>Process Name For Log File:: Load Application File...</summary>
      Friend Shared ReadOnly Property ProcLoadFileApp() As String
        Get
          Return "Load Application File..."
        End Get
      End Property

      ''' <summary>Process Name For Log File: Adjust Baud Rate With First Loader...</summary>
      Friend Shared ReadOnly Property ProcAdjBrFirstLdr() As String
        Get
          Return "Adjust Baud Rate With First Loader..."
        End Get
      End Property

      ''' <summary>Process Name For Log File: Send Second Loader Data...</summary>
      Friend Shared ReadOnly Property ProcSendSecondLdr() As String
        Get
          Return "Send Second Loader Data..."
        End Get
      End Property

      ''' <summary>Process Name For Log File: Waiting For Second Loader Boot ({0}msec)...</summary>
      ''' <remarks>{0}: Milliseconds</remarks>
      Friend Shared ReadOnly Property ProcWaitSecondLdrBoot(ByVal WaitMilliseconds As Long) As String
        Get
          Return String.Format("Waiting For Second Loader Boot ({0}msec)...", WaitMilliseconds.ToString)
        End Get
      End Property

      ''' <summary>Process Name For Log File: Adjust Baud Rate With Second Loader...</summary>
      Friend Shared ReadOnly Property ProcAdjBrSecondLdr() As String
        Get
          Return "Adjust Baud Rate With Second Loader..."
        End Get
      End Property

      ''' <summary>Process Name For Log File: Send Application Header...</summary>
      Friend Shared ReadOnly Property ProcSendAppHeader() As String
        Get
          Return "Send Application Header..."
        End Get
      End Property

      ''' <summary>Process Name For Log File: Waiting For Flash Memory Erase ({0}msec)...</summary>
      ''' <remarks>{0}: Milliseconds</remarks>
      Friend Shared ReadOnly Property ProcWaitFlSErase(ByVal WaitMilliseconds As Long) As String
        Get
          Return String.Format("Waiting For Flash Memory Erase ({0}msec)...", WaitMilliseconds.ToString)
        End Get
      End Property

      ''' <summary>Process Name For Log File: Send Application Data...</summary>
      Friend Shared ReadOnly Property ProcSendppData() As String
        Get
          Return "Send Application Data..."
        End Get
      End Property

      ' ReSharper restore UnusedMember.Local
    End Class

    ''' <summary>Firmware Instance: For Property Grid</summary>
    Public Config As ConfigC28

    ''' <summary>
    ''' Selects which buffer Process_DecodeData fills: True for _LdrData, False for _AppData.
    ''' </summary>
    Private _DevIndex As DeviceC28Index
    Private _IsLdr As Boolean
    Private _AppData() As Byte
    Private _LdrData() As Byte
    ''' <summary>
    ''' When True, Process_JudgeReceivedData accepts any reply.
    ''' </summary>
    Private _IsLastByte As Boolean
    ''' <summary>
    ''' Byte the echo must equal; it is set to the byte just queued before each exchange.
    ''' </summary>
    Private _Verify As Byte
    Private _ViaDpu As Boolean

#End Region

#Region " Initialize "

    ''' <summary>
    ''' ctor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal Index As DeviceC28Index)
      MyBase.New()
      ' One byte is received per exchange, matching the one-byte echo check.
      InitializeReceivedByteNum(Def.ReceiveByteNum)

      ' Firmware Instance for Initialization in First Transmission
      Config = New ConfigC28

      _DevIndex = Index
      _IsLdr = False
      _IsLastByte = False
      _Verify = 0
      _ViaDpu = False
    End Sub

#End Region

#Region " Properties "

    ''' <summary>Maximum Process Number: For ProgressBar</summary>
    Public Overrides ReadOnly Property MaximumProcessNum() As Integer
      Get
        Return Def.MaxProcNum
      End Get
    End Property

    ''' <summary>Transmission Via Display Unit</summary>
    Public Property ViaDiplayUnit() As Boolean
      Get
        Return _ViaDpu
      End Get
      Set(ByVal Value As Boolean)
        _ViaDpu = Value
      End Set
    End Property

#End Region

#Region " Transfer Process "

    ''' <summary>
    ''' Process_LoadData()
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function Process_LoadData() As Boolean

      Dim Proc As String = String.Empty

      ' --------------------------------
      ' Reset Log
      ' --------------------------------

      With _LogSub
        .Clear()

        .AppendLine(ShortMessage.Separator(50, "*"c))
        .AppendLine(String.Format("   {0}", Def.ProcC28))
        .AppendLine(ShortMessage.Separator(50, "*"c))
        .AppendLine(System.DateTime.Now.ToString)

        _Log.AppendLine(_LogSub.ToString)
      End With

      ' --------------------------------
      ' Decode Firmware File
      ' --------------------------------

      With _LogSub
        .Clear()

        .AppendLine(ShortMessage.Separator(50, "-"c))
        .AppendLine(String.Format("   {0}", Defined.ProcessLoadData))
        .AppendLine(ShortMessage.Separator(50, "-"c))

        _Log.Append(_LogSub.ToString)
      End With

      Proc = Def.ProcLoadFileLdr

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)

      ' Must be set before each LoadData call, because Process_DecodeData stores its result
      ' according to this flag. The loader image is loaded first; if that fails, the application
      ' file is not read.
      _IsLdr = True

      If Not Me.LoadData(Config.PathFirmwareLoader) Then ' Load Loader File
        Return False
      End If

      Proc = Def.ProcLoadFileApp

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)

      _IsLdr = False

      If Not Me.LoadData(Config.PathFirmwareApplication) Then ' Load Application File
        Return False
      End If

      _Log.AppendLine()

      Return True
    End Function

    ''' <summary>
    ''' Process_DecodeData(String)
    ''' </summary>
    ''' <param name="Path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function Process_DecodeData(ByVal Path As String) As Boolean

      _Log.AppendLine(Def.ProcLoadFileDecode)

      Dim Lines() As String = Nothing

      Try
        ' A read failure is reported with the full exception text.
        Lines = File.ReadAllLines(Path, New UTF8Encoding(False))
      Catch ex As Exception
        UpdateFailMsg(ex.ToString)
        Return False
      End Try

      _Log.AppendLine(Def.ProcLoadFileMake)

      Dim Value As Byte = Convert.ToByte(0)
      Dim HexText As String = String.Empty
      Dim Data As New List(Of Byte)

      For i As Integer = 0 To Lines.Length - 1

        ' The first empty or short line ends decoding; later lines are ignored and the bytes
        ' gathered so far are kept. A line needs at least 16 characters so that at least one
        ' character follows the skipped prefix.
        If String.IsNullOrEmpty(Lines(i)) OrElse Lines(i).Length < 16 Then
          Exit For
        End If

        ' The first 15 characters of each line are not data, so hex pairs start at index 15. For
        ' example, a line of 15 + 32 characters gives 16 bytes.
        HexText = Lines(i).Substring(15)

        ' Length >> 1 drops an odd trailing character: 5 hex characters give 2 bytes.
        For j As Integer = 0 To (HexText.Length >> 1) - 1
          ' One invalid pair rejects the whole file and neither buffer is changed. HexNumber also
          ' allows white space around a pair, so " A" parses.
          If Not Byte.TryParse(HexText.Substring(j * 2, 2), NumberStyles.HexNumber, Nothing, Value) Then
            UpdateFailMsg(Defined.FailureInvalidFileData)
            Return False
          End If

          Data.Add(Value)
        Next
      Next

      ' A file whose first line is empty or short leaves a zero-length array, not Nothing.
      If _IsLdr Then
        _LdrData = Data.ToArray
      Else
        _AppData = Data.ToArray
      End If

      Return True
    End Function

    ''' <summary>
    ''' Process_ApplicationTransmission()
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function Process_ApplicationTransmission() As Boolean

      ' --------------------------------
      ' Reset Log
      ' --------------------------------

      With _LogSub
        .Clear()

        .AppendLine(ShortMessage.Separator(50, "-"c))
        .AppendLine(String.Format("   {0}", Defined.ProcessApplication))
        .AppendLine(ShortMessage.Separator(50, "-"c))

        _Log.Append(_LogSub.ToString)
      End With

      ' --------------------------------
      ' Application Firmware Transmission
      ' --------------------------------

      ' ------------------------------------
      ' 1. Try Communication Config Check
      ' ------------------------------------

      If Not ScanCommConfig() Then
        ' IsAborted decides between the abort message and the failure message; the same split is
        ' used after each step below.
        If _Stp.IsAborted Then
          UpdateFailMsg(Defined.ProcessAborted)
        Else
          UpdateFailMsg(Defined.FailureCommFailed)
        End If
        Return False
      End If

      ' ------------------------------------
      ' 2. Loader Boot
      ' ------------------------------------

      If Not BootFirstLoader() Then
        If _Stp.IsAborted Then
          UpdateFailMsg(Defined.ProcessAborted)
        Else
          UpdateFailMsg(Defined.FailureLoaderBoot)
        End If
        Return False
      End If

      _Log.AppendLine()

      ' Change Switch Loader Base Rate

      If _ViaDpu Then
        ' Both branches follow the choice made in WriteLoaderBootCommand: via the display unit the
        ' fixed index 7 was sent, otherwise the index of Config.LoaderBaudRate. The port rate is
        ' changed only after that boot command.
        _Ldr.Settings.BaudRate = ConfigM3.DefaultBaudRateLoaderBase
      Else
        _Ldr.Settings.BaudRate = Config.LoaderBaudRate
      End If

      Return True
    End Function

    ''' <summary>
    ''' Process_LoaderTransmission()
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function Process_LoaderTransmission() As Boolean

      ' --------------------------------
      ' Reset Log
      ' --------------------------------

      With _LogSub
        .Clear()

        .AppendLine(ShortMessage.Separator(50, "-"c))
        .AppendLine(String.Format("   {0}", Defined.ProcessLoader))
        .AppendLine(ShortMessage.Separator(50, "-"c))

        _Log.Append(_LogSub.ToString)
      End With

      ' --------------------------------
      ' Loader Firmware Transmission
      ' --------------------------------

      Dim TryCnt As Integer = Config.MaximumLoaderTryCount   ' Maximum Reset Process Count

      Dim Proc As String = String.Empty

      Dim WaitTime As Long = 0

      Dim b(Def.SendByteNum - 1) As Byte

      ' The header step sends the first ApplicationHeaderNum bytes of the application image.
      If _AppData.Length < Def.ApplicationHeaderNum Then
        UpdateFailMsg(Defined.FailureInvalidFileData)
        Return False
      End If

      ' ------------------------------------
      ' 1. Baud Rate Adjustment With Loader For Loader Program
      ' ------------------------------------

      WaitTime = Config.WaitTimeBaudRateAdjustmentEchoBack

      Proc = Def.ProcAdjBrFirstLdr       ' Process Name 

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)               ' Update Process Information

      b(0) = Def.BaudRateAdjCode
      ' _Verify is set before the byte is queued, so the echo is compared with this byte.
      _Verify = b(0)

      UpdateSendBuffer(b)

      If Not CommunicateLoader(WaitTime, TryCnt) Then ' Retry While Echoback Time Over
        If _Stp.IsAborted Then
          UpdateFailMsg(Defined.ProcessAborted)
        Else
          UpdateFailMsg(Defined.FailureCommFailed)
        End If
        Return False
      End If

      _Log.AppendLine()

      ' ------------------------------------
      ' Transmit Data For Loader Program
      ' ------------------------------------

      ' 2. Second Loader Data Transmission (Execute Until Second Loader Program Is Completed)

      WaitTime = Config.WaitTimeByteDataEchoBack ' Maximum Reply Wait Time

      Proc = Def.ProcSendSecondLdr    ' Process Name 

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)               ' Update Process Information

      ' Reset so that every loader byte except the last is checked.
      _IsLastByte = False

      ' MaximumPacketNum, the loop bound below, follows this length, so an empty loader image
      ' sends nothing.
      UpdateMaxPacketNum(_LdrData.Length)

      StartTransStopwatch(True) ' Start Transfer Stop watch 

      For i As Integer = 0 To MaximumPacketNum - 1

        ' The reply to the final loader byte is accepted whatever its value.
        _IsLastByte = (i = MaximumPacketNum - 1)

        ' ------------------------------------
        ' Communication With Loader
        ' ------------------------------------

        b(0) = _LdrData(i)
        _Verify = b(0)

        UpdateSendBuffer(b)

        If Not CommunicateLoader(WaitTime, TryCnt) Then ' Retry While Echoback Time Over
          If _Stp.IsAborted Then
            UpdateFailMsg(Defined.ProcessAborted)
          Else
            UpdateFailMsg(Defined.FailureCommFailed)
          End If
          Return False
        Else
          UpdatePacketCount()
        End If

      Next

      StopTransferStopwatch(False)  ' Stop Transfer Stop watch 

      _Log.AppendLine()

      ' ------------------------------------
      ' 3. Second Loader Boot Wait
      ' ------------------------------------

      WaitTime = Config.WaitTimeSecondLoaderBoot

      Proc = Def.ProcWaitSecondLdrBoot(WaitTime)

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)                 ' Update Process Information 

      ' A False result is only ever reported as an abort; there is no timeout failure here.
      If Not Wait(WaitTime, True) Then
        UpdateFailMsg(Defined.ProcessAborted)
        Return False
      End If

      _Log.AppendLine()

      ' ------------------------------------
      ' 4. Baud Rate Adjustment With Loader For Loader Program
      ' ------------------------------------

      WaitTime = Config.WaitTimeBaudRateAdjustmentEchoBack

      Proc = Def.ProcAdjBrSecondLdr      ' Process Name 

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)               ' Update Process Information

      _IsLastByte = False

      b(0) = Def.BaudRateAdjCode
      _Verify = b(0)

      UpdateSendBuffer(b)

      If Not CommunicateLoader(WaitTime, TryCnt) Then ' Retry While Echoback Time Over
        If _Stp.IsAborted Then
          UpdateFailMsg(Defined.ProcessAborted)
        Else
          UpdateFailMsg(Defined.FailureCommFailed)
        End If
        Return False
      End If

      _Log.AppendLine()

      ' ------------------------------------
      ' 5. Application Header Transmission (Execute Until Header Data Write Only)
      ' ------------------------------------

      WaitTime = Config.WaitTimeByteDataEchoBack ' Get Loader 2nd Data Reply Wait Time
      Proc = Def.ProcSendAppHeader          ' Process Name 

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)        ' Update Process Information

      ' Reset because the loader loop left it True; otherwise every application echo would pass
      ' unchecked.
      _IsLastByte = False

      ' Set Maximum Packet Number

      UpdateMaxPacketNum(_AppData.Length)

      For i As Integer = 0 To Def.ApplicationHeaderNum - 1

        ' ------------------------------------
        ' Communication With Loader
        ' ------------------------------------

        b(0) = _AppData(i)
        _Verify = b(0)

        UpdateSendBuffer(b)

        If Not CommunicateLoader(WaitTime, TryCnt) Then ' Retry While Echoback Time Over
          If _Stp.IsAborted Then
            UpdateFailMsg(Defined.ProcessAborted)
          Else
            UpdateFailMsg(Defined.FailureCommFailed)
          End If
          Return False
        Else
          UpdatePacketCount()
        End If
      Next

      _Log.AppendLine()

      ' ------------------------------------
      ' 6. Flash Memory Erase Wait
      ' ------------------------------------

      WaitTime = Config.WaitTimeFlashMemoryErase

      Proc = Def.ProcWaitFlSErase(WaitTime)        ' Process Name 

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)                 ' Update Process Information 

      If Not Wait(WaitTime, True) Then
        UpdateFailMsg(Defined.ProcessAborted)
        Return False
      End If

      _Log.AppendLine()

      ' ------------------------------------
      ' 7. Application Data Transmission (Execute Until Firmware File End)
      ' ------------------------------------

      WaitTime = Config.WaitTimeByteDataEchoBack ' Get Application Data Reply Wait Time

      Proc = Def.ProcSendppData       ' Process Name 

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)            ' Update Process Information

      ' Timing covers the data part only; the header bytes are not included.
      StartTransStopwatch(True)    ' Start Transfer Stop watch 

      ' Starts after the header so those 24 bytes are not sent twice; with 24 bytes or fewer
      ' nothing is sent here.
      For i As Integer = Def.ApplicationHeaderNum To MaximumPacketNum - 1

        ' ------------------------------------
        ' Communication With Loader
        ' ------------------------------------

        b(0) = _AppData(i)
        _Verify = b(0)

        UpdateSendBuffer(b)

        If Not CommunicateLoader(WaitTime, TryCnt) Then ' Retry While Echoback Time Over
          If _Stp.IsAborted Then
            UpdateFailMsg(Defined.ProcessAborted)
          Else
            UpdateFailMsg(Defined.FailureCommFailed)
          End If
          Return False
        Else
          UpdatePacketCount()
        End If

      Next

      StopTransferStopwatch(False)       ' Stop Transfer Stop watch 

      ' --------------------------------
      ' Add Result File
      ' --------------------------------

      _Log.AppendLine()

      Proc = Defined.ProcessCompleted

      With _LogSub
        .Clear()

        .AppendLine(ShortMessage.Separator(50, "-"c))
        .AppendLine(String.Format("   {0}", Proc))
        .AppendLine(ShortMessage.Separator(50, "-"c))
        .AppendLine(System.DateTime.Now.ToString)

        _Log.AppendLine(_LogSub.ToString)
      End With

      UpdateProcInfo(Proc)   ' Update Process Information

      ' ------------------------------------
      ' Save Log
      ' ------------------------------------

      If Config.IsLogged Then
        Dim LogErr As String = String.Empty

        ' A log save failure sets the failure message, but the transfer still returns True.
        If Not SaveLog(Config.PathLog, LogErr) Then
          UpdateFailMsg(LogErr)
        End If
      End If

      Return True
    End Function

    ''' <summary>
    ''' Judge Received Data
    ''' </summary>
    ''' <param name="Buf"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function Process_JudgeReceivedData(ByVal Buf() As Byte) As Boolean
      ' Only the first received byte is compared.
      Return _IsLastByte OrElse Buf(0) = _Verify
    End Function

    ''' <summary>
    ''' Judgement Communication Config With Application
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ScanCommConfig() As Boolean

      ' Tries four application baud rates in a fixed order: default base, current switch, default
      ' switch, current base. The first one that answers ends the scan. An abort ends it at once
      ' with False, and the caller tells abort from failure by IsAborted.
      Dim Cnt As Integer = 0
      Dim BaudRateValue As Integer = 0
      Dim Proc As String = String.Empty

      ' --------------------------------
      ' Communication Config Check Process
      ' --------------------------------

      Dim WaitTime As Long = Config.WaitTimeTestCommandReply

      _Stp.TransSettings.RS485ID = -1

      ' Check App Base Communication

      Cnt += 1

      ' The default rates come from ConfigM3, not from Config.
      BaudRateValue = ConfigM3.DefaultBaudRateAppBase
      Proc = Def.ProcAppComm(BaudRateValue, Defined.GetStep(Cnt, 4))
      _Log.AppendLine(String.Format("> {0}", Proc))
      UpdateProcInfo(Proc)                ' Update Process Information

      If CheckCommWithApplication(BaudRateValue, WaitTime) Then
        ' Logs 4 - Cnt skip lines for the untried steps so the step count always reaches four;
        ' after step 1 that is three lines.
        For i As Integer = 0 To 3 - Cnt
          Proc = Defined.ProcessSkip
          _Log.AppendLine(String.Format("> {0}", Proc))
          UpdateProcInfo(Proc)            ' Update Process Information
          Threading.Thread.Sleep(10)
        Next
        Return True
      Else
        If _Stp.IsAborted Then
          Return False
        End If
      End If

      ' Check Current App Switch Communication

      Cnt += 1

      BaudRateValue = _BrAppSwitch
      Proc = Def.ProcAppComm(BaudRateValue, Defined.GetStep(Cnt, 4))
      _Log.AppendLine(String.Format("> {0}", Proc))
      UpdateProcInfo(Proc)                ' Update Process Information

      If CheckCommWithApplication(BaudRateValue, WaitTime) Then
        For i As Integer = 0 To 3 - Cnt
          Proc = Defined.ProcessSkip
          _Log.AppendLine(String.Format("> {0}", Proc))
          UpdateProcInfo(Proc)            ' Update Process Information
          Threading.Thread.Sleep(10)
        Next
        Return True
      Else
        If _Stp.IsAborted Then
          Return False
        End If
      End If

      ' Check Default App Switch Communication

      Cnt += 1

      BaudRateValue = ConfigM3.DefaultBaudRateAppSwitch
      Proc = Def.ProcAppComm(BaudRateValue, Defined.GetStep(Cnt, 4))
      _Log.AppendLine(String.Format("> {0}", Proc))
      UpdateProcInfo(Proc)                ' Update Process Information

      If CheckCommWithApplication(BaudRateValue, WaitTime) Then
        For i As Integer = 0 To 3 - Cnt
          Proc = Defined.ProcessSkip
          _Log.AppendLine(String.Format("> {0}", Proc))
          UpdateProcInfo(Proc)            ' Update Process Information
          Threading.Thread.Sleep(10)
        Next
        Return True
      Else
        If _Stp.IsAborted Then
          Return False
        End If
      End If

      ' Check Current App Base Communication

      Cnt += 1

      BaudRateValue = _BrAppBase
      Proc = Def.ProcAppComm(BaudRateValue, Defined.GetStep(Cnt, 4))
      _Log.AppendLine(String.Format("> {0}", Proc))
      UpdateProcInfo(Proc)                ' Update Process Information

      If CheckCommWithApplication(BaudRateValue, WaitTime) Then
        Return True
      Else
        If _Stp.IsAborted Then
          Return False
        End If
      End If

      Return False
    End Function

    ''' <summary>
    ''' First Loader Boot
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BootFirstLoader() As Boolean

      Dim WaitTime As Long = 0

      Dim Proc As String = String.Empty

      ' Only the motor driver and AMB control boards can be switched; any other index fails before
      ' anything is sent.
      Select Case _DevIndex
        Case DeviceC28Index.MotorDriver, DeviceC28Index.AmbControl
        Case Else
          UpdateFailMsg(Def.FailTargetDevice)
          Return False
      End Select

      ' ------------------------------------
      '  Set Loader Boot Command Of Write Parameter
      ' ------------------------------------
      Proc = Def.ProcSwitchFirstLdr       ' Process Name 
      _Log.AppendLine(String.Format("> {0}", Proc))
      UpdateProcInfo(Proc)               ' Update Process Information

      If Not WriteLoaderBootCommand(_DevIndex) Then ' Set Loader Boot Process
        If _Stp.IsAborted Then
          UpdateFailMsg(Defined.ProcessAborted)
        Else
          UpdateFailMsg(Defined.FailureLoaderBoot)
        End If
        Return False
      End If

      ' ------------------------------------
      '  Wait For First Loader Application Boot
      ' ------------------------------------

      WaitTime = Config.WaitTimeFirstLoaderBoot

      Proc = Def.ProcWaitFirstLdrBoot(WaitTime) ' Process Name 

      _Log.AppendLine(String.Format("> {0}", Proc))

      UpdateProcInfo(Proc)                 ' Update Process Information

      ' Waiting For Loader Boot (Do Not Check Receive Buffer)

      If Not Wait(WaitTime, True) Then
        UpdateFailMsg(Defined.ProcessAborted)
        Return False
      End If

      Return True
    End Function

    ''' <summary>
    ''' Write Loader Boot Command For Boot Loader
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WriteLoaderBootCommand(ByVal Index As DeviceC28Index) As Boolean

      ' The index sent to the board is the position of the configured rate in BaudRate.Values, so
      ' that list must follow the order of BaudRateIndex.
      Dim BrIndex As Integer = Array.IndexOf(BaudRate.Values, Config.LoaderBaudRate)

      If _ViaDpu Then
        ' Via the display unit the configured loader rate is not used and index 7 is always sent.
        BrIndex = 7
      End If

      ' Set Loader Boot Command Of Write Parameter

      Select Case Index
        Case DeviceC28Index.MotorDriver
          _Stp.Data.LoaderBootMtr.SetWriteParamBaudRateIndex(CType(BrIndex, BaudRateIndex))
          _Stp.SendOnce(ProcessIndex.WriteLoaderBootMtr, -1)
          ' The result reflects the write state after this single send.
          Return _Stp.Data.LoaderBootMtr.IsWriteSucceeded

        Case DeviceC28Index.AmbControl
          _Stp.Data.LoaderBootAmb.SetWriteParamBaudRateIndex(CType(BrIndex, BaudRateIndex))
          _Stp.SendOnce(ProcessIndex.WriteLoaderBootAmb, -1)
          Return _Stp.Data.LoaderBootAmb.IsWriteSucceeded

        Case Else
          Return False
      End Select

    End Function

#End Region

  End Class

  ''' <summary>Firmware Transmission For C28 Motor Driver</summary>
  Public Class TransC28Mtr
    Inherits TransC28

    ''' <summary>
    ''' ctor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      MyBase.New(DeviceC28Index.MotorDriver)
    End Sub

  End Class

  ''' <summary>Firmware Transmission For C28 AMB Control</summary>
  Public Class TransC28Amb
    Inherits TransC28

    ''' <summary>Firmware Instance: For Property Grid</summary>
    Public Shadows Config As ConfigC28Amb

    ''' <summary>
    ''' ctor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      MyBase.New(DeviceC28Index.AmbControl)
      ' Replaces the ConfigC28 the base constructor created. Base methods still read MyBase.Config
      ' until Transfer copies this one over.
      Config = New ConfigC28Amb
    End Sub

    ''' <summary>
    ''' Transfer()
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Function Transfer() As Boolean
      ' Shadows, not Overrides: a call through a TransC28 reference runs the base Transfer and
      ' skips this copy, so the AMB settings would not be used.
      MyBase.Config = Config
      Return MyBase.Transfer()
    End Function

  End Class

End Namespace

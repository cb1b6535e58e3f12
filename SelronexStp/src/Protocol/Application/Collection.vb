' Keeps one live instance of each protocol message object the application uses, grouped by command
' family and by generation namespace (Char, N0, N1, N3, N6, N7, N9, AmbHandle), so callers reach
' any message through a single object. The constructor first sizes the four array fields, then
' Initialize builds every instance. Clear later resets those same instances in place by calling
' each one's Initialize, or Clear for the nested AmbHandle collection. Because the fields are
' public and Clear dereferences every one, Initialize must have run, which the constructor
' ensures, and no field may be set to Nothing before Clear. Importing System.Array lets the
' constructor call Resize without qualifying it.
Imports System.Array

Namespace Protocol.Application

''' <summary>
''' The members are public fields, not properties, so callers read and replace the message objects
''' directly. Whatever instance a field holds when Clear runs is the one that gets reset.
''' </summary>
Public Class Collection

#Region "First Generation"
#Region "Manual mode"
    ''' <summary>
    ''' Nothing until the constructor's Resize call, which gives it three slots. Initialize then
    ''' puts a new Base.Manual in each of indexes 0, 1 and 2.
    ''' </summary>
    Public Manual() As Protocol.Base.Manual
#End Region
#Region "DPU Controle Commands"
    ''' <summary>
    ''' There is one instance per message type. Initialize creates these and Clear resets them
    ''' without replacing the references, so code that cached one of these objects keeps using the
    ''' live instance after Clear.
    ''' </summary>
    Public DcsCtrlR As Protocol.Char.DcsCtrlR
    Public DcsCtrlW As Protocol.Char.DcsCtrlW
    Public MeasureD As Protocol.Char.MeasureD
    Public PumpOperation As Protocol.Char.PumpOperation
    Public FailMessage As Protocol.Char.FailMessage
    Public DcsPumpR As Protocol.Char.DcsPumpR
    Public DcsPumpW As Protocol.Char.DcsPumpW
#End Region
#Region "EPX / MAG 6000 Controle Commands"
    Public DrvCommand As Protocol.Char.DriverOperation
    Public DrvStatus49 As Protocol.Char.DrvStatus49
    Public DrvStatus As Protocol.Char.DrvStatus
    Public LedOutput As Protocol.Char.LedOutput
    Public ModFonct As Protocol.Char.ModFonct
#End Region
#Region "DSP Controle Commands"
    Public DspConfig49 As Protocol.Char.DspConfig49
    Public OscilloSetting As Protocol.Char.OscilloSetting
    Public OscilloData As Protocol.Char.OscilloData
    Public OscilloStop As Protocol.Char.OscilloStop
    Public DspConfigR As Protocol.Char.DspConfigR
    Public DspConfigW As Protocol.Char.DspConfigW
    Public DspMemory As Protocol.Char.DspMemory
    Public RunInfo49 As Protocol.Char.RunInfo49
    Public Test As Protocol.Char.Test
    Public VersionService As Protocol.Char.VersionService
    Public VersionUser As Protocol.Char.VersionUser
    Public DriverReset As Protocol.Char.DriverReset
    ' Added from P035/P037/P062
    Public Counter As Protocol.Char.Counter
    Public SetPoint As Protocol.Char.SetPoint
    Public MotorTemp As Protocol.Char.MotorTemp
    Public UserSettings As Protocol.Char.UserSettings
    Public Events As Protocol.Char.Events
#End Region
#Region "SMC65 Controle Commands"
    ' Added from P035
    Public SpeedSetPoint As Protocol.Char.SpeedSetPoint
    Public DcsCtrl35 As Protocol.Char.DcsCtrl35
    Public AmpliRotorTemp As Protocol.Char.AmpliRotorTemp
    Public DcsPump35 As Protocol.Char.DcsPump35
#End Region
#Region "SMC80 Controle Commands"
    ' Added from P057
    Public Rtc_S2M As Protocol.Char.Rtc_S2M
    Public ModFonctWithWarning As Protocol.Char.ModFonctWithWarning
    Public SaveP049DspConfigEEPROM As Protocol.Char.SaveP049DspConfigEEPROM
#End Region
#Region "SMC90 & DM90 & DM120 & DM170 Commands"
    ' Added from P058
    Public DcsCtrl59 As Protocol.Char.DcsCtrl59
    Public TestBox As Protocol.Char.TestBox
    Public DcsPump59 As Protocol.Char.DcsPump59
    Public RCommandTMS As Protocol.Char.RCommandTMS
#End Region
#Region "SMC100, SMC160, DM110, DM120 Commands"
    ' Added from P045
    Public CtrlRecordEx As Protocol.Char.CtrlRecordEx
    Public PumpRecordEx As Protocol.Char.PumpRecordEx
    Public Rtc As Protocol.Char.Rtc
#End Region
#Region "SMC90(B) DM90/DM120(B) Commands"
    ' Added from P059
    Public DcsCtrl49 As Protocol.Char.DcsCtrl49
    Public DcsPump49 As Protocol.Char.DcsPump49
#End Region
#Region "Power Management Commands"
    ' Added from P064
    Public CommandMotorResister As Protocol.Char.CommandMotorResister
#End Region
#Region "DM90B / DM120B / DM170 / iDX Commands"
    ' Added from P065
    Public RecordExS2M As Protocol.Char.RecordExS2M
#End Region
#Region "DSP Loader Commands"
    Public DspLoader As Protocol.Char.DspLoader
    'Added from P077
    Public DspParamLoader As Protocol.Char.DspParamUpdate
#End Region
#Region "H8 Boot Command"
    'Added from P77
    Public BootH8 As Protocol.Char.BootH8
#End Region
#Region "Flash Memory Commands"
    ' Added from P035
    Public Flash As Protocol.Char.Flash
#End Region
#Region "DCS Command for 64 byte package"
    Public DcsPump64 As Protocol.Char.DcsPumpP064
#End Region
#Region "Special Functions"
    ' Option Functions
    Public OptionFunc As Protocol.Char.OptionFunc
#End Region

#Region "Measure Commands"
    Public Measure As Protocol.Char.Measure
#End Region
#Region "Memory Commands"
    ''' <summary>
    ''' Three slots, sized and filled the same way as Manual. MemEeprom and MemSharedMemory below
    ''' are separate Memory objects, not elements of this array.
    ''' </summary>
    Public Memory() As Protocol.Char.Memory
    ' EEPROM & RAM commands
    ' Added from P051
    Public MemAutotest As Protocol.Char.MemoryAutotest
    ''' <summary>
    ''' Same type as the Memory array elements but a distinct object, so filling or clearing it
    ''' leaves Memory(0) to Memory(2) untouched, and the reverse.
    ''' </summary>
    Public MemEeprom As Protocol.Char.Memory
    'RAM SharedMemory commands
    Public MemSharedMemory As Protocol.Char.Memory

    ''' <summary>
    ''' Initialize builds this one with a Nothing constructor argument, unlike the parameterless
    ''' types declared around it.
    ''' </summary>
    Public MemMtrDrvPolling As Protocol.Char.MemoryMtrDrvPolling

    'RAM SharedMemory Item
    Public MemEtmsId As Protocol.Char.MemoryEtmsId

    'RAM SharedMemory Item
    Public MemExtTmsOutDevConfig As Protocol.Char.MemoryEtmsOutDevConfig
    Public MemExtTmsInDevConfig As Protocol.Char.MemoryEtmsInDevConfig
    Public MemEtmsCycle As Protocol.Char.MemoryEtmsCycle
    Public MemEtmsStatus As Protocol.Char.MemoryEtmsStatus
    Public MemEtmsOutput As Protocol.Char.MemoryEtmsOutputRequest
    Public MemEtmsReconfig As Protocol.Char.MemoryEtmsReconfigRequest

    ''' <summary>
    ''' Same two types as the MemExtTms pair above. Initialize passes True when building this pair
    ''' and False for the other, and that flag is the only difference in how the two pairs are
    ''' constructed.
    ''' </summary>
    Public MemIntTmsOutDevConfig As Protocol.Char.MemoryEtmsOutDevConfig
    Public MemIntTmsInDevConfig As Protocol.Char.MemoryEtmsInDevConfig

    'RAM SharedMemory Item
    Public InternalRtmpStatus As Protocol.Char.InternalRtmpStatus

    'RAM SharedMemory Item
    Public MemMtrSpeedAdjust As Protocol.Char.MemoryMtrSpeedAdjust

    Public RemTestP049 As Protocol.Char.RemTestP049

#End Region

    ''' <summary>
    ''' These two still sit inside the First Generation region, after the Memory Commands region
    ''' closes, and they come from the same Protocol.Char namespace.
    ''' </summary>
    Public Condition As Protocol.Char.Condition
    Public EventsWithTime As Protocol.Char.EventsWithTime
#End Region
#Region "Generation 0 Collection"
    ''' <summary>
    ''' Generation 0 types come from Protocol.N0. Initialize names them as N0.X, which resolves
    ''' through the enclosing Protocol namespace.
    ''' </summary>
    Public Vibration As Protocol.N0.Vibration
    Public Events100WithTime As Protocol.N0.Events100WithTime
    Public SpeedWithLimit As Protocol.N0.SpeedWithLimit
    Public TmsOption As Protocol.N0.TmsOption
    Public ProfibusAddress As Protocol.N0.ProfibusAddress
    Public SecondSpeedOption As Protocol.N0.SecondSpeedOption
    Public SpeedSelection As Protocol.N0.SpeedSelection
    Public RuntimeSpeed As Protocol.N0.RuntimeSpeed
    Public VibrationWithPeak As Protocol.N0.VibrationWithPeak
    Public EtmsOutDevConfig As Protocol.N0.EtmsOutDevConfig
    Public EtmsMeasure As Protocol.N0.EtmsMeasure
    Public ComPortSettingN0 As Protocol.N0.ComPortSetting
    Public AtmsOutDevConfig As Protocol.N0.AtmsOutDevConfig
    Public AtmsMeasure As Protocol.N0.AtmsMeasure
#End Region
#Region "Generation 1 Collection"
    Public RunInfo63 As Protocol.N1.RunInfo63
    Public Checksum0 As Protocol.N1.Checksum0
    Public AccelBrakeTime As Protocol.N1.AccelBrakeTime
    Public HistoryWithInfo As Protocol.N1.HistoryWithInfo
    Public PumpIdentification As Protocol.N1.PumpIdentification
    Public ResidenceDistribution As Protocol.N1.ResidenceDistribution
    Public Checksum1 As Protocol.N1.Checksum1
    Public RunInfo89 As Protocol.N1.RunInfo89
    Public Threshold89 As Protocol.N1.Threshold89
    Public PumpIdTable As Protocol.N1.PumpIdTable
    ''' <summary>
    ''' Initialize constructs this with the argument -1. Clear resets it through its parameterless
    ''' Initialize and does not supply that argument again.
    ''' </summary>
    Public FailureRecorder89 As Protocol.N1.FailureRecorder89
    Public ChecksumBlock As Protocol.N1.ChecksumBlock
    Public AutotestStatus89 As Protocol.N1.AutotestStatus89
#End Region
#Region "Generation 3 Collection"
    Public AmbTuningCmd As Protocol.N3.AmbTuningCommand
    Public AmbDeLevitate As Protocol.N3.AmbDelevitateCommand
    Public AmbLevitate As Protocol.N3.AmbLevitateCommand
    Public AmbPeakHold As Protocol.N3.AmbPeakHold
    Public AmbTuningParam As Protocol.N3.AmbTuningParameter
    Public AmbScope89 As Protocol.N3.AmbScope89
#End Region
#Region "Generation 6 Collection"
    Public EtmsStatus As Protocol.N6.EtmsStatus
    Public EtmsConfig As Protocol.N6.EtmsConfig
    Public EtmsRomConfig As Protocol.N6.EtmsRomConfig
    'Added from P075
    Public EtmsHistory As Protocol.N6.EtmsHistoryInfo
    Public EtmsCtrlInfo As Protocol.N6.EtmsHistoryControl
#End Region
#Region "Generation 7 Collection"
    Public DpuRunningInfo As Protocol.N7.DpuRunningInfo
    Public WarningSetting As Protocol.N7.WarningSetting
    Public ComPortSettingN7 As Protocol.N7.ComPortSetting
    Public ComPortSettingFull As Protocol.N7.ComPortSettingFull
    Public EtmsInDevInfo As Protocol.N7.EtmsInDevInfo
    Public EtmsOutDevInfo As Protocol.N7.EtmsOutDevInfo
    Public EtmsOutDevControl As Protocol.N7.EtmsOutDevControl
    Public RotorTempVisible As Protocol.N7.RotorTempVisible
#End Region
#Region "Generation 9 Collection"
    Public ForcedReboot As Protocol.N9.ForcedReboot

    ' Added from P74
    Public LoaderBootSpv As Protocol.N9.LoaderBootSpv
    Public LoaderBootMtr As Protocol.N9.LoaderBootMtr
    Public LoaderBootAmb As Protocol.N9.LoaderBootAmb

    ''' <summary>
    ''' Three slots, sized by the constructor and filled by Initialize. RamSharedMemory,
    ''' RamMtrDrvPolling and RamEeprom are three further RamImage objects kept outside this array,
    ''' so resetting the array does not reach them.
    ''' </summary>
    Public RamImage() As Protocol.N9.RamImage
    Public RamSharedMemory As Protocol.N9.RamImage
    Public RamMtrDrvPolling As Protocol.N9.RamImage
    Public RamEeprom As Protocol.N9.RamImage

    Public EepromDirect As Protocol.N9.EepromDirect
    ''' <summary>
    ''' Three slots like RamImage. EepromDirect is a different type and is not part of this array.
    ''' </summary>
    Public EepromImage() As Protocol.N9.EepromImage

    Public BaudRateSwitch As Protocol.N9.BaudRateSwitch
    Public OperationPort As Protocol.N9.OperationPortSwitch
    Public CommCount As Protocol.N9.CommCount

    ' Added for I/O Test
    Public RemoteOutputTest As Protocol.N9.RemoteOutputTest
    Public RemoteInputTest As Protocol.N9.RemoteInputTest
    Public LedOutputTest As Protocol.N9.LedOutputTest
    Public TmsOutputTest As Protocol.N9.TmsOutputTest
    Public OptionInputTest As Protocol.N9.OptionInputTest

    'Service key
    Public ServiceKey As Protocol.N9.ServiceKey

    'Generation
    Public Generation As Protocol.N9.Generation

    Public DebugModeSwitch As Protocol.N9.DebugModeSwitch

    Public DebugGlobal As Protocol.N9.DebugGlobalVariableAccess
    Public DebugWatchDog As Protocol.N9.DebugWatchDogControl
#End Region
#Region "AmbHandle Collection"
    ''' <summary>
    ''' A nested collection with its own lifecycle. It is created in Initialize, but Clear resets it
    ''' through its Clear method rather than Initialize.
    ''' </summary>
    Public AmbHandle As Protocol.AmbHandle.Collection
#End Region
#Region "Constructeur"

    ''' <summary>
    ''' Leaves every field and array element non-Nothing, so Clear can be called as soon as
    ''' construction returns.
    ''' </summary>
    Public Sub New()
        ' Resize must come before Initialize, because Initialize loops up to Length - 1 and a
        ' still-Nothing array would throw NullReferenceException on Length. Array.Resize on a
        ' Nothing array creates a new one, so each array becomes length 3 with Nothing in every
        ' slot, and the loops then fill i = 0, 1, 2.
        Resize(Manual, 3)
        Resize(Memory, 3)
        Resize(RamImage, 3)
        Resize(EepromImage, 3)
        Initialize()
    End Sub
#End Region

#Region "Initialisation"

    ''' <summary>
    ''' Assigns a fresh object to every field, discarding the previous instances, so references
    ''' taken earlier by other code keep pointing at the old objects. Array lengths are not changed
    ''' here, so a later call refills each array at whatever length it already has, which is 3 after
    ''' construction.
    ''' </summary>
    Public Sub Initialize()
        ' Uses the array's current Length, so the count follows the size set by Resize, not a
        ' hard-coded number.
        For i = 0 To Manual.Length - 1
            Manual(i) = New Base.Manual
        Next
        ' Char is bracketed because it is a Visual Basic keyword. Inside Protocol.Application,
        ' [Char] resolves to the Protocol.Char namespace named in the field declarations.
        DcsCtrlR = New [Char].DcsCtrlR
        DcsCtrlW = New [Char].DcsCtrlW
        MeasureD = New [Char].MeasureD
        PumpOperation = New [Char].PumpOperation
        FailMessage = New [Char].FailMessage
        DcsPumpR = New [Char].DcsPumpR
        DcsPumpW = New [Char].DcsPumpW
        DrvCommand = New [Char].DriverOperation
        DrvStatus49 = New [Char].DrvStatus49
        DrvStatus = New [Char].DrvStatus
        LedOutput = New [Char].LedOutput
        ModFonct = New [Char].ModFonct
        DspConfig49 = New [Char].DspConfig49
        OscilloSetting = New [Char].OscilloSetting
        OscilloData = New [Char].OscilloData()
        OscilloStop = New [Char].OscilloStop
        DspConfigR = New [Char].DspConfigR
        DspConfigW = New [Char].DspConfigW
        DspMemory = New [Char].DspMemory
        RunInfo49 = New [Char].RunInfo49
        Test = New [Char].Test
        VersionService = New [Char].VersionService
        VersionUser = New [Char].VersionUser
        DriverReset = New [Char].DriverReset
        Counter = New [Char].Counter
        SetPoint = New [Char].SetPoint
        MotorTemp = New [Char].MotorTemp
        UserSettings = New [Char].UserSettings
        Events = New [Char].Events
        SpeedSetPoint = New [Char].SpeedSetPoint
        DcsCtrl35 = New [Char].DcsCtrl35
        AmpliRotorTemp = New [Char].AmpliRotorTemp
        DcsPump35 = New [Char].DcsPump35
        Rtc_S2M = New [Char].Rtc_S2M
        ModFonctWithWarning = New [Char].ModFonctWithWarning
        SaveP049DspConfigEEPROM = New [Char].SaveP049DspConfigEEPROM
        DcsCtrl59 = New [Char].DcsCtrl59
        TestBox = New [Char].TestBox
        DcsPump59 = New [Char].DcsPump59
        RCommandTMS = New [Char].RCommandTMS
        CtrlRecordEx = New [Char].CtrlRecordEx
        PumpRecordEx = New [Char].PumpRecordEx
        Rtc = New [Char].Rtc
        DcsCtrl49 = New [Char].DcsCtrl49
        DcsPump49 = New [Char].DcsPump49
        CommandMotorResister = New [Char].CommandMotorResister
        RecordExS2M = New [Char].RecordExS2M
        DspLoader = New [Char].DspLoader
        DspParamLoader = New [Char].DspParamUpdate
        BootH8 = New [Char].BootH8
        Flash = New [Char].Flash
        DcsPump64 = New [Char].DcsPumpP064
        OptionFunc = New [Char].OptionFunc
        Measure = New [Char].Measure
        ' Fills the three Memory slots. The standalone Memory fields are created separately just
        ' below.
        For i = 0 To Memory.Length - 1
            Memory(i) = New [Char].Memory
        Next
        MemAutotest = New [Char].MemoryAutotest
        MemEeprom = New [Char].Memory()
        MemSharedMemory = New [Char].Memory
        ' Passes Nothing explicitly because this type's constructor takes an argument. Clear later
        ' resets the object through Initialize without one.
        MemMtrDrvPolling = New [Char].MemoryMtrDrvPolling(Nothing)
        Condition = New [Char].Condition()
        EventsWithTime = New [Char].EventsWithTime
        MemEtmsId = New [Char].MemoryEtmsId

        ' External pair, built with False. The internal pair further down uses the same types with
        ' True.
        MemExtTmsOutDevConfig = New [Char].MemoryEtmsOutDevConfig(False)
        MemExtTmsInDevConfig = New [Char].MemoryEtmsInDevConfig(False)

        MemEtmsCycle = New [Char].MemoryEtmsCycle
        MemEtmsStatus = New [Char].MemoryEtmsStatus
        MemEtmsOutput = New [Char].MemoryEtmsOutputRequest
        MemEtmsReconfig = New [Char].MemoryEtmsReconfigRequest

        ' Internal pair, built with True. These are separate objects from the external pair, so
        ' each pair is cleared independently.
        MemIntTmsOutDevConfig = New [Char].MemoryEtmsOutDevConfig(True)
        MemIntTmsInDevConfig = New [Char].MemoryEtmsInDevConfig(True)
        InternalRtmpStatus = New [Char].InternalRtmpStatus
        MemMtrSpeedAdjust = New [Char].MemoryMtrSpeedAdjust
        RemTestP049 = New [Char].RemTestP049
        Vibration = New N0.Vibration()
        Events100WithTime = New N0.Events100WithTime()
        SpeedWithLimit = New N0.SpeedWithLimit()
        TmsOption = New N0.TmsOption()
        ProfibusAddress = New N0.ProfibusAddress()
        SecondSpeedOption = New N0.SecondSpeedOption
        SpeedSelection = New N0.SpeedSelection()
        RuntimeSpeed = New N0.RuntimeSpeed()
        VibrationWithPeak = New N0.VibrationWithPeak()
        EtmsOutDevConfig = New N0.EtmsOutDevConfig()
        EtmsMeasure = New N0.EtmsMeasure()
        ComPortSettingN0 = New N0.ComPortSetting
        AtmsOutDevConfig = New N0.AtmsOutDevConfig
        AtmsMeasure = New N0.AtmsMeasure
        RunInfo63 = New N1.RunInfo63
        Checksum0 = New N1.Checksum0
        AccelBrakeTime = New N1.AccelBrakeTime()
        HistoryWithInfo = New N1.HistoryWithInfo()
        PumpIdentification = New N1.PumpIdentification()
        ResidenceDistribution = New N1.ResidenceDistribution
        Checksum1 = New N1.Checksum1
        RunInfo89 = New N1.RunInfo89
        Threshold89 = New N1.Threshold89
        PumpIdTable = New N1.PumpIdTable
        ' The only constructor call in this block that takes a numeric argument. Changing -1
        ' changes how the object starts out but not how Clear resets it.
        FailureRecorder89 = New N1.FailureRecorder89(-1)
        ChecksumBlock = New N1.ChecksumBlock
        AutotestStatus89 = New N1.AutotestStatus89
        AmbTuningCmd = New N3.AmbTuningCommand
        AmbDeLevitate = New N3.AmbDelevitateCommand
        AmbLevitate = New N3.AmbLevitateCommand
        AmbPeakHold = New N3.AmbPeakHold
        AmbTuningParam = New N3.AmbTuningParameter
        AmbScope89 = New N3.AmbScope89
        EtmsStatus = New N6.EtmsStatus
        EtmsConfig = New N6.EtmsConfig
        EtmsRomConfig = New N6.EtmsRomConfig
        EtmsHistory = New N6.EtmsHistoryInfo
        EtmsCtrlInfo = New N6.EtmsHistoryControl
        DpuRunningInfo = New N7.DpuRunningInfo
        WarningSetting = New N7.WarningSetting
        ComPortSettingN7 = New N7.ComPortSetting
        ComPortSettingFull = New N7.ComPortSettingFull
        EtmsInDevInfo = New N7.EtmsInDevInfo
        EtmsOutDevInfo = New N7.EtmsOutDevInfo
        EtmsOutDevControl = New N7.EtmsOutDevControl
        RotorTempVisible = New N7.RotorTempVisible
        ForcedReboot = New N9.ForcedReboot

        ' These N9 types are written with the full Protocol prefix. They name the same namespace
        ' as the N9.ForcedReboot line above, so either form builds the same type.
        LoaderBootSpv = New Protocol.N9.LoaderBootSpv
        LoaderBootMtr = New Protocol.N9.LoaderBootMtr
        LoaderBootAmb = New Protocol.N9.LoaderBootAmb

        ' Fills RamImage(0) to RamImage(2). The next three lines create the separate RamImage
        ' objects that the array loop does not cover.
        For i = 0 To RamImage.Length - 1
            RamImage(i) = New Protocol.N9.RamImage
        Next
        RamEeprom = New Protocol.N9.RamImage
        RamSharedMemory = New Protocol.N9.RamImage
        RamMtrDrvPolling = New Protocol.N9.RamImage

        EepromDirect = New Protocol.N9.EepromDirect
        ' Fills EepromImage(0) to EepromImage(2) after EepromDirect, following the same sizing
        ' rule as the other arrays.
        For i = 0 To EepromImage.Length - 1
            EepromImage(i) = New Protocol.N9.EepromImage
        Next

        BaudRateSwitch = New Protocol.N9.BaudRateSwitch
        OperationPort = New Protocol.N9.OperationPortSwitch
        CommCount = New Protocol.N9.CommCount

        RemoteOutputTest = New Protocol.N9.RemoteOutputTest
        RemoteInputTest = New Protocol.N9.RemoteInputTest
        LedOutputTest = New Protocol.N9.LedOutputTest
        TmsOutputTest = New Protocol.N9.TmsOutputTest
        OptionInputTest = New Protocol.N9.OptionInputTest

        ServiceKey = New Protocol.N9.ServiceKey
        Generation = New Protocol.N9.Generation
        DebugModeSwitch = New Protocol.N9.DebugModeSwitch

        DebugGlobal = New Protocol.N9.DebugGlobalVariableAccess
        DebugWatchDog = New Protocol.N9.DebugWatchDogControl
        ' Created last. Its own Clear is what the outer Clear calls, rather than Initialize.
        AmbHandle = New Protocol.AmbHandle.Collection
    End Sub
#End Region

#Region "Effacement"

    ''' <summary>
    ''' Resets each existing object through its own Initialize instead of replacing it, so
    ''' references obtained earlier remain valid and show the reset state. Every field and array
    ''' element must be non-Nothing. A Nothing one throws NullReferenceException at that call and
    ''' leaves every later field unreset. Array lengths are kept as they are.
    ''' </summary>
    Public Sub Clear()
        ' Walks the current Length. After construction that is 3, so Manual(0), Manual(1) and
        ' Manual(2) are reset.
        For i = 0 To Manual.Length - 1
            Manual(i).Initialize()
        Next
        DcsCtrlR.Initialize()
        DcsCtrlW.Initialize()
        MeasureD.Initialize()
        PumpOperation.Initialize()
        FailMessage.Initialize()
        DcsPumpR.Initialize()
        DcsPumpW.Initialize()
        DrvCommand.Initialize()
        DrvStatus49.Initialize()
        DrvStatus.Initialize()
        LedOutput.Initialize()
        ModFonct.Initialize()
        DspConfig49.Initialize()
        OscilloSetting.Initialize()
        OscilloData.Initialize()
        OscilloStop.Initialize()
        DspConfigR.Initialize()
        DspConfigW.Initialize()
        DspMemory.Initialize()
        RunInfo49.Initialize()
        Test.Initialize()
        VersionService.Initialize()
        VersionUser.Initialize()
        DriverReset.Initialize()

        Counter.Initialize()
        SetPoint.Initialize()
        MotorTemp.Initialize()
        UserSettings.Initialize()
        Events.Initialize()

        SpeedSetPoint.Initialize()
        DcsCtrl35.Initialize()
        AmpliRotorTemp.Initialize()
        DcsPump35.Initialize()

        Rtc_S2M.Initialize()
        ModFonctWithWarning.Initialize()
        SaveP049DspConfigEEPROM.Initialize()

        DcsCtrl59.Initialize()
        TestBox.Initialize()
        DcsPump59.Initialize()
        RCommandTMS.Initialize()

        CtrlRecordEx.Initialize()
        PumpRecordEx.Initialize()
        Rtc.Initialize()

        DcsCtrl49.Initialize()
        DcsPump49.Initialize()
        CommandMotorResister.Initialize()
        RecordExS2M.Initialize()
        DspLoader.Initialize()
        DspParamLoader.Initialize()
        BootH8.Initialize()
        Flash.Initialize()
        DcsPump64.Initialize()
        OptionFunc.Initialize()

        Measure.Initialize()
        ' Resets only the array elements. MemEeprom and MemSharedMemory follow separately because
        ' they are not in the array.
        For i = 0 To Memory.Length - 1
            Memory(i).Initialize()
        Next

        MemEeprom.Initialize()
        MemSharedMemory.Initialize()
        MemAutotest.Initialize()
        ' Reset without the Nothing argument it was constructed with, since Clear calls only the
        ' parameterless Initialize.
        MemMtrDrvPolling.Initialize()
        MemEtmsId.Initialize()

        ' Resets the external and internal Etms config pairs independently, because Initialize
        ' created them as separate objects with opposite flags.
        MemExtTmsOutDevConfig.Initialize()
        MemExtTmsInDevConfig.Initialize()

        MemEtmsCycle.Initialize()
        MemEtmsStatus.Initialize()
        MemEtmsOutput.Initialize()
        MemEtmsReconfig.Initialize()

        MemIntTmsOutDevConfig.Initialize()
        MemIntTmsInDevConfig.Initialize()
        InternalRtmpStatus.Initialize()
        MemMtrSpeedAdjust.Initialize()
        RemTestP049.Initialize()

        Condition.Initialize()
        EventsWithTime.Initialize()

        Vibration.Initialize()
        Events100WithTime.Initialize()
        SpeedWithLimit.Initialize()
        TmsOption.Initialize()
        ProfibusAddress.Initialize()
        SecondSpeedOption.Initialize()
        SpeedSelection.Initialize()
        RuntimeSpeed.Initialize()
        VibrationWithPeak.Initialize()
        EtmsOutDevConfig.Initialize()
        EtmsMeasure.Initialize()
        ComPortSettingN0.Initialize()
        AtmsOutDevConfig.Initialize()
        AtmsMeasure.Initialize()
        RunInfo63.Initialize()
        Checksum0.Initialize()
        AccelBrakeTime.Initialize()
        HistoryWithInfo.Initialize()
        PumpIdentification.Initialize()
        ResidenceDistribution.Initialize()
        Checksum1.Initialize()
        RunInfo89.Initialize()
        Threshold89.Initialize()
        PumpIdTable.Initialize()
        FailureRecorder89.Initialize()
        ChecksumBlock.Initialize()
        AutotestStatus89.Initialize()
        AmbTuningCmd.Initialize()
        AmbDeLevitate.Initialize()
        AmbLevitate.Initialize()
        AmbPeakHold.Initialize()
        AmbTuningParam.Initialize()
        AmbScope89.Initialize()
        EtmsStatus.Initialize()
        EtmsConfig.Initialize()
        EtmsRomConfig.Initialize()
        EtmsHistory.Initialize()
        EtmsCtrlInfo.Initialize()
        DpuRunningInfo.Initialize()
        WarningSetting.Initialize()
        ComPortSettingN7.Initialize()
        ComPortSettingFull.Initialize()
        EtmsInDevInfo.Initialize()
        EtmsOutDevInfo.Initialize()
        EtmsOutDevControl.Initialize()
        RotorTempVisible.Initialize()
        ForcedReboot.Initialize()
        LoaderBootSpv.Initialize()
        LoaderBootMtr.Initialize()
        LoaderBootAmb.Initialize()
        ' Covers only RamImage(0) to RamImage(2). The three standalone RamImage fields are reset
        ' on the lines after the loop.
        For i = 0 To RamImage.Length - 1
            RamImage(i).Initialize()
        Next
        RamSharedMemory.Initialize()
        RamMtrDrvPolling.Initialize()
        RamEeprom.Initialize()
        EepromDirect.Initialize()
        ' Resets the three EepromImage slots after EepromDirect, matching the order in which
        ' Initialize created them.
        For i = 0 To EepromImage.Length - 1
            EepromImage(i).Initialize()
        Next

        BaudRateSwitch.Initialize()
        OperationPort.Initialize()
        CommCount.Initialize()

        RemoteOutputTest.Initialize()
        RemoteInputTest.Initialize()
        LedOutputTest.Initialize()
        TmsOutputTest.Initialize()
        OptionInputTest.Initialize()

        ServiceKey.Initialize()
        Generation.Initialize()
        DebugModeSwitch.Initialize()
        DebugGlobal.Initialize()
        DebugWatchDog.Initialize()
        ' The nested AmbHandle collection is reset through its own Clear, last, after every other
        ' message object has been reset.
        AmbHandle.Clear()
    End Sub
#End Region

End Class

End Namespace

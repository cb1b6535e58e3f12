' Connects an EEPROM editing form to the shared protocol object in GlobalVariable._Stp and builds
' its working state. Menu items and buttons either start a communication procedure through
' BeginCommProc with a ProcIndex, or choose which data source is used for communication, for
' display (indication) or for comparison. Read and write completion events from the shared data
' objects come back through the ReadProcCompleted_ and WriteProcCompleted_ handlers, which filter
' on the configured CommIndex before calling CheckCommRead or CheckCommWrite. Initialize must run
' first: it sizes _Data, creates controls, subscribes the events, groups the per-slot controls
' into lists and then applies the user configuration. Subscriptions on the global object keep
' referencing this form until InitializeEventHandler(False) removes them.
Imports Selronex.Stp.UI
Imports Selronex.Stp.Custom
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.Base
Imports Selronex.Stp.Protocol.Char
Imports Selronex.Stp.Protocol.N1
Imports Selronex.Stp.Protocol.N9

Partial Public Class frm89Eeprom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checksum is computed over the row of _Data chosen by IndicationIndex, so it covers
    ''' whatever source is currently displayed, which need not be the source selected for
    ''' communication.
    ''' </summary>
    Private Sub btnCalcSum_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalcSum.Click
        CalculateChecksum(_Data(GlobalVariable._Config.Eeprom.IndicationIndex))
    End Sub

    ''' <summary>
    ''' Calls the parameterless UpdateMessage overload on each tick; the interval and start of
    ''' tmrMsg are not set in this file.
    ''' </summary>
    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMsg.Tick
        UpdateMessage()
    End Sub

    ''' <summary>
    ''' The tsmi handlers below have no Handles clause, so they only run once attached with
    ''' AddHandler; each Comm handler passes the ProcIndex that tells BeginCommProc which procedure
    ''' to start.
    ''' </summary>
    Private Sub tsmiCommWriteAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.WriteAll)
    End Sub

    Private Sub tsmiCommWritePage_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.WritePage)
    End Sub

    Private Sub tsmiCommReadPage_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.ReadPage)
    End Sub

    Private Sub tsmiCommCabStd_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.WriteCabStd)
    End Sub

    Private Sub tsmiCommCabExt_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.WriteCabExt)
    End Sub

    Private Sub tsmiCommTunSet_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.WriteTunSet)
    End Sub

    Private Sub tsmiCommTunReset_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.WriteTunReset)
    End Sub

    ''' <summary>
    ''' Entering service mode starts a read procedure (ReadServ), while leaving it is a write
    ''' procedure (WriteServExit).
    ''' </summary>
    Private Sub tsmiCommServEnter_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.ReadServ)
    End Sub

    Private Sub tsmiCommServExit_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(frm89Eeprom.ProcIndex.WriteServExit)
    End Sub

    ''' <summary>
    ''' Uses the same ClearIndication(ProcIndex.None) call that ends Initialize, so the display
    ''' returns to its startup state.
    ''' </summary>
    Private Sub tsmiOptInit_Click(ByVal sender As Object, ByVal e As EventArgs)
        ClearIndication(frm89Eeprom.ProcIndex.None)
    End Sub

    ''' <summary>
    ''' The configuration is reapplied after the dialog closes so any change made in it takes effect
    ''' on this form.
    ''' </summary>
    Private Sub tsmiOptConf_Click(ByVal sender As Object, ByVal e As EventArgs)
        ShowFormConfigDialog()
        InitializeUserConfig()
    End Sub

    ''' <summary>
    ''' Passes the negation of the stored flag, so each click flips the extended record view
    ''' relative to the current configuration.
    ''' </summary>
    Private Sub tsmiOptRecEx_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetRecordExVisible(Not GlobalVariable._Config.Eeprom.IsVisibleRecordEx)
    End Sub

    ''' <summary>
    ''' Communication can be set to the six EEPROM, RAM and memory sources only; File and None are
    ''' offered for indication and comparison only.
    ''' </summary>
    Private Sub tsmiOptCommEepImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectCommData(Stp.Eeprom.DataIndex.EepImg, True)
    End Sub

    Private Sub tsmiOptCommEepDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectCommData(Stp.Eeprom.DataIndex.EepDir, True)
    End Sub

    Private Sub tsmiOptCommRamImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectCommData(Stp.Eeprom.DataIndex.RamImg, True)
    End Sub

    Private Sub tsmiOptCommRamDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectCommData(Stp.Eeprom.DataIndex.RamDir, True)
    End Sub

    Private Sub tsmiOptCommMemImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectCommData(Stp.Eeprom.DataIndex.MemImg, True)
    End Sub

    Private Sub tsmiOptCommMemDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectCommData(Stp.Eeprom.DataIndex.MemDir, True)
    End Sub

    ''' <summary>
    ''' Indication sources are the six device sources plus File.
    ''' </summary>
    Private Sub tsmiOptIndiEepImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectIndicationData(Stp.Eeprom.DataIndex.EepImg, True)
    End Sub

    Private Sub tsmiOptIndiEepDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectIndicationData(Stp.Eeprom.DataIndex.EepDir, True)
    End Sub

    Private Sub tsmiOptIndiRamImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectIndicationData(Stp.Eeprom.DataIndex.RamImg, True)
    End Sub

    Private Sub tsmiOptIndiRamDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectIndicationData(Stp.Eeprom.DataIndex.RamDir, True)
    End Sub

    Private Sub tsmiOptIndiMemImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectIndicationData(Stp.Eeprom.DataIndex.MemImg, True)
    End Sub

    Private Sub tsmiOptIndiMemDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectIndicationData(Stp.Eeprom.DataIndex.MemDir, True)
    End Sub

    Private Sub tsmiOptIndiFile_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectIndicationData(Stp.Eeprom.DataIndex.File, True)
    End Sub

    Private Sub tsmiOptCompEepImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectComparisonData(Stp.Eeprom.DataIndex.EepImg, True)
    End Sub

    Private Sub tsmiOptCompEepDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectComparisonData(Stp.Eeprom.DataIndex.EepDir, True)
    End Sub

    Private Sub tsmiOptCompRamImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectComparisonData(Stp.Eeprom.DataIndex.RamImg, True)
    End Sub

    Private Sub tsmiOptCompRamDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectComparisonData(Stp.Eeprom.DataIndex.RamDir, True)
    End Sub

    Private Sub tsmiOptCompMemImg_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectComparisonData(Stp.Eeprom.DataIndex.MemImg, True)
    End Sub

    Private Sub tsmiOptCompMemDir_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectComparisonData(Stp.Eeprom.DataIndex.MemDir, True)
    End Sub

    Private Sub tsmiOptCompFile_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectComparisonData(Stp.Eeprom.DataIndex.File, True)
    End Sub

    ''' <summary>
    ''' None exists only for comparison and switches comparison off.
    ''' </summary>
    Private Sub tsmiOptCompNone_Click(ByVal sender As Object, ByVal e As EventArgs)
        SelectComparisonData(Stp.Eeprom.DataIndex.None, True)
    End Sub

    ''' <summary>
    ''' The indication switches to File only when LoadFile returns True, so a load that returns
    ''' False leaves the current indication untouched.
    ''' </summary>
    Private Sub tsmiOptLoad_Click(ByVal sender As Object, ByVal e As EventArgs)
        If LoadFile() Then
            SelectIndicationData(Stp.Eeprom.DataIndex.File, True)
        End If
    End Sub

    Private Sub tsmiOptSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        SaveFile()
    End Sub

    ''' <summary>
    ''' The activation event comes from the shared protocol object; the parameterless BeginCommProc
    ''' runs only while this form's own _Dialog reports Activated.
    ''' </summary>
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As EventArgs)
        If _Dialog.Activated Then
            BeginCommProc()
        End If
    End Sub

    ''' <summary>
    ''' A failure is reported only when the protocol was not aborted, so a user abort does not show
    ''' a communication failure message.
    ''' </summary>
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As EventArgs)
        If Not GlobalVariable._Stp.IsAborted Then
            UpdateMessage(Stp.Defined.ShortMessage.CommunicationFailure, True)
        End If
    End Sub

    ''' <summary>
    ''' Only element 0 of EepromImage is subscribed, and its result is checked only when CommIndex
    ''' is 0.
    ''' </summary>
    Private Sub ReadProcCompleted_EepromImage(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariable._Config.Eeprom.CommIndex = 0 Then
            CheckCommRead(CType(GlobalVariable._Stp.Data.EepromImage(0), Stp.Protocol.N9.BaseEeprom))
        End If
    End Sub

    ''' <summary>
    ''' Each data object raises its completion event regardless of the selection, so this guard
    ''' drops results unless the selected communication source matches the object.
    ''' </summary>
    Private Sub ReadProcCompleted_EepromDirect(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.EepDir Then
            CheckCommRead(CType(GlobalVariable._Stp.Data.EepromDirect, Stp.Protocol.N9.BaseEeprom))
        End If
    End Sub

    ''' <summary>
    ''' RamImg and RamDir both use the single RamEeprom object, so either selection accepts its
    ''' completion; the MemEeprom handler below does the same for MemImg and MemDir.
    ''' </summary>
    Private Sub ReadProcCompleted_RamEeprom(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.RamImg OrElse GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.RamDir Then
            CheckCommRead(GlobalVariable._Stp.Data.RamEeprom)
        End If
    End Sub

    Private Sub ReadProcCompleted_MemEeprom(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.MemImg OrElse GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.MemDir Then
            CheckCommRead(GlobalVariable._Stp.Data.MemEeprom)
        End If
    End Sub

    ''' <summary>
    ''' Checksum completions are not filtered by CommIndex; the leading 0 or 1 selects the checksum
    ''' slot, matching the two-entry checksum label lists built in InitializeGenericList.
    ''' </summary>
    Private Sub ReadProcCompleted_Checksum0(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(0, CType(GlobalVariable._Stp.Data.Checksum0, Stp.Protocol.N1.BaseChecksum))
    End Sub

    Private Sub ReadProcCompleted_Checksum1(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(1, CType(GlobalVariable._Stp.Data.Checksum1, Stp.Protocol.N1.BaseChecksum))
    End Sub

    Private Sub ReadProcCompleted_ServiceKey(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(GlobalVariable._Stp.Data.ServiceKey)
    End Sub

    ''' <summary>
    ''' RunInfo89 has a read handler only; no write completion is subscribed for it.
    ''' </summary>
    Private Sub ReadProcCompleted_RunInfo89(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(GlobalVariable._Stp.Data.RunInfo89)
    End Sub

    ''' <summary>
    ''' Write completions use the same CommIndex filters as the reads but pass the data as a
    ''' Base.Frame to CheckCommWrite.
    ''' </summary>
    Private Sub WriteProcCompleted_EepromImage(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariable._Config.Eeprom.CommIndex = 0 Then
            CheckCommWrite(CType(GlobalVariable._Stp.Data.EepromImage(0), Stp.Protocol.Base.Frame))
        End If
    End Sub

    Private Sub WriteProcCompleted_EepromDirect(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.EepDir Then
            CheckCommWrite(CType(GlobalVariable._Stp.Data.EepromDirect, Stp.Protocol.Base.Frame))
        End If
    End Sub

    Private Sub WriteProcCompleted_RamEeprom(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.RamImg OrElse GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.RamDir Then
            CheckCommWrite(CType(GlobalVariable._Stp.Data.RamEeprom, Stp.Protocol.Base.Frame))
        End If
    End Sub

    Private Sub WriteProcCompleted_MemEeprom(ByVal sender As Object, ByVal e As EventArgs)
        If GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.MemImg OrElse GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.MemDir Then
            CheckCommWrite(CType(GlobalVariable._Stp.Data.MemEeprom, Stp.Protocol.Base.Frame))
        End If
    End Sub

    ''' <summary>
    ''' As with reads, checksum write completions pass slot 0 or 1 and are not filtered by
    ''' CommIndex.
    ''' </summary>
    Private Sub WriteProcCompleted_Checksum0(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommWrite(0, CType(GlobalVariable._Stp.Data.Checksum0, Stp.Protocol.N1.BaseChecksum))
    End Sub

    Private Sub WriteProcCompleted_Checksum1(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommWrite(1, CType(GlobalVariable._Stp.Data.Checksum1, Stp.Protocol.N1.BaseChecksum))
    End Sub

    Private Sub WriteProcCompleted_ServiceKey(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommWrite(GlobalVariable._Stp.Data.ServiceKey)
    End Sub

#Region "Code - Initialize"

    ''' <summary>
    ''' Order matters: buffers and controls must exist before the lists and handlers refer to them,
    ''' and the user configuration is applied before the indication is cleared.
    ''' </summary>
    Private Sub Initialize()
        Hide()
        ' Makes one row per DataIndex enum value so a DataIndex can index _Data directly, as
        ' btnCalcSum does; Array.Resize also creates the array when _Data is Nothing.
        Array.Resize(_Data, [Enum].GetValues(GetType(Stp.Eeprom.DataIndex)).Length)
        ' Every row is sized to NumItemAll items; Array.Resize keeps existing items up to the new
        ' length.
        For Index As Integer = 0 To _Data.Length - 1
            Array.Resize(_Data(Index), frm89Eeprom.Def.NumItemAll)
        Next
        _Dialog = New Dialog
        ' Resets tab and edit state so no edit is pending when the form starts.
        _TabIndex = 0
        _EditIndex = 0
        _IsEditIndexChanged = False
        _IsEdit = False
        ' The hex boxes are created here with width 4, replacing any existing instances, and must
        ' exist before InitializeGenericList configures them; the decimal boxes are not recreated.
        nudAddr0 = New HexNumericUpDown(4)
        nudAddr1 = New HexNumericUpDown(4)
        nudAddr2 = New HexNumericUpDown(4)
        nudHex0 = New HexNumericUpDown(4)
        nudHex1 = New HexNumericUpDown(4)
        nudHex2 = New HexNumericUpDown(4)
        ' Status strip items are created here so InitializeStatusStrip has objects to set up.
        tmrMsg = New Timer
        tspbProg = New ToolStripProgressBar
        tsslMsg = New ToolStripStatusLabel
        tsslInfo = New ToolStripStatusLabel
        tsddbComm = New ToolStripDropDownButton
        tsddbOpt = New ToolStripDropDownButton
        ' Subscribes to the shared protocol events; every call with True needs a later call with
        ' False, or the global object keeps calling this form.
        InitializeEventHandler(True)
        InitializeGenericList()
        InitializeObject()
        InitializeStatusStrip()
        InitializeUserConfig()
        ClearIndication(frm89Eeprom.ProcIndex.None)
    End Sub

    ''' <summary>
    ''' Adds or removes the same set of handlers depending on IsAdded; removal works with New
    ''' EventHandler(AddressOf ...) because VB delegates to the same method on the same instance
    ''' compare equal.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            AddHandler GlobalVariable._Stp.CommActivated, New EventHandler(AddressOf Comm_Activated)
            AddHandler GlobalVariable._Stp.CommFailOccurred, New EventHandler(AddressOf Comm_FailOccurred)
            ' Only the first EepromImage element is hooked, matching the handlers that check index
            ' 0.
            With GlobalVariable._Stp.Data.EepromImage(0)
                AddHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_EepromImage)
                AddHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_EepromImage)
            End With
            With GlobalVariable._Stp.Data.EepromDirect
                AddHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_EepromDirect)
                AddHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_EepromDirect)
            End With
            With GlobalVariable._Stp.Data.RamEeprom
                AddHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_RamEeprom)
                AddHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_RamEeprom)
            End With
            With GlobalVariable._Stp.Data.MemEeprom
                AddHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_MemEeprom)
                AddHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_MemEeprom)
            End With
            With GlobalVariable._Stp.Data.Checksum0
                AddHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_Checksum0)
                AddHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_Checksum0)
            End With
            With GlobalVariable._Stp.Data.Checksum1
                AddHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_Checksum1)
                AddHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_Checksum1)
            End With
            With GlobalVariable._Stp.Data.ServiceKey
                AddHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_ServiceKey)
                AddHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_ServiceKey)
            End With
            ' RunInfo89 gets only a read handler, so the removal branch removes only that one.
            With GlobalVariable._Stp.Data.RunInfo89
                AddHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_RunInfo89)
            End With
        Else
            ' This branch must mirror the add branch exactly; a handler added above but not
            ' removed here would stay attached to the shared object.
            RemoveHandler GlobalVariable._Stp.CommActivated, New EventHandler(AddressOf Comm_Activated)
            RemoveHandler GlobalVariable._Stp.CommFailOccurred, New EventHandler(AddressOf Comm_FailOccurred)
            With GlobalVariable._Stp.Data.EepromImage(0)
                RemoveHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_EepromImage)
                RemoveHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_EepromImage)
            End With
            With GlobalVariable._Stp.Data.EepromDirect
                RemoveHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_EepromDirect)
                RemoveHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_EepromDirect)
            End With
            With GlobalVariable._Stp.Data.RamEeprom
                RemoveHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_RamEeprom)
                RemoveHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_RamEeprom)
            End With
            With GlobalVariable._Stp.Data.MemEeprom
                RemoveHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_MemEeprom)
                RemoveHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_MemEeprom)
            End With
            With GlobalVariable._Stp.Data.Checksum0
                RemoveHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_Checksum0)
                RemoveHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_Checksum0)
            End With
            With GlobalVariable._Stp.Data.Checksum1
                RemoveHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_Checksum1)
                RemoveHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_Checksum1)
            End With
            With GlobalVariable._Stp.Data.ServiceKey
                RemoveHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_ServiceKey)
                RemoveHandler .WriteProcCompleted, New EventHandler(AddressOf WriteProcCompleted_ServiceKey)
            End With
            With GlobalVariable._Stp.Data.RunInfo89
                RemoveHandler .ReadProcCompleted, New EventHandler(AddressOf ReadProcCompleted_RunInfo89)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Groups the three edit slots' controls into lists of equal order, so position i in each list
    ''' belongs to the same slot and one shared handler serves all three slots.
    ''' </summary>
    Private Sub InitializeGenericList()
        _gbxEdit = New List(Of GroupBox)({gbxEdit0, gbxEdit1, gbxEdit2})
        _rbtEdit = New List(Of RadioButton)({rbtEdit0, rbtEdit1, rbtEdit2})
        For Each rbtIndex As RadioButton In _rbtEdit
            With rbtIndex
                ' Moving all three radio buttons onto the form gives them one container, so
                ' checking one unchecks the others even though each sits over a different group
                ' box.
                .Checked = False
                .Parent = Me
                .BringToFront()
                AddHandler .CheckedChanged, New EventHandler(AddressOf rbtEdit_CheckedChanged)
            End With
        Next
        ' All three address lock boxes share chkAddrLock_CheckedChanged.
        _chkAddrLock = New List(Of CheckBox)({chkAddrLock0, chkAddrLock1, chkAddrLock2})
        For Each chkIndex As CheckBox In _chkAddrLock
            AddHandler chkIndex.CheckedChanged, New EventHandler(AddressOf chkAddrLock_CheckedChanged)
        Next
        ' Only two checksum slots exist, so the three checksum label lists hold two entries each
        ' while the edit lists hold three.
        _lblSumEep = New List(Of Label)({lblSumEep0, lblSumEep1})
        For Each lblIndex As Label In _lblSumEep
            With lblIndex
                .AutoSize = False
                .BorderStyle = BorderStyle.Fixed3D
                .Enabled = False
                .Size = New Size(70, 20)
                .Text = frm89Eeprom.Def.TextSumE2p
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next
        _lblSumCalc = New List(Of Label)({lblSumCalc0, lblSumCalc1})
        For Each lblIndex As Label In _lblSumCalc
            With lblIndex
                .AutoSize = False
                .BorderStyle = BorderStyle.Fixed3D
                .Enabled = False
                .Size = New Size(70, 20)
                .Text = frm89Eeprom.Def.TextSumCalc
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next
        _lblSumManu = New List(Of Label)({lblSumManu0, lblSumManu1})
        For Each lblIndex As Label In _lblSumManu
            With lblIndex
                .AutoSize = False
                .BorderStyle = BorderStyle.Fixed3D
                .Enabled = False
                .Size = New Size(70, 20)
                .Text = frm89Eeprom.Def.TextSumManu
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next
        ' Address boxes show four hex digits over 0 to 65535 (2^16 - 1); Increment 2 makes the
        ' arrows step by two addresses, for example 0010 to 0012.
        _nudAddr = New List(Of HexNumericUpDown)({nudAddr0, nudAddr1, nudAddr2})
        For Each nudIndex As HexNumericUpDown In _nudAddr
            With nudIndex
                .Hexadecimal = True
                .ImeMode = ImeMode.Disable
                .Increment = 2
                .Location = New Point(40, 25)
                .Maximum = Math.Pow(2, 16) - 1
                .Minimum = 0
                .Size = New Size(75, 22)
                .TabIndex = 2
                .Text = String.Empty
                .TextAlign = HorizontalAlignment.Center
                .TextLength = 4
                .Value = 0
            End With
        Next
        ' Value boxes use the same 16-bit range as the decimal boxes, so a word such as hex 00FF
        ' and decimal 255 fits in both; each list has its own ValueChanged handler.
        _nudHex = New List(Of HexNumericUpDown)({nudHex0, nudHex1, nudHex2})
        For Each nudIndex As HexNumericUpDown In _nudHex
            With nudIndex
                .Hexadecimal = True
                .ImeMode = ImeMode.Disable
                .Location = New Point(40, 50)
                .Maximum = Math.Pow(2, 16) - 1
                .Minimum = 0
                .Size = New Size(75, 22)
                .TabIndex = 4
                .Text = String.Empty
                .TextAlign = HorizontalAlignment.Center
                .TextLength = 4
                .Value = 0
                AddHandler .ValueChanged, New EventHandler(AddressOf nudHex_ValueChanged)
            End With
        Next
        ' The decimal boxes get no Location or TabIndex here, unlike the hex boxes.
        _nudDec = New List(Of NumericUpDown)({nudDec0, nudDec1, nudDec2})
        For Each nudIndex As NumericUpDown In _nudDec
            With nudIndex
                .ImeMode = ImeMode.Disable
                .Maximum = Math.Pow(2, 16) - 1
                .Minimum = 0
                .Size = New Size(75, 22)
                .Text = String.Empty
                .TextAlign = HorizontalAlignment.Center
                .Value = 0
                AddHandler .ValueChanged, New EventHandler(AddressOf nudDec_ValueChanged)
            End With
        Next
        ' All read buttons share btnRead_Click and all write buttons share btnWrite_Click.
        _btnRead = New List(Of Button)({btnRead0, btnRead1, btnRead2})
        For Each btnIndex As Button In _btnRead
            AddHandler btnIndex.Click, New EventHandler(AddressOf btnRead_Click)
        Next
        _btnWrite = New List(Of Button)({btnWrite0, btnWrite1, btnWrite2})
        For Each btnIndex As Button In _btnWrite
            AddHandler btnIndex.Click, New EventHandler(AddressOf btnWrite_Click)
        Next
    End Sub

#End Region

End Class

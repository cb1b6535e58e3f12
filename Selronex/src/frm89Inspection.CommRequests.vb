' Drives the inspection form's device communication. PrepareComm turns a ProcIndex request into
' protocol commands on GlobalVariable._Stp: it stages parameters on shared Data objects and sets
' their busy flags before calling Enqueue. EndCommProc then updates the form from the completion
' flag and _Dialog.ProcIndex. EEPROM initialization runs in two phases: a service file is loaded
' into _Crnt.EepWrite and the device blocks are read into _Crnt.EepRead, then MakeEepromInitData
' merges the two and the write phase sends the result. For input and output tests the service key
' is written, and the MakeOutputImage functions encode grid or combo choices into the 4-digit hex
' _Crnt.WriteData that the remote and LED write requests send.
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.N1
Imports Selronex.Stp.Protocol.N9

Partial Public Class frm89Inspection
    Inherits System.Windows.Forms.Form

#Region " Communication Process "

    ''' <summary>
    ''' Returns False when Index is not handled, when a nested request fails, or when _Dialog.Wait
    ''' returns False while a busy flag is set. Otherwise it returns True once the command is
    ''' queued, or for the non-waiting cases once it is skipped because the same request is already
    ''' flagged. IsInterrupted goes to every Enqueue and to the nested ReadServKey call, but the
    ''' nested calls under VerTest and InitEep use the default False.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex, Optional ByVal IsInterrupted As Boolean = False) As Boolean

        Select Case Index

            Case ProcIndex.VerTest

                ' Both version reads are queued in this order, and if the EEPROM read gives up,
                ' the service version read is not queued.
                If (PrepareComm(ProcIndex.ReadVerEep) = False) Then Return False
                If (PrepareComm(ProcIndex.ReadVerServ) = False) Then Return False

            Case ProcIndex.ReadVerEep

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.EepromImage(0).IsReadProcessing = True)
                    ' EepromImage(0) is one shared staging object for every EEPROM read, so a new
                    ' address and size must not be set while the previous read is still flagged.
                    ' This loop polls in steps of 10 and abandons the request with False as soon
                    ' as _Dialog.Wait returns False.
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' EepImgIndex records which slot the coming read belongs to, and clearing that
                ' slot's Initialized flag marks its data as not yet received.
                _Crnt.EepImgIndex = ValueIndex.EepVer
                _Crnt.Initialized(_Crnt.EepImgIndex) = False

                With (_Crnt.EepVer)

                    ' _Crnt.EepVer is given the same address and size as the shared request below.
                    .SetReadParamAddress(Def.EepAddrVer)
                    .SetReadParamSize(Def.EepSizeVer)
                End With

                ' Update sending data and enqueue a command
                With (GlobalVariable._Stp.Data.EepromImage(0))

                    ' The busy flag is set before Enqueue so that any following EEPROM read
                    ' request waits in the loop above instead of overwriting these parameters.
                    .IsReadProcessing = True
                    .SetReadParamAddress(Def.EepAddrVer)
                    .SetReadParamSize(Def.EepSizeVer)
                End With

                ' The numeric process index is cast to ProcessIndex; 209 is shared by the three
                ' EEPROM read cases and 210 by the three EEPROM write cases.
                GlobalVariable._Stp.Enqueue(CType(209, ProcessIndex), IsInterrupted)

            Case ProcIndex.ReadVerServ

                ' Unlike the EEPROM cases there is no wait: Initialized(0) is cleared, but if a
                ' service version read is already flagged no new one is queued and the case still
                ' returns True.
                _Crnt.Initialized(0) = False

                If (GlobalVariable._Stp.Data.VersionService.IsReadProcessing = False) Then

                    GlobalVariable._Stp.Data.VersionService.IsReadProcessing = True
                    GlobalVariable._Stp.Enqueue(CType(37, ProcessIndex), IsInterrupted)
                End If

            Case ProcIndex.ReadEepId

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.EepromImage(0).IsReadProcessing = True)
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' Same sequence as the version read, using the ID slot, address and size.
                _Crnt.EepImgIndex = ValueIndex.EepImgId
                _Crnt.Initialized(_Crnt.EepImgIndex) = False

                With (_Crnt.EepId)

                    .SetReadParamAddress(Def.EepAddrId)
                    .SetReadParamSize(Def.EepSizeId)
                End With

                ' Update sending data and enqueue a command
                With (GlobalVariable._Stp.Data.EepromImage(0))

                    .IsReadProcessing = True
                    .SetReadParamAddress(Def.EepAddrId)
                    .SetReadParamSize(Def.EepSizeId)
                End With

                GlobalVariable._Stp.Enqueue(CType(209, ProcessIndex), IsInterrupted)

            Case ProcIndex.InitEep

                ' InitEep runs in two phases chosen by _Dialog.ProcCount. At 0 it loads the file
                ' named in txtInitFile and starts the full read at block 0. When ProcCount is
                ' nonzero it merges the read data into the write blocks, shows the identity,
                ' resets ProcCount and starts the full write from block 0.
                If (_Dialog.ProcCount = 0) Then

                    If (LoadSvcFile(txtInitFile.Text) = False) Then Return False
                    If (PrepareComm(ProcIndex.ReadEepAll) = False) Then Return False

                    Stp.UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)
                Else
                    MakeEepromInitData()
                    ' Characters 12 to 91 of the first read block are the identity slot, the same
                    ' range MakeEepromInitData fills from either the read data or
                    ' MakeEepromInitDataId.
                    UpdateIndicationId(_Crnt.EepRead(0).Substring(12, 80))

                    ' ProcCount must be back at 0 before WriteEepAll, because it selects both the
                    ' address and the _Crnt.EepWrite block being sent.
                    _Dialog.ProcCount = 0

                    If (PrepareComm(ProcIndex.WriteEepAll) = False) Then Return False
                End If

            Case ProcIndex.ReadEepAll

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.EepromImage(0).IsReadProcessing = True)
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' The image slot follows the block number: ProcCount 0 reads into slot 3 and
                ' ProcCount 2 into slot 5, so each block of the full read has its own Initialized
                ' flag.
                _Crnt.EepImgIndex = CType(3 + _Dialog.ProcCount, ValueIndex)
                _Crnt.Initialized(_Crnt.EepImgIndex) = False

                ' Update sending data and enqueue a command
                With (GlobalVariable._Stp.Data.EepromImage(0))

                    .IsReadProcessing = True
                    ' Def.EepAddrAll is indexed by ProcCount, so ProcCount must stay within its
                    ' bounds; every block uses the same Def.EepSizeAll.
                    .SetReadParamAddress(Def.EepAddrAll(_Dialog.ProcCount))
                    .SetReadParamSize(Def.EepSizeAll)
                End With

                GlobalVariable._Stp.Enqueue(CType(209, ProcessIndex), IsInterrupted)

            Case ProcIndex.WriteEepAll

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.EepromImage(0).IsWriteProcessing = True)
                    ' The write cases poll IsWriteProcessing rather than IsReadProcessing, so only
                    ' a pending write holds them back.
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' 10 is the value EndCommProc matches to wait for completion and hide the progress
                ' bar after the write run.
                _Dialog.ProcIndex = 10

                ' Update sending data and enqueue a command
                With (GlobalVariable._Stp.Data.EepromImage(0))

                    .IsWriteProcessing = True
                    .SetWriteParamAddress(Def.EepAddrAll(_Dialog.ProcCount))
                    ' The data sent is the whole 512-character block of _Crnt.EepWrite for the
                    ' current ProcCount, as built by LoadSvcFile and MakeEepromInitData.
                    .SetWriteParamData(_Crnt.EepWrite(_Dialog.ProcCount))
                End With

                GlobalVariable._Stp.Enqueue(CType(210, ProcessIndex), IsInterrupted)

            Case ProcIndex.WriteEepId

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.EepromImage(0).IsWriteProcessing = True)
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' Update sending data and enqueue a command
                With (GlobalVariable._Stp.Data.EepromImage(0))

                    .IsWriteProcessing = True
                    .SetWriteParamAddress(Def.EepAddrId)
                    ' Writes only the identity region, built from the three manual text boxes by
                    ' MakeEepromInitDataId.
                    .SetWriteParamData(MakeEepromInitDataId())
                End With

                GlobalVariable._Stp.Enqueue(CType(210, ProcessIndex), IsInterrupted)

            Case ProcIndex.WriteEepClr

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.EepromImage(0).IsWriteProcessing = True)
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' Update sending data and enqueue a command
                With (GlobalVariable._Stp.Data.EepromImage(0))

                    .IsWriteProcessing = True
                    .SetWriteParamAddress(Def.EepAddrHist)
                    ' Same history data that MakeEepromInitData places in block 5 when chkInitClr
                    ' is checked.
                    .SetWriteParamData(Def.EepDataHistClr)
                End With

                GlobalVariable._Stp.Enqueue(CType(210, ProcessIndex), IsInterrupted)

            Case ProcIndex.ReadTunPrm

                ' Initialized(9) is cleared even when a tuning read is already flagged and nothing
                ' new is queued.
                _Crnt.Initialized(9) = False

                If (GlobalVariable._Stp.Data.AmbTuningParam.IsReadProcessing = False) Then

                    GlobalVariable._Stp.Data.AmbTuningParam.IsReadProcessing = True
                    ' The EEPROM is selected as the read target before the request is queued.
                    GlobalVariable._Stp.Data.AmbTuningParam.SetReadParamTargetEeprom()
                    GlobalVariable._Stp.Enqueue(CType(169, ProcessIndex), IsInterrupted)
                End If

            Case ProcIndex.WriteTunCmd

                ' No data is staged here; only the busy flag keeps a second tuning command from
                ' being queued.
                If (GlobalVariable._Stp.Data.AmbTuningCmd.IsWriteProcessing = False) Then

                    GlobalVariable._Stp.Data.AmbTuningCmd.IsWriteProcessing = True
                    GlobalVariable._Stp.Enqueue(CType(164, ProcessIndex), IsInterrupted)
                End If

            Case ProcIndex.InputTest

                ' The test mode must be recorded first, because ReadServKey returns False unless
                ' TestIndex is Input or Output. The ProcIndex of 15 set here is then replaced by
                ' ReadServKey's own index.
                _Crnt.TestIndex = (TestModeIndex.Input)
                _Dialog.ProcIndex = 15
                _Dialog.InitializeTickCount(True)

                If (PrepareComm(ProcIndex.ReadServKey, IsInterrupted) = False) Then Return False

            Case ProcIndex.OutputTest

                _Crnt.TestIndex = (TestModeIndex.Output)
                _Dialog.ProcIndex = 15
                _Dialog.InitializeTickCount(True)

                If (PrepareComm(ProcIndex.ReadServKey, IsInterrupted) = False) Then Return False

            Case ProcIndex.ReadServKey

                Select Case (_Crnt.TestIndex)

                    Case TestModeIndex.Input, TestModeIndex.Output

                        _Crnt.Initialized(10) = False

                        _Dialog.ProcIndex = Index

                        ' No busy flag is set in this case: a read already flagged is not queued
                        ' again, and the case still returns True.
                        If (GlobalVariable._Stp.Data.ServiceKey.IsReadProcessing = False) Then

                            GlobalVariable._Stp.Enqueue(ProcessIndex.ReadServiceKey, IsInterrupted)
                        End If

                    Case Else

                        Return False
                End Select

            Case ProcIndex.WriteServKey

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.ServiceKey.IsWriteProcessing = True)
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' While a test mode is recorded, SetWriteParamCodeMyself is staged. Any other
                ' TestIndex, such as after EndTestProc resets it, takes Case Else and stages
                ' SetWriteParamCodeExit.
                Select Case (_Crnt.TestIndex)

                    Case TestModeIndex.Input, TestModeIndex.Output

                        _Dialog.ProcIndex = Index
                        GlobalVariable._Stp.Data.ServiceKey.SetWriteParamCodeMyself()

                    Case Else

                        _Dialog.ProcIndex = Index
                        GlobalVariable._Stp.Data.ServiceKey.SetWriteParamCodeExit()
                End Select

                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteServiceKey, IsInterrupted)

            Case ProcIndex.WriteRemOut ' Remote output testing

                ' Output controls are disabled and the grid selection cleared before waiting, so
                ' no second change can be made until EndCommProc re-enables them.
                SetObjectEnabledOutput(False)
                dgvRemOut.ClearSelection()

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.RemoteOutputTest.IsWriteProcessing = True)
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' Update sending data and enqueue a command
                With (GlobalVariable._Stp.Data.RemoteOutputTest)

                    .IsWriteProcessing = True
                    ' _Crnt.WriteData must already hold the 4-digit hex image built by
                    ' MakeOutputImageRemote.
                    .SetWriteParamImage(_Crnt.WriteData)
                End With

                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteRemoteOutputTest, IsInterrupted)

            Case ProcIndex.WriteLedOut  ' LED output testing

                SetObjectEnabledOutput(False)
                dgvLedOut.ClearSelection()

                ' Check it is forbidden to send a command
                While (GlobalVariable._Stp.Data.LedOutputTest.IsWriteProcessing = True)
                    If (_Dialog.Wait(10) = False) Then
                        Return False
                    End If
                End While

                ' Update sending data and enqueue a command
                With (GlobalVariable._Stp.Data.LedOutputTest)

                    .IsWriteProcessing = True
                    ' WriteData here is the image built by one of the MakeOutputImageLed
                    ' overloads.
                    .SetWriteParamImage(_Crnt.WriteData)
                End With

                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteLedOutputTest, IsInterrupted)

            ' An unhandled index queues nothing and reports failure.
            Case Else : Return False
        End Select

        Return True
    End Function

#End Region

#Region " Message Process "

    ''' <summary>
    ''' Builds the write blocks by overlaying parts of the read blocks onto the blocks loaded from
    ''' the service file, so both must be filled first, as InitEep arranges. A Mid statement
    ''' replaces characters in place from a 1-based position and keeps the length, so Mid(x, 13, 80)
    ''' and Substring(12, 80) cover the same 80 characters. IsNotIni is True, so the identity comes
    ''' from the read data when rbtInitCrnt is checked, from the manual entries when rbtInitManu is
    ''' checked, and otherwise stays as loaded from the file.
    ''' </summary>
    Private Sub MakeEepromInitData()

        ' <String Manipulation>
        '1234567890123456789
        '===================
        'xxxxxxxxxxxxxxxxxxx: Left(1~3: Text Value
        '123xxxxxxxxxxxxxxx: Left(4~16: Unused Value (The value is debatable)
        '                  : Fixed at zero (0x00)
        '               xxx: Right(4~1: Text Value
        'xxxxxxxxxxxxxxxxxxx: Right(5~17: Unused Value (The value is debatable)
        '===================

        Dim IsNotIni As Boolean = True

        ' [Initialization Setting (Model & Device & Charactor)]
        If (IsNotIni = rbtInitCrnt.Checked) Then

            ' Set current values of model name, pump name and control name.
            ' (Except for initial values)
            Mid(_Crnt.EepWrite(0), 13, 80) = _Crnt.EepRead(0).Substring(12, 80)

        ElseIf (IsNotIni = rbtInitManu.Checked) Then

            ' Set the input values of model name, pump name and control name.
            ' (Except for initial values)
            Mid(_Crnt.EepWrite(0), 13, 80) = MakeEepromInitDataId()
        End If

        ' [Initialization Setting (Configuration)]
        If (chkInitConf.Checked = True) Then

            ' Set current values of the configuration.

            Mid(_Crnt.EepWrite(0), 101, 4) = _Crnt.EepRead(0).Substring(100, 4)    ' Read PWM Range Value        , Addr: 0064 ~ 0067
            ' With chkInitConf checked, these configuration fields keep the device's current
            ' values instead of the file's. Each copy uses the same range in the read and write
            ' block, offset by one between Mid and Substring.
            Mid(_Crnt.EepWrite(0), 153, 4) = _Crnt.EepRead(0).Substring(152, 4)    ' Torque Limit Mode           , Addr: 0098 ~ 0099
            Mid(_Crnt.EepWrite(0), 165, 28) = _Crnt.EepRead(0).Substring(164, 28)  ' Supply Under Voltage Rotor Off, Addr: 00A4 ~ 00B7
            Mid(_Crnt.EepWrite(0), 225, 4) = _Crnt.EepRead(0).Substring(224, 4)    ' PWM Range Input Modification, Addr: 00E0 ~ 00E1
            Mid(_Crnt.EepWrite(0), 241, 4) = _Crnt.EepRead(0).Substring(240, 4)    ' Relay Configuration        , Addr: 00F0 ~ 00F1

            Mid(_Crnt.EepWrite(0), 441, 8) = _Crnt.EepRead(0).Substring(440, 8)    ' Tuning Parameter Version   , Addr: 01B8 ~ 01BB and Unused: 01BC ~ 01BF.

            ' The remaining configuration copies apply the same rule to blocks 1 and 3.
            Mid(_Crnt.EepWrite(1), 1, 4) = _Crnt.EepRead(1).Substring(0, 4)        ' PID controller gain setting 6: Addr: 0000 ~ 0001
            Mid(_Crnt.EepWrite(1), 33, 8) = _Crnt.EepRead(1).Substring(32, 8)      ' UART PE Function           , Addr: 0020 ~ 0021 and Unused: 0022 ~ 0023.
            ' Keeps characters 41 to 44 of block 1, between the UART and CAN fields.
            Mid(_Crnt.EepWrite(1), 41, 4) = _Crnt.EepRead(1).Substring(40, 4)
            Mid(_Crnt.EepWrite(1), 49, 4) = _Crnt.EepRead(1).Substring(48, 4)      ' CAN Product Function Flags , Addr: 0030 ~ 0031 and Unused: 0032 ~ 0033.

            ' Only characters 273 to 276 of block 3 are kept.
            Mid(_Crnt.EepWrite(3), 273, 4) = _Crnt.EepRead(3).Substring(272, 4)    ' Stop Address               , Addr: 0110 ~ 0111 and Unused: 0112 ~ 0113.
        End If

        '(Sequence is very important)
        If (chkInitTun.Checked = True) Then

            ' Tuning Parameter to value 2 (Recommended Value) ' The reason for initialization of tuning parameters.
            Mid(_Crnt.EepWrite(1), 441, 4) = "0000"
        Else
            ' Tuning Parameter Not Used (Indisoluble Value)
            Mid(_Crnt.EepWrite(1), 441, 4) = "00FF"
        End If

        ' [Initialization Setting (Clear ALL Histoy)]
        If (chkInitClr.Checked = True) Then

            ' Clear all history records.
            Mid(_Crnt.EepWrite(5), 257, 256) = Def.EepDataHistClr
        Else
            ' Set as no change
            Mid(_Crnt.EepWrite(5), 257, 256) = _Crnt.EepRead(5).Substring(256, 256)
        End If

        ' [Infinite Loop: Unused Area]
        Mid(_Crnt.EepWrite(1), 445, 60) = _Crnt.EepRead(1).Substring(444, 60)

        ' [Stack Pointer]
        Mid(_Crnt.EepWrite(1), 505, 8) = "00000000"
        ' Before this point, block 1 gets the tuning word at position 441: "0000" when chkInitTun
        ' is checked, "00FF" otherwise. Block 5 characters 257 to 512 become either
        ' Def.EepDataHistClr or the read values, and block 1 characters 445 to 504 are copied from
        ' the read. Characters 505 to 512 of blocks 1 and 3 are then zeroed, whatever the check
        ' boxes say.
        Mid(_Crnt.EepWrite(3), 505, 8) = "00000000"
    End Sub

    ''' <summary>
    ''' Encodes the manual model, pump and control texts as fixed-width hex. Each is padded or cut
    ''' to 20, 10 and 10 characters, converted to UTF-8, and written as two uppercase hex digits per
    ''' byte. For single-byte characters the result is 80 digits, the size of the identity slot. For
    ''' example, model "AB" starts "4142" followed by eighteen "20" pairs for the padding spaces.
    ''' </summary>
    Private Function MakeEepromInitDataId() As String

        Dim SourceByte As Byte() = Nothing
        Dim SourceText As String = String.Empty
        Dim DestText As New System.Text.StringBuilder

        DestText.Clear()

        SourceText = (txtInitManuModel.Text.PadRight(20).Substring(0, 20))
        SourceByte = System.Text.Encoding.UTF8.GetBytes(SourceText)

        For i As Integer = 0 To (SourceByte.Length() - 1)

            DestText.Append(SourceByte(i).ToString("X2"))
        Next

        SourceText = (txtInitManuPump.Text.PadRight(10).Substring(0, 10))
        SourceByte = System.Text.Encoding.UTF8.GetBytes(SourceText)

        For i As Integer = 0 To (SourceByte.Length() - 1)

            DestText.Append(SourceByte(i).ToString("X2"))
        Next

        SourceText = (txtInitManuCtrl.Text.PadRight(10).Substring(0, 10))
        SourceByte = System.Text.Encoding.UTF8.GetBytes(SourceText)

        For i As Integer = 0 To (SourceByte.Length() - 1)

            DestText.Append(SourceByte(i).ToString("X2"))
        Next

        Return (DestText.ToString())
    End Function

    ''' <summary>
    ''' Returns False and leaves _Crnt.WriteData untouched for columns other than 4 and 5. The bit
    ''' to change is the number in column 0 of the clicked row: column 4 clears it and column 5 sets
    ''' it, starting from the device's current SpvRemoteOutput image.
    ''' </summary>
    Private Function MakeOutputImageRemote(ByVal Value As RunInfo89, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) As Boolean

        ' CurOutputImg [Remote Output test] <15:8 are not used,> <7:0 can test one by one,>
        ' Relay   Ch00 Ch01 Ch02 Ch03 Ch04 Ch05 - - - - - - - - - -
        ' Bit(Hex) 0   0x01..0x02..0x04..0x08..0x10..0x20..0 ~ 0xF0
        ' Bit(Dec) 15  14   13   12   11   10   9 ~ 8

        If (e.ColumnIndex <> 4 AndAlso _
            e.ColumnIndex <> 5) Then

            Return (False)
        End If

        ' <Format: 4-Digits>
        Dim SourceImage As Integer = Value.SpvRemoteOutput.Int32
        ' Column 0 of the row must hold a value that Convert.ToInt32 accepts; it is used as the
        ' bit number.
        Dim SelectIndex As Integer = Convert.ToInt32(dgvRemOut(0, e.RowIndex).Value)

        ' Shift binds tighter than Xor and And, so column 4 masks with &HFFFF Xor (1 << n). From
        ' image &H0005 with n = 2, the mask is &HFFFB and the result &H0001. Column 5 with n = 1
        ' ORs in &H0002, giving &H0007.
        If (e.ColumnIndex = 4) Then

            ' Low, Off => &HFFFE, ~&H0001
            SourceImage = (SourceImage And (&HFFFF Xor &H1 << SelectIndex))
        Else
            ' High (ON) => &H0001, 00000000 00000001
            SourceImage = (SourceImage Or (&H1 << SelectIndex))
        End If

        ' "X4" gives at least four uppercase hex digits, for example 7 becomes "0007"; WriteRemOut
        ' sends this string.
        _Crnt.WriteData = (SourceImage.ToString("X4"))

        Return (True)
    End Function

    ''' <summary>
    ''' Accepts columns 3 to 6 of dgvLedOut, and the row's column 0 value picks the LED and its
    ''' 4-bit field at bit SelectIndex * 4. The current SpvLedOutput image is ANDed with Def.LedMask
    ''' for that LED, then one nibble chosen by the column is ORed in.
    ''' </summary>
    Private Function MakeOutputImageLed(ByVal Value As RunInfo89, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) As Boolean

        ' CurOutputImg [LED Output test] <2,1,0 LED>
        ' Bit(Dec) 15 ~ 12 11 ~ 8 7 ~ 4 3 ~ 0
        ' Content   Unused LED2 LED1 LED0

        ' <For LED2> (Case: 2)
        ' Bit(Hex)  4        3        2        1        0          
        ' Content   Unused   Unused   1:0      LED OFF  0101 (0xD)
        '                             0:1      RED      0110 (0x6)
        '                             1:0      GREEN    0101 (0x5)

        ' <For LED1 & LED0>
        ' Bit(Hex)  4        3        2        1        0          
        ' Content   Unused   Unused   0:1      LED OFF  1110 (0xE)
        '                             1:1      RED      1111 (0xF)
        '                             1:0      GREEN    1010 (0xA)
        '                             0:0      YELLOW   0101 (0x5) (Doesn't set at this branch)

        ' <Relay equivalent 4 bits control type>
        ' LED2 State = 0101b, 1101b (LED Off)
        ' LED2 State = 0110b, 1110b (LED Red)
        ' LED2 State = 0101b, 1101b (LED Green)

        If (e.ColumnIndex <> 3 AndAlso _
            e.ColumnIndex <> 4 AndAlso _
            e.ColumnIndex <> 5 AndAlso _
            e.ColumnIndex <> 6) Then

            Return (False)
        End If

        ' <Format: 4-Digits>
        Dim SourceImage As Integer = Value.SpvLedOutput.Int32
        Dim SelectIndex As Integer = Convert.ToInt32(dgvLedOut(0, e.RowIndex).Value)
        ' LED 0 uses bits 0 to 3, LED 1 bits 4 to 7 and LED 2 bits 8 to 11.
        Dim GetBitIndex As Integer = (SelectIndex * 4)

        ' The OR below can only add bits to what this mask keeps.
        SourceImage = (SourceImage And Def.LedMask(SelectIndex))

        ' Only LED 2 column 3 and LED 0 and LED 1 columns 3 to 5 OR in a nibble; the other
        ' accepted columns write just the masked image. A SelectIndex outside 0 to 2 reaches Case
        ' Else and returns False before WriteData is set.
        Select Case (SelectIndex)

            Case 2 ' LED2, (D,C,B,A) = (0,1,0,1)

                Select Case (e.ColumnIndex)

                    Case 3 : SourceImage = (SourceImage Or (5 << GetBitIndex))
                End Select

            Case 1 ' LED1, (D,C,B,A) = (1,1,1,1), (1,1,1,0), (1,0,1,0)

                Select Case (e.ColumnIndex)

                    Case 3 : SourceImage = (SourceImage Or (15 << GetBitIndex))
                    ' Example: for LED 1 and column 4, 10 << 4 is &HA0, so a masked image of
                    ' &H0000 becomes "00A0".
                    Case 4 : SourceImage = (SourceImage Or (10 << GetBitIndex))
                    Case 5 : SourceImage = (SourceImage Or (5 << GetBitIndex))
                End Select

            Case 0 ' LED0, (D,C,B,A) = (1,1,0,1), (1,1,1,0), (1,1,1,1)

                Select Case (e.ColumnIndex)

                    ' For LED 0 the shift is 0, so the nibble lands in bits 0 to 3 unchanged;
                    ' column 4 adds &HE, for example.
                    Case 3 : SourceImage = (SourceImage Or (13 << GetBitIndex))
                    Case 4 : SourceImage = (SourceImage Or (14 << GetBitIndex))
                    Case 5 : SourceImage = (SourceImage Or (15 << GetBitIndex))
                End Select

            Case Else : Return (False)
        End Select

        _Crnt.WriteData = (SourceImage.ToString("X4"))

        Return (True)
    End Function

    ''' <summary>
    ''' Sets an LED from its combo box, where Index is both the dgvLedOut row and the _cboLed entry.
    ''' Index must lie between 0 and the number of LedOutputIndex values minus one. The combo's
    ''' SelectedIndex is used directly as the nibble.
    ''' </summary>
    Private Function MakeOutputImageLed(ByVal Value As RunInfo89, ByVal Index As Integer) As Boolean

        If (Index < 0 OrElse _
            Index > (System.Enum.GetValues(GetType(Stp.Defined.LedOutputIndex)).Length - 1)) Then

            Return (False)
        End If

        ' <Format: 4-Digits>
        Dim SourceImage As Integer = Value.SpvLedOutput.Int32
        Dim SelectIndex As Integer = Convert.ToInt32(dgvLedOut(0, Index).Value)
        Dim GetBitIndex As Integer = (SelectIndex * 4)

        ' Parsed as (image And mask) Or (SelectedIndex << shift), since shift binds tighter than
        ' And and And tighter than Or. SelectedIndex 2 for LED 1 ORs in &H20.
        SourceImage = (SourceImage And Def.LedMask(SelectIndex) Or _cboLed(Index).SelectedIndex << GetBitIndex)

        _Crnt.WriteData = (SourceImage.ToString("X4"))

        Return (True)
    End Function

    ''' <summary>
    ''' Cases that end in Exit Sub keep the running-test state and skip the shared reset of
    ''' ProcIndex, controls and cursor at the end. The other completed cases, including Init and any
    ''' unmatched ProcIndex, fall through to that reset. So does every failure, after the progress
    ''' bar is hidden and _Dialog.Message shown.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)

        ' Act only when active
        If (_Dialog.Activated = True) Then

            If (IsCompleted = True) Then

                Select Case (_Dialog.ProcIndex)

                    Case ProcIndex.Init '01

                    Case ProcIndex.VerTest '02

                        UpdateIndication(_Crnt.VerServ, _Crnt.EepVer)

                    Case ProcIndex.ReadEepId '08

                        UpdateIndication(_Crnt.EepId)

                    Case ProcIndex.ReadTunPrm '13

                        UpdateIndication(_Crnt.Tun)

                    Case 10

                        ' If this wait fails, the reset below is skipped and the controls stay as
                        ' they were.
                        If (_Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) = False) Then
                            Exit Sub
                        End If

                        tspbProg.Visible = False

                    Case ProcIndex.InputTest '04

                        UpdateIndication(_Crnt.RunInfo)
                        btnStopInput.Enabled = True
                        Exit Sub

                    Case ProcIndex.OutputTest '05

                        UpdateIndication(_Crnt.RunInfo)
                        SetObjectEnabledOutput(True)
                        btnStopOutput.Enabled = True
                        Exit Sub

                    ' When TestIndex matches neither inner case, the completion of the key write
                    ' falls through to the reset.
                    Case ProcIndex.WriteServKey '16

                        Select Case (_Crnt.TestIndex)

                            Case TestModeIndex.Input

                                _Dialog.InitializeTickCount(True)
                                UpdateIndication(_Crnt.RunInfo)
                                btnStopInput.Enabled = True
                                Exit Sub

                            Case TestModeIndex.Output

                                _Dialog.InitializeTickCount(True)
                                UpdateIndication(_Crnt.RunInfo)
                                SetObjectEnabledOutput(True)
                                btnStopOutput.Enabled = True
                                Exit Sub
                        End Select

                    Case ProcIndex.WriteRemOut '17

                        SetObjectEnabledOutput(True)
                        Exit Sub

                    Case ProcIndex.WriteLedOut '18

                        SetObjectEnabledOutput(True)
                        Exit Sub
                End Select

            Else '(IsCompleted = False)

                tspbProg.Visible = False
                UpdateMessage(_Dialog.Message, True)
            End If

            ' This is the shared reset after a finished or failed run. No procedure stays active,
            ' controls are enabled again (SetObjectEnabled still applies IsAborted), and the
            ' cursor returns to normal.
            _Dialog.ProcIndex = 0
            SetObjectEnabled(True)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Stops an input or output test: it disables the stop button, clears the test indication,
    ''' drops the test mode and queues a service key write as an interrupted request. Any other
    ''' index does nothing. The WriteServKey case of EndCommProc then handles completion.
    ''' </summary>
    Private Sub EndTestProc(ByVal Index As Integer)

        Select Case Index

            Case TestModeIndex.Input

                Me.Cursor = Cursors.WaitCursor
                btnStopInput.Enabled = False
                ClearIndication(ProcIndex.InputTest)
                ' Clearing TestIndex before PrepareComm makes the WriteServKey case stage the exit
                ' code rather than the test code.
                _Crnt.TestIndex = -1
                ' ProcIndex is set here as well, so it already holds WriteServKey even if
                ' PrepareComm gives up while waiting.
                _Dialog.ProcIndex = ProcIndex.WriteServKey '16(Run/Mode0F)

                ' Interrupted
                PrepareComm(ProcIndex.WriteServKey, True)

            Case TestModeIndex.Output

                Me.Cursor = Cursors.WaitCursor
                btnStopOutput.Enabled = False
                SetObjectEnabledOutput(False)
                ClearIndication(ProcIndex.OutputTest)
                _Crnt.TestIndex = -1
                _Dialog.ProcIndex = ProcIndex.WriteServKey '16(Run/Mode0F)

                ' Interrupted
                PrepareComm(ProcIndex.WriteServKey, True)
        End Select
    End Sub

    ''' <summary>
    ''' While a test mode is recorded, the tab is forced to page 3 for input or page 4 for output,
    ''' and Index is ignored. Otherwise every test panel is hidden and only _pnlTest(Index) is
    ''' shown, so Index must be a valid panel index.
    ''' </summary>
    Private Sub SetTabItemVisible(ByVal Index As Integer)

        Select Case (_Crnt.TestIndex)

            Case TestModeIndex.Input : tbcInspc.SelectedIndex = 3
            Case TestModeIndex.Output : tbcInspc.SelectedIndex = 4

            Case Else

                ' Hide panels
                For ii As Integer = 0 To (_pnlTest.Count - 1)
                    _pnlTest(ii).Visible = False
                Next

                ' Set display message
                Select Case Index

                    ' The cycle indicator shows only on the input and output test panels.
                    ' Elsewhere the message text is cleared, unless tmrMsg is still running.
                    Case TestModeIndex.Input, TestModeIndex.Output

                        tsslCycle.Visible = True

                    Case Else

                        tsslCycle.Visible = False

                        If (tmrMsg.Enabled = False) Then

                            tsslMsg.Text = String.Empty
                        End If
                End Select

                _pnlTest(Index).Visible = True
        End Select
    End Sub

#Region " Setting Object Value Process "

    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)

        ' Controls that start communication use IsEnabled, which is also False once _Stp.IsAborted
        ' is set, while input fields follow Enabled alone. The manual text boxes also need
        ' rbtInitManu checked, and btnStartOutput stays off while btnStopOutput is enabled.
        Dim IsEnabled As Boolean = (Enabled And (GlobalVariable._Stp.IsAborted = False))

        btnReadVer.Enabled = IsEnabled
        txtInitFile.Enabled = Enabled
        chkInitConf.Enabled = Enabled
        chkInitTun.Enabled = Enabled
        chkInitClr.Enabled = Enabled
        rbtInitFile.Enabled = Enabled
        rbtInitCrnt.Enabled = Enabled
        rbtInitManu.Enabled = Enabled
        txtInitManuModel.Enabled = (Enabled AndAlso rbtInitManu.Checked)
        txtInitManuPump.Enabled = (Enabled AndAlso rbtInitManu.Checked)
        txtInitManuCtrl.Enabled = (Enabled AndAlso rbtInitManu.Checked)
        btnInitCrnt.Enabled = IsEnabled
        btnInitManu.Enabled = IsEnabled
        btnInitWrite.Enabled = IsEnabled
        btnInitClear.Enabled = IsEnabled
        btnReadTun.Enabled = IsEnabled
        btnWriteTun.Enabled = IsEnabled
        btnStartInput.Enabled = IsEnabled
        btnStartOutput.Enabled = (IsEnabled AndAlso btnStopOutput.Enabled = False)
        tbcInspc.Enabled = Enabled
    End Sub

    ' Initializes in case the setting is changed.
    Private Sub SetObjectEnabledInit(ByVal Index As Integer)

        ' Index 0 enables the file labels, 1 the current-value labels, and 2 the manual text boxes
        ' and btnInitManu, the button only while communication is not aborted. Any other index
        ' disables them all.
        lblInitFileModel.Enabled = (Index = 0)
        lblInitFilePump.Enabled = (Index = 0)
        lblInitFileCtrl.Enabled = (Index = 0)
        lblInitCrntModel.Enabled = (Index = 1)
        lblInitCrntPump.Enabled = (Index = 1)
        lblInitCrntCtrl.Enabled = (Index = 1)
        txtInitManuModel.Enabled = (Index = 2)
        txtInitManuPump.Enabled = (Index = 2)
        txtInitManuCtrl.Enabled = (Index = 2)
        btnInitManu.Enabled = (Index = 2 AndAlso GlobalVariable._Stp.IsAborted = False)
    End Sub

    ''' <summary>
    ''' Covers both output grids, every button in _btnLed and the three LED combo boxes; PrepareComm
    ''' disables them during an output write and EndCommProc re-enables them.
    ''' </summary>
    Private Sub SetObjectEnabledOutput(ByVal Enabled As Boolean)

        dgvRemOut.Enabled = Enabled
        dgvLedOut.Enabled = Enabled

        For Each _Button As Button In _btnLed
            _Button.Enabled = Enabled
        Next

        cboLedPwr.Enabled = Enabled
        cboLedFail.Enabled = Enabled
        cboLedRot.Enabled = Enabled
    End Sub

#End Region

#Region " File Process "

    ''' <summary>
    ''' Opens the selection dialog at txtInitFile's path or, when that is empty, at the default
    ''' service folder. If SelectOpenFile returns False nothing changes. Otherwise the path is
    ''' stored as the configured service path and shown in txtInitFile.
    ''' </summary>
    Private Function SetSvcFilePath() As Boolean

        Dim FilePath As String = txtInitFile.Text

        If (String.IsNullOrEmpty(FilePath) = True) Then

            FilePath = Stp.Config.Inspection.DefaultPathSvcFolder
        End If

        If (Stp.Storage.Dialog.SelectOpenFile(FilePath, Stp.Storage.DialogFilter.SvcAll) = False) Then Return (False)

        ' Change default path.
        GlobalVariable._Config.Inspection.PathSvc = (FilePath)

        txtInitFile.Text = FilePath

        Return (True)
    End Function

    ''' <summary>
    ''' Only the first line of the file is used. It must be non-empty and at least Def.LenSvc
    ''' characters long, and it is cut into consecutive 512-character blocks, one per _Crnt.EepWrite
    ''' entry. Read or format errors are shown in a message box and return False, leaving EepWrite
    ''' unchanged.
    ''' </summary>
    Private Function LoadSvcFile(ByVal Path As String) As Boolean

        ' Makes list array.
        Dim Content As New List(Of String)

        Dim ErrorMessage As String = String.Empty

        ' Reads line by line and adds at list array.
        If (Stp.Storage.File.ReadEachLine(Path, Content, ErrorMessage) = False) Then

            Stp.UI.MessageBox.Exclamation(ErrorMessage, MessageBoxButtons.OK)

            Return (False)
        End If

        ' Checks file data.
        If (String.IsNullOrEmpty(Content(0)) = True) Then

            Stp.UI.MessageBox.Exclamation(Stp.Defined.ShortMessage.InvalidDataFormat, MessageBoxButtons.OK)

            Return (False)

        ElseIf (Content(0).Length < Def.LenSvc) Then

            Stp.UI.MessageBox.Exclamation(Stp.Defined.ShortMessage.InvalidDataFormat, MessageBoxButtons.OK)

            Return (False)
        End If

        For i As Integer = 0 To (_Crnt.EepWrite.Length - 1)

            ' Block i starts at character i * 512; block 2, for example, takes characters 1024 to
            ' 1535.
            _Crnt.EepWrite(i) = Content(0).Substring(i * 512, 512)
        Next

        UpdateIndicationId()

        Return (True)
    End Function

#End Region

#Region " Repetition Process "

    ''' <summary>
    ''' Starting shows the normal icon, runs tmrCycle, and reports the interval from
    ''' _Dialog.GetInterval as the message unless ShownOnce is set. Stopping halts the timer and
    ''' shows the off icon.
    ''' </summary>
    Private Sub UpdateCommCycle(ByVal IsActivated As Boolean)

        If (IsActivated = True) Then

            tsslCycle.Image = My.Resources.icon_st_normal
            Dim Period As Integer = _Dialog.GetInterval(True)

            If (_Dialog.ShownOnce = False) Then

                UpdateMessage(Period.ToString(), False)
            End If

            tmrCycle.Start()
        Else
            tmrCycle.Stop()
            tsslCycle.Image = My.Resources.icon_st_off_black
        End If
    End Sub

    ''' <summary>
    ''' Each call flips tsslMsg's visibility, so repeated calls make the message blink. If ShownOnce
    ''' was set, the flag is cleared and tmrMsg stopped after this flip.
    ''' </summary>
    Private Sub UpdateMessage()

        ' Act only when active
        If (_Dialog.Activated = True) Then

            tsslMsg.Visible = Not (tsslMsg.Visible)

            If (_Dialog.ShownOnce = True) Then

                _Dialog.ShownOnce = False
                tmrMsg.Stop()
            End If
        End If
    End Sub

#End Region

#End Region

End Class

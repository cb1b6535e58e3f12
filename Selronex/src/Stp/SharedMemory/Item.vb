Option Strict On
Option Explicit On
Imports Selronex.Stp.Defined
Imports Selronex.Stp
Imports Selronex.Stp.Conv

Namespace Stp.SharedMemory
    ''' <summary>
    ''' Shared, stateless lookups from status words, command words and shared-memory addresses to
    ''' display names and item descriptions. Nothing is cached, and each call builds a new string or
    ''' ItemInfo. Changing a returned ItemInfo therefore does not affect later lookups.
    ''' </summary>
    Public Class Item

#Region "Status"
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Public Shared ReadOnly Property StatusBitName(ByVal StateIndex As Integer, ByVal BitIndex As Integer) As String
            Get
                ' Every branch of the Select below assigns ResultValue, Case Else included, so the
                ' String.Empty start value is never returned. A valid StateIndex with a BitIndex
                ' outside 0 to 15 also ends in Text.Undefined(True), produced by that word's own
                ' table. The caller therefore cannot tell from the result which of the two indices
                ' was out of range.
                Dim ResultValue As String = String.Empty
                ' StateIndex picks one of eight 16-bit status words, in the same order as the
                ' Status [00] to [03] and *Status [04] to [07] items of the status block. Words 4
                ' to 7 have only reserved bits. Any StateIndex outside 0 to 7 returns
                ' Text.Undefined(True) without looking at BitIndex.
                Select Case StateIndex
                    ' Word 0 holds the four mode bits at 12 to 15, so StatusBitName(0, 12) returns
                    ' "12  MD_ST0". The number those four bits form together is read with
                    ' MdStValue and named with MdStName, not through this table.
                    Case 0 : ResultValue = StatusBitNameSt0(BitIndex)
                    ' Words 1 and 3 both use labels such as "Base_Overheat", "Over_Voltage" and
                    ' "Over_Current", but at different bit positions. A label string alone
                    ' therefore does not identify its word, so a caller that needs the source word
                    ' must keep StateIndex alongside the label.
                    Case 1 : ResultValue = StatusBitNameSt1(BitIndex)
                    ' Word 2 has a single reserved bit, bit 10. StatusBitName(2, 10) returns "*10
                    ' Reserved" while every neighbouring bit has a name.
                    Case 2 : ResultValue = StatusBitNameSt2(BitIndex)
                    ' Word 3 reserves bits 15, 13 and 6. For example, StatusBitName(3, 14) returns
                    ' "14  PWM_Sync_Down".
                    Case 3 : ResultValue = StatusBitNameSt3(BitIndex)
                    ' Words 4 to 7 go through four separate tables with identical contents. Naming
                    ' a bit in one of them changes only that word, and the other three keep
                    ' returning the reserved label.
                    Case 4 : ResultValue = StatusBitNameSt4(BitIndex)
                    Case 5 : ResultValue = StatusBitNameSt5(BitIndex)
                    Case 6 : ResultValue = StatusBitNameSt6(BitIndex)
                    Case 7 : ResultValue = StatusBitNameSt7(BitIndex)
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property StatusBitNameSt0(ByVal Index As Integer) As String
            Get
                ' Each per-word table maps 0 to 15 and sends anything else, negative values
                ' included, to Text.Undefined(True). Named labels are the number, two spaces and
                ' the name, so the names start in the same column. Reserved labels are one
                ' character longer because of the leading "*".
                Dim ResultValue As String = String.Empty
                ' Bits 12 to 15 here are the four mode bits that MdStValue extracts. Each label
                ' starts with the two-digit bit number. A leading "*" marks a reserved bit, the
                ' same convention the item names use.
                Select Case Index
                    ' MD_ST3 is the highest of the four mode bits and contributes 8 to MdStValue's
                    ' result. With only bit 15 set (&H8000), MdStValue gives 8, which MdStName
                    ' calls HEATRUN.
                    Case 15 : ResultValue = "15  MD_ST3"
                    Case 14 : ResultValue = "14  MD_ST2"
                    Case 13 : ResultValue = "13  MD_ST1"
                    ' MD_ST0 is the lowest mode bit and contributes 1. With bits 12 and 14 set
                    ' (&H5000), MdStValue gives 5, which MdStName calls BRK_BLDC.
                    Case 12 : ResultValue = "12  MD_ST0"
                    Case 11 : ResultValue = "11  Recovery"
                    Case 10 : ResultValue = "10  AC_Down"
                    Case 9 : ResultValue = "09  Program"
                    Case 8 : ResultValue = "08  Heat_Run"
                    Case 7 : ResultValue = "07  Test"
                    Case 6 : ResultValue = "06  PMSM"
                    Case 5 : ResultValue = "05  BLDC"
                    Case 4 : ResultValue = "04  Freerun(PWM Off)"
                    Case 3 : ResultValue = "03  Brake"
                    Case 2 : ResultValue = "02  Normal"
                    Case 1 : ResultValue = "01  Accel"
                    ' Zero padding keeps named labels in bit order when they are sorted as plain
                    ' strings, so "09  Program" comes before "10  AC_Down". The "*" of reserved
                    ' labels sorts ahead of any digit and breaks that order.
                    Case 0 : ResultValue = "00  Ready"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property StatusBitNameSt1(ByVal Index As Integer) As String
            Get
                ' Word 1 reserves bits 14 and 9, and the other fourteen bits are named, from "00
                ' Power_Failure" up to "15  MD_Error".
                Dim ResultValue As String = String.Empty
                Select Case Index
                    Case 15 : ResultValue = "15  MD_Error"
                    Case 14 : ResultValue = "*14  Reserved"
                    Case 13 : ResultValue = "13  Base_Overheat"
                    Case 12 : ResultValue = "12  Ctrl_Overheat"
                    Case 11 : ResultValue = "11  M_Temp_Lost"
                    Case 10 : ResultValue = "10  Motor_Overheat"
                    Case 9 : ResultValue = "*09  Reserved"
                    Case 8 : ResultValue = "08  Start_Fail"
                    Case 7 : ResultValue = "07  Inv_Rot"
                    Case 6 : ResultValue = "06  Brake_Timeout"
                    Case 5 : ResultValue = "05  Under_Voltage"
                    Case 4 : ResultValue = "04  Over_Voltage"
                    Case 3 : ResultValue = "03  Over_Current"
                    Case 2 : ResultValue = "02  Over_Speed_Sw"
                    Case 1 : ResultValue = "01  Over_Speed_Hw"
                    Case 0 : ResultValue = "00  Power_Failure"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property StatusBitNameSt2(ByVal Index As Integer) As String
            Get
                ' This table, like every per-word table, is private and reached only through
                ' StatusBitName, which has already chosen the word from StateIndex. Only the bit
                ' index is checked here.
                Dim ResultValue As String = String.Empty
                Select Case Index
                    Case 15 : ResultValue = "15  Drv_ROT"
                    Case 14 : ResultValue = "14  Drv_RA"
                    Case 13 : ResultValue = "13  Drv_HF"
                    Case 12 : ResultValue = "12  Drv_OC"
                    Case 11 : ResultValue = "11  Drv_EN"
                    Case 10 : ResultValue = "*10  Reserved"
                    Case 9 : ResultValue = "09  Fan_Rot"
                    Case 8 : ResultValue = "08  Drv_START"
                    Case 7 : ResultValue = "07  Drv_RST"
                    Case 6 : ResultValue = "06  Brk_Res_ON"
                    Case 5 : ResultValue = "05  AC_Down_IN"
                    Case 4 : ResultValue = "04  Over_Current_IN"
                    Case 3 : ResultValue = "03  Inhibit"
                    Case 2 : ResultValue = "02  Start"
                    Case 1 : ResultValue = "01  DIP_SW_#8"
                    Case 0 : ResultValue = "00  DIP-SW_#7"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property StatusBitNameSt3(ByVal Index As Integer) As String
            Get
                ' Bits 12, 11 and 10 here repeat the overheat names that word 1 has at bits 13, 12
                ' and 10. Bits 2 and 1 repeat the Over_Voltage and Over_Current names that word 1
                ' has at bits 4 and 3.
                Dim ResultValue As String = String.Empty
                Select Case Index
                    Case 15 : ResultValue = "*15  Reserved"
                    Case 14 : ResultValue = "14  PWM_Sync_Down"
                    Case 13 : ResultValue = "*13  Reserved"
                    Case 12 : ResultValue = "12  Base_Overheat"
                    Case 11 : ResultValue = "11  Ctrl_Overheat"
                    Case 10 : ResultValue = "10  Motor_Overheat"
                    Case 9 : ResultValue = "09  Fan_Stop"
                    Case 8 : ResultValue = "08  SV_Comm_Fail"
                    Case 7 : ResultValue = "07  Rot_Frq_Lost"
                    Case 6 : ResultValue = "*06  Reserved"
                    Case 5 : ResultValue = "05  DC_Link_Down"
                    Case 4 : ResultValue = "04  Power_Down"
                    Case 3 : ResultValue = "03  Over_Speed2"
                    Case 2 : ResultValue = "02  Over_Voltage"
                    Case 1 : ResultValue = "01  Over_Current"
                    Case 0 : ResultValue = "00  Over_Speed"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property StatusBitNameSt4(ByVal Index As Integer) As String
            Get
                ' Each of the four reserved-only tables returns "*NN  Reserved" for Index 0 to 15,
                ' so 7 gives "*07  Reserved". Any other Index returns Text.Undefined(True).
                Dim ResultValue As String = String.Empty
                Select Case Index
                    Case 15 : ResultValue = "*15  Reserved"
                    Case 14 : ResultValue = "*14  Reserved"
                    Case 13 : ResultValue = "*13  Reserved"
                    Case 12 : ResultValue = "*12  Reserved"
                    Case 11 : ResultValue = "*11  Reserved"
                    Case 10 : ResultValue = "*10  Reserved"
                    Case 9 : ResultValue = "*09  Reserved"
                    Case 8 : ResultValue = "*08  Reserved"
                    Case 7 : ResultValue = "*07  Reserved"
                    Case 6 : ResultValue = "*06  Reserved"
                    Case 5 : ResultValue = "*05  Reserved"
                    Case 4 : ResultValue = "*04  Reserved"
                    Case 3 : ResultValue = "*03  Reserved"
                    Case 2 : ResultValue = "*02  Reserved"
                    Case 1 : ResultValue = "*01  Reserved"
                    Case 0 : ResultValue = "*00  Reserved"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property StatusBitNameSt5(ByVal Index As Integer) As String
            Get
                Dim ResultValue As String = String.Empty
                Select Case Index
                    Case 15 : ResultValue = "*15  Reserved"
                    Case 14 : ResultValue = "*14  Reserved"
                    Case 13 : ResultValue = "*13  Reserved"
                    Case 12 : ResultValue = "*12  Reserved"
                    Case 11 : ResultValue = "*11  Reserved"
                    Case 10 : ResultValue = "*10  Reserved"
                    Case 9 : ResultValue = "*09  Reserved"
                    Case 8 : ResultValue = "*08  Reserved"
                    Case 7 : ResultValue = "*07  Reserved"
                    Case 6 : ResultValue = "*06  Reserved"
                    Case 5 : ResultValue = "*05  Reserved"
                    Case 4 : ResultValue = "*04  Reserved"
                    Case 3 : ResultValue = "*03  Reserved"
                    Case 2 : ResultValue = "*02  Reserved"
                    Case 1 : ResultValue = "*01  Reserved"
                    Case 0 : ResultValue = "*00  Reserved"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property StatusBitNameSt6(ByVal Index As Integer) As String
            Get
                Dim ResultValue As String = String.Empty
                Select Case Index
                    Case 15 : ResultValue = "*15  Reserved"
                    Case 14 : ResultValue = "*14  Reserved"
                    Case 13 : ResultValue = "*13  Reserved"
                    Case 12 : ResultValue = "*12  Reserved"
                    Case 11 : ResultValue = "*11  Reserved"
                    Case 10 : ResultValue = "*10  Reserved"
                    Case 9 : ResultValue = "*09  Reserved"
                    Case 8 : ResultValue = "*08  Reserved"
                    Case 7 : ResultValue = "*07  Reserved"
                    Case 6 : ResultValue = "*06  Reserved"
                    Case 5 : ResultValue = "*05  Reserved"
                    Case 4 : ResultValue = "*04  Reserved"
                    Case 3 : ResultValue = "*03  Reserved"
                    Case 2 : ResultValue = "*02  Reserved"
                    Case 1 : ResultValue = "*01  Reserved"
                    Case 0 : ResultValue = "*00  Reserved"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property StatusBitNameSt7(ByVal Index As Integer) As String
            Get
                ' StatusBitName sends StateIndex 8 and above to its Case Else, so this is the last
                ' status table it can reach.
                Dim ResultValue As String = String.Empty
                Select Case Index
                    Case 15 : ResultValue = "*15  Reserved"
                    Case 14 : ResultValue = "*14  Reserved"
                    Case 13 : ResultValue = "*13  Reserved"
                    Case 12 : ResultValue = "*12  Reserved"
                    Case 11 : ResultValue = "*11  Reserved"
                    Case 10 : ResultValue = "*10  Reserved"
                    Case 9 : ResultValue = "*09  Reserved"
                    Case 8 : ResultValue = "*08  Reserved"
                    Case 7 : ResultValue = "*07  Reserved"
                    Case 6 : ResultValue = "*06  Reserved"
                    Case 5 : ResultValue = "*05  Reserved"
                    Case 4 : ResultValue = "*04  Reserved"
                    Case 3 : ResultValue = "*03  Reserved"
                    Case 2 : ResultValue = "*02  Reserved"
                    Case 1 : ResultValue = "*01  Reserved"
                    Case 0 : ResultValue = "*00  Reserved"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property

        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Mode State)</summary>
        ''' ------------------------------------------------------------------------------
        Public Shared ReadOnly Property MdStValue(ByVal StateValue As Integer) As Integer
            Get
                ' Shift binds tighter than And in Visual Basic, so this is (StateValue >> 12) And
                ' &HF. That selects bits 12 to 15, the MD_ST0 to MD_ST3 bits of status word 0. For
                ' example, &H3005 gives 3. The mask keeps the result in 0 to 15 even for a
                ' negative input, where >> shifts in sign bits.
                Return StateValue >> 12 And &HF
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Mode State Name)</summary>
        ''' ------------------------------------------------------------------------------
        Public Shared ReadOnly Property MdStName(ByVal MdStValue As Integer) As String
            Get
                ' Inside this property the parameter MdStValue hides the shared property of the
                ' same name. Every use of MdStValue here therefore means the number passed in, and
                ' calling the bit extractor from here would need Item.MdStValue, as MdStValueName
                ' writes it.
                Dim ResultValue As String = String.Empty
                ' The values 0 to 15 cover every result of MdStValue. Case Else only applies to
                ' direct callers that pass other numbers.
                Select Case MdStValue
                    ' INITIAL is also what an all-zero status word yields, since MdStValue(0) is
                    ' 0.
                    Case 0 : ResultValue = "INITIAL"
                    Case 1 : ResultValue = "IDLE"
                    Case 2 : ResultValue = "ACC_BLDC"
                    Case 3 : ResultValue = "ACC_PMSM"
                    Case 4 : ResultValue = "BRK_PMSM"
                    Case 5 : ResultValue = "BRK_BLDC"
                    Case 6 : ResultValue = "FREE_RUN"
                    Case 7 : ResultValue = "FLASH_PRG"
                    Case 8 : ResultValue = "HEATRUN"
                    Case 9 : ResultValue = "TEST"
                    Case 10 : ResultValue = "ROT_SWING"
                    Case 11 : ResultValue = "ROT_START"
                    Case 12 : ResultValue = "FREE_MODE"
                    Case 13 : ResultValue = "ASYNC_MODE"
                    Case 14 : ResultValue = "ROTOR_LOCK"
                    ' 15 is the largest value four bits can hold, so PUMP_ID_FIN is what any
                    ' status word with bits 12 to 15 all set yields. That includes -1, because the
                    ' mask in MdStValue removes the sign bits that the shift brings in.
                    Case 15 : ResultValue = "PUMP_ID_FIN"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Status(Mode State Value:Name)</summary>
        ''' ------------------------------------------------------------------------------
        Public Shared ReadOnly Property MdStValueName(ByVal StateValue As Integer) As String
            Get
                ' This takes the whole status word, not the mode number, so StateValue &H3000
                ' gives "3:ACC_PMSM". MdStValue always yields 0 to 15, so MdStName's Case Else is
                ' never reached from here.
                Dim StateNumber As Integer = Item.MdStValue(StateValue)
                ' Each call creates its own builder and shares no state with other calls.
                Dim StringBuilder As New System.Text.StringBuilder
                ' The number is not padded, so &HF000 gives "15:PUMP_ID_FIN" and 0 gives
                ' "0:INITIAL". The part before the colon is one or two characters wide.
                StringBuilder.Append(StateNumber.ToString)
                StringBuilder.Append(":")
                ' MdStName receives the extracted number, not the whole word. Passing StateValue
                ' here instead would send most real status words to Case Else.
                StringBuilder.Append(Item.MdStName(StateNumber))
                Return StringBuilder.ToString
            End Get
        End Property
#End Region

#Region "Command"
        ''' ------------------------------------------------------------------------------
        ''' <summary>Command(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Public Shared ReadOnly Property CommandBitName(ByVal CommandIndex As Integer, ByVal BitIndex As Integer) As String
            Get
                ' As in StatusBitName, every branch assigns ResultValue. A bad BitIndex for a
                ' valid CommandIndex reaches Text.Undefined(True) inside the chosen table, so both
                ' kinds of bad input look the same to the caller.
                Dim ResultValue As String = String.Empty
                ' CommandIndex 0, 1 and 2 follow the order of the Pump_Command, Test_Command and
                ' *Reserved_Command items at IdCommand indices 24 to 26. Any other CommandIndex
                ' returns Text.Undefined(True).
                Select Case CommandIndex
                    ' CommandBitName(0, 8) returns "08  Clear_Error", and CommandBitName(0, 3)
                    ' returns "03", a bare number with no trailing spaces.
                    Case 0 : ResultValue = CommandBitNamePump(BitIndex)
                    ' CommandBitName(1, 15) returns "15  Status_Set", the highest named bit of the
                    ' test word.
                    Case 1 : ResultValue = CommandBitNameTest(BitIndex)
                    ' InfoIdCommand names this word "*Reserved_Command" with a "*", but its bit
                    ' labels here carry no "*", unlike the reserved status bits.
                    Case 2 : ResultValue = CommandBitNameReserved(BitIndex)
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Command(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property CommandBitNamePump(ByVal Index As Integer) As String
            Get
                ' Unnamed bits return only the two-digit number, without the "*" and "Reserved"
                ' text that the status tables give reserved bits.
                Dim ResultValue As String = String.Empty
                ' Only bits 1, 4 and 8 have names; the other bits show just their number.
                Select Case Index
                    Case 15 : ResultValue = "15"
                    Case 14 : ResultValue = "14"
                    Case 13 : ResultValue = "13"
                    Case 12 : ResultValue = "12"
                    Case 11 : ResultValue = "11"
                    Case 10 : ResultValue = "10"
                    Case 9 : ResultValue = "09"
                    Case 8 : ResultValue = "08  Clear_Error"
                    Case 7 : ResultValue = "07"
                    Case 6 : ResultValue = "06"
                    Case 5 : ResultValue = "05"
                    Case 4 : ResultValue = "04  Inhibit"
                    Case 3 : ResultValue = "03"
                    Case 2 : ResultValue = "02"
                    ' Start at bit 1 and Inhibit at bit 4 share their names with "02  Start" and
                    ' "03  Inhibit" of status word 2, where they sit at other positions.
                    Case 1 : ResultValue = "01  Start"
                    Case 0 : ResultValue = "00"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Command(Bit Name)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property CommandBitNameTest(ByVal Index As Integer) As String
            Get
                Dim ResultValue As String = String.Empty
                ' Bits 1, 6, 7 and 14 have no name and show just their number.
                Select Case Index
                    Case 15 : ResultValue = "15  Status_Set"
                    Case 14 : ResultValue = "14"
                    Case 13 : ResultValue = "13  PWM_Sync"
                    Case 12 : ResultValue = "12  Pulse_Lost"
                    ' SV_Comm_Fail and M_Temp_Lost also appear as status labels, at bit 8 of word
                    ' 3 and bit 11 of word 1.
                    Case 11 : ResultValue = "11  SV_Comm_Fail"
                    Case 10 : ResultValue = "10  M_Temp_Lost"
                    Case 9 : ResultValue = "09  OC_Fail"
                    Case 8 : ResultValue = "08  Dummy_Rot"
                    Case 7 : ResultValue = "07"
                    Case 6 : ResultValue = "06"
                    Case 5 : ResultValue = "05  R-Brk_Check"
                    Case 4 : ResultValue = "04  OVS_Check"
                    Case 3 : ResultValue = "03  OC_Check"
                    ' Labels such as "02  DC_UV->W", "05  R-Brk_Check" and the "#" in word 2's DIP
                    ' labels contain punctuation. A consumer that splits or parses labels must
                    ' accept more than letters, digits and underscores.
                    Case 2 : ResultValue = "02  DC_UV->W"
                    Case 1 : ResultValue = "01"
                    Case 0 : ResultValue = "00  Test_Mode"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Command(Bit Name) - Reserved</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property CommandBitNameReserved(ByVal Index As Integer) As String
            Get
                ' For Index 0 to 15 the result equals Index.ToString("00"), so 9 gives "09".
                Dim ResultValue As String = String.Empty
                ' Every bit of the reserved command word shows only its number.
                Select Case Index
                    Case 15 : ResultValue = "15"
                    Case 14 : ResultValue = "14"
                    Case 13 : ResultValue = "13"
                    Case 12 : ResultValue = "12"
                    Case 11 : ResultValue = "11"
                    Case 10 : ResultValue = "10"
                    Case 9 : ResultValue = "09"
                    Case 8 : ResultValue = "08"
                    Case 7 : ResultValue = "07"
                    Case 6 : ResultValue = "06"
                    Case 5 : ResultValue = "05"
                    Case 4 : ResultValue = "04"
                    Case 3 : ResultValue = "03"
                    Case 2 : ResultValue = "02"
                    Case 1 : ResultValue = "01"
                    Case 0 : ResultValue = "00"
                    Case Else : ResultValue = Text.Undefined(True)
                End Select
                Return ResultValue
            End Get
        End Property
#End Region

#Region "Info"
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Public Shared ReadOnly Property Info(ByVal Address As UInt32) As ItemInfo
            Get
                ' Items start on even addresses only, so an odd address is replaced by 0 rather
                ' than resolved to the item that contains it. Address is passed ByVal, so the
                ' caller's value is unchanged.
                If Address Mod 2 = 1 Then Address = 0UI

                ' Index is the item's position inside its block. The address is reduced modulo the
                ' block size and then halved, because items sit two address units apart in the M3
                ' space. For example, an address 6 units past its block's start gives Index 3.
                ' CInt binds before >>, so the shift applies to the remainder. This only holds if
                ' every block starts on a multiple of NumBlockAddressM3.
                Dim Index As Integer = CInt(Address Mod SharedMemory.Address.NumBlockAddressM3) >> 1
                ' The blank ItemInfo created here is replaced on every path where a block matches,
                ' because each Info method builds and returns its own object.
                Dim InfoTemp As New ItemInfo
                ' Only addresses below the start of the log data are described. Anything at or
                ' above TopLogData falls through and also returns the blank ItemInfo.
                Select Case Address
                    ' Only the M3Rom addresses of the block tops are compared, so Address must be
                    ' given in the M3Rom space. An address from one of the other spaces an
                    ' ItemInfo carries is not mapped back here.
                    Case Is < SharedMemory.Address.TopLogData(AddressIndex.M3Rom)
                        ' The cases are tried top-down and the first match wins. They must stay
                        ' ordered from the highest block start to the lowest, so that an address
                        ' lands in the highest block whose start is not above it. An address below
                        ' TopIdCommand matches none of them and returns the blank ItemInfo made
                        ' above.
                        Select Case Address
                            ' InfoReserved is the highest block checked, so every even address
                            ' from TopReserved up to just below TopLogData goes there. Because
                            ' Index is taken modulo the block size, an address one whole block
                            ' past TopReserved would wrap back to Index 0, if TopLogData lies that
                            ' far up.
                            Case Is >= SharedMemory.Address.TopReserved(AddressIndex.M3Rom) : InfoTemp = InfoReserved(Index)
                            Case Is >= SharedMemory.Address.TopOption(AddressIndex.M3Rom) : InfoTemp = InfoOption(Index)
                            Case Is >= SharedMemory.Address.TopRotation(AddressIndex.M3Rom) : InfoTemp = InfoRotation(Index)
                            Case Is >= SharedMemory.Address.TopSecurity(AddressIndex.M3Rom) : InfoTemp = InfoSecurity(Index)
                            ' Suppose TopDriver(M3Rom) is a multiple of NumBlockAddressM3 and
                            ' TopSecurity lies above TopDriver + 10. Then TopDriver + 10 fails the
                            ' three checks above, matches here, and with Index 10 >> 1 = 5
                            ' resolves to "Kp_Iq".
                            Case Is >= SharedMemory.Address.TopDriver(AddressIndex.M3Rom) : InfoTemp = InfoDriver(Index)
                            Case Is >= SharedMemory.Address.TopPump(AddressIndex.M3Rom) : InfoTemp = InfoPump(Index)
                            Case Is >= SharedMemory.Address.TopStatusMeasurement(AddressIndex.M3Rom) : InfoTemp = InfoStatusMeasurement(Index)
                            ' With TopIdCommand(M3Rom) on a block boundary, the address
                            ' TopIdCommand + 48 gives Index 24, which is Pump_Command, the word
                            ' whose bits CommandBitName(0, n) labels.
                            Case Is >= SharedMemory.Address.TopIdCommand(AddressIndex.M3Rom) : InfoTemp = InfoIdCommand(Index)
                        End Select
                End Select

                Return InfoTemp
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property InfoIdCommand(ByVal Index As Integer) As ItemInfo
            Get
                ' ItemInfo must come with its Address array already created, because the loop
                ' below reads .Address.Length and writes into it without allocating it.
                Dim ResultValue As New ItemInfo

                ' Index 31, the last described item, gives offsets 62, 62, 31 and 31. The 32 items
                ' therefore span 64 units in the first two spaces and 32 units in the last two.
                With ResultValue
                    ''Initialize............................................................................................
                    Dim Offset() As Integer = {Index * 2, Index * 2, Index, Index}
                    ' This fills the item's address in every address space the ItemInfo carries.
                    ' The first two spaces step two units per item and the last two step one unit,
                    ' which is what Offset holds. Offset(i) is paired with the
                    ' SharedMemory.AddressIndex value whose number is i. Offset needs one entry
                    ' per element of .Address, or the loop throws IndexOutOfRangeException.
                    For AddressIndex As Integer = 0 To .Address.Length - 1
                        ' Inside the loop the local AddressIndex hides the enum of the same name,
                        ' so the enum has to be written as SharedMemory.AddressIndex. For Index 3
                        ' the offsets are 6, 6, 3 and 3 from the block's top in the four spaces.
                        ' Every Info method below builds its addresses this way from its own
                        ' block's top.
                        .Address(AddressIndex) = SharedMemory.Address.TopIdCommand(CType(AddressIndex, SharedMemory.AddressIndex)) + CType(Offset(AddressIndex), UInt32)
                    Next
                End With

                ' Index reaches this method only from Info, where it is a halved remainder and so
                ' never negative. A negative Index would make the CType of Offset to UInt32 above
                ' throw OverflowException under Visual Basic's default overflow checking.
                Select Case Index
                    ' Indices 0 to 23 are three runs of eight byte values. Subtracting the run's
                    ' first index gives the [00] to [07] suffix, so Index 10 becomes
                    ' "*Idenfitication01 [02]".
                    Case 0 To 7
                        With ResultValue
                            ' Index - 0 keeps the same pattern as the two runs below, so Index 3
                            ' gives "Driver_Software_Version [03]".
                            .Name = String.Format("Driver_Software_Version [{0:00}]", Index - 0)
                            ' The word is typed as an unsigned 16-bit value, while Maximum 255
                            ' limits it to the values of one byte.
                            ResultValue(True) = TypeIndex.UInt16
                            .Maximum = 255
                            .Minimum = 0
                        End With
                    Case 8 To 15
                        With ResultValue
                            .Name = String.Format("*Idenfitication01 [{0:00}]", Index - 8)
                            ResultValue(True) = TypeIndex.UInt16
                            .Maximum = 255
                            .Minimum = 0
                        End With
                    Case 16 To 23
                        With ResultValue
                            ' Index 23 gives "*Idenfitication02 [07]" and closes the 24
                            ' byte-valued items.
                            .Name = String.Format("*Idenfitication02 [{0:00}]", Index - 16)
                            ResultValue(True) = TypeIndex.UInt16
                            .Maximum = 255
                            .Minimum = 0
                        End With
                    ' Command words get no Maximum or Minimum, so those keep ItemInfo's defaults.
                    Case 24
                        With ResultValue
                            ' Pump_Command is typed Bin, like the status words, and its bit labels
                            ' come from CommandBitName(0, n).
                            .Name = "Pump_Command"
                            ResultValue(True) = TypeIndex.Bin
                        End With
                    Case 25
                        With ResultValue
                            ' Test_Command's bit labels come from CommandBitName(1, n).
                            .Name = "Test_Command"
                            ResultValue(True) = TypeIndex.Bin
                        End With
                    Case 26
                        With ResultValue
                            ' The "*" in the name follows the item convention for reserved
                            ' entries, and its bit labels come from CommandBitName(2, n).
                            .Name = "*Reserved_Command"
                            ResultValue(True) = TypeIndex.Bin
                        End With
                    ' Indices 27 to 30 become Flash_Debug_CtoM [00] to [03].
                    Case 27 To 30
                        With ResultValue
                            .Name = String.Format("Flash_Debug_CtoM [{0:00}]", Index - 27)
                            ResultValue(True) = TypeIndex.Bin
                        End With
                    Case 31
                        With ResultValue
                            ' Data_Update is Index 31, the last item this block describes, 62
                            ' units above TopIdCommand in the first two spaces.
                            .Name = "Data_Update"
                            ResultValue(True) = TypeIndex.Bin
                        End With
                    ' Case Else replaces the result with a fresh ItemInfo and drops the addresses
                    ' filled in above. An Index outside 0 to 31 therefore gives an item with
                    ' neither a name nor addresses, and the same holds in every Info method.
                    Case Else : ResultValue = New ItemInfo
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property InfoStatusMeasurement(ByVal Index As Integer) As ItemInfo
            Get
                ' This method follows the same pattern as InfoIdCommand. Addresses are filled from
                ' TopStatusMeasurement before the Select, and any Index outside 0 to 31 returns a
                ' blank ItemInfo.
                Dim ResultValue As New ItemInfo

                With ResultValue
                    ''Initialize.....................................................................................
                    Dim Offset() As Integer = {Index * 2, Index * 2, Index, Index}
                    For AddressIndex As Integer = 0 To .Address.Length - 1
                        .Address(AddressIndex) = SharedMemory.Address.TopStatusMeasurement(CType(AddressIndex, SharedMemory.AddressIndex)) + CType(Offset(AddressIndex), UInt32)
                    Next
                End With

                Select Case Index
                    ' Indices 0 to 7 are the eight status words that StatusBitName decodes. Items
                    ' 4 to 7 carry the "*" prefix because all their bits are reserved.
                    Case 0 To 3
                        With ResultValue
                            ' Index 2 gives "Status [02]". The two-digit suffix equals the
                            ' StateIndex to pass to StatusBitName for this word's bit labels.
                            .Name = String.Format("Status [{0:00}]", Index)
                            ResultValue(True) = TypeIndex.Bin
                        End With
                    ' The suffix is Index itself, so "*Status [07]" pairs with StateIndex 7, whose
                    ' bits are all reserved.
                    Case 4 To 7 : With ResultValue : .Name = String.Format("*Status [{0:00}]", Index) : ResultValue(True) = TypeIndex.Bin : End With
                    ' Measurement items get a unit and a display type here, but no Maximum or
                    ' Minimum.
                    Case 8 : With ResultValue : .Name = "Driver_Speed" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.Int16 : End With
                    ' Link_Current, Link_Power and the other link items are typed Int16 and can
                    ' show negative values. The three phase peaks below are typed UInt16 and
                    ' cannot.
                    Case 9 : With ResultValue : .Name = "Link_Current" : .Unit = "(A rms)" : ResultValue(True) = TypeIndex.Int16 : End With
                    Case 10 : With ResultValue : .Name = "Link_Voltage" : .Unit = "(V)" : ResultValue(True) = TypeIndex.Int16 : End With
                    Case 11 : With ResultValue : .Name = "Link_Power" : .Unit = "(W)" : ResultValue(True) = TypeIndex.Int16 : End With
                    ' The three phase peaks share the unit "(A 0-p)" and one type, so they differ
                    ' only in name and address.
                    Case 12 : With ResultValue : .Name = "Phase_U_Current_Peak" : .Unit = "(A 0-p)" : ResultValue(True) = TypeIndex.UInt16 : End With
                    Case 13 : With ResultValue : .Name = "Phase_V_Current_Peak" : .Unit = "(A 0-p)" : ResultValue(True) = TypeIndex.UInt16 : End With
                    Case 14 : With ResultValue : .Name = "Phase_W_Current_Peak" : .Unit = "(A 0-p)" : ResultValue(True) = TypeIndex.UInt16 : End With
                    ' The three temperatures are Int16 in deg.C, the same unit that the CNT_OH,
                    ' BP_OH and Over_Temp_Motor thresholds in InfoSecurity use.
                    Case 15 : With ResultValue : .Name = "Motor_Temp" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : End With
                    Case 16 : With ResultValue : .Name = "Ctrl_Temp" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : End With
                    Case 17 : With ResultValue : .Name = "Base_Temp" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : End With
                    Case 18 : With ResultValue : .Name = "Pump_ID_Resistor" : ResultValue(True) = TypeIndex.Int16Div10 : ResultValue(True) = TypeIndex.Int16 : End With
                    ' The suffix counts from Driver_Speed at Index 8, so Index 19 gives
                    ' "*Measurement [11]" and Index 31 gives "*Measurement [23]". These
                    ' placeholders get no type, unit or range.
                    Case 19 To 31 : With ResultValue : .Name = String.Format("*Measurement [{0:00}]", Index - 8) : End With
                    Case Else : ResultValue = New ItemInfo
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property InfoPump(ByVal Index As Integer) As ItemInfo
            Get
                ' The pump block fills its addresses from TopPump in the same way. Every Index 0
                ' to 31 gets at least a placeholder name.
                Dim ResultValue As New ItemInfo

                With ResultValue
                    ''Initialize.....................................................................................
                    Dim Offset() As Integer = {Index * 2, Index * 2, Index, Index}
                    For AddressIndex As Integer = 0 To .Address.Length - 1
                        .Address(AddressIndex) = SharedMemory.Address.TopPump(CType(AddressIndex, SharedMemory.AddressIndex)) + CType(Offset(AddressIndex), UInt32)
                    Next
                End With

                Select Case Index
                    ' 7300 Hz is also the ceiling of Angle_Lead_Speed and Test_Normal_Speed. The
                    ' overspeed thresholds in InfoSecurity allow up to 7500 and 7700 Hz.
                    Case 0 : With ResultValue : .Name = "Speed_Set_Point_Link" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 7300 : .Minimum = 500 : End With
                    ' The Upper range starts where the Lower range ends, at 100 %. Any value
                    ' allowed for Upper is therefore at least any value allowed for Lower.
                    Case 1 : With ResultValue : .Name = "Speed_Normal_Threshold_Upper" : .Unit = "(%)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 150 : .Minimum = 100 : End With
                    ' The widest pair the two ranges allow is Upper 150 with Lower 50. The
                    ' narrowest is 100 for both, the value the two ranges share.
                    Case 2 : With ResultValue : .Name = "Speed_Normal_Threshold_Lower" : .Unit = "(%)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 100 : .Minimum = 50 : End With
                    ' The four Iq set points share the range 0 to 200 A. The table sets no order
                    ' between them, so Iq_Set_Acc_Start may, for example, exceed Iq_Set_Acc.
                    Case 3 : With ResultValue : .Name = "Iq_Set_Acc" : .Unit = "(A)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 200 : .Minimum = 0 : End With
                    Case 4 : With ResultValue : .Name = "Iq_Set_Nor" : .Unit = "(A)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 200 : .Minimum = 0 : End With
                    Case 5 : With ResultValue : .Name = "Iq_Set_Brk" : .Unit = "(A)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 200 : .Minimum = 0 : End With
                    Case 6 : With ResultValue : .Name = "Iq_Set_Acc_Start" : .Unit = "(A)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 200 : .Minimum = 0 : End With
                    ' The fan items get a display type but no range.
                    Case 9 : With ResultValue : .Name = "Fan_Control" : ResultValue(True) = TypeIndex.Int16 : End With
                    ' Fan_ON_Temperature and Fan_OFF_Temperature have no Maximum or Minimum, so
                    ' nothing here keeps the ON temperature above the OFF temperature.
                    Case 10 : With ResultValue : .Name = "Fan_ON_Temperature" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : End With
                    Case 11 : With ResultValue : .Name = "Fan_OFF_Temperature" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : End With
                    ' Fan_ON_Time and Fan_OFF_Time are Int16 seconds, also without a range.
                    Case 12 : With ResultValue : .Name = "Fan_ON_Time" : .Unit = "(s)" : ResultValue(True) = TypeIndex.Int16 : End With
                    Case 13 : With ResultValue : .Name = "Fan_OFF_Time" : .Unit = "(s)" : ResultValue(True) = TypeIndex.Int16 : End With
                    ' Select Case takes the first matching case and no index appears twice, so
                    ' listing 7 and 8 after 9 to 13 changes nothing. These indices are "*"
                    ' placeholders.
                    Case 7, 8, 14 To 31 : With ResultValue : .Name = String.Format("*Pump_Setting [{0:00}]", Index) : End With
                    Case Else : ResultValue = New ItemInfo
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property InfoDriver(ByVal Index As Integer) As ItemInfo
            Get
                ' The driver block names every Index 0 to 31 except 28 and 29, which are
                ' placeholders.
                Dim ResultValue As New ItemInfo

                With ResultValue
                    ''Initialize.....................................................................................
                    Dim Offset() As Integer = {Index * 2, Index * 2, Index, Index}
                    For AddressIndex As Integer = 0 To .Address.Length - 1
                        .Address(AddressIndex) = SharedMemory.Address.TopDriver(CType(AddressIndex, SharedMemory.AddressIndex)) + CType(Offset(AddressIndex), UInt32)
                    Next
                End With

                Select Case Index
                    ' The four control loops, Id, Iq, Speed and idc, each take five consecutive
                    ' items in the order Kp, Ki, Kc, OutMax, OutMin. The set for loop n therefore
                    ' starts at Index 5 * n, so idc starts at 15.
                    Case 0 : With ResultValue : .Name = "Kp_Id" : ResultValue(True) = TypeIndex.UnsignedFx1314 : .Maximum = 10000 : .Minimum = 1 : End With
                    ' Every loop's gains use the same three types: UnsignedFx1314 for Kp,
                    ' UnsignedFx0214 for Ki and UnsignedFx1501 for Kc. The only exception is
                    ' Kc_idc. All gains share the range 1 to 10000.
                    Case 1 : With ResultValue : .Name = "Ki_Id" : ResultValue(True) = TypeIndex.UnsignedFx0214 : .Maximum = 10000 : .Minimum = 1 : End With
                    Case 2 : With ResultValue : .Name = "Kc_Id" : ResultValue(True) = TypeIndex.UnsignedFx1501 : .Maximum = 10000 : .Minimum = 1 : End With
                    ' For the Id and Iq loops, OutMax runs from 1 to 1000 and OutMin from -1000 to
                    ' 0, so the two limits mirror each other about zero.
                    Case 3 : With ResultValue : .Name = "OutMax_Id" : ResultValue(True) = TypeIndex.UInt16Div10 : .Maximum = 1000 : .Minimum = 1 : End With
                    Case 4 : With ResultValue : .Name = "OutMin_Id" : ResultValue(True) = TypeIndex.UInt16Div10 : .Maximum = 0 : .Minimum = -1000 : End With
                    Case 5 : With ResultValue : .Name = "Kp_Iq" : ResultValue(True) = TypeIndex.UnsignedFx1314 : .Maximum = 10000 : .Minimum = 1 : End With
                    Case 6 : With ResultValue : .Name = "Ki_Iq" : ResultValue(True) = TypeIndex.UnsignedFx0214 : .Maximum = 10000 : .Minimum = 1 : End With
                    Case 7 : With ResultValue : .Name = "Kc_Iq" : ResultValue(True) = TypeIndex.UnsignedFx1501 : .Maximum = 10000 : .Minimum = 1 : End With
                    Case 8 : With ResultValue : .Name = "OutMax_Iq" : ResultValue(True) = TypeIndex.UInt16Div10 : .Maximum = 1000 : .Minimum = 1 : End With
                    Case 9 : With ResultValue : .Name = "OutMin_Iq" : ResultValue(True) = TypeIndex.UInt16Div10 : .Maximum = 0 : .Minimum = -1000 : End With
                    Case 10 : With ResultValue : .Name = "Kp_Speed" : ResultValue(True) = TypeIndex.UnsignedFx1314 : .Maximum = 10000 : .Minimum = 1 : End With
                    Case 11 : With ResultValue : .Name = "Ki_Speed" : ResultValue(True) = TypeIndex.UnsignedFx0214 : .Maximum = 10000 : .Minimum = 1 : End With
                    Case 12 : With ResultValue : .Name = "Kc_Speed" : ResultValue(True) = TypeIndex.UnsignedFx1501 : .Maximum = 10000 : .Minimum = 1 : End With
                    ' OutMax_Speed has Minimum 0, like OutMax_idc, whereas the Id and Iq loops
                    ' require an OutMax of at least 1.
                    Case 13 : With ResultValue : .Name = "OutMax_Speed" : ResultValue(True) = TypeIndex.UInt16Div10 : .Maximum = 1000 : .Minimum = 0 : End With
                    Case 14 : With ResultValue : .Name = "OutMin_Speed" : ResultValue(True) = TypeIndex.UInt16Div10 : .Maximum = 0 : .Minimum = -1000 : End With
                    Case 15 : With ResultValue : .Name = "Kp_idc" : ResultValue(True) = TypeIndex.UnsignedFx1314 : .Maximum = 10000 : .Minimum = 1 : End With
                    Case 16 : With ResultValue : .Name = "Ki_idc" : ResultValue(True) = TypeIndex.UnsignedFx0214 : .Maximum = 10000 : .Minimum = 1 : End With
                    ' Kc_idc is the only Kc typed UnsignedFx1000. Kc_Id, Kc_Iq and Kc_Speed use
                    ' UnsignedFx1501.
                    Case 17 : With ResultValue : .Name = "Kc_idc" : ResultValue(True) = TypeIndex.UnsignedFx1000 : .Maximum = 10000 : .Minimum = 1 : End With
                    Case 18 : With ResultValue : .Name = "OutMax_idc" : ResultValue(True) = TypeIndex.UInt16Div10 : .Maximum = 1000 : .Minimum = 0 : End With
                    Case 19 : With ResultValue : .Name = "OutMin_idc" : ResultValue(True) = TypeIndex.UInt16Div10 : .Maximum = 0 : .Minimum = -1000 : End With
                    ' Rs and Ls each take 1 to 1000 in their own units, milliohm and microhenry,
                    ' and both are typed Int16.
                    Case 20 : With ResultValue : .Name = "Rs" : .Unit = "(m ohm)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 1000 : .Minimum = 1 : End With
                    Case 21 : With ResultValue : .Name = "Ls" : .Unit = "(micro H)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 1000 : .Minimum = 1 : End With
                    ' Voltage_Regulator_Gain is typed UnsignedFx1100, with the range 1 to 1000.
                    Case 22 : With ResultValue : .Name = "Voltage_Regulator_Gain" : ResultValue(True) = TypeIndex.UnsignedFx1100 : .Maximum = 1000 : .Minimum = 1 : End With
                    Case 23 : With ResultValue : .Name = "Voltage_Regulator_Reference" : .Unit = "(V)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 650 : .Minimum = 1 : End With
                    ' Back_EMF is the only item in this block typed SignedFx1000, and its range is
                    ' 1 to 10000.
                    Case 24 : With ResultValue : .Name = "Back_EMF" : .Unit = "(V/(rad/s))" : ResultValue(True) = TypeIndex.SignedFx1000 : .Maximum = 10000 : .Minimum = 1 : End With
                    ' Angle allows 1 to 360 degrees, while Angle_Lead on the next line allows 0 to
                    ' 1000 degrees.
                    Case 25 : With ResultValue : .Name = "Angle" : .Unit = "(degree)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 360 : .Minimum = 1 : End With
                    Case 26 : With ResultValue : .Name = "Angle_Lead" : .Unit = "(degree)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 1000 : .Minimum = 0 : End With
                    ' Angle_Lead_Speed may be 0, unlike Speed_Set_Point_Link, which shares its
                    ' 7300 Hz ceiling but starts at 500.
                    Case 27 : With ResultValue : .Name = "Angle_Lead_Speed" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 7300 : .Minimum = 0 : End With
                    ' Indices 28 and 29 are "*" placeholders between Angle_Lead_Speed and
                    ' OC_Disable.
                    Case 28, 29 : With ResultValue : .Name = String.Format("*Driver_Setting [{0:00}]", Index) : End With
                    ' OC_Disable is an Int16 limited to 0 to 10.
                    Case 30 : With ResultValue : .Name = "OC_Disable" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 10 : .Minimum = 0 : End With
                    ' Software_Check_Data at Index 31 closes the block with a type but no range.
                    Case 31 : With ResultValue : .Name = "Software_Check_Data" : ResultValue(True) = TypeIndex.Int16 : End With
                    Case Else : ResultValue = New ItemInfo
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property InfoSecurity(ByVal Index As Integer) As ItemInfo
            Get
                ' The security block fills its addresses from TopSecurity. Every named item here
                ' gets a unit, a type and a range, all with a positive Minimum.
                Dim ResultValue As New ItemInfo
                With ResultValue
                    ''Initialize.....................................................................................
                    Dim Offset() As Integer = {Index * 2, Index * 2, Index, Index}
                    For AddressIndex As Integer = 0 To .Address.Length - 1
                        .Address(AddressIndex) = SharedMemory.Address.TopSecurity(CType(AddressIndex, SharedMemory.AddressIndex)) + CType(Offset(AddressIndex), UInt32)
                    Next
                End With

                Select Case Index
                    ' Each range applies to its own item only. Nothing in this table ties a
                    ' Threshold_Set value to its Threshold_Reset partner, and several pairs share
                    ' the same range.
                    Case 0 : With ResultValue : .Name = "Start_Up_Timeout" : .Unit = "(s)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 900 : .Minimum = 10 : End With
                    Case 1 : With ResultValue : .Name = "Power_Failure_Threshold_Set" : .Unit = "(V)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 600 : .Minimum = 300 : End With
                    Case 2 : With ResultValue : .Name = "Power_Failure_Threshold_Reset" : .Unit = "(V)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 600 : .Minimum = 300 : End With
                    Case 3 : With ResultValue : .Name = "Power_Failure_Set_Time" : .Unit = "(s)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 100 : .Minimum = 1 : End With
                    ' Over_Voltage_Threshold_Set allows 400 to 800 V and its Reset allows 300 to
                    ' 600 V. A Set of 450 with a Reset of 550 therefore passes both ranges, and
                    ' nothing in this table rejects the pair.
                    Case 4 : With ResultValue : .Name = "Over_Voltage_Threshold_Set" : .Unit = "(V)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 800 : .Minimum = 400 : End With
                    Case 5 : With ResultValue : .Name = "Over_Voltage_Threshold_Reset" : .Unit = "(V)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 600 : .Minimum = 300 : End With
                    Case 6 : With ResultValue : .Name = "Under_Voltage_Threshold_Set" : .Unit = "(V)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 600 : .Minimum = 300 : End With
                    ' Under_Voltage_Threshold_Reset has Minimum 250, which is 50 below the Minimum
                    ' of its Set.
                    Case 7 : With ResultValue : .Name = "Under_Voltage_Threshold_Reset" : .Unit = "(V)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 600 : .Minimum = 250 : End With
                    ' The motor temperature Set allows up to 200 deg.C, while its Reset and the
                    ' four CNT_OH and BP_OH thresholds stop at 120.
                    Case 8 : With ResultValue : .Name = "Over_Temp_Motor_Threshold_Set" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 200 : .Minimum = 20 : End With
                    Case 9 : With ResultValue : .Name = "Over_Temp_Motor_Threshold_Reset" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 120 : .Minimum = 20 : End With
                    Case 10 : With ResultValue : .Name = "CNT_OH_Threshold_Set" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 120 : .Minimum = 20 : End With
                    Case 11 : With ResultValue : .Name = "CNT_OH_Threshold_Reset" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 120 : .Minimum = 20 : End With
                    Case 12 : With ResultValue : .Name = "BP_OH_Threshold_Set" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 120 : .Minimum = 20 : End With
                    Case 13 : With ResultValue : .Name = "BP_OH_Threshold_Reset" : .Unit = "(deg.C)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 120 : .Minimum = 20 : End With
                    ' Both overspeed thresholds start at 500 Hz, like Speed_Set_Point_Link, and
                    ' the second may go 200 Hz higher, to 7700.
                    Case 14 : With ResultValue : .Name = "Overspeed1_Threshold_Set" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 7500 : .Minimum = 500 : End With
                    Case 15 : With ResultValue : .Name = "Overspeed2_Threshold_Set" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 7700 : .Minimum = 500 : End With
                    ' The two count items are Int16 from 1 to 20, with the unit "(times)".
                    Case 16 : With ResultValue : .Name = "Over_Current_Count" : .Unit = "(times)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 20 : .Minimum = 1 : End With
                    Case 17 : With ResultValue : .Name = "Over_Voltage_Count" : .Unit = "(times)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 20 : .Minimum = 1 : End With
                    ' Brake_Timeout runs from 60 to 1800 s. Reverse_Rotation_Timeout shares its
                    ' 1800 s ceiling but starts at 20 s.
                    Case 18 : With ResultValue : .Name = "Brake_Timeout" : .Unit = "(s)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 1800 : .Minimum = 60 : End With
                    ' Regene_Time_Min and COM_Timeout are UInt16 seconds from 1 to 100, like
                    ' Power_Failure_Set_Time.
                    Case 19 : With ResultValue : .Name = "Regene_Time_Min" : .Unit = "(s)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 100 : .Minimum = 1 : End With
                    Case 20 : With ResultValue : .Name = "Reverse_Rotation_Timeout" : .Unit = "(s)" : ResultValue(True) = TypeIndex.Int16 : .Maximum = 1800 : .Minimum = 20 : End With
                    Case 21 : With ResultValue : .Name = "COM_Timeout" : .Unit = "(s)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 100 : .Minimum = 1 : End With
                    ' Unlike "*Measurement", these placeholder names use Index unchanged, so Index
                    ' 22 gives "*Security_Setting [22]". The pump, driver and rotation
                    ' placeholders follow the same rule.
                    Case 22 To 31 : With ResultValue : .Name = String.Format("*Security_Setting [{0:00}]", Index) : End With
                    Case Else : ResultValue = New ItemInfo
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property InfoRotation(ByVal Index As Integer) As ItemInfo
            Get
                ' The rotation block fills its addresses from TopRotation. Both its named runs and
                ' its placeholders start at fixed indices rather than after the last named item.
                Dim ResultValue As New ItemInfo
                With ResultValue
                    ''Initialize.....................................................................................
                    Dim Offset() As Integer = {Index * 2, Index * 2, Index, Index}
                    For AddressIndex As Integer = 0 To .Address.Length - 1
                        .Address(AddressIndex) = SharedMemory.Address.TopRotation(CType(AddressIndex, SharedMemory.AddressIndex)) + CType(Offset(AddressIndex), UInt32)
                    Next
                End With

                Select Case Index
                    ' Indices 0 to 9 are rotation items and 16 to 20 are test items. Indices 10 to
                    ' 15 and 21 to 31 are "*" placeholders.
                    Case 0 : With ResultValue : .Name = "Start_Lock_Time" : .Unit = "(s)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 100 : .Minimum = 1 : End With
                    ' Free_Mode_Time, Kick_Over_Time and No_Pulse_Time allow 1 to 600 s, while
                    ' Start_Lock_Time above stops at 100 s.
                    Case 1 : With ResultValue : .Name = "Free_Mode_Time" : .Unit = "(s)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 600 : .Minimum = 1 : End With
                    Case 2 : With ResultValue : .Name = "Kick_Over_Time" : .Unit = "(s)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 600 : .Minimum = 1 : End With
                    ' Speed_Sync and Speed_Min share the range 10 to 200 Hz, and the table does
                    ' not keep one above the other.
                    Case 3 : With ResultValue : .Name = "Speed_Sync" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 200 : .Minimum = 10 : End With
                    Case 4 : With ResultValue : .Name = "Speed_Min" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 200 : .Minimum = 10 : End With
                    Case 5 : With ResultValue : .Name = "No_Pulse_Time" : .Unit = "(s)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 600 : .Minimum = 1 : End With
                    ' Stop_Frq has a narrower range, 10 to 100 Hz.
                    Case 6 : With ResultValue : .Name = "Stop_Frq" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 100 : .Minimum = 10 : End With
                    ' Start_Lock_Rate, Async_Free_Time and Brake_Frq get no range.
                    Case 7 : With ResultValue : .Name = "Start_Lock_Rate" : .Unit = "(A/s)" : ResultValue(True) = TypeIndex.UInt16 : End With
                    Case 8 : With ResultValue : .Name = "Async_Free_Time" : .Unit = "(s)" : ResultValue(True) = TypeIndex.UInt16 : End With
                    Case 9 : With ResultValue : .Name = "Brake_Frq" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : End With
                    ' The test run starts at Index 16 with two currents that share the 0 to 200 A
                    ' range of the Iq set points in InfoPump.
                    Case 16 : With ResultValue : .Name = "Test_DC_Current" : .Unit = "(A)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 200 : .Minimum = 0 : End With
                    Case 17 : With ResultValue : .Name = "Test_AC_Current" : .Unit = "(A)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 200 : .Minimum = 0 : End With
                    Case 18 : With ResultValue : .Name = "Test_Normal_Speed" : .Unit = "(Hz)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 7300 : .Minimum = 0 : End With
                    ' Test_Acc_Rate runs from 0 to 1000 Hz/s. Like the other ranged test items, it
                    ' allows 0.
                    Case 19 : With ResultValue : .Name = "Test_Acc_Rate" : .Unit = "(Hz/s)" : ResultValue(True) = TypeIndex.UInt16 : .Maximum = 1000 : .Minimum = 0 : End With
                    ' This item is shown as an Enum and gets no range.
                    Case 20 : With ResultValue : .Name = "Test_Rs_Ls_Check_Disable" : ResultValue(True) = TypeIndex.MdTestRsLsCheckDisable : End With
                    ' Index 12 gives "*Rotation_Setting [12]". Together the cases cover 0 to 31
                    ' with no gap, so every Index in range gets a name.
                    Case 10 To 15, 21 To 31 : With ResultValue : .Name = String.Format("*Rotation_Setting [{0:00}]", Index) : End With
                    Case Else : ResultValue = New ItemInfo
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property InfoOption(ByVal Index As Integer) As ItemInfo
            Get
                ' The option block has only placeholders, but its addresses are still filled from
                ' TopOption, so each ItemInfo locates its word even without a type.
                Dim ResultValue As New ItemInfo
                With ResultValue
                    ''Initialize.....................................................................................
                    Dim Offset() As Integer = {Index * 2, Index * 2, Index, Index}
                    For AddressIndex As Integer = 0 To .Address.Length - 1
                        .Address(AddressIndex) = SharedMemory.Address.TopOption(CType(AddressIndex, SharedMemory.AddressIndex)) + CType(Offset(AddressIndex), UInt32)
                    Next
                End With

                Select Case Index
                    ' Every index of the option block is a "*" placeholder, so only the name and
                    ' addresses carry information.
                    Case 0 To 31 : ResultValue.Name = String.Format("*Option_Setting [{0:00}]", Index)
                    Case Else : ResultValue = New ItemInfo
                End Select
                Return ResultValue
            End Get
        End Property
        ''' ------------------------------------------------------------------------------
        ''' <summary>Shared Memory(Item Information)</summary>
        ''' ------------------------------------------------------------------------------
        Private Shared ReadOnly Property InfoReserved(ByVal Index As Integer) As ItemInfo
            Get
                ' Info sends every even address from TopReserved up to just below TopLogData here.
                Dim ResultValue As New ItemInfo
                With ResultValue
                    ''Initialize.....................................................................................
                    Dim Offset() As Integer = {Index * 2, Index * 2, Index, Index}
                    For AddressIndex As Integer = 0 To .Address.Length - 1
                        .Address(AddressIndex) = SharedMemory.Address.TopReserved(CType(AddressIndex, SharedMemory.AddressIndex)) + CType(Offset(AddressIndex), UInt32)
                    Next
                End With

                Select Case Index
                    ' Every index of the reserved block is a "*" placeholder, so only the name and
                    ' addresses carry information.
                    Case 0 To 31 : ResultValue.Name = String.Format("*Reserved_Setting [{0:00}]", Index)
                    Case Else : ResultValue = New ItemInfo
                End Select
                Return ResultValue
            End Get
        End Property
#End Region

    End Class
End Namespace

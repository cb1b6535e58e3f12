' Computes fixed addresses inside a firmware shared memory area for two cores, C28x and M3, each
' with a ROM and a RAM region selected by AddressIndex. Every address is built as region top +
' block number × block stride + an optional offset inside that block. Block 0 holds the commands,
' block 1 status measurement, and blocks 2 to 8 pump, driver, security, rotation, option, reserved
' and log data. All values are constants, so the class keeps no state and its members can be
' called in any order; MtrPolling gathers several command addresses into one array.
Namespace Stp.SharedMemory

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Description
    '   Address of firmware shared area
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Public Class Address

#Region "Constant Section"
        ''' <summary>
        ''' Block tops and the command, block and measurement offsets below are counted in the
        ''' core's own address units, so the M3 values are twice the C28x ones (24→48, 26→52).
        ''' </summary>
        Const _OFFSET_C28_RAM As UInt32 = &H400         ' C28x RAM (16 bit access) offset
        ''' <summary>
        ''' The C28x RAM top sits 0x400 above the C28x ROM top, and the M3 RAM top sits 0x800 above
        ''' the M3 ROM top.
        ''' </summary>
        Const _TOP_C28_ROM As UInt32 = &H3F800          ' Top ROM area C28x (16 bit access)
        Const _TOP_C28_RAM As UInt32 = &H3FC00          ' Top RAM area C28x (16 bit access)
        Const _TOP_M3_ROM As UInt32 = &H2007F000        ' Top ROM area M3 (32 bit access)
        Const _TOP_M3_RAM As UInt32 = &H2007F800        ' Top RAM area M3 (32 bit access)

        ''' <summary>
        ''' These offsets are added straight to a region top, so they point into block 0 of that
        ''' region.
        ''' </summary>
        Const _OFFSET_C28_PUMP_CMD As UInt32 = 24       ' C28x Pump command offset
        Const _OFFSET_C28_TEST_CMD As UInt32 = 25       ' C28x Test command offset
        Const _OFFSET_C28_RSRVD_CMD As UInt32 = 32      ' C28x Reserved command offset
        Const _OFFSET_M3_PUMP_CMD As UInt32 = 48        ' M3 Pump command offset
        Const _OFFSET_M3_TEST_CMD As UInt32 = 50        ' M3 Test command offset
        Const _OFFSET_M3_RSRVD_CMD As UInt32 = 52       ' M3 Reserved command offset

        ''' <summary>
        ''' Every Top* property below multiplies these values by a block number, so they act as the
        ''' stride between consecutive blocks: block n starts at top + n × 32 on C28x and top + n ×
        ''' 64 on M3.
        ''' </summary>
        Const _NUM_BLK_C28 As UInt32 = 32       ' Number of block C28x
        Const _NUM_BLK_M3 As UInt32 = 64        ' Number of block M3
#End Region

#Region "ReadOnly Section"
        ' Top address of ROM and RAM
        Public Shared ReadOnly Property TopC28Rom() As UInt32
            Get
                Return _TOP_C28_ROM
            End Get
        End Property

        Public Shared ReadOnly Property TopC28Ram() As UInt32
            Get
                Return _TOP_C28_RAM
            End Get
        End Property

        Public Shared ReadOnly Property TopM3Rom() As UInt32
            Get
                Return _TOP_M3_ROM
            End Get
        End Property

        Public Shared ReadOnly Property TopM3Ram() As UInt32
            Get
                Return _TOP_M3_RAM
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare region top. There is no Case Else, so an Index outside the four members
        ''' falls through and yields 0; the same holds for every Index-based property in this class.
        ''' </summary>
        Public Shared ReadOnly Property Top(ByVal Index As AddressIndex) As UInt32
            Get
                ' Top of each block
                Dim Addr As UInt32 = 0

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' With block number 0 and no offset, the result always equals Top(Index), for example
        ''' 0x3F800 for C28Rom.
        ''' </summary>
        Public Shared ReadOnly Property TopIdCommand(ByVal Index As AddressIndex) As UInt32
            Get
                ' Identifier command address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(0)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Adds the pump command offset to block 0, so the result matches PumpCommand. For example,
        ''' C28Ram gives 0x3FC00 + 24 = 0x3FC18, and M3Ram gives 0x2007F800 + 48 = 0x2007F830.
        ''' </summary>
        Public Shared ReadOnly Property TopCommand(ByVal Index As AddressIndex) As UInt32
            Get
                ' Pump command address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(0)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex + _OFFSET_C28_PUMP_CMD
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex + _OFFSET_C28_PUMP_CMD
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex + _OFFSET_M3_PUMP_CMD
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex + _OFFSET_M3_PUMP_CMD
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Block 1 starts one stride past the top. For example, C28Rom gives 0x3F800 + 32 =
        ''' 0x3F820, and M3Rom gives 0x2007F000 + 64 = 0x2007F040.
        ''' </summary>
        Public Shared ReadOnly Property TopStatusMeasurement(ByVal Index As AddressIndex) As UInt32
            Get
                ' Status measurement address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(1)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Adds the constant 80 after the block 1 start, using the same value for both cores. For
        ''' example, C28Ram gives 0x3FC00 + 32 + 80 = 0x3FC70, and M3Ram gives 0x2007F800 + 64 + 80
        ''' = 0x2007F890.
        ''' </summary>
        Public Shared ReadOnly Property TopMeasurement(ByVal Index As AddressIndex) As UInt32
            Get
                ' Measurement address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(1)    ' Skip Status information
                Const OFF_STATUS_MEASUREMENT As UInt32 = 80

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex + OFF_STATUS_MEASUREMENT
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex + OFF_STATUS_MEASUREMENT
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex + OFF_STATUS_MEASUREMENT
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex + OFF_STATUS_MEASUREMENT
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Block 2. For example, C28Rom gives 0x3F800 + 64 = 0x3F840, and M3Rom gives 0x2007F000 +
        ''' 128 = 0x2007F080.
        ''' </summary>
        Public Shared ReadOnly Property TopPump(ByVal Index As AddressIndex) As UInt32
            Get
                ' Pump parameter address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(2)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Block 3. For example, C28Rom gives 0x3F800 + 96 = 0x3F860, and M3Rom gives 0x2007F000 +
        ''' 192 = 0x2007F0C0.
        ''' </summary>
        Public Shared ReadOnly Property TopDriver(ByVal Index As AddressIndex) As UInt32
            Get
                ' Driver parameter address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(3)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Block 4. For example, C28Ram gives 0x3FC00 + 128 = 0x3FC80, and M3Ram gives 0x2007F800 +
        ''' 256 = 0x2007F900.
        ''' </summary>
        Public Shared ReadOnly Property TopSecurity(ByVal Index As AddressIndex) As UInt32
            Get
                ' Security address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(4)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Block 5. For example, C28Rom gives 0x3F800 + 160 = 0x3F8A0, and M3Rom gives 0x2007F000 +
        ''' 320 = 0x2007F140.
        ''' </summary>
        Public Shared ReadOnly Property TopRotation(ByVal Index As AddressIndex) As UInt32
            Get
                ' Rotation setting address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(5)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Block 6. For example, C28Rom gives 0x3F800 + 192 = 0x3F8C0, and M3Rom gives 0x2007F000 +
        ''' 384 = 0x2007F180.
        ''' </summary>
        Public Shared ReadOnly Property TopOption(ByVal Index As AddressIndex) As UInt32
            Get
                ' Option address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(6)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Block 7. For example, C28Ram gives 0x3FC00 + 224 = 0x3FCE0, and M3Ram gives 0x2007F800 +
        ''' 448 = 0x2007F9C0.
        ''' </summary>
        Public Shared ReadOnly Property TopReserved(ByVal Index As AddressIndex) As UInt32
            Get
                ' Reserved Data address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(7)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Block 8 is the highest block these properties reach. For example, C28Ram gives 0x3FC00 +
        ''' 256 = 0x3FD00, and M3Ram gives 0x2007F800 + 512 = 0x2007FA00.
        ''' </summary>
        Public Shared ReadOnly Property TopLogData(ByVal Index As AddressIndex) As UInt32
            Get
                ' Log Data address for each block
                Dim Addr As UInt32 = 0
                Dim BlkIndex As UInt32 = Convert.ToUInt32(8)

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _NUM_BLK_C28 * BlkIndex
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _NUM_BLK_M3 * BlkIndex
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _NUM_BLK_M3 * BlkIndex
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' Same arithmetic as TopCommand but without the zero block term, so the two properties
        ''' must keep the same offsets to stay equal.
        ''' </summary>
        Public Shared ReadOnly Property PumpCommand(ByVal Index As AddressIndex) As UInt32
            Get
                Dim Addr As UInt32 = 0

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _OFFSET_C28_PUMP_CMD
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _OFFSET_C28_PUMP_CMD
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _OFFSET_M3_PUMP_CMD
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _OFFSET_M3_PUMP_CMD
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' The test command sits one address unit past the pump command on C28x (0x3F800 + 25 =
        ''' 0x3F819 for C28Rom) and two units past it on M3 (0x2007F800 + 50 = 0x2007F832 for
        ''' M3Ram).
        ''' </summary>
        Public Shared ReadOnly Property TestCommand(ByVal Index As AddressIndex) As UInt32
            Get
                Dim Addr As UInt32 = 0

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _OFFSET_C28_TEST_CMD
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _OFFSET_C28_TEST_CMD
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _OFFSET_M3_TEST_CMD
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _OFFSET_M3_TEST_CMD
                End Select

                Return Addr
            End Get
        End Property

        ''' <summary>
        ''' For example, C28Ram gives 0x3FC00 + 32 = 0x3FC20, and M3Ram gives 0x2007F800 + 52 =
        ''' 0x2007F834.
        ''' </summary>
        Public Shared ReadOnly Property ReservedCommand(ByVal Index As AddressIndex) As UInt32
            Get
                Dim Addr As UInt32 = 0

                Select Case Index
                    Case AddressIndex.C28Rom
                        Addr = _TOP_C28_ROM + _OFFSET_C28_RSRVD_CMD
                    Case AddressIndex.C28Ram
                        Addr = _TOP_C28_RAM + _OFFSET_C28_RSRVD_CMD
                    Case AddressIndex.M3Rom
                        Addr = _TOP_M3_ROM + _OFFSET_M3_RSRVD_CMD
                    Case AddressIndex.M3Ram
                        Addr = _TOP_M3_RAM + _OFFSET_M3_RSRVD_CMD
                End Select

                Return Addr
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Exposes the M3 block stride of 64 that the Top* properties use, so callers can step from
        ''' one block to the next.
        ''' </summary>
        Public Shared ReadOnly Property NumBlockAddressM3() As UInt32
            Get
                Return _NUM_BLK_M3
            End Get
        End Property

        Public Shared ReadOnly Property NumBlockAddressC28() As UInt32
            Get
                Return _NUM_BLK_C28
            End Get
        End Property

        ''' <summary>
        ''' Builds a new four-element array on each call, so callers may change it without affecting
        ''' later calls. It holds the M3 RAM pump, test and reserved command addresses (0x2007F830,
        ''' 0x2007F832, 0x2007F834), followed by the M3 ROM pump command address (0x2007F030).
        ''' </summary>
        Public Shared ReadOnly Property MtrPolling() As UInt32()
            Get
                Dim Addr() As UInt32 = Nothing

                Array.Resize(Addr, 4)
                Addr(0) = PumpCommand(AddressIndex.M3Ram)
                Addr(1) = TestCommand(AddressIndex.M3Ram)
                Addr(2) = ReservedCommand(AddressIndex.M3Ram)
                Addr(3) = TopCommand(AddressIndex.M3Rom)

                Return Addr
            End Get
        End Property

    End Class

End Namespace

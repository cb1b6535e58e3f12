' Maps an EEPROM byte address to an ItemInfo that describes the 16-bit word stored there: its
' name, unit, display type and, for a few entries, its allowed range, together with the word's
' position in three address spaces. The public Info property splits the address into a 64-byte
' block and a word index within that block, then hands both to a per-block property that fills in
' the description. Most blocks are fixed tables built with Select Case. Blocks 0x0200 through
' 0x037F copy their descriptive fields from SharedMemory.Item, and the 100 blocks from 0x0600 to
' 0x1EFF all repeat one record layout. Every call builds a new ItemInfo, so no state is shared
' between calls.
Imports Selronex.Stp
Imports Selronex.Stp.Conv

Namespace Stp.Eeprom
''' <summary>
''' Stateless lookup class. Every member is Shared, and each property builds and returns a fresh
''' ItemInfo, so a caller can change the result without affecting later lookups.
''' </summary>
Public Class Item
	''' <summary>
	''' Entry point. Address is treated as an offset from EepromTop, because each block handler adds
	''' EepromTop back when it computes AddressEeprom. The block is chosen from the whole address
	''' and the word index from its low six bits, so any even address inside a block yields the
	''' description of that word.
	''' </summary>
	Public Shared ReadOnly Property Info(ByVal Address As UInt32) As ItemInfo
		Get
			' Stays 0 when the address is odd, so an odd address always describes word 0 of
			' whichever block the redirected address falls in.
			Dim Index As Integer = 0
			If Address Mod 2 = 0 Then
				' Word index within the 64-byte block. The low six bits give a byte offset of 0 to
				' 62, and the shift halves it to 0 to 31. For example, 0x0046 Mod 0x40 = 6 and 6
				' >> 1 = 3, so 0x0046 is word 3 of block 0x0040.
				Index = CInt((Address Mod &H40UI) >> 1)
			Else
				' Odd addresses are not word-aligned. Instead of being split, such an address is
				' replaced by the value one below EepromTop, and that value alone decides the
				' block below. Address is passed ByVal, so the caller's variable is not changed.
				Address = (Eeprom.Address.EepromTop - 1)
			End If

			' Each Case covers one 64-byte block of 32 words. Blocks up to 0x05FF and the top
			' block below 0x2000 each have their own handler. The record area, the reserved area
			' and everything from 0x2000 upward share generic handlers.
			Select Case Address
				' Fixed blocks pass their own start address as a literal. The handler's
				' AddressEeprom is therefore EepromTop + block start + Index * 2, whichever
				' address inside the block was asked for.
				Case &H0000 To &H003F : Return Info_0x0000(&H0000, Index)
				Case &H0040 To &H007F : Return Info_0x0040(&H0040, Index)
				Case &H0080 To &H00BF : Return Info_0x0080(&H0080, Index)
				Case &H00C0 To &H00FF : Return Info_0x00C0(&H00C0, Index)
				Case &H0100 To &H013F : Return Info_0x0100(&H0100, Index)
				Case &H0140 To &H017F : Return Info_0x0140(&H0140, Index)
				Case &H0180 To &H01BF : Return Info_0x0180(&H0180, Index)
				Case &H01C0 To &H01FF : Return Info_0x01C0(&H01C0, Index)
				' Blocks 0x0200 through 0x037F take their names, units, types and limits from
				' SharedMemory.Item rather than from local tables. Only their three addresses are
				' computed from the EEPROM block.
				Case &H0200 To &H023F : Return Info_0x0200(&H0200, Index)
				Case &H0240 To &H027F : Return Info_0x0240(&H0240, Index)
				Case &H0280 To &H02BF : Return Info_0x0280(&H0280, Index)
				Case &H02C0 To &H02FF : Return Info_0x02C0(&H02C0, Index)
				Case &H0300 To &H033F : Return Info_0x0300(&H0300, Index)
				Case &H0340 To &H037F : Return Info_0x0340(&H0340, Index)
				Case &H0380 To &H03BF : Return Info_0x0380(&H0380, Index)
				Case &H03C0 To &H03FF : Return Info_0x03C0(&H03C0, Index)
				Case &H0400 To &H043F : Return Info_0x0400(&H0400, Index)
				Case &H0440 To &H047F : Return Info_0x0440(&H0440, Index)
				Case &H0480 To &H04BF : Return Info_0x0480(&H0480, Index)
				Case &H04C0 To &H04FF : Return Info_0x04C0(&H04C0, Index)
				Case &H0500 To &H053F : Return Info_0x0500(&H0500, Index)
				Case &H0540 To &H057F : Return Info_0x0540(&H0540, Index)
				Case &H0580 To &H05BF : Return Info_0x0580(&H0580, Index)
				Case &H05C0 To &H05FF : Return Info_0x05C0(&H05C0, Index)
				' The 100 blocks from 0x0600 to 0x1EFF all use the RecordEx layout. Integer
				' division followed by multiplication clears the low six bits: 0x0656 \ 0x40 = 25,
				' and 25 * 0x40 = 0x0640. Info_RecordEx uses that rounded start to number the
				' record.
				Case &H0600 To &H1EFF : Return Info_RecordEx((Address \ &H40) * &H40, Index)
				' The three blocks 0x1F00, 0x1F40 and 0x1F80 are described as reserved, with the
				' block start rounded down in the same way as for records.
				Case &H1F00 To &H1FBF : Return Info_Reserved((Address \ &H40) * &H40, Index)
				' The top block below 0x2000 has its own table, which gives a name to the word at
				' offset 0x1FFE.
				Case &H1FC0 To &H1FFF : Return Info_0x1FC0(&H1FC0, Index)
				' Addresses past 0x1FFF still get a reserved description rather than an error. The
				' block start is rounded down to 64 bytes, so 0x2046 becomes block 0x2040, word 3.
				Case Is >= &H2000 : Return Info_Reserved((Address \ &H40) * &H40, Index)
				' Returns an ItemInfo with none of its fields set here.
				Case Else : Return New ItemInfo
			End Select
		End Get
	End Property
#Region "Info_0x0000"
	''' <summary>
	''' Block 0x0000 holds identification strings, speed ratings and the first LED speed. Like every
	''' fixed-table handler below, it first derives the three addresses and then sets Name, Unit and
	''' the type through the Boolean indexer Info(True), according to the word index.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0000(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			' Word address in EEPROM space: the base, plus the block start, plus two bytes per
			' word. For block 0x0000, word 23 gives EepromTop + 0 + 46.
			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			' The same word in the direct-access space, at a fixed distance DirectTop from the
			' EEPROM address. Every handler in this class derives it the same way.
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			' The word's position in the image space, again a fixed offset (ImageTop) from the
			' EEPROM address. Because both of these addresses are built on AddressEeprom, changing
			' EepromTop moves all three together.
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			' Index selects the word. Several index ranges below share one label pattern whose
			' numbering is computed from Index.
			Select Case Index
				Case 0 : Info.Name = "Dummy_Word" : Info(True) = TypeIndex.UInt16
				Case 1 : Info.Name = "Pump_ID" : Info(True) = TypeIndex.UInt16
				' Only a name and unit are set here, so the type keeps whatever value a new
				' ItemInfo starts with.
				Case 2 : Info.Name = "*Over_Speed_Resistor" : Info.Unit = "(bit)"
				' Ten words hold the model string, two characters each. The label shows the
				' character positions: Index 3 gives [00..01] and Index 12 gives [18..19], because
				' (12 - 3) * 2 = 18.
				Case 3, 4, 5, 6, 7, 8, 9, 10, 11, 12
					Info.Name = String.Format("Pump_Model [{0}..{1}]", ((Index - 3) * 2 + 0).ToString("00"), ((Index - 3) * 2 + 1).ToString("00")) : Info(True) = TypeIndex.Ascii
				' Five words hold ten characters. Index 13 gives [00..01] and Index 17 gives
				' [08..09].
				Case 13, 14, 15, 16, 17
					Info.Name = String.Format("Pump_Serial_Number [{0}..{1}]", ((Index - 13) * 2 + 0).ToString("00"), ((Index - 13) * 2 + 1).ToString("00")) : Info(True) = TypeIndex.Ascii
				' The controller serial number uses the same scheme: Index 18 gives [00..01] and
				' Index 22 gives [08..09].
				Case 18, 19, 20, 21, 22
					Info.Name = String.Format("Ctrl_Serial_Number [{0}..{1}]", ((Index - 18) * 2 + 0).ToString("00"), ((Index - 18) * 2 + 1).ToString("00")) : Info(True) = TypeIndex.Ascii
				' The two speed ratings and the speed set point sit together at 23 to 25. All
				' three are UInt16 in Hz.
				Case 23 : Info.Name = "Rating_Maxi_Speed" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				Case 24 : Info.Name = "Rating_Mini_Speed" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				Case 25 : Info.Name = "Speed_Set_Point" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				' Entries 26 to 30, like Index 2, set only name and unit. Their type stays as a
				' new ItemInfo holds it.
				Case 26 : Info.Name = "*Speed_Normal_Ratio_Upper" : Info.Unit = "(%)"
				Case 27 : Info.Name = "*Speed_Normal_Ratio_Lower" : Info.Unit = "(%)"
				Case 28 : Info.Name = "*Motor_Current_Acc" : Info.Unit = "(A)"
				Case 29 : Info.Name = "*Motor_Current_Nor" : Info.Unit = "(A)"
				Case 30 : Info.Name = "*Motor_Current_Brk" : Info.Unit = "(A)"
				' LED_Speed_1 ends this block. LED_Speed_2 and LED_Speed_3 continue at words 0 and
				' 1 of block 0x0040.
				Case 31 : Info.Name = "LED_Speed_1" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				' Fallback for any index outside 0 to 31. Every fixed table in this class ends the
				' same way.
				Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0040"
	''' <summary>
	''' Block 0x0040 holds speed options, operation input selection, serial port settings, a
	''' Profibus address, reply failure count, damage option and vent valve settings. In this block,
	''' every name that begins with an asterisk is given TypeIndex.None.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0040(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' Continues the LED speed list that started at word 31 of block 0x0000.
				Case 0 : Info.Name = "LED_Speed_2" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				Case 1 : Info.Name = "LED_Speed_3" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				Case 2 : Info.Name = "Low_Speed" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				Case 3 : Info.Name = "*Speed_Adjust_Option" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 4 : Info.Name = "*Speed_Adjust_Value" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 5 : Info.Name = "*Compatibility_Pump_Option" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 6 : Info.Name = "Operation_Input_Port_Select" : Info.Unit = String.Empty : Info(True) = TypeIndex.OpPort
				Case 7 : Info.Name = "*IO_Remote_Func_Select" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Names in parentheses, such as this one and the vent valve entries at 29 to 31,
				' still get a real type, unlike the asterisk names in this block.
				Case 8 : Info.Name = "(Inhibit_Option)" : Info.Unit = String.Empty : Info(True) = TypeIndex.EnableActive
				Case 9 : Info.Name = "Serial_Com_Timeout" : Info.Unit = "(min)" : Info(True) = TypeIndex.UInt16
				' COM1 settings occupy 10 to 15, each with its own type. The COM2 entries at 16 to
				' 21 repeat the same order but are typed None, as are the COM3 and COM4 baud rates
				' at 22 and 23.
				Case 10 : Info.Name = "COM1_Baud_Rate_Select" : Info.Unit = "(bps)" : Info(True) = TypeIndex.BaudRate
				Case 11 : Info.Name = "COM1_Bit_Length" : Info.Unit = "(bit)" : Info(True) = TypeIndex.UInt16
				Case 12 : Info.Name = "COM1_Stop_Bit" : Info.Unit = "(bit)" : Info(True) = TypeIndex.UInt16
				Case 13 : Info.Name = "COM1_Parity" : Info.Unit = String.Empty : Info(True) = TypeIndex.Parity
				Case 14 : Info.Name = "COM1_Driver_Type" : Info.Unit = String.Empty : Info(True) = TypeIndex.DriverType
				Case 15 : Info.Name = "COM1_RS485ID" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 16 : Info.Name = "*COM2_Baud_Rate_Select" : Info.Unit = "(bps)" : Info(True) = TypeIndex.None
				Case 17 : Info.Name = "*COM2_Bit_Length" : Info.Unit = "(bit)" : Info(True) = TypeIndex.None
				Case 18 : Info.Name = "*COM2_Stop_Bit" : Info.Unit = "(bit)" : Info(True) = TypeIndex.None
				Case 19 : Info.Name = "*COM2_Parity" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 20 : Info.Name = "*COM2_Driver_Type" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 21 : Info.Name = "*COM2_RS485ID" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 22 : Info.Name = "*COM3_Baud_Rate_Select" : Info.Unit = "(bps)" : Info(True) = TypeIndex.None
				Case 23 : Info.Name = "*COM4_Baud_Rate_Select" : Info.Unit = "(bps)" : Info(True) = TypeIndex.None
				Case 24 : Info.Name = "Profibus_Address" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 25 : Info.Name = "*Comm_Tx_Delay" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 26 : Info.Name = "Reply_Fail_Num" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 27 : Info.Name = "*Motor_Overload_Current" : Info.Unit = "(A)" : Info(True) = TypeIndex.None
				' Uses BoundCheck26, the same type as Resonance_Dist_Avoid_Option in block 0x0180.
				Case 28 : Info.Name = "Second_Damage_Option" : Info.Unit = String.Empty : Info(True) = TypeIndex.BoundCheck26
				Case 29 : Info.Name = "(Vent_Valve_Option)" : Info.Unit = String.Empty : Info(True) = TypeIndex.EnableActive
				Case 30 : Info.Name = "(Vent_Valve_Speed_Ratio)" : Info.Unit = "(%)" : Info(True) = TypeIndex.UInt16
				Case 31 : Info.Name = "(Vent_Valve_Period)" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0080"
	''' <summary>
	''' Block 0x0080 holds cooling fan and TMS settings, followed by motor temperature control. Only
	''' the option at 1 and the three temperature words at 3 to 5 get a real type. Every other
	''' entry, including the seven reserved words at 25 to 31, is typed None.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0080(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				Case 0 : Info.Name = "*Cooling_Fan_Option" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 1 : Info.Name = "(TMS_Option)" : Info.Unit = String.Empty : Info(True) = TypeIndex.EnableActive
				Case 2 : Info.Name = "*TMS_Function_Select" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 3 : Info.Name = "(Rating_Maxi_TMS)" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.Byte30_120
				Case 4 : Info.Name = "(Rating_Mini_TMS)" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.Byte30_120
				Case 5 : Info.Name = "(TMS_Set_Point)" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.Byte30_120
				Case 6 : Info.Name = "*TMS_Ctrl_Interval" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 7 : Info.Name = "*TMS_Heater_Hysteresis_ON" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 8 : Info.Name = "*TMS_Heater_Hysteresis_OFF" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 9 : Info.Name = "*TMS_Water_Hysteresis_ON" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 10 : Info.Name = "*TMS_Water_Hysteresis_OFF" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 11 : Info.Name = "*TMS_At_Temp_Select" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 12 : Info.Name = "*TMS_At_Temp_Higher_Threshold" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 13 : Info.Name = "*TMS_At_Temp_Lower_Threshold" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 14 : Info.Name = "*TMS_Higher_Temp_Set" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 15 : Info.Name = "*TMS_Higher_Temp_Reset" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 16 : Info.Name = "*TMS_Lower_Temp_Set" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 17 : Info.Name = "*TMS_Lower_Mask_Time" : Info.Unit = "(min)" : Info(True) = TypeIndex.None
				Case 18 : Info.Name = "*TMS_Lower_Delta_Time" : Info.Unit = "(min)" : Info(True) = TypeIndex.None
				Case 19 : Info.Name = "*TMS_Lower_Delta_Temp" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 20 : Info.Name = "*TMS_Lower_Mask_OFF_Temp" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 21 : Info.Name = "*Motor_Temp_Ctrl_Threshold_ON" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 22 : Info.Name = "*Motor_Temp_Ctrl_Threshold_OFF" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 23 : Info.Name = "*Motor_Temp_Ctrl_Water_ON_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 24 : Info.Name = "*Motor_Temp_Ctrl_Parameter" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 25, 26, 27, 28, 29, 30, 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x00C0"
	''' <summary>
	''' Block 0x00C0 holds over-temperature thresholds, pump timeouts, AMB over-current limits, a
	''' second speed and eight prohibited speed bands.
	''' </summary>
	Private Shared ReadOnly Property Info_0x00C0(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' Three over-temperature controls, each a set/reset pair: control 1 at 0 and 1,
				' control 2 at 2 and 3, control 3 at 4 and 5.
				Case 0 : Info.Name = "*Over_Temp_Ctrl_1_Set" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 1 : Info.Name = "*Over_Temp_Ctrl_1_Reset" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 2 : Info.Name = "*Over_Temp_Ctrl_2_Set" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 3 : Info.Name = "*Over_Temp_Ctrl_2_Reset" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 4 : Info.Name = "*Over_Temp_Ctrl_3_Set" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 5 : Info.Name = "*Over_Temp_Ctrl_3_Reset" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 6 : Info.Name = "*Power_Fail_Detect_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 7 : Info.Name = "Pump_Acc_Timeout" : Info.Unit = "(min)" : Info(True) = TypeIndex.UInt16
				Case 8 : Info.Name = "Pump_Brk_Timeout" : Info.Unit = "(min)" : Info(True) = TypeIndex.UInt16
				' AMB over-current limits: radial and axial thresholds at 9 and 10, then their
				' times at 11 and 12, all typed UInt16.
				Case 9 : Info.Name = "AMB_Radial_OC_Threshold" : Info.Unit = "(A)" : Info(True) = TypeIndex.UInt16
				Case 10 : Info.Name = "AMB_Axial_OC_Threshold" : Info.Unit = "(A)" : Info(True) = TypeIndex.UInt16
				Case 11 : Info.Name = "AMB_Radial_OC_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 12 : Info.Name = "AMB_Axial_OC_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 13 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' The option at 14 uses EnableActive, and its set point at 15 is UInt16 in Hz.
				' Index 13, between the over-current times and these two, is reserved.
				Case 14 : Info.Name = "2nd_Speed_Option" : Info.Unit = String.Empty : Info(True) = TypeIndex.EnableActive
				Case 15 : Info.Name = "2nd_Speed_Set_Point" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				' Prohibited speed bands come in pairs, upper at the even index and lower at the
				' next odd one. Band n sits at 16 + 2n and 17 + 2n, so band 3 is words 22 and 23
				' and band 7 is words 30 and 31.
				Case 16 : Info.Name = "*Prohibited_Speed_Upper_0" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 17 : Info.Name = "*Prohibited_Speed_Lower_0" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 18 : Info.Name = "*Prohibited_Speed_Upper_1" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 19 : Info.Name = "*Prohibited_Speed_Lower_1" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 20 : Info.Name = "*Prohibited_Speed_Upper_2" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 21 : Info.Name = "*Prohibited_Speed_Lower_2" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 22 : Info.Name = "*Prohibited_Speed_Upper_3" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 23 : Info.Name = "*Prohibited_Speed_Lower_3" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 24 : Info.Name = "*Prohibited_Speed_Upper_4" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 25 : Info.Name = "*Prohibited_Speed_Lower_4" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 26 : Info.Name = "*Prohibited_Speed_Upper_5" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 27 : Info.Name = "*Prohibited_Speed_Lower_5" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 28 : Info.Name = "*Prohibited_Speed_Upper_6" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 29 : Info.Name = "*Prohibited_Speed_Lower_6" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 30 : Info.Name = "*Prohibited_Speed_Upper_7" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
				Case 31 : Info.Name = "*Prohibited_Speed_Lower_7" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0100"
	''' <summary>
	''' Block 0x0100 holds warning selections and limits, temperature warning thresholds, and two
	''' damage limits at the end of the block.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0100(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' The two Warning_Function words use TypeIndex.Bin, as do the failure options at 4
				' and 5.
				Case 0 : Info.Name = "Warning_Function_0" : Info.Unit = String.Empty : Info(True) = TypeIndex.Bin
				Case 1 : Info.Name = "Warning_Function_1" : Info.Unit = String.Empty : Info(True) = TypeIndex.Bin
				' Index Mod 2 numbers the pair from zero: Index 2 gives *Warning_Latch_Option_0
				' and Index 3 gives _1. The same holds for 4 and 5 below, because both pairs start
				' on an even index.
				Case 2, 3 : Info.Name = String.Format("*Warning_Latch_Option_{0}", Index Mod 2) : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 4, 5 : Info.Name = String.Format("Warning_Failure_Option_{0}", Index Mod 2) : Info.Unit = String.Empty : Info(True) = TypeIndex.Bin
				' Damage limits appear both here at 6 and 7 and at the end of the block at 30 and
				' 31, all in points.
				Case 6 : Info.Name = "Warning_First_Damage_Limit" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 7 : Info.Name = "Warning_Second_Damage_Limit" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				' Run time is split across two words. IIf picks "high" for the even index 8 and
				' "low" for 9. IIf returns Object, which String.Format turns into text.
				Case 8, 9 : Info.Name = String.Format("Warning_Pump_Run_Time ({0})", IIf(Index Mod 2 = 0, "high", "low")) : Info.Unit = "(min)" : Info(True) = TypeIndex.UInt16
				Case 10 : Info.Name = "Warning_Normal_Current_Rate" : Info.Unit = "(%)" : Info(True) = TypeIndex.UInt16
				Case 11 : Info.Name = "Warning_Normal_Current_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 12 : Info.Name = "Warning_Normal_Speed_Rate" : Info.Unit = "(%)" : Info(True) = TypeIndex.UInt16
				Case 13 : Info.Name = "Warning_Normal_Speed_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				' Temperature warnings are threshold/time pairs, all typed None. Over-temperature
				' controls 1 to 3 are at 14 to 19, motor at 20 and 21, TMS over-temperature at 22
				' and 23, and TMS under-temperature at 24 and 25.
				Case 14 : Info.Name = "*Warning_OT_Ctrl_1_Threshold" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 15 : Info.Name = "*Warning_OT_Ctrl_1_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 16 : Info.Name = "*Warning_OT_Ctrl_2_Threshold" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 17 : Info.Name = "*Warning_OT_Ctrl_2_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 18 : Info.Name = "*Warning_OT_Ctrl_3_Threshold" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 19 : Info.Name = "*Warning_OT_Ctrl_3_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 20 : Info.Name = "*Warning_OT_Motor_Threshold" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 21 : Info.Name = "*Warning_OT_Motor_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 22 : Info.Name = "*Warning_OT_TMS_Threshold" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 23 : Info.Name = "*Warning_OT_TMS_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 24 : Info.Name = "*Warning_UT_TMS_Threshold" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 25 : Info.Name = "*Warning_UT_TMS_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 26 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 27 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 28 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 29 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 30 : Info.Name = "Damage_Limit_Power_Fail_Sub" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 31 : Info.Name = "Damage_Limit_Air" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0140"
	''' <summary>
	''' Block 0x0140 holds drive gains, electrical parameters, supervision thresholds and start-up
	''' timings. All 32 words are typed None and have no unit.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0140(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' Kp/Ki gain pairs for Id, Iq and speed occupy 0 to 5.
				Case 0 : Info.Name = "*Kp_Id" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 1 : Info.Name = "*Ki_Id" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 2 : Info.Name = "*Kp_Iq" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 3 : Info.Name = "*Ki_Iq" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 4 : Info.Name = "*Kp_Speed" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 5 : Info.Name = "*Ki_Speed" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 6 : Info.Name = "*Rs" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 7 : Info.Name = "*Ls" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 8 : Info.Name = "*Voltage_Regulator_Gain" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 9 : Info.Name = "*Voltage_Regulator_Ref" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 10 : Info.Name = "*Back_EMF" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 11 : Info.Name = "*Speed_Sync" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 12 : Info.Name = "*Speed_Mini" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 13 : Info.Name = "*Angle" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 14 : Info.Name = "*Reserved_Drv_Setting_14" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 15 : Info.Name = "*Reserved_Drv_Setting_15" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 16 : Info.Name = "*Communication_Timeout" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 17 : Info.Name = "*Start_Up_Timeout" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Supervision thresholds are set/reset pairs from 18 to 25. Over-speed at 26 has
				' only a set word.
				Case 18 : Info.Name = "*Power_Failure_Threshold_Set" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 19 : Info.Name = "*Power_Failure_Threshold_Reset" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 20 : Info.Name = "*Over_Voltage_Threshold_Set" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 21 : Info.Name = "*Over_Voltage_Threshold_Reset" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 22 : Info.Name = "*Under_Voltage_Threshold_Set" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 23 : Info.Name = "*Under_Voltage_Threshold_Reset" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 24 : Info.Name = "*Over_Temp_Motor_Threshold_Set" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 25 : Info.Name = "*Over_Temp_Motor_Threshold_Reset" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 26 : Info.Name = "*Over_Speed_Threshold_Set" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 27 : Info.Name = "*Reserved_Drv_Secu_11" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 28 : Info.Name = "*Reserved_Drv_Secu_12" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 29 : Info.Name = "*Start_Phase_Time" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 30 : Info.Name = "*Kick_Over_Time" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 31 : Info.Name = "*Speed_Zero_Time" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0180"
	''' <summary>
	''' Block 0x0180 holds displacement supervision for the five axes Xh, Yh, Xb, Yb and Z, then
	''' resonance avoidance, imbalance and the start of the wobble thresholds. Within each group of
	''' five, the axes appear in that order.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0180(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' Groups of five: thresholds at 0 to 4, mask times at 5 to 9, window times at 10
				' to 14 and step counts at 15 to 19. So Index 12 is the window time for Xb.
				Case 0 : Info.Name = "Dist_Threshold_Xh" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 1 : Info.Name = "Dist_Threshold_Yh" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 2 : Info.Name = "Dist_Threshold_Xb" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 3 : Info.Name = "Dist_Threshold_Yb" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 4 : Info.Name = "Dist_Threshold_Z" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 5 : Info.Name = "Dist_Mask_Time_Xh" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 6 : Info.Name = "Dist_Mask_Time_Yh" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 7 : Info.Name = "Dist_Mask_Time_Xb" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 8 : Info.Name = "Dist_Mask_Time_Yb" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 9 : Info.Name = "Dist_Mask_Time_Z" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 10 : Info.Name = "Dist_Win_Time_Xh" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 11 : Info.Name = "Dist_Win_Time_Yh" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 12 : Info.Name = "Dist_Win_Time_Xb" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 13 : Info.Name = "Dist_Win_Time_Yb" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 14 : Info.Name = "Dist_Win_Time_Z" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 15 : Info.Name = "Dist_Step_Num_Xh" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				Case 16 : Info.Name = "Dist_Step_Num_Yh" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				Case 17 : Info.Name = "Dist_Step_Num_Xb" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				Case 18 : Info.Name = "Dist_Step_Num_Yb" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				Case 19 : Info.Name = "Dist_Step_Num_Z" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				Case 20 : Info.Name = "Resonance_Dist_Avoid_Option" : Info.Unit = String.Empty : Info(True) = TypeIndex.BoundCheck26
				Case 21 : Info.Name = "Resonance_Dist_Avoid_Speed" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				Case 22 : Info.Name = "Resonance_Dist_Avoid_Ratio" : Info.Unit = "(%)" : Info(True) = TypeIndex.UInt16
				' Imbalance uses three axes, H, B and Z, instead of five. Thresholds are at 23 to
				' 25 and continuous times at 26 to 28.
				Case 23 : Info.Name = "Imbalance_Threshold_H" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 24 : Info.Name = "Imbalance_Threshold_B" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 25 : Info.Name = "Imbalance_Threshold_Z" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 26 : Info.Name = "Imbalance_Continuous_Time_H" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 27 : Info.Name = "Imbalance_Continuous_Time_B" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 28 : Info.Name = "Imbalance_Continuous_Time_Z" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				' The wobble thresholds run past the end of this block. Xh, Yh and Xb are here at
				' 29 to 31, and Yb and Z continue at words 0 and 1 of block 0x01C0.
				Case 29 : Info.Name = "*Wobble_Threshold_Xh" : Info.Unit = "(μm)" : Info(True) = TypeIndex.None
				Case 30 : Info.Name = "*Wobble_Threshold_Yh" : Info.Unit = "(μm)" : Info(True) = TypeIndex.None
				Case 31 : Info.Name = "*Wobble_Threshold_Xb" : Info.Unit = "(μm)" : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x01C0"
	''' <summary>
	''' Block 0x01C0 holds the end of the wobble settings, failure and process recording, tuning
	''' results, per-axis gains, adjustments and movable ranges, and the first checksum.
	''' </summary>
	Private Shared ReadOnly Property Info_0x01C0(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' Continues the wobble threshold list from block 0x0180. The five wobble step
				' counts follow at 2 to 6, in the usual axis order.
				Case 0 : Info.Name = "*Wobble_Threshold_Yb" : Info.Unit = "(μm)" : Info(True) = TypeIndex.None
				Case 1 : Info.Name = "*Wobble_Threshold_Z" : Info.Unit = "(μm)" : Info(True) = TypeIndex.None
				Case 2 : Info.Name = "*Wobble_Step_Num_Xh" : Info.Unit = "(times)" : Info(True) = TypeIndex.None
				Case 3 : Info.Name = "*Wobble_Step_Num_Yh" : Info.Unit = "(times)" : Info(True) = TypeIndex.None
				Case 4 : Info.Name = "*Wobble_Step_Num_Xb" : Info.Unit = "(times)" : Info(True) = TypeIndex.None
				Case 5 : Info.Name = "*Wobble_Step_Num_Yb" : Info.Unit = "(times)" : Info(True) = TypeIndex.None
				Case 6 : Info.Name = "*Wobble_Step_Num_Z" : Info.Unit = "(times)" : Info(True) = TypeIndex.None
				Case 7 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 8 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' The failure recording selection and stop time at 9 and 10 are typed. The process
				' recording pair at 11 and 12 is typed None.
				Case 9 : Info.Name = "Fail_Rec_Func_Select" : Info.Unit = String.Empty : Info(True) = TypeIndex.Bin
				Case 10 : Info.Name = "Fail_Rec_Stop_Time" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 11 : Info.Name = "*Proc_Rec_Func_Select" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 12 : Info.Name = "*Proc_Rec_Interval" : Info.Unit = "(s)" : Info(True) = TypeIndex.None
				Case 13 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Tuning_Completed gets FlagTuning. The per-axis words after it use two different
				' byte types: ByteP100_P400_DEF0 for gains at 15 to 19 and ByteM50_P50_DEF100 for
				' adjustments at 20 to 24.
				Case 14 : Info.Name = "Tuning_Completed" : Info.Unit = String.Empty : Info(True) = TypeIndex.FlagTuning
				Case 15 : Info.Name = "Gain_Xh" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteP100_P400_DEF0
				Case 16 : Info.Name = "Gain_Yh" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteP100_P400_DEF0
				Case 17 : Info.Name = "Gain_Xb" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteP100_P400_DEF0
				Case 18 : Info.Name = "Gain_Yb" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteP100_P400_DEF0
				Case 19 : Info.Name = "Gain_Z" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteP100_P400_DEF0
				Case 20 : Info.Name = "Adjust_Xh" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteM50_P50_DEF100
				Case 21 : Info.Name = "Adjust_Yh" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteM50_P50_DEF100
				Case 22 : Info.Name = "Adjust_Xb" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteM50_P50_DEF100
				Case 23 : Info.Name = "Adjust_Yb" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteM50_P50_DEF100
				Case 24 : Info.Name = "Adjust_Z" : Info.Unit = "(%)" : Info(True) = TypeIndex.ByteM50_P50_DEF100
				' Movable ranges follow the same five-axis order used by the distance settings in
				' block 0x0180.
				Case 25 : Info.Name = "Movable_Range_Xh" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 26 : Info.Name = "Movable_Range_Yh" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 27 : Info.Name = "Movable_Range_Xb" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 28 : Info.Name = "Movable_Range_Yb" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				Case 29 : Info.Name = "Movable_Range_Z" : Info.Unit = "(μm)" : Info(True) = TypeIndex.UInt16
				' The checksum is split over the last two words of the block: high word first at
				' byte offset 0x01FC, then low word at 0x01FE.
				Case 30 : Info.Name = "Checksum_0 (high)" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 31 : Info.Name = "Checksum_0 (low)" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0200"
	''' <summary>
	''' Block 0x0200 computes only the three addresses itself. Name, unit, type, maximum and minimum
	''' are copied from the SharedMemory item description of the matching word in the pump area, so
	''' word N here mirrors word N counted from TopPump.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0200(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			' TopPump is taken with the M3Rom address index. Index * 2 then steps through that
			' area in 2-byte words, the same stride as on the EEPROM side.
			Dim TopPump As UInt32 = SharedMemory.Address.TopPump(SharedMemory.AddressIndex.M3Rom)

			' Each field is read by calling SharedMemory.Item.Info again with the same address,
			' for example TopPump + 8 for Index 4. Unlike the fixed tables, Maximum and Minimum
			' are copied too, so range limits follow the shared memory description.
			Info.Name = SharedMemory.Item.Info(TopPump + Index * 2).Name
			Info.Unit = SharedMemory.Item.Info(TopPump + Index * 2).Unit
			' The type is copied through the same Boolean indexer that the fixed tables use to set
			' it.
			Info(True) = SharedMemory.Item.Info(TopPump + Index * 2)(True)
			Info.Maximum = SharedMemory.Item.Info(TopPump + Index * 2).Maximum
			Info.Minimum = SharedMemory.Item.Info(TopPump + Index * 2).Minimum
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0240"
	''' <summary>
	''' Block 0x0240 mirrors the driver area of shared memory, starting at TopDriver, in the same
	''' way that block 0x0200 mirrors the pump area.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0240(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Dim TopDriver As UInt32 = SharedMemory.Address.TopDriver(SharedMemory.AddressIndex.M3Rom)

			Info.Name = SharedMemory.Item.Info(TopDriver + Index * 2).Name
			Info.Unit = SharedMemory.Item.Info(TopDriver + Index * 2).Unit
			Info(True) = SharedMemory.Item.Info(TopDriver + Index * 2)(True)
			Info.Maximum = SharedMemory.Item.Info(TopDriver + Index * 2).Maximum
			Info.Minimum = SharedMemory.Item.Info(TopDriver + Index * 2).Minimum
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0280"
	''' <summary>
	''' Block 0x0280 mirrors the security area, starting at TopSecurity, copying the same five
	''' fields per word.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0280(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Dim TopSecurity As UInt32 = SharedMemory.Address.TopSecurity(SharedMemory.AddressIndex.M3Rom)

			Info.Name = SharedMemory.Item.Info(TopSecurity + Index * 2).Name
			Info.Unit = SharedMemory.Item.Info(TopSecurity + Index * 2).Unit
			Info(True) = SharedMemory.Item.Info(TopSecurity + Index * 2)(True)
			Info.Maximum = SharedMemory.Item.Info(TopSecurity + Index * 2).Maximum
			Info.Minimum = SharedMemory.Item.Info(TopSecurity + Index * 2).Minimum
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x02C0"
	''' <summary>
	''' Block 0x02C0 mirrors the rotation area, starting at TopRotation, copying the same five
	''' fields per word.
	''' </summary>
	Private Shared ReadOnly Property Info_0x02C0(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Dim TopRotation As UInt32 = SharedMemory.Address.TopRotation(SharedMemory.AddressIndex.M3Rom)

			Info.Name = SharedMemory.Item.Info(TopRotation + Index * 2).Name
			Info.Unit = SharedMemory.Item.Info(TopRotation + Index * 2).Unit
			Info(True) = SharedMemory.Item.Info(TopRotation + Index * 2)(True)
			Info.Maximum = SharedMemory.Item.Info(TopRotation + Index * 2).Maximum
			Info.Minimum = SharedMemory.Item.Info(TopRotation + Index * 2).Minimum
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0300"
	''' <summary>
	''' Block 0x0300 mirrors the option area, starting at TopOption, copying the same five fields
	''' per word.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0300(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Dim TopOption As UInt32 = SharedMemory.Address.TopOption(SharedMemory.AddressIndex.M3Rom)

			Info.Name = SharedMemory.Item.Info(TopOption + Index * 2).Name
			Info.Unit = SharedMemory.Item.Info(TopOption + Index * 2).Unit
			Info(True) = SharedMemory.Item.Info(TopOption + Index * 2)(True)
			Info.Maximum = SharedMemory.Item.Info(TopOption + Index * 2).Maximum
			Info.Minimum = SharedMemory.Item.Info(TopOption + Index * 2).Minimum
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0340"

	''' <summary>
	''' Block 0x0340 mirrors the area starting at TopReserved. The names and types returned are
	''' whatever SharedMemory.Item reports for those words.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0340(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Dim TopReserved As UInt32 = SharedMemory.Address.TopReserved(SharedMemory.AddressIndex.M3Rom)

			Info.Name = SharedMemory.Item.Info(TopReserved + Index * 2).Name
			Info.Unit = SharedMemory.Item.Info(TopReserved + Index * 2).Unit
			Info(True) = SharedMemory.Item.Info(TopReserved + Index * 2)(True)
			Info.Maximum = SharedMemory.Item.Info(TopReserved + Index * 2).Maximum
			Info.Minimum = SharedMemory.Item.Info(TopReserved + Index * 2).Minimum
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0380"
	''' <summary>
	''' Block 0x0380 holds communication timing, retry counts, I/O access delays, tuning and
	''' AMB_Man_Cent timeouts and a CPU reboot speed threshold, with several reserved gaps.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0380(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' The first six words hold serial timing values in mixed units: seconds for the
				' markers and the timeout maximum, milliseconds for the waits and delays.
				Case 0 : Info.Name = "Ack_Marker" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 1 : Info.Name = "Receive_Interval_Marker" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 2 : Info.Name = "Rx2TxWait_msec" : Info.Unit = "(ms)" : Info(True) = TypeIndex.UInt16
				Case 3 : Info.Name = "RS485_Ack_Delay" : Info.Unit = "(ms)" : Info(True) = TypeIndex.UInt16
				Case 4 : Info.Name = "RS485_Terminator_Option" : Info.Unit = String.Empty : Info(True) = TypeIndex.EnableActive
				Case 5 : Info.Name = "Serial_Com_Timeout_Max" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 6 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 7 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 8 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 9 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Indexes 6 to 13, 21 to 23 and 25 to 31 all give the same reserved description.
				' Splitting them across separate Case lines does not change the result.
				Case 10, 11, 12, 13 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Retry counts are at 14 and 15, I/O access delays at 16 and 17, and timeouts at
				' 18 to 20.
				Case 14 : Info.Name = "CMD_TRx_Retry_Num" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				Case 15 : Info.Name = "Ack_Nak_Retry_Num" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				Case 16 : Info.Name = "IO_Access_On_Delay" : Info.Unit = "(ms)" : Info(True) = TypeIndex.UInt16
				Case 17 : Info.Name = "IO_Access_Off_Delay" : Info.Unit = "(ms)" : Info(True) = TypeIndex.UInt16
				Case 18 : Info.Name = "Tuning_Start_Timeout" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 19 : Info.Name = "Tuning_Complete_Timeout" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 20 : Info.Name = "AMB_Man_Cent_Timeout" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 21 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 22 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 23 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' CPU_Reboot_Speed_Threshold is the only typed word after index 20.
				Case 24 : Info.Name = "CPU_Reboot_Speed_Threshold" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.UInt16
				Case 25, 26, 27, 28, 29, 30, 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x03C0"
	''' <summary>
	''' Block 0x03C0 holds 30 reserved words and a second checksum in the last two words, laid out
	''' like Checksum_0 at the end of block 0x01C0.
	''' </summary>
	Private Shared ReadOnly Property Info_0x03C0(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				Case 0 To 29 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' High word at byte offset 0x03FC, low word at 0x03FE.
				Case 30 : Info.Name = "Checksum_1 (high)" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 31 : Info.Name = "Checksum_1 (low)" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0400"
	''' <summary>
	''' Blocks 0x0400 to 0x04FF: each of the four handlers describes all 32 words as reserved with
	''' type None. Only the addresses differ between them.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0400(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0440"
	''' <summary>
	''' Same all-reserved table as block 0x0400, for block 0x0440.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0440(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0480"
	''' <summary>
	''' All-reserved table for block 0x0480.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0480(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x04C0"
	''' <summary>
	''' All-reserved table for block 0x04C0, the last block before the ADC adjustment block.
	''' </summary>
	Private Shared ReadOnly Property Info_0x04C0(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0500"
	''' <summary>
	''' Block 0x0500 holds an ADC configuration word, eight ADC offsets and 23 reserved words, all
	''' typed None.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0500(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				Case 0 : Info.Name = "*Adjust_ADC_Config" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Offsets are numbered from zero: Index 1 gives *Adjust_ADC_Offset [0] and Index 8
				' gives [7].
				Case 1, 2, 3, 4, 5, 6, 7, 8 : Info.Name = String.Format("*Adjust_ADC_Offset [{0}]", Index - 1) : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 9 To 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0540"
	''' <summary>
	''' Block 0x0540 holds temperature table selectors, hysteresis settings for TMS and three OP
	''' channels, a parameter version string and two software switch words.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0540(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' The two table selectors at 0 and 1 are named for TMS with OP1, and for OP2 with
				' OP3.
				Case 0 : Info.Name = "*Temp_Table_TMS_OP1" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 1 : Info.Name = "*Temp_Table_OP2_OP3" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Each channel has the same triple of hysteresis high, hysteresis low and
				' parameter: TMS at 2 to 4, OP1 at 5 to 7, OP2 at 8 to 10 and OP3 at 11 to 13.
				Case 2 : Info.Name = "*TMS_Temp_Ctrl_Hyst_High" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 3 : Info.Name = "*TMS_Temp_Ctrl_Hyst_Low" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 4 : Info.Name = "*TMS_Temp_Ctrl_Parameter" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 5 : Info.Name = "*OP1_Temp_Ctrl_Hyst_High" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 6 : Info.Name = "*OP1_Temp_Ctrl_Hyst_Low" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 7 : Info.Name = "*OP1_Temp_Ctrl_Parameter" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 8 : Info.Name = "*OP2_Temp_Ctrl_Hyst_High" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 9 : Info.Name = "*OP2_Temp_Ctrl_Hyst_Low" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 10 : Info.Name = "*OP2_Temp_Ctrl_Parameter" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 11 : Info.Name = "*OP3_Temp_Ctrl_Hyst_High" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 12 : Info.Name = "*OP3_Temp_Ctrl_Hyst_Low" : Info.Unit = "(degree C)" : Info(True) = TypeIndex.None
				Case 13 : Info.Name = "*OP3_Temp_Ctrl_Parameter" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 14 To 25 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' The label is built from Index - 26 and Index - 25, each padded to two digits, so
				' Index 26 gives [00..01] and Index 29 gives [03..04]. PadLeft with "0"c gives the
				' same two-digit text here as ToString("00") does in block 0x0000.
				Case 26, 27, 28, 29 : Info.Name = String.Format("SV_Param_Version [{0}..{1}]", (Index - 26).ToString.PadLeft(2, "0"c), (Index - 26 + 1).ToString.PadLeft(2, "0"c)) : Info.Unit = String.Empty : Info(True) = TypeIndex.Ascii
				' The software switches are typed Bin, like the warning and failure-record
				' selection words.
				Case 30 : Info.Name = "Software_Switch_0" : Info.Unit = String.Empty : Info(True) = TypeIndex.Bin
				Case 31 : Info.Name = "Software_Switch_1" : Info.Unit = String.Empty : Info(True) = TypeIndex.Bin
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x0580"
	''' <summary>
	''' Block 0x0580 holds operating counters, damage and displacement counters, imbalance flags,
	''' wobble counters and power-fail counters. Counters wider than 16 bits are stored as a high
	''' word followed by a low word.
	''' </summary>
	Private Shared ReadOnly Property Info_0x0580(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' Pump minutes: high word at Index 0 (offset 0x0580), low word at Index 1 (offset
				' 0x0582). The controller minutes, motor overload minutes and start count follow
				' in the same order.
				Case 0 : Info.Name = "Pump_Min_Counter (high)" : Info.Unit = "(min)" : Info(True) = TypeIndex.UInt16
				Case 1 : Info.Name = "Pump_Min_Counter (low)" : Info.Unit = "(min)" : Info(True) = TypeIndex.UInt16
				Case 2 : Info.Name = "Ctrl_Min_Counter (high)" : Info.Unit = "(min)" : Info(True) = TypeIndex.UInt16
				Case 3 : Info.Name = "Ctrl_Min_Counter (low)" : Info.Unit = "(min)" : Info(True) = TypeIndex.UInt16
				Case 4 : Info.Name = "*Motor_Overload_Min_Counter (high)" : Info.Unit = "(min)" : Info(True) = TypeIndex.None
				Case 5 : Info.Name = "*Motor_Overload_Min_Counter (low)" : Info.Unit = "(min)" : Info(True) = TypeIndex.None
				Case 6 : Info.Name = "Start_Counter (high)" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				Case 7 : Info.Name = "Start_Counter (low)" : Info.Unit = "(times)" : Info(True) = TypeIndex.UInt16
				' Single-word counters start at 8: power fail, two damage counters, then the five
				' displacement counters in the usual axis order Xh, Yh, Xb, Yb, Z.
				Case 8 : Info.Name = "Power_Fail_Counter" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 9 : Info.Name = "Damage_Counter_1" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 10 : Info.Name = "Damage_Counter_2 (Air)" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 11 : Info.Name = "Dist_Counter_Xh" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 12 : Info.Name = "Dist_Counter_Yh" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 13 : Info.Name = "Dist_Counter_Xb" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 14 : Info.Name = "Dist_Counter_Yb" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 15 : Info.Name = "Dist_Counter_Z" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				' Imbalance results are stored as one flag per axis (H, B and Z), typed
				' FlagImbalance rather than as counts.
				Case 16 : Info.Name = "Imbalance_Detected_H" : Info.Unit = String.Empty : Info(True) = TypeIndex.FlagImbalance
				Case 17 : Info.Name = "Imbalance_Detected_B" : Info.Unit = String.Empty : Info(True) = TypeIndex.FlagImbalance
				Case 18 : Info.Name = "Imbalance_Detected_Z" : Info.Unit = String.Empty : Info(True) = TypeIndex.FlagImbalance
				' Although named with an asterisk, the wobble counters are typed UInt16, unlike
				' the wobble thresholds in blocks 0x0180 and 0x01C0.
				Case 19 : Info.Name = "*Wobble_Counter_Xh" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 20 : Info.Name = "*Wobble_Counter_Yh" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 21 : Info.Name = "*Wobble_Counter_Xb" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 22 : Info.Name = "*Wobble_Counter_Yb" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 23 : Info.Name = "*Wobble_Counter_Z" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 24 : Info.Name = "Power_Fail_Touchdown_Counter" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				Case 25 : Info.Name = "Power_Fail_Sub_Damage_Counter" : Info.Unit = "(pt)" : Info(True) = TypeIndex.UInt16
				' The power-fail counters at 24 and 25 are the last named words. Words 26 to 31
				' are reserved.
				Case 26 To 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x05C0"
	''' <summary>
	''' Block 0x05C0 holds three-slot histories of acceleration and braking times, a reboot flag,
	''' failure bookkeeping and a last time stamp. Each slot takes four words: a time, a time stamp
	''' word and two words named "^".
	''' </summary>
	Private Shared ReadOnly Property Info_0x05C0(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' Accel_Time_Pointer is limited to 0 to 2, one value per slot. Slot k has its time
				' at 1 + 4k and its stamp at 2 + 4k, so slot 2 is words 9 to 12. Maximum and
				' Minimum are set only on the few entries here; elsewhere they stay at the values
				' a new ItemInfo holds.
				Case 0 : Info.Name = "Accel_Time_Pointer" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16 : Info.Maximum = 2 : Info.Minimum = 0
				Case 1 : Info.Name = "Accel_Time_0" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 2 : Info.Name = "Accel_0_Time_Stamp" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				' Words 3 and 4 are named "^" and placed directly after the stamp word. The same
				' pattern follows every stamp in this block, including Last_Time_Stamp at 29.
				Case 3 To 4 : Info.Name = "^" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 5 : Info.Name = "Accel_Time_1" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 6 : Info.Name = "Accel_1_Time_Stamp" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 7 To 8 : Info.Name = "^" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 9 : Info.Name = "Accel_Time_2" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 10 : Info.Name = "Accel_2_Time_Stamp" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 11 To 12 : Info.Name = "^" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				' The brake history repeats the accel layout shifted by 13 words: pointer at 13,
				' slot k's time at 14 + 4k and its stamp at 15 + 4k. Slot 2 therefore occupies
				' words 22 to 25.
				Case 13 : Info.Name = "Brake_Time_Pointer" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16 : Info.Maximum = 2 : Info.Minimum = 0
				Case 14 : Info.Name = "Brake_Time_0" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 15 : Info.Name = "Brake_0_Time_Stamp" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 16 To 17 : Info.Name = "^" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 18 : Info.Name = "Brake_Time_1" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 19 : Info.Name = "Brake_1_Time_Stamp" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 20 To 21 : Info.Name = "^" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 22 : Info.Name = "Brake_Time_2" : Info.Unit = "(s)" : Info(True) = TypeIndex.UInt16
				Case 23 : Info.Name = "Brake_2_Time_Stamp" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 24 To 25 : Info.Name = "^" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				' Typed EnableActive, like the option words in other blocks.
				Case 26 : Info.Name = "Start_Flag_For_CPU_Reboot" : Info.Unit = String.Empty : Info(True) = TypeIndex.EnableActive
				' Fail_Num is bounded to 0 to 100, while Event_Pointer below is bounded to 0 to
				' 99. The RecordEx blocks are numbered 00 to 99.
				Case 27 : Info.Name = "Fail_Num" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16 : Info.Maximum = 100 : Info.Minimum = 0
				Case 28 : Info.Name = "Event_Pointer" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16 : Info.Maximum = 99 : Info.Minimum = 0
				' Last_Time_Stamp at 29 is followed by two "^" words at 30 and 31, the same
				' three-word pattern used by each slot stamp.
				Case 29 : Info.Name = "Last_Time_Stamp" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
				Case 30 To 31 : Info.Name = "^" : Info.Unit = String.Empty : Info(True) = TypeIndex.UInt16
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_0x1FC0"
	''' <summary>
	''' Block 0x1FC0 is the last block below 0x2000. It holds 31 reserved words and, at byte offset
	''' 0x1FFE, EEPROM_Access_Check, typed Byte30_120 with unit (s).
	''' </summary>
	Private Shared ReadOnly Property Info_0x1FC0(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				Case 0 To 30 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				Case 31 : Info.Name = "EEPROM_Access_Check" : Info.Unit = "(s)" : Info(True) = TypeIndex.Byte30_120
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_Reserved"
	''' <summary>
	''' Shared by the reserved range 0x1F00 to 0x1FBF and by every address from 0x2000 up.
	''' BlockTopAddress arrives already rounded down to 64 bytes, so for an even address
	''' AddressEeprom lands on the requested word.
	''' </summary>
	Private Shared ReadOnly Property Info_Reserved(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' Any index from 0 to 31 gives the same description, so results for different
				' words in these blocks differ only in their three addresses.
				Case 0 To 31 : Info.Name = "*Reserved" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
#Region "Info_RecordEx"
	''' <summary>
	''' Describes one 32-word record in the area 0x0600 to 0x1EFF. Every record has the same layout,
	''' and only the first word's name carries the record number, so a listing of the area shows one
	''' numbered header per block.
	''' </summary>
	Private Shared ReadOnly Property Info_RecordEx(ByVal BlockTopAddress As UInt32, ByVal Index As Integer) As ItemInfo
		Get
			Dim Info As New ItemInfo()

			Info.AddressEeprom = Eeprom.Address.EepromTop + BlockTopAddress + Index * 2
			Info.AddressDirect = Info.AddressEeprom + Eeprom.Address.DirectTop
			Info.AddressImage = Info.AddressEeprom + Eeprom.Address.ImageTop

			Select Case Index
				' The record number is the block index minus 24, because the area starts at block
				' 0x0600 \ 64 = 24. Block 0x0600 is record 00, 0x0640 is 01, and 0x1EC0 (block
				' 123) is record 99. PadLeft keeps the number two digits wide.
				Case 0 : Info.Name = String.Format("RecordEx [{0}]   Code / Concurrent", (BlockTopAddress \ 64 - 24).ToString.PadLeft(2, "0"c)) : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Word 1 combines OpMode and MD_ST under one name. Both header words, 0 and 1, are
				' typed None.
				Case 1 : Info.Name = "OpMode / MD_ST" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Peak and vibration words use PeakFrequencyDB0_100. The ten current words at 10
				' to 19 use PeakFrequencyDB14_218, with a plus and a minus word for each of the
				' five axes.
				Case 2 : Info.Name = "AMB_Peak_Xh" : Info.Unit = "(μm 0-p)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 3 : Info.Name = "AMB_Peak_Yh" : Info.Unit = "(μm 0-p)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 4 : Info.Name = "AMB_Peak_Xb" : Info.Unit = "(μm 0-p)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 5 : Info.Name = "AMB_Peak_Yb" : Info.Unit = "(μm 0-p)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 6 : Info.Name = "AMB_Peak_Z" : Info.Unit = "(μm 0-p)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 7 : Info.Name = "AMB_Vibration_H" : Info.Unit = "(μm p-p)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 8 : Info.Name = "AMB_Vibration_B" : Info.Unit = "(μm p-p)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 9 : Info.Name = "AMB_Vibration_Z" : Info.Unit = "(μm p-p)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 10 : Info.Name = "AMB_Current_Xh+" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 11 : Info.Name = "AMB_Current_Xh-" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 12 : Info.Name = "AMB_Current_Yh+" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 13 : Info.Name = "AMB_Current_Yh-" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 14 : Info.Name = "AMB_Current_Xb+" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 15 : Info.Name = "AMB_Current_Xb-" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 16 : Info.Name = "AMB_Current_Yb+" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 17 : Info.Name = "AMB_Current_Yb-" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 18 : Info.Name = "AMB_Current_Z+" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				Case 19 : Info.Name = "AMB_Current_Z-" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB14_218
				' The speeds, link current and link voltage return to PeakFrequencyDB0_100.
				Case 20 : Info.Name = "AMB_Speed" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 21 : Info.Name = "Motor_Driver_Speed" : Info.Unit = "(Hz)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 22 : Info.Name = "Link_Current" : Info.Unit = "(A)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				Case 23 : Info.Name = "Link_Voltage" : Info.Unit = "(V)" : Info(True) = TypeIndex.PeakFrequencyDB0_100
				' Temperatures, switch inputs and the counter words at the end of the record are
				' typed None in this layout.
				Case 24 : Info.Name = "Motor_Temp" : Info.Unit = "(deg.C)" : Info(True) = TypeIndex.None
				Case 25 : Info.Name = "Ctrl_Temp" : Info.Unit = "(deg.C)" : Info(True) = TypeIndex.None
				Case 26 : Info.Name = "Base_Temp" : Info.Unit = "(deg.C)" : Info(True) = TypeIndex.None
				Case 27 : Info.Name = "DSW / Remote_In" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
				' Same high/low word split and order as the counters at the start of block 0x0580,
				' but typed None here.
				Case 28 : Info.Name = "Pump_Min_Counter (high)" : Info.Unit = "(min)" : Info(True) = TypeIndex.None
				Case 29 : Info.Name = "Pump_Min_Counter (low)" : Info.Unit = "(min)" : Info(True) = TypeIndex.None
				Case 30 : Info.Name = "Ctrl_Min_Counter (high)" : Info.Unit = "(min)" : Info(True) = TypeIndex.None
				Case 31 : Info.Name = "Ctrl_Min_Counter (low)" : Info.Unit = "(min)" : Info(True) = TypeIndex.None
			Case Else : Info.Name = "*Undefined" : Info.Unit = String.Empty : Info(True) = TypeIndex.None
			End Select
			Return Info
		End Get
	End Property
#End Region
End Class
End Namespace

' Turns raw controller register data into text for display, through fixed lookup tables and one
' formatting routine. AmbItem maps a word index and a bit index to a short bit label, or a longer
' description for the status words, by dispatching to one table per word. TestBoxOutputPoint keeps
' two parallel arrays of output-point codes and labels. It decodes a code given as hex text or as
' an integer, and builds a bindable value/label table filtered by a bitmask. Display.Convert
' parses a hex string of up to four digits and renders it in the style picked by a type index. The
' only shared data is read-only arrays and constants, so no call order is needed.
Imports Selronex.vac
Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Argument
Namespace Stp.Defined
''' <summary>
''' Maps (word, bit) pairs to text for two command words and four status words, with all state held
''' in fixed Select Case tables.
''' </summary>
Public Class AmbItem
    ''' <summary>
    ''' Picks the table for command word 0 or 1 and passes the bit index on. For example, (0, 9)
    ''' gives "09  clr_err_gs" and (1, 9) gives "09". Any other word index gives Text.Undefined
    ''' without looking at the bit index.
    ''' </summary>
    Public Shared ReadOnly Property CommandBitName(ByVal CommandIndex As Int32, ByVal BitIndex As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case CommandIndex
                Case 0
                    ReturnValue = CommandBitName0(BitIndex)
                Case 1
                    ReturnValue = CommandBitName1(BitIndex)
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Only bits 0 to 3, 8 and 9 carry a name. Every other bit returns just its two-digit number,
    ''' and a named entry has the form "NN  name" with two spaces.
    ''' </summary>
    Private Shared ReadOnly Property CommandBitName0(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "15"
                Case 14
                    ReturnValue = "14"
                Case 13
                    ReturnValue = "13"
                Case 12
                    ReturnValue = "12"
                Case 11
                    ReturnValue = "11"
                Case 10
                    ReturnValue = "10"
                Case 9
                    ReturnValue = "09  clr_err_gs"
                Case 8
                    ReturnValue = "08  clr_err_auto_tun"
                Case 7
                    ReturnValue = "07"
                Case 6
                    ReturnValue = "06"
                Case 5
                    ReturnValue = "05"
                Case 4
                    ReturnValue = "04"
                Case 3
                    ReturnValue = "03  do_auto_tun"
                Case 2
                    ReturnValue = "02  lev_e"
                Case 1
                    ReturnValue = "01  lev_r"
                Case 0
                    ReturnValue = "00  lev_a"
                ' Indexes outside 0 to 15, negative ones included, fall here, so callers can loop
                ' over any range without an exception.
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Every bit of command word 1 is numbered only, with no name. Unlike the word-0 table, this
    ''' one is Public, so it can also be called directly without CommandBitName.
    ''' </summary>
    Public Shared ReadOnly Property CommandBitName1(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "15"
                Case 14
                    ReturnValue = "14"
                Case 13
                    ReturnValue = "13"
                Case 12
                    ReturnValue = "12"
                Case 11
                    ReturnValue = "11"
                Case 10
                    ReturnValue = "10"
                Case 9
                    ReturnValue = "09"
                Case 8
                    ReturnValue = "08"
                Case 7
                    ReturnValue = "07"
                Case 6
                    ReturnValue = "06"
                Case 5
                    ReturnValue = "05"
                Case 4
                    ReturnValue = "04"
                Case 3
                    ReturnValue = "03"
                Case 2
                    ReturnValue = "02"
                Case 1
                    ReturnValue = "01"
                Case 0
                    ReturnValue = "00"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Dispatches status words 0 to 3 to their tables, such as (2, 5) giving "05  vrs". Any other
    ''' word index gives Text.Undefined.
    ''' </summary>
    Public Shared ReadOnly Property StatusBitName(ByVal StatusIndex As Int32, ByVal BitIndex As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case StatusIndex
                Case 0
                    ReturnValue = StatusBitName0(BitIndex)
                Case 1
                    ReturnValue = StatusBitName1(BitIndex)
                Case 2
                    ReturnValue = StatusBitName2(BitIndex)
                Case 3
                    ReturnValue = StatusBitName3(BitIndex)
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Reserved bits (9 to 14) get a leading "*" so they stand apart from real flags in a list. Bit
    ''' 15 is named even though the bits below it are reserved.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName0(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "15  err_gs"
                Case 14
                    ReturnValue = "*14  Reserved"
                Case 13
                    ReturnValue = "*13  Reserved"
                Case 12
                    ReturnValue = "*12  Reserved"
                Case 11
                    ReturnValue = "*11  Reserved"
                Case 10
                    ReturnValue = "*10  Reserved"
                Case 9
                    ReturnValue = "*09  Reserved"
                Case 8
                    ReturnValue = "08  dat_wr"
                Case 7
                    ReturnValue = "07  dat_rd"
                Case 6
                    ReturnValue = "06  ava_scp"
                Case 5
                    ReturnValue = "05  av1_scp"
                Case 4
                    ReturnValue = "04  frm_scp"
                Case 3
                    ReturnValue = "03  auto_tun"
                Case 2
                    ReturnValue = "02  lev_e"
                Case 1
                    ReturnValue = "01  lev_r"
                Case 0
                    ReturnValue = "00  lev_a"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' The labels split this word into three fields, each numbered from its own bit 0. Bits 0 to 3
    ''' are auto_tun_a0..a3, bits 4 to 7 are self_test_0..3, and bits 8 to 15 are auto_tun_r0..r7.
    ''' For example, bit 9 is "09  auto_tun_r1".
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName1(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "15  auto_tun_r7"
                Case 14
                    ReturnValue = "14  auto_tun_r6"
                Case 13
                    ReturnValue = "13  auto_tun_r5"
                Case 12
                    ReturnValue = "12  auto_tun_r4"
                Case 11
                    ReturnValue = "11  auto_tun_r3"
                Case 10
                    ReturnValue = "10  auto_tun_r2"
                Case 9
                    ReturnValue = "09  auto_tun_r1"
                Case 8
                    ReturnValue = "08  auto_tun_r0"
                Case 7
                    ReturnValue = "07  self_test_3"
                Case 6
                    ReturnValue = "06  self_test_2"
                Case 5
                    ReturnValue = "05  self_test_1"
                Case 4
                    ReturnValue = "04  self_test_0"
                Case 3
                    ReturnValue = "03  auto_tun_a3"
                Case 2
                    ReturnValue = "02  auto_tun_a2"
                Case 1
                    ReturnValue = "01  auto_tun_a1"
                Case 0
                    ReturnValue = "00  auto_tun_a0"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Bits 10 to 15 are reserved and starred. Bits 0 to 9 each name one switch flag.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName2(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "*15  Reserved"
                Case 14
                    ReturnValue = "*14  Reserved"
                Case 13
                    ReturnValue = "*13  Reserved"
                Case 12
                    ReturnValue = "*12  Reserved"
                Case 11
                    ReturnValue = "*11  Reserved"
                Case 10
                    ReturnValue = "*10  Reserved"
                Case 9
                    ReturnValue = "09  kgs_2z"
                Case 8
                    ReturnValue = "08  kgs_1z"
                Case 7
                    ReturnValue = "07  bqgs_2z"
                Case 6
                    ReturnValue = "06  bqgs_1z"
                Case 5
                    ReturnValue = "05  vrs"
                Case 4
                    ReturnValue = "04  brs"
                Case 3
                    ReturnValue = "03  xy_2"
                Case 2
                    ReturnValue = "02  xy_1"
                Case 1
                    ReturnValue = "01  abs_r"
                Case 0
                    ReturnValue = "00  abs_a"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' As in word 2, bits 10 to 15 are reserved. The lower ten bits form two groups of five: bits 0
    ''' to 4 end in "b" and bits 5 to 9 end in "h".
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName3(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "*15  Reserved"
                Case 14
                    ReturnValue = "*14  Reserved"
                Case 13
                    ReturnValue = "*13  Reserved"
                Case 12
                    ReturnValue = "*12  Reserved"
                Case 11
                    ReturnValue = "*11  Reserved"
                Case 10
                    ReturnValue = "*10  Reserved"
                Case 9
                    ReturnValue = "09  kgs_2h"
                Case 8
                    ReturnValue = "08  kgs_1h"
                Case 7
                    ReturnValue = "07  bqgs_3h"
                Case 6
                    ReturnValue = "06  bqgs_2h"
                Case 5
                    ReturnValue = "05  bqgs_1h"
                Case 4
                    ReturnValue = "04  kgs_2b"
                Case 3
                    ReturnValue = "03  kgs_1b"
                Case 2
                    ReturnValue = "02  bqgs_3b"
                Case 1
                    ReturnValue = "01  bqgs_2b"
                Case 0
                    ReturnValue = "00  bqgs_1b"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Uses the same word and bit indexing as StatusBitName, so a caller can show the short label
    ''' and this longer text side by side for one (word, bit) pair. Out-of-range word or bit indexes
    ''' give Text.Undefined.
    ''' </summary>
    Public Shared ReadOnly Property StatusBitDescription(ByVal StatusIndex As Int32, ByVal BitIndex As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case StatusIndex
                Case 0
                    ReturnValue = StatusBitDescription0(BitIndex)
                Case 1
                    ReturnValue = StatusBitDescription1(BitIndex)
                Case 2
                    ReturnValue = StatusBitDescription2(BitIndex)
                Case 3
                    ReturnValue = StatusBitDescription3(BitIndex)
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Reserved bits return the same starred text as the name table rather than a sentence. A
    ''' caller that detects reserved bits by the leading "*" works with either table.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitDescription0(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "Gain schedule error"
                Case 14
                    ReturnValue = "*14  Reserved"
                Case 13
                    ReturnValue = "*13  Reserved"
                Case 12
                    ReturnValue = "*12  Reserved"
                Case 11
                    ReturnValue = "*11  Reserved"
                Case 10
                    ReturnValue = "*10  Reserved"
                Case 9
                    ReturnValue = "*09  Reserved"
                Case 8
                    ReturnValue = "Data write transfer in progress"
                Case 7
                    ReturnValue = "Data read transfer in progress"
                Case 6
                    ReturnValue = "Averaging for scope was done"
                Case 5
                    ReturnValue = "1 data for scope is available"
                Case 4
                    ReturnValue = "Scope transfer in progress"
                Case 3
                    ReturnValue = "Auto tuning in progress"
                Case 2
                    ReturnValue = "Amp output is enabled"
                Case 1
                    ReturnValue = "Radial is levitating"
                Case 0
                    ReturnValue = "Axial is levitating"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Field numbering matches StatusBitName1. For example, bit 9 is auto_tun_r1 there and "Tuning
    ''' Error Radial Bit 1" here, and bit 4 is self_test_0 and "Self Test Error Bit 0".
    ''' </summary>
    Private Shared ReadOnly Property StatusBitDescription1(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "Tuning Error Radial Bit 7"
                Case 14
                    ReturnValue = "Tuning Error Radial Bit 6"
                Case 13
                    ReturnValue = "Tuning Error Radial Bit 5"
                Case 12
                    ReturnValue = "Tuning Error Radial Bit 4"
                Case 11
                    ReturnValue = "Tuning Error Radial Bit 3"
                Case 10
                    ReturnValue = "Tuning Error Radial Bit 2"
                Case 9
                    ReturnValue = "Tuning Error Radial Bit 1"
                Case 8
                    ReturnValue = "Tuning Error Radial Bit 0"
                Case 7
                    ReturnValue = "Self Test Error Bit 3"
                Case 6
                    ReturnValue = "Self Test Error Bit 2"
                Case 5
                    ReturnValue = "Self Test Error Bit 1"
                Case 4
                    ReturnValue = "Self Test Error Bit 0"
                Case 3
                    ReturnValue = "Tuning Error Axial Bit 3"
                Case 2
                    ReturnValue = "Tuning Error Axial Bit 2"
                Case 1
                    ReturnValue = "Tuning Error Axial Bit 1"
                Case 0
                    ReturnValue = "Tuning Error Axial Bit 0"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Each active bit's text ends in "ON" and describes the set state. Bits 10 to 15 keep the
    ''' starred reserved text.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitDescription2(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "*15  Reserved"
                Case 14
                    ReturnValue = "*14  Reserved"
                Case 13
                    ReturnValue = "*13  Reserved"
                Case 12
                    ReturnValue = "*12  Reserved"
                Case 11
                    ReturnValue = "*11  Reserved"
                Case 10
                    ReturnValue = "*10  Reserved"
                Case 9
                    ReturnValue = "Axial Z Gain Schedule - Gain 2  ON"
                Case 8
                    ReturnValue = "Axial Z Gain Schedule - Gain 1  ON"
                Case 7
                    ReturnValue = "Axial Z Gain Schedule - Biquad 2  ON"
                Case 6
                    ReturnValue = "Axial Z Gain Schedule - Biquad 1  ON"
                Case 5
                    ReturnValue = "Vibration Reduction System  ON"
                Case 4
                    ReturnValue = "Backward Vibration Reduction System  ON"
                Case 3
                    ReturnValue = "XY2 Coupling  ON"
                Case 2
                    ReturnValue = "XY1 Coupling  ON"
                Case 1
                    ReturnValue = "Radial ABS  ON"
                Case 0
                    ReturnValue = "Axial ABS  ON"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Bits 0 to 4 describe the "B" group and bits 5 to 9 the "H" group. These line up one to one
    ''' with the "b" and "h" labels of StatusBitName3.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitDescription3(ByVal Index As Int32) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 15
                    ReturnValue = "*15  Reserved"
                Case 14
                    ReturnValue = "*14  Reserved"
                Case 13
                    ReturnValue = "*13  Reserved"
                Case 12
                    ReturnValue = "*12  Reserved"
                Case 11
                    ReturnValue = "*11  Reserved"
                Case 10
                    ReturnValue = "*10  Reserved"
                Case 9
                    ReturnValue = "Radial H Gain Schedule - Gain 2  ON"
                Case 8
                    ReturnValue = "Radial H Gain Schedule - Gain 1  ON"
                Case 7
                    ReturnValue = "Radial H Gain Schedule - Biquad 3  ON"
                Case 6
                    ReturnValue = "Radial H Gain Schedule - Biquad 2  ON"
                Case 5
                    ReturnValue = "Radial H Gain Schedule - Biquad 1  ON"
                Case 4
                    ReturnValue = "Radial B Gain Schedule - Gain 2  ON"
                Case 3
                    ReturnValue = "Radial B Gain Schedule - Gain 1  ON"
                Case 2
                    ReturnValue = "Radial B Gain Schedule - Biquad 3  ON"
                Case 1
                    ReturnValue = "Radial B Gain Schedule - Biquad 2  ON"
                Case 0
                    ReturnValue = "Radial B Gain Schedule - Biquad 1  ON"
                Case Else
                    ReturnValue = Text.Undefined
            End Select
            Return ReturnValue
        End Get
    End Property
End Class
''' <summary>
''' Holds a fixed list of output-point codes with their labels. It decodes a code back to its label
''' and offers the list as a DataTable for combo-box style binding.
''' </summary>
Public Class TestBoxOutputPoint
    ''' <summary>
    ''' Each code pairs with the label at the same index in _Strings: both arrays have 136 entries,
    ''' and the three-digit label prefix equals the index. An insert or removal must be made at the
    ''' same position in both arrays. These hex literals are Int32 and all positive, so &amp;HD002
    ''' is 53250.
    ''' </summary>
    Private Shared ReadOnly _Values() As Int32 = {&HC000, &HD002, &HD004, &HD006, &HD008, &H8C00, &H8C02, &H8C04, _
                                                  &HD00A, &H8C06, &HD00C, &H8C08, &H8C0A, &HD00E, &H8C0C, &HD010, _
                                                  &H8C0E, &H8C10, &HD012, &H8C12, &HD014, &H8C14, &H8C16, &HD016, _
                                                  &H8C18, &HD018, &H8C40, &HD052, &H8C42, &HD054, &H8C44, &HD056, _
                                                  &H8C46, &HD058, &H8C48, &HD062, &H8C4A, &HD064, &HD05A, &HD05C, _
                                                  &HD05E, &HD060, &H8C4C, &H8C4E, &HD066, &H8C50, &HD068, &H8C52, _
                                                  &H8C54, &HD06A, &H8C56, &HD06C, &H8C58, &H8C5A, &H8C70, &H8C72, _
                                                  &HD0C0, &HD0C2, &H8C88, &H8C8A, &HD0DA, &HD0DC, &H8C5C, &H8C5E, _
                                                  &H8C74, &H8C76, &HD0C4, &HD0C6, &H8C8C, &H8C8E, &HD0DE, &HD0E0, _
                                                  &H8106, &H8B50, &H8B66, &H8B52, &H8B6C, &H8B62, &H8B64, &H8B6E, _
                                                  &H8B70, &H8B72, &H8B74, &H8B76, &H8B78, &H8B7A, &H8B7C, &H8B7E, _
                                                  &H8B80, &H8066, &H8068, &H806A, &H806C, &H806E, &H8070, &H8072, _
                                                  &H8074, &H8076, &H8078, &H81BB, &H8104, &H8C1A, &H8B88, &H8C26, _
                                                  &H8C28, &HD01A, &HC028, &HC02A, &H8B8C, &H8022, &HD0D0, &H8C3C, _
                                                  &HD086, &H8C3E, &HD088, &H8024, &H8C38, &HD02A, &H8C3A, &HD02C, _
                                                  &H8014, &H8016, &H801E, &H8020, &HD032, &HD034, &HD03A, &HD03C, _
                                                  &HD042, &HD044, &HD04A, &HD04C, &HD036, &HD038, &HD03E, &HD040}
    ''' <summary>
    ''' The labels read by Decode and DataTable. Position i names _Values(i), for example index 1 is
    ''' code &amp;HD002 and label "001: ExcResp".
    ''' </summary>
    Private Shared ReadOnly _Strings() As String = {"000: None", "001: ExcResp", "002: FbkResp", "003: SumResp", "004: Exc1", "005: PZLo", "006: PZ1", "007: PXb1", _
                                                    "008: PYb1", "009: PXh1", "010: PYh1", "011: PZ", "012: PXb", "013: PYb", "014: PXh", "015: PYh", _
                                                    "016: PZ_abs", "017: PXb_abs", "018: PYb_abs", "019: PXh_abs", "020: PYh_abs", "021: PZ_a", "022: PXb_a", "023: PYb_a", _
                                                    "024: PXh_a", "025: PYh_a", "026: FXbV", "027: FYbV", "028: FXhV", "029: FYhV", "030: FXbB", "031: FYbB", _
                                                    "032: FXhB", "033: FYhB", "034: FXbC", "035: FYbC", "036: FXhC", "037: FYhC", "038: PXyC", "039: PYxC", _
                                                    "040: FXyC", "041: FYxC", "042: FZ", "043: FXb", "044: FYb", "045: FXh", "046: FYh", "047: CZ", _
                                                    "048: CXb", "049: CYb", "050: CXh", "051: CYh", "052: CZp", "053: CZm", "054: CXbp", "055: CXbm", _
                                                    "056: CYbp", "057: CYbm", "058: CXhp", "059: CXhm", "060: CYhp", "061: CYhm", "062: IZp1", "063: IZm1", _
                                                    "064: IXbp1", "065: IXbm1", "066: IYbp1", "067: IYbm1", "068: IXhp1", "069: IXhm1", "070: IYhp1", "071: IYhm1", _
                                                    "072: HzSpd", "073: KswAbsA", "074: KswAbsR", "075: KswKiA", "076: KswKiR", "077: KswBqGs1Z", "078: KswBqGs2Z", "079: KswBqGs1B", _
                                                    "080: KswBqGs2B", "081: KswBqGs3B", "082: KswBqGs1H", "083: KswBqGs2H", "084: KswBqGs3H", "085: KswVrs", "086: KswBrs", "087: KswXy", _
                                                    "088: KswKiPwm", "089: PeakPZ1P", "090: PeakPZ1M", "091: PeakPXb1P", "092: PeakPXb1M", "093: PeakPYb1P", "094: PeakPYb1M", "95: PeakPXh1P", _
                                                    "096: PeakPXh1M", "097: PeakPYh1P", "098: PeakPYh1M", "099: wCtrUniv1At", "100: fVDclink", "101: PZL", "102: fExcPZ1", "103: fTempCla3", _
                                                    "104: fTempCla4", "105: PYbL", "106: cfDbg0", "107: cfDbg1", "108: fExcPXb1", "109: fAngleAbs", "110: fYn1PwmYbp", "111: fPAb", _
                                                    "112: fPBb", "113: fPAh", "114: fPBh", "115: fAngleAbs3", "116: PXb_abs3", "117: PYb_abs3", "118: PXh_abs3", "119: PYh_abs3", _
                                                    "120: Sin_abs", "121: Cos_abs", "122: Sin_abs3", "123: Cos_abs3", "124: Vib1SXb", "125: Vib1CXb", "126: Vib1SYb", "127: Vib1CYb", _
                                                    "128: Vib1SFb", "129: Vib1CFb", "130: Vib1SBb", "131: Vib1CBb", "132: Vib1SXh", "133: Vib1CXh", "134: Vib1SYh", "135: Vib1CYh"}
    ''' <summary>
    ''' Returns the shared array itself rather than a copy. A caller that writes into it changes
    ''' what Decode and DataTable produce for everyone.
    ''' </summary>
    Public Shared ReadOnly Property Values() As Int32()
        Get
            Return _Values
        End Get
    End Property
    ''' <summary>
    ''' Also hands out the shared array, so edits by a caller reach Decode and DataTable.
    ''' </summary>
    Public Shared ReadOnly Property Strings() As String()
        Get
            Return _Strings
        End Get
    End Property
    ''' <summary>
    ''' Builds a two-column table of code and label, keeping entry i only when bit i of Selectable
    ''' is set. For example, Selectable = 5 keeps entries 0 and 2 ("000: None" and "002: FbkResp").
    ''' The default of -1 has every bit set and keeps all 136 entries.
    ''' </summary>
    Public Shared ReadOnly Property DataTable(Optional ByVal Selectable As Int32 = -1) As DataTable
        Get
            Using ReturnValue As New DataTable
                ReturnValue.Columns.Add(Text.ValueMember, GetType(Int32))
                ReturnValue.Columns.Add(Text.DisplayMember, GetType(String))
                Dim dr As DataRow
                For i As Int32 = 0 To _Values.Length - 1
                    ' VB masks an Int32 shift count to its low five bits, so entry 32 tests bit 0
                    ' again, entry 33 tests bit 1, and so on. With a positive mask, the selection
                    ' repeats every 32 entries.
                    If (((Selectable >> i) And 1) = 1) Then
                        dr = ReturnValue.NewRow
                        dr.Item(Text.ValueMember) = _Values(i)
                        dr.Item(Text.DisplayMember) = _Strings(i)
                        ReturnValue.Rows.Add(dr)
                    End If
                Next
                ' Marks the added rows as Unchanged, so the returned table reports no pending
                ' changes.
                ReturnValue.AcceptChanges()
                Return ReturnValue
            End Using
        End Get
    End Property
    ''' <summary>
    ''' Takes the code as hex digits with no prefix and returns its label. For example, "D002"
    ''' parses to 53250, which is found at index 1 and gives "001: ExcResp". Unknown codes, and
    ''' empty or null text, give Text.Undefined.
    ''' </summary>
    Public Overloads Shared Function Decode(ByVal Value As String) As String
        If String.IsNullOrEmpty(Value) Then
            Return Text.Undefined
        ElseIf (Value.Length > Int32.MaxValue.ToString("X").Length) Then
            Return Text.Undefined
        End If
        Dim i As Int32 = -1
        ' The parse result is not checked. A failed parse leaves i at 0, and no entry of _Values
        ' is 0, so bad text ends up as Text.Undefined through the IndexOf test below.
        Int32.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, i)
        ' Returns the first position holding the value, or -1 when none does.
        Dim j As Int32 = Array.IndexOf(_Values, i)
        If (j < 0) Then
            Return Text.Undefined
        End If
        Return _Strings(j)
    End Function
    ''' <summary>
    ''' Each integer overload goes through its own hex text instead of widening the number. A signed
    ''' 16-bit register therefore still matches: Int16 -12286 prints as "D002", parses back to 53250
    ''' and gives "001: ExcResp".
    ''' </summary>
    Public Overloads Shared Function Decode(ByVal Value As SByte) As String
        Return Decode((Value.ToString("X")))
    End Function
    Public Overloads Shared Function Decode(ByVal Value As Byte) As String
        Return Decode((Value.ToString("X")))
    End Function
    Public Overloads Shared Function Decode(ByVal Value As Int16) As String
        Return Decode((Value.ToString("X")))
    End Function
    Public Overloads Shared Function Decode(ByVal Value As UInt16) As String
        Return Decode((Value.ToString("X")))
    End Function
    ''' <summary>
    ''' An Int32 of 53250 prints as "D002" and matches directly. Negative Int32 values print eight
    ''' digits, parse back negative and match no code.
    ''' </summary>
    Public Overloads Shared Function Decode(ByVal Value As Int32) As String
        Return Decode((Value.ToString("X")))
    End Function
    ''' <summary>
    ''' A UInt32 above Int32.MaxValue prints eight hex digits that parse as a negative Int32, which
    ''' matches no code and returns Text.Undefined.
    ''' </summary>
    Public Overloads Shared Function Decode(ByVal Value As UInt32) As String
        Return Decode((Value.ToString("X")))
    End Function
End Class
''' <summary>
''' Formats register values for display according to a conversion type index.
''' </summary>
Public Class Display
    ''' <summary>
    ''' Value is up to four hex digits. Type picks signed or unsigned parsing and a rendering:
    ''' characters, binary, scaled decimal, on/off text or a lookup. Text that fails to parse gives
    ''' an empty string, and types with no case here return Value unchanged.
    ''' </summary>
    Public Shared Function Convert(ByVal Value As String, ByVal [type] As Conv.TypeIndex) As String
        Dim ReturnValue As String = String.Empty
        ' Because of this cap, each parse below sees at most "FFFF". The Int32 cases (30 to 32)
        ' therefore only receive 0 to 65535.
        If String.IsNullOrEmpty(Value) OrElse Value.Length > &H4S Then
            Return ReturnValue
        End If
        Select Case [type]
            Case 1
                Dim Item1 As Byte = &H0
                Dim Item2 As Byte = &H0
                ' Case 1 shows the register as two characters, high byte first; for example,
                ' "4142" gives "AB". It needs exactly four digits, so shorter input gives an empty
                ' string, since the length check above only caps the length at four. A bad
                ' first byte is left out, but the second byte is still tried.
                If Value.Length < &H4S Then
                    Return ReturnValue
                End If
                If Byte.TryParse(Value.Substring(0, 2), System.Globalization.NumberStyles.HexNumber, Nothing, Item1) Then
                    ReturnValue &= Strings.ChrW(Item1)
                End If
                If Not Byte.TryParse(Value.Substring(2, 2), System.Globalization.NumberStyles.HexNumber, Nothing, Item2) Then
                    Return ReturnValue
                End If
                ReturnValue &= Strings.ChrW(Item2)
            ' Shows the 16 bits in groups of four. For example, "A5F0" gives "1010 0101 1111
            ' 0000".
            Case 2
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ' Base-2 conversion drops leading zeros, so the padding restores all 16 digits:
                ' "0001" becomes "0000000000000001".
                ReturnValue = System.Convert.ToString(item, 2).PadLeft(&H10, "0"c)
                ' Each insert shifts the later text by one, which is why the space positions are
                ' 4, 9 and 14 rather than 4, 8 and 12.
                ReturnValue = ReturnValue.Insert(4, " ")
                ReturnValue = ReturnValue.Insert(9, " ")
                ReturnValue = ReturnValue.Insert(14, " ")
            ' Hex parsing into Int16 reads four digits as two's complement: "FFFF" shows "-1" and
            ' "8000" shows "-32768". Three or fewer digits are always positive.
            Case 3
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = item.ToString
            ' Cases 4 to 10 divide the signed value by 10 to the power of (type - 3), shown with
            ' that many decimals. For example, "FF9C" is -100, which case 5 shows as "-1.00". The
            ' "/" operator gives a Double, and the format follows the current culture's decimal
            ' separator.
            Case 4
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 10).ToString("F1")
            Case 5
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 100).ToString("F2")
            Case 6
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 1000).ToString("F3")
            Case 7
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 10000).ToString("F4")
            Case 8
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 100000).ToString("F5")
            Case 9
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 1000000).ToString("F6")
            Case 10
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 10000000).ToString("F7")
            ' Cases 11 to 14 are the unsigned versions of 3 to 6. For example, "FFFF" is 65535,
            ' which case 13 shows as "655.35".
            Case 11
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = item.ToString
            Case 12
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 10).ToString("F1")
            Case 13
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 100).ToString("F2")
            Case 14
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item / 1000).ToString("F3")
            ' Cases 22 to 24 multiply by 10, 100 or 1000. A UInt16 times an Integer gives an
            ' Int32, and the largest result, 65535 * 1000 = 65,535,000, still fits. For example,
            ' "0064" shows as "1000" in case 22.
            Case 22
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                Dim i As Int32 = item * 10
                ReturnValue = i.ToString
            Case 23
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                Dim i As Int32 = item * 100
                ReturnValue = i.ToString
            Case 24
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                Dim i As Int32 = item * 1000
                ReturnValue = i.ToString
            ' Signed value times a fixed factor, shown with seven decimals. For example, "0064" is
            ' 100 and gives 2.62144, shown as "2.6214400".
            Case 36
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = (item * 0.0262144).ToString("F7")
            ' Any nonzero value counts as enabled. Case 29 below uses the opposite sense, where
            ' zero means enabled.
            Case 26
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = If((item = 0), Text.Disable, Text.Enable)
            ' Only exactly 0x00FF counts as enabled. "FFFF" parses to -1 and shows Disable. Cases
            ' 27 and 28 use the same 255 test for their own wording.
            Case 25
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = If((item = &HFFS), Text.Enable, Text.Disable)
            ' Maps indexes 0 to 13 to fixed number strings, such as "0003" giving "9600", and
            ' returns at once. Other values return the literal "Undefined" rather than
            ' Text.Undefined.
            Case 31
                Dim item As Int32 = &H0
                If Not Int32.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                Select Case item
                    Case 0
                        Return "1200"
                    Case 1
                        Return "2400"
                    Case 2
                        Return "4800"
                    Case 3
                        Return "9600"
                    Case 4
                        Return "14400"
                    Case 5
                        Return "19200"
                    Case 6
                        Return "28800"
                    Case 7
                        Return "38400"
                    Case 8
                        Return "56000"
                    Case 9
                        Return "76800"
                    Case 10
                        Return "115200"
                    Case 11
                        Return "230400"
                    Case 12
                        Return "460800"
                    Case 13
                        Return "921600"
                    Case Else
                        Return "Undefined"
                End Select
            Case 32
                Dim item As Int32 = &H0
                If Not Int32.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ' The parsed value (0 to 65535) goes to Parity.Decode, and its text is shown as
                ' returned.
                ReturnValue = Parity.Decode(item)
            Case 33
                Dim item As UInt16 = &H0
                If Not UInt16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ' The parsed unsigned value and the constant 255 go to DriverType.Decode, and its
                ' result is shown unchanged.
                ReturnValue = DriverType.Decode(item, 255)
            Case 27
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = If((item = &HFFS), Text.Detected, Text.NotDetected)
            Case 28
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = If((item = &HFFS), Text.Completed, Text.NotCompleted)
            Case 30
                Dim item As Int32 = &H0
                If Not Int32.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ' Array elements are allowed as Case expressions and are compared at run time.
                ' Only values equal to OpPort.Values entries 0, 1 or 5 are decoded. Anything else
                ' shows the text for -1 with a "*" appended, marking an unexpected value.
                Select Case item
                    Case OpPort.Values(0), OpPort.Values(1), OpPort.Values(5)
                        ReturnValue = OpPort.Decode(item)
                    Case Else
                        ReturnValue = OpPort.Decode(-1) & "*"
                End Select
            Case 29
                Dim item As Int16 = &H0
                If Not Int16.TryParse(Value, System.Globalization.NumberStyles.HexNumber, Nothing, item) Then
                    Return ReturnValue
                End If
                ReturnValue = If((item = 0), Text.Enable, Text.Disable)
            ' Type 0 leaves the empty string, so nothing is shown. Types with no case of their
            ' own, such as 15 to 21, 34 and 35, reach Case Else and echo Value unchanged.
            Case 0
            Case Else
                ReturnValue = Value
        End Select
        Return ReturnValue
    End Function
End Class
End Namespace
Namespace Stp.Eeprom
''' <summary>
''' Holds fixed values for the Eeprom namespace.
''' </summary>
Public Class Defined
    ''' <summary>
    ''' Always returns the constant 1280. The code attaches no unit to it.
    ''' </summary>
    Public Shared ReadOnly Property WaitTime256BytesWrite As Long
        Get
            Return 1280
        End Get
    End Property
End Class
End Namespace

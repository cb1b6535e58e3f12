' Turns bit positions inside device status and flag words into short display labels and longer
' descriptions, all held as fixed Select Case tables. AutotestItem and Autotest89Item each expose
' a name lookup and a description lookup. Both take a status index and a bit index: the public
' property picks a private per-status table by status index, and that table switches on the bit
' index. AutotestItem tables accept bits 0–7 and Autotest89Item tables accept bits 0–15.
' ActivatedSetting and ActivatedFunction take a single bit index from 0 to 15, with overloads that
' convert an ActivatedSettingBit value to its number first. Every member is Shared and read-only
' with no stored state, so calls can come in any order, and any out-of-range index yields
' Text.Undefined(True).
Namespace Defined
''' <summary>Provides names and descriptions of Autotest status information.</summary>
Public Class AutotestItem

    ''' <summary>Gets the name of an Autotest bit given its status and bit indexes.</summary>
    Public Shared ReadOnly Property StatusBitName(ByVal StatusIndex As Integer, ByVal BitIndex As Integer) As String
        Get
            ' Every branch below, Case Else included, assigns TheName, so this empty starting
            ' value is never what gets returned.
            Dim TheName As String = String.Empty

            ' The status index only selects which per-status table to consult, and the bit index
            ' is passed through unchanged. For example, StatusBitName(1, 4) goes to
            ' StatusBitName1(4) and returns "04  ID-Res <> AMB-ID".
            Select Case StatusIndex

                Case 3 : TheName = AutotestItem.StatusBitName3(BitIndex)
                Case 2 : TheName = AutotestItem.StatusBitName2(BitIndex)
                Case 1 : TheName = AutotestItem.StatusBitName1(BitIndex)
                Case 0 : TheName = AutotestItem.StatusBitName0(BitIndex)
                ' An unknown status index such as 4 or -1 returns the Undefined text without
                ' BitIndex being looked at at all.
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property
    
    ''' <summary>
    ''' Each label starts with the two-digit bit number and two spaces. Bits with no meaning return
    ''' only the number, so a display can still list all eight rows of the status byte.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName0(ByVal Index As Integer) As String
        Get
            Dim TheName As String = String.Empty

            ' Only 0 through 7 are valid here. An index of 8 or a negative value falls to Case
            ' Else.
            Select Case Index

                Case 7 : TheName = "07"
                Case 6 : TheName = "06"
                Case 5 : TheName = "05"
                Case 4 : TheName = "04  OVS-Res Disconnected"
                Case 3 : TheName = "03  ID-Res Disconnected"
                Case 2 : TheName = "02  DSP Init Fail"
                Case 1 : TheName = "01  EEPROM Access Fail"
                Case 0 : TheName = "00  EEPROM Init Fail"
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    ''' <summary>
    ''' Bits 1, 6 and 7 of status 1 have bare-number labels, and their description entries in
    ''' StatusBitDescription1 return an empty string.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName1(ByVal Index As Integer) As String
        Get
            Dim TheName As String = String.Empty

            Select Case Index

                Case 7 : TheName = "07"
                Case 6 : TheName = "06"
                ' The "<>" labels in this table pair with the "Mismatched" texts that
                ' StatusBitDescription1 gives for bits 2 to 5.
                Case 5 : TheName = "05  OVS-Res <> EEPROM"
                Case 4 : TheName = "04  ID-Res <> AMB-ID"
                Case 3 : TheName = "03  ID-Res <> EEPROM"
                Case 2 : TheName = "02  AMB-ID <> EEPROM"
                Case 1 : TheName = "01"
                Case 0 : TheName = "00  EEPROM Checksum Err"
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    ''' <summary>
    ''' Status 2 has no named bits: all eight labels are bare numbers, and StatusBitDescription2
    ''' returns an empty string for each of them.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName2(ByVal Index As Integer) As String
        Get
            Dim TheName As String = String.Empty

            Select Case Index

                Case 7 : TheName = "07"
                Case 6 : TheName = "06"
                Case 5 : TheName = "05"
                Case 4 : TheName = "04"
                Case 3 : TheName = "03"
                Case 2 : TheName = "02"
                Case 1 : TheName = "01"
                Case 0 : TheName = "00"
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    ''' <summary>
    ''' Status 3 names only bit 0. Its label and description report a passed checksum rather than a
    ''' fault.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName3(ByVal Index As Integer) As String
        Get
            Dim TheName As String = String.Empty

            Select Case Index

                Case 7 : TheName = "07"
                Case 6 : TheName = "06"
                Case 5 : TheName = "05"
                Case 4 : TheName = "04"
                Case 3 : TheName = "03"
                Case 2 : TheName = "02"
                Case 1 : TheName = "01"
                ' Status 1 bit 0 reports a checksum error at the same bit position. Callers must
                ' therefore keep the status index and bit index together to tell the pass flag
                ' from the error flag.
                Case 0 : TheName = "00  EEPROM Checksum OK"
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    ''' <summary>Gets the description of an Autotest fault given its status and bit indexes.</summary>
    Public Shared ReadOnly Property StatusBitDescription(ByVal StatusIndex As Integer, ByVal BitIndex As Integer) As String
        Get
            ' Bits that have a case but no assignment leave Desc empty. An empty result therefore
            ' means a valid bit with no description, which is distinct from the Undefined text
            ' returned for out-of-range indexes.
            Dim Desc As String = String.Empty

            ' Names and descriptions come from separate tables, so editing one does not change the
            ' other. For example, StatusBitDescription(0, 2) gives "AMB Control Initialization
            ' Failure Occurred" while StatusBitName(0, 2) gives "02  DSP Init Fail".
            Select Case StatusIndex

                Case 3 : Desc = AutotestItem.StatusBitDescription3(BitIndex)
                Case 2 : Desc = AutotestItem.StatusBitDescription2(BitIndex)
                Case 1 : Desc = AutotestItem.StatusBitDescription1(BitIndex)
                Case 0 : Desc = AutotestItem.StatusBitDescription0(BitIndex)
                Case Else : Desc = Text.Undefined(True)

            End Select

            Return Desc
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitDescription0(ByVal Index As Integer) As String
        Get
            Dim Desc As String = String.Empty

            Select Case Index
                Case 4 : Desc = "Overspeed Resistor Disconnected"
                Case 3 : Desc = "Pump-ID Resistor Disconnected"
                Case 2 : Desc = "AMB Control Initialization Failure Occurred"
                Case 1 : Desc = "EEPROM Access Failure Occurred"
                Case 0 : Desc = "EEPROM Initialization Failure Occurred"

                ' Cases 5 to 7 match but do nothing, so those bits return an empty string. If
                ' these empty cases were removed, those bits would fall into Case Else and return
                ' the Undefined text instead.
                Case 5

                Case 6

                Case 7

                Case Else : Desc = Text.Undefined(True)

            End Select

            Return Desc
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitDescription1(ByVal Index As Integer) As String
        Get
            Dim Desc As String = String.Empty

            Select Case Index
                Case 5 : Desc = "Overspeed Resistor Mismatched (OVS-Res <> EEPROM)"
                Case 4 : Desc = "Pump-ID Mismatched (ID-Res <> AMB-ID)"
                Case 3 : Desc = "Pump-ID Mismatched (ID-Res <> EEPROM)"
                Case 2 : Desc = "Pump-ID Mismatched (AMB-ID <> EEPROM)"
                Case 0 : Desc = "Incorrect EEPROM Checksum"

                ' Bit 1 has the bare label "01" in StatusBitName1. Listing it here with cases 6
                ' and 7 keeps its description empty rather than Undefined.
                Case 1

                Case 6

                Case 7

                Case Else : Desc = Text.Undefined(True)

            End Select

            Return Desc
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitDescription2(ByVal Index As Integer) As String
        Get
            Dim Desc As String = String.Empty

            ' Every bit from 0 to 7 has an empty body. The only thing this table separates is a
            ' valid index, which gives an empty string, from an invalid one, which gives the
            ' Undefined text.
            Select Case Index

                Case 0

                Case 1

                Case 2

                Case 3

                Case 4

                Case 5

                Case 6

                Case 7

                Case Else : Desc = Text.Undefined(True)
            End Select

            Return Desc
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitDescription3(ByVal Index As Integer) As String
        Get
            Dim Desc As String = String.Empty

            Select Case Index

                ' This is the only non-empty description for status 3; bits 1 to 7 below return an
                ' empty string.
                Case 0 : Desc = "Correct EEPROM Checksum"

                Case 1

                Case 2

                Case 3

                Case 4

                Case 5

                Case 6

                Case 7

                Case Else : Desc = Text.Undefined(True)
            End Select

            Return Desc
        End Get
    End Property

End Class

''' <summary>Provides names and descriptions of Autotest status information.</summary>
Public Class Autotest89Item

    ''' <summary>
    ''' NumStatus is the count of status tables reachable through StatusBitName and
    ''' StatusBitDescription. The value 4 matches their cases 0 to 3, so a loop from 0 to NumStatus
    ''' - 1 visits every table. This value must change if a status case is added or removed.
    ''' </summary>
    Public Shared ReadOnly Property NumStatus() As Integer
        Get
            Return 4
        End Get
    End Property

    ''' <summary>Gets the name of an Autotest bit given its status and bit indexes.</summary>
    Public Shared ReadOnly Property StatusBitName(ByVal StatusIndex As Integer, ByVal BitIndex As Integer) As String
        Get
            Dim TheName As String = String.Empty

            ' The dispatch works as in AutotestItem: status 0 to 3 picks a table, and anything
            ' else returns Undefined without looking at BitIndex.
            Select Case StatusIndex

                Case 0 : TheName = Autotest89Item.StatusBitName0(BitIndex)
                Case 1 : TheName = Autotest89Item.StatusBitName1(BitIndex)
                Case 2 : TheName = Autotest89Item.StatusBitName2(BitIndex)
                Case 3 : TheName = Autotest89Item.StatusBitName3(BitIndex)
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitName0(ByVal Index As Integer) As String
        Get
            Dim TheName As String = String.Empty

            ' Tables in this class cover a 16-bit word, so bits 0 to 15 are valid and 16 or a
            ' negative value gives the Undefined text.
            Select Case Index

                Case 15 : TheName = "15"
                Case 14 : TheName = "14"
                Case 13 : TheName = "13"
                Case 12 : TheName = "12"
                Case 11 : TheName = "11"
                Case 10 : TheName = "10"
                Case 9 : TheName = "09"
                Case 8 : TheName = "08"
                ' Bits 4, 5 and 7 are three separate checksum flags, and the trailing 0, 1 and 2
                ' in their labels number those checksums, not the bits.
                Case 7 : TheName = "07  Incorrect Checksum2"
                Case 6 : TheName = "06  Pump ID Fail"
                Case 5 : TheName = "05  Incorrect Checksum1"
                Case 4 : TheName = "04  Incorrect Checksum0"
                Case 3 : TheName = "03  EEPROM Init Fail"
                Case 2 : TheName = "02  EEPROM Access Fail"
                Case 1 : TheName = "01  AMB Init Fail"
                Case 0 : TheName = "00  MD Init Fail"
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitName1(ByVal Index As Integer) As String
        Get
            Dim TheName As String = String.Empty

            Select Case Index

                Case 15 : TheName = "15"
                Case 14 : TheName = "14"
                Case 13 : TheName = "13"
                Case 12 : TheName = "12"
                Case 11 : TheName = "11"
                Case 10 : TheName = "10"
                Case 9 : TheName = "09"
                Case 8 : TheName = "08"
                Case 7 : TheName = "07"
                Case 6 : TheName = "06"
                Case 5 : TheName = "05"
                Case 4 : TheName = "04"
                Case 3 : TheName = "03"
                Case 2 : TheName = "02  CPU Rebooted"
                Case 1 : TheName = "01  Pump Rotated"
                Case 0 : TheName = "00  AF Mismatched"
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitName2(ByVal Index As Integer) As String
        Get
            Dim TheName As String = String.Empty

            Select Case Index

                ' Bit 15 is the only bit above 7 that carries a name in any Autotest89Item table.
                Case 15 : TheName = "15  ID Fail Skipped"
                Case 14 : TheName = "14"
                Case 13 : TheName = "13"
                Case 12 : TheName = "12"
                Case 11 : TheName = "11"
                Case 10 : TheName = "10"
                Case 9 : TheName = "09"
                Case 8 : TheName = "08"
                Case 7 : TheName = "07  ID-Res <> AMB-ID"
                Case 6 : TheName = "06  ID-Res <> EEPROM"
                Case 5 : TheName = "05  AMB-ID <> EEPROM"
                Case 4 : TheName = "04  EEPROM Undefined"
                Case 3 : TheName = "03  AMB-ID Undefined"
                Case 2 : TheName = "02  ID-Res Unrecognized"
                Case 1 : TheName = "01  ID-Res Disconnected"
                Case 0 : TheName = "00  ID-Res Shorted"
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    ''' <summary>
    ''' Status 3 has no named bits, and StatusBitDescription3 returns an empty string for all
    ''' sixteen.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName3(ByVal Index As Integer) As String
        Get
            Dim TheName As String = String.Empty

            Select Case Index

                Case 15 : TheName = "15"
                Case 14 : TheName = "14"
                Case 13 : TheName = "13"
                Case 12 : TheName = "12"
                Case 11 : TheName = "11"
                Case 10 : TheName = "10"
                Case 9 : TheName = "09"
                Case 8 : TheName = "08"
                Case 7 : TheName = "07"
                Case 6 : TheName = "06"
                Case 5 : TheName = "05"
                Case 4 : TheName = "04"
                Case 3 : TheName = "03"
                Case 2 : TheName = "02"
                Case 1 : TheName = "01"
                Case 0 : TheName = "00"
                Case Else : TheName = Text.Undefined(True)

            End Select

            Return TheName
        End Get
    End Property

    ''' <summary>Gets the description of an Autotest fault given its status and bit indexes.</summary>
    Public Shared ReadOnly Property StatusBitDescription(ByVal StatusIndex As Integer, ByVal BitIndex As Integer) As String
        Get
            Dim Desc As String = String.Empty

            Select Case StatusIndex

                Case 0 : Desc = Autotest89Item.StatusBitDescription0(BitIndex)
                Case 1 : Desc = Autotest89Item.StatusBitDescription1(BitIndex)
                Case 2 : Desc = Autotest89Item.StatusBitDescription2(BitIndex)
                Case 3 : Desc = Autotest89Item.StatusBitDescription3(BitIndex)
                Case Else : Desc = Text.Undefined(True)

            End Select

            Return Desc
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitDescription0(ByVal Index As Integer) As String
        Get
            Dim Desc As String = String.Empty

            ' VB's Select Case takes the first case that matches. The single values 0 to 7 and the
            ' range 8 To 15 do not overlap, so each valid bit hits exactly one case.
            Select Case Index
                Case 7 : Desc = "Incorrect EEPROM Checksum2"
                Case 6 : Desc = "Pump ID Read Failure Occurred"
                Case 5 : Desc = "Incorrect EEPROM Checksum1"
                Case 4 : Desc = "Incorrect EEPROM Checksum0"
                Case 3 : Desc = "EEPROM Initialization Failure Occurred"
                Case 2 : Desc = "EEPROM Access Failure Occurred"
                Case 1 : Desc = "AMB Control Initialization Failure Occurred"
                Case 0 : Desc = "Motor Dirver Initialization Failure Occurred"
                ' The range case has no body, so bits 8 to 15 return an empty string rather than
                ' the Undefined text.
                Case 8 To 15

                Case Else : Desc = Text.Undefined(True)

            End Select

            Return Desc
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitDescription1(ByVal Index As Integer) As String
        Get
            Dim Desc As String = String.Empty

            Select Case Index
                ' Only bits 0 to 2 of status 1 have descriptions. These are the same three bits
                ' that have names in StatusBitName1.
                Case 2 : Desc = "CPU Reboot Warning Occurred"
                Case 1 : Desc = "Pump Rotation Warning Occurred"
                Case 0 : Desc = "AF Version Mismatched Warning Occurred (Supervisor <> EEPROM)"
                ' This range keeps bits 3 to 15 valid but empty.
                Case 3 To 15

                Case Else : Desc = Text.Undefined(True)

            End Select

            Return Desc
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitDescription2(ByVal Index As Integer) As String
        Get
            Dim Desc As String = String.Empty

            Select Case Index
                ' Bit 15 is matched before the 8 To 14 range, which stops at 14. If the range were
                ' widened to 15, this earlier case would still win, because the first match is
                ' taken.
                Case 15 : Desc = "Pump-ID Failure Detectction Skipped"
                Case 7 : Desc = "Pump-ID Mismatched (ID-Res <> AMB-ID)"
                Case 6 : Desc = "Pump-ID Mismatched (ID-Res <> EEPROM)"
                Case 5 : Desc = "Pump-ID Mismatched (AMB-ID <> EEPROM)"
                Case 4 : Desc = "EEPROM Pump-ID Undefined"
                Case 3 : Desc = "AMB-ID Undefined"
                Case 2 : Desc = "ID Resistor Unrecognized In Conversion Table"
                ' The 1016 and 7 thresholds exist only as display text. Nothing here compares a
                ' measured value against them.
                Case 1 : Desc = "ID Resistor Disconnected (Measured >= 1016)"
                Case 0 : Desc = "ID Resistor Short Circuited (Measured =< 7)"
                ' This range leaves bits 8 to 14 valid with an empty description.
                Case 8 To 14

                Case Else : Desc = Text.Undefined(True)
            End Select

            Return Desc
        End Get
    End Property

    Private Shared ReadOnly Property StatusBitDescription3(ByVal Index As Integer) As String
        Get
            Dim Desc As String = String.Empty

            Select Case Index

                ' All sixteen bits are valid but have no text, so every index from 0 to 15 returns
                ' an empty string.
                Case 0 To 15

                Case Else : Desc = Text.Undefined(True)
            End Select

            Return Desc
        End Get
    End Property

End Class

''' <summary>Provides names and descriptions of Activated Setting information.</summary>
Public Class ActivatedSetting

    ''' <summary>Gets the name of a Activated Setting given its bit index.</summary>
    Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
        Get
            Dim TheName As String = String.Empty
            ' The custom format "00  " zero-pads to two digits and appends two literal spaces. For
            ' example, index 3 with WithIndex True gives "03  ", so the result is "03  Rotor
            ' Temp". With WithIndex False the prefix is empty and the result is just "Rotor Temp".
            Dim IndexText As String = If(WithIndex, Index.ToString("00  "), String.Empty)

            Select Case Index

                ' For reserved bits the asterisk is placed before the index text. For example,
                ' index 12 with WithIndex True gives "*12  Reserved", and with WithIndex False it
                ' gives "*Reserved".
                Case 15 : TheName = "*{0}Reserved"
                Case 14 : TheName = "*{0}Reserved"
                Case 13 : TheName = "*{0}Reserved"
                Case 12 : TheName = "*{0}Reserved"
                Case 11 : TheName = "*{0}Reserved"
                Case 10 : TheName = "*{0}Reserved"
                Case 9 : TheName = "*{0}Reserved"
                Case 8 : TheName = "*{0}Reserved"
                Case 7 : TheName = "*{0}Reserved"
                Case 6 : TheName = "*{0}Reserved"
                Case 5 : TheName = "*{0}Reserved"
                Case 4 : TheName = "*{0}Reserved"
                ' Only bits 0 to 3 name a setting. Bits 4 to 15 are all marked reserved.
                Case 3 : TheName = "{0}Rotor Temp"
                Case 2 : TheName = "{0}TMS Function"
                Case 1 : TheName = "{0}Operatable Port"
                Case 0 : TheName = "{0}Second Speed"
                Case Else : TheName = Text.Undefined(True)

            End Select

            ' The {0} placeholder in the chosen template receives IndexText. The Undefined text
            ' also passes through String.Format with the same argument.
            Return String.Format(TheName, IndexText)
        End Get
    End Property

    ''' <summary>Gets the name of a Activated Setting given its bit index.</summary>
    Public Shared ReadOnly Property BitName(ByVal Index As ActivatedSettingBit, ByVal WithIndex As Boolean) As String
        Get
            ' The enum value is turned into its underlying integer, and the Integer table above is
            ' used. Only the numeric value of each ActivatedSettingBit member matters, not its
            ' name.
            Return BitName(Convert.ToInt32(Index), WithIndex)
        End Get
    End Property

    ''' <summary>Gets the description of an Activated Setting given its bit index.</summary>
    Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
        Get
            Dim TheDescription As String = String.Empty

            Select Case Index
                ' Each description ends with what the 1 and 0 states of the bit mean. The name
                ' table has no such text.
                Case 3 : TheDescription = "Rotor Temperature Visible  (1:Visible, 0:Invisible)"
                Case 2 : TheDescription = "Service Mode  (1:Working, 0:Not Working)"
                Case 1 : TheDescription = "Operatable Port Flag  (1:Operatable, 0:Not Operatable)"
                Case 0 : TheDescription = "Second Speed Function Enabled  (1:Enabled, 0:Disabled)"

                ' Cases 4 to 15 have empty bodies, so reserved bits return an empty description
                ' while indexes outside 0 to 15 return the Undefined text.
                Case 4

                Case 5

                Case 6

                Case 7

                Case 8

                Case 9

                Case 10

                Case 11

                Case 12

                Case 13

                Case 14

                Case 15

                Case Else : TheDescription = Text.Undefined(True)
            End Select

            Return TheDescription
        End Get
    End Property

    ''' <summary>Gets the description of a Activated Setting given its bit index.</summary>
    Public Shared ReadOnly Property BitDescription(ByVal Index As ActivatedSettingBit) As String
        Get
            Return BitDescription(Convert.ToInt32(Index))
        End Get
    End Property

End Class

''' <summary>Provides names and descriptions of Activated Function information.</summary>
Public Class ActivatedFunction

    ''' <summary>Gets the name of a Activated Function given its bit index.</summary>
    Public Shared ReadOnly Property BitName(ByVal Index As Integer, ByVal WithIndex As Boolean) As String
        Get
            Dim TheName As String = String.Empty
            Dim IndexText As String = If(WithIndex, Index.ToString("00  "), String.Empty)

            Select Case Index

                ' The layout follows ActivatedSetting.BitName, but reserved bits here start at 5
                ' because bit 4 is named.
                Case 15 : TheName = "*{0}Reserved"
                Case 14 : TheName = "*{0}Reserved"
                Case 13 : TheName = "*{0}Reserved"
                Case 12 : TheName = "*{0}Reserved"
                Case 11 : TheName = "*{0}Reserved"
                Case 10 : TheName = "*{0}Reserved"
                Case 9 : TheName = "*{0}Reserved"
                Case 8 : TheName = "*{0}Reserved"
                Case 7 : TheName = "*{0}Reserved"
                Case 6 : TheName = "*{0}Reserved"
                Case 5 : TheName = "*{0}Reserved"
                ' The same bit number means something different in each class. For example, bit 3
                ' is "Scope Collection" here and "Rotor Temp" in ActivatedSetting, so callers must
                ' pick the class that matches the word being shown.
                Case 4 : TheName = "{0}EEPROM Disable"
                Case 3 : TheName = "{0}Scope Collection"
                Case 2 : TheName = "{0}Service Mode"
                Case 1 : TheName = "{0}Communication Timeout"
                Case 0 : TheName = "{0}Second Speed"
                Case Else : TheName = Text.Undefined(True)

            End Select

            ' The formatting is the same as in ActivatedSetting: the two-digit prefix goes into
            ' {0}, and the asterisk on reserved bits stays ahead of it.
            Return String.Format(TheName, IndexText)
        End Get
    End Property

    ''' <summary>Gets the name of a Activated Function given its bit index.</summary>
    Public Shared ReadOnly Property BitName(ByVal Index As ActivatedSettingBit, ByVal WithIndex As Boolean) As String
        Get
            ' This overload takes an ActivatedSettingBit and uses only its number to index this
            ' class's function table. Values are not translated between the two tables.
            Return BitName(Convert.ToInt32(Index), WithIndex)
        End Get
    End Property

    ''' <summary>Gets the description of a Activated Function given its bit index.</summary>
    Public Shared ReadOnly Property BitDescription(ByVal Index As Integer) As String
        Get
            Dim TheDescription As String = String.Empty

            Select Case Index
                ' Bit 4 is the only bit with a text here but not in
                ' ActivatedSetting.BitDescription. There, bit 4 returns an empty string.
                Case 4 : TheDescription = "EEPROM Write Disable  (1:Disabled, 0:Enabled)"
                Case 3 : TheDescription = "AMB Scope Data Collection  (1:Collecting, 0:Not Collecting)"
                Case 2 : TheDescription = "Service Mode  (1:Working, 0:Not Working)"
                Case 1 : TheDescription = "Serial Communication Timeout Function  (1:Working, 0:Not Working)"
                Case 0 : TheDescription = "Second Speed Selection  (1:Selected, 0:Not Selected)"


                ' Cases 5 to 15 are listed with no assignment, so they return an empty string.
                ' Removing any of them would turn that bit's result into the Undefined text.
                Case 5

                Case 6

                Case 7

                Case 8

                Case 9

                Case 10

                Case 11

                Case 12

                Case 13

                Case 14

                Case 15

                ' Only indexes outside 0 to 15 reach this case.
                Case Else : TheDescription = Text.Undefined(True)
            End Select

            Return TheDescription
        End Get
    End Property

    ''' <summary>Gets the description of a Activated Function given its bit index.</summary>
    Public Shared ReadOnly Property BitDescription(ByVal Index As ActivatedSettingBit) As String
        Get
            ' The enum argument is converted to Int32 and the Integer overload above is used, so
            ' both overloads always give the same result for the same number.
            Return BitDescription(Convert.ToInt32(Index))
        End Get
    End Property

End Class

End Namespace

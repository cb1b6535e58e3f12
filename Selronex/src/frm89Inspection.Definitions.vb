' Refreshes the inspection form's test indicators from a RunInfo89 snapshot, fills model, pump and
' controller ID labels from EEPROM image strings, and holds grid layout figures, LED decoding
' tables, enumerations and the form's value container. UpdateIndication reads _Dialog and _Crnt (a
' Values instance), chooses the grids for the current test mode and colours their cells from bit
' fields. UpdateIndicationId takes fixed substrings of EepWrite blocks 0 and 5, so those strings
' must be assigned and long enough before it runs. Grid row counts in Def come from enum lengths,
' so grid heights follow the enum member counts.
Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Item.Amb
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.Char
Imports Selronex.Stp.Protocol.N1
Imports Selronex.Stp.Protocol.N3
Imports Selronex.Stp.Protocol.N9
Imports Selronex.Stp.UI

Partial Public Class frm89Inspection
    Inherits System.Windows.Forms.Form

#Region "Indication.Control"
    ''' <summary>
    ''' Paints the input or output grids from the supervisor words in Value, but only while the
    ''' dialog is active; it leaves the grids unchanged when the current test mode is neither Input
    ''' nor Output.
    ''' </summary>
    Private Sub UpdateIndication(Value As RunInfo89)
        If _Dialog.Activated = False Then
            Exit Sub
        End If

        ' When service mode is not running, the indication is cleared with ProcIndex.InputTest
        ' whatever test is selected, and nothing is painted.
        If Value.IsServiceModeWorking = False Then
            ClearIndication(ProcIndex.InputTest)
            Exit Sub
        End If

        ' col receives each row's bit or LED number from column 0, and val receives the whole
        ' status word that the bits are tested against.
        Dim col, val As Integer

        ' Only the Input and Output modes paint anything; Ver, Init and Tun fall through the
        ' Select with no change.
        Select Case _Crnt.TestIndex
            Case TestModeIndex.Input
                Dim dgv As DataGridView

                dgv = dgvRemIn
                val = CType(Value.SpvRemoteInput, IntItem).Int32
                For row As Integer = 0 To dgv.RowCount - 1
                    col = Convert.ToInt32(dgv(0, row).Value)
                    ' In VB >> binds tighter than And, so this tests (val >> col) And 1. For
                    ' example, val = &H5 and col = 2 gives 5 >> 2 = 1, so column 2 (StOn) is lit
                    ' and column 3 (StOff) is shown off.
                    If (val >> col And &H1) = 1 Then
                        dgv(2, row).Style.BackColor = UI.Defined.ColorStateNormal(False)
                        dgv(3, row).Style.BackColor = UI.Defined.ColorStateOff
                    Else
                        dgv(2, row).Style.BackColor = UI.Defined.ColorStateOff
                        dgv(3, row).Style.BackColor = UI.Defined.ColorStateNormal(False)
                    End If
                Next row
                dgv = Nothing
                tipComm.SetToolTip(lblItemRemIn, Value.SpvRemoteInput.InfoUnsigned(True, True, True, False, False))

                ' The option input grid follows the same rule as the remote input grid, with a set
                ' bit lighting column 2.
                dgv = dgvOptIn
                val = CType(Value.SpvOptionInput, IntItem).Int32
                For row As Integer = 0 To dgv.RowCount - 1
                    col = Convert.ToInt32(dgv(0, row).Value)
                    If (val >> col And &H1) = 1 Then
                        dgv(2, row).Style.BackColor = UI.Defined.ColorStateNormal(False)
                        dgv(3, row).Style.BackColor = UI.Defined.ColorStateOff
                    Else
                        dgv(2, row).Style.BackColor = UI.Defined.ColorStateOff
                        dgv(3, row).Style.BackColor = UI.Defined.ColorStateNormal(False)
                    End If
                Next row
                dgv = Nothing
                tipComm.SetToolTip(lblItemOptIn, Value.SpvOptionInput.InfoUnsigned(True, True, True, False, False))

            Case TestModeIndex.Output
                Dim dgv As DataGridView
                dgv = dgvRemOut
                val = CType(Value.SpvRemoteOutput, IntItem).Int32
                For row As Integer = 0 To dgv.RowCount - 1
                    col = Convert.ToInt32(dgv(0, row).Value)
                    ' The output grid uses the opposite polarity to the input grids: a 0 bit
                    ' lights column 2 and a 1 bit lights column 3.
                    If (val >> col And &H1) = 0 Then
                        dgv(2, row).Style.BackColor = UI.Defined.ColorStateNormal(False)
                        dgv(3, row).Style.BackColor = UI.Defined.ColorStateOff
                    Else
                        dgv(2, row).Style.BackColor = UI.Defined.ColorStateOff
                        dgv(3, row).Style.BackColor = UI.Defined.ColorStateNormal(False)
                    End If
                Next row
                dgv = Nothing
                tipComm.SetToolTip(lblItemRemOut, Value.SpvRemoteOutput.InfoUnsigned(True, True, True, False, False))

                dgv = dgvLedOut
                For row As Integer = 0 To dgv.RowCount - 1
                    col = Convert.ToInt32(dgv(0, row).Value)
                    Dim shift, rawval As Integer
                    ' Each LED takes a 4-bit field, so the row's index selects the field at bits
                    ' col*4 to col*4+3. For example, SpvLedOutput = &H2D1 and col = 1 gives shift
                    ' 4, (&H2D1 >> 4) And &HF = &HD = 13, and 13 is passed with index 1 to
                    ' LedColor and LedText.
                    shift = col * 4
                    rawval = CType(Value.SpvLedOutput, IntItem).Int32 >> shift And &HF
                    ' Colour and text both come from the same 0 to 15 field value, so one cell
                    ' shows both at once.
                    dgv(2, row).Style.BackColor = Def.LedColor(col, rawval)
                    dgv(2, row).Value = Def.LedText(col, rawval)
                Next row
                dgv = Nothing
                tipComm.SetToolTip(lblItemLedOut, Value.SpvLedOutput.InfoUnsigned(True, True, False, False, False))
        End Select
    End Sub
#End Region

#Region "Values.EepImage.Control"
    ''' <summary>
    ''' Fills the file-side ID labels from block 0 of the write image: three consecutive fields at
    ''' offsets 12 (40 chars), 52 (20) and 72 (20), ending at 92. EepWrite(0) needs at least 92
    ''' characters and EepWrite(5) at least 244, or Substring throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub UpdateIndicationId()
        ' One AsciiItem is reused: each Set replaces its content and Ascii is read back before the
        ' next Set.
        Dim item As New AsciiItem(0, " "c)

        item.Set(_Crnt.EepWrite(0).Substring(12, 40))
        lblInitFileModel.Text = item.Ascii
        item.Set(_Crnt.EepWrite(0).Substring(52, 20))
        lblInitFilePump.Text = item.Ascii
        item.Set(_Crnt.EepWrite(0).Substring(72, 20))
        lblInitFileCtrl.Text = item.Ascii

        ' The format field is 12 characters at offset 232 of block 5, shown after the fixed "AF"
        ' prefix.
        item.Set(_Crnt.EepWrite(5).Substring(232, 12))
        lblInitFmt.Text = String.Format("Format Version : AF{0}", item.Ascii)
    End Sub

    ''' <summary>
    ''' Fills the current-side ID labels from Value, which holds the same three fields (40, 20, 20
    ''' characters) starting at offset 0, so it must be at least 80 characters long.
    ''' </summary>
    Private Sub UpdateIndicationId(Value As String)
        Dim item As New AsciiItem(0, " "c)

        item.Set(Value.Substring(0, 40))
        lblInitCrntModel.Text = item.Ascii
        item.Set(Value.Substring(40, 20))
        lblInitCrntPump.Text = item.Ascii
        item.Set(Value.Substring(60, 20))
        lblInitCrntCtrl.Text = item.Ascii
    End Sub
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' Fixed EEPROM addresses and sizes, grid dimensions, and LED decoding tables shared by the
    ''' form's methods.
    ''' </summary>
    Private Class Def
        ' 動作テストEepItem[ROMデータバージョン]
        Friend Const EepAddrVer As Integer = &H574
        Friend Const EepSizeVer As Integer = 6

        ' EEPROM Dg Version, Adjast Point
        Friend Shared ReadOnly Property DgvRowCountVer As Integer
            Get
                ' Seven rows, one for each VersionIndex member.
                Return 7
            End Get
        End Property
        Friend Shared ReadOnly Property DgvRowCountTun As Integer
            Get
                Return Stp.Item.Amb.Defined.NumAxis
            End Get
        End Property
        Friend Shared ReadOnly Property DgvRowCountRemIn As Integer
            Get
                ' Adding a member to one of these bit enums adds a row to its grid and grows the
                ' grid's height by one row height.
                Return [Enum].GetValues(GetType(RemoteInputBit)).Length
            End Get
        End Property
        Friend Shared ReadOnly Property DgvRowCountOptIn As Integer
            Get
                Return [Enum].GetValues(GetType(OptionInputBit)).Length
            End Get
        End Property
        Friend Shared ReadOnly Property DgvRowCountRemOut As Integer
            Get
                Return [Enum].GetValues(GetType(RemoteOutputBit)).Length
            End Get
        End Property
        Friend Shared ReadOnly Property DgvRowCountLedOut As Integer
            Get
                Return [Enum].GetValues(GetType(LedOutputIndex)).Length
            End Get
        End Property
        Friend Const DgvHeightRaw As Integer = 22
        ''' <summary>
        ''' LED rows are 24 pixels high, against 22 for every other grid.
        ''' </summary>
        Friend Const DgvHeightRawLed As Integer = 24
        Friend Shared ReadOnly Property DgvHeightObjVer As Integer
            Get
                ' Height is a fixed allowance plus rows times row height: 25 + 7 * 22 = 179 for
                ' the version grid.
                Return 25 + DgvRowCountVer * DgvHeightRaw
            End Get
        End Property
        Friend Shared ReadOnly Property DgvHeightObjTun As Integer
            Get
                Return 40 + DgvRowCountTun * DgvHeightRaw
            End Get
        End Property
        Friend Shared ReadOnly Property DgvHeightObjRemIn As Integer
            Get
                ' The state grids add only 3 pixels to their rows, so a grid with 8 bits is 3 + 8
                ' * 22 = 179 high.
                Return 3 + DgvRowCountRemIn * DgvHeightRaw
            End Get
        End Property
        Friend Shared ReadOnly Property DgvHeightObjOptIn As Integer
            Get
                Return 3 + DgvRowCountOptIn * DgvHeightRaw
            End Get
        End Property
        Friend Shared ReadOnly Property DgvHeightObjRemOut As Integer
            Get
                Return 3 + DgvRowCountRemOut * DgvHeightRaw
            End Get
        End Property
        Friend Shared ReadOnly Property DgvHeightObjLedOut As Integer
            Get
                Return 3 + DgvRowCountLedOut * DgvHeightRawLed
            End Get
        End Property
        ''' <summary>
        ''' An index outside the listed cases leaves the Select with no Return, so the getter yields
        ''' the Integer default 0; the same holds for the other width tables.
        ''' </summary>
        Friend Shared ReadOnly Property DgvWidthItemVer(Index As Integer) As Integer
            Get
                Select Case Index
                    Case 0 : Return 150
                    Case 1 : Return 150
                End Select
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthItemTun(Index As Integer) As Integer
            Get
                Select Case Index
                    Case 0 : Return 50
                    Case 1, 2 : Return 80
                    Case 3 : Return 100
                End Select
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthItemSt(Index As Integer) As Integer
            Get
                Select Case Index
                    ' Column 0 holds the bit number. It is hidden, at the least width a column may
                    ' have.
                    Case 0 : Return 5
                    Case 1 : Return 100
                    Case 2, 3 : Return 75
                    Case 4, 5 : Return 50
                End Select
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthItemLed(Index As Integer) As Integer
            Get
                Select Case Index
                    Case 0 : Return 5
                    Case 1 : Return 100
                    Case 2 : Return 75
                    Case 3, 4, 5, 6 : Return 50
                End Select
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthObjVer As Integer
            Get
                ' 3 + 150 + 150 = 303.
                Dim width As Integer = DgvWidthItemVer(0) + DgvWidthItemVer(1)
                Return 3 + width
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthObjTun As Integer
            Get
                ' 3 + 50 + 80 + 80 + 100 = 313.
                Dim width As Integer = DgvWidthItemTun(0) + DgvWidthItemTun(1) + DgvWidthItemTun(2) + DgvWidthItemTun(3)
                Return 3 + width
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthObjRemIn As Integer
            Get
                Dim width As Integer = DgvWidthItemSt(0) + DgvWidthItemSt(1) + DgvWidthItemSt(2) + DgvWidthItemSt(3)
                Return 3 + width
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthObjOptIn As Integer
            Get
                Dim width As Integer = DgvWidthItemSt(0) + DgvWidthItemSt(1) + DgvWidthItemSt(2) + DgvWidthItemSt(3)
                Return 3 + width
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthObjRemOut As Integer
            Get
                ' 3 + 5 + 100 + 75 + 75 + 50 + 50 = 358. The input grids use only the first four
                ' columns, giving 258.
                Dim width As Integer = DgvWidthItemSt(0) + DgvWidthItemSt(1) + DgvWidthItemSt(2) + DgvWidthItemSt(3) + DgvWidthItemSt(4) + DgvWidthItemSt(5)
                Return 3 + width
            End Get
        End Property
        Friend Shared ReadOnly Property DgvWidthObjLedOut As Integer
            Get
                ' 3 + 5 + 100 + 75 + 4 * 50 = 383.
                Dim width As Integer = DgvWidthItemLed(0) + DgvWidthItemLed(1) + DgvWidthItemLed(2) + DgvWidthItemLed(3) + DgvWidthItemLed(4) + DgvWidthItemLed(5) + DgvWidthItemLed(6)
                Return 3 + width
            End Get
        End Property

        ' テスト用サービスメモリ
        Friend Const LenSvc As Integer = 12 * 256

        ''' <summary>
        ''' Block Index starts at 256 * Index and is EepSizeAll long, so blocks 0 to 5 cover
        ''' addresses 0 to 1535.
        ''' </summary>
        Friend Shared ReadOnly Property EepAddrAll(Index As Integer) As Integer
            Get
                Return 256 * Index
            End Get
        End Property
        Friend Const EepSizeAll As Integer = 256

        ' 動作テストEepItem[ID]
        Friend Const EepAddrId As Integer = 6
        Friend Const EepSizeId As Integer = 40

        ' EEPROM History Clear 
        Friend Const EepAddrHist As Integer = &H580
        Friend Shared ReadOnly Property EepDataHistClr As String
            Get
                ' A string of 256 '0' characters.
                Return StrDup(256, "0")
            End Get
        End Property

        ''' <summary>
        ''' Maps an LED's 4-bit value to a colour. Power has one colour for 1 to 5. Failure uses
        ''' bands of five: 1 to 5 warning, 6 to 10 failure, 11 to 15 normal. Rotation cycles every
        ''' three values: 1 normal, 2 failure, 3 warning, 4 normal again. Zero, values above 15 and
        ''' unknown indices give the off colour.
        ''' </summary>
        Friend Shared ReadOnly Property LedColor(Index As Integer, LedValue As Integer) As Color
            Get
                Select Case Index
                    Case LedOutputIndex.Power
                        Select Case LedValue
                            Case 1 To 5 : Return UI.Defined.ColorStateNormal(False)
                            Case Else : Return UI.Defined.ColorStateOff
                        End Select
                    Case LedOutputIndex.Failure
                        Select Case LedValue
                            Case 1 To 5 : Return UI.Defined.ColorStateWarning(False)
                            Case 6 To 10 : Return UI.Defined.ColorStateFailure(False)
                            Case 11 To 15 : Return UI.Defined.ColorStateNormal(False)
                            Case Else : Return UI.Defined.ColorStateOff
                        End Select
                    Case LedOutputIndex.Rotation
                        Select Case LedValue
                            Case 1, 4, 7, 10, 13 : Return UI.Defined.ColorStateNormal(False)
                            Case 2, 5, 8, 11, 14 : Return UI.Defined.ColorStateFailure(False)
                            Case 3, 6, 9, 12, 15 : Return UI.Defined.ColorStateWarning(False)
                            Case Else : Return UI.Defined.ColorStateOff
                        End Select
                    Case Else : Return UI.Defined.ColorStateOff
                End Select
            End Get
        End Property
        ''' <summary>
        ''' Gives the pattern that matches LedColor's colour coding: Failure uses the position
        ''' within a band of five, and Rotation uses the band of three. For example, Rotation 13
        ''' gives (13 - 1) \ 3 = 4, which is "On", and (13 - 1) Mod 3 = 0, which is the normal
        ''' colour. Power values from 6 to 15 read as Off.
        ''' </summary>
        Friend Shared ReadOnly Property LedText(Index As Integer, LedValue As Integer) As String
            Get
                Select Case Index
                    Case LedOutputIndex.Power
                        Select Case LedValue
                            Case 1 : Return "1"
                            Case 2 : Return "2"
                            Case 3 : Return "3"
                            Case 4 : Return "Flashing"
                            Case 5 : Return Stp.Defined.Text.On
                            Case Else : Return Stp.Defined.Text.Off
                        End Select
                    Case LedOutputIndex.Failure
                        Select Case LedValue
                            Case 1, 6, 11 : Return "1"
                            Case 2, 7, 12 : Return "2"
                            Case 3, 8, 13 : Return "3"
                            Case 4, 9, 14 : Return "Flashing"
                            Case 5, 10, 15 : Return Stp.Defined.Text.On
                            Case Else : Return Stp.Defined.Text.Off
                        End Select
                    Case LedOutputIndex.Rotation
                        Select Case LedValue
                            Case 1 To 3 : Return "1"
                            Case 4 To 6 : Return "2"
                            Case 7 To 9 : Return "3"
                            Case 10 To 12 : Return "Flashing"
                            Case 13 To 15 : Return Stp.Defined.Text.On
                            Case Else : Return Stp.Defined.Text.Off
                        End Select
                    Case Else : Return Stp.Defined.Text.Off
                End Select
            End Get
        End Property
        ''' <summary>
        ''' Each mask has one zero nibble within 12 bits: &amp;HFF0 clears bits 0 to 3, &amp;HF0F
        ''' bits 4 to 7 and &amp;HFF bits 8 to 11. And-ing a word with a mask keeps the other two
        ''' LED fields. Indices not listed return 0.
        ''' </summary>
        Friend Shared ReadOnly Property LedMask(Index As Integer) As Integer
            Get
                Select Case Index
                    Case LedOutputIndex.Power : Return &HFF
                    Case LedOutputIndex.Failure : Return &HF0F
                    Case LedOutputIndex.Rotation : Return &HFF0
                End Select
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Columns of the LED grid, matching the seven DgvWidthItemLed widths. Index is column 0, the
    ''' LED number read as col, and St is column 2, the cell that UpdateIndication colours and
    ''' labels.
    ''' </summary>
    Private Enum HeaderLedIndex
        Index
        Name
        St
        CmdGrn
        CmdRed
        CmdOrg
        CmdOff
    End Enum
    ''' <summary>
    ''' Columns of the state grids. Bit (0), StOn (2) and StOff (3) are the positions that
    ''' UpdateIndication addresses by number.
    ''' </summary>
    Private Enum HeaderStateIndex
        Bit
        Name
        StOn
        StOff
        CmdOn
        CmdOff
    End Enum
    ''' <summary>
    ''' Four columns, matching the four DgvWidthItemTun widths.
    ''' </summary>
    Private Enum HeaderTuningIndex
        Axis
        Gain
        Adj
        Mr
    End Enum
    Private Enum HeaderVersionIndex
        Type
        Ver
    End Enum
    ''' <summary>
    ''' Rows of dgvVer, in the order of the row captions: loader, supervisor, EEPROM format, EEPROM
    ''' ID, motor driver, AMB control, AMB parameter.
    ''' </summary>
    Private Enum VersionIndex
        Loader
        Cpu
        EepFormat
        EepId
        ServoDrive
        AmbCtrl
        AmbPrm
    End Enum
    Private Enum IdIndex
        File
        Current
        Manual
    End Enum
    Private Enum ProcIndex
        None
        Init

        VerTest
        InitEep
        InputTest
        OutputTest

        ReadVerServ
        ReadVerEep
        ReadEepId
        ReadEepAll
        WriteEepAll
        WriteEepId
        WriteEepClr

        ReadTunPrm
        WriteTunCmd

        ReadServKey
        WriteServKey

        WriteRemOut
        WriteLedOut
    End Enum
    ''' <summary>
    ''' Members are compared with _Crnt.TestIndex; only Input and Output drive UpdateIndication.
    ''' </summary>
    Private Enum TestModeIndex
        Ver
        Init
        Tun
        Input
        Output
    End Enum
    ''' <summary>
    ''' The member count sizes the Initialization base of Values. Eep0 to Eep5 match the six
    ''' 256-byte blocks and the six elements of EepRead and EepWrite.
    ''' </summary>
    Private Enum ValueIndex
        VerServ
        EepVer
        EepImgId
        Eep0
        Eep1
        Eep2
        Eep3
        Eep4
        Eep5
        Tun
        RunInfo
    End Enum
#End Region

#Region "Classes"
    ''' <summary>
    ''' Holds the form's working data: service and EEPROM versions, read and write EEPROM block
    ''' strings, tuning parameters, the latest run information and the selected test mode.
    ''' </summary>
    Private Class Values : Inherits Initialization
        Friend VerServ As VersionService
        Friend EepVer, EepId As EepromImage
        Friend EepRead As String()
        Friend EepWrite As String()
        Friend Tun As AmbTuningParameter
        Friend RunInfo As RunInfo89
        Friend TestIndex As Integer
        Friend EepImgIndex As ValueIndex

        Friend WriteData As String

        Friend Sub New()
            MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)
            ' Upper bound 5 gives six elements, 0 to 5. They stay Nothing until assigned, and
            ' Initialize does not reset them.
            ReDim Preserve EepRead(5)
            ReDim Preserve EepWrite(5)
            ' Runs after the arrays exist; Initialize calls the base Initialize first and then
            ' replaces every object field with a new instance.
            Initialize()
        End Sub
        Friend Overloads Sub Initialize()
            MyBase.Initialize()
            VerServ = New VersionService
            EepVer = New EepromImage
            EepId = New EepromImage
            Tun = New AmbTuningParameter
            RunInfo = New RunInfo89
            ' Starting in Init mode means UpdateIndication paints nothing until TestIndex is set
            ' to Input or Output.
            TestIndex = TestModeIndex.Init
            EepImgIndex = ValueIndex.RunInfo
            WriteData = String.Empty
        End Sub
    End Class

#End Region

End Class

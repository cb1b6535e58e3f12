' Part of the EEPROM editor form: it holds the fixed sizes, addresses, labels, colours and grid
' dimensions, the enums that index grid columns, menus and procedures, and the code that fills the
' two page grids and the checksum labels. UpdateIndicationListMain splits one 64-item page into
' two 32-row grids, and UpdateIndicationListSub fills each row from the shared _Data arrays. Rows
' are picked by the configured indication and comparison data sets, and rows that differ between
' the two are highlighted. ClearIndication either resets everything and redraws the current tab,
' or blanks only the labels and cells that one procedure is about to refresh.
#Region " Imports "

Imports System.Text

Imports Selronex.Stp

#End Region ' Imports

Partial Public Class frm89Eeprom
    Inherits System.Windows.Forms.Form

#Region " Defined "

    ''' <summary>
    ''' Read-only constants shared by the partial class; every property returns a fixed value or one
    ''' derived from other Def members.
    ''' </summary>
    Private Class Def

        ''' <summary>available eeprom size.</summary>
        Friend Shared ReadOnly Property NumItemAll() As Integer
            Get
                Return 4096
            End Get
        End Property

        ''' <summary>available eeprom size.</summary>
        Friend Shared ReadOnly Property NumItemExceptRecEx() As Integer
            Get
                Return 768
            End Get
        End Property

        ''' <summary>
        ''' Items per displayed page; UpdateIndicationListMain shows half of them (32) in each grid.
        ''' </summary>
        Friend Shared ReadOnly Property NumItemPage() As Integer
            Get
                Return 64
            End Get
        End Property

        ''' <summary>
        ''' Number of pages, each taken as two 64-item pages: with RecEx 4096 / 128 = 32, without it
        ''' 768 / 128 = 6. VB "/" divides as Double, and Convert.ToInt32 rounds the result, which is
        ''' exact for these values.
        ''' </summary>
        Friend Shared ReadOnly Property NumAllProc(ByVal WithRecEx As Boolean) As Integer
            Get
                If (WithRecEx) Then
                    Return Convert.ToInt32(NumItemAll / (NumItemPage * 2))
                Else
                    Return Convert.ToInt32(NumItemExceptRecEx / (NumItemPage * 2))
                End If
            End Get
        End Property

        ''' <summary>
        ''' Each item occupies two bytes, which matches the Index * 2 address step in
        ''' UpdateIndicationListSub.
        ''' </summary>
        Friend Shared ReadOnly Property SizeEach() As Integer
            Get
                Return 2 ' [byte]
            End Get
        End Property

        ''' <summary>
        ''' 32 rows times 4 gives 128.
        ''' </summary>
        Friend Shared ReadOnly Property SizePage() As Integer
            Get
                Return Def.NumRaw * 4
            End Get
        End Property

        ''' <summary>trans Offset of Tun Channel.</summary>
        Friend Shared ReadOnly Property AddrTun() As Integer
            Get
                Return 476
            End Get
        End Property

        ''' <summary>cab pressure mesureing start Offset.</summary>
        Friend Shared ReadOnly Property AddrCab() As Integer
            Get
                Return 616
            End Get
        End Property

        ''' <summary>available num in one cabinet.</summary>
        Friend Shared ReadOnly Property DataCabStd() As Integer
            Get
                ' Evaluates to 110 (9 * 5 + 65).
                Return 9 * 5 + 65
            End Get
        End Property

        ''' <summary>available num in one cabinet.</summary>
        Friend Shared ReadOnly Property DataCabExt() As Integer
            Get
                Return 134
            End Get
        End Property

        ''' <summary>System default folder path.</summary>
        Friend Shared ReadOnly Property DefaultPath() As String
            Get
                Return Storage.FolderPath.MyDocCompanyStpProduct()
            End Get
        End Property

        ''' <summary>
        ''' Maps a data-set index to the text shown in the status strip; any value not listed falls
        ''' back to Defined.Text.Undefined.
        ''' </summary>
        Friend Shared ReadOnly Property TargetName(ByVal Index As Eeprom.DataIndex) As String
            Get
                Dim ret As String = String.Empty
                Select Case (Index)
                    Case Eeprom.DataIndex.EepImg : ret = "EEPROM (Image)"
                    Case Eeprom.DataIndex.EepDir : ret = "EEPROM (Direct)"
                    Case Eeprom.DataIndex.RamImg : ret = "RAM (Image)"
                    Case Eeprom.DataIndex.RamDir : ret = "RAM (Direct)"
                    Case Eeprom.DataIndex.MemImg : ret = "Memory (Image)"
                    Case Eeprom.DataIndex.MemDir : ret = "Memory (Direct)"
                    Case Eeprom.DataIndex.File : ret = "File"
                    Case Eeprom.DataIndex.None : ret = "None"
                    Case Else : ret = Defined.Text.Undefined
                End Select
                Return ret
            End Get
        End Property

        ''' <summary>
        ''' Placeholder texts restored to the checksum labels by a full ClearIndication.
        ''' </summary>
        Friend Shared ReadOnly Property TextSumE2p() As String
            Get
                Return "(eeprom)"
            End Get
        End Property

        Friend Shared ReadOnly Property TextSumCalc() As String
            Get
                Return "(calc)"
            End Get
        End Property

        Friend Shared ReadOnly Property TextSumManu() As String
            Get
                Return "(manual)"
            End Get
        End Property

        ''' <summary>
        ''' Base background of the left grid (dgvMap0) and the right grid (dgvMap1); ColorDiff
        ''' overrides both for rows that differ from the comparison data.
        ''' </summary>
        Friend Shared ReadOnly Property ColorLeft() As Color
            Get
                Return Color.AliceBlue
            End Get
        End Property

        Friend Shared ReadOnly Property ColorRight() As Color
            Get
                Return Color.Honeydew
            End Get
        End Property

        Friend Shared ReadOnly Property ColorDiff() As Color
            Get
                Return Color.MistyRose
            End Get
        End Property

#Region "Grid"

        ''' <summary>NudItem number of each column.</summary>
        Friend Shared ReadOnly Property NumRaw() As Integer
            Get
                Return 32
            End Get
        End Property

        Friend Shared ReadOnly Property HeightRaw() As Integer
            Get
                Return 18
            End Get
        End Property

        Friend Shared ReadOnly Property HeightOffset() As Integer
            Get
                Return 23
            End Get
        End Property

        ''' <summary>
        ''' 32 rows * 18 + 23 = 599 pixels.
        ''' </summary>
        Friend Shared ReadOnly Property HeightBase() As Integer
            Get
                Return Def.NumRaw * Def.HeightRaw + Def.HeightOffset
            End Get
        End Property

        Friend Shared ReadOnly Property WidthItem() As Integer
            Get
                Return 200
            End Get
        End Property

        Friend Shared ReadOnly Property WidthAddr() As Integer
            Get
                Return 45
            End Get
        End Property

        Friend Shared ReadOnly Property WidthData() As Integer
            Get
                Return 45
            End Get
        End Property

        Friend Shared ReadOnly Property WidthConv() As Integer
            Get
                Return 120
            End Get
        End Property

        ''' <summary>
        ''' 200 + 45 + 2 * 45 + 120 + 3 = 458 pixels; the data width is counted twice because Hex
        ''' and Dec both use WidthData.
        ''' </summary>
        Friend Shared ReadOnly Property WidthBase() As Integer
            Get
                Return Def.WidthItem + Def.WidthAddr + (Def.WidthData * 2) + Def.WidthConv + 3
            End Get
        End Property

#End Region ' Grid

    End Class

#End Region ' Defined

#Region " Declaration "

#Region " Enumerations "

    ''' <summary>
    ''' Values 0 to 4 are used directly as DataGridView column indices, so the member order must
    ''' match the grid's column order.
    ''' </summary>
    Private Enum HeaderIndex

        Item
        Addr
        Hex
        Dec
        Conv

    End Enum

    ''' <summary>
    ''' Separator entries take a value, so members after Sep0 are shifted by one (Cab is 4).
    ''' </summary>
    Private Enum MenuCommIndex

        WriteAll
        WritePage
        ReadPage
        Sep0
        Cab
        Tun
        Serv

    End Enum

    Private Enum MenuOptIndex

        Init
        Conf
        RecEx
        Sep0
        Comm
        Indi
        Comp
        Sep1
        Load
        Save

    End Enum

    ''' <summary>
    ''' None (0) is ClearIndication's default and selects a full reset.
    ''' </summary>
    Private Enum ProcIndex

        None
        ReadEach
        ReadPage
        ReadAll
        WriteEach
        WritePage
        WriteAll
        ReadSum0
        WriteSum0
        ReadSum1
        WriteSum1
        WriteCabStd
        WriteCabExt
        ReadTun
        WriteTunSet
        WriteTunReset
        ReadServ
        WriteServ
        WriteServExit

    End Enum

#End Region ' Enumerations

#Region " Variables "

#End Region ' Variables

#Region " Properties "

#End Region ' Properties

#End Region ' Declaration

#Region " Methods "

#Region " GUI "

#Region " Indication "

    ''' <summary>
    ''' Called with no argument, it wipes all data and controls; with a procedure index, it blanks
    ''' only the labels or cells that procedure will refill. Indices without a case do nothing.
    ''' </summary>
    Private Sub ClearIndication(Optional ByVal Index As ProcIndex = ProcIndex.None)

        Select Case (Index)
            Case ProcIndex.None

                ' data
                For i As Integer = 0 To _Data.Length - 1
                    ' Each data array keeps its length; Array.Clear sets every entry back to
                    ' Nothing.
                    Array.Clear(_Data(i), 0, _Data(i).Length)
                Next i

                ' chkAddrLock
                For Each objChk As CheckBox In _chkAddrLock
                    objChk.Checked = False
                    ' Lock boxes are disabled as well as unchecked, so they stay inactive until
                    ' other code enables them again.
                    objChk.Enabled = False
                Next objChk

                ' nudAddr
                For Each objNud As Custom.HexNumericUpDown In _nudAddr
                    objNud.BackColor = Color.White
                    objNud.Text = String.Empty
                Next objNud

                ' nudHex
                For Each objNud As Custom.HexNumericUpDown In _nudHex
                    objNud.BackColor = Color.White
                    objNud.Text = String.Empty
                Next objNud

                ' nudDec
                For Each objNud As NumericUpDown In _nudDec
                    objNud.BackColor = Color.White
                    objNud.Text = String.Empty
                Next objNud

                ' lblSumEep
                For Each objLbl As Label In _lblSumEep
                    objLbl.Enabled = False
                    objLbl.Text = Def.TextSumE2p
                Next objLbl

                ' lblSumCalc
                For Each objLbl As Label In _lblSumCalc
                    objLbl.Enabled = False
                    objLbl.Text = Def.TextSumCalc
                Next objLbl

                ' lblSumManu
                For Each objLbl As Label In _lblSumManu
                    objLbl.Enabled = False
                    objLbl.Text = Def.TextSumManu
                Next objLbl

                ' rbtEdit
                _rbtEdit(0).Select()

                ' datagridview
                SelectCommData(Eeprom.DataIndex.EepImg, True)
                ' The data sources are reset before the redraw, because UpdateIndicationListMain
                ' reads the configured indication and comparison indices.
                SelectComparisonData(Eeprom.DataIndex.None, True)
                UpdateIndicationListMain(_TabIndex)

            Case ProcIndex.ReadEach
                ' Only the row currently being edited (_EditIndex) is blanked before a single-item
                ' read.
                _nudHex(_EditIndex).Text = String.Empty
                _nudDec(_EditIndex).Text = String.Empty

            ' Sum0 procedures use label index 0 and Sum1 procedures use label index 1.
            Case ProcIndex.ReadSum0, _
                 ProcIndex.WriteSum0
                _lblSumEep(0).Text = String.Empty
                _lblSumCalc(0).Text = String.Empty

            Case ProcIndex.ReadSum1, _
                 ProcIndex.WriteSum1
                _lblSumEep(1).Text = String.Empty
                _lblSumCalc(1).Text = String.Empty

            Case Else
                ' nop
        End Select

    End Sub

    Private Sub UpdateIndicationInfo()

        ' Builds the status-strip summary from the three configured data-set indices through
        ' Def.TargetName.
        Dim commName As String = Def.TargetName(GlobalVariable._Config.Eeprom.CommIndex)
        Dim indiName As String = Def.TargetName(GlobalVariable._Config.Eeprom.IndicationIndex)
        Dim compName As String = Def.TargetName(GlobalVariable._Config.Eeprom.ComparisonIndex)
        Me.tsslInfo.Text _
            = String.Format("[ Comm: {0}   Indication: {1}   Comparison: {2} ]     " _
                            , commName _
                            , indiName _
                            , compName)

    End Sub

    ''' <summary>
    ''' Index is the page (tab) number, and a negative value skips the redraw. For page 2, row 5,
    ''' the left grid shows item 2 * 64 + 5 = 133 and the right grid shows 133 + 32 = 165. Layout is
    ''' suspended for the form and both grids while the 64 rows are written, then resumed in reverse
    ''' order.
    ''' </summary>
    Private Sub UpdateIndicationListMain(ByVal Index As Integer)

        If (0 <= Index) Then

            Me.SuspendLayout()
            dgvMap0.SuspendLayout()
            dgvMap1.SuspendLayout()

            Dim index_item As Integer = 0
            For index_address As Integer = 0 To (Def.NumItemPage >> 1) - 1
                index_item = (Index * Def.NumItemPage) + index_address
                UpdateIndicationListSub(dgvMap0, index_address, index_item, Def.ColorLeft)
                index_item += (Def.NumItemPage >> 1)
                UpdateIndicationListSub(dgvMap1, index_address, index_item, Def.ColorRight)
            Next index_address

            dgvMap1.ResumeLayout()
            dgvMap0.ResumeLayout()
            Me.ResumeLayout()

        End If ' (0 <= Index)

    End Sub

    Private Sub UpdateIndicationListSub(ByVal dgvObj As DataGridView _
                                        , ByVal RowIndex As Integer _
                                        , ByVal Index As Integer _
                                        , ByVal ColorDef As Color)

        Dim input As String = String.Empty
        Dim sb As New StringBuilder
        ' Item metadata is looked up by byte address: EEPROM top plus two bytes per item, so item
        ' 133 maps to EepromTop + 266.
        Dim info As Eeprom.ItemInfo = Eeprom.Item.Info(Eeprom.Address.EepromTop + Convert.ToUInt32(Index * 2))

        ' Item
        input = String.Format("{0} {1}" _
                              , info.Name _
                              , info.Unit)
        With dgvObj
            If (Not (String.IsNullOrEmpty(input))) Then
                With dgvObj(HeaderIndex.Item, RowIndex)
                    ' A name starting with "*" is shown without the asterisk and in the disabled
                    ' colour.
                    If (input.StartsWith("*")) Then
                        input = input.Substring(1)
                        .Value = input
                        .Style.ForeColor = UI.Defined.ColorDisable
                    Else
                        .Value = input
                        .Style.ForeColor = UI.Defined.ColorDrawFore
                    End If
                End With
            End If

            ' The default indexed property info(True) gives the conversion type; when it is None,
            ' the tooltip shows only the name, and otherwise Min and Max lines are added.
            If (info(True) = Conv.TypeIndex.None) Then
                .Item(HeaderIndex.Item, RowIndex).ToolTipText = input
            Else
                sb.Clear()
                sb.AppendLine(input)
                sb.AppendLine(String.Format("Min: {0}", info.Minimum.ToString))
                sb.AppendLine(String.Format("Max: {0}", info.Maximum.ToString))
                .Item(HeaderIndex.Item, RowIndex).ToolTipText = sb.ToString
            End If

            ' Address
            With dgvObj(HeaderIndex.Addr, RowIndex)

                ' The EEPROM address is shown as 4 hex digits, and the tooltip adds the direct and
                ' image RAM addresses as 8 digits.
                input = info.Address(Eeprom.AddressIndex.Eeprom).ToString("X4")
                .Value = input

                sb.Clear()
                sb.AppendLine(String.Format("EEPROM: {0}", input))
                sb.AppendLine(String.Format("RAM Direct: {0}", info.Address(Eeprom.AddressIndex.Direct).ToString("X8")))
                sb.AppendLine(String.Format("RAM Image: {0}", info.Address(Eeprom.AddressIndex.Image).ToString("X8")))

                .ToolTipText = sb.ToString
            End With

            ' Hex
            input = _Data(GlobalVariable._Config.Eeprom.IndicationIndex)(Index)
            .Item(HeaderIndex.Hex, RowIndex).Value = input

            ' Dec
            If (info.IsSigned) Then
                input = Conv.Display.Convert16(input, Conv.TypeIndex.Int16)
            Else
                input = Conv.Display.Convert16(input, Conv.TypeIndex.UInt16)
            End If
            .Item(HeaderIndex.Dec, RowIndex).Value = input

            ' Conv
            input = Conv.Display.Convert16(_Data(GlobalVariable._Config.Eeprom.IndicationIndex)(Index), info(True))
            .Item(HeaderIndex.Conv, RowIndex).Value = input

            '-----
            ' indication ~ comparison
            '-----
            Dim dat_a As String = _Data(GlobalVariable._Config.Eeprom.IndicationIndex)(Index)
            Dim dat_b As String = _Data(GlobalVariable._Config.Eeprom.ComparisonIndex)(Index)
            ' The tooltip is reset first so that a row which no longer differs does not keep an
            ' old comparison text.
            .Item(HeaderIndex.Hex, RowIndex).ToolTipText = String.Empty
            Select Case (GlobalVariable._Config.Eeprom.ComparisonIndex)
                Case Eeprom.DataIndex.None
                    .Item(HeaderIndex.Addr, RowIndex).Style.BackColor = ColorDef
                    .Item(HeaderIndex.Hex, RowIndex).Style.BackColor = ColorDef

                Case Else
                    ' The comparison is an ordinal string comparison of the hex texts, so values
                    ' that differ only in formatting also count as different.
                    If (dat_a = dat_b) Then
                        .Item(HeaderIndex.Addr, RowIndex).Style.BackColor = ColorDef
                        .Item(HeaderIndex.Hex, RowIndex).Style.BackColor = ColorDef

                    Else
                        ' Only the Addr and Hex cells are coloured; Item, Dec and Conv keep their
                        ' existing style.
                        .Item(HeaderIndex.Addr, RowIndex).Style.BackColor = Def.ColorDiff
                        .Item(HeaderIndex.Hex, RowIndex).Style.BackColor = Def.ColorDiff
                        sb.Clear()
                        sb.AppendLine(String.Format("Display: {0}", dat_a))
                        sb.AppendLine(String.Format("Comparison: {0}", dat_b))
                        .Item(HeaderIndex.Hex, RowIndex).ToolTipText = sb.ToString
                    End If
            End Select

        End With

    End Sub

    ''' <summary>
    ''' Shows the checksum stored in the EEPROM and the one calculated over the data, both as hex
    ''' text, and enables both labels.
    ''' </summary>
    Private Sub UpdateIndicationChacksumRead(ByVal Index As Integer _
                                             , ByVal Data As Protocol.N1.BaseChecksum)

        With _lblSumEep(Index)
            .Enabled = True
            .Text = Data.Eeprom.Hex
        End With

        With _lblSumCalc(Index)
            .Enabled = True
            .Text = Data.Calculated.Hex
        End With

    End Sub

    ''' <summary>
    ''' After a write, both labels show the same value, the data that was sent.
    ''' </summary>
    Private Sub UpdateIndicationChecksumWrite(ByVal Index As Integer _
                                              , ByVal Data As Protocol.N1.BaseChecksum)

        With _lblSumEep(Index)
            .Enabled = True
            .Text = Data.WriteCommData
        End With

        With _lblSumCalc(Index)
            .Enabled = True
            .Text = Data.WriteCommData
        End With

    End Sub

#End Region ' Indication

#End Region ' GUI

#Region " Calculation "

    ''' <summary>
    ''' Computes one manual checksum per _lblSumManu label from consecutive 256-entry blocks of Src.
    ''' Src must hold at least 256 * (count - 1) + 254 entries, or Array.Copy throws.
    ''' </summary>
    Private Sub CalculateChecksum(ByVal Src() As String)

        ' This buffer is reused for every block; entries 254 and 255 are never assigned and stay
        ' Nothing.
        Dim buffer(255) As String

        For Each objLbl As Label In _lblSumManu
            objLbl.Text = String.Empty
        Next objLbl

        For index As Integer = 0 To _lblSumManu.Count - 1
            ' Copies the first 254 entries of block index, so block 1 takes Src(256) to Src(509).
            Array.Copy(Src, (256 * index), buffer, 0, 254)
            With _lblSumManu(index)
                .Enabled = True
                .Text = Eeprom.Calc.Checksum(buffer)
            End With
        Next index

    End Sub

#End Region ' Calculation

#End Region ' Methods

End Class

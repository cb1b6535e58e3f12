' Maps a memory block at a fixed device address onto 43 fixed-width items, 8 Int08Item and 35
' Int16Item, for reading and writing through the Memory base class. The constructor and Initialize
' rebuild every item and register the block's size and address with the base. SetReadReceived lets
' the base accept or reject a reply, then slices the hex text after a 12-character prefix into the
' items in declaration order. CombinedData joins their Hex text back in that same order. When an
' item is added or moved, the parse order, the CombinedData order and the 39 * 2 size must all be
' changed together.
Imports System.Text

Namespace Protocol.Char

    Public Class InternalRtmpStatus
        Inherits Memory


#Region "Field"

        ''' <summary>
        ''' This is the character length of the block's hex text. Counting each Int08Item as one
        ''' byte and each Int16Item as two gives 8 * 1 + 35 * 2 = 78 bytes, the 39 * 2 size passed
        ''' to the base, and two hex characters per byte gives 156.
        ''' </summary>
        Private Const _LEN_READ As Integer = 156
        ''' <summary>
        ''' The write block covers the same items and address as the read block, so its length
        ''' equals the read length.
        ''' </summary>
        Private Const _LEN_WRITE As Integer = 156

        ''' <summary>
        ''' Same value as the "00E08188" strings passed in InitializeReadParam and
        ''' InitializeWriteParam, so a change of address has to be made in all three places.
        ''' </summary>
        Private Const _ADDR As UInt32 = &HE08188UI

        ''' <summary>
        ''' Item fields are listed in the order they appear in the block. Clear replaces each one
        ''' with a new object, so none is Nothing after construction or Initialize.
        ''' </summary>
        Private _Dev1 As Item.Int08Item
        Private _Dev2 As Item.Int08Item
        ''' <summary>
        ''' Four two-byte items follow the two one-byte items, so when parsing reaches _TmpCnvC1 the
        ''' offset has advanced by two Int08Item widths past the prefix.
        ''' </summary>
        Private _TmpCnvC1 As Item.Int16Item
        Private _TmpCnvC2 As Item.Int16Item
        Private _TmpCnvC3 As Item.Int16Item
        Private _TmpCnvC4 As Item.Int16Item
        ''' <summary>
        ''' Six one-byte items follow the four two-byte ones. SetReadReceived must slice them with
        ''' Int08Item.Length, or every later item shifts.
        ''' </summary>
        Private _TotalTim As Item.Int08Item
        Private _HoldTim As Item.Int08Item
        Private _OHF_Set As Item.Int08Item
        Private _OHF_Rset As Item.Int08Item
        Private _OHW_Set As Item.Int08Item
        Private _OHW_Rset As Item.Int08Item
        ''' <summary>
        ''' Each _U/_L and H/L pair is kept as two separate Int16Item objects. Nothing in this class
        ''' joins them, so a caller needing one wider value combines the two itself.
        ''' </summary>
        Private _MeasEff_U As Item.Int16Item
        Private _MeasEff_L As Item.Int16Item
        Private _DisconTim As Item.Int16Item
        ''' <summary>
        ''' Eight count items run from the 5 suffix down to the 2 suffix, each as an H item followed
        ''' by its L item, and the RTmp group below repeats the same pattern.
        ''' </summary>
        Private _MtrClv5_CountH As Item.Int16Item
        Private _MtrClv5_CountL As Item.Int16Item
        Private _MtrClv4_CountH As Item.Int16Item
        Private _MtrClv4_CountL As Item.Int16Item
        Private _MtrClv3_CountH As Item.Int16Item
        Private _MtrClv3_CountL As Item.Int16Item
        Private _MtrClv2_CountH As Item.Int16Item
        Private _MtrClv2_CountL As Item.Int16Item
        ''' <summary>
        ''' Six single items close the MtrC group. The RTmp group ends with six items in the same
        ''' suffix order, so both groups have the same sequence of widths.
        ''' </summary>
        Private _MtrC_MaxCurr As Item.Int16Item
        Private _MtrC_M_Speed As Item.Int16Item
        Private _MtrC_M_HourH As Item.Int16Item
        Private _MtrC_M_HourL As Item.Int16Item
        Private _MtrC_M_SctrH As Item.Int16Item
        Private _MtrC_M_SctrL As Item.Int16Item
        Private _RTmplv5_CountH As Item.Int16Item
        Private _RTmplv5_CountL As Item.Int16Item
        Private _RTmplv4_CountH As Item.Int16Item
        Private _RTmplv4_CountL As Item.Int16Item
        Private _RTmplv3_CountH As Item.Int16Item
        Private _RTmplv3_CountL As Item.Int16Item
        Private _RTmplv2_CountH As Item.Int16Item
        Private _RTmplv2_CountL As Item.Int16Item
        Private _RTmp_MaxTemp As Item.Int16Item
        Private _RTmp_M_Speed As Item.Int16Item
        Private _RTmp_M_HourH As Item.Int16Item
        Private _RTmp_M_HourL As Item.Int16Item
        Private _RTmp_M_SctrH As Item.Int16Item
        Private _RTmp_M_SctrL As Item.Int16Item
#End Region


#Region "Constructor"

        ''' <summary>
        ''' Clear must run first so every item exists before anything reads it. The two parameter
        ''' calls only register size and address with the base.
        ''' </summary>
        Public Sub New()
            Clear()
            InitializeReadParam()
            InitializeWriteParam()
        End Sub

#End Region


#Region "Property"

        ''' <summary>
        ''' Shared so the expected hex length is known without creating an instance.
        ''' </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>
        ''' Builds the hex text of all 43 items in the exact order SetReadReceived parses them. The
        ''' 12-character prefix that SetReadReceived skips is not included.
        ''' </summary>
        Public ReadOnly Property CombinedData() As String
            Get
                Dim sb As New StringBuilder
                sb.Append(_Dev1.Hex)
                sb.Append(_Dev2.Hex)
                sb.Append(_TmpCnvC1.Hex)
                sb.Append(_TmpCnvC2.Hex)
                sb.Append(_TmpCnvC3.Hex)
                sb.Append(_TmpCnvC4.Hex)
                sb.Append(_TotalTim.Hex)
                sb.Append(_HoldTim.Hex)
                sb.Append(_OHF_Set.Hex)
                sb.Append(_OHF_Rset.Hex)
                sb.Append(_OHW_Set.Hex)
                sb.Append(_OHW_Rset.Hex)
                sb.Append(_MeasEff_U.Hex)
                sb.Append(_MeasEff_L.Hex)
                sb.Append(_DisconTim.Hex)
                sb.Append(_MtrClv5_CountH.Hex)
                sb.Append(_MtrClv5_CountL.Hex)
                sb.Append(_MtrClv4_CountH.Hex)
                sb.Append(_MtrClv4_CountL.Hex)
                sb.Append(_MtrClv3_CountH.Hex)
                sb.Append(_MtrClv3_CountL.Hex)
                sb.Append(_MtrClv2_CountH.Hex)
                sb.Append(_MtrClv2_CountL.Hex)
                sb.Append(_MtrC_MaxCurr.Hex)
                sb.Append(_MtrC_M_Speed.Hex)
                sb.Append(_MtrC_M_HourH.Hex)
                sb.Append(_MtrC_M_HourL.Hex)
                sb.Append(_MtrC_M_SctrH.Hex)
                sb.Append(_MtrC_M_SctrL.Hex)
                sb.Append(_RTmplv5_CountH.Hex)
                sb.Append(_RTmplv5_CountL.Hex)
                sb.Append(_RTmplv4_CountH.Hex)
                sb.Append(_RTmplv4_CountL.Hex)
                sb.Append(_RTmplv3_CountH.Hex)
                sb.Append(_RTmplv3_CountL.Hex)
                sb.Append(_RTmplv2_CountH.Hex)
                sb.Append(_RTmplv2_CountL.Hex)
                sb.Append(_RTmp_MaxTemp.Hex)
                sb.Append(_RTmp_M_Speed.Hex)
                sb.Append(_RTmp_M_HourH.Hex)
                sb.Append(_RTmp_M_HourL.Hex)
                sb.Append(_RTmp_M_SctrH.Hex)
                sb.Append(_RTmp_M_SctrL.Hex)

                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' These properties hand out the live item objects. A caller holding a reference sees later
        ''' received values only until Initialize replaces the objects.
        ''' </summary>
        Public ReadOnly Property Dev1() As Item.Int08Item
            Get
                Return _Dev1
            End Get
        End Property

        Public ReadOnly Property Dev2() As Item.Int08Item
            Get
                Return _Dev2
            End Get
        End Property

        Public ReadOnly Property TmpCnvC1() As Item.Int16Item
            Get
                Return _TmpCnvC1
            End Get
        End Property

        Public ReadOnly Property TmpCnvC2() As Item.Int16Item
            Get
                Return _TmpCnvC2
            End Get
        End Property

        Public ReadOnly Property TmpCnvC3() As Item.Int16Item
            Get
                Return _TmpCnvC3
            End Get
        End Property

        Public ReadOnly Property TmpCnvC4() As Item.Int16Item
            Get
                Return _TmpCnvC4
            End Get
        End Property

        Public ReadOnly Property TotalTim() As Item.Int08Item
            Get
                Return _TotalTim
            End Get
        End Property

        Public ReadOnly Property HoldTim() As Item.Int08Item
            Get
                Return _HoldTim
            End Get
        End Property

        Public ReadOnly Property OHF_Set() As Item.Int08Item
            Get
                Return _OHF_Set
            End Get
        End Property

        Public ReadOnly Property OHF_Rset() As Item.Int08Item
            Get
                Return _OHF_Rset
            End Get
        End Property

        Public ReadOnly Property OHW_Set() As Item.Int08Item
            Get
                Return _OHW_Set
            End Get
        End Property

        Public ReadOnly Property OHW_Rset() As Item.Int08Item
            Get
                Return _OHW_Rset
            End Get
        End Property

        Public ReadOnly Property MeasEff_U() As Item.Int16Item
            Get
                Return _MeasEff_U
            End Get
        End Property

        Public ReadOnly Property MeasEff_L() As Item.Int16Item
            Get
                Return _MeasEff_L
            End Get
        End Property

        Public ReadOnly Property DisconTim() As Item.Int16Item
            Get
                Return _DisconTim
            End Get
        End Property

        Public ReadOnly Property MtrClv5_CountH() As Item.Int16Item
            Get
                Return _MtrClv5_CountH
            End Get
        End Property

        Public ReadOnly Property MtrClv5_CountL() As Item.Int16Item
            Get
                Return _MtrClv5_CountL
            End Get
        End Property

        Public ReadOnly Property MtrClv4_CountH() As Item.Int16Item
            Get
                Return _MtrClv4_CountH
            End Get
        End Property

        Public ReadOnly Property MtrClv4_CountL() As Item.Int16Item
            Get
                Return _MtrClv4_CountL
            End Get
        End Property

        Public ReadOnly Property MtrClv3_CountH() As Item.Int16Item
            Get
                Return _MtrClv3_CountH
            End Get
        End Property

        Public ReadOnly Property MtrClv3_CountL() As Item.Int16Item
            Get
                Return _MtrClv3_CountL
            End Get
        End Property

        Public ReadOnly Property MtrClv2_CountH() As Item.Int16Item
            Get
                Return _MtrClv2_CountH
            End Get
        End Property

        Public ReadOnly Property MtrClv2_CountL() As Item.Int16Item
            Get
                Return _MtrClv2_CountL
            End Get
        End Property

        Public ReadOnly Property MtrC_MaxCurr() As Item.Int16Item
            Get
                Return _MtrC_MaxCurr
            End Get
        End Property

        Public ReadOnly Property MtrC_M_Speed() As Item.Int16Item
            Get
                Return _MtrC_M_Speed
            End Get
        End Property

        Public ReadOnly Property MtrC_M_HourH() As Item.Int16Item
            Get
                Return _MtrC_M_HourH
            End Get
        End Property

        Public ReadOnly Property MtrC_M_HourL() As Item.Int16Item
            Get
                Return _MtrC_M_HourL
            End Get
        End Property

        Public ReadOnly Property MtrC_M_SctrH() As Item.Int16Item
            Get
                Return _MtrC_M_SctrH
            End Get
        End Property

        Public ReadOnly Property MtrC_M_SctrL() As Item.Int16Item
            Get
                Return _MtrC_M_SctrL
            End Get
        End Property

        Public ReadOnly Property RTmplv5_CountH() As Item.Int16Item
            Get
                Return _RTmplv5_CountH
            End Get
        End Property

        Public ReadOnly Property RTmplv5_CountL() As Item.Int16Item
            Get
                Return _RTmplv5_CountL
            End Get
        End Property

        Public ReadOnly Property RTmplv4_CountH() As Item.Int16Item
            Get
                Return _RTmplv4_CountH
            End Get
        End Property

        Public ReadOnly Property RTmplv4_CountL() As Item.Int16Item
            Get
                Return _RTmplv4_CountL
            End Get
        End Property

        Public ReadOnly Property RTmplv3_CountH() As Item.Int16Item
            Get
                Return _RTmplv3_CountH
            End Get
        End Property

        Public ReadOnly Property RTmplv3_CountL() As Item.Int16Item
            Get
                Return _RTmplv3_CountL
            End Get
        End Property

        Public ReadOnly Property RTmplv2_CountH() As Item.Int16Item
            Get
                Return _RTmplv2_CountH
            End Get
        End Property

        Public ReadOnly Property RTmplv2_CountL() As Item.Int16Item
            Get
                Return _RTmplv2_CountL
            End Get
        End Property

        Public ReadOnly Property RTmp_MaxTemp() As Item.Int16Item
            Get
                Return _RTmp_MaxTemp
            End Get
        End Property

        Public ReadOnly Property RTmp_M_Speed() As Item.Int16Item
            Get
                Return _RTmp_M_Speed
            End Get
        End Property

        Public ReadOnly Property RTmp_M_HourH() As Item.Int16Item
            Get
                Return _RTmp_M_HourH
            End Get
        End Property

        Public ReadOnly Property RTmp_M_HourL() As Item.Int16Item
            Get
                Return _RTmp_M_HourL
            End Get
        End Property

        Public ReadOnly Property RTmp_M_SctrdH() As Item.Int16Item
            Get
                Return _RTmp_M_SctrH
            End Get
        End Property

        Public ReadOnly Property RTmp_M_SctrdL() As Item.Int16Item
            Get
                Return _RTmp_M_SctrL
            End Get
        End Property

#End Region


#Region "Method"

        ''' <summary>
        ''' Overloads rather than overrides the base Initialize. The base state is reset first, then
        ''' every item is recreated and the size and address are registered again, the same steps
        ''' the constructor takes.
        ''' </summary>
        Public Overloads Sub Initialize()
            MyBase.Initialize()

            Clear()
            InitializeReadParam()
            InitializeWriteParam()
        End Sub

        ''' <summary>
        ''' Creates fresh items with factor 1 and CalcIndex.None, discarding earlier values.
        ''' References obtained earlier through the properties keep pointing at the old objects.
        ''' </summary>
        Private Sub Clear()
            _Dev1 = New Item.Int08Item(1, Item.CalcIndex.None)
            _Dev2 = New Item.Int08Item(1, Item.CalcIndex.None)
            _TmpCnvC1 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TmpCnvC2 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TmpCnvC3 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TmpCnvC4 = New Item.Int16Item(1, Item.CalcIndex.None)
            _TotalTim = New Item.Int08Item(1, Item.CalcIndex.None)
            _HoldTim = New Item.Int08Item(1, Item.CalcIndex.None)
            _OHF_Set = New Item.Int08Item(1, Item.CalcIndex.None)
            _OHF_Rset = New Item.Int08Item(1, Item.CalcIndex.None)
            _OHW_Set = New Item.Int08Item(1, Item.CalcIndex.None)
            _OHW_Rset = New Item.Int08Item(1, Item.CalcIndex.None)
            _MeasEff_U = New Item.Int16Item(1, Item.CalcIndex.None)
            _MeasEff_L = New Item.Int16Item(1, Item.CalcIndex.None)
            _DisconTim = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrClv5_CountH = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrClv5_CountL = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrClv4_CountH = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrClv4_CountL = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrClv3_CountH = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrClv3_CountL = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrClv2_CountH = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrClv2_CountL = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrC_MaxCurr = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrC_M_Speed = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrC_M_HourH = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrC_M_HourL = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrC_M_SctrH = New Item.Int16Item(1, Item.CalcIndex.None)
            _MtrC_M_SctrL = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmplv5_CountH = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmplv5_CountL = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmplv4_CountH = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmplv4_CountL = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmplv3_CountH = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmplv3_CountL = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmplv2_CountH = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmplv2_CountL = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmp_MaxTemp = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmp_M_Speed = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmp_M_HourH = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmp_M_HourL = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmp_M_SctrH = New Item.Int16Item(1, Item.CalcIndex.None)
            _RTmp_M_SctrL = New Item.Int16Item(1, Item.CalcIndex.None)
        End Sub

        ''' <summary>
        ''' The size 39 * 2 = 78 matches the item layout counted at _LEN_READ. The address is the
        ''' zero-padded eight-digit hex form of _ADDR.
        ''' </summary>
        Private Sub InitializeReadParam()
            MyBase.SetReadParamSize(39 * 2)
            MyBase.SetReadParamAddress("00E08188")
        End Sub

        ''' <summary>
        ''' Writes use the same size and address as reads, so a write covers exactly the block that
        ''' SetReadReceived decodes.
        ''' </summary>
        Private Sub InitializeWriteParam()
            MyBase.SetWriteParamSize(39 * 2)
            MyBase.SetWriteParamAddress("00E08188")
        End Sub

        ''' <summary>
        ''' Returns False and leaves every item unchanged when the base rejects the reply. Otherwise
        ''' it fills all 43 items and returns True.
        ''' </summary>
        Public Overrides Function SetReadReceived(ByVal Value As String, _
                Optional ByVal IsSetCommReceived As Boolean = _
                False) As Boolean
            If Not MyBase.SetReadReceived(Value, IsSetCommReceived) Then
                Return False
            End If

            ' Item data begins after a 12-character prefix of the reply. Substring throws
            ' ArgumentOutOfRangeException, rather than the method returning False, if Value is too
            ' short to hold every item after that prefix.
            Dim pos As Integer = 12
            ' Each step slices one item's width at pos, then advances pos by that same width. The
            ' width in the Substring and in the increment must always match the field's type.
            _Dev1.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            _Dev2.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            _TmpCnvC1.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            _TmpCnvC2.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            _TmpCnvC3.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            _TmpCnvC4.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            _TotalTim.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            _HoldTim.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            _OHF_Set.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            _OHF_Rset.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            _OHW_Set.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            _OHW_Rset.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            ' From _MeasEff_U to the end every item is two bytes wide, so every slice uses
            ' Int16Item.Length.
            _MeasEff_U.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            _MeasEff_L.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            _DisconTim.Set(Value.Substring(pos, Item.Int16Item.Length), True)
            pos += Item.Int16Item.Length
            _MtrClv5_CountH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrClv5_CountL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrClv4_CountH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrClv4_CountL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrClv3_CountH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrClv3_CountL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrClv2_CountH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrClv2_CountL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrC_MaxCurr.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrC_M_Speed.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrC_M_HourH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrC_M_HourL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrC_M_SctrH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _MtrC_M_SctrL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            ' The RTmp group is parsed with the same sequence of widths as the MtrC group above
            ' it.
            _RTmplv5_CountH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmplv5_CountL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmplv4_CountH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmplv4_CountL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmplv3_CountH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmplv3_CountL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmplv2_CountH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmplv2_CountL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmp_MaxTemp.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmp_M_Speed.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmp_M_HourH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmp_M_HourL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmp_M_SctrH.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            pos += Item.Int16Item.Length
            _RTmp_M_SctrL.Set(Value.Substring(pos, Item.Int16Item.Length), _
                    True)
            ' pos now points just past the last item, and any text after it in Value is not read.
            pos += Item.Int16Item.Length

            Return True
        End Function

#End Region

    End Class

End Namespace

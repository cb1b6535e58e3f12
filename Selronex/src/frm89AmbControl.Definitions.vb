' Provides the fixed tables, text and sizes that the frm89AmbControl form builds its controls and
' commands from. The nested Def class builds the gain and increment choices as new DataTables on
' each call, pairing a value column with a display column by array index. It also supplies fixed
' command strings, stopwatch text and grid sizes. The enumerations name grid columns, context menu
' positions, stored values and processing steps. Values keeps one protocol object for each
' ValueIndex entry, plus an EEPROM image.
Partial Public Class frm89AmbControl
    Inherits Form

#Region "Declaration"

#Region "Private Part Class: Def"

    Private Class Def
        ''' <summary>
        ''' _GainValue and _GainDisp are parallel arrays that GainList reads by the same index, so
        ''' they must keep the same length and order; index 3 pairs 100 with "100%".
        ''' </summary>
        Private Shared ReadOnly _GainValue() As Double = _
             {130, 120, 110, 100, 90, 80, 70}
        Friend Shared ReadOnly Property GainList() As DataTable
            Get
                ' Each read of GainList builds a fresh table with seven rows, one for each gain
                ' value.
                Using _Dt As DataTable = New DataTable()
                    _Dt.Columns.Add(Stp.Defined.Text.ValueMember, GetType(Double))
                    _Dt.Columns.Add(Stp.Defined.Text.DisplayMember, GetType(String))

                    Dim _NewRow As DataRow

                    For i As Integer = 0 To _GainValue.Length - 1
                        _NewRow = _Dt.NewRow()
                        _NewRow(Stp.Defined.Text.ValueMember) = _GainValue(i)
                        _NewRow(Stp.Defined.Text.DisplayMember) = _GainDisp(i)
                        _Dt.Rows.Add(_NewRow)
                    Next

                    ' AcceptChanges marks every added row as Unchanged, so the table starts with
                    ' no pending changes.
                    _Dt.AcceptChanges()

                    Return _Dt
                End Using
            End Get
        End Property
        Private Shared ReadOnly _GainDisp() As String = _
             {"130%", "120%", "110%", "100%", "90%", "80%", "70%"}

        ''' <summary>
        ''' The 0.1D suffix keeps the tenth as an exact Decimal, and the integer entries widen to
        ''' Decimal. The array pairs by index with _IncDisp, so 0.1 shows as "x 0.1".
        ''' </summary>
        Private Shared ReadOnly _IncValue() As Decimal = _
             {10, 1, 0.1D}
        Friend Shared ReadOnly Property IncrementList() As DataTable
            Get
                Using _Dt As DataTable = New DataTable()
                    _Dt.Columns.Add(Stp.Defined.Text.ValueMember, GetType(Decimal))
                    _Dt.Columns.Add(Stp.Defined.Text.DisplayMember, GetType(String))

                    Dim _NewRow As DataRow

                    For i As Integer = 0 To _IncValue.Length - 1
                        _NewRow = _Dt.NewRow()
                        _NewRow(Stp.Defined.Text.ValueMember) = _IncValue(i)
                        _NewRow(Stp.Defined.Text.DisplayMember) = _IncDisp(i)
                        _Dt.Rows.Add(_NewRow)
                    Next

                    _Dt.AcceptChanges()

                    Return _Dt
                End Using
            End Get
        End Property
        Private Shared ReadOnly _IncDisp() As String = _
             {"x 10", "x 1", "x 0.1"}

        ''' <summary>
        ''' The value 1 matches the "x 1" row of IncrementList, which is index 1 and lines up with
        ''' MenuOptTunIndex.x1.
        ''' </summary>
        Friend Shared ReadOnly Property DefaultIncrement() As Decimal
            Get
                Return 1
            End Get
        End Property

        Friend Shared ReadOnly Property TunSetAddr() As String
            Get
                Return "01DE"
            End Get
        End Property

        Friend Shared ReadOnly Property TunSetSize() As Integer
            Get
                Return 30
            End Get
        End Property

        ''' <summary>
        ''' Comm is placed between the fixed leading and trailing text without checks on its length
        ''' or content. The result always begins with a space.
        ''' </summary>
        Friend Shared ReadOnly Property AmbTunSetStrings(ByVal Comm As String) As String
            Get
                Return String.Format(" @A28FF0000{0}00000000D700", Comm)
            End Get
        End Property

        ''' <summary>
        ''' True gives "0004" and False gives "0000".
        ''' </summary>
        Friend Shared ReadOnly Property CodeTextBoxCmd(ByVal IsOn As Boolean) As String
            Get
                If IsOn Then Return "0004" Else Return "0000"
            End Get
        End Property

        Friend Shared ReadOnly Property TextStwStart() As String
            Get
                Return "Start"
            End Get
        End Property

        Friend Shared ReadOnly Property TextStwStop() As String
            Get
                Return "Stop"
            End Get
        End Property

        Friend Shared ReadOnly Property TextSwFormat(Optional ByVal Hour As Integer = 0, _
                                                     Optional ByVal Min As Integer = 0, _
                                                     Optional ByVal Sec As Integer = 0) As String
            Get
                ' Each part is padded to at least two digits, so Hour 1, Min 5, Sec 9 gives
                ' 01''05'09. Values over 99 keep all their digits, so 120 gives "120".
                Return String.Format("{0}''{1}'{2}", Hour.ToString("00"), Min.ToString("00"), Sec.ToString("00"))
            End Get
        End Property

        Friend Shared ReadOnly Property DgvHeightRaw() As Integer
            Get
                Return 18
            End Get
        End Property

        Friend Shared ReadOnly Property DgvRowCountTestbox() As Integer
            Get
                Return 12
            End Get
        End Property

        Friend Shared ReadOnly Property DgvHeightObjTestbox() As Integer
            Get
                ' With 12 rows of 18 each, the height is 40 + 216 = 256.
                Return 40 + DgvRowCountTestbox * DgvHeightRaw
            End Get
        End Property

        Friend Shared ReadOnly Property DgvWidthItemTestbox(ByVal Index As Integer) As Integer
            Get
                Dim _Return As Integer = 0

                ' Indexes 0 to 3 follow the HeaderIndex order No, Pattern, Comment, Data. Any
                ' other index falls through and returns 0.
                Select Case Index
                    Case 0 : _Return = 30
                    Case 1 : _Return = 700
                    Case 2 : _Return = 225
                    Case 3 : _Return = 240
                End Select

                Return _Return
            End Get
        End Property

        Friend Shared ReadOnly Property DgvWidthObjTestbox() As Integer
            Get
                Return 690
            End Get
        End Property

    End Class

#End Region

#Region "Private Def Class: Format List Column"

    ''' <summary>
    ''' The member order gives column indexes 0 to 3, which DgvWidthItemTestbox uses to pick each
    ''' column's width.
    ''' </summary>
    Private Enum HeaderIndex

        No
        Pattern
        Comment
        Data

    End Enum

#End Region

#Region "Private Def Class: Context Menu"

    ''' <summary>
    ''' Sep0 stands for the separator, so Cmd, TestCrnt and TunPos get positions 2, 3 and 4.
    ''' </summary>
    Private Enum MenuOptIndex

        TunSet
        Sep0
        Cmd
        TestCrnt
        TunPos

    End Enum

    Private Enum MenuOptTunIndex

        x10
        x1
        x0p1

    End Enum

#End Region

#Region "Private Def Class: Values"

    ''' <summary>
    ''' The six members here set the slot count that Values passes to its base class. EepImg has no
    ''' slot of its own.
    ''' </summary>
    Private Enum ValueIndex

        Scale

        TunSetAmb
        TunSetEep

        TestBox
        TestCrnt

        TunPos

    End Enum

    Private Class Values : Inherits Stp.UI.Initialization

        Friend Scale As Stp.Protocol.AmbHandle.Scale
        Friend TunSetAmb As Stp.Protocol.AmbHandle.TuningSetting
        Friend TunSetEep As Stp.Protocol.AmbHandle.TuningSetting
        Friend TestBox As Stp.Protocol.AmbHandle.TestBox
        Friend TestCrnt As Stp.Protocol.AmbHandle.TestCurrent
        Friend TunPos As Stp.Protocol.AmbHandle.TuningPosition
        Friend EepImg As Stp.Protocol.N9.EepromImage

        '--------------------------------------------------------------------------------------------------
        '   [Summary]
        '       Initialize class
        '--------------------------------------------------------------------------------------------------
        Friend Sub New()

            ' The length of GetValues is 6, so adding or removing a ValueIndex member changes the
            ' count passed to the base class.
            MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)

            Scale = New Stp.Protocol.AmbHandle.Scale()
            TunSetAmb = New Stp.Protocol.AmbHandle.TuningSetting()
            TunSetEep = New Stp.Protocol.AmbHandle.TuningSetting()
            TestBox = New Stp.Protocol.AmbHandle.TestBox()
            TestCrnt = New Stp.Protocol.AmbHandle.TestCurrent()
            TunPos = New Stp.Protocol.AmbHandle.TuningPosition()
            EepImg = New Stp.Protocol.N9.EepromImage()

        End Sub

    End Class

#End Region

#Region "Private Def Class: ProcIndex"

    ''' <summary>
    ''' Init is 1 and the later members count up from there, so ReadScale is 2 and WriteDelev is 16.
    ''' Reads cover TunPos but there is no matching write step.
    ''' </summary>
    Private Enum ProcIndex

        None = 0

        Init = 1
        'Commands Index
        ReadScale
        ReadTunSetAmb
        ReadTunSetEep
        ReadTestBox
        ReadTestCrnt
        ReadTunPos

        WriteTunSetAmb
        WriteTunSetEep
        WriteTestBox
        WriteTestCrnt

        WriteCmd
        WriteTestBoxOn
        WriteTestBoxOff
        WriteLev
        WriteDelev

    End Enum

#End Region

#End Region


End Class

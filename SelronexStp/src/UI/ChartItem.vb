' Keeps a bounded rolling history of Double samples for one chart trace, plus two cursor
' positions. It caches the minimum and maximum of the samples between the cursors and the sample
' under each cursor. Adding a sample, changing the capacity or moving either cursor ends in
' UpdateValues, so the cached values match the data after each of those calls. ChartItemSetting
' holds the trace's display options. It is the only ChartItem property not marked XmlIgnore, and
' its colour is stored as an ARGB string converted through Defined.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace UI
Public Class ChartItem
#Region "Common - Constants"
    ''' <summary>
    ''' Lower bounds enforced by the setters: the capacity is at least 1 and a cursor index at least
    ''' 0.
    ''' </summary>
    Private Const _MIN_MAX_DATA_NUM As Integer = 1
    Private Const _MIN_CUR_INDEX As Integer = 0
#End Region

#Region "Common - Declarations"
    ''' <summary>
    ''' A first-in, first-out store of samples, so index 0 of ToArray is the oldest sample.
    ''' </summary>
    Private _Data As Queue(Of Double)
    Private _Set As ChartItemSetting
    Private _MaxDataNum As Integer
    Private _CurIndexA As Integer
    Private _CurIndexB As Integer
    Private _ValueMax As Double
    Private _ValueMin As Double
    Private _ValueCurA As Double
    Private _ValueCurB As Double
#End Region

#Region "Common - Constructor"
    ''' <summary>
    ''' Initialize must run before SetMaxDataNum because it resets the capacity to 1. In the reverse
    ''' order, MaxNum would be discarded.
    ''' </summary>
    Public Sub New(MaxNum As Integer)
        _Data = New Queue(Of Double)()
        _Set = New ChartItemSetting()
        Initialize()
        SetMaxDataNum(MaxNum)
    End Sub
#End Region

#Region "Common - Properties"
    <XmlIgnore()>
    Public ReadOnly Property DataNum As Integer
        Get
            Return _Data.Count
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property DataArray As Double()
        Get
            ' Queue.ToArray returns a new array on each call, so changing the result does not
            ' affect the stored samples.
            Return _Data.ToArray()
        End Get
    End Property

    Public Property Setting As ChartItemSetting
        Get
            Return _Set
        End Get
        Set(Value As ChartItemSetting)
            _Set = Value
        End Set
    End Property

    <XmlIgnore()>
    Public ReadOnly Property MaximumDataNum As Integer
        Get
            Return _MaxDataNum
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property CursorIndexA As Integer
        Get
            Return _CurIndexA
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property CursorIndexB As Integer
        Get
            Return _CurIndexB
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property MaximumValue As Double
        Get
            Return _ValueMax
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property MinimumValue As Double
        Get
            Return _ValueMin
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property CursorValueA As Double
        Get
            Return _ValueCurA
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property CursorValueB As Double
        Get
            Return _ValueCurB
        End Get
    End Property
#End Region

#Region "Common - Methods"
    ''' <summary>
    ''' Resets samples, capacity, cursors and cached values but leaves Setting untouched. Because
    ''' the capacity drops back to 1, callers typically follow with SetMaxDataNum.
    ''' </summary>
    Public Sub Initialize()
        _Data.Clear()
        _MaxDataNum = _MIN_MAX_DATA_NUM
        _CurIndexA = _MIN_CUR_INDEX
        _CurIndexB = _MIN_CUR_INDEX
        _ValueMax = 0.0D
        _ValueMin = 0.0D
        _ValueCurA = 0.0D
        _ValueCurB = 0.0D
    End Sub

    ''' <summary>
    ''' Removes only the samples. Cursors, capacity and cached values stay as they were until the
    ''' next setter runs UpdateValues.
    ''' </summary>
    Public Sub ClearData()
        _Data.Clear()
    End Sub

    Public Sub SetNewData(Value As Double)
        _Data.Enqueue(Value)
        ' The queue keeps up to MaxDataNum + 1 samples, one more than the capacity. For example,
        ' with capacity 3 the fifth Enqueue drops the oldest sample, leaving four.
        While _Data.Count > _MaxDataNum + 1
            _Data.Dequeue()
        End While
        UpdateValues()
    End Sub

    Public Sub SetMaxDataNum(Value As Integer)
        ' Values below 1 are raised to 1. Lowering the capacity does not trim the queue here; the
        ' excess is dropped on the next SetNewData.
        If Value < _MIN_MAX_DATA_NUM Then Value = _MIN_MAX_DATA_NUM
        _MaxDataNum = Value
        UpdateValues()
    End Sub

    Public Sub SetCursorIndexA(Value As Integer)
        ' Negative indices are raised to 0. No upper bound is applied, because UpdateValues
        ' handles indices past the data.
        If Value < _MIN_CUR_INDEX Then Value = _MIN_CUR_INDEX
        _CurIndexA = Value
        UpdateValues()
    End Sub

    Public Sub SetCursorIndexB(Value As Integer)
        If Value < _MIN_CUR_INDEX Then Value = _MIN_CUR_INDEX
        _CurIndexB = Value
        UpdateValues()
    End Sub

    ''' <summary>
    ''' Recomputes the cached values from a snapshot of the queue. Min and max cover the inclusive
    ''' range between the two cursors in either order, clipped at the last sample. Each cursor value
    ''' is the sample at that cursor, or 0 past the end. Example: samples 5, 3, 9, 1 with A = 3 and
    ''' B = 1 give range 1..3 (values 3, 9, 1), so min is 1, max is 9, CursorValueA is 1 and
    ''' CursorValueB is 3.
    ''' </summary>
    Private Sub UpdateValues()
        Dim A As Integer = _CurIndexA
        Dim B As Integer = _CurIndexB
        Dim DataArr As Double() = _Data.ToArray()
        If DataArr.Length = 0 Then
            _ValueCurA = 0.0D
            _ValueCurB = 0.0D
            _ValueMin = 0.0D
            _ValueMax = 0.0D
            Exit Sub
        End If
        Dim SortedArr As Double() = Nothing
        Dim IdxHi As Integer = 0
        Dim IdxLo As Integer = 0
        ' The cursors may be in either order; the lower index becomes the start of the range.
        If A > B Then
            IdxHi = A
            IdxLo = B
        Else
            IdxHi = B
            IdxLo = A
        End If
        ' If even the lower cursor lies past the last sample, there is no range, so all four
        ' cached values are zeroed as for an empty queue.
        If IdxLo > _Data.Count - 1 Then
            _ValueCurA = 0.0D
            _ValueCurB = 0.0D
            _ValueMin = 0.0D
            _ValueMax = 0.0D
            Exit Sub
        End If
        ' Only the upper end is clipped. For example, 4 samples with cursors 2 and 10 use indices
        ' 2 to 3.
        If IdxHi > _Data.Count - 1 Then IdxHi = _Data.Count - 1
        Array.Resize(SortedArr, IdxHi - IdxLo + 1)
        Array.Clear(SortedArr, 0, SortedArr.Length - 1)
        Array.Copy(_Data.ToArray(), IdxLo, SortedArr, 0, SortedArr.Length)
        ' Sorting the copied slice puts the minimum first and the maximum last without changing
        ' the queue order.
        Array.Sort(SortedArr)
        _ValueMin = SortedArr(0)
        _ValueMax = SortedArr(SortedArr.Length - 1)
        ' Each cursor value uses its own index, not the clipped range, so a cursor past the end
        ' reads 0 while min and max still come from the clipped range.
        If A > DataArr.Length - 1 Then
            _ValueCurA = 0.0D
        Else
            _ValueCurA = DataArr(A)
        End If
        If B > DataArr.Length - 1 Then
            _ValueCurB = 0.0D
        Else
            _ValueCurB = DataArr(B)
        End If
    End Sub
#End Region
End Class

''' <summary>
''' Display options for one trace: visibility, a colour held as an ARGB hex string so that it
''' serializes, and a scale range.
''' </summary>
<Serializable()>
Public Class ChartItemSetting
#Region "Common - Constants"
    ''' <summary>
    ''' Sixteen preset colours, addressed as DefaultArgb(0) to DefaultArgb(15).
    ''' </summary>
    Public Const DefaultArgb00 As String = "FFFFFFFF"
    Public Const DefaultArgb01 As String = "FFFF0000"
    Public Const DefaultArgb02 As String = "FF00FF00"
    Public Const DefaultArgb03 As String = "FF00CCFF"
    Public Const DefaultArgb04 As String = "FF00FFFF"
    Public Const DefaultArgb05 As String = "FFFF00FF"
    Public Const DefaultArgb06 As String = "FFFFFF00"
    Public Const DefaultArgb07 As String = "FF009999"
    Public Const DefaultArgb08 As String = "FFFF9900"
    Public Const DefaultArgb09 As String = "FF99FF33"
    Public Const DefaultArgb10 As String = "FF999999"
    Public Const DefaultArgb11 As String = "FF99FFFF"
    Public Const DefaultArgb12 As String = "FFFF99FF"
    Public Const DefaultArgb13 As String = "FFFFFF80"
    Public Const DefaultArgb14 As String = "FF009900"
    Public Const DefaultArgb15 As String = "FF990000"
#End Region

#Region "Common - Declarations"
    Private _Visible As Boolean
    Private _Argb As String
    Private _ScaleMax As Double
    Private _ScaleMin As Double
#End Region

#Region "Common - Constructor"
    Public Sub New()
        Initialize()
    End Sub
#End Region

#Region "Common - Properties"
    ''' <summary>
    ''' An index outside 0 to 15 returns DefaultArgb00 instead of failing. For example, Index 16 or
    ''' -1 gives the same colour as Index 0.
    ''' </summary>
    Public Shared ReadOnly Property DefaultArgb(Index As Integer) As String
        Get
            Dim sRet As String = String.Empty
            Select Case Index
                Case 0
                    sRet = DefaultArgb00
                Case 1
                    sRet = DefaultArgb01
                Case 2
                    sRet = DefaultArgb02
                Case 3
                    sRet = DefaultArgb03
                Case 4
                    sRet = DefaultArgb04
                Case 5
                    sRet = DefaultArgb05
                Case 6
                    sRet = DefaultArgb06
                Case 7
                    sRet = DefaultArgb07
                Case 8
                    sRet = DefaultArgb08
                Case 9
                    sRet = DefaultArgb09
                Case 10
                    sRet = DefaultArgb10
                Case 11
                    sRet = DefaultArgb11
                Case 12
                    sRet = DefaultArgb12
                Case 13
                    sRet = DefaultArgb13
                Case 14
                    sRet = DefaultArgb14
                Case 15
                    sRet = DefaultArgb15
                Case Else
                    sRet = DefaultArgb00
            End Select
            Return sRet
        End Get
    End Property

    ''' <summary>
    ''' Not serialized itself; reads and writes go through the Argb string, so a colour set here
    ''' persists in that form.
    ''' </summary>
    <XmlIgnore()>
    Public Property DrawingColor As Color
        Get
            Return Defined.GetColor(_Argb)
        End Get
        Set(Value As Color)
            _Argb = Defined.GetArgb(Value)
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(Value As Boolean)
            _Visible = Value
        End Set
    End Property

    Public Property Argb As String
        Get
            Return _Argb
        End Get
        Set(Value As String)
            _Argb = Value
        End Set
    End Property

    Public Property MaximumScale As Double
        Get
            Return _ScaleMax
        End Get
        Set(Value As Double)
            _ScaleMax = Value
        End Set
    End Property

    Public Property MinimumScale As Double
        Get
            Return _ScaleMin
        End Get
        Set(Value As Double)
            _ScaleMin = Value
        End Set
    End Property
#End Region

#Region "Common - Methods"
    ''' <summary>
    ''' Defaults: visible, preset colour 0, and a scale from 0 to 100.
    ''' </summary>
    Public Sub Initialize()
        _Visible = True
        _Argb = DefaultArgb(0)
        _ScaleMax = 100.0D
        _ScaleMin = 0.0D
    End Sub

    ''' <summary>
    ''' Has the same effect as assigning DrawingColor.
    ''' </summary>
    Public Sub SetDrawingColor(Value As Color)
        _Argb = Defined.GetArgb(Value)
    End Sub
#End Region
End Class
End Namespace

' Maps a measured value to a colour by comparing it with four thresholds: lower and upper warning,
' and lower and upper failure. It also stores a chart colour and five scale settings. Each colour
' exists twice, as a Color in _Color and as an ARGB string in _Argb. Every colour or ARGB setter
' writes both entries, and Initialize rebuilds _Color from _Argb, so the two stay in step. Only
' the string, scale and threshold properties are serialized, and their DefaultValue attributes
' name the constants Initialize applies. The default indexer returns the colour for a value, using
' strict or inclusive comparisons.
Imports System.Drawing
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace UI
Public Class DrawingConfig
#Region "Common - Constants"
    ''' <summary>
    ''' These constants serve both Initialize and the DefaultValue attributes, and the two must
    ''' agree. XmlSerializer skips writing a property equal to its DefaultValue, so on reading the
    ''' value set by the constructor is what remains.
    ''' </summary>
    Private Const _DEF_ARGB_NOR As String = "FF90EE90"
    Private Const _DEF_ARGB_WARN_LO As String = "FF008B8B"
    Private Const _DEF_ARGB_WARN_UP As String = "FFFFA500"
    Private Const _DEF_ARGB_FAIL_LO As String = "FF0000FF"
    Private Const _DEF_ARGB_FAIL_UP As String = "FFFF4500"
    Private Const _DEF_ARGB_CHART As String = "FF000000"
    ''' <summary>
    ''' All scale and threshold defaults are zero, so a new instance classifies every value only by
    ''' whether it equals zero and which comparison mode is used.
    ''' </summary>
    Private Const _DEF_SC_OFFSET As Double = 0.0D
    Private Const _DEF_SC_MIN As Double = 0.0D
    Private Const _DEF_SC_MAX As Double = 0.0D
    Private Const _DEF_SC_DIV_S As Double = 0.0D
    Private Const _DEF_SC_DIV_L As Double = 0.0D
    Private Const _DEF_THR_WARN_LO As Double = 0.0D
    Private Const _DEF_THR_WARN_UP As Double = 0.0D
    Private Const _DEF_THR_FAIL_LO As Double = 0.0D
    Private Const _DEF_THR_FAIL_UP As Double = 0.0D
#End Region

#Region "Common - Declarations"
    ''' <summary>
    ''' Storage indexed by the private enumerations. _Color and _Argb share ColorIndex, and each
    ''' element pair must describe the same colour.
    ''' </summary>
    Private _Color As Color()
    Private _Argb As String()
    Private _Scale As Double()
    Private _Threshold As Double()
#End Region

#Region "Common - Enumerations"
    ''' <summary>
    ''' Members run from 0 without gaps, so the member count from Enum.GetValues equals the array
    ''' length and each member is a valid index.
    ''' </summary>
    Private Enum ColorIndex As Integer
        Normal = 0
        WarnLo = 1
        WarnUp = 2
        FailLo = 3
        FailUp = 4
        Chart = 5
    End Enum

    Private Enum ScaleIndex As Integer
        [Offset] = 0
        Min = 1
        Max = 2
        DivS = 3
        DivL = 4
    End Enum

    Private Enum ThresholdIndex As Integer
        WarnLo = 0
        WarnUp = 1
        FailLo = 2
        FailUp = 3
    End Enum
#End Region

#Region "Common - Constructor"
    Public Sub New()
        ' Sizes each array from its enumeration's member count, so a new enumeration member grows
        ' its array automatically. Initialize must also assign it a default.
        Array.Resize(_Color, [Enum].GetValues(GetType(ColorIndex)).Length)
        Array.Resize(_Argb, [Enum].GetValues(GetType(ColorIndex)).Length)
        Array.Resize(_Scale, [Enum].GetValues(GetType(ScaleIndex)).Length)
        Array.Resize(_Threshold, [Enum].GetValues(GetType(ThresholdIndex)).Length)
        Initialize()
    End Sub
#End Region

#Region "Common - Properties"
    <XmlIgnore()>
    Default Public ReadOnly Property DrawingColor(DrawingValue As Double, WithEqual As Boolean) As Color
        Get
            Return GetDrawingColor(DrawingValue, WithEqual)
        End Get
    End Property

    <XmlIgnore()>
    Public Property ColorNormal As Color
        Get
            Return _Color(ColorIndex.Normal)
        End Get
        Set(Value As Color)
            ' The Color setters also store the ARGB string, so the serialized form follows the
            ' change.
            _Color(ColorIndex.Normal) = Value
            _Argb(ColorIndex.Normal) = Defined.GetArgb(Value)
        End Set
    End Property

    <XmlIgnore()>
    Public Property ColorLowerWarning As Color
        Get
            Return _Color(ColorIndex.WarnLo)
        End Get
        Set(Value As Color)
            _Color(ColorIndex.WarnLo) = Value
            _Argb(ColorIndex.WarnLo) = Defined.GetArgb(Value)
        End Set
    End Property

    <XmlIgnore()>
    Public Property ColorUpperWarning As Color
        Get
            Return _Color(ColorIndex.WarnUp)
        End Get
        Set(Value As Color)
            _Color(ColorIndex.WarnUp) = Value
            _Argb(ColorIndex.WarnUp) = Defined.GetArgb(Value)
        End Set
    End Property

    <XmlIgnore()>
    Public Property ColorLowerFailure As Color
        Get
            Return _Color(ColorIndex.FailLo)
        End Get
        Set(Value As Color)
            _Color(ColorIndex.FailLo) = Value
            _Argb(ColorIndex.FailLo) = Defined.GetArgb(Value)
        End Set
    End Property

    <XmlIgnore()>
    Public Property ColorUpperFailure As Color
        Get
            Return _Color(ColorIndex.FailUp)
        End Get
        Set(Value As Color)
            _Color(ColorIndex.FailUp) = Value
            _Argb(ColorIndex.FailUp) = Defined.GetArgb(Value)
        End Set
    End Property

    <XmlIgnore()>
    Public Property ColorChart As Color
        Get
            Return _Color(ColorIndex.Chart)
        End Get
        Set(Value As Color)
            _Color(ColorIndex.Chart) = Value
            _Argb(ColorIndex.Chart) = Defined.GetArgb(Value)
        End Set
    End Property

    <DefaultValue(_DEF_ARGB_NOR)>
    Public Property ArgbNormal As String
        Get
            Return _Argb(ColorIndex.Normal)
        End Get
        Set(Value As String)
            ' Setting the string also converts it into _Color through Defined.GetColor; this is
            ' how deserialized strings become usable colours.
            _Argb(ColorIndex.Normal) = Value
            _Color(ColorIndex.Normal) = Defined.GetColor(Value)
        End Set
    End Property

    <DefaultValue(_DEF_ARGB_WARN_LO)>
    Public Property ArgbLowerWarning As String
        Get
            Return _Argb(ColorIndex.WarnLo)
        End Get
        Set(Value As String)
            _Argb(ColorIndex.WarnLo) = Value
            _Color(ColorIndex.WarnLo) = Defined.GetColor(Value)
        End Set
    End Property

    <DefaultValue(_DEF_ARGB_WARN_UP)>
    Public Property ArgbUpperWarning As String
        Get
            Return _Argb(ColorIndex.WarnUp)
        End Get
        Set(Value As String)
            _Argb(ColorIndex.WarnUp) = Value
            _Color(ColorIndex.WarnUp) = Defined.GetColor(Value)
        End Set
    End Property

    <DefaultValue(_DEF_ARGB_FAIL_LO)>
    Public Property ArgbLowerFailure As String
        Get
            Return _Argb(ColorIndex.FailLo)
        End Get
        Set(Value As String)
            _Argb(ColorIndex.FailLo) = Value
            _Color(ColorIndex.FailLo) = Defined.GetColor(Value)
        End Set
    End Property

    <DefaultValue(_DEF_ARGB_FAIL_UP)>
    Public Property ArgbUpperFailure As String
        Get
            Return _Argb(ColorIndex.FailUp)
        End Get
        Set(Value As String)
            _Argb(ColorIndex.FailUp) = Value
            _Color(ColorIndex.FailUp) = Defined.GetColor(Value)
        End Set
    End Property

    <DefaultValue(_DEF_ARGB_CHART)>
    Public Property ArgbChart As String
        Get
            Return _Argb(ColorIndex.Chart)
        End Get
        Set(Value As String)
            _Argb(ColorIndex.Chart) = Value
            _Color(ColorIndex.Chart) = Defined.GetColor(Value)
        End Set
    End Property

    <DefaultValue(_DEF_SC_OFFSET)>
    Public Property ScaleOffset As Double
        Get
            Return _Scale(ScaleIndex.Offset)
        End Get
        Set(Value As Double)
            ' Scale values are stored as given, with no check that the minimum is below the
            ' maximum or that the divisions are positive.
            _Scale(ScaleIndex.Offset) = Value
        End Set
    End Property

    <DefaultValue(_DEF_SC_MIN)>
    Public Property ScaleMinimum As Double
        Get
            Return _Scale(ScaleIndex.Min)
        End Get
        Set(Value As Double)
            _Scale(ScaleIndex.Min) = Value
        End Set
    End Property

    <DefaultValue(_DEF_SC_MAX)>
    Public Property ScaleMaximum As Double
        Get
            Return _Scale(ScaleIndex.Max)
        End Get
        Set(Value As Double)
            _Scale(ScaleIndex.Max) = Value
        End Set
    End Property

    <DefaultValue(_DEF_SC_DIV_S)>
    Public Property ScaleSmallDivided As Double
        Get
            Return _Scale(ScaleIndex.DivS)
        End Get
        Set(Value As Double)
            _Scale(ScaleIndex.DivS) = Value
        End Set
    End Property

    <DefaultValue(_DEF_SC_DIV_L)>
    Public Property ScaleLargeDivided As Double
        Get
            Return _Scale(ScaleIndex.DivL)
        End Get
        Set(Value As Double)
            _Scale(ScaleIndex.DivL) = Value
        End Set
    End Property

    <DefaultValue(_DEF_THR_WARN_LO)>
    Public Property ThresholdLowerWarning As Double
        Get
            Return _Threshold(ThresholdIndex.WarnLo)
        End Get
        Set(Value As Double)
            ' Thresholds are stored without checks against each other. Because GetDrawingColor
            ' tests the upper thresholds first, a lower threshold is reached only for values not
            ' beyond either upper one.
            _Threshold(ThresholdIndex.WarnLo) = Value
        End Set
    End Property

    <DefaultValue(_DEF_THR_WARN_UP)>
    Public Property ThresholdUpperWarning As Double
        Get
            Return _Threshold(ThresholdIndex.WarnUp)
        End Get
        Set(Value As Double)
            _Threshold(ThresholdIndex.WarnUp) = Value
        End Set
    End Property

    <DefaultValue(_DEF_THR_FAIL_LO)>
    Public Property ThresholdLowerFailure As Double
        Get
            Return _Threshold(ThresholdIndex.FailLo)
        End Get
        Set(Value As Double)
            _Threshold(ThresholdIndex.FailLo) = Value
        End Set
    End Property

    <DefaultValue(_DEF_THR_FAIL_UP)>
    Public Property ThresholdUpperFailure As Double
        Get
            Return _Threshold(ThresholdIndex.FailUp)
        End Get
        Set(Value As Double)
            _Threshold(ThresholdIndex.FailUp) = Value
        End Set
    End Property
#End Region

#Region "Common - Methods"
    Public Sub Initialize()
        _Argb(ColorIndex.Normal) = _DEF_ARGB_NOR
        _Argb(ColorIndex.WarnLo) = _DEF_ARGB_WARN_LO
        _Argb(ColorIndex.WarnUp) = _DEF_ARGB_WARN_UP
        _Argb(ColorIndex.FailLo) = _DEF_ARGB_FAIL_LO
        _Argb(ColorIndex.FailUp) = _DEF_ARGB_FAIL_UP
        _Argb(ColorIndex.Chart) = _DEF_ARGB_CHART
        _Scale(ScaleIndex.Offset) = _DEF_SC_OFFSET
        _Scale(ScaleIndex.Min) = _DEF_SC_MIN
        _Scale(ScaleIndex.Max) = _DEF_SC_MAX
        _Scale(ScaleIndex.DivS) = _DEF_SC_DIV_S
        _Scale(ScaleIndex.DivL) = _DEF_SC_DIV_L
        _Threshold(ThresholdIndex.WarnLo) = _DEF_THR_WARN_LO
        _Threshold(ThresholdIndex.WarnUp) = _DEF_THR_WARN_UP
        _Threshold(ThresholdIndex.FailLo) = _DEF_THR_FAIL_LO
        _Threshold(ThresholdIndex.FailUp) = _DEF_THR_FAIL_UP
        ' Rebuilds every Color from the ARGB strings just assigned, bringing both arrays into
        ' step.
        Dim cnt As Integer = 0
        For cnt = 0 To [Enum].GetValues(GetType(ColorIndex)).Length - 1
            _Color(cnt) = Defined.GetColor(_Argb(cnt))
        Next
    End Sub

    ''' <summary>
    ''' Tests in a fixed order and takes the first match: upper failure, upper warning, lower
    ''' failure, lower warning, else normal. Example with FailLo 0, WarnLo 10, WarnUp 90 and FailUp
    ''' 100: 95 gives upper warning and 5 gives lower warning. A value of exactly 100 gives upper
    ''' warning when WithEqual is False, but upper failure when it is True.
    ''' </summary>
    Private Function GetDrawingColor(DrawingValue As Double, WithEqual As Boolean) As Color
        ' Transparent is only a starting value; both Select blocks end in Case Else, so one
        ' configured colour is always returned.
        Dim NewColor As Color = Color.Transparent
        If Not WithEqual Then
            Select Case DrawingValue
                Case Is > _Threshold(ThresholdIndex.FailUp)
                    NewColor = _Color(ColorIndex.FailUp)
                Case Is > _Threshold(ThresholdIndex.WarnUp)
                    NewColor = _Color(ColorIndex.WarnUp)
                Case Is < _Threshold(ThresholdIndex.FailLo)
                    NewColor = _Color(ColorIndex.FailLo)
                Case Is < _Threshold(ThresholdIndex.WarnLo)
                    NewColor = _Color(ColorIndex.WarnLo)
                Case Else
                    NewColor = _Color(ColorIndex.Normal)
            End Select
        Else
            ' Inclusive comparisons. With every threshold at its zero default, a value of 0
            ' returns the upper failure colour here, but the normal colour in the strict branch.
            Select Case DrawingValue
                Case Is >= _Threshold(ThresholdIndex.FailUp)
                    NewColor = _Color(ColorIndex.FailUp)
                Case Is >= _Threshold(ThresholdIndex.WarnUp)
                    NewColor = _Color(ColorIndex.WarnUp)
                Case Is <= _Threshold(ThresholdIndex.FailLo)
                    NewColor = _Color(ColorIndex.FailLo)
                Case Is <= _Threshold(ThresholdIndex.WarnLo)
                    NewColor = _Color(ColorIndex.WarnLo)
                Case Else
                    NewColor = _Color(ColorIndex.Normal)
            End Select
        End If
        Return NewColor
    End Function
#End Region
End Class
End Namespace

' Holds a speed in hertz and compares it, in hertz or revolutions per minute, against one or more
' integer values; it also parses a speed setting and an on/off selection. SetCurrentSpeed or
' StoredValue fill _Hz, Unit selects the scale, and CompareSpeed converts the speed and applies
' the base operator. _Updated is stamped only when the comparison succeeds. SetSpeedSetting and
' SetSpeedSelectionSetting are independent parsers that store integers read back through
' SpeedSetting and SpeedSelectionSetting.
Namespace Sequence
Public Class SpeedItem
    Inherits VariableItem

    ''' <summary>
    ''' Accepted unit names; UnitIndex picks entries by position, so the order HZ then RPM must
    ''' stay.
    ''' </summary>
    Private Shared _UNIT_SPD() As String = {"HZ", "RPM"}

    ''' <summary>
    ''' Selection words indexed by SelectionCommandIndex; the stored selection is the index, OFF 0
    ''' and ON 1.
    ''' </summary>
    Private Shared _SPD_SEL() As String = {"OFF", "ON"}

    ''' <summary>
    ''' Speed always kept in hertz; StoredValue and Hz both read it, and Rpm multiplies it by 60.
    ''' </summary>
    Private _Hz As Double
    Private _Unit As String
    Private _SpdSet As Integer
    Private _SpdSelSet As Integer

#Region "Nested Types"
    Private Enum UnitIndex
        Hz = 0
        Rpm = 1
    End Enum

    Private Enum SelectionCommandIndex
        Off = 0
        [On] = 1
    End Enum
#End Region

#Region "Constructor"
    Public Sub New()
        Call Me.Initialize()
    End Sub

    Public Overloads Sub Initialize()
        MyBase.Initialize()
        Me._Hz = 0
        ' An empty unit makes CompareSpeed fail until Unit is assigned.
        Me._Unit = String.Empty

        Me._SpdSet = 0
        Me._SpdSelSet = 0
    End Sub
#End Region

#Region "Shared Properties"
    Public Shared ReadOnly Property UnitStrings() As String()
        Get
            Return _UNIT_SPD
        End Get
    End Property

    Public Shared ReadOnly Property SelectionCommandStrings() As String()
        Get
            Return _SPD_SEL
        End Get
    End Property
#End Region

#Region "Properties"
    Public Property StoredValue() As Double
        Get
            Return Me._Hz
        End Get
        Set(ByVal Value As Double)
            Me._Hz = Value
        End Set
    End Property

    Public Property Unit() As String
        Get
            Return Me._Unit
        End Get
        Set(ByVal Value As String)
            Me._Unit = Value
        End Set
    End Property

    Public ReadOnly Property Hz() As Double
        Get
            Return Me._Hz
        End Get
    End Property

    Public ReadOnly Property Rpm() As Double
        Get
            Return (Me._Hz * 60)
        End Get
    End Property

    Public ReadOnly Property ComparisonWithUnit() As String
        Get
            Return String.Format("{0}[{1}]", Me._Comparison, Me._Unit)
        End Get
    End Property

    Public ReadOnly Property SpeedSetting() As Integer
        Get
            Return Me._SpdSet
        End Get
    End Property

    Public ReadOnly Property SpeedSelectionSetting() As Integer
        Get
            Return Me._SpdSelSet
        End Get
    End Property
#End Region

#Region "Methods"
    Public Sub SetCurrentSpeed(ByVal Value As Double)
        Me._Hz = Value
    End Sub

    Public Function CompareSpeed(ByRef Result As Boolean) As Boolean
        If String.IsNullOrEmpty(Me._Unit) Then
            Result = False
            Return False
        End If

        ' Unit is matched ignoring case, so "rpm" and "Hz" are both accepted.
        If (Array.IndexOf(_UNIT_SPD, Me._Unit.ToUpper) = -1) Then
            Result = False
            Return False
        End If

        Dim Split() As String = Me._Comparison.Split(Defined.CharCode.VerticalBar)

        Dim Value() As Integer = Nothing

        Array.Resize(Value, Split.Length)

        Dim I As Integer

        ' Every token must parse as an integer, so a fractional limit such as "12.5" fails the
        ' whole comparison.
        For I = 0 To (Split.Length - 1)
            Value(I) = 0

            If Not Integer.TryParse(Split(I), Value(I)) Then
                Result = False
                Return False
            End If
        Next

        Dim Comp As Double = Me._Hz

        ' Example: 25 Hz with unit RPM compares as 1500, so "1500|1800" matches under index 0 or
        ' 1. Equality is exact on a Double, so a fractional speed only satisfies the ordering
        ' operators.
        If (Me._Unit.ToUpper = _UNIT_SPD(UnitIndex.Rpm).ToUpper) Then
            Comp = (Me._Hz * 60)
        End If

        Me._Result = False

        Select Case Me._Operator
            Case ComparisonOperator.Values(0), ComparisonOperator.Values(1)
                For I = 0 To (Value.Length - 1)
                    If (Comp = Value(I)) Then
                        Me._Result = True

                        Exit For
                    End If
                Next

            ' Index 2, 3 or 4 is the inverse: true only when the speed equals none of the listed
            ' values.
            Case ComparisonOperator.Values(2), ComparisonOperator.Values(4), ComparisonOperator.Values(3)
                Me._Result = True

                For I = 0 To (Value.Length - 1)
                    If (Comp = Value(I)) Then
                        Me._Result = False

                        Exit For
                    End If
                Next

            ' Operators at index 5 and above compare against a single value; listing more than one
            ' makes the comparison fail.
            Case ComparisonOperator.Values(5)
                If (Value.Length <> 1) Then
                    Result = False

                    Return False
                End If

                Me._Result = (Comp > Value(0))

            Case ComparisonOperator.Values(7), ComparisonOperator.Values(6)
                If (Value.Length <> 1) Then
                    Result = False

                    Return False
                End If

                Me._Result = (Comp >= Value(0))

            Case ComparisonOperator.Values(9), ComparisonOperator.Values(8)
                If (Value.Length <> 1) Then
                    Result = False

                    Return False
                End If

                Me._Result = (Comp <= Value(0))

            Case ComparisonOperator.Values(10)
                If (Value.Length <> 1) Then
                    Result = False

                    Return False
                End If

                Me._Result = (Comp < Value(0))

            Case Else
                Result = False

                Return False

        End Select

        Me._Updated = DateTime.Now

        Result = Me._Result

        Return True
    End Function

    Public Function SetSpeedSetting(ByVal Arg As String) As Boolean
        If String.IsNullOrEmpty(Arg) Then
            Return False
        End If

        ' The argument format is "value:unit", for example "1500:RPM"; anything but exactly one
        ' colon is rejected.
        Dim VCont() As String = Arg.Split(Defined.CharCode.Colon)

        If (VCont.Length <> 2) Then
            Return False
        End If

        Dim Value As Integer = 0

        If Not Integer.TryParse(VCont(0), Value) Then
            Return False
        End If

        If String.IsNullOrEmpty(VCont(1)) Then
            Return False
        End If

        If (Array.IndexOf(_UNIT_SPD, VCont(1).ToUpper) = -1) Then
            Return False
        End If

        If (VCont(1).ToUpper = _UNIT_SPD(UnitIndex.Rpm).ToUpper) Then
            ' Integer division converts to hertz and truncates: 1500 RPM gives 25 and 59 RPM gives
            ' 0, before AdjustMinMax is applied with bounds 1 and 0xFFFF.
            Value = (Value \ 60)
        End If

        Me._SpdSet = Defined.Method.AdjustMinMax(Value, 1, &HFFFF, False)

        Return True
    End Function

    Public Function SetSpeedSelectionSetting(ByVal Arg As String) As Boolean
        If String.IsNullOrEmpty(Arg) Then
            Return False
        End If

        Dim Value As Integer = -1

        ' The match ignores case; any other word returns False and keeps the previous selection.
        Select Case Arg.ToUpper
            Case _SPD_SEL(SelectionCommandIndex.On).ToUpper
                Value = SelectionCommandIndex.On
            Case _SPD_SEL(SelectionCommandIndex.Off).ToUpper
                Value = SelectionCommandIndex.Off
            Case Else
                Return False
        End Select

        Me._SpdSelSet = Value

        Return True
    End Function

#End Region

End Class
End Namespace

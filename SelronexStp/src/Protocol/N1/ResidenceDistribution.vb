' Parses the reply to command "10107" into a data ID, four levels, a control minute counter, five
' minute counters, a maximum, a speed and time information, and derives each counter's share of
' the control counter. SetReadParamDataId fills the single read parameter with an Int08-width
' value. SetReadReceived requires a fixed 84-character data section and reads fields in wire
' order. It fills the level and counter arrays from the highest index downward and computes
' counter 0 instead of reading it. The constructor sizes the arrays once; Clear, run from the
' constructor and Initialize, replaces their elements.
Namespace Protocol.N1
    Public Class ResidenceDistribution
        Inherits Base.Frame

        Public Enum ParamIndex As Integer
            DataId = 0
        End Enum

        ''' <summary>
        ''' Number of levels; _Min has one slot more, with index 0 holding the remainder not covered
        ''' by indices 1 to 4.
        ''' </summary>
        Private Const _NUM_LV As Integer = 4
        Private Const _LEN_READ As Integer = 84

        Private _Id As Item.Int08Item
        Private _Lv() As Item.Int16Item
        Private _Ctrl As Item.Min32Item
        Private _Min() As Item.Min32Item
        Private _Max As Item.Int16Item
        Private _Spd As Item.SpeedItem
        Private _TimeInfo As Item.TimeInfoItem

        Public Sub New()
            MyBase.InitializeCommand("10107")
            InitializeReadParamNum(1)

            ' Sized once here. Clear refills these same arrays, so array references stay valid
            ' across Initialize while element references do not.
            Array.Resize(_Lv, _NUM_LV)
            Array.Resize(_Min, _NUM_LV + 1)

            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public ReadOnly Property ID As Item.Int08Item
            Get
                Return _Id
            End Get
        End Property

        Public ReadOnly Property Level As Item.Int16Item()
            Get
                Return _Lv
            End Get
        End Property

        Public ReadOnly Property MinuteCounter As Item.Min32Item()
            Get
                Return _Min
            End Get
        End Property

        Public ReadOnly Property CtrlMinuteCounter As Item.Min32Item
            Get
                Return _Ctrl
            End Get
        End Property

        ''' <summary>
        ''' Returns the same array as MinuteCounter.
        ''' </summary>
        Public ReadOnly Property LevelMinuteCounter As Item.Min32Item()
            Get
                Return _Min
            End Get
        End Property

        Public ReadOnly Property Maximum As Item.Int16Item
            Get
                Return _Max
            End Get
        End Property

        Public ReadOnly Property Speed As Item.SpeedItem
            Get
                Return _Spd
            End Get
        End Property

        Public ReadOnly Property TimeInfo As Item.TimeInfoItem
            Get
                Return _TimeInfo
            End Get
        End Property

        ''' <summary>
        ''' Divides each of the five counters by the control counter into a new array, e.g. 250 of
        ''' 1000 minutes gives 0.25. A zero control counter returns five zeros instead of dividing.
        ''' </summary>
        Public ReadOnly Property Ratio() As Double()
            Get
                Dim rtn() As Double = Nothing
                Array.Resize(rtn, _NUM_LV + 1)

                Dim totalMin As UInt32 = _Ctrl.UInt32
                If totalMin = 0 Then
                    Return rtn
                End If

                For idx As Integer = 0 To rtn.Length - 1
                    rtn(idx) = CDbl(_Min(idx).UInt32) / CDbl(totalMin)
                Next

                Return rtn
            End Get
        End Property

        Public Overrides Sub Initialize()
            MyBase.Initialize()

            Clear()
        End Sub

        Private Sub Clear()
            _Id = New Item.Int08Item(1.0, Item.CalcIndex.None)
            For idx As Integer = 0 To _Lv.Length - 1
                _Lv(idx) = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            Next
            _Ctrl = New Item.Min32Item(1.0, Item.CalcIndex.None)
            ' The inclusive upper bound covers all five counter slots.
            For idx As Integer = 0 To _NUM_LV
                _Min(idx) = New Item.Min32Item(1.0, Item.CalcIndex.None)
            Next
            _Spd = New Item.SpeedItem(10.0, Item.CalcIndex.Divide)
            _Max = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _TimeInfo = New Item.TimeInfoItem
        End Sub

        Public Sub SetReadParamDataId(ByVal Value As Integer)
            SetReadParam(ParamIndex.DataId, Value, Item.Int08Item.Length)
        End Sub

        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then
                Return False
            ElseIf Value.StartsWith(Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            Dim idxDtStart As Integer = Me.WriteCommand.Length

            If Value.Length < idxDtStart + _LEN_READ Then
                Return False
            ElseIf Not Value.StartsWith(Me.StartWithReadCheck) Then
                Return False
            End If

            _CommData(0) = Value.Substring(idxDtStart)

            _Id.Set(Value.Substring(idxDtStart, Item.Int08Item.Length), True)
            idxDtStart += Item.Int08Item.Length

            ' Levels arrive highest index first, so the first field after the ID goes into _Lv(3).
            For idx As Integer = _Lv.Length - 1 To 0 Step -1
                _Lv(idx).Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
                idxDtStart += Item.Int16Item.Length
            Next
            _Ctrl.Set(Value.Substring(idxDtStart, Item.Int32Item.Length), True)
            idxDtStart += Item.Int32Item.Length
            Dim totalMin As UInt64 = 0
            ' Only counters 4 down to 1 are on the wire; their sum feeds the remainder stored in
            ' counter 0.
            For idx As Integer = _Min.Length - 1 To 1 Step -1
                _Min(idx).Set(Value.Substring(idxDtStart, Item.Int32Item.Length), True)
                totalMin += _Min(idx).Min
                idxDtStart += Item.Int32Item.Length
            Next
            ' Clamping keeps the subtraction below from going under zero, e.g. counters summing to
            ' 1200 against a control counter of 1000 leave _Min(0) at 0.
            If totalMin > _Ctrl.Min Then
                totalMin = _Ctrl.Min
            End If
            ' Counter 0 is the remainder, e.g. control 1000 with counters 100, 200, 300 and 150
            ' gives 250.
            _Min(0).Set(_Ctrl.Min - totalMin)
            _Max.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _Spd.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _TimeInfo.Set(Value.Substring(idxDtStart, Item.TimeInfoItem.Length))
            idxDtStart += Item.TimeInfoItem.Length

            Return True
        End Function

    End Class
End Namespace

' Parses the fixed-length reply to command "10105" into threshold items: disturbance and imbalance
' arrays sized by Item.Amb.Defined.NumAxis and NumVib, radial and axial Amb over-current, maximum
' and minimum rating speed, and three rating motor currents. It also holds set/reset pairs for
' power fail, over- and under-voltage and three overheat checks, two overspeed limits, a pump
' runtime limit and two damage limits. The constructor sizes the arrays once; Clear, run from the
' constructor and Initialize, fills every slot with a new item. SetReadReceived consumes fields
' through one advancing cursor, so the order of its Set calls is the wire layout.
Namespace Protocol.N1
    Public Class Threshold89
        Inherits Base.Frame

        ''' <summary>
        ''' Slot order in _RatingMtrCrnt. The parse loop fills slots from 0 upward, so these values
        ''' also set the wire order Accel, Normal, Brake. Reordering them swaps which field each
        ''' RatingMotorCurrent property returns. Adding a member enlarges the array and consumes one
        ''' more field, which shifts every field after it.
        ''' </summary>
        Private Enum MotorCurrentIndex As Integer
            Accel = 0
            Normal
            Brake
        End Enum

        ''' <summary>
        ''' Data length checked before any field is read. It has to match the total width the parse
        ''' consumes, which depends on NumAxis, NumVib and the enum size as well as the item
        ''' lengths. If the parse reads further than this, Substring throws instead of the method
        ''' returning False.
        ''' </summary>
        Private Const _LEN_READ As Integer = 132

        ''' <summary>
        ''' One disturbance item per axis, in wire order.
        ''' </summary>
        Private _Dist() As Item.Int16Item
        Private _Imb() As Item.Int16Item
        Private _AmbOvcRa As Item.Int16Item
        ''' <summary>
        ''' Declared Public, unlike its neighbours; AmbOverCurrentAxial returns the same object, and
        ''' Clear replaces it.
        ''' </summary>
        Public _AmbOvcAx As Item.Int16Item
        Private _RatingSpdMax As Item.SpeedItem
        Private _RatingSpdMin As Item.SpeedItem
        Private _RatingMtrCrnt() As Item.Int16Item
        ''' <summary>
        ''' The set and reset levels of each check are separate items with the same scaling.
        ''' </summary>
        Private _PwrFailSet As Item.Int16Item
        Private _PwrFailReset As Item.Int16Item
        Private _OverVoltSet As Item.Int16Item
        Private _OverVoltReset As Item.Int16Item
        Private _UnderVoltSet As Item.Int16Item
        Private _UnderVoltReset As Item.Int16Item
        Private _MtrOvhSet As Item.Int16Item
        Private _MtrOvhReset As Item.Int16Item
        Private _CtrlOvhSet As Item.Int16Item
        Private _CtrlOvhReset As Item.Int16Item
        Private _BaseOvhSet As Item.Int16Item
        Private _BaseOvhReset As Item.Int16Item
        ''' <summary>
        ''' Read at Int16Item width like the rating speeds, although typed SpeedItem.
        ''' </summary>
        Private _Ovs1 As Item.SpeedItem
        Private _Ovs2 As Item.SpeedItem
        ''' <summary>
        ''' The only field in this frame read at Int32Item width.
        ''' </summary>
        Private _PumpRumtime As Item.Int32Item
        Private _FirstDmg As Item.Int16Item
        Private _SecondDmg As Item.Int16Item

        Public Sub New()
            MyBase.InitializeCommand("10105")
            InitializeReadParamNum(0)
            InitializeWriteParamNum(0)

            ' The sizes fixed here drive both Clear, which creates one item per slot, and
            ' SetReadReceived, which reads one field per slot. Array references stay valid across
            ' Initialize while their elements are replaced.
            Array.Resize(_Dist, Item.Amb.Defined.NumAxis)
            Array.Resize(_Imb, Item.Amb.Defined.NumVib)
            ' Sized from the enum's member count, three with the current members, so indexing by
            ' MotorCurrentIndex always lands inside the array.
            Array.Resize(_RatingMtrCrnt, [Enum].GetValues(GetType(MotorCurrentIndex)).Length)

            Clear()
        End Sub

        ''' <summary>
        ''' Fixed data length after the WriteCommand-length prefix.
        ''' </summary>
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>
        ''' The private array itself is returned, one element per axis in wire order. Its elements
        ''' reflect the latest parsed reply until Initialize replaces them.
        ''' </summary>
        Public ReadOnly Property DisturbanceThreshold As Item.Int16Item()
            Get
                Return _Dist
            End Get
        End Property

        Public ReadOnly Property ImbalanceThreshold As Item.Int16Item()
            Get
                Return _Imb
            End Get
        End Property

        Public ReadOnly Property AmbOverCurrentRadial As Item.Int16Item
            Get
                Return _AmbOvcRa
            End Get
        End Property

        Public ReadOnly Property AmbOverCurrentAxial As Item.Int16Item
            Get
                Return _AmbOvcAx
            End Get
        End Property

        Public ReadOnly Property RatingSpeedMaximum As Item.SpeedItem
            Get
                Return _RatingSpdMax
            End Get
        End Property

        Public ReadOnly Property RatingSpeedMinimum As Item.SpeedItem
            Get
                Return _RatingSpdMin
            End Get
        End Property

        ''' <summary>
        ''' First of the three motor current fields in the reply.
        ''' </summary>
        Public ReadOnly Property RatingMotorCurrentAccel As Item.Int16Item
            Get
                Return _RatingMtrCrnt(MotorCurrentIndex.Accel)
            End Get
        End Property

        ''' <summary>
        ''' Second of the three motor current fields.
        ''' </summary>
        Public ReadOnly Property RatingMotorCurrentNormal As Item.Int16Item
            Get
                Return _RatingMtrCrnt(MotorCurrentIndex.Normal)
            End Get
        End Property

        ''' <summary>
        ''' Third and last motor current field, read just before the power fail pair.
        ''' </summary>
        Public ReadOnly Property RatingMotorCurrentBrake As Item.Int16Item
            Get
                Return _RatingMtrCrnt(MotorCurrentIndex.Brake)
            End Get
        End Property

        Public ReadOnly Property PowerFailSet As Item.Int16Item
            Get
                Return _PwrFailSet
            End Get
        End Property

        Public ReadOnly Property PowerFailReset As Item.Int16Item
            Get
                Return _PwrFailReset
            End Get
        End Property

        Public ReadOnly Property OverVoltageSet As Item.Int16Item
            Get
                Return _OverVoltSet
            End Get
        End Property

        Public ReadOnly Property OverVoltageReset As Item.Int16Item
            Get
                Return _OverVoltReset
            End Get
        End Property

        Public ReadOnly Property UnderVoltageSet As Item.Int16Item
            Get
                Return _UnderVoltSet
            End Get
        End Property

        Public ReadOnly Property UnderVoltageReset As Item.Int16Item
            Get
                Return _UnderVoltReset
            End Get
        End Property

        Public ReadOnly Property MotorOverheatSet As Item.Int16Item
            Get
                Return _MtrOvhSet
            End Get
        End Property

        Public ReadOnly Property MotorOverheatReset As Item.Int16Item
            Get
                Return _MtrOvhReset
            End Get
        End Property

        Public ReadOnly Property CtrlOverheatSet As Item.Int16Item
            Get
                Return _CtrlOvhSet
            End Get
        End Property

        Public ReadOnly Property CtrlOverheatReset As Item.Int16Item
            Get
                Return _CtrlOvhReset
            End Get
        End Property

        Public ReadOnly Property BaseOverheatSet As Item.Int16Item
            Get
                Return _BaseOvhSet
            End Get
        End Property

        Public ReadOnly Property BaseOverheatReset As Item.Int16Item
            Get
                Return _BaseOvhReset
            End Get
        End Property

        Public ReadOnly Property Overspeed1Threshold As Item.SpeedItem
            Get
                Return _Ovs1
            End Get
        End Property

        Public ReadOnly Property Overspeed2Threshold As Item.SpeedItem
            Get
                Return _Ovs2
            End Get
        End Property

        Public ReadOnly Property PumpRumtimeThreshold As Item.Int32Item
            Get
                Return _PumpRumtime
            End Get
        End Property

        Public ReadOnly Property FirstDamageThresold As Item.Int16Item
            Get
                Return _FirstDmg
            End Get
        End Property

        Public ReadOnly Property SecondDamageThresold As Item.Int16Item
            Get
                Return _SecondDmg
            End Get
        End Property

        ''' <summary>
        ''' Runs the base initialization, then Clear replaces every item so values from earlier
        ''' replies are gone.
        ''' </summary>
        Public Overrides Sub Initialize()
            MyBase.Initialize()

            Clear()
        End Sub

        ''' <summary>
        ''' Creates one item per field. Amb over-current, rating speed, motor current, power fail,
        ''' voltage and overspeed items use factor 10.0 with CalcIndex.Divide. Disturbance,
        ''' imbalance, overheat, runtime and damage items use 1.0 with CalcIndex.None. Changing a
        ''' factor alters how a raw field maps to the item's value, not how many characters
        ''' SetReadReceived reads.
        ''' </summary>
        Private Sub Clear()
            For idx As Integer = 0 To _Dist.Length - 1
                _Dist(idx) = New Item.Int16Item(1.0, Item.CalcIndex.None)
            Next
            For idx As Integer = 0 To _Imb.Length - 1
                _Imb(idx) = New Item.Int16Item(1.0, Item.CalcIndex.None)
            Next
            _AmbOvcRa = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _AmbOvcAx = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _RatingSpdMax = New Item.SpeedItem(10.0, Item.CalcIndex.Divide)
            _RatingSpdMin = New Item.SpeedItem(10.0, Item.CalcIndex.Divide)
            For idx As Integer = 0 To _RatingMtrCrnt.Length - 1
                _RatingMtrCrnt(idx) = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            Next
            _PwrFailSet = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _PwrFailReset = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _OverVoltSet = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _OverVoltReset = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _UnderVoltSet = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _UnderVoltReset = New Item.Int16Item(10.0, Item.CalcIndex.Divide)
            _MtrOvhSet = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _MtrOvhReset = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _CtrlOvhSet = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _CtrlOvhReset = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _BaseOvhSet = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _BaseOvhReset = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _Ovs1 = New Item.SpeedItem(10.0, Item.CalcIndex.Divide)
            _Ovs2 = New Item.SpeedItem(10.0, Item.CalcIndex.Divide)
            _PumpRumtime = New Item.Int32Item(1.0, Item.CalcIndex.None)
            _FirstDmg = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _SecondDmg = New Item.Int16Item(1.0, Item.CalcIndex.None)
        End Sub

        ''' <summary>
        ''' Returns True only after every field is parsed. Every False return happens before any
        ''' field is touched, so earlier values survive a rejected reply. With IsSetCommReceived
        ''' set, the raw reply is stored even if it is then rejected.
        ''' </summary>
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

            ' Fields start right after a prefix as long as WriteCommand, and the reply must also
            ' begin with StartWithReadCheck.
            Dim idxDtStart As Integer = Me.WriteCommand.Length

            If Value.Length < idxDtStart + _LEN_READ Then
                Return False
            ElseIf Not Value.StartsWith(Me.StartWithReadCheck) Then
                Return False
            End If

            ' Keeps everything after the prefix, including any characters beyond the 132 that are
            ' parsed.
            _CommData(0) = Value.Substring(idxDtStart)

            For idx As Integer = 0 To _Dist.Length - 1
                _Dist(idx).Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
                idxDtStart += Item.Int16Item.Length
            Next
            ' Imbalance values follow all the disturbance values, one per NumVib slot.
            For idx As Integer = 0 To _Imb.Length - 1
                _Imb(idx).Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
                idxDtStart += Item.Int16Item.Length
            Next
            _AmbOvcRa.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _AmbOvcAx.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            ' Rating speeds are read at Int16Item width although typed SpeedItem, maximum before
            ' minimum.
            _RatingSpdMax.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _RatingSpdMin.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            ' Fills Accel, Normal and Brake in enum order.
            For idx As Integer = 0 To _RatingMtrCrnt.Length - 1
                _RatingMtrCrnt(idx).Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
                idxDtStart += Item.Int16Item.Length
            Next
            ' From here to the base overheat reset, the fields alternate set and reset, twelve
            ' fields in all.
            _PwrFailSet.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _PwrFailReset.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _OverVoltSet.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _OverVoltReset.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _UnderVoltSet.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _UnderVoltReset.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            ' The overheat pairs switch to 1.0/None scaling but keep the same Int16Item width.
            _MtrOvhSet.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _MtrOvhReset.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _CtrlOvhSet.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _CtrlOvhReset.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _BaseOvhSet.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _BaseOvhReset.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            ' Overspeed limits, first then second, at Int16Item width.
            _Ovs1.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            _Ovs2.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            ' The runtime limit takes a wider field, so the two damage fields start
            ' Int32Item.Length characters later.
            _PumpRumtime.Set(Value.Substring(idxDtStart, Item.Int32Item.Length), True)
            idxDtStart += Item.Int32Item.Length
            _FirstDmg.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length
            ' Last field of the frame.
            _SecondDmg.Set(Value.Substring(idxDtStart, Item.Int16Item.Length), True)
            idxDtStart += Item.Int16Item.Length

            Return True
        End Function

    End Class
End Namespace

' Holds per-axis loop gain, adjust and movable range, plus two status words, with read handle 40
' and write handle 168. The constructor and Initialize build the arrays through Clear and then set
' full-scale values, which only the movable-range items use: radial for slots 0 to 3 and axial for
' slot 4. Callers stage new values with SetWriteParamGain and SetWriteParamAdjust, which write to
' the same item indexes the read layout uses, and then call ApplyWriteParam to send the gain and
' adjust blocks. SetReadValues fills gain and adjust from raw fixed-point words and movable range
' through the full-scale items.
Namespace Protocol.AmbHandle
    Public Class TuningSetting
        Inherits Protocol.AmbHandle.Base
        ' 0xa8    r/w 7,8     Axis Targets

        ' ReadHandle = 40
        ' WriteHandle = 168
        Sub New()
            ' ReadHandle
            InitializeReadHandle(Convert.ToByte(40))
            ' WriteHandle
            InitializeWriteHandle(Convert.ToByte(168))

            ' Status
            Array.Resize(_St, _NUM_ST)

            ' Gain / Adjust / Movable Range
            Array.Resize(_Gain, Item.Amb.Defined.NumAxis)
            Array.Resize(_Adj, Item.Amb.Defined.NumAxis)
            Array.Resize(_Mr, Item.Amb.Defined.NumAxis)

            ' Clear must come before the SetFsv calls, because after Array.Resize the elements are
            ' Nothing and the Fsv assignments would throw.
            Clear()

            ' *< in case that once used SetFsvPostion..() in user program >*
            SetFsvPositionRadial(0)
            SetFsvPositionAxial(0)
            '*<***********************************************************>*
        End Sub
        Private Const _NUM_ST As Integer = 2
        ' *< Read: Full Scale Value Position  >*
        ' Radial
        Private _FsvPosRa As Short
        ReadOnly Property FsvPositionRadial As Short
            Get
                Return _FsvPosRa
            End Get
        End Property
        ' Axial
        Private _FsvPosAx As Short
        ReadOnly Property FsvPositionAxial As Short
            Get
                Return _FsvPosAx
            End Get
        End Property
        '*< Read: Status >*
        Private _St() As Item.Int16Item ' Index = 0,1
        ReadOnly Property Status As Item.Int16Item()
            Get
                Return _St
            End Get
        End Property
        '*< Read: Loop Gain >*
        Private _Gain() As Item.QnFormat16Item
        ReadOnly Property Gain As Item.QnFormat16Item()
            Get
                Return _Gain
            End Get
        End Property
        '*< Read: Adjust >*
        Private _Adj() As Item.QnFormat16Item
        ReadOnly Property Adjust As Item.QnFormat16Item()
            Get
                Return _Adj
            End Get
        End Property
        '*< Read: Movable Range >*
        Private _Mr() As Item.FsvRequired16Item
        ReadOnly Property MovableRange As Item.FsvRequired16Item()
            Get
                Return _Mr
            End Get
        End Property
        '*< Enum: Index of ReceivedWordData and WriteParamWordData >*
        Private Enum ItemIndex As Integer
            ' Word 0
            St0 = 0
            ' Word 1
            GainXh
            GainYh
            GainXb
            GainYb
            GainZ
            ' Word 2
            AdjXh
            AdjYh
            AdjXb
            AdjYb
            AdjZ
            ' Word 3
            MrXh
            MrYh
            MrXb
            MrYb
            MrZ
            ' Word 4
            St1 = 17
            ' Word 5
        End Enum

        '*< Method: Initialize >*
        Public Shadows Sub Initialize()
            MyBase.Initialize()

            Clear()

            '*< in case that once used SetFsvPostion..() in user program >*
            SetFsvPositionRadial(0)
            SetFsvPositionAxial(0)
            '*<***********************************************************>*
        End Sub
        Private Shadows Sub Clear()
            MyBase.Clear()

            ' Status
            For i As Integer = 0 To _St.Length - 1
                _St(i) = New Item.Int16Item(1, Item.CalcIndex.None)
            Next
            ' Gain
            For i As Integer = 0 To _Gain.Length - 1
                ' Gain uses Q14 and Adjust uses Q15, both 16 bits wide. The Double setters read
                ' the exponent and bit length back from these items, so changing the format here
                ' changes how percentages are encoded.
                _Gain(i) = New Item.QnFormat16Item(Item.QnFormatIndex.Q14, 16)
            Next
            ' Adjust
            For i As Integer = 0 To _Adj.Length - 1
                _Adj(i) = New Item.QnFormat16Item(Item.QnFormatIndex.Q15, 16)
            Next
            ' Movable Range
            For i As Integer = 0 To _Mr.Length - 1
                ' Only the movable-range items carry a full-scale value; gain and adjust are
                ' unaffected by SetFsvPosition calls.
                _Mr(i) = New Item.FsvRequired16Item(1, Item.CalcIndex.None, 0)
            Next
        End Sub

        '*< Method: SetFsvPostion..() >*
        ' SetFsvPositionRadial()
        Public Sub SetFsvPositionRadial(Optional Fsv As Short = 0)
            ' Zero, the default argument, loads Scale.DefaultFsvPositionRadial, so 0 can never be
            ' stored as a full-scale value.
            If Fsv = 0 Then
                Fsv = Scale.DefaultFsvPositionRadial
            End If
            _FsvPosRa = Fsv
            ' Movable Range (x2)
            _Mr(0).Fsv = _FsvPosRa
            ' Slots 0 to 3 are the four radial axes; the axial slot 4 is set by
            ' SetFsvPositionAxial.
            _Mr(1).Fsv = _FsvPosRa
            _Mr(2).Fsv = _FsvPosRa
            _Mr(3).Fsv = _FsvPosRa
        End Sub
        ' SetFsvPositionAxial()
        Public Sub SetFsvPositionAxial(Optional Fsv As Short = 0)
            If Fsv = 0 Then
                Fsv = Scale.DefaultFsvPositionAxial
            End If
            _FsvPosAx = Fsv
            ' Movable Range (x1)
            _Mr(4).Fsv = _FsvPosAx
        End Sub

        '*< Method: SetWriteParamXXX() >*
        ' Gain
        Public Sub SetWriteParamGain(ByVal Index As Integer, ByVal Value As Short)
            ' Index must lie between 0 and NumAxis - 1, and anything else throws a plain
            ' Exception. The raw value goes to item 1 + Index; for example, Index 2 writes item 3
            ' (GainXb).
            If Index > -1 AndAlso Index < Item.Amb.Defined.NumAxis Then
                SetWriteParam(1 + Index, Value, Item.Int16Item.Length)
            Else
                Throw New Exception
            End If
        End Sub
        Public Sub SetWriteParamGain(ByVal Index As Integer, ByVal Value As Double)
            If Index > -1 AndAlso Index < Item.Amb.Defined.NumAxis Then
                Dim e As Integer = _Gain(Index).Exponent
                Dim b As Integer = _Gain(Index).BitLength
                ' Value is treated as a percentage and converted with the target item's own
                ' exponent and bit length, which for gain is Q14 at 16 bits.
                Dim v As Short = Conv.Calc.PercentToQnFromat16(Value, e, b)
                SetWriteParam(1 + Index, v, Item.Int16Item.Length)
            Else
                Throw New Exception
            End If
        End Sub
        ' Adjust
        Public Sub SetWriteParamAdjust(ByVal Index As Integer, ByVal Value As Short)
            If Index > -1 AndAlso Index < Item.Amb.Defined.NumAxis Then
                ' The adjust block begins at item 6; for example, Index 4 writes item 10 (AdjZ).
                SetWriteParam(6 + Index, Value.ToString, -1, False)
            Else
                Throw New Exception
            End If
        End Sub
        Public Sub SetWriteParamAdjust(ByVal Index As Integer, ByVal Value As Double)
            If Index > -1 AndAlso Index < Item.Amb.Defined.NumAxis Then
                Dim e As Integer = _Adj(Index).Exponent
                Dim b As Integer = _Adj(Index).BitLength
                ' Uses the Q15 format of the adjust item, so the same percentage encodes
                ' differently from a gain value.
                Dim v As Short = Conv.Calc.PercentToQnFromat16(Value, e, b)
                SetWriteParam(6 + Index, v, Item.Int16Item.Length)
            Else
                Throw New Exception
            End If
        End Sub

        '*< Method: ApplyWriteParam() >*
        Public Overloads Sub ApplyWriteParam()
            ' Starting at item 1 and spanning NumAxis * 2 items covers the gain block followed by
            ' the adjust block, which for five axes is items 1 to 10. Status and movable range are
            ' not included in the write.
            ApplyWriteParam(IndexBeginToBeWritten:=1, _
                            NumWordsToBeWritten:=Item.Amb.Defined.NumAxis * 2)
            '*<"Command for Status"                                              >*
            '*<"Gain Xh, Yh, Xb, Yb, Z"            and "Adjust Xh, Yh, Xb, Yb, Z">*
            '*<Write Command = "Parameter" + "Update Command for Status"         >*
            '*< Note >*
            '*< Upon "CNT Bit (="Update Command for Status")", command status of *>*
            '*< each axes specify or cancel the speicific axis as the "Target"   *>*
            '*< of each functions.                                               *>*
        End Sub

        '*< Method: Parse() >*
        Protected Overrides Sub SetReadValues()
            ' Status 0
            _St(0).Set(_WordData(1)(ItemIndex.St0).Signed)
            ' Status 1
            _St(1).Set(_WordData(1)(ItemIndex.St1).Signed)
            ' For each axis, i maps to words 1 + i, 6 + i and 11 + i. For example, i = 0 (Xh)
            ' reads GainXh from 1, AdjXh from 6 and MrXh from 11. Only the movable-range Set takes
            ' the second argument used by full-scale items.
            For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                ' Gain
                _Gain(i).Set(ReceivedWordData(1 + i).Signed)
                ' Adjust
                _Adj(i).Set(ReceivedWordData(6 + i).Signed)
                ' Movable Range
                _Mr(i).Set(ReceivedWordData(11 + i).Signed, 0)
            Next
        End Sub

    End Class
End Namespace

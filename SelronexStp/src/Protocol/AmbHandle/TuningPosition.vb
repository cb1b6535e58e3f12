' Decodes a read-only reply (read handle 43, no write handle) into two status words and, for each
' axis, a minimum, maximum and movable-range position. The constructor and Initialize both build
' the item arrays through Clear and then apply full-scale values: radial to slots 0 to 3 and axial
' to slot 4. SetReadValues copies each received word into its item using the offsets in ItemIndex.
' Full-scale values have to be reapplied after every Clear, because Clear replaces the item
' objects that hold them.
Namespace Protocol.AmbHandle
    Public Class TuningPosition
        Inherits Protocol.AmbHandle.Base
        ' 0xab    r   0       Axis Targets

        ' ReadHandle = 43
        Sub New()
            ' ReadHandle
            InitializeReadHandle(Convert.ToByte(43))

            ' Status
            Array.Resize(_St, _NUM_ST)

            ' Min / Max / Movable Range
            Array.Resize(_Min, Item.Amb.Defined.NumAxis)
            Array.Resize(_Max, Item.Amb.Defined.NumAxis)
            Array.Resize(_Mr, Item.Amb.Defined.NumAxis)

            ' Clear has to run before the SetFsv calls. After Array.Resize every element is
            ' Nothing, and the Fsv assignments would then throw a NullReferenceException.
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
        ''' <summary>
        ''' Returns the live array rather than a copy, so callers see the values from later parses.
        ''' </summary>
        ReadOnly Property Status As Item.Int16Item()
            Get
                Return _St
            End Get
        End Property
        '*< Read: Position Info Minimum  >*
        Private _Min() As Item.FsvRequired16Item
        ReadOnly Property Minimum As Item.FsvRequired16Item()
            Get
                Return _Min
            End Get
        End Property
        '*< Read: Position Info Maximum  >*
        Private _Max() As Item.FsvRequired16Item
        ReadOnly Property Maximum As Item.FsvRequired16Item()
            Get
                Return _Max
            End Get
        End Property
        '*< Read: Position Info Movable Range  >*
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
            MinXh
            MinYh
            MinXb
            MinYb
            MinZ
            ' Word 2
            MaxXh
            MaxYh
            MaxXb
            MaxYb
            MaxZ
            ' Word 3
            MrXh
            ''' <summary>
            ''' With five names per block, Minimum takes indexes 1 to 5, Maximum 6 to 10 and Movable
            ''' Range 11 to 15. Rsrvd16 lands on 16 and St1 on 17 by implicit numbering. The offsets
            ''' 1, 6 and 11 in SetReadValues depend on this layout.
            ''' </summary>
            MrYh
            MrXb
            MrYb
            MrZ
            ' Word 4
            Rsrvd16
            ' Word 5
            St1
            ' Word 6
        End Enum

        '*< Method: Initialize >*
        Public Shadows Sub Initialize()
            ' The method shadows rather than overrides, so a call made through a Base-typed
            ' reference runs only the base version and skips the rebuild and full-scale reset
            ' below.
            MyBase.Initialize()

            ' Clear creates new item objects, so any full-scale value set earlier is lost. The two
            ' calls after it restore the defaults.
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
                ' Clear leaves _FsvPosRa and _FsvPosAx alone; only the SetFsv methods change them.
                _St(i) = New Item.Int16Item(1, Item.CalcIndex.None)
            Next
            ' Min
            For i As Integer = 0 To _Min.Length - 1
                _Min(i) = New Item.FsvRequired16Item(1, Item.CalcIndex.None, 0)
            Next
            ' Max
            For i As Integer = 0 To _Max.Length - 1
                _Max(i) = New Item.FsvRequired16Item(1, Item.CalcIndex.None, 0)
            Next
            ' Movable Range
            For i As Integer = 0 To _Mr.Length - 1
                _Mr(i) = New Item.FsvRequired16Item(1, Item.CalcIndex.None, 0)
            Next
        End Sub
        ' SetFsvPositionRadial()
        Public Sub SetFsvPositionRadial(Optional Fsv As Short = 0)
            ' Zero, the default argument, selects Scale.DefaultFsvPositionRadial, so a full-scale
            ' value of 0 can never be stored.
            If Fsv = 0 Then
                Fsv = Scale.DefaultFsvPositionRadial
            End If
            _FsvPosRa = Fsv
            ' Min (x2)
            _Min(0).Fsv = _FsvPosRa
            ' Slots 0 to 3 match Xh, Yh, Xb and Yb in ItemIndex. All three arrays get the same
            ' radial value.
            _Min(1).Fsv = _FsvPosRa
            _Min(2).Fsv = _FsvPosRa
            _Min(3).Fsv = _FsvPosRa
            ' Max (x2)
            _Max(0).Fsv = _FsvPosRa
            _Max(1).Fsv = _FsvPosRa
            _Max(2).Fsv = _FsvPosRa
            _Max(3).Fsv = _FsvPosRa
            ' Movable Range (x2)
            _Mr(0).Fsv = _FsvPosRa
            _Mr(1).Fsv = _FsvPosRa
            _Mr(2).Fsv = _FsvPosRa
            _Mr(3).Fsv = _FsvPosRa
        End Sub
        ' SetFsvPositionAxial()
        Public Sub SetFsvPositionAxial(Optional Fsv As Short = 0)
            If Fsv = 0 Then
                Fsv = Scale.DefaultFsvPositionAxial
            End If
            ' Only slot 4 (Z) is axial, so the arrays need at least five elements or these
            ' assignments throw IndexOutOfRangeException.
            _FsvPosAx = Fsv
            ' Min (x1)
            _Min(4).Fsv = _FsvPosAx
            ' Max (x1)
            _Max(4).Fsv = _FsvPosAx
            ' Movable Range (x1)
            _Mr(4).Fsv = _FsvPosAx
        End Sub

        '*< Method: Parse() >*
        Protected Overrides Sub SetReadValues()
            ' Status 0
            _St(0).Set(_WordData(1)(ItemIndex.St0).Signed)
            ' Status 1
            _St(1).Set(_WordData(1)(ItemIndex.St1).Signed)
            ' Example: for i = 2 (Xb), Minimum comes from word 3, Maximum from word 8 and Movable
            ' Range from word 13, which match MinXb, MaxXb and MrXb. The status words are read
            ' from _WordData(1) through ItemIndex, while the per-axis values come from
            ' ReceivedWordData.
            For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                ' Minimum
                _Min(i).Set(ReceivedWordData(1 + i).Signed, 0)
                ' Maximum
                _Max(i).Set(ReceivedWordData(6 + i).Signed, 0)
                ' Movable Range
                _Mr(i).Set(ReceivedWordData(11 + i).Signed, 0)
            Next
        End Sub

    End Class
End Namespace

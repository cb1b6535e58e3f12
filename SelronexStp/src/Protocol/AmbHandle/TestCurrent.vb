Namespace Protocol.AmbHandle
    ''' <summary>
    ''' Test current handle, read as 42 and written as 170. Offset and command per axis are scaled
    ''' by the current full scale.
    ''' </summary>
    Public Class TestCurrent
        Inherits Protocol.AmbHandle.Base
        ' 0xaa    r/w 7,8     Test Current

        ' ReadHandle = 42
        ' WriteHandle = 170
        Sub New()
            ' ReadHandle
            InitializeReadHandle(Convert.ToByte(42))
            ' WriteHandle
            InitializeWriteHandle(Convert.ToByte(170))

            ' Status
            Array.Resize(_St, _NUM_ST)

            ' Offset / Command
            Array.Resize(_Offset, Item.Amb.Defined.NumAxis)
            Array.Resize(_Cmd, Item.Amb.Defined.NumAxis)

            ' Clear builds new offset and command items with Fsv 0, so SetFsvCurrent must follow
            ' it.
            Clear()

            '*< in case that once used SetFsvCurrent() in user program >*
            SetFsvCurrent(0)
            '*<*******************************************************>*
        End Sub
        Private Const _NUM_ST As Integer = 2
        ' *< Read: Full Scale Value Current >*
        Private _FsvCrnt As Short
        ReadOnly Property FullScaleValueCurrent As Short
            Get
                Return _FsvCrnt
            End Get
        End Property
        '*< Read: Status >*
        Private _St() As Item.Int16Item ' Index = 0,1
        ReadOnly Property Status As Item.Int16Item()
            Get
                Return _St
            End Get
        End Property
        '*< Read: Offset >*
        Private _Offset() As Item.FsvRequired16Item
        ReadOnly Property Offset As Item.FsvRequired16Item()
            Get
                Return _Offset
            End Get
        End Property
        '*< Read: Command >*
        Private _Cmd() As Item.FsvRequired16Item
        ReadOnly Property Command As Item.FsvRequired16Item()
            Get
                Return _Cmd
            End Get
        End Property
        '*< Enum: Index of ReceivedWordData and WriteParamWordData >*
        Private Enum ItemIndex As Integer
            ' Word 0
            St0 = 0
            ' Word 1
            OffsetXh
            OffsetYh
            OffsetXb
            OffsetYb
            OffsetZ
            ' Word 2
            CmdXh
            CmdYh
            CmdXb
            CmdYb
            ''' <summary>
            ''' Offset takes slots 1-5 and Command takes 6-10. St1 is pinned to 17, leaving 11-16
            ''' unnamed.
            ''' </summary>
            CmdZ
            ' Word 3
            St1 = 17
            ' Word 4
        End Enum

        '*< Method: Initialize >*
        Public Shadows Sub Initialize()
            MyBase.Initialize()

            ' Same order as the constructor: the full scale is reapplied after Clear creates fresh
            ' items.
            Clear()

            '*< in case that once used SetFsvCurrent() in user program >*
            SetFsvCurrent(0)
            '*<*******************************************************>*
        End Sub
        Private Shadows Sub Clear()
            MyBase.Clear()

            ' Status
            For i As Integer = 0 To _St.Length - 1
                _St(i) = New Item.Int16Item(1, Item.CalcIndex.None)
            Next
            ' Offset
            For i As Integer = 0 To _Offset.Length - 1
                _Offset(i) = New Item.FsvRequired16Item(1000, Item.CalcIndex.Divide, 0)
            Next
            ' Command
            For i As Integer = 0 To _Cmd.Length - 1
                _Cmd(i) = New Item.FsvRequired16Item(1000, Item.CalcIndex.Divide, 0)
            Next
        End Sub

        '*< Method: SetFsvCurrent() >*
        Public Sub SetFsvCurrent(Optional Fsv As Short = 0)
            If Fsv = 0 Then
                ' Zero selects Scale.DefaultFsvCurrent, so 0 is never kept as a full scale.
                Fsv = Scale.DefaultFsvCurrent
            End If
            _FsvCrnt = Fsv
            ' Offset
            For i As Integer = 0 To _Offset.Length - 1
                ' Offset and command on every axis share one current full scale.
                _Offset(i).Fsv = _FsvCrnt
            Next
            ' Command
            For i As Integer = 0 To _Cmd.Length - 1
                _Cmd(i).Fsv = _FsvCrnt
            Next
        End Sub

        '*< Method: SetWriteParamXXX() >*
        ' Offset
        Public Sub SetWriteParamOffset(ByVal Index As Item.Amb.Axis, ByVal Value As Short)
            If Index >= 0 AndAlso Index < Item.Amb.Defined.NumAxis Then
                ' The raw word goes straight into the write buffer at 1 + Index (OffsetXh onward).
                ' No conversion is applied, and ApplyWriteParam must still be called to send it.
                _WordData(0)(1 + Index).Set(Value)
            Else
                Throw New Exception
            End If
        End Sub
        ' Command
        Public Sub SetWriteParamCommand(ByVal Index As Item.Amb.Axis, ByVal Value As Short)
            If Index >= 0 AndAlso Index < Item.Amb.Defined.NumAxis Then
                ' Command slots start at 6 (CmdXh), directly after the five offset slots.
                _WordData(0)(6 + Index).Set(Value)
            Else
                Throw New Exception
            End If
        End Sub

        '*< Method: ApplyWriteParam() >*
        Public Overloads Sub ApplyWriteParam()
            ' Sends 2 x NumAxis words from slot 1, that is, the offset and command blocks. The
            ' status words are not part of the write.
            ApplyWriteParam(IndexBeginToBeWritten:=1, _
                            NumWordsToBeWritten:=Item.Amb.Defined.NumAxis * 2)
            '*<"Command for Status"                                              >*
            '*<"Offset Xh, Yh, Xb, Yb, Z"         and "Command Xh, Yh, Xb, Yb, Z">*
            '*<Write Command = "Parameter" + "Update Command for Status"         >*
            '*< Note >*
            '*< Upon "CNT Bit (="Update Command for Status")", command status of *>*
            '*< each axes specify or cancel the speicific axis as the "Target"   *>*
            '*< of each functions.                                               *>*
        End Sub

        '*< Method: Parse() >*
        Protected Overrides Sub SetReadValues()
            ' Status
            _St(0).Set(_WordData(1)(ItemIndex.St0).Signed)
            _St(1).Set(_WordData(1)(ItemIndex.St1).Signed)
            ' Offsets 1 and 6 match OffsetXh and CmdXh in ItemIndex.
            For i As Integer = 0 To Item.Amb.Defined.NumAxis - 1
                ' Offset
                _Offset(i).Set(_WordData(1)(1 + i).Signed, 0)
                ' Command
                _Cmd(i).Set(_WordData(1)(6 + i).Signed, 0)
            Next
            '*<If Fsv Request = "Disable(=0)", 0 (=transmission value after conversion>*
            '*<of "Sensor Value") is displayed.                                       >*
        End Sub

    End Class
End Namespace

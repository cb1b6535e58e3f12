' Stages and reads back a parameter set made of an address split into low and high words, a
' length, an increment and a command word. The SetWriteParam methods fill the base's first word
' buffer at positions 1 to 5, and ApplyWriteParam sends those five positions. SetReadValues and
' the properties read the second buffer, where the parameters sit at the same positions and the
' status words sit at positions 0 and 17.
Namespace Protocol.AmbHandle

    Public Class BaseDataSetting : Inherits Base

#Region "Constants"

        Private Const _ADDR_MIN As Integer = 0
        ''' <summary>
        ''' The largest accepted address, &amp;H3FFFFF, fits in 22 bits.
        ''' </summary>
        Private Const _ADDR_MAX As Integer = &H3FFFFF
        Private Const _NUM_ST As Integer = 2                    ' ステータス数

        Private Enum ItemIndex

            St0 = 0

            AddrLo = 1
            AddrHi = 2
            Len = 3
            Inc = 4
            Cmd = 5

            St1 = 17

        End Enum

        Private Enum CmdIndex

            Start = 0
            [Long] = 1

        End Enum

        Private Const _NUM_PRM_WRITE As Integer = 5

#End Region

#Region "Member fields"

        Private _St() As Item.Int16Item                 ' ステータス

#End Region

#Region "Constructor & finalizer"

        Public Sub New()

            ReDim Preserve _St(_NUM_ST - 1)

            Clear()

        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property Status() As Item.Int16Item()
            Get
                Return _St
            End Get
        End Property

        Public ReadOnly Property AddressLow() As Item.Int16Item
            Get
                Return _WordData(1)(1)
            End Get
        End Property

        Public ReadOnly Property AddressHigh() As Item.Int16Item
            Get
                Return _WordData(1)(2)
            End Get
        End Property

        Public ReadOnly Property Length() As Item.Int16Item
            Get
                Return _WordData(1)(3)
            End Get
        End Property

        Public ReadOnly Property Increment() As Item.Int16Item
            Get
                Return _WordData(1)(4)
            End Get
        End Property

        Public ReadOnly Property Command() As Item.Int16Item
            Get
                Return _WordData(1)(5)
            End Get
        End Property


#End Region

#Region "Methods"

        ''' <summary>
        ''' Initialize()メソッドはアプリ起動時にのみコールされる。
        ''' </summary>
        Public Shadows Sub Initialize()

            MyBase.Initialize()
            Clear()

        End Sub

        Private Sub Clear()

            MyBase.Clear()

            For i As Integer = 0 To _St.Length - 1
                _St(i) = New Item.Int16Item(1, Item.CalcIndex.None)
            Next

        End Sub

        Public Sub SetWriteParamAddress(Value As String)

            Dim v As String = String.Empty
            Dim iv As Integer = -1

            ' Parses the text as hex. When parsing fails, TryParse leaves iv at 0. Eight-digit
            ' text such as FFFFFFFF parses to a negative number, which the first case clamps to 0.
            Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, iv)

            Select Case iv

                Case Is < _ADDR_MIN

                    v = _ADDR_MIN.ToString("X8")

                ' Addresses that are too large are clamped, so 400000 becomes 003FFFFF.
                Case Is > _ADDR_MAX

                    v = _ADDR_MAX.ToString("X8")

                Case Else

                    v = iv.ToString("X8")

            End Select

            ' The eight-digit text is split. The high word at position 2 takes its leading
            ' characters, and the low word at position 1 takes the characters from offset 4. For
            ' example, 12345 becomes 00012345, whose front part goes high and whose tail goes low.
            _WordData(0)(2).Set(v.Substring(0, Item.Int16Item.Length), True)
            _WordData(0)(1).Set(v.Substring(4, Item.Int16Item.Length), True)

        End Sub

        Public Sub SetWriteParamLength(Value As Short)
            _WordData(0)(3).Set(Value)
        End Sub

        Public Sub SetWriteParamIncrement(Value As Short)
            _WordData(0)(4).Set(Value)
        End Sub

        Public Sub SetWriteParamCommand(ByVal IsLongWordAccess As Boolean)

            ' Bit 0 (value 1) always marks the start, and long-word access adds bit 1, giving 3
            ' instead of 1.
            Dim q As Int16 = CType(2 ^ CmdIndex.Start, Int16)
            If IsLongWordAccess Then _
                q += CType(2 ^ CmdIndex.[Long], Int16)
            _WordData(0)(5).Set(q)

        End Sub

        Public Overloads Sub ApplyWriteParam()
            ' Sends five items starting at position 1, which covers AddrLo through Cmd but not the
            ' status positions.
            ApplyWriteParam(1, _NUM_PRM_WRITE)
        End Sub

#End Region

#Region "implementing Base"

        Protected Overrides Sub SetReadValues()

            _St(0).Set(_WordData(1)(ItemIndex.St0).Signed)
            _St(1).Set(_WordData(1)(ItemIndex.St1).Signed)

        End Sub

#End Region

    End Class

End Namespace

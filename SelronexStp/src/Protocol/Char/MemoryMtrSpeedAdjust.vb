' Holds a one-byte adjust value and its check byte at a fixed memory address, where the check byte
' is &HFF Xor the value. SetWriteParamAdjust builds the two-byte hex payload with that check byte.
' SetReadReceived parses the reply, and IsAvailable compares the pair to decide whether the adjust
' text shows a number or "Uncertain".
Imports System.Text

Namespace Protocol.Char

    Public Class MemoryMtrSpeedAdjust
        Inherits Memory


#Region "Field"

        Private Const _LEN_READ As Integer = 4
        Private Const _LEN_WRITE As Integer = 4

        Private Const _ADDR As UInt32 = &HE07104UI

        Private _Adj As Item.Int08Item
        Private _Sum As Item.Int08Item
#End Region


#Region "Constructor"

        Public Sub New()
            Clear()
            InitializeReadParam()
            InitializeWriteParam()
        End Sub

#End Region


#Region "Property"

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property


        Public ReadOnly Property CombinedData() As String
            Get
                Dim sb As New StringBuilder
                sb.Append(_Adj.Hex)
                sb.Append(_Sum.Hex)
                Return sb.ToString()
            End Get
        End Property

        Public ReadOnly Property Adjust() As Item.Int08Item
            Get
                Return _Adj
            End Get
        End Property

        Public ReadOnly Property Checksum() As Item.Int08Item
            Get
                Return _Sum
            End Get
        End Property

        ''' <summary>
        ''' Example: an adjust of 25 (&amp;H19) is valid only with a check byte of &amp;HE6 (230).
        ''' </summary>
        Public ReadOnly Property IsAvailable() As Boolean
            Get
                Return (&HFF Xor _Adj.Int32) = _Sum.Int32
            End Get
        End Property

#End Region


#Region "Method"

        Public Overloads Sub Initialize()
            MyBase.Initialize()

            Clear()
            InitializeReadParam()
            InitializeWriteParam()
        End Sub

        Private Sub Clear()
            ' The factor 10 with Divide on _Adj pairs with the * 10 in the Double overload of
            ' SetWriteParamAdjust, while the check byte uses factor 1.
            _Adj = New Item.Int08Item(10, Item.CalcIndex.Divide)
            _Sum = New Item.Int08Item(1, Item.CalcIndex.None)
        End Sub

        Private Sub InitializeReadParam()
            ' One two-byte word at _ADDR holds the adjust byte and then the check byte, four hex
            ' characters as ReadLength and WriteLength give.
            MyBase.SetReadParamSize(1 * 2)
            MyBase.SetReadParamAddress(_ADDR)
        End Sub

        Private Sub InitializeWriteParam()
            MyBase.SetWriteParamSize(1 * 2)
            MyBase.SetWriteParamAddress(_ADDR)
        End Sub

        ''' <summary>
        ''' Example: Value 25 gives Sum 230 and buf "19E6". Value -5 formats as "FFFFFFFB" and its
        ''' Sum -252 as "FFFFFF04", so keeping the last two characters of each yields "FB04", only
        ''' the low bytes.
        ''' </summary>
        Public Sub SetWriteParamAdjust(ByVal Value As Integer)
            Dim buf As String = String.Empty
            Dim temp As String = String.Empty

            Dim Sum As Integer = &HFF Xor Value

            temp = Value.ToString("X2")
            buf &= temp.Substring(temp.Length - 2, 2)

            temp = Sum.ToString("X2")
            buf &= temp.Substring(temp.Length - 2, 2)

            MyBase.SetWriteParamData(buf)
        End Sub

        ''' <summary>
        ''' Convert.ToInt32 rounds halves to even, so 1.25 becomes 12. It throws OverflowException
        ''' if Value * 10 is outside the Int32 range.
        ''' </summary>
        Public Sub SetWriteParamAdjust(ByVal Value As Double)
            Dim adj As Integer = Convert.ToInt32(Value * 10)
            SetWriteParamAdjust(adj)
        End Sub

        Public Overrides Function SetReadReceived(ByVal Value As String, _
                Optional ByVal IsSetCommReceived As Boolean = _
                False) As Boolean

            If Not MyBase.SetReadReceived(Value, IsSetCommReceived) Then
                Return False
            End If

            Dim pos As Integer = 12

            _Adj.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length
            _Sum.Set(Value.Substring(pos, Item.Int08Item.Length), True)
            pos += Item.Int08Item.Length

            ' Sum must be parsed before this check because IsAvailable reads both items. Inside
            ' the With block, IsAvailable is this class's property, not a member of _Adj.
            With _Adj
                If IsAvailable Then
                    .ConvertedText = .SignedMagnified.ToString("F1")
                Else
                    .ConvertedText = "Uncertain"
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace

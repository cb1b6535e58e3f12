' Parses the reply to command "10106" into a count (Num) and a list of fixed-length PumpIdInfoItem
' entries (Info). The constructor and Initialize both call Clear, which gives fresh, empty state.
' SetReadReceived checks the reply and parses the count into a temporary item. It overwrites Num
' and Info only after confirming that the reply holds every declared entry.
Namespace Protocol.N1
    Public Class PumpIdTable
        Inherits Base.Frame

        Public Enum ParamIndex As Integer
            PumpId = 0
        End Enum

        ''' <summary>
        ''' Width of the count prefix that comes before the entries; a reply with zero entries
        ''' carries only this much data.
        ''' </summary>
        Private Const _LEN_READ_MIN As Integer = 4

        Private _Num As Item.Int16Item
        Private _Id As Generic.List(Of PumpIdInfoItem)

        Public Sub New()
            MyBase.InitializeCommand("10106")
            InitializeReadParamNum(0)
            InitializeWriteParamNum(0)

            Clear()
        End Sub

        ''' <summary>
        ''' Expected data length after the WriteCommand-length prefix, e.g. Num = 3 gives 4 + 3 ×
        ''' PumpIdInfoItem.Length characters.
        ''' </summary>
        Public Overloads Shared ReadOnly Property ReadLength(ByVal Num As Integer) As Integer
            Get
                Return _LEN_READ_MIN + PumpIdInfoItem.Length * Num
            End Get
        End Property

        Public ReadOnly Property Num As Item.Int16Item
            Get
                Return _Num
            End Get
        End Property

        ''' <summary>
        ''' Returns the live list. SetReadReceived empties and refills this instance, but Initialize
        ''' replaces it, so a reference held across Initialize goes stale.
        ''' </summary>
        Public ReadOnly Property Info As Generic.List(Of PumpIdInfoItem)
            Get
                Return _Id
            End Get
        End Property

        Public Overrides Sub Initialize()
            MyBase.Initialize()

            Clear()
        End Sub

        Private Sub Clear()
            _Num = New Item.Int16Item(1.0, Item.CalcIndex.None)
            _Id = New Generic.List(Of PumpIdInfoItem)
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

            If Value.Length < idxDtStart + _LEN_READ_MIN Then
                Return False
            ElseIf Not Value.StartsWith(Me.StartWithReadCheck) Then
                Return False
            End If

            ' Replaced here, before the entry-length check, so it changes even when that check
            ' fails.
            _CommData(0) = Value.Substring(idxDtStart)

            Dim countText As String = Value.Substring(idxDtStart, Item.Int16Item.Length)
            Dim countItem As New Item.Int16Item(1.0, Item.CalcIndex.None)
            countItem.Set(countText, True)
            idxDtStart += Item.Int16Item.Length

            Dim dataLen As Integer = PumpIdInfoItem.Length * countItem.Int32
            ' Entries can be checked only now that the count is known; a short reply returns False
            ' and leaves Num and Info untouched.
            If Value.Length < WriteCommand.Length + _LEN_READ_MIN + dataLen Then
                Return False
            End If

            _Num.Set(countText, True)

            _Id.Clear()
            For idx As Integer = 0 To _Num.Int32 - 1
                _Id.Add(New PumpIdInfoItem)
                _Id(idx).Set(Value.Substring(idxDtStart, PumpIdInfoItem.Length))
                idxDtStart += PumpIdInfoItem.Length
            Next

            Return True
        End Function

    End Class
End Namespace

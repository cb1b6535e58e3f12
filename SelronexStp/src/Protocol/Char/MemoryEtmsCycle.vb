' Holds three cycle-timing fields of one device memory block and maps them to and from the
' character strings the Memory base class handles. The constructor and Initialize build fresh
' items first, then point the read and write parameters at the same start address. SetReadReceived
' lets the base class accept the reply, then slices out the base time, the input period and the
' output period in that order. CombinedData joins their Hex forms in the same order, so the two
' must be changed together.
Namespace Protocol.Char
    Public Class MemoryEtmsCycle
        Inherits Memory

#Region " Constant declarations "
        ''' <summary>
        ''' The size parameters get half of this length: 8 \ 2 = 4, for both read and write.
        ''' </summary>
        Private Const _LEN_READ As Integer = 8 ' Read data length
        Private Const _LEN_WRITE As Integer = 8 ' Write data length
        Private Const _ADDR As UInt32 = &HE08000 ' &HE08000-&HE08007 (8)
#End Region

#Region " Variable declarations "
        ''' <summary>
        ''' Built with 10 and CalcIndex.Divide in Clear, while both periods use 1 and
        ''' CalcIndex.None.
        ''' </summary>
        Private _CycleBase As Item.Int16Item  ' Cycle Base Time (10[msec])
        Private _CycleInput As Item.Int08Item  ' Cycle Input Period (Base Time * This)
        Private _CycleOutput As Item.Int08Item  ' Cycle Output Period (Base Time * This)
#End Region

#Region " Constructor(s) "
        Public Sub New()
            Me.Clear()
            Me.InitializeReadParam()
            Me.InitializeWriteParam()
        End Sub
#End Region

#Region " Property(ies) "
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return MemoryEtmsCycle._LEN_READ
            End Get
        End Property
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return MemoryEtmsCycle._LEN_WRITE
            End Get
        End Property
        Public ReadOnly Property CombinedData As String
            Get
                Dim s As New Text.StringBuilder
                s.Append(Me._CycleBase.Hex)
                s.Append(Me._CycleInput.Hex)
                s.Append(Me._CycleOutput.Hex)
                Return s.ToString
            End Get
        End Property
        Public ReadOnly Property CycleBaseTime As Item.Int16Item
            Get
                Return Me._CycleBase
            End Get
        End Property
        Public ReadOnly Property CycleInputPeriod As Item.Int08Item
            Get
                Return Me._CycleInput
            End Get
        End Property
        Public ReadOnly Property CycleOutputPeriod As Item.Int08Item
            Get
                Return Me._CycleOutput
            End Get
        End Property
#End Region

#Region " Method(s) "
        ''' <summary>
        ''' Declared Overloads with the base signature, so it shadows MyBase.Initialize. A call
        ''' through a Memory-typed reference runs only the base version and leaves these fields as
        ''' they are.
        ''' </summary>
        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
            Me.InitializeReadParam()
            Me.InitializeWriteParam()
        End Sub
        ''' <summary>
        ''' Replaces each item with a new object instead of resetting it. References taken earlier
        ''' from CycleBaseTime or the period properties stop tracking this instance after
        ''' Initialize.
        ''' </summary>
        Private Sub Clear()
            Me._CycleBase = New Item.Int16Item(10, Item.CalcIndex.Divide)
            Me._CycleInput = New Item.Int08Item(1, Item.CalcIndex.None)
            Me._CycleOutput = New Item.Int08Item(1, Item.CalcIndex.None)
        End Sub
        Private Sub InitializeReadParam()
            Me.SetReadParamSize(MemoryEtmsCycle._LEN_READ \ 2)
            Me.SetReadParamAddress(MemoryEtmsCycle._ADDR)
        End Sub
        Private Sub InitializeWriteParam()
            Me.SetWriteParamSize(MemoryEtmsCycle._LEN_WRITE \ 2)
            Me.SetWriteParamAddress(MemoryEtmsCycle._ADDR)
        End Sub
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If Not MyBase.SetReadReceived(Value, IsSetCommReceived) Then Return False
            ' Field data starts 12 characters into Value (&HC), and the characters before it are
            ' skipped here.
            Dim c As Integer = &HC
            ' The fields are consecutive, each slice starting where the previous one ended, so
            ' reordering these lines changes which characters each item gets. Substring throws if
            ' Value is too short for all three.
            Me._CycleBase.Set(Value.Substring(c, Item.Int16Item.Length), True) : c += Item.Int16Item.Length
            Me._CycleInput.Set(Value.Substring(c, Item.Int08Item.Length), True) : c += Item.Int08Item.Length
            Me._CycleOutput.Set(Value.Substring(c, Item.Int08Item.Length), True) : c += Item.Int08Item.Length
            Return True
        End Function
#End Region

    End Class
End Namespace

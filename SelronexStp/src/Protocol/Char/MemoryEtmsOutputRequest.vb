' Holds an 8-bit output request image and a Boolean array of flags derived from it. The array
' length equals the number of values in Defined.EtmsOutputRequestBit and is fixed in the
' constructor. SetReadReceived stores the image from Value and then recomputes every flag from it.
' CombinedData emits only the image's Hex, so edits to Bit are not written out unless the image is
' changed too.
Namespace Protocol.Char
    Public Class MemoryEtmsOutputRequest
        Inherits Memory

#Region " Constant declarations "
        ''' <summary>
        ''' The size parameters get 2 \ 2 = 1.
        ''' </summary>
        Private Const _LEN_READ As Integer = &H2 ' Read data length
        Private Const _LEN_WRITE As Integer = &H2 ' Write data length
        Private Const _ADDR As UInt32 = &HE0804C ' Start address
#End Region

#Region " Variable declarations "
        Private _Img As Item.Int08Item  ' 操作対象フラグイメージレジスタ（8bit）
        Private _Bit() As Boolean ' Bits of output request flags
#End Region

#Region " Constructor(s) "
        Public Sub New()
            ' One flag per enum value. If the enum had no values, l would be 0 and ReDim to -1
            ' would give an empty array.
            Dim l As Integer = [Enum].GetValues(GetType(Defined.EtmsOutputRequestBit)).Length
            ReDim Preserve Me._Bit(l - 1)
            Me.Clear()
            Me.InitializeReadParam()
            Me.InitializeWriteParam()
        End Sub
#End Region

#Region " Property(ies) "
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return MemoryEtmsOutputRequest._LEN_READ
            End Get
        End Property
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return MemoryEtmsOutputRequest._LEN_WRITE
            End Get
        End Property
        Public ReadOnly Property CombinedData As String
            Get
                Dim s As New Text.StringBuilder
                s.Append(Me._Img.Hex)
                Return s.ToString
            End Get
        End Property
        Public ReadOnly Property Image As Item.Int08Item
            Get
                Return Me._Img
            End Get
        End Property
        ''' <summary>
        ''' Returns the live array, which is overwritten in place on every successful read.
        ''' </summary>
        Public ReadOnly Property Bit As Boolean()
            Get
                Return Me._Bit
            End Get
        End Property
#End Region

#Region " Method(s) "
        ''' <summary>
        ''' Shadows MyBase.Initialize by signature, so calling it through a Memory-typed reference
        ''' does not clear the flags.
        ''' </summary>
        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
            Me.InitializeReadParam()
            Me.InitializeWriteParam()
        End Sub
        ''' <summary>
        ''' The flags are reset in place, so the array given out by Bit stays the same object. The
        ''' image, however, is replaced.
        ''' </summary>
        Private Sub Clear()
            Me._Img = New Item.Int08Item(1, Item.CalcIndex.None)
            For i As Integer = 0 To Me._Bit.Length - 1
                Me._Bit(i) = False
            Next
        End Sub
        Private Sub InitializeReadParam()
            Me.SetReadParamSize(MemoryEtmsOutputRequest._LEN_READ \ 2)
            Me.SetReadParamAddress(MemoryEtmsOutputRequest._ADDR)
        End Sub
        Private Sub InitializeWriteParam()
            Me.SetWriteParamSize(MemoryEtmsOutputRequest._LEN_WRITE \ 2)
            Me.SetWriteParamAddress(MemoryEtmsOutputRequest._ADDR)
        End Sub
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If Not MyBase.SetReadReceived(Value, IsSetCommReceived) Then Return False
            Dim c As Integer = &HC
            With Me._Img
                ' The image is set before the loop because each flag is computed by
                ' Defined.Method.CheckBit from the image's Int32 value and the flag index i.
                .Set(Value.Substring(c, Item.Int08Item.Length), True)
                For i As Integer = 0 To Me._Bit.Length - 1
                    Me._Bit(i) = Defined.Method.CheckBit(.Int32, i, True)
                Next
            End With
            c += Item.Int08Item.Length
            Return True
        End Function
#End Region

    End Class
End Namespace

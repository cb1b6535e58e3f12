' Exposes one status information item read from a fixed address. Unlike the other blocks, only the
' read parameters are set, in both the constructor and Initialize, although WriteLength is still
' published. SetReadReceived hands the whole status slice to the item after the base class accepts
' Value. CombinedData returns that item's own CombinedData.
Namespace Protocol.Char
    Public Class MemoryEtmsStatus
        Inherits Memory

#Region " Constant declarations "
        ''' <summary>
        ''' &amp;H58 is 88, so the read size gets 88 \ 2 = 44.
        ''' </summary>
        Private Const _LEN_READ As Integer = &H58 ' Read data length
        Private Const _LEN_WRITE As Integer = &H58 ' Write data length
        Private Const _ADDR As UInt32 = &HE08050 ' Start address
#End Region

#Region " Variable declarations "
        Private _St As N6.EtmsStatusInfoItem  ' Status information
#End Region

#Region " Constructor(s) "
        Public Sub New()
            Me.Clear()
            Me.InitializeReadParam()
        End Sub
#End Region

#Region " Property(ies) "
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return MemoryEtmsStatus._LEN_READ
            End Get
        End Property
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return MemoryEtmsStatus._LEN_WRITE
            End Get
        End Property
        Public ReadOnly Property CombinedData As String
            Get
                Dim s As New Text.StringBuilder
                s.Append(Me._St.CombinedData)
                Return s.ToString
            End Get
        End Property
        Public ReadOnly Property Status As N6.EtmsStatusInfoItem
            Get
                Return Me._St
            End Get
        End Property
#End Region

#Region " Method(s) "
        ''' <summary>
        ''' Shadows MyBase.Initialize by signature, and like the constructor it sets up only the
        ''' read side.
        ''' </summary>
        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
            Me.InitializeReadParam()
        End Sub
        ''' <summary>
        ''' Creates a new item, so references taken earlier from Status no longer follow this
        ''' instance.
        ''' </summary>
        Private Sub Clear()
            Me._St = New N6.EtmsStatusInfoItem
        End Sub
        Private Sub InitializeReadParam()
            Me.SetReadParamSize(MemoryEtmsStatus._LEN_READ \ 2)
            Me.SetReadParamAddress(MemoryEtmsStatus._ADDR)
        End Sub
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If Not MyBase.SetReadReceived(Value, IsSetCommReceived) Then Return False
            ' Value must hold at least 12 + EtmsStatusInfoItem.Length characters or Substring
            ' throws.
            Dim c As Integer = &HC
            Me._St.Set(Value.Substring(c, N6.EtmsStatusInfoItem.Length)) : c += N6.EtmsStatusInfoItem.Length
            Return True
        End Function
#End Region

    End Class
End Namespace

' Holds four channel configuration items for input devices, read from one of two start addresses
' chosen at construction. The constructor sizes the array, fills it and picks the address, and
' only then sets the read and write parameters, which copy _Addr. SetReadReceived slices Value
' into four equal-width items after the base class accepts it. CombinedData concatenates them in
' the same index order.
Namespace Protocol.Char
    Public Class MemoryEtmsInDevConfig
        Inherits Memory

#Region " Constant declarations "
        Private Const _NUM_DEV As Integer = 4 ' Number of channels
        ''' <summary>
        ''' &amp;HD0 is 208, so the size parameters get 208 \ 2 = 104.
        ''' </summary>
        Private Const _LEN_READ As Integer = &HD0 ' Read data length
        Private Const _LEN_WRITE As Integer = &HD0 ' Write data length
        Private Const _ADDR_EXT As UInt32 = &HE07F98 ' External start address
        Private Const _ADDR_INT As UInt32 = &HE080F4 ' Internal start address
#End Region

#Region " Variable declarations "
        ''' <summary>
        ''' Set only in the constructor. Initialize keeps it, so the internal or external choice
        ''' survives a reset.
        ''' </summary>
        Private _Addr As UInt32            ' InDevice Config Start Address
        Private _Cfg() As N6.EtmsInDevConfigItem ' InDevice Config
#End Region

#Region " Constructor(s) "
        Public Sub New(ByVal IsInternal As Boolean)
            ' The array starts as Nothing, so this ReDim creates four slots, indices 0 to 3, and
            ' Preserve has nothing to keep.
            ReDim Preserve Me._Cfg(MemoryEtmsInDevConfig._NUM_DEV - 1)
            Me.Clear()
            ' The address must be stored before InitializeReadParam and InitializeWriteParam run.
            ' Called earlier, they would copy the default 0.
            If IsInternal Then
                Me._Addr = MemoryEtmsInDevConfig._ADDR_INT
            Else
                Me._Addr = MemoryEtmsInDevConfig._ADDR_EXT
            End If
            Me.InitializeReadParam()
            Me.InitializeWriteParam()
        End Sub
#End Region

#Region " Property(ies) "
        Public Shared ReadOnly Property ReadLength As Integer
            Get
                Return MemoryEtmsInDevConfig._LEN_READ
            End Get
        End Property
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return MemoryEtmsInDevConfig._LEN_WRITE
            End Get
        End Property
        Public ReadOnly Property CombinedData As String
            Get
                Dim s As New Text.StringBuilder
                For i As Integer = 0 To Me._Cfg.Length - 1
                    s.Append(Me._Cfg(i).CombinedData)
                Next
                Return s.ToString
            End Get
        End Property
        ''' <summary>
        ''' Returns the live array, so callers can change its items directly and also see the
        ''' replacements made by Clear.
        ''' </summary>
        Public ReadOnly Property Config As N6.EtmsInDevConfigItem()
            Get
                Return Me._Cfg
            End Get
        End Property
#End Region

#Region " Method(s) "
        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
            Me.InitializeReadParam()
            Me.InitializeWriteParam()
        End Sub
        ''' <summary>
        ''' Writes new items into the same array. A held Config reference stays valid, but
        ''' references to single items go stale.
        ''' </summary>
        Private Sub Clear()
            For i As Integer = 0 To Me._Cfg.Length - 1
                Me._Cfg(i) = New N6.EtmsInDevConfigItem
            Next
        End Sub
        Private Sub InitializeReadParam()
            Me.SetReadParamSize(MemoryEtmsInDevConfig._LEN_READ \ 2)
            Me.SetReadParamAddress(Me._Addr)
        End Sub
        Private Sub InitializeWriteParam()
            Me.SetWriteParamSize(MemoryEtmsInDevConfig._LEN_WRITE \ 2)
            Me.SetWriteParamAddress(Me._Addr)
        End Sub
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If Not MyBase.SetReadReceived(Value, IsSetCommReceived) Then Return False
            ' Item i starts at index 12 + i × EtmsInDevConfigItem.Length. Value must cover all
            ' four items or Substring throws.
            Dim c As Integer = &HC
            For i As Integer = 0 To Me._Cfg.Length - 1
                Me._Cfg(i).Set(Value.Substring(c, N6.EtmsInDevConfigItem.Length)) : c += N6.EtmsInDevConfigItem.Length
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace

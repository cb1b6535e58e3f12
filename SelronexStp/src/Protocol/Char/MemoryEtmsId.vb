' Reads four fixed-width text fields, two version strings and two serial numbers, from one
' 64-length memory block and exposes each as an AsciiItem. Construction and Initialize create
' empty items, then point both the read and write parameters at the same start address.
' SetReadReceived defers to the base class first, then cuts the fields from Value in a fixed
' order. CombinedData concatenates their Strings in that same order.
Namespace Protocol.Char
    Public Class MemoryEtmsId
        Inherits Memory

#Region " Constant declarations "
        ''' <summary>
        ''' Halved for the size parameters: 64 \ 2 = 32. The field widths parsed in SetReadReceived
        ''' add up to this length: 12 + 12 + 20 + 20 = 64.
        ''' </summary>
        Private Const _LEN_READ As Integer = 64 ' Read data length
        Private Const _LEN_WRITE As Integer = 64 ' Write data length
        ''' <summary>
        ''' Same value as the literal &amp;HC used as the width of both version slices in
        ''' SetReadReceived.
        ''' </summary>
        Private Const _LEN_VER As Integer = 12 ' The internal length of program version
        Private Const _LEN_SN As Integer = 20 ' The internal length of serial number
        Private Const _ADDR As UInt32 = &HE07F00 ' &HE07F00-&HE07F3F (64)
#End Region

#Region " Variable declarations "
        Private _VerLd As Item.AsciiItem ' Loader Program Version (&HE07F00-)
        Private _VerAp As Item.AsciiItem ' Application Program Version (&HE07F0C-)
        Private _SnEdw As Item.AsciiItem ' Maker's Serial Number (&HE07F18-)
        Private _SnEms As Item.AsciiItem ' ETMS Serial Number (&HE07F24-)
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
                Return MemoryEtmsId._LEN_READ
            End Get
        End Property
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return MemoryEtmsId._LEN_WRITE
            End Get
        End Property
        Public ReadOnly Property CombinedData As String
            Get
                Dim s As New Text.StringBuilder
                s.Append(Me._VerLd.Strings)
                s.Append(Me._VerAp.Strings)
                s.Append(Me._SnEdw.Strings)
                s.Append(Me._SnEms.Strings)
                Return s.ToString
            End Get
        End Property
        ''' <summary>
        ''' Property names differ from the fields: Loader returns _VerLd, Appli returns _VerAp,
        ''' EDW_SN returns _SnEdw and ProductNo returns _SnEms.
        ''' </summary>
        Public ReadOnly Property Loader As Item.AsciiItem
            Get
                Return Me._VerLd
            End Get
        End Property
        Public ReadOnly Property Appli As Item.AsciiItem
            Get
                Return Me._VerAp
            End Get
        End Property
        Public ReadOnly Property EDW_SN As Item.AsciiItem
            Get
                Return Me._SnEdw
            End Get
        End Property
        Public ReadOnly Property ProductNo As Item.AsciiItem
            Get
                Return Me._SnEms
            End Get
        End Property
#End Region

#Region " Method(s) "
        ''' <summary>
        ''' Overloads with the base signature shadows MyBase.Initialize, so through a Memory-typed
        ''' reference these items are not rebuilt.
        ''' </summary>
        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
            Me.InitializeReadParam()
            Me.InitializeWriteParam()
        End Sub
        ''' <summary>
        ''' Creates new objects each time. References obtained earlier from Loader, Appli, EDW_SN or
        ''' ProductNo go stale after Initialize.
        ''' </summary>
        Private Sub Clear()
            Me._VerLd = New Item.AsciiItem(0, " "c)
            Me._VerAp = New Item.AsciiItem(0, " "c)
            Me._SnEdw = New Item.AsciiItem(0, " "c)
            Me._SnEms = New Item.AsciiItem(0, " "c)
        End Sub
        Private Sub InitializeReadParam()
            Me.SetReadParamSize(MemoryEtmsId._LEN_READ \ 2)
            Me.SetReadParamAddress(MemoryEtmsId._ADDR)
        End Sub
        Private Sub InitializeWriteParam()
            Me.SetWriteParamSize(MemoryEtmsId._LEN_WRITE \ 2)
            Me.SetWriteParamAddress(MemoryEtmsId._ADDR)
        End Sub
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If Not MyBase.SetReadReceived(Value, IsSetCommReceived) Then Return False
            ' Parsing starts at index 12. With widths 12, 12, 20 and 20, the last field ends at
            ' index 76, so Value needs at least 76 characters or Substring throws.
            Dim c As Integer = &HC
            Me._VerLd.Set(Value.Substring(c, &HC)) : c += &HC
            Me._VerAp.Set(Value.Substring(c, &HC)) : c += &HC
            ' Unlike the version fields, the serial widths come from _LEN_SN, so changing that
            ' constant moves only these two slices.
            Me._SnEdw.Set(Value.Substring(c, MemoryEtmsId._LEN_SN)) : c += MemoryEtmsId._LEN_SN
            Me._SnEms.Set(Value.Substring(c, MemoryEtmsId._LEN_SN)) : c += MemoryEtmsId._LEN_SN
            Return True
        End Function
#End Region

    End Class
End Namespace

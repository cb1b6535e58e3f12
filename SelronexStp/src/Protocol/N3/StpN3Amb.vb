' Defines the AMB command frames: three parameterless commands that only fix their command codes
' (tuning, delevitate and levitate), and a peak-hold monitor that reads a maximum and a minimum
' value per axis. The monitor sizes its arrays from Amb.Defined.NumAxis in its constructor. It
' parses a fixed-length reply in SetReadReceived after the usual NAK, length and prefix checks.
' CombinedReadData rebuilds the payload text from the parsed items in the same order.
Imports Selronex.Stp.Protocol.Base
Imports Selronex.Stp.Item

Namespace Protocol.N3

    '==================================================
    ' AMB Tuning
    '  - Command : 30009
    '==================================================
    Public Class AmbTuningCommand
        Inherits Command

#Region " Constractor "

        ''' <summary>
        ''' This command carries no parameters or reply parsing; only the command code is set.
        ''' </summary>
        Public Sub New()
            MyBase.InitializeCommand("30009")
        End Sub

#End Region

    End Class
    '==================================================
    '  AMB Delevitate
    '  - Command : 3000D
    '==================================================
    Public Class AmbDelevitateCommand
        Inherits Command

#Region " Constractor "

        Public Sub New()
            MyBase.InitializeCommand("3000D")
        End Sub

#End Region

    End Class

    '==================================================
    '  AMB Levitate
    '  - Command : 3000E
    '==================================================
    Public Class AmbLevitateCommand
        Inherits Command

#Region " Constractor "

        Public Sub New()
            MyBase.InitializeCommand("3000E")
        End Sub

#End Region

    End Class

    '==================================================
    '  AMB Peak Hold Value Monitor
    '  - Command    : 3000F
    '  - Parameters : 0
    '==================================================
    Public Class AmbPeakHold
        Inherits Frame

#Region " Constant "

        ''' <summary>
        ''' Fixed payload length, checked before parsing; the loop reads a maximum and a minimum for
        ''' each axis.
        ''' </summary>
        Private Const _LEN_READ As Integer = 40

#End Region

#Region " Member "

        Private _Max() As Int16Item
        Private _Min() As Int16Item

#End Region

#Region " Public [Property] "

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>
        ''' Joins each axis's hex text as maximum then minimum, the order SetReadReceived reads
        ''' them, which reproduces the payload from the parsed values.
        ''' </summary>
        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim sb As New System.Text.StringBuilder
                For i As Integer = 0 To Amb.Defined.NumAxis - 1
                    sb.Append(_Max(i).Hex)
                    sb.Append(_Min(i).Hex)
                Next
                Return sb.ToString
            End Get
        End Property

        Public ReadOnly Property Maximum() As Int16Item()
            Get
                Return _Max
            End Get
        End Property
        Public ReadOnly Property Minimum() As Int16Item()
            Get
                Return _Min
            End Get
        End Property

#End Region

#Region " Constractor "

        Public Sub New()
            MyBase.InitializeCommand("3000F")
            Me.InitializeReadParamNum(0)
            Me.InitializeWriteParamNum(0)
            ' Both arrays get one slot per axis, and Clear fills each slot with an empty item.
            Dim NumAxis As Integer = Amb.Defined.NumAxis
            Array.Resize(_Max, NumAxis)
            Array.Resize(_Min, NumAxis)
            Me.Clear()
        End Sub

#End Region

#Region " Public [Method] "

        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Me.Clear()
        End Sub

        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then Return False
            If Value.StartsWith(CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            Dim Pos As Integer = MyBase.WriteCommand.Length
            If Value.Length < Pos + _LEN_READ Then Return False
            If Not Value.StartsWith(MyBase.StartWithReadCheck) Then Return False
            _CommData(0) = Value.Substring(Pos)

            ' The payload is interleaved per axis: maximum of axis 0, minimum of axis 0, maximum
            ' of axis 1, and so on.
            For i As Integer = 0 To Amb.Defined.NumAxis - 1
                _Max(i).Set(Value.Substring(Pos, Int16Item.Length), True)
                Pos += Int16Item.Length
                _Min(i).Set(Value.Substring(Pos, Int16Item.Length), True)
                Pos += Int16Item.Length
            Next

            Return True
        End Function

#End Region

#Region " Private [Method] "

        ''' <summary>
        ''' Replaces every per-axis item; the arrays keep the size set in the constructor.
        ''' </summary>
        Private Sub Clear()
            For i As Integer = 0 To Amb.Defined.NumAxis - 1
                _Max(i) = New Int16Item(1, CalcIndex.None)
                _Min(i) = New Int16Item(1, CalcIndex.None)
            Next
        End Sub

#End Region

    End Class

End Namespace

' Builds the 70022 write-only frame that sends a device count and then one output request per
' device. SetWriteParamNum must come before the output requests. It sets _Num, resizes the write
' slots to 1 + _Num and writes the count, and the request overloads check their index against that
' count. SetReadReceived always returns False, so no reply is ever parsed into this object.
Namespace Protocol.N7
    ''' <summary>ETMS外部機器制御</summary>
    Public Class EtmsOutDevControl
        Inherits Protocol.Base.Frame

        ' 設定数
        Private _Num As Integer = 4

        Private Const _LEN_WRITE_MIN As Integer = 2

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            MyBase.InitializeCommand("70022")
            MyBase.InitializeReadParamNum(0)
            ' _Num starts at 4, so five write slots exist until SetWriteParamNum resizes them.
            MyBase.InitializeWriteParamNum(1 + _Num)
            Clear()
        End Sub

        Public Shared ReadOnly Property WriteLength(ByVal Num As Integer) As Integer
            Get
                ' Two characters plus one Int08Item per device. For example, Num 4 gives 2 + 4 *
                ' Int08Item.Length.
                Return _LEN_WRITE_MIN + Stp.Item.Int08Item.Length * Num
            End Get
        End Property

        Public ReadOnly Property Num() As Integer
            Get
                Return _Num
            End Get
        End Property

        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub
        Private Sub Clear()
        End Sub

        Public Sub SetWriteParamNum(ByVal Value As String)
            ' Value is read as hex, so "A" gives 10 devices and 11 slots. If parsing fails,
            ' TryParse has already set _Num to 0 before the exception is thrown.
            If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, _Num) Then Throw New Exception
            MyBase.InitializeWriteParamNum(1 + _Num)
            SetWriteParam(ParamIndex.Num, Value, Item.Int08Item.Length, False)
        End Sub
        Public Sub SetWriteParamNum(ByVal Value As Integer)
            SetWriteParamNum(Value.ToString("X"))
        End Sub
        Public Sub SetWriteParamOutputRequest(ByVal Index As Integer, ByVal Value As String)
            ' Valid indexes run from 0 to _Num - 1. Index i goes to slot i + 1, after the count
            ' slot.
            If (Index <= -1 OrElse Index >= _Num) Then Throw New Exception

            SetWriteParam(ParamIndex.OutputDevice1 + Index, Value, Item.Int08Item.Length, False)
        End Sub
        Public Sub SetWriteParamOutputRequest(ByVal Index As Integer, ByVal Value As Integer)
            SetWriteParamOutputRequest(Index, Value.ToString("X"))
        End Sub
        Public Sub SetWriteParamOutputRequest(ByVal Index As Integer, ByVal Value As Boolean)
            Dim Val As Integer
            If (Value) Then Val = 1 Else Val = 0
            SetWriteParamOutputRequest(Index, Val.ToString("X"))
        End Sub
        Public Sub SetWriteParamOutputRequest(ByVal Index As Integer, ByVal Value As Defined.GeneralStateIndex)
            SetWriteParamOutputRequest(Index, Convert.ToInt32(Value).ToString("X"))
        End Sub

        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            Return False
        End Function

        ''' <summary>パラメータインデックス</summary>
        Public Enum ParamIndex
            Num = 0
            OutputDevice1 = 1
        End Enum
    End Class
End Namespace

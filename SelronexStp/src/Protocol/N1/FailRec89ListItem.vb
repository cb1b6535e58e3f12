' Parses a text record of at least 20 characters into four items: a message number (also turned
' into text through Defined.Failure.Decode), a concurrent value, and pump and controller minute
' counters. The constructor calls Initialize to create fresh items. Set then reads the fields left
' to right, at offsets advanced by each item type's Length. The read-only properties expose the
' items afterwards.
Imports Selronex.Stp.Item

Namespace Protocol.N1
Public Class FailRec89ListItem
    ''' <summary>
    ''' Set refuses input shorter than this, Length reports it, and it is also passed as the second
    ''' argument to Defined.Failure.Decode.
    ''' </summary>
    Private Const _LEN_DATA As Integer = 20
    Private _SetData As String
    Private _MsgNo As Int08Item
    Private _Concrnt As Int08Item
    Private _PumpMin As Min32Item
    Private _CtrlMin As Min32Item

    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>読み込みデータ長 (byte)</summary>
    Public Shared ReadOnly Property Length() As Integer
        Get
            Return _LEN_DATA
        End Get
    End Property

    ''' <summary>データ</summary>
    Public ReadOnly Property SetData() As String
        Get
            Return _SetData
        End Get
    End Property

    ''' <summary>message no.</summary>
    Public ReadOnly Property MessageNo() As Int08Item
        Get
            Return _MsgNo
        End Get
    End Property
    ''' <summary>Concurrent</summary>
    Public ReadOnly Property Concurrent() As Int08Item
        Get
            Return _Concrnt
        End Get
    End Property
    ''' <summary>Pump Running Min value</summary>
    Public ReadOnly Property PumpMinuteCounter() As Min32Item
        Get
            Return _PumpMin
        End Get
    End Property
    ''' <summary>Ctrl Running Min value</summary>
    Public ReadOnly Property CtrlMinuteCounter() As Min32Item
        Get
            Return _CtrlMin
        End Get
    End Property
    ''' <summary>処理前の初期化</summary>
    Public Overridable Sub Initialize()
        ' Each call builds new item objects. A reference taken earlier from a property keeps
        ' pointing at the old item, not at what the next Set fills.
        _MsgNo = New Int08Item(1, CalcIndex.None)
        _Concrnt = New Int08Item(1, CalcIndex.None)
        _PumpMin = New Min32Item(1, CalcIndex.None)
        _CtrlMin = New Min32Item(1, CalcIndex.None)
        _SetData = String.Empty
    End Sub
    ''' <summary>文字列を読み込む</summary>
    Public Overridable Function [Set](ByVal Value As String) As Boolean
        Dim success As Boolean

        ' Null, empty or too-short input returns False without touching any field, so the values
        ' and SetData from the last successful Set stay in place.
        If String.IsNullOrEmpty(Value) Then 'データが無効な場合
            success = False
        ElseIf Value.Length < _LEN_DATA Then
            success = False
        Else
            Dim i As Integer = 0
            ' Keeps the whole input, including any characters past the fields that are read.
            _SetData = Value.Substring(i)

            With _MsgNo
                .Set(Value.Substring(i, Int08Item.Length), True)
                ' Runs after .Set so that it decodes the value just parsed rather than the one
                ' from Initialize.
                .ConvertedText = Defined.Failure.Decode(.Unsigned, _LEN_DATA)
                i += Int08Item.Length
            End With

            _Concrnt.Set((Value.Substring(i, Int08Item.Length)), True)
            i += Int08Item.Length
            _PumpMin.Set((Value.Substring(i, Int32Item.Length)), True)
            i += Int32Item.Length
            _CtrlMin.Set((Value.Substring(i, Int32Item.Length)), True)

            i += Int32Item.Length
            success = True
        End If

        Return success
    End Function
End Class
End Namespace

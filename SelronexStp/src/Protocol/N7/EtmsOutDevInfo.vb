' Parses the variable-length 70021 reply: a one-byte device count followed by that many output
' device records, of which at most four are kept. The constructor registers the command with no
' read or write slots, sizes the device array to four and fills it through Clear. SetReadReceived
' checks the reply against the reported count before touching _Num or the records.
' CombinedReadData writes back the count and the kept records.
Namespace Protocol.N7
    Public Class EtmsOutDevInfo
        Inherits Protocol.Base.Frame

        ' 設定数
        Private Const _NUM_DEV As Integer = 4
        ' 読込み (可変):  0-1+
        Private Const _LEN_READ_MIN As Integer = 2
        '   -0:    0-1
        Private _Num As Stp.Item.Int08Item
        '   -1:    2-0x0007
        Private _Dev() As EtmsOutDevInfoItem

        Public Sub New()
            InitializeCommand("70021")
            InitializeReadParamNum(0)
            InitializeWriteParamNum(0)
            ReDim Preserve _Dev(_NUM_DEV - 1)
            Clear()
        End Sub

        ''' <summary>
        ''' Gives the length after the command for Num devices. For example, Num 2 needs
        ''' _LEN_READ_MIN plus two EtmsOutDevInfoItem.Length. The count may exceed four.
        ''' </summary>
        Public Shared ReadOnly Property ReadLength(ByVal Num As Integer) As Integer
            Get
                Return _LEN_READ_MIN + Num * EtmsOutDevInfoItem.Length
            End Get
        End Property

        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim Data As New System.Text.StringBuilder
                Data.Append(_Num.Hex)
                ' Caps at four, so a stored count of 6 emits the count field and then only four
                ' records, shorter than ReadLength(6).
                For INDEX As Integer = 0 To Math.Min(_Num.Int32, _Dev.Length) - 1
                    Data.Append(_Dev(INDEX).CombinedData)
                Next

                Return Data.ToString
            End Get
        End Property
        Public ReadOnly Property Num() As Stp.Item.Int08Item
            Get
                Return _Num
            End Get
        End Property
        Public ReadOnly Property Device() As EtmsOutDevInfoItem()
            Get
                Return _Dev
            End Get
        End Property

        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub
        Private Sub Clear()
            _Num = New Stp.Item.Int08Item(1.0R, Item.CalcIndex.None)
            For INDEX As Integer = 0 To _Dev.Length - 1
                _Dev(INDEX) = New EtmsOutDevInfoItem
            Next
        End Sub

        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If (IsSetCommReceived) Then
                _CommRecv(0) = Value
            End If
            If (String.IsNullOrEmpty(Value)) Then Return False
            If (Value.StartsWith(CStr(Protocol.Base.CharCode.Nak))) Then
                _IsNakRes = True
                Return False
            End If

            ' コマンド以降の長さをチェック
            Dim offset As Integer
            offset = WriteCommand.Length
            ' This only guarantees the count field can be read. The full length is checked once
            ' the count is known.
            If (Value.Length < offset + _LEN_READ_MIN) Then Return False
            If (Not Value.StartsWith(StartWithReadCheck)) Then Return False

            _CommData(0) = Value.Substring(offset)

            Dim Num As New Stp.Item.Int08Item(1.0R, Item.CalcIndex.None)
            Num.Set(Value.Substring(offset, Item.Int08Item.Length), True)
            offset += Item.Int08Item.Length

            ' Every reported device must be present, even when more than 4 are reported. _Num
            ' takes the new count only when they are.
            If (Value.Length < WriteCommand.Length + ReadLength(Num.Int32)) Then Return False
            _Num.Set(Num.Hex, True)

            ' Records past four are skipped. Slots beyond a smaller count keep their earlier
            ' contents, which CombinedReadData then omits.
            For INDEX As Integer = 0 To Math.Min(_Num.Int32, _Dev.Length) - 1
                ' A failed record returns False after _Num and the earlier records have already
                ' changed.
                If (Not _Dev(INDEX).Set(Value.Substring(offset, EtmsOutDevInfoItem.Length))) Then Return False
                offset += EtmsOutDevInfoItem.Length
            Next

            Return True
        End Function
    End Class
End Namespace

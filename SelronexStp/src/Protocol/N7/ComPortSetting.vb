' Builds the 70014 frame, whose payload is one Int16Item (the timeout) followed by two port items.
' The constructor registers the command and three write slots, sizes the port array and fills it
' through Clear. Initialize repeats the base reset and Clear. SetReadReceived parses a reply into
' the timeout and the ports in wire order, and CombinedReadData joins them back in that same
' order. Writes go through SetWriteParamTimeout and SetWriteParamPort, whose slots follow
' ParamIndex.
Namespace Protocol.N7
    ''' <summary>Com设定</summary>
    Public Class ComPortSetting
        Inherits Protocol.Base.Frame

        ' 読込み:  0-51
        Private Const _LEN_READ As Integer = 52
        ' 書込み:  0-51
        Private Const _LEN_WRITE As Integer = 52
        '   -0:    0-1
        Private _Timeout As Stp.Item.Int16Item

        ' ポート項目
        Private Const _NUM_PORT As Integer = 2
        ''' <summary>
        ''' Holds exactly _NUM_PORT items. Ports hands out this array itself, so callers see the
        ''' objects Clear puts into it, but an item fetched before Initialize stays the old object.
        ''' </summary>
        Private _Ports() As Stp.Protocol.N0.ComPortSettingItem

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            InitializeCommand("70014")
            InitializeReadParamNum(0)
            ' One slot for the timeout plus one per port gives 3, matching ParamIndex Timeout,
            ' Com1 and Com2.
            InitializeWriteParamNum(1 + _NUM_PORT)
            ' Must run before Clear, which fills indexes 0 to _NUM_PORT - 1.
            ReDim Preserve _Ports(_NUM_PORT - 1)
            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property
        Public Shared ReadOnly Property WriteLength() As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        Public ReadOnly Property CombinedReadData() As String
            Get
                Dim Data As New System.Text.StringBuilder
                Data.Append(_Timeout.Hex)
                For Index As Integer = 0 To _Ports.Length - 1
                    Data.Append(_Ports(Index).CombinedData)
                Next
                Return Data.ToString
            End Get
        End Property
        Public ReadOnly Property SerialCommunicationTimeout() As Stp.Item.Int16Item
            Get
                Return _Timeout
            End Get
        End Property
        Public ReadOnly Property Ports() As Stp.Protocol.N0.ComPortSettingItem()
            Get
                Return _Ports
            End Get
        End Property

        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub
        Private Sub Clear()
            _Timeout = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            For INDEX As Integer = 0 To _Ports.Length - 1
                _Ports(INDEX) = New Stp.Protocol.N0.ComPortSettingItem
            Next
        End Sub

        Public Sub SetWriteParamTimeout(ByVal Value As Integer)
            SetWriteParam(ParamIndex.Timeout, Value, Item.Int16Item.Length)
        End Sub
        Public Sub SetWriteParamPort(ByVal Index As Integer, ByVal Value As String)
            ' Index is zero-based and offset by Com1, so Index 0 writes slot 1 and Index 1 writes
            ' slot 2. No range check is made here.
            SetWriteParam(ParamIndex.Com1 + Index, Value, N0.ComPortSettingItem.Length, False)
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
            If (Value.Length < offset + _LEN_READ) Then Return False
            If (Not Value.StartsWith(StartWithReadCheck)) Then Return False


            ' Keeps everything after the command, including any characters past the 52 parsed
            ' ones.
            _CommData(0) = Value.Substring(offset)
            _Timeout.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            For INDEX As Integer = 0 To _Ports.Length - 1
                ' A port that fails to parse stops the loop and returns False, but the timeout and
                ' any earlier ports already hold the new values.
                If (Not _Ports(INDEX).Set(Value.Substring(offset, N0.ComPortSettingItem.Length))) Then Return False
                offset += N0.ComPortSettingItem.Length
            Next

            Return True
        End Function

        ''' <summary>パラメータインデックス</summary>
        Public Enum ParamIndex
            Timeout = 0
            Com1 = 1
            Com2 = 2
        End Enum
    End Class
End Namespace

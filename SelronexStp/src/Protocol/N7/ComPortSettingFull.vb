' Builds the 70015 frame, whose payload is four port settings with no timeout field. The
' constructor registers the command and four write slots, sizes the port array and fills it
' through Clear. Initialize repeats the base reset and Clear. SetReadReceived slices the reply
' after the command into consecutive port items, and CombinedReadData rebuilds that payload from
' them in the same order.
Namespace Protocol.N7
    ''' <summary>Com设定</summary>
    Public Class ComPortSettingFull
        Inherits Protocol.Base.Frame

        ' 読込み:  0-127
        Private Const _LEN_READ As Integer = 128
        ' 書込み:  0-127
        Private Const _LEN_WRITE As Integer = 128
        ' ポート項目
        Private Const _NUM_PORT As Integer = 4
        Private _Ports() As ComPortSettingFullItem

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            InitializeCommand("70015")
            InitializeReadParamNum(0)
            ' One slot per port. ParamIndex starts at Com1 = 0 here, so the slots are 0 to 3.
            InitializeWriteParamNum(_NUM_PORT)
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
                For Index As Integer = 0 To _Ports.Length - 1
                    Data.Append(_Ports(Index).CombinedData)
                Next
                Return Data.ToString
            End Get
        End Property
        Public ReadOnly Property Ports() As ComPortSettingFullItem()
            Get
                Return _Ports
            End Get
        End Property

        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub
        Private Sub Clear()
            For INDEX As Integer = 0 To _Ports.Length - 1
                _Ports(INDEX) = New ComPortSettingFullItem
            Next
        End Sub

        Public Sub SetWriteParamPort(ByVal Index As Integer, ByVal Value As String)
            ' Index maps straight onto the slot, so for example Index 3 writes Com4. There is no
            ' range check.
            SetWriteParam(ParamIndex.Com1 + Index, Value, ComPortSettingFullItem.Length, False)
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
            ' The reply must hold at least 128 characters after the command before any item is
            ' touched, so a shorter reply leaves all ports unchanged.
            If (Value.Length < offset + _LEN_READ) Then Return False
            If (Not Value.StartsWith(StartWithReadCheck)) Then Return False


            ' Stored before parsing, so it reflects this reply even if a port then fails.
            _CommData(0) = Value.Substring(offset)
            For INDEX As Integer = 0 To _Ports.Length - 1
                ' Each port takes the next ComPortSettingFullItem.Length characters. A failed Set
                ' returns False with the earlier ports already overwritten.
                If (Not _Ports(INDEX).Set(Value.Substring(offset, ComPortSettingFullItem.Length))) Then Return False
                offset += ComPortSettingFullItem.Length
            Next

            Return True
        End Function

        ''' <summary>パラメータインデックス</summary>
        Public Enum ParamIndex
            Com1 = 0
            Com2 = 1
            Com3 = 2
            Com4 = 3
        End Enum
    End Class
End Namespace

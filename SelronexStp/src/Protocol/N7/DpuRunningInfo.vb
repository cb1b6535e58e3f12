' Parses the 70012 reply into six Int16Item values and derives a percentage from two of them. The
' constructor registers the command with no read or write slots and creates the items through
' Clear. Initialize resets the base and recreates them. SetReadReceived fills the items in a fixed
' wire order, and LinkCurrentRate combines the link current and maximum current items.
Namespace Protocol.N7
    Public Class DpuRunningInfo
        Inherits Protocol.Base.Frame

        ' 読込み:  0-5
        Private Const _LEN_READ As Integer = 24
        '   -0:    0-1
        Private _TempMtr As Stp.Item.Int16Item
        '   -1:    2-3
        Private _TempCtrl As Stp.Item.Int16Item
        '   -2:    4-5
        Private _LinkVolt As Stp.Item.Int16Item
        '   -3:    6-7
        Private _LinkCrnt As Stp.Item.Int16Item
        '   -4:    8-9
        Private _LinkPwr As Stp.Item.Int16Item
        '   -5:    10-11
        Private _MaxCrnt As Stp.Item.Int16Item

        Public Sub New()
            InitializeCommand("70012")
            InitializeReadParamNum(0)
            ' With no write parameters, this frame is only ever read.
            InitializeWriteParamNum(0)
            Clear()
        End Sub

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public ReadOnly Property TempMotor() As Stp.Item.Int16Item
            Get
                Return _TempMtr
            End Get
        End Property
        Public ReadOnly Property TempCtrl() As Stp.Item.Int16Item
            Get
                Return _TempCtrl
            End Get
        End Property
        Public ReadOnly Property LinkVoltage() As Stp.Item.Int16Item
            Get
                Return _LinkVolt
            End Get
        End Property
        Public ReadOnly Property LinkCurrent() As Stp.Item.Int16Item
            Get
                Return _LinkCrnt
            End Get
        End Property
        Public ReadOnly Property LinkPower() As Stp.Item.Int16Item
            Get
                Return _LinkPwr
            End Get
        End Property
        Public ReadOnly Property MaximumLinkCurrent() As Stp.Item.Int16Item
            Get
                Return _MaxCrnt
            End Get
        End Property

        ''' <summary>
        ''' Returns the link current as a percentage of the maximum, using Signed from each item.
        ''' Both items are built with factor 10 and Divide, so any such scaling cancels. For
        ''' example, 150 and 300 give 50.0. A zero maximum does not throw: Double division yields
        ''' Infinity, or NaN when the current is also zero.
        ''' </summary>
        Public ReadOnly Property LinkCurrentRate() As Double
            Get
                Dim Crnt As Double = Convert.ToDouble(_LinkCrnt.Signed)
                Dim Crnt_Max As Double = Convert.ToDouble(_MaxCrnt.Signed)
                Return 100.0R * Crnt / Crnt_Max
            End Get
        End Property

        Public Overloads Sub Initialize()
            MyBase.Initialize()
            Clear()
        End Sub
        Private Sub Clear()
            _TempMtr = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            _TempCtrl = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            _LinkVolt = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            ' Only the two current items use factor 10 with Divide; the rest use 1 with None.
            _LinkCrnt = New Stp.Item.Int16Item(10.0R, Item.CalcIndex.Divide)
            _LinkPwr = New Stp.Item.Int16Item(1.0R, Item.CalcIndex.None)
            _MaxCrnt = New Stp.Item.Int16Item(10.0R, Item.CalcIndex.Divide)
        End Sub

        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean
            If (IsSetCommReceived) Then
                _CommRecv(0) = Value
            End If
            ' The raw reply was already stored above when requested, even if it is empty or a NAK.
            If (String.IsNullOrEmpty(Value)) Then Return False
            If (Value.StartsWith(CStr(Protocol.Base.CharCode.Nak))) Then
                _IsNakRes = True
                Return False
            End If

            ' コマンド以降の長さをチェック
            Dim offset As Integer
            offset = WriteCommand.Length
            ' At least _LEN_READ characters must follow the command. A shorter reply returns False
            ' before any field changes.
            If (Value.Length < offset + _LEN_READ) Then Return False
            If (Not Value.StartsWith(StartWithReadCheck)) Then Return False


            ' Holds everything after the command, including characters past the six parsed fields.
            _CommData(0) = Value.Substring(offset)
            ' Each field takes the next Int16Item.Length characters. The results of Set are not
            ' checked, so the method returns True once the length and prefix checks pass.
            _TempMtr.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _TempCtrl.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _LinkVolt.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _LinkCrnt.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _LinkPwr.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length
            _MaxCrnt.Set(Value.Substring(offset, Item.Int16Item.Length), True)
            offset += Item.Int16Item.Length

            Return True
        End Function
    End Class
End Namespace

' Parses the fixed-length reply to the "{" command into a pump model text, a motor current, three
' counters and three reserved values. The constructor and Initialize both end in Clear, which
' replaces every item with a new object, so references taken from the properties before a reset no
' longer follow later parses. SetReadReceived checks the reply before any field is touched: it
' must be non-empty, must not start with NAK, must be long enough and must start with the expected
' read prefix. It then walks one running offset through the data, each field starting where the
' previous one ended.
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.Char

    Public Class Condition
        Inherits Base.Frame

#Region "Constant defined"

        ''' <summary>
        ''' Number of reserved values at the end of the reply; it sets the size of _Rsrvd in the
        ''' constructor and how many values each parse reads.
        ''' </summary>
        Private Const _NUM_RSRVD As Integer = 3

        Private Const _LEN_MDL As Integer = 40
        ''' <summary>
        ''' Minimum data length after the command echo: 40 model characters plus seven
        ''' four-character values (four named, three reserved) make 40 + 28 = 68.
        ''' </summary>
        Private Const _LEN_READ As Integer = 68

#End Region

#Region "Private parameter"

        Private _Model As AsciiItem
        Private _MtrCrnt As Int16Item
        Private _CntDist As Int16Item
        Private _CntDmg As Int16Item
        Private _CntPf As Int16Item
        Private _Rsrvd() As Int16Item

#End Region

#Region "Constructor"

        Public Sub New()

            Call InitializeCommand("{")

            Call InitializeReadParamNum(0)
            Call InitializeWriteParamNum(0)

            ' The array must be sized before Clear runs, because Clear fills each slot by index.
            ReDim Preserve _Rsrvd(_NUM_RSRVD - 1)

            Call Clear()

        End Sub

#End Region

#Region "Declare property"

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public ReadOnly Property PumpModel() As AsciiItem
            Get
                Return _Model
            End Get
        End Property

        Public ReadOnly Property MotorCurrent() As Int16Item
            Get
                Return _MtrCrnt
            End Get
        End Property

        Public ReadOnly Property DistCount() As Int16Item
            Get
                Return _CntDist
            End Get
        End Property

        Public ReadOnly Property DamageCount() As Int16Item
            Get
                Return _CntDmg
            End Get
        End Property

        Public ReadOnly Property PowerFailCount() As Int16Item
            Get
                Return _CntPf
            End Get
        End Property

        Public ReadOnly Property Reserved() As Int16Item()
            Get
                Return _Rsrvd
            End Get
        End Property

#End Region

#Region "Declare method"

        Public Overrides Sub Initialize()

            Call MyBase.Initialize()

            Call Clear()

        End Sub

        Private Sub Clear()

            ' #### Condition data
            Me._Model = New AsciiItem(_LEN_MDL, " "c)
            ' The motor current is built with 10 and Divide, while the counters and reserved
            ' values use 1 and None.
            Me._MtrCrnt = New Int16Item(10, CalcIndex.Divide)
            Me._CntDist = New Int16Item(1, CalcIndex.None)
            Me._CntDmg = New Int16Item(1, CalcIndex.None)
            Me._CntPf = New Int16Item(1, CalcIndex.None)
            For ii As Integer = 0 To _Rsrvd.Length - 1
                Me._Rsrvd(ii) = New Int16Item(1, CalcIndex.None)
            Next

        End Sub

        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            ' The raw reply is stored before any check, so it is kept even when the reply is
            ' rejected below.
            If (IsSetCommReceived = True) Then
                Me._CommRecv(CommDirect.Read) = Value
            End If

            If (String.IsNullOrEmpty(Value) = True) Then
                Return False
            End If

            ' Check received data is NAK or not
            If (Value.StartsWith(CharCode.Nak) = True) Then
                _IsNakRes = True

                Return False
            End If

            Dim idxDat As Integer = WriteCommand.Length

            ' Length is checked before the prefix and the field reads so that no Substring below
            ' can run past the end of the reply.
            If (Value.Length < idxDat + _LEN_READ) Then
                Return False
            End If

            If (Value.StartsWith(StartWithReadCheck) = False) Then
                Return False
            Else
                ' Everything after the command echo is kept as the read data; the fields below are
                ' taken from the same positions of Value.
                Me._CommData(CommDirect.Read) = Value.Substring(idxDat)
            End If

            ' #### Condition data
            ' ## Pump Model Name: data S0-S39
            Me._Model.Set(Value.Substring(idxDat, _LEN_MDL))

            ' ## Current Value of the Motor : in mArms: data S40-S43
            idxDat += _LEN_MDL
            Me._MtrCrnt.Set(Value.Substring(idxDat, Int16Item.Length), True)

            ' ## Count of Pump Distortion : data S44-S47
            idxDat += Int16Item.Length
            Me._CntDist.Set(Value.Substring(idxDat, Int16Item.Length), True)

            ' ## Count of Pump Damage : data S48-S51
            idxDat += Int16Item.Length
            Me._CntDmg.Set(Value.Substring(idxDat, Int16Item.Length), True)

            ' ## Count of Power Fail : data S52-S55
            idxDat += Int16Item.Length
            Me._CntPf.Set(Value.Substring(idxDat, Int16Item.Length), True)

            ' ## Reserved: data S56-S67
            idxDat += Int16Item.Length
            ' Each reserved value follows the previous one; with three of them this uses the last
            ' 12 characters, ending at offset 68 of the data.
            For ii As Integer = 0 To _Rsrvd.Length - 1
                Me._Rsrvd(ii).Set(Value.Substring(idxDat, Int16Item.Length), True)
                idxDat += Int16Item.Length
            Next

            Return True

        End Function

#End Region

    End Class

End Namespace

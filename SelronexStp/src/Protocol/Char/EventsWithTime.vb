' Parses the reply to the "}" command into a failure count, a maximum failure count and twenty
' time-stamped event entries. Clear, called from the constructor and from Initialize, replaces
' every item with a new object, so the event array has to be sized in the constructor before it
' runs. SetReadReceived rejects empty, NAK, short or wrongly prefixed replies before reading
' anything, then advances one offset through the two counts and the event entries in order.
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base
Imports Selronex.Stp.Protocol.N0

Namespace Protocol.Char

    Public Class EventsWithTime
        Inherits Base.Frame

#Region "Constant defined"

        ''' <summary>
        ''' Number of event slots; it fixes the size of _FailMsg and how many entries each reply is
        ''' parsed into.
        ''' </summary>
        Private Const _MAX_EVENT As Integer = 20
        ''' <summary>
        ''' After the two 2-character counts, 364 leaves 360 characters, which is 18 for each of the
        ''' 20 events.
        ''' </summary>
        Private Const _LEN_READ As Integer = 364

#End Region

#Region "Private parameter"

        Private _NumFail As Int08Item
        Private _MaxFail As Int08Item
        Private _FailMsg() As EventWithTimeItem

#End Region

#Region "Constructor"

        Public Sub New()

            MyBase.InitializeCommand("}")

            Call MyBase.InitializeReadParamNum(0)
            Call MyBase.InitializeWriteParamNum(0)

            ' Sized before Clear, which creates one EventWithTimeItem per slot.
            ReDim Preserve _FailMsg(_MAX_EVENT - 1)

            Call Clear()

        End Sub

#End Region

#Region "Declare property"

        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                Return _LEN_READ
            End Get
        End Property

        Public ReadOnly Property FailureNum() As Int08Item
            Get
                Return Me._NumFail
            End Get
        End Property

        Public ReadOnly Property MaximumFailureNum() As Int08Item
            Get
                Return Me._MaxFail
            End Get
        End Property

        Public ReadOnly Property FailureMessage() As EventWithTimeItem()
            Get
                Return Me._FailMsg
            End Get
        End Property

#End Region

#Region "Declare method"

        ''' <summary>
        ''' Initialize all configuartion
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub Initialize()

            Call MyBase.Initialize()

            Call Clear()

        End Sub

        Private Sub Clear()

            ' #### Events with Time
            Me._NumFail = New Int08Item(1, CalcIndex.None)
            Me._MaxFail = New Int08Item(1, CalcIndex.None)
            For ii As Integer = 0 To _FailMsg.Length - 1
                Me._FailMsg(ii) = New EventWithTimeItem
            Next

        End Sub

        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If (IsSetCommReceived = True) Then
                Me._CommRecv(CommDirect.Read) = Value
            End If

            If (String.IsNullOrEmpty(Value) = True) Then
                Return False
            End If

            ' Check received data is NAK or not
            If (Value.Substring(0, 1) = CharCode.Nak) Then
                _IsNakRes = True

                Return False
            End If

            Dim idxDat As Integer = WriteCommand.Length

            If (Value.Length < idxDat + _LEN_READ) Then
                Return False
            End If

            If (Value.StartsWith(MyBase.StartWithReadCheck) = False) Then
                Return False
            Else
                Me._CommData(CommDirect.Read) = Value.Substring(idxDat)
            End If

            ' #### Events with Time
            ' ## Number of Failure: data S0-S1
            Call Me._NumFail.Set(Value.Substring(idxDat, Int08Item.Length), True)

            ' ## Maximum Number of Failure: data S2-S3
            idxDat += Int08Item.Length
            Call Me._MaxFail.Set(Value.Substring(idxDat, Int08Item.Length), True)

            ' ## for Message-1 to Message-20
            idxDat += Int08Item.Length
            ' Every slot is filled on each parse whatever failure count was read above; entries
            ' follow each other at EventWithTimeItem.Length intervals.
            For ii As Integer = 0 To _FailMsg.Length - 1
                Me._FailMsg(ii).Set(Value.Substring(idxDat, EventWithTimeItem.Length))
                idxDat += EventWithTimeItem.Length
            Next

            Return True

        End Function

#End Region

    End Class

End Namespace

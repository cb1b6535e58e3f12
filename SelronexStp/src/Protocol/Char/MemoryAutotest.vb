' Reads a single 16-bit step value through the memory read frame at a fixed address. The
' constructor and Initialize set size 2 and that address as read parameters, so the base prefix
' check accepts only a reply to that request. The override lets the base parse and check the reply
' first, then takes the step from it.
Imports Selronex.Stp.Item

Namespace Protocol.Char

    Public Class MemoryAutotest
        Inherits Memory

#Region "Constant defined"

        Private Const _LEN_READ As Integer = 16
        Private Const _LEN_WRITE As Integer = 16

#End Region

#Region "Constant defined"

        ''' <summary>
        ''' Fixed memory address read by every request of this class.
        ''' </summary>
        Private Const _ADDR As UInteger = &H20004908UI

#End Region

#Region "Private parameter"

        Private _Step As Int16Item

#End Region

#Region "Constructor"

        Public Sub New()

            Call Clear()

            Call InitializeReadParam()

        End Sub

#End Region

#Region "Declare property"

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

        Public ReadOnly Property [Step]() As Int16Item
            Get
                Return Me._Step
            End Get
        End Property

#End Region

#Region "Declare method"

        Public Overloads Sub Initialize()

            Call MyBase.Initialize()

            Call Clear()

            ' Read parameters are set again after the base and local resets, so the object is
            ' ready for the next request.
            Call InitializeReadParam()

        End Sub

        Private Sub Clear()

            ' #### Step
            Me._Step = New Int16Item()

        End Sub

        Public Sub InitializeReadParam()

            Call MyBase.SetReadParamSize(2)
            Call MyBase.SetReadParamAddress(_ADDR)

        End Sub

        Public Overloads Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean

            If (MyBase.SetReadReceived(Value, IsSetCommReceived) = False) Then
                Return False
            End If

            ' #### Step
            Dim idxDat As Integer = 12
            ' Offset 12 is counted from the start of the whole reply, not from the base's parse
            ' position, so a change in the length of the command echo moves the data away from it.
            Call Me._Step.Set(Value.Substring(idxDat, Int16Item.Length), True)
            idxDat += Int16Item.Length

            Return True

        End Function

#End Region

    End Class

End Namespace

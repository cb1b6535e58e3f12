Namespace Defined
''' <summary>
''' Units of the scope channel types, in ScopeTypeIndex order, and the magnitudes per division the
''' channel settings step through for each kind of type (1-2-5 steps).
''' </summary>
Public Class ScopeType

    Private Shared ReadOnly _Units As String() = {"", "um", "um", "A", "deg", "Hz", "V"}

    Private Shared ReadOnly _MagPos As Double() = {1, 2, 5, 10, 20, 50, 100, 200, 500}
    Private Shared ReadOnly _MagCur As Double() = {0.1, 0.2, 0.5, 1, 2, 5}
    Private Shared ReadOnly _MagAng As Double() = {1, 2, 5, 10, 20, 50, 100, 200, 500}
    Private Shared ReadOnly _MagSpd As Double() = {1, 2, 5, 10, 20, 50, 100, 200, 500, 1000}
    Private Shared ReadOnly _MagVol As Double() = {1, 2, 5, 10, 20, 50, 100}

    Public Shared ReadOnly Property UnitStrings(ByVal Index As Integer) As String
        Get
            Return _Units(Index)
        End Get
    End Property

    ''' <summary>
    ''' The unit with "/div", e.g. "um/div"; the type None has no unit and gives "/div".
    ''' </summary>
    Public Shared ReadOnly Property UnitWithDivStrings(ByVal Index As Integer) As String
        Get
            Return _Units(Index) & "/div"
        End Get
    End Property

    Public Shared ReadOnly Property MagnitudePosition() As Double()
        Get
            Return _MagPos
        End Get
    End Property

    Public Shared ReadOnly Property MagnitudeCurrent() As Double()
        Get
            Return _MagCur
        End Get
    End Property

    Public Shared ReadOnly Property MagnitudeAngle() As Double()
        Get
            Return _MagAng
        End Get
    End Property

    Public Shared ReadOnly Property MagnitudeSpeed() As Double()
        Get
            Return _MagSpd
        End Get
    End Property

    Public Shared ReadOnly Property MagnitudeVolage() As Double()
        Get
            Return _MagVol
        End Get
    End Property

End Class
End Namespace

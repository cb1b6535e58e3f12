' Supplies counts and short display titles for the Axis and Vib enumerations. Counts are read from
' each enumeration's defined values on every call, while titles come from fixed index tables, so
' adding an enumeration member raises the count without giving that member a title.
Namespace Item.Amb
    Public Class Defined

        Public Shared ReadOnly Property NumAxis As Integer
            Get
                ' Counts the defined values, but AxisTitle covers indices 0 to 4 only, so a sixth
                ' member would get an empty title.
                Return System.Enum.GetValues(GetType(Axis)).Length
            End Get
        End Property

        Public Shared ReadOnly Property NumVib As Integer
            Get
                Return System.Enum.GetValues(GetType(Vib)).Length
            End Get
        End Property

        Public Shared ReadOnly Property AxisTitle(Index As Integer) As String
            Get
                Select Case Index
                    Case 0
                        Return "Xh"
                    Case 1
                        Return "Yh"
                    Case 2
                        Return "Xb"
                    Case 3
                        Return "Yb"
                    Case 4
                        Return "Z"
                    Case Else
                        ' Any index outside 0 to 4, negative ones included, yields an empty string
                        ' rather than an error.
                        Return String.Empty
                End Select
            End Get
        End Property

        Public Shared ReadOnly Property AxisTitle(Index As Axis) As String
            Get
                ' Converts the enum to its underlying number, so the title follows that value and
                ' not the member's declaration position.
                Return AxisTitle(Convert.ToInt32(Index))
            End Get
        End Property

        Public Shared ReadOnly Property VibTitle(Index As Integer) As String
            Get
                Select Case Index
                    Case 0
                        Return "H"
                    Case 1
                        Return "B"
                    Case 2
                        Return "Z"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

        Public Shared ReadOnly Property VibTitle(Index As Vib) As String
            Get
                Return VibTitle(Convert.ToInt32(Index))
            End Get
        End Property

    End Class
End Namespace

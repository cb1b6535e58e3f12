' Holds naming settings for a log file: a file prefix, a header title, and item names and units.
Namespace Log
    Public Class FileConfig
        Private _Prefix As String
        Private _Header As String
        ''' <summary>
        ''' Names and units are separate lists, and nothing here keeps their lengths equal.
        ''' </summary>
        Private _ItemName As New List(Of String)
        Private _ItemUnit As New List(Of String)

        Public Sub New()
            _Prefix = String.Empty
            _Header = String.Empty
        End Sub

        Public Property FilePrefix As String
            Get
                Return _Prefix
            End Get
            Set(value As String)
                _Prefix = value
            End Set
        End Property

        Public Property HeaderTitle As String
            Get
                Return _Header
            End Get
            Set(value As String)
                _Header = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns a copy, so editing the array leaves the stored list alone. The setter
        ''' clears the list and then copies the new array; AddRange throws ArgumentNullException for
        ''' Nothing after the list has already been cleared.
        ''' </summary>
        Public Property ItemName As String()
            Get
                Return _ItemName.ToArray
            End Get
            Set(value As String())
                With _ItemName
                    .Clear()
                    .AddRange(value)
                End With
            End Set
        End Property

        Public Property ItemUnit As String()
            Get
                Return _ItemUnit.ToArray
            End Get
            Set(value As String())
                With _ItemUnit
                    .Clear()
                    .AddRange(value)
                End With
            End Set
        End Property
    End Class
End Namespace

' Immutable pair of a display text and an associated data string, for use as a list item.
Namespace Custom

    Public Class ComboBoxItem
        Private _Text As String
        Private _Data As String

        Public Sub New(Text As String, Data As String)
            _Text = Text
            _Data = Data
        End Sub

        Public ReadOnly Property Text As String
            Get
                Return _Text
            End Get
        End Property

        Public ReadOnly Property Data As String
            Get
                Return _Data
            End Get
        End Property

        ''' <summary>
        ''' List controls such as ComboBox display an item by calling ToString, so Text is what
        ''' appears on screen and Data stays out of view.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _Text
        End Function

    End Class

End Namespace

Namespace Defined
''' <summary>
''' Message texts of the exceptions the Conv converters throw, one for each CustomExceptionIndex.
''' </summary>
Public Class CustomException

    Public Shared ReadOnly Property Message(ByVal Index As CustomExceptionIndex) As String
        Get
            Select Case Index
                Case CustomExceptionIndex.NullOrEmptyHex : Return "The hexadecimal string is null or empty."
                Case CustomExceptionIndex.InvalidHexChar : Return "The string contains a character that is not a hexadecimal digit."
                Case CustomExceptionIndex.InvalidCharLength : Return "The string length does not match the data length."
                Case Else : Return Text.Undefined
            End Select
        End Get
    End Property

End Class
End Namespace

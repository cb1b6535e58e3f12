Namespace Defined
''' <summary>
''' Failure recorder formats, in FailRecFormatIndex order: each records ValuesSec seconds in
''' ValuesNum data. The format code is the position.
''' </summary>
Public Class FailRecFormat

    Private Shared ReadOnly _ValuesSec As Integer() = {48, 32, 24, 16}
    Private Shared ReadOnly _ValuesNum As Integer() = {15, 24, 30, 50}

    Public Shared ReadOnly Property ValuesSec() As Integer()
        Get
            Return _ValuesSec
        End Get
    End Property

    Public Shared ReadOnly Property ValuesNum() As Integer()
        Get
            Return _ValuesNum
        End Get
    End Property

    ''' <summary>
    ''' Value is the format code as hexadecimal text; "1" gives "32sec x 24". A code outside the
    ''' table gives Text.Undefined.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As String) As String
        Dim i As Integer = 0
        If String.IsNullOrEmpty(Value) OrElse Value.Length > Int32.MaxValue.ToString("X").Length _
            OrElse Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i) _
            OrElse i < 0 OrElse i >= _ValuesSec.Length Then
            Return Text.Undefined
        End If
        Return String.Format("{0}sec x {1}", _ValuesSec(i), _ValuesNum(i))
    End Function

End Class
End Namespace

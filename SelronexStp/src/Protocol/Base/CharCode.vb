Namespace Protocol.Base
''' <summary>
''' 伝送制御コード。応答の先頭文字の判定に使用します。
''' </summary>
Public Class CharCode

    ''' <summary>肯定応答 (ACK)</summary>
    Public Shared ReadOnly Property Ack() As Char
        Get
            ' Builds the character from code point 6 on each read, so no shared Char field is
            ' needed.
            Return Convert.ToChar(6)
        End Get
    End Property

    ''' <summary>否定応答 (NAK)</summary>
    Public Shared ReadOnly Property Nak() As Char
        Get
            ' A reply starting with code point 21 makes SetReadReceived set _IsNakRes and return
            ' False.
            Return Convert.ToChar(21)
        End Get
    End Property

End Class
End Namespace

Imports System
Imports System.Text
Imports System.IO

Namespace Defined
Public Class Password

    ''' <summary>
    '''  Password Generator
    ''' </summary>
    Public Shared Function Encode(ByVal KeyCode As String, ByVal Password As String) As String

        ' The loops below index the byte arrays by character count, so the inputs are expected to
        ' be ASCII, where one character is one byte.
        Dim encoder As Encoding = Encoding.UTF8

        Dim rtn As String = String.Empty

        Dim bytes() As Byte = encoder.GetBytes(Password)
        ' The mask starts at 255 and is XORed with each password byte. For example, "AB" (0x41,
        ' 0x42) leaves 0xFC.
        Dim mask As Byte = (1 << 8) - 1
        For i As Integer = 0 To Password.Length - 1
            mask = mask Xor bytes(i)
        Next i

        bytes = encoder.GetBytes(KeyCode.ToUpper)
        For i As Integer = 0 To KeyCode.Length - 1
            ' Each key character yields two hex digits: the first byte of the upper-cased key XOR
            ' mask XOR i. The result is therefore twice the key length for keys under 256
            ' characters.
            rtn = String.Concat(rtn, (bytes(0) Xor (mask Xor i)).ToString("X2"))
        Next i

        Return rtn

    End Function

    ''' <summary>
    '''  Password Validator
    ''' </summary>
    Public Shared Function Decode(ByVal KeyCode As String, ByVal Password As String, ByVal Folder As String) As Boolean

        ' Validation recomputes the code and succeeds only when a file named "<code>.pswd" exists
        ' in Folder.
        Dim pswd As String = Selronex.Stp.Defined.Password.Encode(KeyCode, Password)
        Dim fileName As String = String.Format("{0}.pswd", pswd)

        Return File.Exists(Path.Combine(Folder, fileName))

    End Function

End Class
End Namespace

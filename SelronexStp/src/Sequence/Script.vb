Imports Selronex.Stp.Defined
Namespace Sequence
''' <summary>
''' Script Code wrapper
''' </summary>
Public Class Script
    ''' <summary>
    ''' Each character code is XORed with &amp;H1F and written as three decimal digits. Example: "A"
    ''' is 65, 65 Xor 31 = 94, written "094".
    ''' </summary>
    Private Const _XOR As Integer = &H1F
    ''' <summary>
    ''' A line holds at most 64 characters of 3 digits each, 192 (&amp;HC0) digits in all, which is
    ''' the fixed length Decode accepts.
    ''' </summary>
    Private Const _NUM_DATA As Integer = 64

    ''' <summary>
    ''' Code Encode
    ''' </summary>
    ''' <param name="Src">source codes to encode</param>
    ''' <param name="Encoded">storage of encoded data</param>
    Public Shared Function Encode( _
  ByVal Src() As String, _
  ByRef Encoded As String) As Boolean
        ' check
        If (Src Is Nothing) OrElse (Src.Length = 0) Then
            Return False
        End If

        ' contains string parse value
        Dim i As Integer = 0
        Dim Builder As New System.Text.StringBuilder

        For j As Integer = 0 To Src.Length - 1
            Select Case Src(j)
                Case Nothing, String.Empty, Environment.NewLine, CharCode.CarriageReturn, CharCode.LineFeed
                    ' write off data
                    Builder.Append(New String("F"c, 192))
                Case Else
                    ' multi-data
                    For k As Integer = 0 To Src(j).Length - 1
                        ' char --> int
                        i = Convert.ToInt32(Convert.ToChar(Src(j).Substring(k, 1)))
                        ' xor & 3-digit
                        Builder.Append((i Xor _XOR).ToString("000"))
                        ' filled : null written off
                        If (k = Src(j).Length - 1) AndAlso (k < _NUM_DATA) Then
                            ' Zeros fill the rest of the 192 digits. Example: "AB" has last index
                            ' 1, so 3*(64-1-1) = 186 zeros follow its 6 digits. Padding is added
                            ' only when the line has at most 64 characters.
                            Builder.Append(New String("0"c, 3 * (_NUM_DATA - k - 1)))
                        End If
                    Next
            End Select
            ' append new line(no end)
            If j < Src.Length - 1 Then
                ' No line break follows the last line.
                Builder.AppendLine()
            End If
        Next
        Encoded = Builder.ToString
        Return True
    End Function

    ''' <summary>
    ''' Code Encode
    ''' </summary>
    ''' <param name="Src">source codes to encode</param>
    ''' <param name="Encoded">storage of encoded data</param>
    Public Shared Function Encode( _
    ByVal Src As List(Of String), _
    ByRef Encoded As String) As Boolean
        ' Src must not be Nothing, because ToArray runs before the array overload's checks.
        Return Encode(Src.ToArray, Encoded)
    End Function

    ''' <summary>
    ''' Code decode
    ''' </summary>
    ''' <param name="Src">source codes to decode</param>
    ''' <param name="Decoded">storage of decoded data</param>
    Public Shared Function Decode( _
  ByVal Src() As String, _
  ByRef Decoded() As String) As Boolean
        ' encode length 192
        If (Src Is Nothing) OrElse (Src.Length = 0) Then
            Return False
        End If
        ' contains string parse value
        Dim CharNum As Integer = 0
        Dim Builder As New System.Text.StringBuilder
        Dim Buffer As New List(Of String)

        For j As Integer = 0 To Src.Length - 1
            Builder.Clear()
            Select Case Src(j)
                Case Nothing, String.Empty, Environment.NewLine, CharCode.CarriageReturn, CharCode.LineFeed
                    ' An empty entry stops decoding; later entries are ignored and the method
                    ' still returns True.
                    Exit For
                Case Else
                    ' Any non-empty entry that is not exactly 192 characters fails the whole
                    ' decode, and Decoded is left unchanged.
                    If Src(j).Length <> &HC0 Then
                        Return False
                    End If
                    ' correct write off
                    If Src(j) <> New String("F"c, &HC0) Then
                        ' multiline
                        For k As Integer = 0 To (Src(j).Length \ 3) - 1
                            ' A triplet that is not a number fails the whole decode.
                            If Not Integer.TryParse(Src(j).Substring(3 * k, 3), CharNum) Then
                                Return False
                            End If
                            ' String terminate
                            If CharNum = 0 Then
                                ' "000" ends the line, so a character with code &H1F, which
                                ' encodes to "000", ends the decoded text at that point.
                                Exit For
                            End If
                            ' number --> char
                            Builder.Append(Convert.ToChar(CharNum Xor _XOR))
                        Next
                    End If
            End Select

            ' append(no end)
            If j < Src.Length - 1 Then
                Buffer.Add(Builder.ToString)
            End If
        Next

        Decoded = Buffer.ToArray
        Return True
    End Function

    ''' <summary>
    ''' Code Decode
    ''' </summary>
    ''' <param name="Src">source codes to decode</param>
    ''' <param name="Decoded">storage of decoded data</param>
    Public Shared Function Decode( _
    ByVal Src As List(Of String), _
    ByRef Decoded() As String) As Boolean
        Return Decode(Src.ToArray, Decoded)
    End Function
End Class
End Namespace

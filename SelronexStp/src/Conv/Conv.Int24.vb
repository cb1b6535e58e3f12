Imports Selronex.Stp.Defined

Imports System.Text
Imports System.Globalization
Imports Selronex.Stp.Conv
Namespace Conv
    Partial Public Class Cast
        ''' <summary>
        ''' Converts the string representation of a hexadecimal number to it's corresponding 
        ''' 24 bit signed integer held in a System.Int32.
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted signed integer (System.Int32)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToInt24(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As Int32
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(6S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 6S, 6S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As Int32 = 0
            ' SubString holds the rightmost six digits, which are read as a 24 bit signed value, so
            ' "FFFFFF" gives -1.
            If (Int32.TryParse(SubString, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
                ' Build It End Point ToString
                Dim ErrorMessageBuilder As New StringBuilder
                With ErrorMessageBuilder
                    .AppendLine(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                    .AppendLine(String.Format("Parameter Value = {0}", Value))
                End With

                Throw New ArgumentOutOfRangeException(ErrorMessageBuilder.ToString)
            Else
            End If

            If (ConvertedValue And &H800000) <> 0 Then
                ConvertedValue = ConvertedValue - &H1000000
            End If

            Return ConvertedValue
        End Function
        ''' <summary>
        ''' Converts the string representation of a hexadecimal number to it's corresponding 
        ''' 24 bit unsigned integer held in a System.UInt32.
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted unsigned integer (System.UInt32)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToUInt24(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As UInt32
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(6S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 6S, 6S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As UInt32 = 0
            ' SubString holds the rightmost six digits, so the result never exceeds FFFFFF, which
            ' is 16777215. "1234567" parses as "234567", which is 2311527.
            If (UInt32.TryParse(SubString, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
                ' Build It End Point ToString
                Dim ErrorMessageBuilder As New StringBuilder
                With ErrorMessageBuilder
                    .AppendLine(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                    .AppendLine(String.Format("Parameter Value = {0}", Value))
                End With

                Throw New ArgumentOutOfRangeException(ErrorMessageBuilder.ToString)
            Else
            End If

            Return ConvertedValue
        End Function
    End Class
End Namespace

Imports System.Globalization
Imports System.Text
Imports Selronex.Stp.Defined

Imports Selronex.Stp.Conv
Namespace Conv
    Partial Public Class Cast
        ''' <summary>
        ''' Converts the string representation of a hexadecimal number to it's corresponding 
        ''' 32 bit signed integer (System.Int32).
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 32 bit signed integer (System.Int32)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToInt32(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As Int32
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(8S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 8S, 8S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As Int32 = 0
            ' HexNumber reads the digits as a 32-bit pattern: "80000000" gives -2147483648 and
            ' "FFFFFFFF" gives -1. More than eight significant digits fail.
            If (Int32.TryParse(Value, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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
        ''' <summary>
        ''' Converts the string representation of a hexadecimal number to it's corresponding 
        ''' 32 bit unsigned integer (System.UInt32).
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 32 bit unsigned integer (System.UInt32)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToUInt32(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As UInt32
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(8S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 8S, 8S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As UInt32 = 0
            ' SubString holds the rightmost eight digits, so longer input is cut rather than
            ' rejected. "123456789" parses as "23456789", which is 591751049. With errors ignored,
            ' empty text pads to "00000000" and gives 0.
            If (UInt32.TryParse(SubString, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
                ' Build It End Point ToString
                Dim ErrorMessageBuilder As New StringBuilder
                With ErrorMessageBuilder
                    .AppendLine(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                    ' The message shows the text as passed in, not the padded or cut form that was
                    ' parsed.
                    .AppendLine(String.Format("Parameter Value = {0}", Value))
                End With

                Throw New ArgumentOutOfRangeException(ErrorMessageBuilder.ToString)
            Else
            End If

            Return ConvertedValue
        End Function

        ''' <summary>
        ''' Converts the string representation of a BCD (decimal digit) number to it's corresponding 
        ''' 32 bit signed integer (System.Int32).
        ''' An exception is thrown if the string is not a valid number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a BCD number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 32 bit signed integer (System.Int32)</returns>
        ''' <remarks></remarks>
        Public Shared Function BcdToInt32(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As Int32
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(8S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 8S, 8S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As Int32 = 0
            ' Decimal text in the current culture, with surrounding whitespace and a leading sign
            ' allowed. The range is -2147483648 to 2147483647.
            If (Int32.TryParse(Value, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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
        ''' <summary>
        ''' Converts the string representation of a BCD (decimal digit) number to it's corresponding 
        ''' 32 bit unsigned integer (System.UInt32).
        ''' An exception is thrown if the string is not a valid number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a BCD number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 32 bit unsigned integer (System.UInt32)</returns>
        ''' <remarks></remarks>
        Public Shared Function BcdToUInt32(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As UInt32
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(8S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 8S, 8S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As UInt32 = 0
            ' SubString holds the rightmost eight characters, so "1234567890" parses as
            ' "34567890". The largest result reachable is therefore 99999999.
            If (UInt32.TryParse(SubString, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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

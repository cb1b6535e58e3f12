Imports System.Globalization
Imports System.Text
Imports Selronex.Stp.Defined

Imports Selronex.Stp.Conv
Namespace Conv
    Partial Public Class Cast
        ''' <summary>
        ''' Converts the string representation of a hexadecimal number to it's corresponding 
        ''' 8 bit signed byte (System.SByte).
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 8 bit signed byte (System.SByte)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToInt08(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As SByte
            ' Empty text raises the same ArgumentNullException as null when errors are not
            ' ignored. With errors ignored, empty text fails the parse below and the method
            ' returns 0.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(2S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 2S, 2S)

            ' TryParse resets this to 0 on failure. That 0 is what the method returns when errors
            ' are ignored.
            Dim ConvertedValue As SByte = 0
            ' HexNumber reads the digits as the raw bit pattern of the signed byte: "7F" gives
            ' 127, "80" gives -128 and "FF" gives -1. A sign or a 0x prefix is rejected. More than
            ' two significant digits overflow and fail.
            If (SByte.TryParse(Value, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
                ' Build It End Point ToString
                Dim ErrorMessageBuilder As New StringBuilder
                With ErrorMessageBuilder
                    .AppendLine(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                    .AppendLine(String.Format("Parameter Value = {0}", Value))
                End With

                ' The message carries the rejected text so the caller can see which input failed.
                Throw New ArgumentOutOfRangeException(ErrorMessageBuilder.ToString)
            Else
            End If


            Return ConvertedValue
        End Function
        ''' <summary>
        ''' Converts the string representation of a hexadecimal number to it's corresponding 
        ''' 8 bit byte (Byte).
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 8 bit byte(0 through 255)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToUInt08(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As Byte
            ' Empty text raises the same ArgumentNullException as null when errors are not
            ' ignored. With errors ignored, empty text fails the parse below and returns 0.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(2S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 2S, 2S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As Byte = 0
            ' Accepts hex digits only, with no sign or 0x prefix. "FF" gives 255, and three
            ' significant digits overflow and fail.
            If (Byte.TryParse(Value, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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
        ''' 8 bit signed byte (System.SByte).
        ''' An exception is thrown if the string is not a valid number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a BCD number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 8 bit signed byte (System.SByte)</returns>
        ''' <remarks></remarks>
        Public Shared Function BcdToSByte(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As SByte
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(2S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 2S, 2S)

            ' TryParse leaves 0 here on failure, so invalid or out-of-range text returns 0 when
            ' errors are ignored.
            Dim ConvertedValue As SByte = Convert.ToSByte(0)
            ' Parsed as ordinary decimal text in the current culture. Surrounding spaces and a
            ' leading sign are allowed, so "-12" gives -12. Anything outside -128 to 127, such as
            ' "200", fails.
            If (SByte.TryParse(Value, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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
        ''' 8 bit byte (Byte).
        ''' An exception is thrown if the string is not a valid number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a BCD number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 8 bit byte(0 through 255)</returns>
        ''' <remarks></remarks>
        Public Shared Function BcdToByte(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As Byte
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(2S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 2S, 2S)

            ' TryParse leaves 0 here on failure, so invalid text returns 0 when errors are
            ' ignored.
            Dim ConvertedValue As Byte = Convert.ToByte(0)
            ' Decimal text in the current culture with a range of 0 to 255. "256" and "-1" both
            ' fail.
            If (Byte.TryParse(Value, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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

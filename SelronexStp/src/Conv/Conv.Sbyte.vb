Imports System.Text

Imports Selronex.Stp.Defined
Imports Selronex.Stp.Conv
Namespace Conv
    Partial Public Class Cast
        ''' <summary>
        ''' Converts the string representation of a BCD (decimal digit) number to it's corresponding 
        ''' 16 bit signed integer (System.Int16).
        ''' An exception is thrown if the string is not a valid number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a BCD number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 16 bit signed integer (System.Int16)</returns>
        ''' <remarks></remarks>
        Public Shared Function BcdToInt16(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As Short
            ' Empty text is treated like null when errors are not ignored. With errors ignored it
            ' fails the parse and returns 0.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(4S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 4S, 4S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As Int16 = 0
            ' Decimal text in the current culture, with surrounding whitespace and a leading sign
            ' allowed. The range is -32768 to 32767, so "40000" fails.
            If (Int16.TryParse(Value, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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
        ''' 16 bit unsigned integer (System.UInt16).
        ''' An exception is thrown if the string is not a valid number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a BCD number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 16 bit unsigned integer (System.UInt16)</returns>
        ''' <remarks></remarks>
        Public Shared Function BcdToUInt16(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As UInt16
            ' Empty text is treated like null when errors are not ignored. With errors ignored it
            ' fails the parse and returns 0.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(4S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 4S, 4S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As UInt16 = 0
            ' Decimal text in the current culture with a range of 0 to 65535. "70000" fails, and
            ' so does any negative value.
            If (UInt16.TryParse(Value, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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

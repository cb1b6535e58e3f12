Imports System.Globalization
Imports System.Text
Imports Selronex.Stp.Defined

Imports Selronex.Stp.Conv
Namespace Conv
    Partial Public Class Cast
        ''' <summary>
        ''' Converts the string representation of a hexadecimal number to it's corresponding 
        ''' 48 bit signed integer held in a System.Int64.
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted signed integer (System.Int64)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToInt48(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As Int64
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(12S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 12S, 12S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As Int64 = 0
            ' SubString holds the rightmost 12 digits, so the result never exceeds FFFFFFFFFFFF,
            ' which is 281474976710655, and is never negative.
            If (Int64.TryParse(SubString, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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
        ''' 48 bit unsigned integer held in a System.UInt64.
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted unsigned integer (System.UInt64)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToUInt48(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As UInt64
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(12S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 12S, 12S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As UInt64 = 0
            ' SubString holds the rightmost 12 digits, so the result never exceeds FFFFFFFFFFFF,
            ' which is 281474976710655. A 13-digit "1000000000000" keeps "000000000000" and gives
            ' 0.
            If (UInt64.TryParse(SubString, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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
        ''' 64 bit signed integer (System.Int64).
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 64 bit signed integer (System.Int64)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToInt64(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As Int64
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(16S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 16S, 16S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As Int64 = 0
            ' HexNumber reads the digits as a 64-bit pattern: "8000000000000000" gives
            ' Long.MinValue and "FFFFFFFFFFFFFFFF" gives -1. More than 16 significant digits fail.
            If (Int64.TryParse(Value, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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
        ''' 64 bit unsigned integer (System.UInt64).
        ''' An exception is thrown if the string is not a valid hexadecimal number and exceptions are not ignored.
        ''' </summary>
        ''' <param name="Value">A string containing a hexadecimal number to convert</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns>converted 64 bit unsigned integer (System.UInt64)</returns>
        ''' <remarks></remarks>
        Public Shared Function HexToUInt64(ByVal Value As String, Optional ExceptionIgnored As Boolean = True) As UInt64
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = If(Value, String.Empty).PadLeft(16S, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits

            Dim SubString As String = PaddedString.Substring(PaddedString.Length - 16S, 16S)

            ' TryParse resets this to 0 on failure. That 0 is the result when errors are ignored.
            Dim ConvertedValue As UInt64 = 0
            ' SubString holds the rightmost 16 digits, so longer input is cut rather than
            ' rejected. "1FFFFFFFFFFFFFFFF" keeps 16 F digits and gives 18446744073709551615.
            If (UInt64.TryParse(SubString, NumberStyles.HexNumber, Nothing, ConvertedValue) = False) AndAlso (ExceptionIgnored = False) Then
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

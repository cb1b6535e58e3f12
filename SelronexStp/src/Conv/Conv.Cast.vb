Imports Selronex.Stp.Defined

Imports System.Text
Imports System.Globalization
Imports Selronex.Stp.Conv
Namespace Conv
    Partial Public Class Cast

#Region "Total byte length"
        ''' <summary>
        ''' Convert a string of the Heximal number to the one of the Binary number,
        ''' padded on the left with zeros to the specified number of digits.
        ''' </summary>
        ''' <param name="Value">Source heximal number string</param>
        ''' <param name="Digits">A total byte length to return</param>
        ''' <param name="ExceptionIgnored">A value indicating whether exceptions are ignored if an error in the processing has happened, default is true</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToBin(ByVal Value As String, ByVal Digits As Integer, Optional ExceptionIgnored As Boolean = True) As String
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' A width below 1 either raises an error or is raised to 1. PadLeft would reject a
            ' negative width.
            If (Digits < 1S) Then
                If (ExceptionIgnored = False) Then
                    Dim ErrorMessageBuilder As New StringBuilder()
                    With ErrorMessageBuilder
                        .AppendLine(CustomException.Message(CustomExceptionIndex.InvalidCharLength))
                        .AppendLine(String.Format("Parameter Digits = {0}", Digits.ToString))
                        .AppendLine("(Should be 1 or more)")
                    End With
                    Throw New ArgumentOutOfRangeException(ErrorMessageBuilder.ToString)
                Else
                    Digits = 1S
                End If
            Else
            End If

            ' A failed parse leaves 0 here, so with errors ignored invalid text comes back as
            ' Digits zeros.
            Dim IntegerResult As Integer = 0S
            ' Only hex text that fits in 32 bits parses. "FFFFFFFF" reads as -1 and therefore
            ' comes out as 32 one-digits.
            If (Integer.TryParse(Value, NumberStyles.HexNumber, Nothing, IntegerResult) = False) AndAlso (ExceptionIgnored = False) Then
                ' Build It End Point ToString
                Dim ErrorMessageBuilder As New StringBuilder()
                With ErrorMessageBuilder
                    .AppendLine(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                    .AppendLine(String.Format("Parameter Value = {0}", Value))
                End With
                Throw New ArgumentOutOfRangeException(ErrorMessageBuilder.ToString)
            Else
            End If
            ' Base 2 output has no leading zeros, so the width comes only from the padding below.
            Dim BinaryString As String = Convert.ToString(IntegerResult, 2)
            ' PadLeft only widens and never cuts. A Digits value smaller than the bit count
            ' returns the full string, so ToBin("1FF", 4) gives "111111111".
            Return BinaryString.PadLeft(Digits, "0"c)
        End Function
        'Convert a SByte Value to Bin
        ''' <summary>
        ''' Convert a SByte Value to Bin
        ''' *NOTE * the default settings of byte size is 8.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Digits"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToBin(ByVal Value As SByte, Optional ByVal Digits As Integer = 8S) As String
            ' Nothing for an Integer is 0, so a zero or negative width falls back to the default.
            If (Digits <= Nothing) Then Digits = 8S
            ' Convert.ToString has no SByte overload that takes a base, so the value is widened to
            ' Short and masked to its low 8 bits, so -1 gives 8 one-digits.
            Return Convert.ToString(CShort(Value) And &HFFS, 2).PadLeft(Digits, "0"c)
        End Function
        'Convert a Byte Value to Bin
        ''' <summary>
        ''' Convert a Byte Value to Bin
        ''' *NOTE * the default settings of byte size is 8.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Digits"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToBin(ByVal Value As Byte, Optional ByVal Digits As Integer = 8S) As String
            If (Digits <= Nothing) Then Digits = 8S
            ' Example: 5 gives "00000101".
            Return Convert.ToString(Value, 2).PadLeft(Digits, "0"c)
        End Function
        'Convert a Short Value to Bin
        ''' <summary>
        ''' Convert a Short Value to Bin
        ''' *NOTE * the default settings of byte size is 16.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Digits"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToBin(ByVal Value As Short, Optional ByVal Digits As Integer = 16S) As String
            If (Digits <= Nothing) Then Digits = 16S
            ' Negative values come out as the 16-bit two's complement pattern, so -1 gives 16
            ' one-digits.
            Return Convert.ToString(Value, 2).PadLeft(Digits, "0"c)
        End Function
        'Convert a Ushort Value to Bin
        ''' <summary>
        ''' Convert a Ushort Value to Bin
        ''' *NOTE * the default settings of byte size is 16.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Digits"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToBin(ByVal Value As UShort, Optional ByVal Digits As Integer = 16S) As String
            If (Digits <= Nothing) Then Digits = 16S
            ' CInt is used because Convert.ToString has no UInt16 overload that takes a base. The
            ' widening keeps the value positive, so 65535 gives 16 one-digits.
            Return Convert.ToString(CInt(Value), 2).PadLeft(Digits, "0"c)
        End Function
        'Convert a Integer Value to Bin
        ''' <summary>
        ''' Convert a Integer Value to Bin
        ''' *NOTE * the default settings of byte size is 32.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Digits"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToBin(ByVal Value As Integer, Optional ByVal Digits As Integer = 32S) As String
            If (Digits <= Nothing) Then Digits = 32S
            ' Negative values come out as all 32 bits of the two's complement pattern.
            Return Convert.ToString(Value, 2).PadLeft(Digits, "0"c)
        End Function
        'Convert a UInteger Value to Bin
        ''' <summary>
        ''' Convert a UInteger Value to Bin
        ''' *NOTE * the default settings of byte size is 32.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Digits"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToBin(ByVal Value As UInteger, Optional ByVal Digits As Integer = 32S) As String
            If (Digits <= Nothing) Then Digits = 32S
            ' CLng is used because Convert.ToString has no UInt32 overload that takes a base.
            ' Widening to Long keeps values above Integer.MaxValue positive.
            Return Convert.ToString(CLng(Value), 2).PadLeft(Digits, "0"c)
        End Function

        ''' <summary>
        ''' Check a string of the Hexadecimal number and pad or truncate it to the specified length
        ''' </summary>
        ''' <param name="Value">A string of the Hexadecimal number</param>
        ''' <param name="Length">Total byte length of the Hexadecimal number string</param>
        ''' <returns>Hexadecimal number string of the specified length</returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As String, ByVal Length As Integer, Optional ExceptionIgnored As Boolean = True) As String
            ' Empty text is treated like null when errors are not ignored.
            If (String.IsNullOrEmpty(Value) = True) AndAlso (ExceptionIgnored = False) Then
                Throw New ArgumentNullException(CustomException.Message(CustomExceptionIndex.NullOrEmptyHex))
            Else
            End If

            ' A length below 1 either raises an error or is raised to 1, so the Substring
            ' arithmetic below stays valid.
            If (Length < 1S) Then
                If (ExceptionIgnored = False) Then
                    Dim ErrorMessageBuilder As New StringBuilder()
                    With ErrorMessageBuilder
                        .AppendLine(CustomException.Message(CustomExceptionIndex.InvalidCharLength))
                        .AppendLine(String.Format("Parameter Length = {0}", Length.ToString))
                        .AppendLine("(Should be 1 or more)")
                    End With
                    Throw New ArgumentOutOfRangeException(ErrorMessageBuilder.ToString)
                Else
                    Length = 1S
                End If
            Else
            End If

            ' The parse only checks that Value is hex fitting in 32 bits. The result is cut from
            ' Value itself, keeping its letter case: ToHex("1A2B", 2) gives "2B" and ToHex("f", 4)
            ' gives "000f".
            Dim IntegerResult As Integer = 0S
            If (Integer.TryParse(Value, NumberStyles.HexNumber, Nothing, IntegerResult) = False) Then
                If (ExceptionIgnored = False) Then
                    ' Build It End Point ToString
                    Dim ErrorMessageBuilder As New StringBuilder()
                    With ErrorMessageBuilder
                        .AppendLine(CustomException.Message(CustomExceptionIndex.InvalidHexChar))
                        .AppendLine(String.Format("Parameter Value = {0}", Value))
                    End With
                    Throw New ArgumentOutOfRangeException(ErrorMessageBuilder.ToString)
                Else
                End If
                ' Invalid text with errors ignored becomes "0", so the result is Length zeros.
                Value = "0"
            Else
            End If
            ' In case the string length is smaller than data length, append 0 in L.H.S

            Dim PaddedString As String = Value.PadLeft(Length, "0"c)

            ' In case the string length is longer than data length, Truncate the extra Digits
            Return PaddedString.Substring(PaddedString.Length - Length, Length)
        End Function
        'Convert a SByte Value to Hex
        ''' <summary>
        ''' Convert a SByte Value to Hex
        ''' *NOTE * the default settings of byte size is 2.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As SByte, Optional ByVal Length As Integer = 2S) As String
            ' A zero or negative length falls back to the default of 2.
            If (Length <= Nothing) Then Length = 2S
            ' The "X" format writes the 8-bit two's complement pattern in uppercase, so -1
            ' gives "FF".
            Return Value.ToString("X").PadLeft(Length, "0"c)
        End Function
        'Convert a Byte Value to Hex
        ''' <summary>
        ''' Convert a Byte Value to Hex
        ''' *NOTE * the default settings of byte size is 2.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As Byte, Optional ByVal Length As Integer = 2S) As String
            If (Length <= Nothing) Then Length = 2S
            ' Example: 255 gives "FF" and 10 gives "0A".
            Return Convert.ToString(Value, 16).ToUpper.PadLeft(Length, "0"c)
        End Function
        'Convert a Short Value to Hex
        ''' <summary>
        ''' Convert a Short Value to Hex
        ''' *NOTE * the default settings of byte size is 4.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As Short, Optional ByVal Length As Integer = 4S) As String
            If (Length <= Nothing) Then Length = 4S
            ' Negative values give the four-digit two's complement pattern, so -1 gives "FFFF".
            Return Convert.ToString(Value, 16).ToUpper.PadLeft(Length, "0"c)
        End Function
        'Convert a Ushort Value to Hex
        ''' <summary>
        ''' Convert a Ushort Value to Hex
        ''' *NOTE * the default settings of byte size is 4.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As UShort, Optional ByVal Length As Integer = 4S) As String
            If (Length <= Nothing) Then Length = 4S
            ' CInt is used because Convert.ToString has no UInt16 overload that takes a base.
            ' Widening keeps 65535 as "FFFF".
            Return Convert.ToString(CInt(Value), 16).ToUpper.PadLeft(Length, "0"c)
        End Function
        'Convert a Integer Value to Hex
        ''' <summary>
        ''' Convert a Integer Value to Hex
        ''' *NOTE * the default settings of byte size is 8.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As Integer, Optional ByVal Length As Integer = 8S) As String
            If (Length <= Nothing) Then Length = 8S
            ' Negative values give all eight hex digits of the two's complement pattern.
            Return Convert.ToString(Value, 16).ToUpper.PadLeft(Length, "0"c)
        End Function
        'Convert a UInteger Value to Hex
        ''' <summary>
        ''' Convert a UInteger Value to Hex
        ''' *NOTE * the default settings of byte size is 8.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As UInteger, Optional ByVal Length As Integer = 8S) As String
            If (Length <= Nothing) Then Length = 8S
            ' CLng is used because Convert.ToString has no UInt32 overload that takes a base.
            ' Widening keeps values above Integer.MaxValue positive.
            Return Convert.ToString(CLng(Value), 16).ToUpper.PadLeft(Length, "0"c)
        End Function

        'Convert a Long Value to Hex
        ''' <summary>
        ''' Convert a Long Value to Hex
        ''' *NOTE * the default settings of byte size is 16.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As Long, Optional ByVal Length As Integer = 16S) As String
            If (Length <= Nothing) Then Length = 16S
            ' Negative values give all 16 hex digits of the two's complement pattern.
            Return Convert.ToString(Value, 16).ToUpper.PadLeft(Length, "0"c)
        End Function
        'Convert a ULong Value to Hex
        ''' <summary>
        ''' Convert a ULong Value to Hex
        ''' *NOTE * the default settings of byte size is 16.
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <param name="Length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToHex(ByVal Value As ULong, Optional ByVal Length As Integer = 16S) As String
            ' The "X" format writes every unsigned value, also those above Long.MaxValue
            ' (9223372036854775807), as uppercase hex.
            If (Length <= Nothing) Then Length = 16S
            Return Value.ToString("X").PadLeft(Length, "0"c)
        End Function

#End Region

    End Class
End Namespace

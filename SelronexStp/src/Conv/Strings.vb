' Converts between text and strings of two-digit hexadecimal character codes, and provides two
' formatting helpers: inserting a separator at a fixed interval and adding a "0x" prefix. Every
' method is shared and independent of the others. The checked methods follow one convention. When
' ExceptionIgnored is True (the default), bad input is tolerated by returning the input unchanged
' or a partial result; when it is False, an exception is thrown with a message from
' Defined.CustomException. A code string that StringToCharCode builds from ASCII text can be
' turned back by CharCodeToString, including its space padding.
Namespace Conv

    '@STP -------------------------------------------------------------------------------------------------------------
    '@Name    : 文字列<-->文字列変換
    '
    '@Function: 文字コードに関する変換関数を提供する
    '
    '@history : 2019.08.07 新規作成
    '           2019.09.02 文字列の関数検討
    '           2019.09.03 文字列->文字コード。・・HEX文字列-->ASCII文字列<-->文字列
    '           2019.10.07 コメント追記
    '---------------------------------------------------------------------------------------------------------------------
    Public Class Strings

        '@STP ------------------------------------------------------------------------------------------------------------
        '@Name    : 文字コード <--> 文字列変換（CharCode）
        '
        '@Function: 文字区切りされたASCIIコードと、文字列の相互変換を行う
        '
        '@params  : Value As String             変換する文字列
        '           Length As Int32*            変換後の文字列の長さ
        '           ExceptionIgnored As Boolean 例外無視（デフォルト対応）
        '
        '@detail  : [ASCII --> 文字列]
        '           "44494D" -->  "DIM"
        '           "434F4D4D454E54" --> "COMMENT"
        '           [文字列 --> ASCII]
        '            "DIM"(5)            -->  "44494D2020"
        '            "CASTING"(11)       -->  "43415354494E4720202020"
        '           [例外：無視]
        '            ヌル文字列   -->   そのまま返却
        '            16進数以外の入力   -->   それまでに変換した文字列の返却
        '
        '@history : 2019.08.07 新規作成
        '           2019.09.02 Length->Num。未入力長さ0の場合、デフォルト1文字とする(文字列→文字コード)
        '           2019.09.03 文字列->16進数文字列変換
        '-----------------------------------------------------------------------------------------------------------------

        ''' <summary>
        ''' 16進数文字コードを文字列に変換する
        ''' </summary>
        ''' <param name="Value">変換する16進数文字コード</param>
        ''' <param name="ExceptionIgnored">例外無視</param>
        ''' <returns>変換後の文字列</returns>
        ''' <remarks>
        ''' [ASCII --> 文字列]
        ''' 　"44494D" -->  "DIM"
        ''' 　"434F4D4D454E54" --> "COMMENT"
        ''' [文字列 --> ASCII]
        ''' 　"DIM"(5)      -->  "44494D2020"
        ''' 　"CASTING"(11) -->  "43415354494E4720202020"
        ''' [例外：無視]
        ''' 　ヌル文字列はそのまま返却
        ''' 　16進数以外の入力はそれまでに変換した文字列を返却
        ''' </remarks>
        Public Shared Function CharCodeToString(Value As String, Optional ExceptionIgnored As Boolean = True) As String
            Dim wResult As String = String.Empty

            '対象が空文字列かどうかを判定する
            If String.IsNullOrEmpty(Value) Then

                '例外を無視しない場合
                If Not ExceptionIgnored Then
                    Throw New ArgumentNullException(Defined.CustomException.Message(Defined.CustomExceptionIndex.NullOrEmptyHex))
                End If
                ' Returns the input itself, so Nothing comes back as Nothing and an empty string
                ' comes back empty.
                Return Value
            End If

            Dim wString As String = String.Empty
            Dim wVal As String = String.Empty
            Dim wConvStr As Byte = Convert.ToByte(0)

            ' Reads the input two characters at a time; with an odd length the last single
            ' character is never read, so "44494D4" still gives "DIM".
            For I As Integer = 0 To (Value.Length \ 2) - 1
                ' HexNumber accepts upper or lower case digits, and also leading or trailing white
                ' space within a pair, so " 4" parses as 4.
                If Byte.TryParse(Value.Substring(I * 2, 2), System.Globalization.NumberStyles.HexNumber, Nothing, wConvStr) Then
                    ' Each byte becomes the character with that code point, so values from 80 to
                    ' FF map to single Latin-1 characters and are not combined as UTF-8 sequences.
                    wString = wString & Convert.ToChar(wConvStr)
                Else

                    '例外を無視する場合
                    If ExceptionIgnored Then
                        ' With errors ignored, the loop stops at the first pair that is not
                        ' hexadecimal and returns the characters decoded so far; for example,
                        ' "4449ZZ4D" gives "DI".
                        Exit For
                    End If

                    Dim wMsg As New Text.StringBuilder
                    wMsg.AppendLine(Defined.CustomException.Message(Defined.CustomExceptionIndex.InvalidHexChar))
                    wMsg.AppendLine(String.Format("Parameter Code = {0}", Value))
                    '無効なデータを含んでいたため、処理を中断する
                    Throw New ArgumentOutOfRangeException(wMsg.ToString)
                End If
            Next

            wResult = wString
            Return Convert.ToString(wResult)

        End Function
        'End of Function CharCodeToString


        '@StSTP ------------------------------------------------------------------------------------------------------------
        '@Name    : 文字列 --> 16進数文字列変換（HEX)
        '
        '@Function: 文字列からASCII文字列に変換する
        '
        '@params  : Value As String             変換する文字列
        '           Length As Int32*            変換後の文字列の長さ
        '           ExceptionIgnored As Boolean 例外無視（デフォルト対応）
        '
        '@detail  : [ASCII --> 文字列]
        '           "58595A"  --->  "XYZ"
        '           "58595A20"  --->  "XYZ "
        '           [文字列 --> ASCII]
        '            "XYZ"(4) --->  "58595A20"
        '            "XYZD"(3) --->  "58595A"
        '           [例外]
        '            ヌル文字列・空文字列・・・・・・・・・・・・・無視、そのまま返却
        '            変換できるASCII文字数は符号なし整数名前空間制限まで・・・無視、制限文字数分を返却
        '            Lengthが1未満の場合、1文字として変換
        '
        '@history : 2019.09.03 新規作成
        '-----------------------------------------------------------------------------------------------------------------

        ''' <summary>
        ''' 文字列を16進数文字コードに変換する
        ''' </summary>
        ''' <param name="Value">変換する文字列</param>
        ''' <param name="Length">変換後の文字列の長さ</param>
        ''' <param name="ExceptionIgnored">例外無視</param>
        ''' <returns>変換後の16進数文字コード</returns>
        ''' <remarks>
        ''' [ASCII --> 文字列]
        ''' 　"58595A"          -->  "XYZ"
        ''' 　"58595A20"        -->  "XYZ "
        ''' [文字列 --> ASCII]
        ''' 　"XYZ"(5)           -->  "58595A2020"
        ''' 　"XYZD"(3)          -->  "58595A"
        ''' [例外：無視]
        ''' 　変換できるASCII文字数は符号なし整数名前空間制限まで、制限文字数分を返却
        ''' 　ヌル文字列・空文字列の場合、そのまま返却
        ''' </remarks>
        Public Shared Function StringToCharCode(Value As String, Length As Integer, Optional ExceptionIgnored As Boolean = True) As String
            Dim wResult As String = String.Empty

            '対象が空文字列かどうかを判定する
            If String.IsNullOrEmpty(Value) Then

                '例外を無視しない場合
                If Not ExceptionIgnored Then
                    Throw New ArgumentNullException(Defined.CustomException.Message(Defined.CustomExceptionIndex.NullOrEmptyHex))
                End If
                ' An empty or Nothing input is returned as is, not padded out to Length.
                Return Value
            End If

            ' A Length below 1 is either rejected or, with errors ignored, treated as 1, in which
            ' case only the first character is encoded.
            If Length < 1 Then
                '例外を無視しない場合
                If Not ExceptionIgnored Then
                    Dim wMsg As New Text.StringBuilder
                    wMsg.AppendLine(Defined.CustomException.Message(Defined.CustomExceptionIndex.InvalidCharLength))
                    wMsg.AppendLine(String.Format("Parameter Length = {0}", Length.ToString()))
                    wMsg.AppendLine("(Should be 1 or more)")
                    Throw New ArgumentOutOfRangeException(wMsg.ToString)
                End If
                Length = 1
            End If

            '所定文字数にパディングを行う
            Dim wVal As Byte() = Text.Encoding.UTF8.GetBytes(Value.PadRight(Length).Substring(0, Length))

            Dim wString As String = String.Empty
            ' Value has already been padded with spaces and cut to exactly Length characters
            ' before UTF-8 encoding, and each byte is written as two upper-case hex digits. So
            ' "XYZ" with 5 becomes "XYZ  " and gives "58595A2020", and "XYZD" with 3 gives
            ' "58595A". A non-ASCII character encodes to more than one byte, so the output can be
            ' longer than 2 * Length digits.
            For I As Integer = 0 To wVal.Length - 1
                wString = wString & wVal(I).ToString("X2")
            Next

            wResult = wString
            Return wResult

        End Function
        '***************************************************************************************************

        ''' <summary>
        ''' 文字列中の指定した数字以降に、指定した文字列を挿入する
        ''' </summary>
        ''' <param name="Value">文字列</param>
        ''' <param name="Separator">挿入したい文字列</param>
        ''' <param name="Num">何文字目の文字列に追加するか</param>
        ''' <param name="ExceptionIgnored">例外無視</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Separate(Value As String, Separator As String, Num As Integer, Optional ExceptionIgnored As Boolean = True) As String
            Dim wResult As String = String.Empty

            '対象が空文字列かどうかを判定する
            If String.IsNullOrEmpty(Value) Then

                '例外を無視しない場合
                If Not ExceptionIgnored Then
                    Throw New ArgumentNullException(Defined.CustomException.Message(Defined.CustomExceptionIndex.NullOrEmptyHex))
                End If
                Return Value
            End If

            '区切り文字列が空文字列かどうかを判定する
            If String.IsNullOrEmpty(Separator) Then

                '例外を無視しない場合
                If Not ExceptionIgnored Then
                    Throw New ArgumentNullException(Defined.CustomException.Message(Defined.CustomExceptionIndex.NullOrEmptyHex))
                End If
                ' An empty separator is reported with the same message index as an empty value;
                ' with errors ignored, Value comes back unchanged.
                Return Value
            End If

            ' Num is the group size. Zero is reported as a division by zero because the group
            ' count below divides by it; a negative size is likewise rejected, or leaves Value
            ' unchanged.
            If Num = 0 Then
                '例外を無視しない場合
                If Not ExceptionIgnored Then
                    Throw New DivideByZeroException()
                End If
                Return Value
            End If

            If Num < 0 Then
                '例外を無視しない場合
                If Not ExceptionIgnored Then
                    Throw New ArgumentOutOfRangeException()
                End If
                Return Value
            End If

            Dim wVal As String = Value
            ' One separator is inserted per full group of Num characters, giving Value.Length \
            ' Num insertions; a Value shorter than Num gets none, so "AB" with 3 stays "AB".
            For I As Integer = 0 To (Value.Length \ Num) - 1
                ' Positions refer to the growing string, where each earlier insertion has shifted
                ' the text by Separator.Length, hence the added Separator.Length * I. For "ABCDEF"
                ' with "-" and 2, the positions are 2, 5 and 8, giving "AB-CD-EF-". When the
                ' length is a multiple of Num, a separator is also added at the end.
                wVal = wVal.Insert(Num * (I + 1) + Separator.Length * I, Separator)
            Next

            Return wVal
        End Function
        '***************************************************************************************************

        Public Shared Function With0x(Value As String) As String
            ' Value is not checked; String.Format turns Nothing into an empty string, so the
            ' result is just "0x".
            Return String.Format("0x{0}", Value)
        End Function
        '***************************************************************************************************

    End Class

End Namespace

' Converts speeds given in hertz into revolutions per minute by multiplying by 60. There are three
' families of overloads: one exact conversion, and two that round to the nearest multiple of 500
' or 5000 after clamping to an upper limit. In each family only the Double overload does the
' arithmetic. The integer overloads widen to Double, and the String overload reads unsigned 32-bit
' hexadecimal text; each then delegates to the Double overload.
Namespace Conv

    '@STP -------------------------------------------------------------------------------------------------------------
    '@Name    : 速度変換
    '
    '@Function: 速度変換関数を提供する
    '
    '@params  : Hz As String | Sbyte | Byte | Short | Ushort | Integer | Uinteger
    '               整数型の速度[Hz] ※16進数の符号なし整数の文字列をサポート 
    '
    '@detail  : Z = mHz*60 [rpm]
    '
    '@history : 2019.07.17 新規作成
    '---------------------------------------------------------------------------------------------------------------------
    Public Class Speed

        '@STP ------------------------------------------------------------------------------------------------------------
        '@Name    : 速度変換関数 Hz->rpm
        '
        '@Function: [Hz->rpm]速度変換
        '
        '@params  : Hz As String | SByte | Byte | Short | Ushort | Integer | Uinteger
        '               整数型の速度[Hz]　※16進数の符号なし整数の文字列をサポート
        '
        '@detail  : Z = mHz*60 [rpm]
        '
        '@history : 2019.11.28 新規作成
        '-----------------------------------------------------------------------------------------------------------------
        Public Shared Function HzToRpm(ByVal Hz As Double) As Double
            ' Exact conversion with no rounding or clamping, so fractional and negative inputs
            ' pass through; for example, 2.5 Hz gives 150 rpm.
            Dim Rpm As Double = 0
            Rpm = Hz * 60  '[Hz->rpm]速度変換
            Return Rpm
        End Function
        Public Shared Function HzToRpm(ByVal Hz As String) As Double
            Dim Num As UInteger = 0
            ' The text is read as unsigned hexadecimal with no prefix. If parsing fails (empty,
            ' Nothing, non-hex characters or more than eight digits), TryParse leaves Num at 0, so
            ' the result is 0 and no exception is raised. For example, "1F4" is 500 Hz and gives
            ' 30000 rpm.
            UInt32.TryParse(Hz, System.Globalization.NumberStyles.HexNumber, Nothing, Num)
            Return HzToRpm(Convert.ToDouble(Num))
        End Function
        Public Shared Function HzToRpm(ByVal Hz As SByte) As Double
            Return HzToRpm(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm(ByVal Hz As Byte) As Double
            Return HzToRpm(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm(ByVal Hz As Short) As Double
            Return HzToRpm(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm(ByVal Hz As UInt16) As Double
            Return HzToRpm(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm(ByVal Hz As Integer) As Double
            Return HzToRpm(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm(ByVal Hz As UInt32) As Double
            Return HzToRpm(Convert.ToDouble(Hz))
        End Function
        '******************************************************************************************************


        '@STP ------------------------------------------------------------------------------------------------------------
        '@Name    : 速度変換関数 Hz->rpm ※500単位で変換
        '
        '@Function: [Hz->rpm]速度変換 ※500単位で変換
        '
        '@params  : Hz As String | SByte | Byte | Short | Ushort | Integer | Uinteger
        '               整数型の速度[Hz]　※16進数の符号なし整数の文字列をサポート
        '
        '@detail  : Z = mHz*60 [rpm]
        '
        '@history : 2019.08.20 新規作成
        '-----------------------------------------------------------------------------------------------------------------
        Public Shared Function HzToRpm500(ByVal Hz As Double) As Integer
            ' The upper clamp is applied after the half-step offset is added, so the largest
            ' possible result is 4294967 \ 500 * 500 = 4294500.
            Dim Max As Double = 4294967

            ' Adding half of the 500 step before the integer division rounds to the nearest step,
            ' with halves going up. For 13 Hz, 780 + 250 = 1030, 1030 \ 500 = 2, and the result is
            ' 1000; for 10 Hz, 850 \ 500 = 1 and the result is 500.
            Dim wRpm As Double = (Hz * 60) + 250
            If Max < wRpm Then
                wRpm = Max
            End If

            ' Convert.ToInt64 rounds any fraction to the nearest whole number (ties to even), and
            ' \ then truncates toward zero. For negative inputs this truncation changes the
            ' rounding: -20 Hz gives -1200 + 250 = -950, -950 \ 500 = -1, result -500, while -10
            ' Hz gives -350 and a result of 0.
            Return (Convert.ToInt32(Convert.ToInt64(wRpm) \ 500) * 500)
        End Function
        Public Shared Function HzToRpm500(ByVal Hz As String) As Integer
            Dim Num As UInteger = 0
            ' Uses the same hexadecimal parsing as the HzToRpm String overload; unreadable text is
            ' converted as 0 Hz, which gives 0.
            UInt32.TryParse(Hz, System.Globalization.NumberStyles.HexNumber, Nothing, Num)
            Return HzToRpm500(Convert.ToDouble(Num))
        End Function
        Public Shared Function HzToRpm500(ByVal Hz As SByte) As Integer
            Return HzToRpm500(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm500(ByVal Hz As Byte) As Integer
            Return HzToRpm500(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm500(ByVal Hz As Short) As Integer
            Return HzToRpm500(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm500(ByVal Hz As UInt16) As Integer
            Return HzToRpm500(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm500(ByVal Hz As Integer) As Integer
            Return HzToRpm500(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm500(ByVal Hz As UInt32) As Integer
            Return HzToRpm500(Convert.ToDouble(Hz))
        End Function
        '***************************************************************************************************

        '@STP ------------------------------------------------------------------------------------------------------------
        '@Name    : 速度変換関数 Hz->rpm ※5000単位で変換
        '
        '@Function: [Hz->rpm]速度変換 ※5000単位で変換
        '
        '@params  : Hz As String | SByte | Byte | Short | Ushort | Integer | Uinteger
        '               整数型の速度[Hz]　※16進数の符号なし整数の文字列をサポート
        '
        '@detail  : Z = mHz*60 [rpm]
        '
        '@history : 2020.08.20 新規作成
        '-----------------------------------------------------------------------------------------------------------------
        Public Shared Function HzToRpm5000(ByVal Hz As Double) As Integer
            ' Clamp for the 5000 step; the largest possible result is 429496 \ 5000 * 5000 =
            ' 425000.
            Dim Max As Double = 429496

            ' Half of the 5000 step is added so the division rounds to the nearest step. For 125
            ' Hz, 7500 + 2500 = 10000, 10000 \ 5000 = 2, and the result is 10000; for 100 Hz the
            ' sum is 8500 and the result is 5000.
            Dim wRpm As Double = (Hz * 60) + 2500
            If Max < wRpm Then
                wRpm = Max
            End If

            ' Same rounding and truncating division as HzToRpm500, with a step of 5000, so
            ' negative inputs behave the same way.
            Return (Convert.ToInt32(Convert.ToInt64(wRpm) \ 5000) * 5000)
        End Function
        Public Shared Function HzToRpm5000(ByVal Hz As String) As Integer
            Dim Num As UInteger = 0
            ' A failed hexadecimal parse leaves Num at 0, so the result is 0.
            UInt32.TryParse(Hz, System.Globalization.NumberStyles.HexNumber, Nothing, Num)
            Return HzToRpm5000(Convert.ToDouble(Num))
        End Function
        Public Shared Function HzToRpm5000(ByVal Hz As SByte) As Integer
            Return HzToRpm5000(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm5000(ByVal Hz As Byte) As Integer
            Return HzToRpm5000(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm5000(ByVal Hz As Short) As Integer
            Return HzToRpm5000(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm5000(ByVal Hz As UInt16) As Integer
            Return HzToRpm5000(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm5000(ByVal Hz As Integer) As Integer
            Return HzToRpm5000(Convert.ToDouble(Hz))
        End Function
        Public Shared Function HzToRpm5000(ByVal Hz As UInt32) As Integer
            Return HzToRpm5000(Convert.ToDouble(Hz))
        End Function
        '***************************************************************************************************

    End Class

End Namespace

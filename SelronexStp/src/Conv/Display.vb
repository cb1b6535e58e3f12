' Turns fixed-length hexadecimal register strings into display text chosen by a TypeIndex, and
' reports whether a TypeIndex is treated as signed. Convert16 checks the input length once, then
' one Select Case branch parses the hex text as Int16, UInt16 or Integer and formats it. Branches
' may scale the value, give it a fixed decimal count, or map it to text from Defined. Both
' functions are Shared and keep no state, so they can be called in any order.
Option Strict On
Option Explicit On
Option Infer On

Imports Selronex.Elf.Common

Namespace Conv
''' <summary>
''' Holds only Shared functions and no fields, so it never needs an instance.
''' </summary>
Public Class Display

#Region " Shared Functions "

    ''' <summary>
    ''' Read TypeIndex, and return IsSigned result.
    ''' </summary>
    ''' <param name="Type">TypeIndex to read.</param>
    ''' <returns>IsSigned when TypeIndex is signed.</returns>
    Public Shared Function IsSigned(Type As TypeIndex) As Boolean
        ' Each TypeIndex is tested separately, so a newly added index returns False through Case
        ' Else until it is listed here.
        Select Case Type
            ' None reports signed here, yet Convert16 returns an empty string for None.
            Case TypeIndex.None                                 : Return True
            ' Text and bit-pattern views carry no sign.
            Case TypeIndex.Ascii, TypeIndex.Bin                 : Return False
            Case TypeIndex.Int16                                : Return True
            Case TypeIndex.Int16Div10                           : Return True
            Case TypeIndex.Int16Div100                          : Return True
            Case TypeIndex.Int16Div1000                         : Return True
            Case TypeIndex.Int16Div10000                        : Return True
            Case TypeIndex.Int16Div100000                       : Return True
            Case TypeIndex.Int16Div1000000                      : Return True
            Case TypeIndex.Int16Div10000000                     : Return True
            Case TypeIndex.UInt16                               : Return False
            Case TypeIndex.UInt16Div10                          : Return False
            Case TypeIndex.UInt16Div100                         : Return False
            Case TypeIndex.UInt16Div1000                        : Return False
            Case TypeIndex.UInt16Div10000                       : Return False
            Case TypeIndex.UInt16Div100000                      : Return False
            Case TypeIndex.UInt16Div1000000                     : Return False
            Case TypeIndex.UInt16Div10000000                    : Return False
            ' The Int16Mag cases are signed, but the UInt16Mag cases are not listed and fall
            ' through to Case Else.
            Case TypeIndex.Int16Mag10                           : Return True
            Case TypeIndex.Int16Mag100                          : Return True
            Case TypeIndex.Int16Mag1000                         : Return True
            ' IntegrationGain is signed, matching the Int16 parse Convert16 uses for it.
            Case TypeIndex.IntegrationGain                      : Return True
            ' Case Else also covers Q15, Q14, the flag, port, rate, parity, driver and byte-pair
            ' indexes, and reports False for all of them.
            Case Else                                           : Return False
        End Select
    End Function

    ''' <summary>
    ''' Read 16bit string data, convert to value, and return with string.
    ''' </summary>
    ''' <param name="Value">16bit string data to read.</param>
    ''' <param name="Type">TypeIndex of data.</param>
    ''' <param name="Condition">Decision conditions.</param>
    ''' <returns>16bit value with string.</returns>
    Public Shared Function Convert16(Value As String, Type As TypeIndex, Optional Condition As Integer = -1) As String
        ' Stays empty unless a branch parses successfully, so bad hex input gives an empty string,
        ' not an exception.
        Dim ret As String = String.Empty
        ' Used only by the BinByte and ByteBin branches to build the binary half.
        Dim tmp As String = String.Empty

        ' Null or empty input returns an empty string before any parsing.
        If String.IsNullOrEmpty(Value) Then Return ret
        ' Any length other than Item.Int16Item.Length is rejected. This protects the Substring(0,
        ' 2) and Substring(2, 2) calls in the byte-pair branches.
        If Value.Length <> Item.Int16Item.Length Then Return ret

        Select Case Type
            ' Each two-digit hex pair becomes one character. For example, "4142" gives bytes 0x41
            ' and 0x42, shown as "AB".
            Case TypeIndex.Ascii
                Dim bt As Byte = 0
                ' If the first pair fails to parse, ret stays empty and only the second character
                ' may be appended.
                If Byte.TryParse(Value.Substring(0, 2), Globalization.NumberStyles.HexNumber, Nothing, bt) Then
                    ret = Convert.ToChar(bt)
                End If
                If Byte.TryParse(Value.Substring(2, 2), Globalization.NumberStyles.HexNumber, Nothing, bt) Then
                    ret &= Convert.ToChar(bt)
                End If

            ' Hex parsing into Int16 accepts the full 16-bit pattern, so "FFFF" parses as -1 and
            ' still gives all sixteen bits.
            Case TypeIndex.Bin
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = Cast.ToBin(i16, 16)
                    ' The 16-digit binary text from Cast.ToBin is split with spaces in groups of
                    ' four for reading.
                    ret = Strings.Separate(ret, " ", 4, True)
                End If

            ' HexNumber parsing into Int16 reads the text as two's complement. For example, "FFFE"
            ' gives -2 and "7FFF" gives 32767.
            Case TypeIndex.Int16
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = i16.ToString
                End If

            ' The Div branches divide by a power of ten and show exactly as many decimals as that
            ' power has zeros. For example, "04D2" (1234) gives "123.4" here and "12.34" for
            ' Div100.
            Case TypeIndex.Int16Div10
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ' A negative raw value stays negative. For example, "FFFE" (-2) becomes
                    ' "-0.2".
                    ret = (i16 / 10.0).ToString("F1")
                End If

            Case TypeIndex.Int16Div100
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 / 100.0).ToString("F2")
                End If

            Case TypeIndex.Int16Div1000
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 / 1000.0).ToString("F3")
                End If

            Case TypeIndex.Int16Div10000
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 / 10000.0).ToString("F4")
                End If

            Case TypeIndex.Int16Div100000
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 / 100000.0).ToString("F5")
                End If

            Case TypeIndex.Int16Div1000000
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 / 1000000.0).ToString("F6")
                End If

            Case TypeIndex.Int16Div10000000
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 / 10000000.0).ToString("F7")
                End If


            ' The same hex text read unsigned gives a different number. For example, "FFFE" gives
            ' 65534, not -2.
            Case TypeIndex.UInt16
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = ui16.ToString
                End If

            Case TypeIndex.UInt16Div10
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ' For example, "FFFE" gives 6553.4. The decimal separator comes from the
                    ' current culture, because ToString is given no culture.
                    ret = (ui16 / 10.0).ToString("F1")
                End If

            Case TypeIndex.UInt16Div100
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 / 100.0).ToString("F2")
                End If

            Case TypeIndex.UInt16Div1000
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 / 1000.0).ToString("F3")
                End If

            Case TypeIndex.UInt16Div10000
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 / 10000.0).ToString("F4")
                End If

            Case TypeIndex.UInt16Div100000
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 / 100000.0).ToString("F5")
                End If

            Case TypeIndex.UInt16Div1000000
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 / 1000000.0).ToString("F6")
                End If

            Case TypeIndex.UInt16Div10000000
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 / 10000000.0).ToString("F7")
                End If


            ' The Mag branches multiply instead of divide and use default formatting, so no
            ' decimals appear for whole results. For example, "0064" (100) gives "1000".
            Case TypeIndex.Int16Mag10
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 * 10.0).ToString
                End If

            Case TypeIndex.Int16Mag100
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 * 100.0).ToString
                End If

            Case TypeIndex.Int16Mag1000
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (i16 * 1000.0).ToString
                End If

            ' Same as the Int16Mag cases but read unsigned, so "FFFF" gives "655350" here.
            Case TypeIndex.UInt16Mag10
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 * 10.0).ToString
                End If

            Case TypeIndex.UInt16Mag100
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 * 100.0).ToString
                End If

            Case TypeIndex.UInt16Mag1000
                Dim ui16 As UInt16 = 0
                If UInt16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui16) Then
                    ret = (ui16 * 1000.0).ToString
                End If

            ' Parsed into Integer, so any four-digit hex value is non-negative, from 0 to 65535.
            Case TypeIndex.DisableActive
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    ' -1 means no Condition was given, so 0 is used. Condition is passed ByVal, so
                    ' the caller's value is not changed.
                    If Condition = -1 Then Condition = 0
                    ' Only an exact match gives Disable. For example, "0000" gives Disable and
                    ' "0001" gives Enable.
                    If ui32 = Condition Then
                        ret = Defined.Text.Disable
                    Else : ret = Defined.Text.Enable
                    End If
                End If

            ' The default match value is 255, so "00FF" gives Enable and every other value gives
            ' Disable.
            Case TypeIndex.EnableActive
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    ' Also sets 255 as the match for FlagImbalance and FlagTuning when no
                    ' Condition is given.
                    If Condition = -1 Then Condition = 255
                    If ui32 = Condition Then
                        ret = Defined.Text.Enable
                    Else : ret = Defined.Text.Disable
                    End If
                End If

            ' Same equality test as EnableActive, but the text is Detected or NotDetected.
            Case TypeIndex.FlagImbalance
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    If Condition = -1 Then Condition = 255
                    If ui32 = Condition Then
                        ret = Defined.Text.Detected
                    Else : ret = Defined.Text.NotDetected
                    End If
                End If

            Case TypeIndex.FlagTuning
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    If Condition = -1 Then Condition = 255
                    If ui32 = Condition Then
                        ret = Defined.Text.Completed
                    Else : ret = Defined.Text.NotCompleted
                    End If
                End If

            ' The default match is 0, like DisableActive, but a match gives Enable rather than
            ' Disable.
            Case TypeIndex.MdTestRsLsCheckDisable
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    If Condition = -1 Then Condition = 0
                    If ui32 = Condition Then
                        ret = Defined.Text.Enable
                    Else : ret = Defined.Text.Disable
                    End If
                End If

            ' The raw number goes to Defined.OpPort.Decode. The same pattern is used for BaudRate
            ' and Parity.
            Case TypeIndex.OpPort
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    ret = Defined.OpPort.Decode(ui32)
                End If

            Case TypeIndex.BaudRate
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    ret = Defined.BaudRate.Decode(ui32)
                End If

            Case TypeIndex.Parity
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    ret = Defined.Parity.Decode(ui32)
                End If

            Case TypeIndex.DriverType
                Dim ui32 As Integer = 0
                If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, ui32) Then
                    ' DriverType.Decode also receives 255 as its second argument.
                    ret = Defined.DriverType.Decode(ui32, 255)
                End If


            ' Calc.QnFormat with 15 gives a value that is multiplied by 100 and shown with one
            ' decimal. Unlike the other numeric branches, a parse failure here returns the raw
            ' input text, not an empty string.
            Case TypeIndex.Q15
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (Calc.QnFormat(i16, 15) * 100.0).ToString("F1")
                Else : ret = Value
                End If

            ' Same as Q15 but uses 14 as the second argument to Calc.QnFormat, and also falls back
            ' to the raw text.
            Case TypeIndex.Q14
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = (Calc.QnFormat(i16, 14) * 100.0).ToString("F1")
                Else : ret = Value
                End If


            Case TypeIndex.IntegrationGain
                Dim i16 As Int16 = 0
                If Int16.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ' Signed raw value times 0.0262144, with seven decimals. For example, "0064"
                    ' (100) gives "2.6214400".
                    ret = (i16 * 0.0262144).ToString("F7")
                End If

            ' Each two-character half goes to its own TempItem, and both Temp16 values are joined
            ' with " / ". This branch does no parse check of its own, so it always sets ret.
            Case TypeIndex.EtmpEtmp
                Dim tm1 As New Item.TempItem(1.0, Item.CalcIndex.None)
                tm1.Set(Value.Substring(0, 2), True)
                Dim tm2 As New Item.TempItem(1.0, Item.CalcIndex.None)
                tm2.Set(Value.Substring(2, 2), True)
                ret = String.Format("{0} / {1}", tm1.Temp16, tm2.Temp16)

            ' The high byte is shown through TempItem and the low byte as a plain decimal. Output
            ' appears only if the low byte parses.
            Case TypeIndex.EtmpByte
                Dim tm As New Item.TempItem(1.0, Item.CalcIndex.None)
                tm.Set(Value.Substring(0, 2), True)
                Dim i16 As Int32 = 0
                ' Int32 parsing of two hex digits gives 0 to 255, so the low byte is never
                ' negative.
                If Int32.TryParse(Value.Substring(2, 2), Globalization.NumberStyles.HexNumber, Nothing, i16) Then
                    ret = String.Format("{0} / {1}", tm.Temp16, i16.ToString)
                End If

            ' Both bytes are shown as decimals. For example, "0A14" gives "10 / 20".
            Case TypeIndex.ByteByte
                Dim i16 As Int32 = 0
                ' This result is not checked. A failed parse leaves 0, so only the second byte's
                ' success decides whether anything is returned.
                Int32.TryParse(Value.Substring(0, 2), Globalization.NumberStyles.HexNumber, Nothing, i16)
                Dim i162 As Int32 = 0
                If Int32.TryParse(Value.Substring(2, 2), Globalization.NumberStyles.HexNumber, Nothing, i162) Then
                    ret = String.Format("{0} / {1}", i16.ToString, i162.ToString)
                End If

            ' Shows the high byte as binary and the low byte as decimal. For example, "A503" gives
            ' the grouped bits of 0xA5 followed by " / 3".
            Case TypeIndex.BinByte
                Dim i16 As Int32 = 0
                ' The low byte is read first, and its parse result is ignored.
                Int32.TryParse(Value.Substring(2, 2), Globalization.NumberStyles.HexNumber, Nothing, i16)
                Dim i162 As Int32 = 0
                If Int32.TryParse(Value.Substring(0, 2), Globalization.NumberStyles.HexNumber, Nothing, i162) Then
                    ' Eight-digit binary of the high byte, grouped in fours by Strings.Separate.
                    tmp = Cast.ToBin(i162, 8)
                    tmp = Strings.Separate(tmp, " ", 4, True)
                    ret = String.Format("{0} / {1}", tmp, i16)
                End If

            ' The reverse of BinByte: the high byte as decimal and the low byte as grouped binary.
            ' For example, "03A5" gives "3 / " followed by the bits of 0xA5.
            Case TypeIndex.ByteBin
                Dim i16 As Int32 = 0
                Int32.TryParse(Value.Substring(0, 2), Globalization.NumberStyles.HexNumber, Nothing, i16)
                Dim i162 As Int32 = 0
                If Int32.TryParse(Value.Substring(2, 2), Globalization.NumberStyles.HexNumber, Nothing, i162) Then
                    tmp = Cast.ToBin(i162, 8)
                    tmp = Strings.Separate(tmp, " ", 4, True)
                    ret = String.Format("{0} / {1}", i16, tmp)
                End If

            ' None returns the empty string even when the input is valid.
            Case TypeIndex.None
                Return ret

            ' Any unlisted TypeIndex, including the UInt16 types only IsSigned knows, returns the
            ' input hex text unchanged.
            Case Else
                ret = Value

        End Select

        ' Empty when the chosen branch failed to parse. Otherwise it holds the formatted text.
        Return ret
    End Function

#End Region

End Class
End Namespace

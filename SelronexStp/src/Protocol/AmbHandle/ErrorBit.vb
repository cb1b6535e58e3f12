' Maps an ErrorBitIndex to a display label made of a two-digit number and a short English
' description; for example, TimeoutError gives "02  Timeout Error".
Namespace Protocol.AmbHandle

    Public Class ErrorBit
        '@STP-----------------------------------------------------------------------------------------------------------
        '　エラー
        '-----------------------------------------------------------------------------------------------------------
        Public Shared ReadOnly Property Name(Index As ErrorBitIndex) As String
            Get
                Dim wResult As String = String.Empty

                ' Each of the eight named indexes has a fixed label, and the leading number is
                ' part of the text, not computed from the index value.
                Select Case Index

                    Case ErrorBitIndex.WriteProtected
                        wResult = "07  Write Protected"

                    Case ErrorBitIndex.IllegalHandle
                        wResult = "06  Illegal Handle"

                    Case ErrorBitIndex.IncorrectChecksum
                        wResult = "05  Incorrect Checksum"

                    Case ErrorBitIndex.HandleMismatch
                        wResult = "04  Handle Mismatch"

                    Case ErrorBitIndex.TransmissionError
                        wResult = "03  Transmission Error"

                    Case ErrorBitIndex.TimeoutError
                        wResult = "02  Timeout Error"

                    Case ErrorBitIndex.AccessViolation
                        wResult = "01  Access Violation"

                    Case ErrorBitIndex.Others
                        wResult = "00  Other"

                    Case Else
                        ' Any index without its own case, such as a value cast from an unexpected
                        ' number, falls back to the text returned by
                        ' Defined.Text.Undefined(False).
                        wResult = Defined.Text.Undefined(False)

                End Select

                Return wResult
            End Get
        End Property
        '***************************************************************************************************

    End Class

End Namespace

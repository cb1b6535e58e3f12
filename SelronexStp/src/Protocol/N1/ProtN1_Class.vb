' Parses hex-text replies of the N1 protocol into typed fields. FailRec89Item splits a
' failure-record reply into a message number, a header of concurrent key state, stop time and two
' minute counters, and then a run of fixed-length records whose format is chosen from the reply's
' length. ChecksumItem splits 16 characters into two 32-bit values. BaseChecksum, a Frame, rejects
' NAK or malformed replies, skips a prefix as long as WriteCommand, and hands the rest to a
' ChecksumItem. Each item keeps the raw text it was given next to the parsed values.
Option Explicit On
Option Strict On

Imports System.Text

Namespace Protocol.N1

#Region "ProtBaseClass"

    ''' <summary>
    ''' Holds one parsed failure-record reply. Both record arrays are allocated once and reused on
    ''' every Set, so values persist between calls unless they are overwritten.
    ''' </summary>
    Public Class FailRec89Item

        ''' <summary>
        ''' Record count for the fixed-count format that fills _FailRec89. Set tests this format
        ''' before any _FailRec91 format.
        ''' </summary>
        Private Const _NUM_FAIL_REC_89 As Integer = 45
        ''' <summary>
        ''' Size of _FailRec91 and the largest count Set accepts for that format. The 32, 24 and 16
        ''' record layouts reuse the first entries of the same array.
        ''' </summary>
        Private Const _MAX_FAIL_REC_91 As Integer = 48
        Private Const _LEN_DATA_MIN As Integer = 2
        ''' <summary>
        ''' Message-number hex that marks a reply with no failure. When Set sees it, it parses
        ''' nothing past the message number.
        ''' </summary>
        Private Const _CODE_NO_FAIL As String = "FF"

        Private _SetData As String

        Private _MsgNo As Item.Int08Item        ' Failure Message Number
        Private _Concrnt As Item.Int08Item      ' Failure Concurrent Key State
        Private _StopTime As Item.Int16Item     ' Motor Running Time(hours)
        Private _PumpMin As Item.Min32Item      ' Pump Cumulative Minutes
        Private _CtrlMin As Item.Min32Item      ' Control Cumulative Minutes
        Private _FailRec89() As FailRec89DataItem
        Private _FailRec91() As FailRec91DataItem

        Sub New()

            ' The arrays start as Nothing, so ReDim Preserve here only allocates them. Initialize
            ' then fills every slot.
            ReDim Preserve _FailRec89(_NUM_FAIL_REC_89 - 1)
            ReDim Preserve _FailRec91(_MAX_FAIL_REC_91 - 1)

            Initialize()

        End Sub
        Public Shared ReadOnly Property NumRec() As Integer   ' 45
            Get
                Return _NUM_FAIL_REC_89
            End Get
        End Property

        ''' <summary>
        ''' For the four listed formats, gives the record count by indexing
        ''' Defined.FailRecFormat.ValuesSec with the enum's integer value. Any other index returns
        ''' 0.
        ''' </summary>
        Public Shared ReadOnly Property NumRec(ByVal Index As Defined.FailRecFormatIndex) As Integer
            Get
                Dim Num As Integer = 0
                Select Case Index
                    Case Defined.FailRecFormatIndex.Sec48xData15, Defined.FailRecFormatIndex.Sec32xData24, Defined.FailRecFormatIndex.Sec24xData30, Defined.FailRecFormatIndex.Sec16xData50
                        Num = Defined.FailRecFormat.ValuesSec(CInt(Index))
                End Select
                Return Num
            End Get
        End Property

        Public Shared ReadOnly Property LengthRec() As Integer  ' FF1E1810231F18233227--------$$$%%%%%%%%%%&&&&&&&&&&%%%%%%%%%%&&&&&&&&&&%%%%%%%%%%&&&&&&&&&&
            Get
                ' Full reply length for the 45-record format: 45 record lengths plus the 24
                ' characters that Set treats as the header.
                Return FailRec89DataItem.Length * _NUM_FAIL_REC_89 + 24
            End Get
        End Property

        Public Shared ReadOnly Property LengthRec(ByVal Index As Defined.FailRecFormatIndex) As Integer  ' FF1E1810231F18233227--------$$$%%%%%%%%%%&&&&&&&&&&%%%%%%%%%%&&&&&&&&&&%%%%%%%%%%&&&&&&&&&&
            Get
                Dim Num As Integer = 0
                Select Case Index
                    Case Defined.FailRecFormatIndex.Sec48xData15, Defined.FailRecFormatIndex.Sec32xData24, Defined.FailRecFormatIndex.Sec24xData30, Defined.FailRecFormatIndex.Sec16xData50
                        Num = Defined.FailRecFormat.ValuesSec(CInt(Index))
                End Select
                ' Works like the parameterless overload but uses FailRec91DataItem records. An
                ' index outside the four listed formats gives a count of 0, so the result is just
                ' 24.
                Return FailRec91DataItem.Length * Num + 24
            End Get
        End Property

        Public Shared ReadOnly Property LengthNoFail() As Integer  ' 2Byte HEX CODE
            Get
                Return _LEN_DATA_MIN
            End Get
        End Property

        Public Shared ReadOnly Property CodeNoFail() As String
            Get
                Return _CODE_NO_FAIL
            End Get
        End Property

        Public ReadOnly Property SetData() As String    ' FF1E1810231F18233227--------$$$%%%%%%%%%%&&&&&&&&&&%%%%%%%%%%&&&&&&&&&&%%%%%%%%%%&&&&&&&&&&
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property MessageNo() As Item.Int08Item                       ' FF(HEX)[Int08]  1B(HEX)[Int08]
            Get
                Return _MsgNo
            End Get
        End Property

        Public ReadOnly Property Concurrent() As Item.Int08Item                      ' 1E(HEX)[Int08]  0A(HEX)[Int08]
            Get
                Return _Concrnt
            End Get
        End Property

        Public ReadOnly Property StopTime() As Item.Int16Item                        ' 1810(HEX)[Int16]  4112(HEX)[Int16]
            Get
                Return _StopTime
            End Get
        End Property

        Public ReadOnly Property PumpMinuteCounter() As Item.Min32Item               ' 23(HEX)[Int32] = 11min :  15051881(HEX)[Int32] = 124min
            Get
                Return _PumpMin
            End Get
        End Property

        Public ReadOnly Property CtrlMinuteCounter() As Item.Min32Item               ' 1F(HEX)[Int32] = 15min :  11806541(HEX)[Int32] = 100min
            Get
                Return _CtrlMin
            End Get
        End Property

        Public ReadOnly Property FailureRecordData89() As FailRec89DataItem()        ' 18(HEX)[Int32][BCDTime32][Int16]
            Get
                Return _FailRec89
            End Get
        End Property
        Public ReadOnly Property FailureRecordData91() As FailRec91DataItem()        ' 18(HEX)[Int32][BCDTime32][Int16] ...32times Read
            Get
                Return _FailRec91
            End Get
        End Property


        ''' <summary>
        ''' Replaces every header item and every record with a new instance, which discards whatever
        ''' earlier Set calls parsed.
        ''' </summary>
        Public Sub Initialize()

            _MsgNo = New Item.Int08Item(1, Item.CalcIndex.None)
            _Concrnt = New Item.Int08Item(1, Item.CalcIndex.None)
            _StopTime = New Item.Int16Item(1, Item.CalcIndex.None)
            _PumpMin = New Item.Min32Item(1, Item.CalcIndex.None)
            _CtrlMin = New Item.Min32Item(1, Item.CalcIndex.None)

            For i As Integer = 0 To _FailRec89.Length - 1
                _FailRec89(i) = New FailRec89DataItem()
            Next i

            For i As Integer = 0 To _FailRec91.Length - 1
                _FailRec91(i) = New FailRec91DataItem()
            Next i

        End Sub

        ''' <summary>
        ''' Parsing stops at the first failure and returns False. Fields parsed so far stay updated
        ''' and the rest keep their older values.
        ''' </summary>
        Public Overridable Function [Set](ByVal Value As String) As Boolean

            If String.IsNullOrEmpty(Value) = True Then Return False
            If Value.Length < _LEN_DATA_MIN Then Return False

            Dim Pos As Integer = 0

            ' Keeps the whole input, since Substring(0) is the full string.
            _SetData = Value.Substring(Pos)

            With _MsgNo
                .Set(Value.Substring(Pos, Item.Int08Item.Length), True)
                ' The decoded text is attached even when the code is FF.
                .ConvertedText = Defined.Failure.Decode(.Unsigned, 20)
                Pos += Item.Int08Item.Length
            End With

            ' An FF reply returns True after only the message number is parsed. All other fields
            ' keep their previous contents.
            If _MsgNo.Hex <> _CODE_NO_FAIL Then

                Dim NumRecSec As Integer = 0
                ' Everything after the first 24 characters counts as record data, and its exact
                ' length picks the format. For example, with a FailRec91DataItem length of L, an
                ' input of 24 + 32×L characters selects 32 records. A length that matches none of
                ' the five products is rejected.
                Dim TotalData As Integer = Value.Length - 24

                ' This test comes first, so if 45 FailRec89 records ever had the same total length
                ' as some FailRec91 count, the FailRec89 format would win.
                If TotalData = FailRec89DataItem.Length * _NUM_FAIL_REC_89 Then                   '45
                    ' Here 0 is a flag that selects the FailRec89 array, not a record count.
                    NumRecSec = 0
                ElseIf TotalData = FailRec91DataItem.Length * _MAX_FAIL_REC_91 Then               '48
                    NumRecSec = _MAX_FAIL_REC_91
                ElseIf TotalData = FailRec91DataItem.Length * 32 Then                             '32
                    NumRecSec = 32
                ElseIf TotalData = FailRec91DataItem.Length * 24 Then                             '24
                    NumRecSec = 24
                ElseIf TotalData = FailRec91DataItem.Length * 16 Then                             '16
                    NumRecSec = 16
                Else
                    Return False
                End If

                ' Header fields are read in a fixed order, and each one advances Pos by its item's
                ' Length. The minute counters are Min32Item but are sliced with Int32Item.Length.
                _Concrnt.Set(Value.Substring(Pos, Item.Int08Item.Length), True)
                Pos += Item.Int08Item.Length

                _StopTime.Set(Value.Substring(Pos, Item.Int16Item.Length), True)
                Pos += Item.Int16Item.Length

                _PumpMin.Set(Value.Substring(Pos, Item.Int32Item.Length), True)
                Pos += Item.Int32Item.Length

                _CtrlMin.Set(Value.Substring(Pos, Item.Int32Item.Length), True)
                Pos += Item.Int32Item.Length

                If NumRecSec = 0 Then

                    ' All 45 slots are overwritten, while _FailRec91 is left untouched.
                    For i As Integer = 0 To _FailRec89.Length - 1

                        If _FailRec89(i).Set(Value.Substring(Pos, FailRec89DataItem.Length)) = False Then
                            Return False
                        End If
                        Pos += FailRec89DataItem.Length

                    Next i

                Else

                    ' Only the first NumRecSec entries are overwritten. With 16, 24 or 32 records,
                    ' the rest of the 48-slot array keeps earlier data, and _FailRec89 is left
                    ' untouched.
                    For i As Integer = 0 To NumRecSec - 1

                        If _FailRec91(i).Set(Value.Substring(Pos, FailRec91DataItem.Length)) = False Then
                            Return False
                        End If
                        Pos += FailRec91DataItem.Length

                    Next i
                End If

            End If

            Return True

        End Function

    End Class


    ''' <summary>
    ''' Holds a pair of 32-bit values, Eeprom and Calculated, parsed from the first 16 characters of
    ''' hex text.
    ''' </summary>
    Public Class ChecksumItem

        Private Const _LEN_DATA As Integer = 16

        Private _SetData As String
        Private _Eep As Item.Int32Item
        Private _Calc As Item.Int32Item

        Sub New()
            Initialize()
        End Sub

        Public Shared ReadOnly Property Length() As Integer   ' 4B(HEX)[16bit]
            Get
                Return _LEN_DATA
            End Get
        End Property

        Public ReadOnly Property CombinedData() As String ' 4B(HEX)[16bit]
            Get
                ' Rebuilds the text from the two parsed items, Eeprom first, instead of returning
                ' the raw input.
                Dim text As New StringBuilder()
                text.Append(_Eep.Hex)
                text.Append(_Calc.Hex)
                Return text.ToString
            End Get
        End Property

        Public ReadOnly Property SetData() As String    ' 4B(HEX)[16bit]
            Get
                Return _SetData
            End Get
        End Property

        Public ReadOnly Property Eeprom() As Item.Int32Item                       ' 4B(HEX)[16bit]
            Get
                Return _Eep
            End Get
        End Property

        Public ReadOnly Property Calculated() As Item.Int32Item                      ' 4B(HEX)[16bit]
            Get
                Return _Calc
            End Get
        End Property

        ''' <summary>
        ''' Resets both values and clears the raw text. The constructor calls this.
        ''' </summary>
        Public Sub Initialize()

            _Eep = New Item.Int32Item(1, Item.CalcIndex.None)
            _Calc = New Item.Int32Item(1, Item.CalcIndex.None)

            _SetData = String.Empty

        End Sub

        ''' <summary>
        ''' Needs at least 16 characters. Any extra characters are kept in SetData but not parsed.
        ''' Returns True once the length check passes.
        ''' </summary>
        Public Function [Set](ByVal Value As String) As Boolean

            If String.IsNullOrEmpty(Value) = True Then Return False
            If Value.Length < _LEN_DATA Then Return False

            Dim Pos As Integer = 0

            _SetData = Value.Substring(Pos)

            _Eep.Set(Value.Substring(Pos, Item.Int32Item.Length), True)
            Pos += Item.Int32Item.Length

            _Calc.Set(Value.Substring(Pos, Item.Int32Item.Length), True)
            Pos += Item.Int32Item.Length

            Return True

        End Function

    End Class


    ''' <summary>
    ''' Frame for the checksum read. It validates the received reply and exposes the two parsed
    ''' checksum values.
    ''' </summary>
    Public Class BaseChecksum
        Inherits Protocol.Base.Frame

        Private Const _LEN_READ As Integer = 16

        Private _Sum As ChecksumItem

        Sub New()
            ' Sets up zero read and write parameters before Clear creates the checksum holder.
            Call InitializeReadParamNum(0)
            Call InitializeWriteParamNum(0)
            Call Clear()
        End Sub

        ''' <summary>
        ''' Equal to _LEN_READ, the amount SetReadReceived requires after the prefix.
        ''' </summary>
        Public Shared ReadOnly Property ReadLength() As Integer  ' 01111234ABCDEF01----------------
            Get
                Return ChecksumItem.Length
            End Get
        End Property

        ''' <summary>
        ''' Reads through _Sum, so after Initialize it returns the fresh item. A reference taken
        ''' earlier keeps the old values.
        ''' </summary>
        Public ReadOnly Property Eeprom() As Item.Int32Item
            Get
                Return _Sum.Eeprom
            End Get
        End Property

        Public ReadOnly Property Calculated() As Item.Int32Item
            Get
                Return _Sum.Calculated
            End Get
        End Property

        Public Overrides Sub Initialize()

            MyBase.Initialize()

            ' Replaces _Sum after the base reset, so the checksum values start over as well.
            Clear()

        End Sub

        Private Sub Clear()

            _Sum = New ChecksumItem()

        End Sub

        ''' <summary>
        ''' Returns False for replies that are empty, NAK, too short or wrongly prefixed. When it
        ''' returns True, _CommData(0) holds the text after the prefix and the checksums are parsed.
        ''' </summary>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            ' The reply is stored before any check, so even empty or NAK replies are recorded when
            ' requested.
            If IsSetCommReceived = True Then _CommRecv(0) = Value

            If String.IsNullOrEmpty(Value) = True Then Return False

            ' Only a NAK sets _IsNakRes. The other rejections leave it unchanged.
            If Value.StartsWith(Base.CharCode.Nak) = True Then

                _IsNakRes = True

                Return False

            End If

            ' The checksum data begins right after a prefix as long as WriteCommand.
            Dim Pos As Integer = WriteCommand.Length

            ' The length is checked before the prefix test. It guarantees that _Sum.Set receives
            ' 16 characters, which is why its result is not checked below.
            If Value.Length < Pos + _LEN_READ Then Return False
            If Value.StartsWith(StartWithReadCheck) = False Then Return False

            _CommData(0) = Value.Substring(Pos)

            _Sum.Set(Value.Substring(Pos, ChecksumItem.Length))
            Pos += ChecksumItem.Length

            Return True

        End Function

    End Class

#End Region

End Namespace

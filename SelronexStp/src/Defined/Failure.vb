' Turns a numeric status code into a fixed-width English message. The integer Decode overloads
' format the code as hex. The String overload parses it back as hex, returns the undefined text on
' null, empty, over-long or non-hex input, and otherwise passes the number to GetMessage.
' GetMessage looks up the named codes (0 to 99, 112 to 114, and 255) and gives numbered
' Extra/Other Failure and Warning labels to the gaps up to 254. It shows any other value through
' UndefinedCode, then pads or cuts the text to exactly Length characters. Strings runs GetMessage
' over codes 0 to 255 at the default width of 20, so each index equals its code.
Namespace Defined
''' <summary>
''' All working members are Shared; the empty public constructor only allows an instance to be
''' created.
''' </summary>
Public Class Failure

#Region " 구성 및 파괴 "

    '==============================================================================================
    Public Sub New()

    End Sub


#End Region

#Region " 속성 "

    '==============================================================================================
    '   Member Variables
    '----------------------------------------------------------------------------------------------
    '   문자열 길이 기본값
    Private Const _DEF_MSG_LEN As Integer = 20

    '   문자열 최대 수
    Private Const _MAX_NUM_MSG As Integer = 256

    '   기타 이상 범위
    Private Const _IDX_EX_FAIL As Integer = 144             '   기타 이상 시작 인덱스
    ''' <summary>
    ''' GetMessage checks these range starts from the highest down, after the named codes. So 144 to
    ''' 254 become Extra Failure, 128 to 143 Extra Warning, 115 to 127 Other Failure and 100 to 111
    ''' Other Warning.
    ''' </summary>
    Private Const _IDX_EX_WARN As Integer = 128             '   기타 경고 시작 인덱스

    '   기타 이상(FAIL_OTHER) 범위
    Private Const _IDX_OT_FAIL As Integer = 112             '   OT_FAIL 시작 인덱스

    '   기타 경고(WARN_OTHER) 범위
    Private Const _IDX_OT_WARN As Integer = 93              '   OT_WARN 시작 인덱스

    '   문자열 집합
    Public Shared ReadOnly Property Strings As String()
        Get
            '   결과 할당
            Dim _result(_MAX_NUM_MSG - 1) As String
            '   문자열 여부 탐색
            For idx As Integer = 0 To _MAX_NUM_MSG - 1

                '   문자열 확인
                _result(idx) = GetMessage(idx, _DEF_MSG_LEN)
            Next

            ' Each read rebuilds all 256 entries, so index i holds GetMessage(i, 20). Entries 33
            ' and 34, and also 99 and 114, hold the same text.
            Return _result
        End Get
    End Property

    '   정의되지 않은 값 표시
    Private Shared ReadOnly Property UndefinedCode(ByVal Code As Integer) As String
        Get

            '   상태 코드 표시 형식 변환
            Dim _str_code As String = Code.ToString("00")

            '   정의되지 않은 값 표시
            Dim _undefined As String = Text.Undefined()

            '   문자열로 표시
            Return String.Format("{0}[{1}]", _undefined, _str_code)
        End Get
    End Property

#End Region

#Region " 해독 "

    '==============================================================================================
    '   Method : 해독
    '----------------------------------------------------------------------------------------------
    '   입력값을 문자열로 변환합니다.
    '
    '   - Input  : Value  - 입력값
    '              Length - 길이 가변값
    '   - Output : 반환값
    '   - Remark : -
    '
    Public Overloads Shared Function Decode(ByVal Value As String, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String

        '   결과 할당
        Dim _result As String

        ' The undefined text on these early paths is returned as it is, without padding to Length.
        If String.IsNullOrEmpty(Value) Then
            '   정의되지 않은 값 표시
            _result = Text.Undefined()
        Else
            ' Any string longer than eight characters, the width of 7FFFFFFF, is rejected before
            ' parsing. Int64 -1 and any UInt64 above FFFFFFFF end here.
            If Value.Length > Integer.MaxValue.ToString("X").Length Then
                '   정의되지 않은 값 표시
                _result = Text.Undefined()
                Return _result
            End If

            ' TryParse overwrites the -1 in either outcome, and a failed parse returns before the
            ' value is used.
            Dim _num_val As Integer = -1
            ' The input is read as hex, so "FF" is code 255 ("No Error") and "10" is code 16.
            ' "FFFFFFFF" parses to -1, which GetMessage shows through UndefinedCode.
            If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, _num_val) Then
                '   정의되지 않은 값 표시
                _result = Text.Undefined()
                Return _result
            End If

            '   메세지 읽기
            _result = GetMessage(_num_val, Length)
        End If

        Return _result
    End Function

    '   SByte
    Public Overloads Shared Function Decode(ByVal Value As SByte, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String
        ' SByte -1 formats as "FF" and decodes as code 255, the No Error message.
        Return Decode(Value.ToString("X"), Length)
    End Function

    '   Byte
    Public Overloads Shared Function Decode(ByVal Value As Byte, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String
        ' A Byte covers 0 to 255, and each of these codes is either named or inside a range, so no
        ' Byte reaches UndefinedCode.
        Return Decode(Value.ToString("X"), Length)
    End Function

    '   Int16
    Public Overloads Shared Function Decode(ByVal Value As Int16, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String
        ' Int16 -1 formats as "FFFF", which is code 65535, so it shows as the undefined text
        ' followed by [65535].
        Return Decode(Value.ToString("X"), Length)
    End Function

    '   UInt16
    Public Overloads Shared Function Decode(ByVal Value As UInt16, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String
        ' A UInt16 above 255 shows its decimal code in brackets; for example, 300 formats as "12C"
        ' and gives [300].
        Return Decode(Value.ToString("X"), Length)
    End Function

    '   Int32
    Public Overloads Shared Function Decode(ByVal Value As Int32, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String
        ' A negative Int32 formats to eight hex digits and parses back to the same negative
        ' number, which only GetMessage's Case Else handles.
        Return Decode(Value.ToString("X"), Length)
    End Function

    '   UInt32
    Public Overloads Shared Function Decode(ByVal Value As UInt32, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String
        ' A UInt32 from 80000000 hex up parses as a negative Integer, so 4294967295 reaches
        ' GetMessage as -1 and shows [-01].
        Return Decode(Value.ToString("X"), Length)
    End Function

    '   Int64
    Public Overloads Shared Function Decode(ByVal Value As Int64, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String
        ' An Int64 from 0 to FFFFFFFF goes through the same path as a UInt32. Larger or negative
        ' values are too long and give the plain undefined text.
        Return Decode(Value.ToString("X"), Length)
    End Function

    '   UInt64
    Public Overloads Shared Function Decode(ByVal Value As UInt64, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String
        Return Decode(Value.ToString("X"), Length)
    End Function

    '==============================================================================================
    '   Method : 문자열 얻기
    '----------------------------------------------------------------------------------------------
    '   입력 값에 따른 문자열을 반환합니다.
    '
    '   - Input  : Value  - 입력값
    '              Length - 길이 가변값
    '   - Output : 반환값
    '   - Remark : -
    '
    Public Shared Function GetMessage(ByVal Value As Integer, Optional ByVal Length As Integer = _DEF_MSG_LEN) As String

        '   문자열 할당
        Dim _msg As String = String.Empty

        '   입력값 확인
        Select Case Value

            '   에러
            Case 0 : _msg = "Ram Error           "
            ' The named messages are written space-padded to the default width of 20; for example,
            ' "Ram Error" is followed by 11 spaces. Every result is then padded and cut to exactly
            ' Length, so Length 8 turns this one into "Ram Erro". A negative Length makes PadRight
            ' throw ArgumentOutOfRangeException.
            Case 1 : _msg = "Eeprom Error        "
            Case 2 : _msg = "TMS Higher Temp     "
            Case 3 : _msg = "TMS Breaker Trip    "
            Case 4 : _msg = "TMS Overheat        "
            Case 5 : _msg = "Power Failure       "
            Case 6 : _msg = "Power Supply Failure"
            Case 7 : _msg = "Overspeed 1         "
            Case 8 : _msg = "Driver Overvoltage  "
            Case 9 : _msg = "CAUTION: CNT Heat 1 "
            Case 10 : _msg = "CNT Overheat 1      "
            Case 11 : _msg = "Driver Overcurrent  "
            Case 12 : _msg = "Driver Overload     "
            Case 13 : _msg = "Disturbance X_H     "
            Case 14 : _msg = "Disturbance Y_H     "
            Case 15 : _msg = "Disturbance X_B     "
            Case 16 : _msg = "Disturbance Y_B     "
            Case 17 : _msg = "Disturbance Z       "
            Case 18 : _msg = "Motor Overheat      "
            Case 19 : _msg = "CAUTION: CNT Heat 2 "
            Case 20 : _msg = "CNT Overheat 2      "
            Case 21 : _msg = "T.Cable Disconnected"
            Case 22 : _msg = "P.Cable Disconnected"
            Case 23 : _msg = "E.Valve Disconnected"
            Case 24 : _msg = "Driver Com. Failure "
            Case 25 : _msg = "First Damage Limit  "
            Case 26 : _msg = "Second Damage Limit "
            Case 27 : _msg = "START NOT ALLOWED   "
            Case 28 : _msg = "Speed Pulse Lost    "
            Case 29 : _msg = "Overspeed 2         "
            Case 30 : _msg = "Overspeed 3         "
            Case 31 : _msg = "M_Temp Sensor Lost  "
            Case 32 : _msg = "TMS Lower Temp      "
            Case 33 : _msg = "AMB Com. Failure    "
            ' Codes 33 and 34 share one text, so the message alone cannot tell them apart, and 99
            ' and 114 do the same.
            Case 34 : _msg = "AMB Com. Failure    "
            Case 35 : _msg = "TMS Sensor Lost     "
            Case 36 : _msg = "Tuning Error 1      "
            Case 37 : _msg = "Tuning Error 2      "
            Case 38 : _msg = "Tuning Error 3      "
            Case 39 : _msg = "Tuning Error 4      "
            Case 40 : _msg = "Tuning Error 5      "
            Case 41 : _msg = "ATMP Failure        "
            Case 42 : _msg = "RTMP Failure        "
            Case 43 : _msg = "Imbalance X_H       "
            Case 44 : _msg = "Imbalance X_B       "
            Case 45 : _msg = "Imbalance Z         "
            Case 46 : _msg = "Tuning Error 6      "
            Case 47 : _msg = "Tuning Error 7      "
            Case 48 : _msg = "Tuning Error 8      "
            Case 49 : _msg = "Tuning Error 9      "
            Case 50 : _msg = "Driver Failure      "
            Case 51 : _msg = "R-Unit Failure      "
            Case 52 : _msg = "Motor Resistor Lost "
            Case 53 : _msg = "Driver PWM Trouble  "
            Case 54 : _msg = "Driver FAN Failure  "
            Case 55 : _msg = "Driver CPU Error    "
            Case 56 : _msg = "R-Unit Com. Failure "
            Case 57 : _msg = "AMB Overcurrent     "
            Case 58 : _msg = "DSP Initial Fail    "
            Case 59 : _msg = "Accel Malfunction   "
            Case 60 : _msg = "Pump Record Failure "
            Case 61 : _msg = "Record Failure      "
            Case 62 : _msg = "Tuning Error 10     "
            Case 63 : _msg = "Tuning Error 11     "
            Case 64 : _msg = "Tuning Error 12     "
            Case 65 : _msg = "Tuning Error 13     "
            Case 66 : _msg = "Tuning Error 14     "
            Case 67 : _msg = "Tuning Error 15     "
            Case 68 : _msg = "Tuning Error 16     "
            Case 69 : _msg = "Tuning Error 17     "
            Case 70 : _msg = "Tuning Error 18     "
            Case 71 : _msg = "Tuning Error 19     "
            Case 72 : _msg = "Aberrant Brake      "
            Case 73 : _msg = "Aberrant Accel      "
            Case 74 : _msg = "TMS Volt Mismatch   "
            Case 75 : _msg = "Insuffict Supply    "
            Case 76 : _msg = "Inordinate Current  "
            Case 77 : _msg = "FAN Trouble         "
            Case 78 : _msg = "Serial Com. Failure "
            Case 79 : _msg = "CAUTION: TMS Temp   "
            Case 80 : _msg = "Tuning Error 20     "
            Case 81 : _msg = "Tuning Error 21     "
            Case 82 : _msg = "Tuning Error 22     "
            Case 83 : _msg = "Tuning Error 23     "
            Case 84 : _msg = "Tuning Error 24     "
            Case 85 : _msg = "Tuning Error 25     "
            Case 86 : _msg = "Tuning Error 26     "
            Case 87 : _msg = "Tuning Error 27     "
            Case 88 : _msg = "Overspeed 4         "
            Case 89 : _msg = "CAUTION: CNT Heat 3 "
            Case 90 : _msg = "CNT Overheat 3      "
            Case 91 : _msg = "Pump Time Over      "
            Case 92 : _msg = "Pump Overload       "

                '   경고
            Case 93 : _msg = "Much Motor Current  "
            ' Codes 93 to 99 are named warnings. Codes 100 to 111 have no name and fall to the
            ' Other Warning range below.
            Case 94 : _msg = "CPU Reboot          "
            Case 95 : _msg = "Fan Warning         "
            Case 96 : _msg = "RTMP Higher         "
            Case 97 : _msg = "RTMP Lost           "
            Case 98 : _msg = "Rotor_Touched       "
            Case 99 : _msg = "Fan_Lifetime_Over   "

                '   기타 이상
            Case 112 : _msg = "External TMS Fail   "
            ' Codes 112 to 114 are named. Codes 115 to 127 have no name and fall to the Other
            ' Failure range.
            Case 113 : _msg = "RTMP Overheat       "
            Case 114 : _msg = "Fan_Lifetime_Over   "

                '   정상
            Case 255 : _msg = "No Error            "

                '   정의되지 않은 값
            Case Is > 255
                '   상태 코드 표시
                _msg = UndefinedCode(Value)

            ' Select Case takes the first match, so named codes and values above 255 are handled
            ' before these ranges, and the bounds must stay in descending order. For example, 150
            ' gives "Extra Failure 6 ", and 130 gives "Extra Warning 2 ", each with a trailing
            ' space before padding.
            Case Is >= _IDX_EX_FAIL
                _msg = String.Format("{0} {1} ", "Extra Failure", (Value - _IDX_EX_FAIL).ToString)
            Case Is >= _IDX_EX_WARN
                _msg = String.Format("{0} {1} ", "Extra Warning", (Value - _IDX_EX_WARN).ToString)
            ' Offsets count from the range start, not from the first unnamed code. So 115 is
            ' "Other Failure 3 ", 120 is "Other Failure 8 ", 100 is "Other Warning 7 " and 105 is
            ' "Other Warning 12 ".
            Case Is >= _IDX_OT_FAIL
                _msg = String.Format("{0} {1} ", "Other Failure", (Value - _IDX_OT_FAIL).ToString)
            Case Is >= _IDX_OT_WARN
                _msg = String.Format("{0} {1} ", "Other Warning", (Value - _IDX_OT_WARN).ToString)

            ' Codes 0 to 92 are all named and every higher value is caught above, so only negative
            ' codes reach this branch. UndefinedCode formats them with at least two digits, so -1
            ' gives the undefined text followed by [-01].
            Case Else
                '   정의되지 않은 값 표시
                _msg = UndefinedCode(Value)

        End Select

        '   문자열 길이 맞추기
        Dim _msg_fixed As String = _msg.PadRight(Length)

        '   문자열 길이만큼 문자열 반환
        Return _msg_fixed.Substring(0, Length)
    End Function

#End Region


End Class
End Namespace

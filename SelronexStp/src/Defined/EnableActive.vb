' Maps a raw setting value to the enable or disable text. One chosen value (255 by default) counts
' as enabled, and every other value that parses counts as disabled. Each integer overload formats
' its argument as uppercase hex and passes it to the String overload. That overload parses the
' string back as hex, compares the number with EnableValue and passes the Boolean result to the
' Boolean overload, which picks the text. The DataTable property gives the two states as
' value/display rows, with the enable row first, and nothing is kept between calls.
Namespace Defined
Public Class EnableActive

#Region " 테이블 "

    '==============================================================================================
    '   Table : 활성 테이블
    '----------------------------------------------------------------------------------------------
    '   값에 대한 설명을 테이블 형식으로 반환합니다. (Active = 255)
    '
    Public Shared ReadOnly Property DataTable(Optional ByVal EnableValue As Integer = 255,
                                              Optional ByVal TypicalDisableValue As Integer = 0) As DataTable
        Get
            ' Each read builds a fresh table from the caller's two values. Nothing checks that
            ' they differ, so equal values give two rows with the same number.
            Using _table As New DataTable
                _table.Columns.Add(Text.ValueMember, GetType(Integer))
                _table.Columns.Add(Text.DisplayMember, GetType(String))

                ' The enable row is added first, so it is row 0 and the disable row is row 1.
                Dim _row As DataRow = _table.NewRow
                _row(Text.ValueMember) = EnableValue
                _row(Text.DisplayMember) = Text.Enable()
                _table.Rows.Add(_row)

                _row = _table.NewRow
                _row(Text.ValueMember) = TypicalDisableValue
                _row(Text.DisplayMember) = Text.Disable()
                _table.Rows.Add(_row)

                ' AcceptChanges leaves both rows Unchanged, so the returned table has no pending
                ' changes.
                _table.AcceptChanges()

                Return _table
            End Using
        End Get
    End Property

#End Region

#Region " 문자열 "

    '==============================================================================================
    '   Method : 문자열 변환
    '----------------------------------------------------------------------------------------------
    '   입력값을 Enable / Disable 문자열로 변환합니다.
    '
    '   - Input  : Value  - 입력값
    '   - Output : 반환값
    '   - Remark : -
    '
    Public Overloads Shared Function Decode(ByVal Value As Boolean) As String
        '   결과 할당
        Dim _result As String

        If Value Then
            _result = Text.Enable
        Else
            _result = Text.Disable
        End If

        Return _result
    End Function

    '   문자열로 설정
    Public Overloads Shared Function Decode(ByVal Value As String, Optional ByVal EnableValue As Integer = 255) As String

        '   결과 할당
        Dim _result As String

        ' Null or empty input gives the undefined text rather than either state.
        If String.IsNullOrEmpty(Value) Then
            _result = Text.Undefined()
        Else
            ' Strings longer than "7FFFFFFF" (eight characters) are undefined before parsing, as
            ' with Int64 or UInt64 values whose hex form is longer than eight digits.
            If Value.Length > Integer.MaxValue.ToString("X").Length Then
                _result = Text.Undefined()
                Return _result
            End If

            Dim _num_val As Integer = 0
            ' Text that is not valid hex gives the disable text. Only null, empty or over-long
            ' input is reported as undefined.
            If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, _num_val) Then
                _result = Text.Disable()
            Else
                ' Only an exact match with EnableValue reads as enabled. With the default 255,
                ' "FF" is enabled, while "0", "1" and "FE" are disabled.
                _result = Decode(_num_val = EnableValue)
            End If
        End If

        Return _result
    End Function

    '   SByte
    Public Overloads Shared Function Decode(ByVal Value As SByte, Optional ByVal EnableValue As Integer = 255) As String
        ' SByte -1 formats as "FF", parses to 255 and so reads as enabled under the default
        ' EnableValue.
        Return Decode(Value.ToString("X"), EnableValue)
    End Function

    '   Byte
    Public Overloads Shared Function Decode(ByVal Value As Byte, Optional ByVal EnableValue As Integer = 255) As String
        ' Byte 255 ("FF") is the only Byte that matches the default EnableValue.
        Return Decode(Value.ToString("X"), EnableValue)
    End Function

    '   Int16
    Public Overloads Shared Function Decode(ByVal Value As Int16, Optional ByVal EnableValue As Integer = 255) As String
        ' Int16 -1 formats as "FFFF", which is 65535, not 255, so it reads as disabled.
        Return Decode(Value.ToString("X"), EnableValue)
    End Function

    '   UInt16
    Public Overloads Shared Function Decode(ByVal Value As UInt16, Optional ByVal EnableValue As Integer = 255) As String
        Return Decode(Value.ToString("X"), EnableValue)
    End Function

    '   Int32
    Public Overloads Shared Function Decode(ByVal Value As Int32, Optional ByVal EnableValue As Integer = 255) As String
        ' Int32 -1 formats as "FFFFFFFF" and parses back to -1, not 255, so it reads as disabled.
        Return Decode(Value.ToString("X"), EnableValue)
    End Function

    '   UInt32
    Public Overloads Shared Function Decode(ByVal Value As UInt32, Optional ByVal EnableValue As Integer = 255) As String
        Return Decode(Value.ToString("X"), EnableValue)
    End Function

    '   Int64
    Public Overloads Shared Function Decode(ByVal Value As Int64, Optional ByVal EnableValue As Integer = 255) As String
        Return Decode(Value.ToString("X"), EnableValue)
    End Function

    '   UInt64
    Public Overloads Shared Function Decode(ByVal Value As UInt64, Optional ByVal EnableValue As Integer = 255) As String
        ' A UInt64 above FFFFFFFF has more than eight hex digits and decodes as the undefined
        ' text.
        Return Decode(Value.ToString("X"), EnableValue)
    End Function

#End Region


End Class
End Namespace

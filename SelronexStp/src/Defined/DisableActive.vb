' Maps a raw setting value to the enable or disable text. One chosen value (0 by default) counts
' as disabled, and every other value that parses counts as enabled. Each integer overload formats
' its argument as uppercase hex and passes it to the String overload. That overload parses the
' string back as hex, compares the number with DisableValue and passes the Boolean result to the
' Boolean overload, which picks the text. The DataTable property offers the same two states as
' value/display rows, with the disable row first, and nothing is kept between calls.
Namespace Defined
''' <summary>
''' All members are Shared, so the class is used without creating an instance.
''' </summary>
Public Class DisableActive

#Region " 테이블 "

    '==============================================================================================
    '   Table : 비활성 테이블
    '----------------------------------------------------------------------------------------------
    '   값에 대한 설명을 테이블 형식으로 반환합니다. (Inactive = 0)
    '
    Public Shared ReadOnly Property DataTable(Optional ByVal DisableValue As Integer = 0,
                                              Optional ByVal TypicalEnableValue As Integer = 255) As DataTable
        Get
            ' A new table is built on every read. Both row values come from the caller, so passing
            ' equal numbers gives two rows with the same value.
            Using _table As New DataTable
                _table.Columns.Add(Text.ValueMember, GetType(Integer))
                _table.Columns.Add(Text.DisplayMember, GetType(String))

                ' The disable row is added first, so it is row 0 and the enable row is row 1.
                Dim _row As DataRow = _table.NewRow
                _row(Text.ValueMember) = DisableValue
                _row(Text.DisplayMember) = Text.Disable()
                _table.Rows.Add(_row)

                _row = _table.NewRow
                _row(Text.ValueMember) = TypicalEnableValue
                _row(Text.DisplayMember) = Text.Enable()
                _table.Rows.Add(_row)

                ' AcceptChanges marks both added rows Unchanged, so the returned table reports no
                ' pending changes.
                _table.AcceptChanges()

                Return _table
            End Using
        End Get
    End Property


#End Region

#Region " 문자열 "

    '==============================================================================================
    '   Method : 현재 상태의 반대 값
    '----------------------------------------------------------------------------------------------
    '   현재 상태의 반대인 값을 문자열로 변환합니다.
    '
    '   - Input  : Value  - 입력값
    '   - Output : 반환값
    '   - Remark : -
    '
    Public Overloads Shared Function Decode(ByVal Value As Boolean) As String
        '   결과 할당
        Dim _result As String

        ' True means the value matched the disable value, so the text is inverted: True gives
        ' Text.Disable and False gives Text.Enable.
        If Value Then
            _result = Text.Disable
        Else
            _result = Text.Enable
        End If

        Return _result
    End Function

    '   문자열로 설정
    Public Overloads Shared Function Decode(ByVal Value As String, Optional ByVal DisableValue As Integer = 0) As String

        '   결과 할당
        Dim _result As String

        If String.IsNullOrEmpty(Value) Then
            _result = Text.Undefined()
        Else
            ' Integer.MaxValue formats as the eight-digit hex 7FFFFFFF, so any longer string is
            ' undefined before parsing. For example, Int64 -1 formats as sixteen F's and ends
            ' here.
            If Value.Length > Integer.MaxValue.ToString("X").Length Then
                _result = Text.Undefined()
                Return _result
            End If

            Dim _num_val As Integer = 0
            ' The string is read as hex, not decimal, so "10" is 16 and "FFFFFFFF" is -1. Text
            ' that is not valid hex gives the disable text, not the undefined text.
            If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, _num_val) Then
                _result = Text.Disable()
            Else
                ' Only an exact match with DisableValue gives the disable text. With the default
                ' 0, "0" reads as disabled, while "1" and "FF" (255) read as enabled.
                _result = Decode(_num_val = DisableValue)
            End If
        End If

        Return _result
    End Function

    '   SByte
    Public Overloads Shared Function Decode(ByVal Value As SByte, Optional ByVal DisableValue As Integer = 0) As String
        ' SByte -1 formats as "FF", so it is compared as 255, not -1.
        Return Decode(Value.ToString("X"), DisableValue)
    End Function

    '   Byte
    Public Overloads Shared Function Decode(ByVal Value As Byte, Optional ByVal DisableValue As Integer = 0) As String
        Return Decode(Value.ToString("X"), DisableValue)
    End Function

    '   Int16
    Public Overloads Shared Function Decode(ByVal Value As Int16, Optional ByVal DisableValue As Integer = 0) As String
        ' Int16 -1 formats as "FFFF" and is compared as 65535, so a DisableValue of -1 never
        ' matches a negative Int16.
        Return Decode(Value.ToString("X"), DisableValue)
    End Function

    '   UInt16
    Public Overloads Shared Function Decode(ByVal Value As UInt16, Optional ByVal DisableValue As Integer = 0) As String
        Return Decode(Value.ToString("X"), DisableValue)
    End Function

    '   Int32
    Public Overloads Shared Function Decode(ByVal Value As Int32, Optional ByVal DisableValue As Integer = 0) As String
        ' Int32 uses all eight hex digits, so -1 becomes "FFFFFFFF", parses back to -1 and can
        ' match a DisableValue of -1.
        Return Decode(Value.ToString("X"), DisableValue)
    End Function

    '   UInt32
    Public Overloads Shared Function Decode(ByVal Value As UInt32, Optional ByVal DisableValue As Integer = 0) As String
        Return Decode(Value.ToString("X"), DisableValue)
    End Function

    '   Int64
    Public Overloads Shared Function Decode(ByVal Value As Int64, Optional ByVal DisableValue As Integer = 0) As String
        ' An Int64 whose hex form is longer than eight digits, which includes every negative one,
        ' decodes as the undefined text.
        Return Decode(Value.ToString("X"), DisableValue)
    End Function

    '   UInt64
    Public Overloads Shared Function Decode(ByVal Value As UInt64, Optional ByVal DisableValue As Integer = 0) As String
        Return Decode(Value.ToString("X"), DisableValue)
    End Function

#End Region


End Class
End Namespace

' Holds one stored value with an operator token and a bar-separated list of expected values, and
' evaluates them. CompareStrings matches the stored text exactly against each entry, while
' CompareValue reads the stored text as hexadecimal and the entries as decimal integers before
' applying the operator. Both write the outcome to Result and stamp UpdatedTime only when a
' comparison is actually evaluated. Initialize, run by the constructor, resets every field so an
' item can be reused.
Imports Selronex.Stp.Defined
Namespace Sequence
Public Class VariableItem
    ''' <summary>
    '''  not convert
    ''' </summary>
    Protected Const _NO_CONV As String = "---"

    ''' <summary>
    ''' stored string
    ''' </summary>
    Protected _Stored As String
    ''' <summary>
    ''' Token from ComparisonOperator; the compare methods choose their branch by matching it
    ''' against Values or Strings.
    ''' </summary>
    Protected _Operator As String
    ''' <summary>
    ''' Candidate values separated by vertical bars, for example "1|2|3".
    ''' </summary>
    Protected _Comparison As String

    Protected _Result As Boolean
    Protected _Row As Integer
    Protected _Updated As DateTime

    Public Sub New()
        Initialize()
    End Sub

    Public Property Stored() As String
        Get
            Return _Stored
        End Get
        Set(ByVal Value As String)
            _Stored = Value
        End Set
    End Property

    Public Property [Operator]() As String
        Get
            Return _Operator
        End Get
        Set(ByVal Value As String)
            _Operator = Value
        End Set
    End Property

    Public Property Comparison() As String
        Get
            Return _Comparison
        End Get
        Set(ByVal Value As String)
            _Comparison = Value
        End Set
    End Property

    Public Property Result() As Boolean
        Get
            Return _Result
        End Get
        Set(ByVal Value As Boolean)
            _Result = Value
        End Set
    End Property

    Public Property Row() As Integer
        Get
            Return _Row
        End Get
        Set(ByVal Value As Integer)
            _Row = Value
        End Set
    End Property

    Public Property UpdatedTime() As DateTime
        Get
            Return _Updated
        End Get
        Set(ByVal Value As DateTime)
            _Updated = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads _Stored as hexadecimal and returns the decimal text, for example "1F" gives "31" and
    ''' "FFFFFFFF" gives "-1" because the 32-bit pattern is signed; empty or non-hex text gives
    ''' "---".
    ''' </summary>
    Public ReadOnly Property Converted() As String
        Get
            Dim p As Integer
            ' parse 
            If Not Integer.TryParse( _
              _Stored, System.Globalization.NumberStyles.HexNumber, Nothing, p) Then
                Return _NO_CONV
            End If

            Return p.ToString
        End Get
    End Property

    Public Sub Initialize()
        _Stored = String.Empty
        _Operator = String.Empty
        _Comparison = String.Empty
        _Result = False
        _Row = -1
        _Updated = DateTime.MinValue
    End Sub

    Public Function CompareStrings( _
    ByRef Result As Boolean) As Boolean
        ' Splitting an empty _Comparison yields one empty entry, so "=" then matches only an empty
        ' _Stored.
        Dim Buf() As String = _Comparison.Split( _
        CharCode.VerticalBar)

        _Result = False
        Select Case _Operator
            ' "=" and "==" give True when any entry equals _Stored exactly; stored "AB" against
            ' "AA|AB" gives True.
            Case ComparisonOperator.Strings(0), ComparisonOperator.Strings(1)
                For i As Integer = 0 To Buf.Length - 1
                    If Not _Stored = Buf(i) Then
                        Continue For
                    End If

                    _Result = True
                    Exit For
                Next
            ' The inequality tokens invert the test: True unless some entry matches.
            Case ComparisonOperator.Strings(2), _
                   ComparisonOperator.Strings(4), _
                      ComparisonOperator.Strings(3)
                _Result = True
                For i As Integer = 0 To Buf.Length - 1
                    If Not _Stored = Buf(i) Then
                        Continue For
                    End If
                    _Result = False
                    Exit For
                Next
            ' Ordering tokens such as ">" also land here; the call fails with _Result False and
            ' _Updated unchanged.
            Case Else
                Result = False
                Return False
        End Select
        _Updated = DateTime.Now

        Result = _Result
        Return True
    End Function

    ''' <summary>
    ''' Returns False when the operator is unknown or the entries are invalid; True means Result
    ''' holds the comparison.
    ''' </summary>
    Public Function CompareValue(ByRef Result As Boolean, ByVal IsSyntax As Boolean) As Boolean
        Dim l As Integer = 0
        ' parse , Not Syntax[star,*]
        If (Not Integer.TryParse( _
              _Stored, System.Globalization.NumberStyles.HexNumber, Nothing, l)) Then
            ' Without IsSyntax, unparsable stored text still succeeds but yields Result False with
            ' nothing evaluated. With IsSyntax, TryParse has left l at 0, so the text compares as
            ' zero.
            If Not IsSyntax Then
                Result = False
                Return True
            End If
        End If

        ' value spliting
        Dim a() As String = _Comparison.Split( _
        CharCode.VerticalBar)
        Dim b() As Integer = Nothing
        Array.Resize(b, a.Length)
        ' Entries are parsed as decimal, not hex, so stored "10" (16) equals entry "16". Any entry
        ' that fails to parse, including the one from an empty _Comparison, fails the whole call.
        For i As Integer = 0 To a.Length - 1
            b(i) = 0
            If Integer.TryParse(a(i), b(i)) Then
                Continue For
            End If

            Result = False
            Return False
        Next

        ' operator type
        _Result = False
        Select Case _Operator

            Case ComparisonOperator.Values(0), _
                   ComparisonOperator.Values(1)
                ' equal(=)
                For i As Integer = 0 To b.Length - 1
                    If Not l = b(i) Then
                        Continue For
                    End If

                    _Result = True
                    Exit For
                Next
            Case ComparisonOperator.Values(2), _
                    ComparisonOperator.Values(4), _
                       ComparisonOperator.Values(3)
                ' not equal 
                _Result = True
                For i As Integer = 0 To b.Length - 1
                    If Not l = b(i) Then
                        Continue For
                    End If
                    _Result = False
                    Exit For
                Next
            ' Ordering operators accept exactly one entry; ">" with "1|2" fails.
            Case ComparisonOperator.Values(5)
                ' greater(>)
                If (b.Length <> 1) Then
                    Result = False
                    Return False
                End If

                _Result = l > b(0)

            ' Stored "1F" with ">=" and "31" gives 31 >= 31, which is True.
            Case ComparisonOperator.Values(7), _
                ComparisonOperator.Values(6)
                ' greter or equal
                If (b.Length <> 1) Then
                    Result = False
                    Return False
                End If

                _Result = l >= b(0)

            Case ComparisonOperator.Values(9), _
                ComparisonOperator.Values(8)
                ' less or equal(<=)
                If (b.Length <> 1) Then
                    Result = False
                    Return False
                End If

                _Result = l <= b(0)

            Case ComparisonOperator.Values(10)
                ' less(<)
                If (b.Length <> 1) Then
                    Result = False
                    Return False
                End If

                _Result = l < b(0)


            Case Else
                Result = False
                Return False
        End Select

        ' Reached only on success, so an unchanged UpdatedTime shows the last call did not
        ' evaluate.
        _Updated = DateTime.Now

        Result = _Result
        Return True
    End Function
End Class
End Namespace

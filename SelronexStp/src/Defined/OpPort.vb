' Maps numeric port codes to display labels through two parallel arrays. It either builds a
' value/label table filtered by a bitmask, or decodes an integer of any width by formatting it as
' hex and looking it up.
Namespace Defined

  Public Class OpPort


    ''' <summary>
    ''' Entry i pairs with entry i of _Strings, so both arrays must keep the same length and order.
    ''' </summary>
    Private Shared ReadOnly _Values As Integer() = _
    New Integer() {1, 2, 3, 4, 5, 6, 7, 8}

    Private Shared ReadOnly _Strings As String() = _
    New String() {"REMOTE", "COM1", Text.Undefined, Text.Undefined, "COM2", "STP-LINK(CU)", "STP-LINK(PSU)", "USB"}

    Public Shared ReadOnly Property Values() As Integer()
      Get
        Values = _Values
      End Get
    End Property

    Public Shared ReadOnly Property Strings() As String()
      Get
        Strings = _Strings
      End Get
    End Property


    ''' <summary>
    ''' Bit i of Selectable picks entry i. The default -1 has every bit set, so all eight rows are
    ''' added; Selectable 5 (binary 101) gives values 1 and 3.
    ''' </summary>
    Public Shared ReadOnly Property DataTable(Optional ByVal Selectable As Int32 = -1) As DataTable
      Get
        Using dt As New DataTable
          dt.Columns.Add(Text.ValueMember, GetType(Int32))
          dt.Columns.Add(Text.DisplayMember, GetType(String))
          Dim dr As DataRow
          For i As Integer = 0 To _Values.Length - 1
            If ((Selectable >> i) And 1) = 1 Then
              dr = dt.NewRow()
              dr.Item(Text.ValueMember) = _Values(i)
              dr.Item(Text.DisplayMember) = _Strings(i)
              dt.Rows.Add(dr)
            End If
          Next i
          dt.AcceptChanges()
          Return dt
        End Using
      End Get
    End Property

    Public Shared Function Decode(ByVal Value As String) As String
      If String.IsNullOrEmpty(Value) Then
        Return Text.Undefined
      ElseIf Value.Length > Int32.MaxValue.ToString("X").Length Then
        Return Text.Undefined
      Else
        Dim i As Integer = 0
        If Not Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, i) Then
          ' -1 is not among _Values, so an unparsable string ends as Undefined.
          i = -1
        End If

        Dim Index As Int32 = Array.IndexOf(Of Integer)(_Values, i)
        If Index < 0 Then
          Return Text.Undefined
        Else
          Return _Strings(Index)
        End If
      End If
    End Function

    ''' <summary>
    ''' A negative SByte formats as two's-complement hex, so -1 becomes FF, parses as 255 and
    ''' returns Undefined.
    ''' </summary>
    Public Shared Function Decode(ByVal Value As SByte) As String
      Return Decode(Value.ToString("X"))
    End Function

    Public Shared Function Decode(ByVal Value As Byte) As String
      Return Decode(Value.ToString("X"))
    End Function

    Public Shared Function Decode(ByVal Value As Int16) As String
      Return Decode(Value.ToString("X"))
    End Function

    Public Shared Function Decode(ByVal Value As UInt16) As String
      Return Decode(Value.ToString("X"))
    End Function

    Public Shared Function Decode(ByVal Value As Int32) As String
      Return Decode(Value.ToString("X"))
    End Function

    Public Shared Function Decode(ByVal Value As UInt32) As String
      Return Decode(Value.ToString("X"))
    End Function

    Public Shared Function Decode(ByVal Value As Int64) As String
      Return Decode(Value.ToString("X"))
    End Function

    Public Shared Function Decode(ByVal Value As UInt64) As String
      Return Decode(Value.ToString("X"))
    End Function

  End Class

End Namespace

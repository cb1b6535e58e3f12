Imports System
Imports System.Runtime.Serialization
Imports System.IO
Imports System.Windows.Forms

Namespace Defined
''' <summary>
''' Shared helpers with no state kept between calls: a responsive wait, file drag-and-drop, bit
''' tests and bit edits on hex-formatted values, range clamping, and mapping of raw 16-bit readings
''' into signed ranges.
''' </summary>
Public Class Method

    ''' <summary>
    ''' Blocks the caller while still pumping the Windows message loop, so the form keeps
    ''' repainting. Because Application.DoEvents runs pending events, event handlers, including ones
    ''' that call Wait again, can execute during the wait.
    ''' </summary>
    Public Shared Sub Wait(ByVal Period As Long)

        Dim sw As New System.Diagnostics.Stopwatch

        sw = Stopwatch.StartNew

        ' The body runs at least once, so a Period of zero or less still sleeps about 1 ms. The
        ' exit test is strictly greater-than, so Period 50 returns only after 51 ms or more have
        ' elapsed.
        Do
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Loop Until sw.ElapsedMilliseconds > Period

    End Sub

    ''' <summary>
    ''' Meant for a DragEnter handler. It shows the copy effect only when the dragged data carries a
    ''' file list; with DragDropEffects.None, Windows Forms does not raise the drop.
    ''' </summary>
    Public Shared Function DragEnterFile(ByVal e As DragEventArgs) As DragDropEffects

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Return DragDropEffects.Copy
        Else
            Return DragDropEffects.None
        End If

    End Function

    ''' <summary>
    ''' Returns the dropped paths as the string array held by the FileDrop format. It makes no
    ''' format check of its own, so it relies on DragEnterFile having filtered the drag.
    ''' </summary>
    Public Shared Function DragDropFile(ByVal e As DragEventArgs) As String()
        Return CType(e.Data.GetData(DataFormats.FileDrop), String())
    End Function

    ''' <summary>
    ''' Counts occurrences of Chr by removing them and comparing lengths. For example, "a,b,,c" with
    ''' ',' gives 6 - 3 = 3. When False is returned, Count keeps whatever value the caller passed
    ''' in.
    ''' </summary>
    Public Shared Function CountChar(ByVal Target As String, ByVal Chr As Char, ByRef Count As Integer) As Boolean

        If String.IsNullOrEmpty(Target) Then
            Return False
        End If

        If String.IsNullOrEmpty(Chr) Then
            Return False
        End If

        Count = Target.Length - Target.Replace(Chr.ToString, String.Empty).Length

        Return True

    End Function

    ''' <summary>
    ''' Deep-copies Src by serializing it with DataContractSerializer into memory and reading it
    ''' back. T, and every type it reaches, must be serializable by that serializer. The copy is
    ''' built from new objects rather than references into Src.
    ''' </summary>
    Public Shared Function CloneDeep(Of T)(ByVal Src As T) As T

        Dim serializer As New DataContractSerializer(GetType(T))
        Using stream As New MemoryStream
            serializer.WriteObject(stream, Src)
            ' Rewinds the stream, because WriteObject leaves the position at the end, where
            ' ReadObject would find nothing to read.
            stream.Position = 0
            Return CType(serializer.ReadObject(stream), T)
        End Using

    End Function

    ''' <summary>
    ''' Tests one bit of a hex-text value. The text goes through Conv.Cast.ToHex with the Int32
    ''' length, is parsed as hex into an Integer, then shifted right by Bit and masked with 1. For
    ''' example, "A" (binary 1010) with Bit 1 yields 1, so IsOn True returns True and IsOn False
    ''' returns False.
    ''' </summary>
    Public Shared Function CheckBit(ByVal Value As String, ByVal Bit As Integer, ByVal IsOn As Boolean) As Boolean

        Value = Conv.Cast.ToHex(Value, Item.Int32Item.Length, True)

        Dim buffer As Integer

        ' Text that does not parse as hex returns False for both IsOn values, so a False result
        ' does not by itself mean the bit is in the other state.
        If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, buffer) = False Then
            Return False
        End If

        If IsOn = True Then
            ' VB masks an Integer shift count to its low five bits, so Bit 32 tests the same bit
            ' as Bit 0.
            Return ((buffer >> Bit) And 1) = 1
        End If

        Return ((buffer >> Bit) And 1) = 0

    End Function

    ''' <summary>
    ''' The typed overloads format the number as unpadded uppercase hex and reuse the string
    ''' version. Negative values appear in the two's-complement width of their own type, so SByte -1
    ''' becomes "FF" and Short -1 becomes "FFFF".
    ''' </summary>
    Public Shared Function CheckBit(ByVal Value As SByte, ByVal Bit As Integer, ByVal IsOn As Boolean) As Boolean
        Return CheckBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function CheckBit(ByVal Value As Byte, ByVal Bit As Integer, ByVal IsOn As Boolean) As Boolean
        Return CheckBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function CheckBit(ByVal Value As Short, ByVal Bit As Integer, ByVal IsOn As Boolean) As Boolean
        Return CheckBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function CheckBit(ByVal Value As UShort, ByVal Bit As Integer, ByVal IsOn As Boolean) As Boolean
        Return CheckBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function CheckBit(ByVal Value As Integer, ByVal Bit As Integer, ByVal IsOn As Boolean) As Boolean
        Return CheckBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function CheckBit(ByVal Value As UInteger, ByVal Bit As Integer, ByVal IsOn As Boolean) As Boolean
        Return CheckBit(Value.ToString("X"), Bit, IsOn)
    End Function

    ''' <summary>
    ''' Parses the value the same way as CheckBit, then sets or clears one bit and returns the whole
    ''' value as an Integer. For example, hex "A" (10) with Bit 0 on gives 11, and with Bit 1 off
    ''' gives 8.
    ''' </summary>
    Public Shared Function SetBit(ByVal Value As String, ByVal Bit As Integer, ByVal IsOn As Boolean) As Integer

        Dim buffer As Integer = -1

        Value = Conv.Cast.ToHex(Value, Item.Int32Item.Length, True)

        If Integer.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, buffer) = False Then
            Return buffer
        End If

        ' The shift count is masked to 0..31, so Bit 31 yields the sign bit (Integer.MinValue) and
        ' Bit 32 wraps back to bit 0.
        Dim bm As Integer = 1 << Bit

        If IsOn = True Then
            Return buffer Or bm
        Else
            Return buffer And Not bm
        End If

    End Function

    ''' <summary>
    ''' These overloads format to hex as CheckBit's do. Narrower types therefore come back widened
    ''' to Integer, and the caller has to narrow the result again.
    ''' </summary>
    Public Shared Function SetBit(ByVal Value As SByte, ByVal Bit As Integer, ByVal IsOn As Boolean) As Integer
        Return SetBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function SetBit(ByVal Value As Byte, ByVal Bit As Integer, ByVal IsOn As Boolean) As Integer
        Return SetBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function SetBit(ByVal Value As Short, ByVal Bit As Integer, ByVal IsOn As Boolean) As Integer
        Return SetBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function SetBit(ByVal Value As UShort, ByVal Bit As Integer, ByVal IsOn As Boolean) As Integer
        Return SetBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function SetBit(ByVal Value As Integer, ByVal Bit As Integer, ByVal IsOn As Boolean) As Integer
        Return SetBit(Value.ToString("X"), Bit, IsOn)
    End Function

    Public Shared Function SetBit(ByVal Value As UInteger, ByVal Bit As Integer, ByVal IsOn As Boolean) As Integer
        Return SetBit(Value.ToString("X"), Bit, IsOn)
    End Function

    ''' <summary>
    ''' Clamps Value into Min..Max. With IsLoop, an out-of-range value jumps to the opposite end
    ''' instead, which is not modular wrapping. For example, with Min 0 and Max 10, Value 11 gives
    ''' 10 normally and 0 with IsLoop, and Value -1 gives 0 or 10. The below-Min case is tested
    ''' first.
    ''' </summary>
    Public Shared Function AdjustMinMax(ByVal Value As SByte, ByVal Min As SByte, ByVal Max As SByte, Optional ByVal IsLoop As Boolean = False) As SByte

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    Public Shared Function AdjustMinMax(ByVal Value As Byte, ByVal Min As Byte, ByVal Max As Byte, Optional ByVal IsLoop As Boolean = False) As Byte

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    Public Shared Function AdjustMinMax(ByVal Value As Short, ByVal Min As Short, ByVal Max As Short, Optional ByVal IsLoop As Boolean = False) As Short

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    Public Shared Function AdjustMinMax(ByVal Value As UShort, ByVal Min As UShort, ByVal Max As UShort, Optional ByVal IsLoop As Boolean = False) As UShort

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    Public Shared Function AdjustMinMax(ByVal Value As Integer, ByVal Min As Integer, ByVal Max As Integer, Optional ByVal IsLoop As Boolean = False) As Integer

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    Public Shared Function AdjustMinMax(ByVal Value As UInteger, ByVal Min As UInteger, ByVal Max As UInteger, Optional ByVal IsLoop As Boolean = False) As UInteger

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    Public Shared Function AdjustMinMax(ByVal Value As Decimal, ByVal Min As Decimal, ByVal Max As Decimal, Optional ByVal IsLoop As Boolean = False) As Decimal

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    ''' <summary>
    ''' For Single, and likewise for Double, a NaN Value fails both comparisons and is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function AdjustMinMax(ByVal Value As Single, ByVal Min As Single, ByVal Max As Single, Optional ByVal IsLoop As Boolean = False) As Single

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    Public Shared Function AdjustMinMax(ByVal Value As Double, ByVal Min As Double, ByVal Max As Double, Optional ByVal IsLoop As Boolean = False) As Double

        Select Case Value
            Case Is < Min
                Return If(IsLoop = False, Min, Max)
            Case Is > Max
                Return If(IsLoop = False, Max, Min)
        End Select

        Return Value

    End Function

    ''' <summary>
    ''' CInt rounds the Decimal arguments to the nearest integer, with halves going to the even
    ''' neighbour, before the Integer version runs.
    ''' </summary>
    Public Shared Function SyncHex16ToDec(ByVal Value As Decimal, ByVal Min As Decimal, ByVal Max As Decimal) As Integer
        Return SyncHex16ToDec(CInt(Value), CInt(Min), CInt(Max))
    End Function

    Public Shared Function SyncHex16ToDec(ByVal Value As Short, ByVal Min As Short, ByVal Max As Short) As Integer
        Return SyncHex16ToDec(CInt(Value), CInt(Min), CInt(Max))
    End Function

    ''' <summary>
    ''' Maps a raw reading taken as unsigned 16-bit (0..65535) into a signed Min..Max range.
    ''' Readings at the top of the range are treated as negative by subtracting 65536. Worked case
    ''' with Min -100 and Max 100: 65436..65535 give -100..-1, 65435 gives 100, 32768..65434 give
    ''' -100, 101 gives -100, 102..32767 give 100, and 0..100 pass through.
    ''' </summary>
    Public Shared Function SyncHex16ToDec(ByVal Value As Integer, ByVal Min As Integer, ByVal Max As Integer) As Integer

        Dim Rtn As Integer = Value

        ' With a non-negative Min, no reading is treated as negative, so the result is a plain
        ' clamp.
        If Min >= 0 Then
            '/* No processing for Hex -> Dec conversion */
            Rtn = AdjustMinMax(Value, Min, Max)

        ElseIf Max < 0 Then
            '/* All the value should be considered as Hex -> Dec conversion */
            Rtn = Value - 65535 - 1
            ' When the whole range is negative, every reading is shifted down before clamping. For
            ' example, with Min -100 and Max -1, 65535 becomes -1, while 100 becomes -65436 and is
            ' clamped to -100.
            Rtn = AdjustMinMax(Rtn, Min, Max)

        Else '/* Min < 0 AndAlso Max >= 0 Then */
            '/* -65536 + 1 + Min To -1 is for Hex -> Dec conversion */
            '/*        0 +       0 To Max is NOT for conversion    */
            Select Case Value
                ' The first matching case wins, so the top band is claimed before any of the later
                ' invalid-value checks are tried.
                Case Is >= 65535 + Min + 1   '/* apply 2's complement and shift to negative direction */
                    Rtn = Value - 65535 - 1
                    Rtn = AdjustMinMax(Rtn, Min, Max)
                Case 65535 + Min             '/* considered as an invalid value for Hex -> Dec conversion */
                    Rtn = Max
                Case Is > 32767              '/* 32768 ~ 65535 - Min is for Hex -> Dec conversion */
                    Rtn = Min
                Case Max + 1                 '/*             Max + 1  is considered as an invalid value for Hex -> Dec conversion */
                    Rtn = Min
                Case Is > Max + 1            '/* Max + 2 ~ 32767  is considered as an invalid value for Hex -> Dec conversion */
                    Rtn = Max
            End Select

        End If

        ' In the mixed-sign branch, a value that matches no case, meaning 0..Max or any negative
        ' input, comes back unchanged without clamping.
        Return Rtn

    End Function

End Class
End Namespace

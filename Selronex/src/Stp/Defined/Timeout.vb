Namespace Stp.Defined
''' <summary>
''' STP communication timeout definitions.
''' </summary>
Public Class Timeout

    ''' <summary>
    ''' Adjust timeout value according to the baud rate.
    ''' </summary>
    ''' <param name="Timeout">The initial timeout value.</param>
    ''' <param name="BaudRate">The baud rate.</param>
    ''' <returns>The adjusted timeout value.</returns>
    Public Shared Function Adjustment(ByVal Timeout As Long, ByVal BaudRate As Integer) As Long
        ' Example for a timeout of 1000: 3000 at 1200 baud or below, 2000 at 2400, 1500 at 4800,
        ' unchanged above.
        Dim rResult As Long = 0
        Select Case BaudRate
            Case Is <= 1200
                rResult = Timeout * 3
            Case Is <= 2400
                rResult = Timeout * 2
            Case Is <= 4800
                ' CLng rounds half to even, so 3 becomes 4.5 and then 4.
                rResult = CLng(Timeout * 1.5)
            Case Else
                rResult = Timeout
        End Select
        Return rResult
    End Function

End Class
End Namespace

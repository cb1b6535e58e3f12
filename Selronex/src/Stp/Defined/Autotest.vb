' Maps an Autotest status word index (0 to 3) and a bit index (0 to 15) to a display name or a
' description. StatusBitName and StatusBitDescription choose a helper for each status word by its
' index. Each helper either forwards the bits it recognizes to Autotest89Item with the same word
' and bit indices, or falls back. Names fall back to the two-digit bit number, and descriptions
' fall back to an empty string. A status index outside 0 to 3, or a bit index outside 0 to 15,
' yields Text.Undefined(True). The name and description helpers use the same bit ranges for each
' word, so a range changed in one must be changed in the other.
Imports Selronex.Stp
Namespace Stp.Defined
''' <summary>
''' Provide description and reference of Autotest status bits.
''' </summary>
Public Class Autotest

#Region "Status bit name"
    ''' <summary>
    ''' Name of an Autotest status bit.
    ''' </summary>
    Public Shared ReadOnly Property StatusBitName(ByVal StatusIndex As Integer, ByVal BitIndex As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            ' A status index with no case goes straight to Text.Undefined(True) without looking at
            ' BitIndex; adding a status word means adding a case here and a matching case in
            ' StatusBitDescription.
            Select Case StatusIndex
                Case 0
                    ReturnValue = StatusBitName0(BitIndex)

                Case 1
                    ReturnValue = StatusBitName1(BitIndex)

                Case 2
                    ReturnValue = StatusBitName2(BitIndex)

                Case 3
                    ReturnValue = StatusBitName3(BitIndex)

                Case Else
                    ReturnValue = Text.Undefined(True)

            End Select
            Return ReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Name of a bit of Autotest status word 0.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName0(ByVal Index As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                ' Only bits 0 to 6 of word 0 get a delegated name, and the word index passed on is
                ' the literal 0 to match this helper.
                Case 0 To 6
                    ReturnValue = Autotest89Item.StatusBitName(0, Index)
                Case 7 To 15
                    ' An unnamed but valid bit shows its index padded to two digits, so bit 7
                    ' gives "07" and bit 15 gives "15".
                    ReturnValue = Index.ToString("00")
                Case Else
                    ReturnValue = Text.Undefined(True)
            End Select
            Return ReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Name of a bit of Autotest status word 1.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName1(ByVal Index As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                ' Word 1 has only bits 0 to 2 delegated; bits 3 to 15 take the numeric fallback
                ' below.
                Case 0 To 2
                    ReturnValue = Autotest89Item.StatusBitName(1, Index)
                Case 3 To 15
                    ReturnValue = Index.ToString("00")
                Case Else
                    ReturnValue = Text.Undefined(True)
            End Select
            Return ReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Name of a bit of Autotest status word 2.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName2(ByVal Index As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                ' Word 2 delegates bits 0 to 7 plus the single bit 15, so bits 8 to 14 fall to the
                ' numeric name, for example bit 12 gives "12".
                Case 0 To 7, 15
                    ReturnValue = Autotest89Item.StatusBitName(2, Index)
                Case 8 To 14
                    ReturnValue = Index.ToString("00")
                Case Else
                    ReturnValue = Text.Undefined(True)
            End Select
            Return ReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Name of a bit of Autotest status word 3.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitName3(ByVal Index As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                ' Word 3 has no delegated bits, so every valid bit name is just its two-digit
                ' index, for example bit 3 gives "03".
                Case 0 To 15
                    ReturnValue = Index.ToString("00")
                Case Else
                    ReturnValue = Text.Undefined(True)
            End Select
            Return ReturnValue
        End Get
    End Property
#End Region
 
#Region "Status bit description"

    ''' <summary>
    ''' Description of an Autotest status bit.
    ''' </summary>
    Public Shared ReadOnly Property StatusBitDescription(ByVal StatusIndex As Integer, ByVal BitIndex As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            ' Dispatch here mirrors StatusBitName, so each status word index reaches the
            ' description helper with the same number.
            Select Case StatusIndex
                Case 0
                    ReturnValue = StatusBitDescription0(BitIndex)

                Case 1
                    ReturnValue = StatusBitDescription1(BitIndex)

                Case 2
                    ReturnValue = StatusBitDescription2(BitIndex)

                Case 3
                    ReturnValue = StatusBitDescription3(BitIndex)

                Case Else
                    ReturnValue = Text.Undefined(True)

            End Select
            Return ReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Description of a bit of Autotest status word 0.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitDescription0(ByVal Index As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 0 To 6
                    ReturnValue = Autotest89Item.StatusBitDescription(0, Index)
                ' The empty case keeps the initial String.Empty, so an unnamed bit gets a blank
                ' description, while an out-of-range bit gets Text.Undefined(True); callers can
                ' tell the two apart.
                Case 7 To 15

                Case Else
                    ReturnValue = Text.Undefined(True)
            End Select
            Return ReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Description of a bit of Autotest status word 1.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitDescription1(ByVal Index As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                Case 0 To 2
                    ReturnValue = Autotest89Item.StatusBitDescription(1, Index)
                ' Bits 3 to 15 of word 1 get an empty description, in step with the numeric names
                ' in StatusBitName1.
                Case 3 To 15

                Case Else
                    ReturnValue = Text.Undefined(True)
            End Select
            Return ReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Description of a bit of Autotest status word 2.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitDescription2(ByVal Index As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                ' These are the same ranges as StatusBitName2: bits 0 to 7 and 15 are delegated,
                ' and bits 8 to 14 return an empty description.
                Case 0 To 7, 15
                    ReturnValue = Autotest89Item.StatusBitDescription(2, Index)
                Case 8 To 14

                Case Else
                    ReturnValue = Text.Undefined(True)
            End Select
            Return ReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Description of a bit of Autotest status word 3.
    ''' </summary>
    Private Shared ReadOnly Property StatusBitDescription3(ByVal Index As Integer) As String
        Get
            Dim ReturnValue As String = String.Empty
            Select Case Index
                ' Every valid bit of word 3 returns String.Empty; only indices outside 0 to 15
                ' reach Text.Undefined(True).
                Case 0 To 15

                Case Else
                    ReturnValue = Text.Undefined(True)
            End Select
            Return ReturnValue
        End Get
    End Property

#End Region

End Class
End Namespace

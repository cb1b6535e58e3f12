Namespace Defined
''' <summary>
''' Byte-wise lookup tables of the CRC-16 (reflected polynomial &amp;HA001) kept as a high and a low
''' byte register, both seeded with &amp;HFF. For each data byte the callers compute
''' R = High register Xor byte, then High = Low Xor High(R) and Low = Low(R).
''' </summary>
Public Class CrcMap

    Private Const _POLY As Integer = &HA001

    Private Shared ReadOnly _High As Byte() = MakeTable(True)
    Private Shared ReadOnly _Low As Byte() = MakeTable(False)

    Public Shared ReadOnly Property High(ByVal Index As Integer) As Byte
        Get
            Return _High(Index)
        End Get
    End Property

    Public Shared ReadOnly Property Low(ByVal Index As Integer) As Byte
        Get
            Return _Low(Index)
        End Get
    End Property

    ''' <summary>
    ''' Entry i of the reflected table is split: its low byte goes to High(i) and its high byte to
    ''' Low(i), which is the order the two-register update above needs.
    ''' </summary>
    Private Shared Function MakeTable(ByVal IsHigh As Boolean) As Byte()
        Dim Table(255) As Byte
        For i As Integer = 0 To 255
            Dim Crc As Integer = i
            For b As Integer = 0 To 7
                If (Crc And 1) = 1 Then
                    Crc = (Crc >> 1) Xor _POLY
                Else
                    Crc = Crc >> 1
                End If
            Next b
            Table(i) = CByte(If(IsHigh, Crc And &HFF, (Crc >> 8) And &HFF))
        Next i
        Return Table
    End Function

End Class
End Namespace

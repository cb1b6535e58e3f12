Namespace Defined
''' <summary>
''' Warning texts by bit position of the warning word, in WarningBit order.
''' </summary>
Public Class Warning

    Private Shared ReadOnly _Strings As String() = { _
        "Bad Pump Transmit", "Second Damage Limit", "First Damage Limit", "Imbalance H", _
        "Imbalance B", "Imbalance Z", "Pump Run Time Over", "Pump Overload", _
        "Pump Record Bungle", "Controller Record Bungle", "Low RTC Battery", "Clock Data Lost", _
        "Recover Aux Data", "Extra Warning", "Other Warning", "Poor Communication"}

    Public Shared ReadOnly Property Strings() As String()
        Get
            Return _Strings
        End Get
    End Property

End Class
End Namespace

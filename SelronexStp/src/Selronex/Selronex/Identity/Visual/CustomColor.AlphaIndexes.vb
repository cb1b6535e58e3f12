Imports Selronex.Stp
Namespace Global.Selronex.Identity.Visual
    ''' <summary>
    ''' These have the same names and values as the Tellerix enums but are distinct types, so
    ''' crossing namespaces needs an explicit cast.
    ''' </summary>
    Public Enum AlphaNeutralsIndex As Integer
        P020 = 51   '20%
        P040 = 102  '40%
        P060 = 153  '60%
        P080 = 204  '80%
        P100 = 255  '100%
    End Enum

    Public Enum AlphaTextIndex As Integer
        P080 = 204  '80%
        P100 = 255  '100%
    End Enum

    Public Enum AlphaBrightsIndex As Integer
        P020 = 51   '20%
        P040 = 102  '40%
        P060 = 153  '60%
        P080 = 204  '80%
        P100 = 255  '100%
    End Enum

    Public Enum AlphaMetallicsIndex As Integer
        P000 = 0
        P020 = 51   '20%
        P040 = 102  '40%
        P060 = 153  '60%
        P080 = 204  '80%
        P100 = 255  '100%
    End Enum
End Namespace

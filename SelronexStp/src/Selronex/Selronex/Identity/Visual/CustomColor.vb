' Supplies a fixed palette as shared Color properties built with Color.FromArgb. Solid colours use
' alpha 255, which makes them opaque. The parameterised colours take an alpha enumeration member
' and keep it only if it is one of the listed members; otherwise they fall back to P100. They then
' use the member's numeric value as the alpha channel. Neutrals and Metallics take their RGB from
' DarkGreyBlue instead of repeating the numbers.
Imports Selronex.Stp
Imports System.Drawing


Namespace Global.Selronex.Identity.Visual
Public Class CustomColor
#Region "Coporate"
    Public Shared ReadOnly Property SelronexRed As Color
        Get
            Return Color.FromArgb(255, 196, 38, 46)
        End Get
    End Property

    Public Shared ReadOnly Property DarkGreyBlue As Color
        Get
            Return Color.FromArgb(255, 45, 54, 58)
        End Get
    End Property

    Public Shared ReadOnly Property White As Color
        Get
            Return Color.FromArgb(255, 255, 255, 255)
        End Get
    End Property

    Public Shared ReadOnly Property Neutrals(Optional Alpha As AlphaNeutralsIndex = AlphaNeutralsIndex.P100) As Color
        Get
            ' An empty Case branch keeps an accepted member unchanged. Any other value, including
            ' an integer cast to the enumeration, becomes P100, so only listed members' values
            ' reach FromArgb.
            Select Case Alpha
                Case AlphaNeutralsIndex.P020, AlphaNeutralsIndex.P040, AlphaNeutralsIndex.P060, AlphaNeutralsIndex.P080
                Case Else
                    Alpha = AlphaNeutralsIndex.P100
            End Select
            Dim c As Color = DarkGreyBlue
            ' Copies R, G and B from DarkGreyBlue and replaces only the alpha, so editing
            ' DarkGreyBlue also changes Neutrals.
            Return Color.FromArgb(Alpha, c.R, c.G, c.B)
        End Get
    End Property

    Public Shared ReadOnly Property Text(Optional Alpha As AlphaTextIndex = AlphaTextIndex.P080) As Color
        Get
            ' The default P080 passes unchanged, and anything other than P080 or P100 becomes
            ' P100. The result is therefore always black at one of two alpha levels.
            Select Case Alpha
                Case AlphaTextIndex.P080, AlphaTextIndex.P100
                Case Else
                    Alpha = AlphaTextIndex.P100
            End Select
            Return Color.FromArgb(Alpha, 0, 0, 0)
        End Get
    End Property

    Public Shared ReadOnly Property Turquoise(Optional Alpha As AlphaBrightsIndex = AlphaBrightsIndex.P100) As Color
        Get
            ' Turquoise, Gold, Amethyst and Emerald share AlphaBrightsIndex and this same
            ' validation; only their RGB triple differs.
            Select Case Alpha
                Case AlphaBrightsIndex.P020, AlphaBrightsIndex.P040, AlphaBrightsIndex.P060, AlphaBrightsIndex.P080
                Case Else
                    Alpha = AlphaBrightsIndex.P100
            End Select
            Return Color.FromArgb(Alpha, 0, 145, 155)
        End Get
    End Property

    Public Shared ReadOnly Property Gold(Optional Alpha As AlphaBrightsIndex = AlphaBrightsIndex.P100) As Color
        Get
            Select Case Alpha
                Case AlphaBrightsIndex.P020, AlphaBrightsIndex.P040, AlphaBrightsIndex.P060, AlphaBrightsIndex.P080
                Case Else
                    Alpha = AlphaBrightsIndex.P100
            End Select
            Return Color.FromArgb(Alpha, 242, 176, 30)
        End Get
    End Property

    Public Shared ReadOnly Property Amethyst(Optional Alpha As AlphaBrightsIndex = AlphaBrightsIndex.P100) As Color
        Get
            Select Case Alpha
                Case AlphaBrightsIndex.P020, AlphaBrightsIndex.P040, AlphaBrightsIndex.P060, AlphaBrightsIndex.P080
                Case Else
                    Alpha = AlphaBrightsIndex.P100
            End Select
            Return Color.FromArgb(Alpha, 81, 24, 102)
        End Get
    End Property

    Public Shared ReadOnly Property Emerald(Optional Alpha As AlphaBrightsIndex = AlphaBrightsIndex.P100) As Color
        Get
            Select Case Alpha
                Case AlphaBrightsIndex.P020, AlphaBrightsIndex.P040, AlphaBrightsIndex.P060, AlphaBrightsIndex.P080
                Case Else
                    Alpha = AlphaBrightsIndex.P100
            End Select
            Return Color.FromArgb(Alpha, 41, 157, 55)
        End Get
    End Property

    Public Shared ReadOnly Property BrightRed As Color
        Get
            Return Color.FromArgb(255, 210, 39, 52)
        End Get
    End Property

    Public Shared ReadOnly Property DarkRed As Color
        Get
            Return Color.FromArgb(255, 135, 10, 32)
        End Get
    End Property

    Public Shared ReadOnly Property Metallics(Optional Alpha As AlphaMetallicsIndex = AlphaMetallicsIndex.P100) As Color
        Get
            ' Unlike Neutrals, P000 is also accepted here, so it passes through instead of being
            ' replaced by P100.
            Select Case Alpha
                Case AlphaMetallicsIndex.P000, AlphaMetallicsIndex.P020, AlphaMetallicsIndex.P040, AlphaMetallicsIndex.P060, AlphaMetallicsIndex.P080
                Case Else
                    Alpha = AlphaMetallicsIndex.P100
            End Select
            Dim c As Color = DarkGreyBlue
            Return Color.FromArgb(Alpha, c.R, c.G, c.B)
        End Get
    End Property
#End Region
End Class
End Namespace

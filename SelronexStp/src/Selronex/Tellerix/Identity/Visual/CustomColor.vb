Imports Selronex.Stp
Imports System.Drawing

Namespace Global.Selronex.Tellerix.Identity.Visual
    ''' <summary>
    ''' Each value is an alpha byte for a percentage of 255: 20% gives 0.2 × 255 = 51, and 80% gives
    ''' 204.
    ''' </summary>
    Public Enum AlphaNeutralsIndex As Integer
        P020 = 51   '20%
        P040 = 102  '40%
        P060 = 153  '60%
        P080 = 204  '80%
        P100 = 255  '100%
    End Enum

    ''' <summary>
    ''' Text allows only 80% and full opacity.
    ''' </summary>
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

    ''' <summary>
    ''' P000 is fully transparent, and only Metallics accepts it.
    ''' </summary>
    Public Enum AlphaMetallicsIndex As Integer
        P000 = 0
        P020 = 51   '20%
        P040 = 102  '40%
        P060 = 153  '60%
        P080 = 204  '80%
        P100 = 255  '100%
    End Enum

    ''' <summary>
    ''' The brand palette. Each property builds a new Color, and the alpha-indexed ones fall back to
    ''' opaque for any unlisted value.
    ''' </summary>
    Public Class CustomColor

#Region " Properties: Darkest "

        ''' <summary>
        ''' This is the most basic red & used for primary branding to signify Tellerix Products, Tellerix Optics Divisions etc.
        ''' 100% saturation of the 4 colours (C=0%, M=82%, Y=100%, K=5%)
        ''' </summary>
        Public Shared ReadOnly Property SelronexRed() As Color
            Get
                Return Color.FromArgb(255, 196, 38, 46)
            End Get
        End Property

#End Region

#Region " Properties: Dark "

        ''' <summary>
        ''' A sophisticated dark color can be used in conjunction with any of the other colors here.
        ''' 60% saturation of the 4 colours (C=50%, M=40%, Y=35%, K=85%)
        ''' </summary>
        Public Shared ReadOnly Property DarkGreyBlue() As Color
            Get
                Return Color.FromArgb(255, 45, 54, 58)
            End Get
        End Property

#End Region

#Region " Properties: Medium "

        ''' <summary>
        ''' An ice blue to balance the DarkGreyBlue when highlighting
        ''' 40% saturation of the 4 colours (C=30%, M=15%, Y=0%, K=15%)
        ''' </summary>
        Public Shared ReadOnly Property IceBlue() As Color
            Get
                ' The three-argument FromArgb makes this colour fully opaque, like the others.
                Return Color.FromArgb(159, 171, 192)
            End Get
        End Property

#End Region

#Region " Method: Light "

        ''' <summary>
        ''' Bright White(!) for Default text colours or Highlight Boxes (text and graphics)
        ''' </summary>
        Public Shared ReadOnly Property White() As Color
            Get
                Return Color.FromArgb(255, 255, 255, 255)
            End Get
        End Property

#End Region

#Region " Properties: Neutrals "

        ''' <summary>
        ''' See Alpha Neutrals Index for percent relation.
        ''' </summary>
        Public Shared ReadOnly Property Neutrals(Optional ByVal Alpha As AlphaNeutralsIndex = AlphaNeutralsIndex.P100) As Color
            Get
                ' An undefined value cast into the enum, such as 300, becomes P100 here instead of
                ' reaching FromArgb, which throws outside 0 to 255.
                Select Case Alpha
                    Case AlphaNeutralsIndex.P020, AlphaNeutralsIndex.P040, _
                            AlphaNeutralsIndex.P060, AlphaNeutralsIndex.P080
                    Case Else
                        Alpha = AlphaNeutralsIndex.P100
                End Select
                ' Neutrals share DarkGreyBlue's RGB with Metallics, so changing DarkGreyBlue
                ' changes both.
                Dim baseColor As Color = CustomColor.DarkGreyBlue
                Return Color.FromArgb(Alpha, baseColor.R, baseColor.G, baseColor.B)
            End Get
        End Property

#End Region

#Region " Properties: Text "

        ''' <summary>
        ''' See Alpha Text Index for percent relation.
        ''' </summary>
        Public Shared ReadOnly Property Text(Optional ByVal Alpha As AlphaTextIndex = AlphaTextIndex.P080) As Color
            Get
                ' The default P080 gives 80% black, and any value other than 204 or 255 becomes
                ' opaque black.
                Select Case Alpha
                    Case AlphaTextIndex.P080, AlphaTextIndex.P100
                    Case Else
                        Alpha = AlphaTextIndex.P100
                End Select
                Return Color.FromArgb(Alpha, 0, 0, 0)
            End Get
        End Property

#End Region

#Region " Properties: Brights "

        ''' <summary>
        ''' See Alpha Brights Index for percent relation.
        ''' </summary>
        Public Shared ReadOnly Property Turquoise(Optional ByVal Alpha As AlphaBrightsIndex = AlphaBrightsIndex.P100) As Color
            Get
                ' This uses the same fallback as Neutrals: any unlisted alpha becomes 255.
                Select Case Alpha
                    Case AlphaBrightsIndex.P020, AlphaBrightsIndex.P040, _
                            AlphaBrightsIndex.P060, AlphaBrightsIndex.P080
                    Case Else
                        Alpha = AlphaBrightsIndex.P100
                End Select
                Return Color.FromArgb(Alpha, 0, 145, 155)
            End Get
        End Property

        ''' <summary>
        ''' See Alpha Brights Index for percent relation.
        ''' </summary>
        Public Shared ReadOnly Property [Gold](Optional ByVal Alpha As AlphaBrightsIndex = AlphaBrightsIndex.P100) As Color
            Get
                Select Case Alpha
                    Case AlphaBrightsIndex.P020, AlphaBrightsIndex.P040, _
                            AlphaBrightsIndex.P060, AlphaBrightsIndex.P080
                    Case Else
                        Alpha = AlphaBrightsIndex.P100
                End Select
                Return Color.FromArgb(Alpha, 242, 176, 30)
            End Get
        End Property

        ''' <summary>
        ''' See Alpha Brights Index for percent relation.
        ''' </summary>
        Public Shared ReadOnly Property Amethyst(Optional ByVal Alpha As AlphaBrightsIndex = AlphaBrightsIndex.P100) As Color
            Get
                Select Case Alpha
                    Case AlphaBrightsIndex.P020, AlphaBrightsIndex.P040, _
                            AlphaBrightsIndex.P060, AlphaBrightsIndex.P080
                    Case Else
                        Alpha = AlphaBrightsIndex.P100
                End Select
                Return Color.FromArgb(Alpha, 81, 24, 102)
            End Get
        End Property

        ''' <summary>
        ''' See Alpha Brights Index for percent relation.
        ''' </summary>
        Public Shared ReadOnly Property Emerald(Optional ByVal Alpha As AlphaBrightsIndex = AlphaBrightsIndex.P100) As Color
            Get
                Select Case Alpha
                    Case AlphaBrightsIndex.P020, AlphaBrightsIndex.P040, _
                            AlphaBrightsIndex.P060, AlphaBrightsIndex.P080
                    Case Else
                        Alpha = AlphaBrightsIndex.P100
                End Select
                Return Color.FromArgb(Alpha, 41, 157, 55)
            End Get
        End Property

#End Region

#Region " Properties: Reds "

        ''' <summary>
        ''' BrightRed and DarkRed are the two ends of the RadiatingRed gradient in Pattern.
        ''' </summary>
        Public Shared ReadOnly Property BrightRed() As Color
            Get
                Return Color.FromArgb(255, 210, 39, 52)
            End Get
        End Property

        Public Shared ReadOnly Property TrafficRed() As Color
            Get
                Return Color.FromArgb(255, 226, 0, 26)
            End Get
        End Property

        Public Shared ReadOnly Property DarkRed() As Color
            Get
                Return Color.FromArgb(255, 135, 10, 32)
            End Get
        End Property

#End Region

#Region " Properties: Metallics "

        ''' <summary>
        ''' See Alpha Metallics Index for percent relation.
        ''' </summary>
        Public Shared ReadOnly Property Metallics(Optional ByVal Alpha As AlphaMetallicsIndex = AlphaMetallicsIndex.P100) As Color
            Get
                Select Case Alpha
                    ' P000 must stay in this list; otherwise alpha 0 would turn opaque and the
                    ' transparent end of the Silver gradient would disappear.
                    Case AlphaMetallicsIndex.P000, AlphaMetallicsIndex.P020, _
                            AlphaMetallicsIndex.P040, AlphaMetallicsIndex.P060, _
                            AlphaMetallicsIndex.P080
                    Case Else
                        Alpha = AlphaMetallicsIndex.P100
                End Select
                ' This differs from Neutrals only by allowing alpha 0.
                Dim baseColor As Color = CustomColor.DarkGreyBlue
                Return Color.FromArgb(Alpha, baseColor.R, baseColor.G, baseColor.B)
            End Get
        End Property

#End Region

    End Class
End Namespace

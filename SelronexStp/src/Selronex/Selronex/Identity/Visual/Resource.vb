' Supplies the logo and about-screen bitmaps from the project resources, and scales the logo by
' its fixed 591 by 154 proportions. Every size helper goes through GetLogoRatio, which gives
' either width over height or height over width. The caller's length is multiplied by that ratio
' and rounded with Convert.ToInt32, which rounds halves to the even integer.
Imports Selronex.Stp
Namespace Global.Selronex.Identity.Visual
    Public Class Resource

#Region " Constants "

        ''' <summary>
        ''' The smallest width callers are told to use; nothing in this class enforces it.
        ''' </summary>
        Private Const _LOGO_MIN_WIDTH As Integer = 150
        Private Const _LOGO_HEIGHT As Integer = 154
        Private Const _LOGO_WIDTH As Integer = 591

#End Region

#Region " Properties: Passive: Public "

        Public Shared ReadOnly Property Logo() As Bitmap
            Get
                Return My.Resources.SELRONEX_LOGO_CMYK
            End Get
        End Property

        Public Shared ReadOnly Property AboutBackground() As Bitmap
            Get
                Return My.Resources.STP_about_496x422_E
            End Get
        End Property

        Public Shared ReadOnly Property LogoMinimumWidth() As Integer
            Get
                Return _LOGO_MIN_WIDTH
            End Get
        End Property

        ''' <summary>
        ''' TRUE directs to use height; FALSE directs to use width.
        ''' </summary>
        Public Shared ReadOnly Property LogoRatio(ByVal IsHeightBase As Boolean) As Double
            Get
                Return GetLogoRatio(IsHeightBase)
            End Get
        End Property

        ''' <summary>
        ''' TRUE directs to devide by height; FALSE directs to devide by width.
        ''' </summary>
        Public Shared ReadOnly Property LogoSize(ByVal Length As Integer, ByVal IsHeightBase As Boolean) As Size
            Get
                ' Worked example: Length 154 on a height base gives width 591 / 154 * 154 = 591,
                ' and Length 591 on a width base gives height 154.
                If IsHeightBase Then
                    Return New Size(Convert.ToInt32(GetLogoRatio(True) * Length), Length)
                Else
                    Return New Size(Length, Convert.ToInt32(GetLogoRatio(False) * Length))
                End If
            End Get
        End Property

        ''' <summary>
        ''' Example: width 300 gives 154 / 591 * 300 ≈ 78.17, which rounds to 78.
        ''' </summary>
        Public Shared ReadOnly Property LogoHeight(ByVal Width As Integer) As Integer
            Get
                Return Convert.ToInt32(GetLogoRatio(False) * Width)
            End Get
        End Property

        ''' <summary>
        ''' Example: height 100 gives 591 / 154 * 100 ≈ 383.77, which rounds to 384.
        ''' </summary>
        Public Shared ReadOnly Property LogoWidth(ByVal Height As Integer) As Integer
            Get
                Return Convert.ToInt32(GetLogoRatio(True) * Height)
            End Get
        End Property

#End Region

#Region " Methods: Private "

        ''' <summary>
        ''' In Visual Basic, dividing integer constants with / gives a Double, so the ratio keeps
        ''' its fraction (about 3.838 or 0.2606).
        ''' </summary>
        Private Shared Function GetLogoRatio(ByVal IsHeightBase As Boolean) As Double
            If IsHeightBase Then Return _LOGO_WIDTH / _LOGO_HEIGHT
            Return _LOGO_HEIGHT / _LOGO_WIDTH
        End Function

#End Region

    End Class
End Namespace

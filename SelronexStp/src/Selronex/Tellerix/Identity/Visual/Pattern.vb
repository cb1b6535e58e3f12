' Paints diagonal two-color gradients onto a bitmap that the caller supplies. Each property opens
' a Graphics on the canvas and fills its visible clip area with a LinearGradientBrush. Using then
' disposes the brush and the Graphics, and the property returns that same canvas. The metallic
' fills all use DarkGreyBlue through CustomColor.Metallics and differ only in alpha.
Imports Selronex.Stp
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Global.Selronex.Tellerix.Identity.Visual
    ''' <summary>
    ''' The class holds no state, and reading any of these Shared properties draws on its argument,
    ''' so each read has a side effect.
    ''' </summary>
    Public Class Pattern

#Region " Methods: Public "

        ''' <summary>
        ''' Blends opaque DarkRed (135, 10, 32) into opaque BrightRed (210, 39, 52) along the
        ''' backward diagonal.
        ''' </summary>
        Public Shared ReadOnly Property RadiatingRed(ByVal Canvas As Bitmap) As Bitmap
            Get
                Using _graphic As Graphics = Graphics.FromImage(Canvas)
                    Using _brush As New LinearGradientBrush( _
                        _graphic.VisibleClipBounds, CustomColor.DarkRed, CustomColor.BrightRed, _
                        LinearGradientMode.BackwardDiagonal)
                        ' Gamma correction evens out the perceived brightness across the blend.
                        _brush.GammaCorrection = True
                        _graphic.FillRectangle(_brush, _graphic.VisibleClipBounds)
                    End Using
                End Using
                ' Returns the argument itself, not a copy, and its previous pixels have been
                ' painted over.
                Return Canvas
            End Get
        End Property

        ''' <summary>
        ''' Alpha 51 fades to alpha 0, so at one corner the fill is fully transparent.
        ''' </summary>
        Public Shared ReadOnly Property Silver(ByVal Canvas As Bitmap) As Bitmap
            Get
                Using _graphic As Graphics = Graphics.FromImage(Canvas)
                    Using _brush As New LinearGradientBrush( _
                        _graphic.VisibleClipBounds, CustomColor.Metallics(AlphaMetallicsIndex.P020), _
                        CustomColor.Metallics(AlphaMetallicsIndex.P000), LinearGradientMode.BackwardDiagonal)
                        _brush.GammaCorrection = True
                        _graphic.FillRectangle(_brush, _graphic.VisibleClipBounds)
                    End Using
                End Using
                Return Canvas
            End Get
        End Property

        ''' <summary>
        ''' Alpha 102 fades to 51, which gives a denser tint than Silver.
        ''' </summary>
        Public Shared ReadOnly Property Aluminium(ByVal Canvas As Bitmap) As Bitmap
            Get
                Using _graphic As Graphics = Graphics.FromImage(Canvas)
                    Using _brush As New LinearGradientBrush( _
                        _graphic.VisibleClipBounds, CustomColor.Metallics(AlphaMetallicsIndex.P040), _
                        CustomColor.Metallics(AlphaMetallicsIndex.P020), LinearGradientMode.BackwardDiagonal)
                        _brush.GammaCorrection = True
                        _graphic.FillRectangle(_brush, _graphic.VisibleClipBounds)
                    End Using
                End Using
                Return Canvas
            End Get
        End Property

        ''' <summary>
        ''' Alpha 153 fades to 102, the densest of the three metallic fills.
        ''' </summary>
        Public Shared ReadOnly Property Mercury(ByVal Canvas As Bitmap) As Bitmap
            Get
                Using _graphic As Graphics = Graphics.FromImage(Canvas)
                    Using _brush As New LinearGradientBrush( _
                        _graphic.VisibleClipBounds, CustomColor.Metallics(AlphaMetallicsIndex.P060), _
                        CustomColor.Metallics(AlphaMetallicsIndex.P040), LinearGradientMode.BackwardDiagonal)
                        _brush.GammaCorrection = True
                        _graphic.FillRectangle(_brush, _graphic.VisibleClipBounds)
                    End Using
                End Using
                Return Canvas
            End Get
        End Property

#End Region

    End Class
End Namespace

' Renders one channel's data into its picture box, either as a time waveform or as a per-bin
' spectrum on a linear or log10 frequency axis, and converts mouse X pixels back into sample or
' bin indices. DrawWaveform uses a 10 by 12 division grid inside the Def frame margins.
' DrawSpectrumGain uses 10 by 10 divisions inside fixed 25/10 pixel margins. The two
' GetCursorIndex functions invert those X mappings, and the resulting index is kept in
' _CursorIndex, which the draw routines read to place the cursor ring; a change to a scale formula
' in one routine must be mirrored in its partner. Each draw builds a fresh bitmap, hands it to
' Stp.UI.Obj.ReplaceImage, and does nothing while _Dialog is not activated.
Imports Selronex.Stp.Defined

Partial Public Class frm89AmbScopefft
  Inherits Form

#Region "Declarations"

#End Region

#Region "Plot"

  ''' <summary>
  ''' Inverts DrawWaveform's X mapping: the plot width spans 10 divisions of TimeDivValue, i.e.
  ''' TimeDivValue*10/ResolutionTime samples, shifted by the channel's X offset. Example: frx 500,
  ''' zero offset, PosX 250 pixels past the margin, TimeDivValue 0.001, ResolutionTime 0.00001 gives
  ''' 1000 samples across, so p = 250/500*1000 = 500.
  ''' </summary>
  Private Function GetCursorIndexWaveform(ByVal Index As Integer, ByVal PosX As Integer) As Integer
    Dim frx As Double = _picPlot(Index).Width - 1 - Def.FrX
    Dim maxcnt As Integer = _Plot(_PlotIndex + Index).Count - 1
    Dim mincnt As Integer = 0
    Dim numdiv As Double = 10
    Dim resTime As Double = _Config.AmbScopeFft.ResolutionTime
    ' Converts the offset from divisions to pixels the same way offX does in DrawWaveform, where
    ' the 10 width divisions are held in numdivY.
    Dim toff As Double = _Config.AmbScopeFft.Ch(Index).OffsetIndexX * frx / numdiv

    Dim p As Double = (PosX - toff - Def.FrX) / frx * (_Config.AmbScopeFft.TimeDivValue * numdiv / resTime)
    ' CInt rounds to nearest (ties to even), then Method.AdjustMinMax is given 0 and the last
    ' index of the channel's list as bounds.
    Return Method.AdjustMinMax(CInt(p), mincnt, maxcnt, False)
  End Function

  ''' <summary>
  ''' Inverts DrawSpectrumGain's frequency axis: the pixel becomes a fraction of the width, then a
  ''' frequency (fraction*maxFrequency, or 10^(fraction*log10 maxFrequency) so the log left edge is
  ''' 1 Hz), then a bin by dividing by ResolutionFrequency. Example: log scale, maxFrequency 10000,
  ''' half width gives 10^2 = 100 Hz, which is bin 10 at 10 Hz resolution.
  ''' </summary>
  Private Function GetCursorIndexSpectrum(ByVal Index As Integer, ByVal PosX As Integer, ByVal IsLogScale As Boolean) As Integer
    Dim frx As Double = _picPlot(Index).Width - 1 - Def.FrX
    Dim maxcnt As Integer = _Plot(_PlotIndex + Index).Count - 1
    Dim mincnt As Integer = 0
    Dim resFrequency As Double = _Config.AmbScopeFft.ResolutionFrequency
    Dim maxFrequency As Double = _Config.AmbScopeFft.MaxFrequencyValue
    Dim p As Double = (PosX - Def.FrX) / frx
    If IsLogScale Then
      p *= Math.Log10(maxFrequency)
      p = Math.Pow(10, p)
    Else
      p *= maxFrequency
    End If
    p /= resFrequency
    Return Method.AdjustMinMax(CInt(p), mincnt, maxcnt, False)
  End Function

  ''' <summary>
  ''' Plot sample i sits at time i*ResolutionTime; consecutive samples are joined into one polyline,
  ''' then the cursor ring, ground marker and axis labels are added.
  ''' </summary>
  Private Sub DrawWaveform(ByVal Index As Integer, ByVal Plot As List(Of Double), ByVal IsCursor As Boolean)
    ' While inactive the picture box keeps whatever image it already has.
    If Not _Dialog.Activated Then
      Return
    End If
    Dim bmp As New Bitmap(_picPlot(Index).Width, _picPlot(Index).Height)
    Dim frx As Single = bmp.Width - 1 - Def.FrX
    Dim fry As Single = bmp.Height - 1 - (Def.FrY * 2)
    Dim cty As Single = fry * 0.5F
    ' numdivX (12) splits the height and numdivY (10) splits the width; the routine uses the names
    ' in that crossed way throughout.
    Dim numdivX As Single = 12
    Dim numdivY As Single = 10
    Dim tdiv As Single = _Config.AmbScopeFft.TimeDivValue
    Dim resTime As Single = _Config.AmbScopeFft.ResolutionTime
    Dim toffX As Single = _Config.AmbScopeFft.Ch(Index).OffsetIndexX
    Dim toffY As Single = _Config.AmbScopeFft.Ch(Index).OffsetIndexY
    ' Channel offsets are stored in divisions; offX converts with the 10 width divisions, offY
    ' with the 12 height divisions.
    Dim offX As Single = toffX * frx / numdivY
    Dim offY As Single = toffY * fry / numdivX
    Dim ddiv As Single = _Config.AmbScopeFft.Ch(Index).DivUnitValue
    Dim distX As Single = tdiv * numdivY
    Dim distY As Single = ddiv * numdivX
    ' scaleX is pixels per time unit (10 divisions of tdiv fill frx); scaleY is pixels per value
    ' unit. Example: fry 480, ddiv 0.5 means 12 divisions are 6 units, so 80 pixels per unit.
    Dim scaleX As Single = frx / distX
    Dim scaleY As Single = fry / distY
    Dim pts() As Point = Nothing
    Dim x1 As Single = 0
    Dim y1 As Single = 0
    Dim x2 As Single = 0
    Dim y2 As Single = 0
    Dim max As Single = 0
    Dim str As String = String.Empty
    Dim sze As SizeF = Nothing

    Using g As Graphics = Graphics.FromImage(bmp)

      '*** Draw background ***
      g.Clear(Def.ColorBack)

      '*** Draw grid ***
      Using pn As New Pen(Def.ColorGrid, 1)
        pn.DashStyle = Drawing2D.DashStyle.Dash
        ' Interior dashed lines only, 9 vertical and 11 horizontal; the frame edges come from the
        ' rectangle below.
        For i As Integer = 1 To numdivY - 1
          x1 = Def.FrX + (i * frx / numdivY)
          y1 = Def.FrY
          x2 = x1
          y2 = Def.FrY + fry
          g.DrawLine(pn, x1, y1, x2, y2)
        Next i
        For i As Integer = 1 To numdivX - 1
          x1 = Def.FrX
          y1 = Def.FrY + (i * fry / numdivX)
          x2 = Def.FrX + frx
          y2 = y1
          g.DrawLine(pn, x1, y1, x2, y2)
        Next i

        '*** Draw center line ***
        pn.DashStyle = Drawing2D.DashStyle.Solid
        x1 = Def.FrX
        ' The zero line is the vertical centre raised by offY, so a positive OffsetIndexY lifts
        ' the trace and the ground marker together.
        y1 = Def.FrY + cty - offY
        x2 = Def.FrX + frx
        y2 = y1
        g.DrawLine(pn, x1, y1, x2, y2)

        '*** Draw rectangle ***
        x1 = Def.FrX
        y1 = Def.FrY
        ' DrawRectangle takes width and height, so frx and fry act as sizes here, not as the far
        ' corner.
        x2 = frx
        y2 = fry
        g.DrawRectangle(pn, x1, y1, x2, y2)
      End Using

      ' With an empty list the trace, cursor and ground marker are skipped but the grid and labels
      ' are still drawn.
      If Plot.Count > 0 Then

        '*** Draw plot ***
        x1 = Def.FrX + offX + 0 * resTime * scaleX
        y1 = Def.FrY + cty - offY - (Plot(0) * scaleY)

        ' X may sit one pixel outside the frame on each side while Y is held inside it, so values
        ' beyond the range flatten onto the top or bottom border.
        x1 = Method.AdjustMinMax(x1, Def.FrX - 1, Def.FrX + frx + 1, False)
        y1 = Method.AdjustMinMax(y1, Def.FrY, Def.FrY + fry, False)

        Using PnGrd As New Pen(Def.ColorCh(Index), 1)

          For i As Integer = 1 To Plot.Count - 1
            x2 = Def.FrX + offX + (i * resTime * scaleX)
            y2 = Def.FrY + cty - offY - (Plot(i) * scaleY)

            x2 = Method.AdjustMinMax(x2, Def.FrX - 1, Def.FrX + frx + 1, False)
            y2 = Method.AdjustMinMax(y2, Def.FrY, Def.FrY + fry, False)

            ' A segment is drawn only when its start lies within the frame, so points pushed left
            ' of the frame by the offset draw nothing, and the segment leaving on the right ends
            ' at the border plus one pixel.
            If x1 >= Def.FrX AndAlso x1 <= Def.FrX + frx Then
              PnGrd.Color = Def.ColorCh(Index)
              g.DrawLine(PnGrd, x1, y1, x2, y2)
            End If

            ' The end point becomes the next start, making one pass draw a continuous polyline.
            x1 = x2
            y1 = y2
          Next i

        End Using

        '*** Draw cursor ***
        If IsCursor Then
          ' _CursorIndex is shared state set elsewhere; if the list has become shorter it is cut
          ' to the last sample and written back.
          If _CursorIndex(Index) > Plot.Count - 1 Then
            _CursorIndex(Index) = Plot.Count - 1
          End If
          x1 = offX + _CursorIndex(Index) * resTime * scaleX
          ' x1 is measured from the frame's left edge here, so the ring is drawn only when the
          ' sample falls within the frame width.
          If x1 >= 0 AndAlso x1 <= frx Then
            ' Subtracting SizeCur centres the 2*SizeCur ellipse on the sample point.
            x1 = Def.FrX + x1 - Def.SizeCur
            y1 = Def.FrY + cty - offY - (Plot(_CursorIndex(Index)) * scaleY) - Def.SizeCur
            x2 = Def.SizeCur * 2
            y2 = Def.SizeCur * 2
            Using pn As New Pen(Def.ColorStrings, 2)
              g.DrawEllipse(pn, x1, y1, x2, y2)
            End Using
          End If
        End If

        '*** Draw ground ***
        x1 = Def.FrX
        y1 = Def.FrY + cty - offY
        ' Triangle with its tip on the zero line at the left frame edge, opening SizeGnd pixels
        ' into the margin.
        pts = New Point() {New Point(CInt(x1), CInt(y1)), New Point(CInt(x1 - Def.SizeGnd), CInt(y1 - Def.SizeGnd)), New Point(CInt(x1 - Def.SizeGnd), CInt(y1 + Def.SizeGnd))}
        Using brG As New SolidBrush(Def.ColorCh(Index))
          g.FillPolygon(brG, pts)
        End Using

      End If

      Using fnt As New Font(Font.FontFamily, 7), brS As New SolidBrush(Def.ColorStrings)

        '*** Draw strings X ***
        y1 = Def.FrY + fry
        Dim logGraphToGraph As Integer = 0
        ' Decimal places follow the size of tdiv: 0.0005 gives log10 about -3.3 and 4 decimals,
        ' 0.05 gives about -1.3 and 2 decimals, 1 or more gives none.
        Dim tempLogGraphToGraph As Double = Math.Log10(tdiv)
        If tempLogGraphToGraph < -3 Then
          logGraphToGraph = 4
        ElseIf tempLogGraphToGraph < -2 Then
          logGraphToGraph = 3
        ElseIf tempLogGraphToGraph < -1 Then
          logGraphToGraph = 2
        ElseIf tempLogGraphToGraph < 0 Then
          logGraphToGraph = 1
        Else
          logGraphToGraph = 0
        End If
        ' Labels every second division (0, 2, ..., 10), six labels of i*tdiv; they are not shifted
        ' by offX.
        For i As Integer = 0 To CInt(numdivY) Step 2
          max = i * tdiv
          str = Math.Round(max, logGraphToGraph).ToString
          sze = g.MeasureString(str, fnt)
          ' The first label is left-aligned to the frame and the last right-aligned to it; the
          ' others are centred on their grid line, since max*scaleX equals i*frx/10.
          Select Case i
            Case 0
              x1 = Def.FrX
            Case CInt(numdivY)
              x1 = Def.FrX + frx - sze.Width
            Case Else
              x1 = Def.FrX + (max * scaleX) - (sze.Width * 0.5F)
          End Select
          g.DrawString(str, fnt, brS, x1, y1)
        Next i

        '*** Draw strings Y ***
        max = ddiv * (numdivX * 0.5F - toffY)
        str = max.ToString
        sze = g.MeasureString(str, fnt)
        x1 = Def.FrX - sze.Width
        ' ddiv*6*scaleY equals fry/2, so this label is centred on the top frame edge; the bottom
        ' label mirrors it onto the bottom edge.
        y1 = Def.FrY + cty - (sze.Height * 0.5F) - (ddiv * (numdivX * 0.5F) * scaleY)
        g.DrawString(str, fnt, brS, x1, y1)

        max = -ddiv * (numdivX * 0.5F + toffY)
        str = max.ToString
        sze = g.MeasureString(str, fnt)
        x1 = Def.FrX - sze.Width
        y1 = Def.FrY + cty - (sze.Height * 0.5F) + (ddiv * (numdivX * 0.5F) * scaleY)
        g.DrawString(str, fnt, brS, x1, y1)

      End Using

    End Using

    '*** Transfer bitmap ***
    Stp.UI.Obj.ReplaceImage(_picPlot(Index), bmp)

  End Sub

  ''' <summary>
  ''' Type is 1-based and selects the DbDivValue and DbOffsetIndex entries; the value axis spans 10
  ''' of those divisions, with zero at the centre moved by the offset.
  ''' </summary>
  Private Sub DrawSpectrumGain(ByVal Index As Integer, ByVal Type As Integer, ByVal Plot As List(Of Double), ByVal IsLogScale As Boolean, ByVal IsCursor As Boolean)
    If Not _Dialog.Activated Then
      Return
    End If
    Dim bmp As New Bitmap(_picPlot(Index).Width, _picPlot(Index).Height)
    ' Margins are fixed: 25 pixels on the left for labels, and 20 vertically, split as 10 above
    ' and 10 below.
    Dim frx As Double = bmp.Width - 1 - 25
    Dim fry As Double = bmp.Height - 1 - 20
    Dim cty As Double = fry / 2
    Dim resFrequency As Double = _Config.AmbScopeFft.ResolutionFrequency
    ' The frequency offset is fixed at 0, so offFrequency is 0 and bin frequencies map straight
    ' from the left margin.
    Dim toffFrequency As Double = 0
    Dim toffValue As Double = _Config.AmbScopeFft.DbOffsetIndex(Type - 1)
    Dim numdivFrequency As Double = _Config.AmbScopeFft.MaxFrequencyValue / 10
    Dim numdivValue As Double = _Config.AmbScopeFft.DbDivValue(Type - 1)
    Dim maxFrequency As Double = _Config.AmbScopeFft.MaxFrequencyValue
    Dim maxValue As Double = numdivValue * 10
    Dim offFrequency As Double = toffFrequency * frx / 10
    Dim offValue As Double = toffValue * fry / 10
    Dim distFrequency As Double
    ' distFrequency is pixels per Hz on the linear axis and pixels per decade on the log axis,
    ' where 1 Hz maps to the left edge. Example: frx 400, maxFrequency 10000 gives 100 pixels per
    ' decade.
    If IsLogScale Then
      distFrequency = frx / Math.Log10(maxFrequency)
    Else
      distFrequency = frx / maxFrequency
    End If
    Dim distValue As Double = fry / maxValue
    Dim x2 As Double
    Dim x3 As Double
    Dim y2 As Double
    Dim y3 As Double
    Dim str As String
    Dim sze As SizeF
    Dim value As Double = 0
    Using g As Graphics = Graphics.FromImage(bmp)

      '*** Draw background ***
      g.Clear(Def.ColorBack)

      '*** Draw grid ***
      Using pn As New Pen(Def.ColorGrid, 1)
        pn.DashStyle = Drawing2D.DashStyle.Dash

        y2 = 10
        y3 = 10 + fry
        If IsLogScale Then
          ' Log grid lines sit at 1–9, 10–90, 100–900 and 1000–9000 Hz; Exit For leaves only the
          ' inner loop, so each decade stops at the right edge. The 1 Hz line lands on the left
          ' edge.
          For i As Integer = 0 To 3
            For ii As Integer = 1 To 9
              x2 = Math.Log10(Math.Pow(10, i) * ii) * distFrequency
              If x2 >= frx Then
                Exit For
              End If
              x2 = 25 + x2
              x3 = x2
              g.DrawLine(pn, CSng(x2), CSng(y2), CSng(x3), CSng(y3))
            Next
          Next
        Else
          For i As Integer = 1 To 9
            x2 = i * frx / 10
            If x2 >= frx Then
              Exit For
            End If
            x2 = 25 + x2
            x3 = x2
            g.DrawLine(pn, CSng(x2), CSng(y2), CSng(x3), CSng(y3))
          Next
        End If

        x2 = 25
        x3 = 25 + frx
        ' Eleven lines at i*fry/10 around the centre, with ±5 on the frame edges; unlike the solid
        ' zero line below, they ignore the value offset.
        For i As Integer = -5 To 5
          y2 = 10 + cty + (i * numdivValue * distValue)
          y3 = y2
          g.DrawLine(pn, CSng(x2), CSng(y2), CSng(x3), CSng(y3))
        Next

        pn.DashStyle = Drawing2D.DashStyle.Solid
        x2 = 25
        x3 = 25 + frx
        y2 = 10 + cty - offValue
        y3 = 10 + cty - offValue
        g.DrawLine(pn, CSng(x2), CSng(y2), CSng(x3), CSng(y3))

        x2 = 25
        x3 = frx
        y2 = 10
        y3 = fry
        g.DrawRectangle(pn, CSng(x2), CSng(y2), CSng(x3), CSng(y3))
      End Using

      Using fnt As New Font(Font.FontFamily, 7), brS As New SolidBrush(Def.ColorStrings)

        '*** Draw strings Frequency ***
        y2 = 10 + fry
        If IsLogScale Then
          ' Labels at 1, 10, 100, 1k and 10k stop at the first decade whose value*1.25 reaches
          ' maxFrequency, so no label crowds the end label. Example: maxFrequency 1200 stops at
          ' 1000 (1250 ≥ 1200), and only "1.2k" is drawn at the right.
          For index1 As Integer = 0 To 4
            value = Math.Pow(10, index1)
            If value < 1000 Then
              str = value.ToString
            Else
              str = String.Format("{0}k", (value / 1000).ToString)
            End If
            sze = g.MeasureString(str, fnt)
            If index1 = 0 Then
              x2 = 25
            Else
              x2 = (Math.Log10(value) * distFrequency) + 25 - (CDbl(sze.Width) / 2)
            End If
            If maxFrequency <= value * 5 / 4 Then
              Exit For
            Else
              g.DrawString(str, fnt, brS, CSng(x2), CSng(y2))
            End If
          Next

          If maxFrequency < 1000 Then
            str = maxFrequency.ToString
          Else
            str = String.Format("{0}k", (maxFrequency / 1000).ToString)
          End If
          sze = g.MeasureString(str, fnt)
          x2 = 25 + frx - CDbl(sze.Width)
          g.DrawString(str, fnt, brS, CSng(x2), CSng(y2))
        Else
          ' A Double counter with Step 2 hits 0 and 10 exactly, so the Select cases for the first
          ' and last labels match.
          For index1 As Double = 0 To 10 Step 2
            value = index1 * numdivFrequency
            If value < 1000 Then
              str = value.ToString
            Else
              str = String.Format("{0}k", (value / 1000).ToString)
            End If
            sze = g.MeasureString(str, fnt)
            Select Case index1
              Case 0
                x2 = 25
              Case 10
                x2 = 25 + frx - CDbl(sze.Width)
              Case Else
                x2 = 25 + (value * distFrequency) - (CDbl(sze.Width) / 2)
            End Select
            g.DrawString(str, fnt, brS, CSng(x2), CSng(y2))
          Next
        End If

        '*** Draw strings Value ***
        value = numdivValue * (5 - toffValue)
        str = value.ToString
        sze = g.MeasureString(str, fnt)
        x2 = 25 - CDbl(sze.Width)
        y2 = 10 + cty - (CDbl(sze.Height) / 2) - (numdivValue * 5 * distValue)
        g.DrawString(str, fnt, brS, CSng(x2), CSng(y2))
        value = -numdivValue * (5 + toffValue)
        str = value.ToString
        sze = g.MeasureString(str, fnt)
        x2 = 25 - CDbl(sze.Width)
        y2 = 10 + cty - (CDbl(sze.Height) / 2) + (numdivValue * 5 * distValue)
        g.DrawString(str, fnt, brS, CSng(x2), CSng(y2))
      End Using

      '-----------------------------
      '*** Draw plot ***
      '-----------------------------
      If Plot.Count > 0 Then
        Using pn As New Pen(Def.ColorCh(Index), 1)
          Dim pts() As Point
          If IsLogScale Then
            ' The loop starts at bin 1, so bin 0, where log10 of 0 is undefined, is never plotted.
            ' It stops before the first segment whose end reaches the right frame, measured before
            ' the margin is added.
            For i As Integer = 1 To Plot.Count - 2
              x2 = Math.Log10(CDbl(i + 0) * resFrequency) * distFrequency
              x3 = Math.Log10(CDbl(i + 1) * resFrequency) * distFrequency
              y2 = Plot(i + 0) * distValue
              y3 = Plot(i + 1) * distValue
              If x3 >= frx Then
                Exit For
              End If
              x2 = 25 + offFrequency + x2
              x3 = 25 + offFrequency + x3
              y2 = 10 + cty - offValue - y2
              y3 = 10 + cty - offValue - y3
              Select Case y2 'Magnet to area
                Case Is < 10
                  y2 = 10
                Case Is > 10 + fry
                  y2 = 10 + fry
              End Select
              Select Case y3 'Magnet to area
                Case Is < 10
                  y3 = 10
                Case Is > 10 + fry
                  y3 = 10 + fry
              End Select
              g.DrawLine(pn, CSng(x2), CSng(y2), CSng(x3), CSng(y3))
            Next
          Else
            For i As Integer = 1 To Plot.Count - 2
              x2 = CDbl(i + 0) * resFrequency * distFrequency
              x3 = CDbl(i + 1) * resFrequency * distFrequency
              y2 = Plot(i + 0) * distValue
              y3 = Plot(i + 1) * distValue
              If x3 >= frx Then
                Exit For
              End If
              x2 = 25 + offFrequency + x2
              x3 = 25 + offFrequency + x3
              y2 = 10 + cty - offValue - y2
              y3 = 10 + cty - offValue - y3
              Select Case y2 'Magnet to area
                Case Is < 10
                  y2 = 10
                Case Is > 10 + fry
                  y2 = 10 + fry
              End Select
              Select Case y3 'Magnet to area
                Case Is < 10
                  y3 = 10
                Case Is > 10 + fry
                  y3 = 10 + fry
              End Select
              g.DrawLine(pn, CSng(x2), CSng(y2), CSng(x3), CSng(y3))
            Next
          End If
          ' A 5-pixel ground triangle marks the zero line at the left edge in the channel's
          ' colour.
          pts = New Point() {New Point(CInt(25), CInt(10 + cty - offValue)), New Point(CInt(25 - 5), CInt(10 + cty - offValue + 5)), New Point(CInt(25 - 5), CInt(10 + cty - offValue - 5))}
          Using brG As New SolidBrush(pn.Color)
            g.FillPolygon(brG, pts)
          End Using
        End Using
      End If

      '-----------------------------
      '*** Draw cursor ***
      '-----------------------------
      If IsCursor Then
        If Plot.Count > 0 Then
          ' The ring is shown only for indexes below the last bin; unlike DrawWaveform, an index
          ' that is out of range is left unchanged and simply hides the ring.
          If _CursorIndex(Index) < Plot.Count - 1 Then
            Using pn As New Pen(Def.ColorCur, 2)
              If IsLogScale Then
                ' Bin 0 is put at the left edge because log10 of 0 is undefined.
                If _CursorIndex(Index) = 0 Then
                  x2 = 0
                Else
                  x2 = Math.Log10(CDbl(_CursorIndex(Index)) * resFrequency) * distFrequency
                End If
              Else
                x2 = CDbl(_CursorIndex(Index)) * resFrequency * distFrequency
              End If
              x2 = 25 + x2 - 4
              x3 = 8
              ' An infinite value of either sign puts the ring at the bottom frame edge instead of
              ' computing a pixel from it.
              If Double.IsInfinity(Plot(_CursorIndex(Index))) Then
                y2 = fry
              Else
                y2 = cty - offValue - (Plot(_CursorIndex(Index)) * distValue)
              End If
              ' Subtracting 4 centres the 8-pixel ring on the point.
              y2 = 10 + y2 - 4
              y3 = 8
              g.DrawEllipse(pn, CSng(x2), CSng(y2), CSng(x3), CSng(y3))
            End Using
          End If
        End If
      End If

      '*** Transfer bitmap ***
      Stp.UI.Obj.ReplaceImage(_picPlot(Index), bmp)

    End Using

  End Sub
#End Region

End Class

' Renders oscilloscope waveforms and spectra into per-area bitmaps and moves per-channel cursors
' from mouse X positions. The nested Def class supplies fixed margins, marker sizes and colours,
' and Values holds the configuration, scope data and one sample list and one spectrum list per
' channel. On a mouse action, UpdateIndicationCursor picks the visible channels shown in the
' clicked area and maps the pixel to a sample or bin index through GetCursorIndexWaveform or
' GetCursorIndexSpectrum. It stores that index in the channel settings, refreshes the readout
' label, then calls DrawGraph. DrawWaveform and DrawSpectrum build a fresh bitmap for one area,
' but only while _Dialog.Activated is set. In spectrum mode, areas work in pairs: an even area
' shows waveforms and the next odd area shows the spectra of the same channels.
Partial Public Class frm89AmbScopeOsc
    Inherits Form

#Region " Nested classes "

    ''' <summary>
    ''' Holds fixed drawing constants. FrX is the left margin and FrY is the margin above and below
    ''' the plot, so the plot measures (width - 1 - FrX) by (height - 1 - 2*FrY) pixels.
    ''' </summary>
    Private Class Def

        ''' <summary>
        ''' Quad gives four drawing areas; every other value, which here is only Dual, gives two.
        ''' </summary>
        Friend Shared ReadOnly Property DrawingAreaNum(ByVal Index As MenuOptAreaIndex) As Integer
            Get
                Select Case Index
                    Case MenuOptAreaIndex.Quad : Return 4
                    Case Else : Return 2
                End Select
            End Get
        End Property

        Friend Shared ReadOnly Property FrX() As Single
            Get
                Return 20
            End Get
        End Property

        Friend Shared ReadOnly Property FrY() As Single
            Get
                Return 15
            End Get
        End Property

        ''' <summary>
        ''' Distance from the tip of the triangular ground marker to its base, and half the base
        ''' height, in pixels.
        ''' </summary>
        Friend Shared ReadOnly Property SizeGnd() As Single
            Get
                Return 5
            End Get
        End Property

        ''' <summary>
        ''' Radius of the cursor circle, which is drawn in a box 2*SizeCur wide so that it is
        ''' centred on the point.
        ''' </summary>
        Friend Shared ReadOnly Property SizeCur() As Single
            Get
                Return 4
            End Get
        End Property


        Friend Shared ReadOnly Property FileId() As String
            Get
                Return "STP-OSC89"
            End Get
        End Property

        ''' <summary>
        ''' Opaque background colour passed to Graphics.Clear before each redraw.
        ''' </summary>
        Friend Shared ReadOnly Property ColorBack() As Color
            Get
                Return Color.FromArgb(255, 0, 0, 0)
            End Get
        End Property

        Friend Shared ReadOnly Property ColorGrid() As Color
            Get
                Return Color.FromArgb(255, 51, 153, 204)
            End Get
        End Property

        Friend Shared ReadOnly Property ColorStrings() As Color
            Get
                Return Color.FromArgb(255, 255, 255, 255)
            End Get
        End Property

        ''' <summary>
        ''' Trace colours for channel indices 0 to 5. Any other index gets Transparent, so such a
        ''' trace or ground marker would not show.
        ''' </summary>
        Friend Shared ReadOnly Property ColorCh(ByVal Index As Integer) As Color
            Get
                Select Case Index
                    Case 0 : Return Color.Yellow
                    Case 1 : Return Color.LightGreen
                    Case 2 : Return Color.Magenta
                    Case 3 : Return Color.Cyan
                    Case 4 : Return Color.White
                    Case 5 : Return Color.Red
                    Case Else : Return Color.Transparent
                End Select
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Current state of the form: configuration, run and scope protocol objects, one raw sample
    ''' list (Wave) and one spectrum list (Spct) per channel, the FFT window choice and three text
    ''' buffers.
    ''' </summary>
    Private Class Values
        Inherits Stp.UI.Initialization

        Friend Conf As Stp.Config.AmbScopeOsc
        Friend RunInfo As Stp.Protocol.N1.RunInfo89
        Friend Scope As Stp.Protocol.N3.AmbScope89

        Friend PktIndex As Integer
        Friend PktData As Text.StringBuilder
        Friend Wave() As List(Of Short)
        Friend Spct() As List(Of Double)

        Friend WinTypeIndex As Stp.Defined.FftWindowIndex

        Friend IsHandleUsed As Boolean

        Friend DataScale As String
        Friend DataSetting As String
        Friend DataScope As String

        Friend Sub New()
            ' The base class receives the number of ValueIndex members, which is two.
            MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)

            ' Both arrays are sized to the channel count before Initialize runs, because
            ' Initialize fills every slot by looping over their lengths.
            ReDim Wave(Stp.Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1)
            ReDim Spct(Stp.Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1)
            Initialize()
        End Sub

        ''' <summary>
        ''' Resets everything to defaults. The constructor calls it after the arrays are sized.
        ''' Calling it again replaces each channel list with a new empty list and keeps the array
        ''' lengths.
        ''' </summary>
        Friend Shadows Sub Initialize()
            MyBase.Initialize()

            Conf = New Stp.Config.AmbScopeOsc
            RunInfo = New Stp.Protocol.N1.RunInfo89
            Scope = New Stp.Protocol.N3.AmbScope89

            For Index As Integer = 0 To Wave.Length - 1
                Wave(Index) = New List(Of Short)
            Next
            For Index As Integer = 0 To Spct.Length - 1
                Spct(Index) = New List(Of Double)
            Next

            ' Hanning is the default FFT window after every reset.
            WinTypeIndex = Stp.Defined.FftWindowIndex.Hanning

            IsHandleUsed = False

            DataScale = String.Empty
            DataSetting = String.Empty
            DataScope = String.Empty
        End Sub
    End Class

    Private Enum MenuOptAreaIndex As Integer
        Dual = 0
        Quad = 1
    End Enum

    Private Enum MenuOptIndex As Integer
        Handle = 0
        Init = 1
        Sep0 = 2
        Area = 3
        Sep1 = 4
        Win = 5
        Sep2 = 6
        Folder = 7
        Load = 8
        Save = 9
    End Enum

    Private Enum ProcIndex As Integer
        None = 0
        Init = 1
        Wait = 2
        ReadScale = 3
        ReadScopeSet = 4
        ReadScopeData = 5
        WriteScopeSet = 6
        WriteScopeStop = 7
    End Enum

    Private Enum StateIndex As Integer
        AmbStarted = 0
        AmbCompleted = 1
        Ready = 2
    End Enum

    Private Enum ValueIndex As Integer
        RunInfo = 0
        ScopeData = 1
    End Enum
#End Region

#Region " Private fields "

#End Region

#Region " Private methods (Indication command [mouse] = Update cursor index) "

    ''' <summary>
    ''' Index is the clicked drawing area. Without spectrum mode, a channel reacts when its
    ''' DrawingAreaIndex equals Index. In spectrum mode, an odd Index (for example 3) targets the
    ''' spectra of channels assigned to area 2, and an even Index targets their waveforms. Each
    ''' matching channel triggers its own redraw through the helpers.
    ''' </summary>
    Private Sub UpdateIndicationCursor(ByVal Index As Integer, ByVal PosX As Integer)
        Dim val As Integer = 0

        For Ch As Integer = 0 To Stp.Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1

            If _Crnt.Conf.Ch(Ch).Visible Then
                If _Crnt.Conf.IsSpctrum Then

                    ' Odd areas hold spectra; their channels are assigned to the even area just
                    ' below.
                    If (Index Mod 2) = 1 Then
                        If _Crnt.Conf.Ch(Ch).DrawingAreaIndex = Index - 1 Then
                            val = GetCursorIndexSpectrum(Index, Ch, PosX)
                            UpdateIndicationCursorSpectrum(Ch, val)
                        End If

                    Else
                        If _Crnt.Conf.Ch(Ch).DrawingAreaIndex = Index Then
                            val = GetCursorIndexWaveform(Index, Ch, PosX)
                            UpdateIndicationCursorWaveform(Ch, val)
                        End If

                    End If


                Else
                    If _Crnt.Conf.Ch(Ch).DrawingAreaIndex = Index Then
                        val = GetCursorIndexWaveform(Index, Ch, PosX)
                        UpdateIndicationCursorWaveform(Ch, val)
                    End If
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' The index is stored first, then the label method clamps it to the data length, and only then
    ''' is the graph redrawn, so the redraw sees the clamped value.
    ''' </summary>
    Private Sub UpdateIndicationCursorWaveform(ByVal Index As Integer, ByVal Value As Integer)
        _Crnt.Conf.Ch(Index).CursorWaveformIndex = Value
        UpdateIndicationCursorWaveformData(Index)
        DrawGraph()
    End Sub

    Private Sub UpdateIndicationCursorSpectrum(ByVal Index As Integer, ByVal Value As Integer)
        _Crnt.Conf.Ch(Index).CursorSpectrumIndex = Value
        UpdateIndicationCursorSpectrumData(Index)
        DrawGraph()
    End Sub

    ''' <summary>
    ''' Shows the physical value of the waveform sample under the cursor in the channel's label.
    ''' When the channel has no samples, the label shows NoData and the stored cursor index is left
    ''' unchanged.
    ''' </summary>
    Private Sub UpdateIndicationCursorWaveformData(ByVal Index As Integer)
        If _Crnt.Wave(Index).Count = 0 Then
            _lblCurWave(Index).Text = Stp.Defined.ShortMessage.NoData
        Else

            ' Clamps only the upper end; GetCursorIndexWaveform already keeps new indices at zero
            ' or above.
            If _Crnt.Conf.Ch(Index).CursorWaveformIndex > _Crnt.Wave(Index).Count - 1 Then
                _Crnt.Conf.Ch(Index).CursorWaveformIndex = _Crnt.Wave(Index).Count - 1
            End If


            With _Crnt.Conf
                Dim Idx As Integer = .Ch(Index).CursorWaveformIndex
                ' Raw 16-bit samples map full scale 32767 to Fsv. For example, a raw value of
                ' 16384 with Fsv 10 gives 16384*10/32767 ≈ 5.00.
                Dim Val As Double = _Crnt.Wave(Index)(Idx) * .Ch(Index).Fsv / 32767

                _lblCurWave(Index).Text = String.Format("{0} {1}", Val.ToString("F2"), .Ch(Index).UnitStrings)
                ' The tooltip shows the raw sample index behind the displayed value.
                tipComm.SetToolTip(_lblCurWave(Index), Idx.ToString)
            End With

        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the waveform readout, but shows frequency and level for the spectrum bin
    ''' under the cursor.
    ''' </summary>
    Private Sub UpdateIndicationCursorSpectrumData(ByVal Index As Integer)
        If _Crnt.Spct(Index).Count = 0 Then
            _lblCurSpct(Index).Text = Stp.Defined.ShortMessage.NoData
        Else

            If _Crnt.Conf.Ch(Index).CursorSpectrumIndex > _Crnt.Spct(Index).Count - 1 Then
                _Crnt.Conf.Ch(Index).CursorSpectrumIndex = _Crnt.Spct(Index).Count - 1
            End If


            With _Crnt.Conf
                Dim Idx As Integer = .Ch(Index).CursorSpectrumIndex
                ' Bin frequency is the bin index times the frequency resolution; for example, bin
                ' 8 at 12.5 Hz resolution reads 100.0Hz. The stored spectrum value is shown
                ' directly as dB.
                Dim Frq As Double = .Settings.ResolutionFrq * Idx
                Dim Db As Double = _Crnt.Spct(Index).Item(Idx)

                _lblCurSpct(Index).Text = String.Format("{0}Hz, {1}dB", Frq.ToString("F1"), Db.ToString("F1"))
                tipComm.SetToolTip(_lblCurSpct(Index), Idx.ToString)
            End With

        End If
    End Sub

    ''' <summary>
    ''' Maps a pixel X to a sample index. It subtracts the left margin and the channel's horizontal
    ''' offset (converted from divisions to pixels), takes the result as a fraction of the plot
    ''' width, and scales it by TimeRange/ResolutionTime samples per full width. Example: plot width
    ''' 400, PosX 220, offset 0, range/resolution 1000 gives 200/400*1000 = 500, which is then
    ''' clamped to the channel's last sample.
    ''' </summary>
    Private Function GetCursorIndexWaveform(ByVal Index As Integer, ByVal Ch As Integer, ByVal PosX As Integer) As Integer
        Dim Width As Double = _picPlot(Index).Width - 1 - Def.FrX
        Dim MaxIdx As Integer = _Crnt.Wave(Ch).Count - 1
        Dim MinIdx As Integer = 0

        Dim MaxDiv As Double = _Crnt.Conf.MaxNumDivTime
        Dim PrmRes As Double = _Crnt.Conf.Settings.ResolutionTime
        Dim Range As Double = _Crnt.Conf.TimeRange
        Dim Offset As Double = _Crnt.Conf.Ch(Ch).OffsetIndexX * Width / MaxDiv

        ' CInt rounds to the nearest index before clamping into 0..Count-1.
        Return Stp.Defined.Method.AdjustMinMax(CInt((PosX - Offset - Def.FrX) / Width * (Range / PrmRes)), MinIdx, MaxIdx, False)
    End Function

    ''' <summary>
    ''' Same mapping as for waveforms, with no channel offset and MaxFrqValue/ResolutionFrq bins
    ''' across the width. Example: 10000 Hz over 10 Hz bins gives 1000 bins; PosX 120 on a 400-pixel
    ''' plot gives 100/400*1000 = 250.
    ''' </summary>
    Private Function GetCursorIndexSpectrum(ByVal Index As Integer, ByVal Ch As Integer, ByVal PosX As Integer) As Integer
        Dim Width As Double = _picPlot(Index).Width - 1 - Def.FrX
        Dim MaxIdx As Integer = _Crnt.Spct(Ch).Count - 1
        Dim MinIdx As Integer = 0

        Dim MaxDiv As Double = _Crnt.Conf.MaxNumDivFrq
        Dim PrmRes As Double = _Crnt.Conf.Settings.ResolutionFrq
        Dim Range As Double = _Crnt.Conf.Settings.MaxFrqValue
        Dim Offset As Double = 0

        Return Stp.Defined.Method.AdjustMinMax(CInt((PosX - Offset - Def.FrX) / Width * (Range / PrmRes)), MinIdx, MaxIdx, False)
    End Function

    ''' <summary>
    ''' Draws the grid, the traces of visible channels assigned to this area, their cursors and
    ''' ground markers, and the time labels into a new bitmap, then puts it into the picture box.
    ''' </summary>
    Private Sub DrawWaveform(ByVal Index As Integer)
        ' While the dialog is not activated, nothing is drawn and the picture box keeps its
        ' previous image.
        If _Dialog.Activated Then

            Dim Pic As New Bitmap(_picPlot(Index).Width, _picPlot(Index).Height)

            Dim plW As Single = Pic.Width - 1 - Def.FrX
            Dim plH As Single = Pic.Height - 1 - Def.FrY * 2
            ' The zero level sits at mid-height of the plot, before any channel offset is applied.
            Dim zeroY As Single = plH * 0.5F

            ' maxDivY counts the time divisions across the width, and maxDivX counts the magnitude
            ' divisions down the height.
            Dim maxDivX As Single = _Crnt.Conf.MaxNumDivMag
            Dim maxDivY As Single = _Crnt.Conf.MaxNumDivTime
            Dim divValX As Single = _Crnt.Conf.Settings.TimeDivValue
            Dim divValY As Single = _Crnt.Scope.Setting.ResolutionTime
            ' Pixels per second. Example: plW 400, 10 divisions of 1 ms gives 40000 px/s, so with
            ' 10 µs resolution each sample advances 0.4 px.
            Dim scaleT As Single = plW / (divValX * maxDivY)


            Dim sett As Stp.Config.ScopeChannelSetting
            Dim offX As Single = 0.0F
            Dim offY As Single = 0.0F
            Dim divUnitY As Single = 0.0F
            Dim scaleY As Single = 0.0F

            Dim x0 As Single = 0.0F
            Dim y0 As Single = 0.0F
            Dim x1 As Single = 0.0F
            Dim y1 As Single = 0.0F

            Dim arrP() As Point = Nothing
            Dim xb As Single = 0.0F
            Dim yb As Single = 0.0F
            Dim xe As Single = 0.0F
            Dim ye As Single = 0.0F

            Dim valY As Single = 0.0F

            Dim strY As String = String.Empty
            Dim strSze As New SizeF

            Using grpPnl As Graphics = Graphics.FromImage(Pic)
                grpPnl.Clear(Def.ColorBack)

                Using penG As New Pen(Def.ColorGrid, 1)
                    penG.DashStyle = Drawing.Drawing2D.DashStyle.Dash

                    ' Dashed vertical lines at the interior time divisions; the outer edges come
                    ' from the rectangle.
                    For DivX As Integer = 1 To CInt(maxDivY) - 1
                        x0 = Def.FrX + DivX * plW / maxDivY
                        y0 = Def.FrY : x1 = x0 : y1 = Def.FrY + plH
                        grpPnl.DrawLine(penG, x0, y0, x1, y1)
                    Next

                    For DivY As Integer = 1 To CInt(maxDivX) - 1
                        x0 = Def.FrX : y0 = Def.FrY + DivY * plH / maxDivX
                        x1 = Def.FrX + plW : y1 = y0
                        grpPnl.DrawLine(penG, x0, y0, x1, y1)
                    Next

                    'render a horizontal line at zero-level
                    penG.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                    x0 = Def.FrX : y0 = Def.FrY + zeroY : x1 = Def.FrX + plW : y1 = y0
                    grpPnl.DrawLine(penG, x0, y0, x1, y1)

                    'render a rectangle 
                    x0 = Def.FrX : y0 = Def.FrY : x1 = plW : y1 = plH
                    ' DrawRectangle takes a width and height, so x1 and y1 here are plW and plH,
                    ' not end coordinates.
                    grpPnl.DrawRectangle(penG, x0, y0, x1, y1)
                End Using

                'draw waveforms
                For Ch As Integer = 0 To Stp.Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1
                    sett = _Crnt.Conf.Ch(Ch)

                    If sett.DrawingAreaIndex = Index AndAlso sett.Visible Then
                        ' The channel offsets are stored in divisions and converted to pixels
                        ' here.
                        offX = sett.OffsetIndexX * plW / maxDivY
                        offY = sett.OffsetIndexY * plH / maxDivX
                        divUnitY = sett.DivUnitValue
                        ' Pixels per raw count: plH/(DivUnit*divisions) pixels per physical unit,
                        ' times Fsv/32767 units per count. Example: plH 300, 8 divisions of 1 unit
                        ' and Fsv 10 put a raw value of 32767 at 375 px from zero, which the clamp
                        ' then holds at the plot edge.
                        scaleY = plH / (divUnitY * maxDivX) * (CSng(sett.Fsv) / 32767.0F)

                        If _Crnt.Wave(Ch).Count > 0 Then

                            x0 = Def.FrX + offX + 0 * divValY * scaleT
                            ' Subtraction is needed because screen Y grows downward; positive
                            ' samples and positive offsets move the trace up.
                            y0 = Def.FrY + zeroY - offY - _Crnt.Wave(Ch)(0) * scaleY

                            ' X is clamped to one pixel beyond each plot edge so that off-plot
                            ' points can still be recognised by the check in the loop. Y is
                            ' clamped to the plot edges so that overshooting traces run flat along
                            ' the border.
                            x0 = Stp.Defined.Method.AdjustMinMax(x0, Def.FrX - 1, Def.FrX + plW + 1, False)
                            y0 = Stp.Defined.Method.AdjustMinMax(y0, Def.FrY, Def.FrY + plH, False)

                            Using penW = New Pen(Def.ColorCh(Ch), 1)
                                For DataIndex As Integer = 1 To _Crnt.Wave(Ch).Count - 1
                                    x1 = Def.FrX + offX + DataIndex * divValY * scaleT
                                    y1 = Def.FrY + zeroY - offY - _Crnt.Wave(Ch)(DataIndex) * scaleY

                                    x1 = Stp.Defined.Method.AdjustMinMax(x1, Def.FrX - 1, Def.FrX + plW + 1, False)
                                    y1 = Stp.Defined.Method.AdjustMinMax(y1, Def.FrY, Def.FrY + plH, False)

                                    ' A segment is drawn only if its start lies inside the plot
                                    ' horizontally, which skips starts clamped to FrX-1 or to the
                                    ' right of the plot.
                                    If Def.FrX <= x0 AndAlso x0 <= (Def.FrX + plW) Then
                                        penW.Color = Def.ColorCh(Ch)
                                        grpPnl.DrawLine(penW, x0, y0, x1, y1)
                                    End If

                                    ' Each end point becomes the start of the next segment.
                                    x0 = x1 : y0 = y1
                                Next
                            End Using


                            'render a cursor
                            If sett.VisibleCursorWave Then
                                ' Clamps the cursor to the last sample before it indexes Wave
                                ' below.
                                If sett.CursorWaveformIndex > _Crnt.Wave(Ch).Count - 1 Then
                                    sett.CursorWaveformIndex = _Crnt.Wave(Ch).Count - 1
                                End If

                                xb = offX + sett.CursorWaveformIndex * divValY * scaleT

                                ' The circle is drawn only when the cursor's position in plot
                                ' coordinates falls within the plot width.
                                If 0 <= xb AndAlso xb <= plW Then
                                    ' Shifts the position by SizeCur so that the circle is centred
                                    ' on the sample rather than hanging from it.
                                    xb = Def.FrX + xb - Def.SizeCur
                                    yb = Def.FrY + zeroY - offY - _Crnt.Wave(Ch)(sett.CursorWaveformIndex) * scaleY - Def.SizeCur
                                    xe = Def.SizeCur * 2
                                    ye = Def.SizeCur * 2

                                    Using penW As New Pen(Def.ColorStrings, 2)
                                        grpPnl.DrawEllipse(penW, xb, yb, xe, ye)
                                    End Using
                                End If
                            End If


                            ' Ground marker: a triangle in the channel colour whose tip touches
                            ' the left plot edge at the channel's zero level and whose base lies
                            ' SizeGnd into the margin.
                            xb = Def.FrX
                            yb = Def.FrY + zeroY - offY
                            arrP = New Point() {New Point(CInt(xb), CInt(yb)), _
                                                New Point(CInt(xb - Def.SizeGnd), CInt(yb - Def.SizeGnd)), _
                                                New Point(CInt(xb - Def.SizeGnd), CInt(yb + Def.SizeGnd))}
                            Using brsG As New SolidBrush(Def.ColorCh(Ch))
                                grpPnl.FillPolygon(brsG, arrP)
                            End Using
                        End If
                    End If
                Next

                'draw captions of the axis-X
                Using frnt As New Font(Me.Font.FontFamily, 7), brsS As New SolidBrush(Def.ColorStrings)
                    ' Time labels sit just below the plot, inside the bottom margin.
                    yb = Def.FrY + plH

                    ' Every second division gets a label: 0, 2, 4 and so on, up to maxDivY when it
                    ' is even.
                    For DivX As Integer = 0 To CInt(maxDivY) Step 2
                        valY = DivX * divValX

                        ' Zero is tested first so that it is not caught by the <0.01 case. Values
                        ' under 0.1 are shown in milli units, so 0.005 gives "5.0m" and 0.05 gives
                        ' "50m"; 0.5 gives "0.50", 5 gives "5.0" and 20 gives "20".
                        Select Case valY
                            Case 0 : strY = valY.ToString("F1")
                            Case Is < 0.01F : strY = String.Format("{0}m", (valY * 1000).ToString("F1"))
                            Case Is < 0.1F : strY = String.Format("{0}m", (valY * 1000).ToString("F0"))
                            Case Is < 1 : strY = valY.ToString("F2")
                            Case Is < 10 : strY = valY.ToString("F1")
                            Case Else : strY = valY.ToString("F0")
                        End Select

                        strSze = grpPnl.MeasureString(strY, frnt)

                        ' The first label is left-aligned to the plot edge, the last is
                        ' right-aligned to the opposite edge, and the others are centred on their
                        ' gridline. The last case is reached only when maxDivY is even.
                        Select Case DivX
                            Case 0 : xb = Def.FrX
                            Case CInt(maxDivY) : xb = Def.FrX + plW - strSze.Width
                            ' valY*scaleT equals DivX*plW/maxDivY, which is the gridline's X
                            ' position.
                            Case Else : xb = Def.FrX + valY * scaleT - strSze.Width * 0.5F
                        End Select

                        grpPnl.DrawString(strY, frnt, brsS, xb, yb)
                    Next
                End Using
            End Using

            Stp.UI.Obj.ReplaceImage(_picPlot(Index), Pic)
        End If
    End Sub

    ''' <summary>
    ''' Index is an odd area, and it draws the spectra of channels assigned to area Index-1. The
    ''' zero line, white ground marker and dB labels use channel 0's offset and dB unit, while each
    ''' trace uses its own.
    ''' </summary>
    Private Sub DrawSpectrum(ByVal Index As Integer)
        If _Dialog.Activated Then

            Dim Pic As New Bitmap(_picPlot(Index).Width, _picPlot(Index).Height)

            Dim plW As Single = Pic.Width - 1 - Def.FrX
            Dim plH As Single = Pic.Height - 1 - Def.FrY * 2
            Dim zeroY As Single = plH * 0.5F

            Dim offsetDb As Single = _Crnt.Conf.Ch(0).OffsetIndexDb
            Dim divMaxDb As Single = _Crnt.Conf.MaxNumDivDb
            Dim divMaxFrq As Single = _Crnt.Conf.MaxNumDivFrq
            Dim divValX As Single = _Crnt.Conf.FrqDivValue
            Dim divValY As Single = _Crnt.Scope.Setting.ResolutionFrq
            ' Pixels per hertz. Example: plW 400 over 10 divisions of 1000 Hz gives 0.04 px/Hz, so
            ' bin k lands at k*ResolutionFrq*0.04 px.
            Dim scaleF As Single = plW / (divValX * divMaxFrq)

            Dim arrP() As Point = Nothing

            Dim sett As Stp.Config.ScopeChannelSetting
            Dim offX As Single = 0.0F
            Dim offY As Single = 0.0F
            Dim divUnitY As Single = 0.0F
            Dim scaleY As Single = 0.0F
            Dim x0 As Single = 0.0F
            Dim y0 As Single = 0.0F
            Dim x1 As Single = 0.0F
            Dim y1 As Single = 0.0F

            Dim strVal As String = String.Empty
            Dim strSze As New SizeF

            Using grpPnl As Graphics = Graphics.FromImage(Pic)
                grpPnl.Clear(Def.ColorBack)

                Using penG As New Pen(Def.ColorGrid, 1)
                    penG.DashStyle = Drawing.Drawing2D.DashStyle.Dash

                    For DivX As Integer = 1 To CInt(divMaxFrq) - 1
                        x0 = Def.FrX + DivX * plW / divMaxFrq
                        y0 = Def.FrY : x1 = x0 : y1 = Def.FrY + plH
                        grpPnl.DrawLine(penG, x0, y0, x1, y1)
                    Next

                    For DivY As Integer = 1 To CInt(divMaxDb) - 1
                        x0 = Def.FrX : y0 = Def.FrY + DivY * plH / divMaxDb
                        x1 = Def.FrX + plW : y1 = y0
                        grpPnl.DrawLine(penG, x0, y0, x1, y1)
                    Next

                    penG.DashStyle = Drawing.Drawing2D.DashStyle.Solid
                    ' The solid reference line is the 0 dB level, moved up by channel 0's offset
                    ' in divisions.
                    x0 = Def.FrX : y0 = Def.FrY + zeroY - offsetDb * plH / divMaxDb : x1 = Def.FrX + plW : y1 = y0
                    grpPnl.DrawLine(penG, x0, y0, x1, y1)

                    x0 = Def.FrX : y0 = Def.FrY : x1 = plW : y1 = plH
                    grpPnl.DrawRectangle(penG, x0, y0, x1, y1)
                End Using

                ' This marker uses the label colour rather than a channel colour, because it marks
                ' the shared dB axis.
                x0 = Def.FrX
                y0 = Def.FrY + zeroY - offsetDb * plH / divMaxDb

                arrP = New Point() {New Point(CInt(x0), CInt(y0)), _
                                    New Point(CInt(x0 - Def.SizeGnd), CInt(y0 - Def.SizeGnd)), _
                                    New Point(CInt(x0 - Def.SizeGnd), CInt(y0 + Def.SizeGnd))}
                Using brsG As New SolidBrush(Def.ColorStrings)
                    grpPnl.FillPolygon(brsG, arrP)
                End Using

                'draw spectrums
                For Ch As Integer = 0 To Stp.Protocol.AmbHandle.ScopeSetting.MaxChannelNum - 1
                    sett = _Crnt.Conf.Ch(Ch)

                    If sett.DrawingAreaIndex = Index - 1 AndAlso sett.Visible Then
                        offX = 0.0F
                        offY = sett.OffsetIndexDb * plH / divMaxDb
                        divUnitY = sett.DbUnitValue
                        ' Pixels per dB. Example: plH 300 over 10 divisions of 10 dB gives 3
                        ' px/dB, so -40 dB lies 120 px below the channel's zero level.
                        scaleY = plH / (divUnitY * divMaxDb)

                        If _Crnt.Spct(Ch).Count > 0 Then

                            x0 = Def.FrX + offX + 0 * divValY * scaleF
                            y0 = Def.FrY + zeroY - offY - CSng(_Crnt.Spct(Ch)(0)) * scaleY

                            ' Same edge clamping as for waveforms, so off-plot starts are skipped
                            ' and levels flatten at the border.
                            x0 = Stp.Defined.Method.AdjustMinMax(x0, Def.FrX - 1, Def.FrX + plW + 1, False)
                            y0 = Stp.Defined.Method.AdjustMinMax(y0, Def.FrY, Def.FrY + plH, False)

                            Using penS As New Pen(Def.ColorCh(Ch), 1)

                                For DataIndex As Integer = 1 To _Crnt.Spct(Ch).Count - 1
                                    x1 = Def.FrX + offX + DataIndex * divValY * scaleF
                                    y1 = Def.FrY + zeroY - offY - CSng(_Crnt.Spct(Ch)(DataIndex)) * scaleY

                                    x1 = Stp.Defined.Method.AdjustMinMax(x1, Def.FrX - 1, Def.FrX + plW + 1, False)
                                    y1 = Stp.Defined.Method.AdjustMinMax(y1, Def.FrY, Def.FrY + plH, False)

                                    If Def.FrX <= x0 AndAlso x0 <= (Def.FrX + plW) Then
                                        grpPnl.DrawLine(penS, x0, y0, x1, y1)
                                    End If

                                    x0 = x1 : y0 = y1
                                Next
                            End Using


                            'render a cursor
                            If sett.VisibleCursorSpectrum Then
                                If sett.CursorSpectrumIndex > _Crnt.Spct(Ch).Count - 1 Then
                                    sett.CursorSpectrumIndex = _Crnt.Spct(Ch).Count - 1
                                End If

                                x0 = offX + sett.CursorSpectrumIndex * divValY * scaleF

                                If 0 <= x0 AndAlso x0 <= plW Then
                                    x0 = Def.FrX + x0 - Def.SizeCur

                                    ' An infinite level pins the cursor to the bottom edge of the
                                    ' plot, since no finite position can be computed from it.
                                    If Double.IsInfinity(_Crnt.Spct(Ch)(sett.CursorSpectrumIndex)) Then
                                        y0 = plH
                                    Else
                                        y0 = zeroY - offY - CSng(_Crnt.Spct(Ch)(sett.CursorSpectrumIndex)) * scaleY
                                    End If

                                    ' The cursor Y is converted to bitmap coordinates and centred,
                                    ' but not clamped, so a level far off scale can place the
                                    ' circle outside the plot.
                                    y0 = Def.FrY + y0 - Def.SizeCur

                                    x1 = Def.SizeCur * 2
                                    y1 = Def.SizeCur * 2

                                    Using penC As New Pen(Def.ColorStrings, 2)
                                        grpPnl.DrawEllipse(penC, x0, y0, x1, y1)
                                    End Using
                                End If
                            End If
                        End If
                    End If
                Next

                'draw captions of the axis-X
                Using frnt As New Font(Me.Font.FontFamily, 7), brsS As New SolidBrush(Def.ColorStrings)
                    y0 = Def.FrY + plH

                    For DivX As Integer = 0 To CInt(divMaxFrq) Step 2
                        Dim val As Single = DivX * divValX

                        ' Frequencies of 1000 and above get a k suffix; for example, 2500 becomes
                        ' "2.5k".
                        If val < 1000 Then
                            strVal = val.ToString
                        Else
                            strVal = String.Format("{0}k", (val / 1000).ToString)
                        End If

                        strSze = grpPnl.MeasureString(strVal, frnt)

                        Select Case DivX
                            Case 0 : x0 = Def.FrX
                            Case CInt(divMaxFrq) : x0 = Def.FrX + plW - strSze.Width
                            Case Else : x0 = Def.FrX + val * scaleF - strSze.Width * 0.5F
                        End Select

                        grpPnl.DrawString(strVal, frnt, brsS, x0, y0)
                    Next
                End Using

                'draw captions of the axis-Y
                Using frnt As New Font(Me.Font.FontFamily, 7), brsS As New SolidBrush(Def.ColorStrings)
                    Dim valU As Single = _Crnt.Conf.Ch(0).DbUnitValue
                    ' Top-edge level: unit*(half the divisions - offset). Example: 10 dB units
                    ' over 10 divisions with offset 0 gives 50 at the top and -50 at the bottom;
                    ' offset 2 gives 30 and -70.
                    Dim val As Single = valU * (divMaxDb * 0.5F - offsetDb)

                    strVal = val.ToString("F0")

                    strSze = grpPnl.MeasureString(strVal, frnt)

                    ' Each dB label is right-aligned against the plot's left edge inside the
                    ' margin and vertically centred on the edge it marks.
                    x0 = Def.FrX - strSze.Width
                    y0 = Def.FrY - strSze.Height * 0.5F

                    grpPnl.DrawString(strVal, frnt, brsS, x0, y0)

                    val = -valU * (divMaxDb * 0.5F + offsetDb)

                    strVal = val.ToString("F0")

                    strSze = grpPnl.MeasureString(strVal, frnt)

                    x0 = Def.FrX - strSze.Width
                    y0 = Def.FrY + plH - strSze.Height * 0.5F

                    grpPnl.DrawString(strVal, frnt, brsS, x0, y0)
                End Using
            End Using

            Stp.UI.Obj.ReplaceImage(_picPlot(Index), Pic)
        End If
    End Sub


#End Region


End Class

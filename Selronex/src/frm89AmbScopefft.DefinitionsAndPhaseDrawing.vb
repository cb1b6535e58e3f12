Imports Selronex.Stp

Partial Public Class frm89AmbScopefft
  Inherits System.Windows.Forms.Form

#Region " Declaration - General "
  ' Dialog 

  ' Private Constant
  Private Class [Def]
    Friend Shared ReadOnly Property NumCh As Integer
      Get
        Return 2
      End Get
    End Property
    ''' <summary>
    ''' The cursor scroll bars' Maximum: the last sample index of a channel at the largest packet
    ''' count, 384 packets of 12 words shared by the two channels (2303).
    ''' </summary>
    Friend Shared ReadOnly Property CurMax As Integer
      Get
        Dim Values() As Integer = Protocol.AmbHandle.PacketQty.Values
        Return Values(Values.Length - 1) * Protocol.AmbHandle.ScopeData.EachPacketDataNum \ NumCh - 1
      End Get
    End Property
    Friend Shared ReadOnly Property NumType As Integer
      Get
        Return 6
      End Get
    End Property
    Friend Shared ReadOnly Property TextStwReset As String
      Get
        Return "00'00""000"
      End Get
    End Property
    Friend Shared ReadOnly Property TextStwElapsed(ts As TimeSpan) As String
      Get
        Dim Msg As String
        Msg = String.Format("{0}'{1}""{2}", ts.Minutes.ToString("00"), ts.Seconds.ToString("00"), ts.Milliseconds.ToString("000"))
        Return Msg
      End Get
    End Property
    Friend Shared ReadOnly Property TextCh(Index As ChIndex) As String
      Get
        Dim Msg As String

        Msg = String.Empty
        Select Case Index
          Case ChIndex.A : Msg = "CH A"
          Case ChIndex.B : Msg = "CH B"
        End Select
        Return Msg
      End Get
    End Property
    Friend Shared ReadOnly Property TextGain As String
      Get
        Return "Gain"
      End Get
    End Property
    Friend Shared ReadOnly Property TextPhase As String
      Get
        Return "Phase"
      End Get
    End Property
    Friend Shared ReadOnly Property TextPhaseDiv As String
      Get
        Return "45 deg/div"
      End Get
    End Property

    Friend Shared ReadOnly Property FftFileId As String
      Get
        Return "STP-FFT89"
      End Get
    End Property

    Friend Shared ReadOnly Property FrX As Single
      Get
        Return 25
      End Get
    End Property
    Friend Shared ReadOnly Property FrY As Single
      Get
        Return 10
      End Get
    End Property
    Friend Shared ReadOnly Property SizeGnd As Single
      Get
        Return 5
      End Get
    End Property
    Friend Shared ReadOnly Property SizeCur As Single
      Get
        Return 4
      End Get
    End Property

    Friend Shared ReadOnly Property ColorBack As Color
      Get
        Return Color.FromArgb(255, 0, 0, 0)
      End Get
    End Property
    Friend Shared ReadOnly Property ColorGrid As Color
      Get
        Return Color.FromArgb(255, 51, 153, 204)
      End Get
    End Property
    Friend Shared ReadOnly Property ColorCur As Color
      Get
        Return Color.FromArgb(255, 255, 255, 255)
      End Get
    End Property
    Friend Shared ReadOnly Property ColorStrings As Color
      Get
        Return Color.FromArgb(255, 255, 255, 255)
      End Get
    End Property
    Friend Shared ReadOnly Property ColorCh(Index As Integer) As Color
      Get
        Dim ret As Color

        ret = Color.Transparent
        Select Case Index
          Case 0 : ret = Color.FromArgb(255, 255, 255, 0)
          Case 1 : ret = Color.FromArgb(255, 153, 255, 153)
        End Select
        Return ret
      End Get
    End Property

    Friend Shared ReadOnly Property FrAxisDataTable As DataTable
      Get
        Using dt As New DataTable()
          Dim value As Integer() = {9, 10, 7, 8, 6}
          Dim disp As String() = {"Xh", "Yh", "Xb", "Yb", "Z"}
          Dim nr As DataRow

          dt.Columns.Add(Defined.Text.ValueMember, GetType(Integer))
          dt.Columns.Add(Defined.Text.DisplayMember, GetType(String))
          For i As Integer = 0 To value.Length - 1
            nr = dt.NewRow()
            nr(Defined.Text.ValueMember) = value(i)
            nr(Defined.Text.DisplayMember) = disp(i)
            dt.Rows.Add(nr)
          Next i
          dt.AcceptChanges()
          Return dt
        End Using
      End Get
    End Property
    Friend Shared ReadOnly Property MrAxisDataTable As DataTable
      Get
        Using dt As New DataTable()
          ' Axial  Rotor
          ' Xh,	Yh -> 4,5
          ' Xb,Yb -> 2,3
          ' Z ->       0,1
          Dim value As String() = {"020400010003", "030500020004", "000100050000"}
          Dim disp As String() = {"Xh/Xb", "Yh/Yb", "Z"}
          Dim nr As DataRow

          dt.Columns.Add(Defined.Text.ValueMember, GetType(String))
          dt.Columns.Add(Defined.Text.DisplayMember, GetType(String))
          For i As Integer = 0 To value.Length - 1
            nr = dt.NewRow()
            nr(Defined.Text.ValueMember) = value(i)
            nr(Defined.Text.DisplayMember) = disp(i)
            dt.Rows.Add(nr)
          Next i
          dt.AcceptChanges()
          Return dt
        End Using
      End Get
    End Property
    Friend Shared ReadOnly Property ClAxisDataTable As DataTable
      Get
        Using dt As New DataTable()
          ' Axial  Rotor
          Dim value As String() = {"048C0C8C560000", "05D010D06C0000", "028C0A8C540000", "03D00ED06A0000", "018C088C520000"}
          Dim disp As String() = {"Xh", "Yh", "Xb", "Yb", "Z"}
          Dim nr As DataRow

          dt.Columns.Add(Defined.Text.ValueMember, GetType(String))
          dt.Columns.Add(Defined.Text.DisplayMember, GetType(String))
          For i As Integer = 0 To value.Length - 1
            nr = dt.NewRow()
            nr(Defined.Text.ValueMember) = value(i)
            nr(Defined.Text.DisplayMember) = disp(i)
            dt.Rows.Add(nr)
          Next i
          dt.AcceptChanges()
          Return dt
        End Using
      End Get
    End Property
    Friend Shared ReadOnly Property AmpAxisDataTable As DataTable
      Get
        Using dt As New DataTable()
          ' Axial  Rotor
          Dim value As String() = {"0E0006008C88", "0E0007008C8A", "0F000800D09A", "0F000900D09C", "0C000A008C70", "0C000B008C72", "0D000C00D080", "0D000D00D082", "0B000E008C58", "0B000F008C5A"}
          Dim disp As String() = {"+Xh", "-Xh", "+Yh", "-Yh", "+Xb", "-Xb", "+Yb", "-Yb", "+Z", "-Z"}
          Dim nr As DataRow

          dt.Columns.Add(Defined.Text.ValueMember, GetType(String))
          dt.Columns.Add(Defined.Text.DisplayMember, GetType(String))
          For i As Integer = 0 To value.Length - 1
            nr = dt.NewRow()
            nr(Defined.Text.ValueMember) = value(i)
            nr(Defined.Text.DisplayMember) = disp(i)
            dt.Rows.Add(nr)
          Next i
          dt.AcceptChanges()
          Return dt
        End Using
      End Get
    End Property

  End Class

  ' Private Constant 
  Private Enum ChIndex
    A
    B
  End Enum
  Private Enum FftTypeIndex
    Lev
    Ctrl
    Amp
    Mr
    Other
  End Enum
  Private Enum DataIndex
    WaveA
    WaveB
    SpGainA
    SpPhaseA
    SpGainB
    SpPhaseB
    TransGain
    TransPhase
    LoopGain
    LoopPhase
  End Enum
  Private Enum OffsetIndex
    Xm
    Xp
    Ym
    Yp
  End Enum
  Private Enum DivYIndex
    Div
    MagM
    MagP
  End Enum
  Private Enum PlotIndex
    Wave
    SpectA
    SpectB
    Trans
    Open
  End Enum

  Private Enum StateIndex
    AmbStarted
    AmbCompleted
    Ready
  End Enum
  Private Enum ProcIndex
    None
    WriteTestCrnt
    WriteTestBox
    WriteHandleScope
    ReadHandleScope
    WriteScope
    ReadScope
  End Enum
  ''' <summary>
  ''' Positions of cboAmpAxis (Def.AmpAxisDataTable): each axis gives plus, then minus.
  ''' </summary>
  Private Enum AxisIndex
    Y_P
    Y_N
    Z_P
    Z_N
    RX_P
    RX_N
    RY_P
    RY_N
    RZ_P
    RZ_N
  End Enum
  Private Enum MenuOptIndex
    Handle
    Conf
    Sep0
    Win
    Sep1
    Folder
    Load
    Save
  End Enum
#End Region

#Region " Declaration - Scope "
  ' Plot
#End Region

#Region " Method - Scope "
  Private Sub DrawSpectrumPhase(ByVal Index As Integer, _
                                ByVal Plot As List(Of Double), _
                                ByVal IsLogScale As Boolean, _
                                ByVal IsCursor As Boolean)
    If Not _Dialog.Activated Then
      Return
    End If

    Dim Msg As String
    Dim workWidth As Double = 0
    Dim workHeight As Double = 0
    Dim workYPosCenter As Double = 0
    Dim renderWidth As Double = 0
    Dim renderHeight As Double = 0
    Dim renderXPosGrid As Double = 0
    Dim renderYPosCenter As Double = 0
    Dim maxDivXGain As Double = 0
    Dim maxDivXFreq As Double = 0
    Dim maxDivYGain As Double = 0
    Dim divXGain As Double = 0
    Dim divYGain As Double = 0
    Dim divXOffset As Double = 0
    Dim divYOffset As Double = 0
    Dim yValue As Double = 0
    Dim xFrom As Single = 0
    Dim xTo As Single = 0
    Dim yFrom As Single = 0
    Dim yTo As Single = 0

    Dim bmp As Bitmap
    Dim g As Graphics
    Dim p As Pen
    Dim sz As SizeF
    Dim ft As Font

    '######################################################################################
    ' workWidth, workHeight の設定
    '######################################################################################
    ' bmp の生成
    bmp = New Bitmap(_picPlot(Index).Width, _picPlot(Index).Height)
    ' データ・プロット描画エリアサイズの設定
    workWidth = Convert.ToDouble(_picPlot(Index).Width - 1) - 25
    workHeight = Convert.ToDouble(_picPlot(Index).Height - 1) - 20
    workYPosCenter = workHeight / 2

    '######################################################################################
    ' renderWidth, renderHeight の設定
    '######################################################################################
    maxDivXFreq = GlobalVariable._Config.AmbScopeFft.ResolutionFrequency
    divXOffset = 0
    divYOffset = 0
    maxDivXGain = GlobalVariable._Config.AmbScopeFft.MaxFrequencyValue / 10
    maxDivYGain = 45
    renderXPosGrid = GlobalVariable._Config.AmbScopeFft.MaxFrequencyValue
    renderYPosCenter = 400

    renderWidth = divXOffset * workWidth / 10
    renderHeight = divYOffset * workHeight / 8

    ' divXGain, divYGain の設定
    If IsLogScale Then
      divXGain = workWidth / Math.Log10(renderXPosGrid)
    Else
      divXGain = workWidth / renderXPosGrid
    End If
    divYGain = workHeight / renderYPosCenter

    '######################################################################################
    ' bmp の描画
    '######################################################################################
    ' bmp の描画の前準備
    g = Graphics.FromImage(bmp)
    Try
      ' 背景色 (リセット)
      g.Clear([Def].ColorBack)

      '==========================================================================================
      ' 最上位の枠線と分割線
      ' p = new Pen(color, line width) : color は SolidBrush(Color) で実態化する
      '==========================================================================================
      p = New Pen([Def].ColorGrid, 1)
      Try
        ' 最上位の枠線と分割線の色
        p.DashStyle = Drawing2D.DashStyle.Dash

        ' Y 軸の分割線 1 〜 9 * n 個
        yFrom = 10
        yTo = 10 + workHeight
        If IsLogScale Then
          ' 20, 30, 40 ... (Rate ～ Rate * 10),
          ' 200, 300, 400 ... (Rate *10 ～ Rate * 100),
          ' 2000, 3000, 4000 ... (Rate * 100 ～ Rate * 1000),
          ' 20000, 30000, 40000 ... (Rate * 1000 ～ Rate * 10000)
          '
          ' という順に Log10 表示で分割線を描画する
          For m As Double = 0 To 3 'n
            For k As Double = 1 To 9
              xFrom = Math.Log10(Math.Pow(10, m) * k) * divXGain
              If xFrom < workWidth Then
                xFrom = [Def].FrX + xFrom
                xTo = xFrom
                g.DrawLine(p, xFrom, yFrom, xTo, yTo)
              Else
                Exit For
              End If
            Next
          Next
        Else
          For k As Double = 1 To 9
            xFrom = k * workWidth / 10
            If xFrom < workWidth Then
              xFrom = [Def].FrX + xFrom
              xTo = xFrom
              g.DrawLine(p, xFrom, yFrom, xTo, yTo)
            Else
              Exit For
            End If
          Next
        End If

        ' Y 軸の分割線 (上 4 個, 下 -4 個)
        xFrom = [Def].FrX
        xTo = [Def].FrX + workWidth
        For intDiv As Double = -4 To 4 'maxDivY
          yFrom = 10 + workYPosCenter + intDiv * maxDivYGain * divYGain
          yTo = yFrom
          g.DrawLine(p, xFrom, yFrom, xTo, yTo)
        Next

        ' X 軸の分割線 (-n ～ n, 10 等分)
        p.DashStyle = Drawing2D.DashStyle.Solid
        xFrom = [Def].FrX
        xTo = [Def].FrX + workWidth
        yFrom = 10 + workYPosCenter - renderHeight
        yTo = 10 + workYPosCenter - renderHeight
        g.DrawLine(p, xFrom, yFrom, xTo, yTo)

        ' 最上位外枠
        xFrom = [Def].FrX
        xTo = workWidth
        yFrom = 10
        yTo = workHeight
        g.DrawRectangle(p, xFrom, yFrom, xTo, yTo)
      Finally
        If p IsNot Nothing Then p.Dispose()
      End Try

      '==========================================================================================
      ' SIZE と SPACING の算定 (Png)
      '==========================================================================================
      ft = New Font(Font.FontFamily, 7)
      Dim br As New SolidBrush([Def].ColorStrings)
      Try
        ' Y 軸のスケール値
        ' LogScale の場合 
        '   γ=-1, γ=0, γ=1 ... γ=n (Rate ～ Rate * 10, Rate *10 ～ Rate * 100, Rate * 100～Rate * 1000, Rate * 1000 ～ Rate * 10000)
        ' LogScale でない場合, 
        '   1 ～ n 
        ' という順に PNG に計算値を表示する
        yFrom = 10 + workHeight
        If IsLogScale Then
          For m As Double = 0 To 4
            yValue = Math.Pow(10.0, m)
            If yValue < 1000 Then
              Msg = yValue.ToString()
            Else
              Msg = String.Format("{0}k", (yValue / 1000).ToString())
            End If
            sz = g.MeasureString(Msg, ft)
            If m = 0 Then
              xFrom = [Def].FrX
            Else
              xFrom = Math.Log10(yValue) * divXGain
              xFrom = xFrom + [Def].FrX - Convert.ToDouble(sz.Width) / 2
            End If
            If renderXPosGrid > yValue * 1.25 Then
              g.DrawString(Msg, ft, br, xFrom, yFrom)
            Else
              Exit For
            End If
          Next
          If renderXPosGrid < 1000 Then
            Msg = renderXPosGrid.ToString()
          Else
            Msg = String.Format("{0}k", (renderXPosGrid / 1000).ToString())
          End If
          sz = g.MeasureString(Msg, ft)
          xFrom = [Def].FrX + workWidth - Convert.ToDouble(sz.Width)
          g.DrawString(Msg, ft, br, xFrom, yFrom)
        Else
          For m As Double = 0 To 10 Step 2
            yValue = m * maxDivXGain
            If yValue < 1000 Then
              Msg = yValue.ToString()
            Else
              Msg = String.Format("{0}k", (yValue / 1000).ToString())
            End If
            sz = g.MeasureString(Msg, ft)
            Select Case m
              Case 0
                xFrom = [Def].FrX
              Case 10
                xFrom = [Def].FrX + workWidth - Convert.ToDouble(sz.Width)
              Case Else
                xFrom = [Def].FrX + (yValue * divXGain) - Convert.ToDouble(sz.Width) / 2
            End Select
            g.DrawString(Msg, ft, br, xFrom, yFrom)
          Next m
        End If

        yValue = 0
        Msg = (yValue).ToString()
        sz = g.MeasureString(Msg, ft)
        xFrom = [Def].FrX - Convert.ToDouble(sz.Width)
        yFrom = 10 + workYPosCenter - Convert.ToDouble(sz.Height) / 2
        g.DrawString(Msg, ft, br, xFrom, yFrom)

        yValue = maxDivYGain * (4 - divYOffset)
        Msg = yValue.ToString()
        sz = g.MeasureString(Msg, ft)
        xFrom = [Def].FrX - Convert.ToDouble(sz.Width)
        yFrom = 10 + workYPosCenter - Convert.ToDouble(sz.Height) / 2 - (maxDivYGain * 4 * divYGain)
        g.DrawString(Msg, ft, br, xFrom, yFrom)

        yValue = -maxDivYGain * (4 + divYOffset)
        Msg = yValue.ToString()
        sz = g.MeasureString(Msg, ft)
        xFrom = [Def].FrX - Convert.ToDouble(sz.Width)
        yFrom = 10 + workYPosCenter - Convert.ToDouble(sz.Height) / 2 + (maxDivYGain * 4 * divYGain)
        g.DrawString(Msg, ft, br, xFrom, yFrom)
      Finally
        If ft IsNot Nothing Then ft.Dispose()
        br.Dispose()
      End Try

      '==========================================================================================
      ' Log スケールによるプロット
      '==========================================================================================
      If Plot.Count > 0 Then
        p = New Pen([Def].ColorCh(Index), 1) ' プロット色を CHColor に
        Try
          If IsLogScale Then
            For i As Integer = 1 To Plot.Count - 2
              xFrom = Math.Log10((i + 0) * maxDivXFreq) * divXGain
              xTo = Math.Log10((i + 1) * maxDivXFreq) * divXGain
              yFrom = Plot(i + 0) * divYGain
              yTo = Plot(i + 1) * divYGain
              If xTo < workWidth Then
                xFrom = [Def].FrX + renderWidth + xFrom
                xTo = [Def].FrX + renderWidth + xTo
                yFrom = 10 + workYPosCenter - renderHeight - yFrom
                yTo = 10 + workYPosCenter - renderHeight - yTo
                ' 範囲外が折れ曲がるのを防止 (範囲内に収まるように Y 座標の修正)
                Select Case yFrom
                  Case Is < 10
                    yFrom = 10
                  Case Is > 10 + workHeight
                    yFrom = 10 + workHeight
                End Select
                Select Case yTo
                  Case Is < 10
                    yTo = 10
                  Case Is > 10 + workHeight
                    yTo = 10 + workHeight
                End Select
                g.DrawLine(p, xFrom, yFrom, xTo, yTo)
              Else
                Exit For
              End If
            Next
          Else
            For i As Integer = 1 To Plot.Count - 2
              xFrom = i * maxDivXFreq * divXGain
              xTo = (i + 1) * maxDivXFreq * divXGain
              yFrom = Plot(i + 0) * divYGain
              yTo = Plot(i + 1) * divYGain
              If xTo < workWidth Then
                xFrom = [Def].FrX + renderWidth + xFrom
                xTo = [Def].FrX + renderWidth + xTo
                yFrom = 10 + workYPosCenter - renderHeight - yFrom
                yTo = 10 + workYPosCenter - renderHeight - yTo
                ' 範囲外が折れ曲がるのを防止 (範囲内に収まるように Y 座標の修正)
                Select Case yFrom
                  Case Is < 10
                    yFrom = 10
                  Case Is > 10 + workHeight
                    yFrom = 10 + workHeight
                End Select
                Select Case yTo
                  Case Is < 10
                    yTo = 10
                  Case Is > 10 + workHeight
                    yTo = 10 + workHeight
                End Select
                g.DrawLine(p, xFrom, yFrom, xTo, yTo)
              Else
                Exit For
              End If
            Next
          End If
        Finally
          If p IsNot Nothing Then p.Dispose()
        End Try
      End If

      ' Cursor
      If IsCursor Then
        If Plot.Count > 0 Then
          If _CursorIndex(Index) < Plot.Count - 1 Then
            p = New Pen([Def].ColorCur, 2)
            Try
              If IsLogScale Then
                If _CursorIndex(Index) = 0 Then
                  xFrom = 0
                Else
                  xFrom = Math.Log10(_CursorIndex(Index) * maxDivXFreq) * divXGain
                End If
              Else
                xFrom = (_CursorIndex(Index) * maxDivXFreq) * divXGain
              End If
              xFrom = [Def].FrX + xFrom - [Def].SizeCur
              xTo = [Def].SizeCur * 2

              If Double.IsInfinity(Plot(_CursorIndex(Index))) Then
                yFrom = workHeight
              Else
                yFrom = workYPosCenter - renderHeight - (Plot(_CursorIndex(Index)) * divYGain)
              End If
              yFrom = 10 + yFrom - [Def].SizeCur
              yTo = [Def].SizeCur * 2

              g.DrawEllipse(p, xFrom, yFrom, xTo, yTo)
            Finally
              If p IsNot Nothing Then p.Dispose()
            End Try
          End If
        End If
      End If

      Stp.UI.Obj.ReplaceImage(_picPlot(Index), bmp)
    Finally
      If g IsNot Nothing Then g.Dispose()
    End Try
  End Sub
  Private Sub UpdateData(ByVal Index As frm89AmbScopefft.PlotIndex)
    Dim freq As String
    Dim value As String
    Select Case _PlotIndex
      Case frm89AmbScopefft.PlotIndex.Wave
        If _CursorIndex(ChIndex.A) < _Plot(DataIndex.WaveA).Count - 1 AndAlso _CursorIndex(ChIndex.B) < _Plot(DataIndex.WaveB).Count - 1 Then
          lblCurA.Text = _Plot(DataIndex.WaveA)(_CursorIndex(ChIndex.A)).ToString()
          lblCurB.Text = _Plot(DataIndex.WaveB)(_CursorIndex(ChIndex.B)).ToString()
        End If

      Case frm89AmbScopefft.PlotIndex.SpectA
        If _CursorIndex(ChIndex.A) < _Plot(DataIndex.SpGainA).Count - 1 AndAlso _CursorIndex(ChIndex.B) < _Plot(DataIndex.SpPhaseA).Count - 1 Then
          freq = (GlobalVariable._Config.AmbScopeFft.ResolutionFrequency * _CursorIndex(ChIndex.A)).ToString("F2")
          value = _Plot(DataIndex.SpGainA)(_CursorIndex(ChIndex.A)).ToString("F2")
          lblCurA.Text = String.Format("{0}Hz, {1}dB", freq, value)
          freq = (GlobalVariable._Config.AmbScopeFft.ResolutionFrequency * _CursorIndex(ChIndex.B)).ToString("F2")
          value = _Plot(DataIndex.SpPhaseA)(_CursorIndex(ChIndex.B)).ToString("F2")
          lblCurB.Text = String.Format("{0}Hz, {1}deg", freq, value)
        End If

      Case frm89AmbScopefft.PlotIndex.SpectB
        If _CursorIndex(ChIndex.A) < _Plot(DataIndex.SpGainB).Count - 1 AndAlso _CursorIndex(ChIndex.B) < _Plot(DataIndex.SpPhaseB).Count - 1 Then
          freq = (GlobalVariable._Config.AmbScopeFft.ResolutionFrequency * _CursorIndex(ChIndex.A)).ToString("F2")
          value = _Plot(DataIndex.SpGainB)(_CursorIndex(ChIndex.A)).ToString("F2")
          lblCurA.Text = String.Format("{0}Hz, {1}dB", freq, value)
          freq = (GlobalVariable._Config.AmbScopeFft.ResolutionFrequency * _CursorIndex(ChIndex.B)).ToString("F2")
          value = _Plot(DataIndex.SpPhaseB)(_CursorIndex(ChIndex.B)).ToString("F2")
          lblCurB.Text = String.Format("{0}Hz, {1}deg", freq, value)
        End If

      Case frm89AmbScopefft.PlotIndex.Trans
        If _CursorIndex(ChIndex.A) < _Plot(DataIndex.TransGain).Count - 1 AndAlso _CursorIndex(ChIndex.B) < _Plot(DataIndex.TransPhase).Count - 1 Then
          freq = (GlobalVariable._Config.AmbScopeFft.ResolutionFrequency * _CursorIndex(ChIndex.A)).ToString("F2")
          value = _Plot(DataIndex.TransGain)(_CursorIndex(ChIndex.A)).ToString("F2")
          lblCurA.Text = String.Format("{0}Hz, {1}dB", freq, value)
          freq = (GlobalVariable._Config.AmbScopeFft.ResolutionFrequency * _CursorIndex(ChIndex.B)).ToString("F2")
          value = _Plot(DataIndex.TransPhase)(_CursorIndex(ChIndex.B)).ToString("F2")
          lblCurB.Text = String.Format("{0}Hz, {1}deg", freq, value)
        End If

      Case frm89AmbScopefft.PlotIndex.Open
        If _CursorIndex(ChIndex.A) < _Plot(DataIndex.LoopGain).Count - 1 AndAlso _CursorIndex(ChIndex.B) < _Plot(DataIndex.LoopPhase).Count - 1 Then
          freq = (GlobalVariable._Config.AmbScopeFft.ResolutionFrequency * _CursorIndex(ChIndex.A)).ToString("F2")
          value = _Plot(DataIndex.LoopGain)(_CursorIndex(ChIndex.A)).ToString("F2")
          lblCurA.Text = String.Format("{0}Hz, {1}dB", freq, value)
          freq = (GlobalVariable._Config.AmbScopeFft.ResolutionFrequency * _CursorIndex(ChIndex.B)).ToString("F2")
          value = _Plot(DataIndex.LoopPhase)(_CursorIndex(ChIndex.B)).ToString("F2")
          lblCurB.Text = String.Format("{0}Hz, {1}deg", freq, value)
        End If

    End Select
  End Sub
#End Region

#Region " Designer Variable(Do not Edit!) "
#End Region

End Class

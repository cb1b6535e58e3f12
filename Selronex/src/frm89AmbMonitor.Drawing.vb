' Renders a live monitor panel from a RunInfo89 snapshot. UpdateIndication writes each measured
' value into its label as fixed-width text with a detailed tooltip, then calls the drawing
' routines. DrawPosition and DrawVibrationComponent parse those label texts back into numbers
' rather than reading the snapshot, so the labels must be filled first. Each drawing routine
' builds a fresh bitmap the size of its PictureBox, draws markers, bars, dashed scales and titles,
' and hands the bitmap to ReplaceImage. Scales and colours come from
' GlobalVariable._Config.AmbMonitor, and the nested Values class keeps per-cycle state for the
' background worker.
Imports Selronex.Stp

Partial Public Class frm89AmbMonitor
  Inherits System.Windows.Forms.Form

#Region "Control"

#End Region

#Region "Index"
  ''' <summary>
  ''' Two index sets share this enum: the Id_ members and the Sc_ members both restart at 0, so
  ''' Id_PumpId and Sc_PosRa have the same value.
  ''' </summary>
  Private Enum ItemIndex
    Id_PumpId = 0
    Id_Ctrl = 1
    Id_Prm = 2
    Sc_PosRa = 0
    Sc_PosAx = 1
    Sc_Crnt = 2
    Sc_Spd = 3
    Sc_Period = 4
    Sc_Volt = 5
    Sc_Angle = 6
  End Enum

  Private Enum MenuLogIndex
    Start
    [Stop]
    Folder
    Conf
  End Enum

  Private Enum MenuOptCommIndex
    None
    Add
    Replace
    Only
  End Enum

  Private Enum MenuOptIndex
    Comm
    Sep0
    Conf
  End Enum
#End Region

#Region "Backgound Worker"
  ' Procedure Index of OpcCycle BackgoundWoker
  Private Enum ProcIndex
    None
    Init
    ReadAmbScale
    ReadAmbId
  End Enum

  ' Value Index of OpcCycle BackgoundWoker
  Private Enum ValueIndex
    ''' <summary>
    ''' The member count sizes the Values base class, so adding or removing a member here changes
    ''' that size.
    ''' </summary>
    RunInfo
    AmbScale
    AmbIdCtrlVer
    AmbIdCtrlDscrp
    AmbIdPrmVer
    AmbIdPrmDscrp
    AmbPos
    AmbCrnt
  End Enum

  ''' <summary>
  ''' Holds the latest protocol objects fetched during a worker cycle, on top of the Initialization
  ''' base state.
  ''' </summary>
  Private Class Values
    Inherits UI.Initialization

    Friend RunInfo As Protocol.N1.RunInfo89
    Friend AmbScale As Protocol.AmbHandle.Scale
    Friend AmbId As Protocol.AmbHandle.Identification
    Friend AmbPos As Protocol.AmbHandle.Position
    Friend AmbCrnt As Protocol.AmbHandle.Current

    Friend AmbIdIndex As ValueIndex

    Friend IsUsedAltCmd As Boolean

    Friend Sub New()
      ' GetValues returns the eight ValueIndex members, so the base gets eight slots.
      MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)
      Me.Initialize()
    End Sub

    ''' <summary>
    ''' With KeepValues True, only the base state is reset and the fetched protocol objects survive.
    ''' Otherwise every object is recreated and the flags are cleared.
    ''' </summary>
    Friend Overloads Sub Initialize(Optional KeepValues As Boolean = False)
      MyBase.Initialize()
      If KeepValues Then Exit Sub

      Me.RunInfo = New Protocol.N1.RunInfo89
      Me.AmbScale = New Protocol.AmbHandle.Scale
      Me.AmbId = New Protocol.AmbHandle.Identification
      Me.AmbPos = New Protocol.AmbHandle.Position
      Me.AmbCrnt = New Protocol.AmbHandle.Current

      ' Restarts at AmbIdCtrlVer, the first of the four identification members in ValueIndex.
      Me.AmbIdIndex = ValueIndex.AmbIdCtrlVer

      Me.IsUsedAltCmd = False
    End Sub
  End Class

#End Region

#Region "Indication"
  ''' <summary>
  ''' Does nothing while the dialog is not activated. Labels are written before any drawing, because
  ''' the drawing routines parse label text.
  ''' </summary>
  Private Sub UpdateIndication(Value As Protocol.N1.RunInfo89)
    If _Dialog.Activated Then
      Dim Buf As New System.Text.StringBuilder

      ' Position
      Dim PosNeg As Double()
      ' These arrays keep magnitudes only, so the background colours chosen at the end are the
      ' same for +x and -x.
      ReDim PosNeg(Item.Amb.Defined.NumAxis - 1)

      Dim PeakNeg As Double()
      ReDim PeakNeg(Item.Amb.Defined.NumAxis - 1)

      Dim VibRNeg As Double()
      ReDim VibRNeg(Item.Amb.Defined.NumVib - 1)

      Dim VibQNeg As Double()
      ReDim VibQNeg(Item.Amb.Defined.NumVib - 1)

      Dim Vib As Double()
      ReDim Vib(Item.Amb.Defined.NumVib - 1)

      Dim Angle As Double()
      ReDim Angle(Item.Amb.Defined.NumVib - 1)

      Dim Crnt As Double()
      ' Ten slots: the plus current of axis i goes to 2*i and the minus current to 2*i+1, which
      ' covers up to five axes.
      ReDim Crnt(9)

      Dim Spd As Double = 0
      Dim Volt As Double = 0
      Dim Rsrvd00 As Double = 0
      Dim Rsrvd01 As Double = 0

      With Value
        ' Covers every entry of AmbStatus, independent of Def.NumSt.
        For Index As Integer = 0 To .AmbStatus.Length - 1
          UpdateIndicationStatus(Index, .AmbStatus(Index))
        Next

        ' Position
        For Index As Integer = 0 To Item.Amb.Defined.NumAxis - 1
          With .AmbPos(Index)
            PosNeg(Index) = Math.Abs(.SignedFsvConverted)
            ' "F1" then PadLeft(7) gives fixed-width text, for example -12.34 becomes "-12.3",
            ' padded to "  -12.3". Single.TryParse accepts the leading blanks when DrawPosition
            ' reads it back.
            _lblPos(Index).Text = .SignedFsvConverted.ToString("F1").PadLeft(7)
            tipComm.SetToolTip(_lblPos(Index), .Info(False))
          End With
        Next

        ' Vibration Position Peak
        For Index As Integer = 0 To Item.Amb.Defined.NumAxis - 1
          With .AmbPeak(Index)
            PeakNeg(Index) = Math.Abs(.SignedFsvConverted)
            _lblPeak(Index).Text = .SignedFsvConverted.ToString("F1").PadLeft(7)
            tipComm.SetToolTip(_lblPeak(Index), .Info(False))
          End With
        Next

        ' Vibration R - Component
        For Index As Integer = 0 To Item.Amb.Defined.NumVib - 1
          With .AmbVibR(Index)
            VibRNeg(Index) = Math.Abs(.SignedFsvConverted)
            _lblVibR(Index).Text = .SignedFsvConverted.ToString("F1").PadLeft(7)
            tipComm.SetToolTip(_lblVibR(Index), .Info(False))
          End With
        Next

        ' Vibration Q - Component
        For Index As Integer = 0 To Item.Amb.Defined.NumVib - 1
          With .AmbVibQ(Index)
            VibQNeg(Index) = Math.Abs(.SignedFsvConverted)
            _lblVibQ(Index).Text = .SignedFsvConverted.ToString("F1").PadLeft(7)
            tipComm.SetToolTip(_lblVibQ(Index), .Info(False))
          End With
        Next

        ' Vibration
        For Index As Integer = 0 To Item.Amb.Defined.NumVib - 1
          Vib(Index) = .AmbVibration(Index)
          _lblVib(Index).Text = .AmbVibration(Index).ToString("F1").PadLeft(7)
          ' The tooltip shows the unrounded value, while the label shows one decimal.
          tipComm.SetToolTip(_lblVib(Index), .AmbVibration(Index).ToString)
        Next

        ' Vibration Angle
        For Index As Integer = 0 To Item.Amb.Defined.NumVib - 1
          Angle(Index) = .AmbAngle(Index)
          ' Angles are padded to 5 characters instead of 7.
          _lblAngle(Index).Text = .AmbAngle(Index).ToString("F1").PadLeft(5)
          tipComm.SetToolTip(_lblAngle(Index), .AmbAngle(Index).ToString)
        Next

        ' Current
        For Index As Integer = 0 To Item.Amb.Defined.NumAxis - 1
          With .AmbCurrentPlus(Index)
            ' Axis 1 puts its plus current at index 2 and its minus current at index 3. _lblCrnt
            ' and _picCrnt follow the same interleaving.
            Crnt(Index * 2 + 0) = .SignedDivided
            _lblCrnt(Index * 2 + 0).Text = .SignedDivided.ToString("F2")
            tipComm.SetToolTip(_lblCrnt(Index * 2 + 0), .Info(True))
          End With
          With .AmbCurrentMinus(Index)
            Crnt(Index * 2 + 1) = .SignedDivided
            _lblCrnt(Index * 2 + 1).Text = .SignedDivided.ToString("F2")
            tipComm.SetToolTip(_lblCrnt(Index * 2 + 1), .Info(True))
          End With
        Next
        lblCrntSum.Text = .AmbCurrentSum.ToString("F2")
        tipComm.SetToolTip(lblCrntSum, .AmbCurrentSum.ToString)

        ' Speed
        With .AmbSpeed
          Spd = .Hz
          ' The format string has two placeholders, the first shown with one decimal and the
          ' second with none.
          lblSpd.Text = .HzRpm("{0:F1}/{1:F0}")
          tipComm.SetToolTip(lblSpd, .Info)
        End With

        ' Voltage
        With .AmbVoltage
          Volt = .SignedFsvConverted
          lblVolt.Text = .SignedFsvConverted.ToString("F0")
          tipComm.SetToolTip(lblVolt, .Info(False))
        End With

        ' Reserved
        With .AmbReserved(0)
          Rsrvd00 = .SignedDivided
          ' The label shows the raw Signed value, while the bar uses SignedDivided.
          lblRsrvd00.Text = .Signed.ToString
          tipComm.SetToolTip(lblRsrvd00, .InfoSigned(1, 1, 0, 0, 0))
        End With

        With .AmbReserved(1)
          Rsrvd01 = .SignedDivided
          lblRsrvd01.Text = .Signed.ToString
          tipComm.SetToolTip(lblRsrvd01, .InfoSigned(1, 1, 0, 0, 0))
        End With
      End With

      ' Must run after the position and peak labels are updated, since it parses their text.
      DrawPosition()

      ' horizontal bar
      DrawVibrationComponent(Item.Amb.Vib.H)
      DrawVibrationComponent(Item.Amb.Vib.B)

      ' _picVib must not have more entries than Vib, which is sized by NumVib.
      For Index As Integer = 0 To _picVib.Count - 1
        DrawGraphHorizontal(_picVib.Item(Index), Vib(Index), GlobalVariable._Config.AmbMonitor.Vibration)
      Next

      ' _picCrnt must not have more than ten entries, the size of Crnt.
      For Index As Integer = 0 To _picCrnt.Count - 1
        DrawGraphHorizontal(_picCrnt.Item(Index), Crnt(Index), GlobalVariable._Config.AmbMonitor.Current)
      Next

      DrawGraphHorizontal(picSpd, Spd, GlobalVariable._Config.AmbMonitor.Speed)
      DrawGraphHorizontal(picVolt, Volt, GlobalVariable._Config.AmbMonitor.Voltage)
      DrawGraphHorizontal(picRsrvd00, Rsrvd00, GlobalVariable._Config.AmbMonitor.Reserved0)
      DrawGraphHorizontal(picRsrvd01, Rsrvd01, GlobalVariable._Config.AmbMonitor.Reserved1)

      ' デフォルトの背景を設定
      For Index As Integer = 0 To _lblPos.Count - 1
        ' All four label groups take their colour from the Position drawing config, using the
        ' magnitudes saved above.
        _lblPos(Index).BackColor = GlobalVariable._Config.AmbMonitor.Position.DrawingColor(PosNeg(Index), True)
      Next

      For Index As Integer = 0 To _lblPeak.Count - 1
        _lblPeak(Index).BackColor = GlobalVariable._Config.AmbMonitor.Position.DrawingColor(PeakNeg(Index), True)
      Next

      For Index As Integer = 0 To _lblVibR.Count - 1
        _lblVibR(Index).BackColor = GlobalVariable._Config.AmbMonitor.Position.DrawingColor(VibRNeg(Index), True)
      Next

      For Index As Integer = 0 To _lblVibQ.Count - 1
        _lblVibQ(Index).BackColor = GlobalVariable._Config.AmbMonitor.Position.DrawingColor(VibQNeg(Index), True)
      Next
    End If
  End Sub

  ''' <summary>
  ''' The group box Tag supplies the "on" colour. UpdateBitList colours each bit label of the status
  ''' word with it, or with ColorStateOff. The tooltip then shows the box title in brackets followed
  ''' by the signed info.
  ''' </summary>
  Private Sub UpdateIndicationStatus(Index As Integer, Value As Item.Int16Item)
    With Value
      Dim Color As Color = _gbxSt(Index).Tag
      UI.Obj.UpdateBitList(_lblSt(Index), _lblSt(Index).Count, .Int32, Color, UI.Defined.ColorStateOff)
    End With

    ' 状態ボックスのtitle情報を更新
    Dim Info As New System.Text.StringBuilder()
    Info.AppendLine(($"[{_gbxSt(Index).Text}]"))
    Info.AppendLine(Value.InfoSigned(1, 1, 1, 0, 0))
    tipComm.SetToolTip(_gbxSt(Index), Info.ToString)
  End Sub

  Private Class Def
    ''' <summary>
    ''' Fixed at 4. The comment lists what those four status areas are.
    ''' </summary>
    Friend Shared ReadOnly Property NumSt As Integer
      Get
        ' コンポーネントインタロック
        ' nSta1～nSta3ビットエリア と
        ' nSta4～nSta6ビットエリア かつ
        ' 実動フラグ かつ
        ' 拡張モジュール１ありフラグ かつ
        ' 拡張モジュール２ありフラグ
        Return 4
      End Get
    End Property

    Friend Shared ReadOnly Property ColorPos As Color = Color.Blue
    Friend Shared ReadOnly Property ColorPeak As Color = Color.Green

    ''' <summary>
    ''' H draws blue, B green and Z orange. Any other index falls back to the foreground colour.
    ''' </summary>
    Friend Shared ReadOnly Property ColorVib(Index As Integer) As Color
      Get
        Select Case Index
          Case Item.Amb.Vib.H
            Return Color.Blue

          Case Item.Amb.Vib.B
            Return Color.Green

          Case Item.Amb.Vib.Z
            Return Color.Orange

          Case Else
            Return UI.Defined.ColorDrawFore
        End Select
      End Get
    End Property
  End Class

  ''' <summary>
  ''' Draws one plot per vibration index. H and B are 2-D X/Y plots that use labels Index*2 and
  ''' Index*2+1. Z is a vertical-only plot that uses label Index*2. The position marker is drawn
  ''' first, then the peak marker, so the peak is painted on top.
  ''' </summary>
  Private Sub DrawPosition()
    Dim PosFullScale As Single = CType(GlobalVariable._Config.AmbMonitor.Position.ScaleMaximum, Single) ' ポジションセンサフルスケール
    Dim PenBrush As New SolidBrush(UI.Defined.ColorDrawFore)

    ' Three elements, so NumVib must not exceed 3.
    Dim PictureBmp(2) As Bitmap

    Dim Width As Single = 0
    Dim Height As Single = 0
    Dim HalfWidth As Single = 0
    Dim HalfHeight As Single = 0
    Dim PosX As Single = 0
    Dim PosY As Single = 0
    Dim ItemTitle As String = String.Empty

    For Index As Integer = 0 To Item.Amb.Defined.NumVib - 1
      PictureBmp(Index) = New Bitmap(_picPos(Index).Width, _picPos(Index).Height)

      Width = Convert.ToSingle(PictureBmp(Index).Width) - 1
      Height = Convert.ToSingle(PictureBmp(Index).Height) - 1
      ' The centre is shifted one pixel, for example a 101-pixel box gives Width 100 and HalfWidth
      ' 51.
      HalfWidth = Width / 2 + 1
      HalfHeight = Height / 2 + 1

      Using DC As Graphics = Graphics.FromImage(PictureBmp(Index))

        DC.Clear(UI.Defined.ColorDrawBack)

        ' 位置マーカー描画
        Select Case Index
          Case Item.Amb.Vib.H, Item.Amb.Vib.B
            Dim PosXPos As Single = 0
            Dim PosYPos As Single = 0
            ' If either label fails to parse, for example when it is empty, no marker is drawn.
            If (Single.TryParse(_lblPos(Index * 2 + 0).Text, PosXPos) AndAlso Single.TryParse(_lblPos(Index * 2 + 1).Text, PosYPos)) Then
              ' The pixel offset is value / (2*FullScale/100). With FullScale 100 the divisor is
              ' 2, so 40 lands 20 px from the centre and full scale lands 50 px away.
              PosXPos /= (2 * PosFullScale / 100)
              PosYPos /= (2 * PosFullScale / 100)
              Using PosBrush As New SolidBrush(Def.ColorPos)
                ' A 5×5 square is centred on the point. Y is subtracted because screen Y grows
                ' downward.
                DC.FillRectangle(PosBrush, PosXPos + HalfWidth - 2.5F, HalfHeight - PosYPos - 2.5F, 5.0F, 5.0F)
              End Using
            End If
            Dim PosXPeak As Single = 0
            Dim PosYPeak As Single = 0
            If (Single.TryParse(_lblPeak(Index * 2 + 0).Text, PosXPeak) AndAlso Single.TryParse(_lblPeak(Index * 2 + 1).Text, PosYPeak)) Then
              PosXPeak /= (2 * PosFullScale / 100)
              PosYPeak /= (2 * PosFullScale / 100)
              Using PeakBrush As New SolidBrush(Def.ColorPeak)
                DC.FillRectangle(PeakBrush, PosXPeak + HalfWidth - 2.5F, HalfHeight - PosYPeak - 2.5F, 5.0F, 5.0F)
              End Using
            End If
          Case Item.Amb.Vib.Z
            Dim PosYPos As Single = 0
            If Single.TryParse(_lblPos(Index * 2 + 0).Text, PosYPos) Then
              PosYPos /= (2 * PosFullScale / 100)
              Using PosBrush As New SolidBrush(Def.ColorPos)
                DC.FillRectangle(PosBrush, HalfWidth - 2.5F, HalfHeight - PosYPos - 2.5F, 5.0F, 5.0F)
              End Using
            End If
            Dim PosYPeak As Single = 0
            If Single.TryParse(_lblPeak(Index * 2 + 0).Text, PosYPeak) Then
              PosYPeak /= (2 * PosFullScale / 100)
              Using PeakBrush As New SolidBrush(Def.ColorPeak)
                DC.FillRectangle(PeakBrush, HalfWidth - 2.5F, HalfHeight - PosYPeak - 2.5F, 5.0F, 5.0F)
              End Using
            End If
        End Select

        ' 目盛描画
        Using Completion As New Pen(PenBrush, 1)
          Completion.DashStyle = Drawing2D.DashStyle.Dash

          Select Case Index
            Case Item.Amb.Vib.H, Item.Amb.Vib.B
              DC.DrawLine(Completion, HalfWidth, 0, HalfWidth, Height)
              DC.DrawLine(Completion, 0, HalfHeight, Width, HalfHeight)
            Case Item.Amb.Vib.Z
              DC.DrawLine(Completion, 0, HalfHeight, Width, HalfHeight)
          End Select
        End Using

        ' 軸名称描画
        Using ItemFont As New Font(Me.Font.FontFamily, 7)
          Select Case Index
            Case Item.Amb.Vib.H, Item.Amb.Vib.B
              ItemTitle = Item.Amb.Defined.VibTitle(Index)
              PosX = 0
              PosY = 0
              DC.DrawString(ItemTitle, ItemFont, PenBrush, PosX, PosY)

              ItemTitle = "X"
              ' The axis letters sit 12 px in from the right edge at mid-height, and just right of
              ' the vertical centre line at the top.
              PosX = Width - 12
              PosY = HalfHeight
              DC.DrawString(ItemTitle, ItemFont, PenBrush, PosX, PosY)

              ItemTitle = "Y"
              PosX = HalfWidth + 2
              PosY = 0
              DC.DrawString(ItemTitle, ItemFont, PenBrush, PosX, PosY)
            Case Item.Amb.Vib.Z
              ItemTitle = Item.Amb.Defined.VibTitle(Index)
              PosX = 0
              PosY = 0
              DC.DrawString(ItemTitle, ItemFont, PenBrush, PosX, PosY)
          End Select
        End Using

        ' Picturboxに描画内容を反映
        Stp.UI.Obj.ReplaceImage(_picPos(Index), PictureBmp(Index))
      End Using
    Next
    PenBrush.Dispose()
  End Sub

  ''' <summary>
  ''' Draws arrows from the centre along R (horizontal) and Q (vertical), plus their resultant,
  ''' using the same scaling as DrawPosition. Unlike DrawPosition, the centre here is not shifted by
  ''' one pixel.
  ''' </summary>
  Private Sub DrawVibrationComponent(Index As Item.Amb.Vib)
    Dim PosFullScale As Single = CType(GlobalVariable._Config.AmbMonitor.Position.ScaleMaximum, Single) ' 変位センサフルスケール
    Dim PenBrush As New SolidBrush(UI.Defined.ColorDrawFore)

    Dim PictureBmp As Bitmap = New Bitmap(_picComp(Index).Width, _picComp(Index).Height)

    Dim Width As Single = Convert.ToSingle(PictureBmp.Width) - 1
    Dim Height As Single = Convert.ToSingle(PictureBmp.Height) - 1
    Dim HalfWidth As Single = Width / 2
    Dim HalfHeight As Single = Height / 2
    Dim PosX As Single = 0
    Dim PosY As Single = 0
    Dim ItemTitle As String = String.Empty

    Using DC As Graphics = Graphics.FromImage(PictureBmp)

      DC.Clear(UI.Defined.ColorDrawBack)

      ' 成分ベクトル描画
      Using ComponentLine As New Pen(PenBrush, 2)
        ' Overrides the pen colour taken from PenBrush with the per-index vibration colour.
        ComponentLine.Color = Def.ColorVib(Index)
        ComponentLine.EndCap = Drawing2D.LineCap.ArrowAnchor

        Dim PosXR As Single = 0
        Dim PosYQ As Single = 0
        If (Single.TryParse(_lblVibR(Index).Text, PosXR) AndAlso Single.TryParse(_lblVibQ(Index).Text, PosYQ)) Then
          PosXR /= (2 * PosFullScale / 100)
          PosYQ /= (2 * PosFullScale / 100)
          DC.DrawLine(ComponentLine, HalfWidth, HalfHeight, HalfWidth + PosXR, HalfHeight)
          DC.DrawLine(ComponentLine, HalfWidth, HalfHeight, HalfWidth, HalfHeight - PosYQ)
          DC.DrawLine(ComponentLine, HalfWidth, HalfHeight, HalfWidth + PosXR, HalfHeight - PosYQ)
        End If
      End Using

      ' 目盛描画
      Using Completion As New Pen(PenBrush, 1)
        Completion.Color = UI.Defined.ColorDrawFore
        Completion.DashStyle = Drawing2D.DashStyle.Dash
        ' Resets the end cap so the dashed scale lines have no arrowheads.
        Completion.EndCap = Drawing2D.LineCap.Flat

        DC.DrawLine(Completion, HalfWidth, 0, HalfWidth, Height)
        DC.DrawLine(Completion, 0, HalfHeight, Width, HalfHeight)
      End Using

      ' 軸名称描画
      Using ItemFont As New Font(Me.Font.FontFamily, 7)
        ItemTitle = Item.Amb.Defined.VibTitle(Index)
        PosX = 0
        PosY = 0
        DC.DrawString(ItemTitle, ItemFont, PenBrush, PosX, PosY)

        ItemTitle = "r"
        PosX = Width - 12
        PosY = HalfHeight
        DC.DrawString(ItemTitle, ItemFont, PenBrush, PosX, PosY)

        ItemTitle = "q"
        PosX = HalfWidth + 2
        PosY = 0
        DC.DrawString(ItemTitle, ItemFont, PenBrush, PosX, PosY)
      End Using

      ' Picturboxに描画内容を反映
      Stp.UI.Obj.ReplaceImage(_picComp(Index), PictureBmp)

    End Using
    PenBrush.Dispose()
  End Sub

  ''' <summary>
  ''' Fills a bar from the left edge up to the value's position, then overlays dashed division lines
  ''' and the end labels.
  ''' </summary>
  Private Sub DrawGraphHorizontal(picObj As PictureBox, Value As Double, Config As UI.DrawingConfig)
    Dim PenBrush As New SolidBrush(UI.Defined.ColorDrawFore)

    Dim ScaleOffset As Single = CSng(Config.ScaleOffset)
    Dim ScaleMin As Single = Config.ScaleMinimum
    Dim ScaleMax As Single = Config.ScaleMaximum
    ' A zero range is replaced by 1 to avoid dividing by zero.
    Dim Scale As Single = If(ScaleMax - ScaleMin = 0, 1, ScaleMax - ScaleMin)

    Dim PictureBmp As Bitmap = New Bitmap(picObj.Width, picObj.Height)
    Dim PictureWidth As Single = Convert.ToSingle(PictureBmp.Width) - 1
    Dim PictureHeight As Single = Convert.ToSingle(PictureBmp.Height) - 1
    ' Pixels per unit. With a 201-px box (width 200), offset 10 and a 0–50 range: (200-25)/50 =
    ' 3.5, so the value 20 gives PosX = 10 + 20*3.5 = 80.
    Dim PictureScale As Single = (PictureWidth - ScaleOffset * 2.5F) / Scale

    Dim PosX As Single = 0
    Dim ValueTitle As String = String.Empty

    Using DC As Graphics = Graphics.FromImage(PictureBmp)
      DC.Clear(UI.Defined.ColorDrawBack)

      ' 描画範囲内でのX座標
      PosX = ScaleOffset + (Convert.ToSingle(Value) - ScaleMin) * PictureScale
      ' Passed with the bounds ScaleOffset-1 and PictureWidth+1 before it becomes the bar width.
      PosX = Defined.Method.AdjustMinMax(PosX, ScaleOffset - 1, PictureWidth + 1, False)

      ' 矩形描画
      Using BarBrush As New SolidBrush(Config.DrawingColor(Value, True))
        DC.FillRectangle(BarBrush, 0, 0, PosX, PictureHeight)
      End Using

      ' 目盛描画
      Using ScaleDash As New Pen(UI.Defined.ColorScaleDash, 1)
        ScaleDash.DashStyle = Drawing2D.DashStyle.Dash

        ' With ScaleLargeDivided 4, lines fall at 1/4, 2/4 and 3/4 of the full width. They ignore
        ' ScaleOffset, so they need not line up with value positions.
        For LineIndex As Integer = 1 To Convert.ToInt32(Config.ScaleLargeDivided) - 1
          PosX = PictureWidth * Convert.ToSingle(LineIndex) / Convert.ToSingle(Config.ScaleLargeDivided)
          DC.DrawLine(ScaleDash, PosX, 0, PosX, PictureHeight)
        Next
      End Using

      ' 設定範囲最大最小値を描画
      Using ValueFont As New Font(Me.Font.FontFamily, 7)

        ' The left label is always "0.0", whatever ScaleMinimum is.
        ValueTitle = "0.0"
        PosX = 0
        DC.DrawString(ValueTitle, ValueFont, PenBrush, PosX, 3)

        ValueTitle = ScaleMax.ToString("F1")
        ' MeasureString right-aligns the maximum label 3 px from the edge.
        PosX = PictureWidth - DC.MeasureString(ValueTitle, ValueFont).Width - 3
        DC.DrawString(ValueTitle, ValueFont, PenBrush, PosX, 3)
      End Using
    End Using

    ' Picturboxに描画内容を反映
    Stp.UI.Obj.ReplaceImage(picObj, PictureBmp)
    PenBrush.Dispose()
  End Sub

#End Region

End Class

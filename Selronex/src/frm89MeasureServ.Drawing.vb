' Turns the latest supervisory data into on-screen indicators for the measurement form. The
' RunInfo89 bit words become On/Off labels, and the values in _Crnt.Indication become bitmaps:
' speed and horizontal bars, the bearing-current bars, angle dials and a DIP-switch picture. The
' enums index the parallel tables _picValue, _DrwConf, _lblSt and Indication. The scale routines
' and the graph routines map a value to pixels with the same offset and span formula, so bars end
' exactly on the ticks. Each drawing routine builds a new bitmap, draws on it and hands it to
' Stp.UI.Obj.ReplaceImage; every routine except the two scale routines and the DIP-switch routine
' first checks _Dialog.Activated.
Imports Selronex.Stp.UI, Selronex.Stp.UI.Defined
Imports Selronex.Stp.Defined.Text, Selronex.Stp.Defined.Method
Imports N1I = Selronex.Stp.Item

Partial Public Class frm89MeasureServ
  Inherits System.Windows.Forms.Form

  ' Value
  ' Config
  ''' <summary>
  ''' The order is relied on. Drawing code reaches neighbours by offset, as SpdMtr + 1 for SpdAmb
  ''' and AmbCrntXhP + ix for the current bars, and Values sizes Indication from the member count.
  ''' </summary>
  Private Enum ItemIndex
    SpdMtr
    SpdAmb
    LinkVoltMtr
    LinkVoltAmb
    LinkCrnt
    LinkPwr
    PhCrntU
    PhCrntV
    PhCrntW
    TempMtr
    TempCtrl
    TempBase
    AmbVibH
    AmbVibB
    AmbVibZ
    AmbAngleH
    AmbAngleB
    AmbAngleZ
    AmbCrntXhP
    AmbCrntXhM
    AmbCrntYhP
    AmbCrntYhM
    AmbCrntXbP
    AmbCrntXbM
    AmbCrntYbP
    AmbCrntYbM
    AmbCrntZP
    AmbCrntZM
    AmbPosXh
    AmbPosYh
    AmbPosXb
    AmbPosYb
    AmbPosZ
    AmbPeakXh
    AmbPeakYh
    AmbPeakXb
    AmbPeakYb
    AmbPeakZ
    DmgTd
    DmgAir
    RunPump
    RunCtrl
    AmbCrntSum
  End Enum
  ''' <summary>
  ''' Selects a label group in _lblSt; in the update routines below, item i of a group shows bit i
  ''' of one RunInfo89 word.
  ''' </summary>
  Private Enum StateGroupIndex
    LedOut
    RemOut
    RemIn
    OptIn
  End Enum

  Private Enum ProcIndex
    None
    Init
    WritePumpCmd
    WriteOpPort
    WriteSpdSel
  End Enum

  ''' <summary>
  ''' The member count of this enum, three, is passed to the Initialization base in Values.New, one
  ''' slot per value kind.
  ''' </summary>
  Private Enum ValueIndex
    Threshold
    PumpSt
    RunInfo
  End Enum
  Private Enum MenuOptIndex
    Init
    Sep0
    PumpCmd
    OpPort
    SpdSel
    Sep1
    Angle
  End Enum
  Private Enum MenuLogIndex
    Start
    [Stop]
    Folder
    Conf
  End Enum

  ''' <summary>
  ''' Holds the latest decoded protocol objects together with one Double per ItemIndex, which the
  ''' drawing routines read through _Crnt.Indication.
  ''' </summary>
  Private Class Values
    Inherits Initialization

    Friend Threshold As Stp.Protocol.N1.Threshold89
    Friend PumpSt As Stp.Protocol.Char.ModFonctWithWarning
    Friend RunInfo As Stp.Protocol.N1.RunInfo89
    ''' <summary>
    ''' Indexed by ItemIndex; the drawing routines read neighbouring items by adding an offset to
    ''' the first index, so the array length must match the ItemIndex member count.
    ''' </summary>
    Friend Indication() As Double

    ''' <summary>
    ''' The drawing configuration of each graph, by the ItemIndex of the label it colours. Position
    ''' and peak of one axis share the thresholds of that axis.
    ''' </summary>
    Friend Enum ValuesType
      ''' <summary>
      ''' AmbAngleH, AmbAngleB, AmbAngleZ, RunCtrl and AmbCrntSum have no member here.
      ''' </summary>
      SpeedHz = ItemIndex.SpdMtr
      SpeedDrv = ItemIndex.SpdAmb
      VoltageDC = ItemIndex.LinkVoltMtr
      VoltageDCAvg = ItemIndex.LinkVoltAmb
      CurrentDCAvg = ItemIndex.LinkCrnt
      Power = ItemIndex.LinkPwr
      Current24V = ItemIndex.PhCrntU
      Current30V = ItemIndex.PhCrntV
      Current48V = ItemIndex.PhCrntW
      TempMotr = ItemIndex.TempMtr
      TempVoCt = ItemIndex.TempCtrl
      TempBase = ItemIndex.TempBase
      DspXAvg = ItemIndex.AmbVibH
      DspYAvg = ItemIndex.AmbVibB
      DspZAvg = ItemIndex.AmbVibZ
      CurMagRadX1a = ItemIndex.AmbCrntXhP
      CurMagRadX1b = ItemIndex.AmbCrntXhM
      CurMagRadX2a = ItemIndex.AmbCrntYhP
      CurMagRadX2b = ItemIndex.AmbCrntYhM
      CurMagRadYa = ItemIndex.AmbCrntXbP
      CurMagRadYb = ItemIndex.AmbCrntXbM
      CurMagRadZa = ItemIndex.AmbCrntYbP
      CurMagRadZb = ItemIndex.AmbCrntYbM
      CurMagAxai = ItemIndex.AmbCrntZP
      CurMagAxab = ItemIndex.AmbCrntZM
      PosXAvg = ItemIndex.AmbPosXh
      PosYAvg = ItemIndex.AmbPeakXh
      SenBitXa = ItemIndex.AmbPosYh
      SenBitXb = ItemIndex.AmbPeakYh
      SenBitYa = ItemIndex.AmbPosXb
      SenBitYb = ItemIndex.AmbPeakXb
      SenBitZa = ItemIndex.AmbPosYb
      SenBitZb = ItemIndex.AmbPeakYb
      SenBitAxai = ItemIndex.AmbPosZ
      SenBitAxab = ItemIndex.AmbPeakZ
      BrnTempZero = ItemIndex.DmgTd
      BrnTempPara = ItemIndex.DmgAir
      RemCntDsp = ItemIndex.RunPump
    End Enum

    Friend Sub New()
      ' Sizes the base from the ValueIndex count before Indication is allocated, because
      ' Initialize below clears Indication and needs the array to exist.
      MyBase.New(System.Enum.GetValues(GetType(ValueIndex)).Length)
      ' Indication is Nothing at this point, so Array.Resize creates a 43-element array, one per
      ' ItemIndex member.
      Array.Resize(Indication, System.Enum.GetValues(GetType(ItemIndex)).Length)
      Me.Initialize()
    End Sub
    ''' <summary>
    ''' With KeepValues True, the three protocol objects stay as they are and only the base state
    ''' and the indication numbers are reset.
    ''' </summary>
    Friend Overloads Sub Initialize(Optional ByVal KeepValues As Boolean = False)
      MyBase.Initialize()
      If Not KeepValues Then
        Threshold = New Stp.Protocol.N1.Threshold89
        PumpSt = New Stp.Protocol.Char.ModFonctWithWarning
        RunInfo = New Stp.Protocol.N1.RunInfo89
      End If
      ' Runs on both paths, so every indication returns to zero while the array keeps its length.
      Array.Clear(Indication, 0, Indication.Length)
    End Sub
  End Class

  ''' <summary>
  ''' A label with Nothing in its slot is skipped, so a group may have gaps without breaking the bit
  ''' numbering.
  ''' </summary>
  Private Sub UpdateIndicationRemoteOutput(ByVal Value As Stp.Protocol.N1.RunInfo89)

    If _Dialog.Activated Then
      Dim col As New Color
      Dim txt As String = String.Empty
      For i As Integer = 0 To _lblSt(StateGroupIndex.RemOut).Count - 1
        If _lblSt(StateGroupIndex.RemOut).Item(i) IsNot Nothing Then
          ' The sense is inverted for remote outputs: a 0 bit shows On in the normal colour and a
          ' 1 bit shows Off. For example, 5 (binary 101) gives label 0 Off, label 1 On and label 2
          ' Off.
          If (CType(Value.SpvRemoteOutput, N1I.IntItem).Int32 >> i And 1) = 0 Then
            col = ColorStateNormal(False)
            txt = [On]
          Else
            col = ColorStateOff
            txt = Off
          End If
          With _lblSt(StateGroupIndex.RemOut).Item(i)
            .BackColor = col
            .Text = txt
          End With
        End If
      Next
      ' The whole word is also put in the group box tooltip, so the raw value can be read even for
      ' bits that have no label.
      tipComm.SetToolTip(gbxIoOut, Value.SpvRemoteOutput.InfoUnsigned(1, 1, 1, 0, 0))
    End If

  End Sub

  ''' <summary>
  ''' Same loop as the remote outputs, but a 1 bit means On here.
  ''' </summary>
  Private Sub UpdateIndicationRemoteInput(ByVal Value As Stp.Protocol.N1.RunInfo89)

    If _Dialog.Activated Then
      Dim col As New Color
      Dim txt As String = String.Empty
      For i As Integer = 0 To _lblSt(StateGroupIndex.RemIn).Count - 1
        If _lblSt(StateGroupIndex.RemIn).Item(i) IsNot Nothing Then
          If (CType(Value.SpvRemoteInput, N1I.IntItem).Int32 >> i And 1) = 1 Then
            col = ColorStateNormal(False)
            txt = [On]
          Else
            col = ColorStateOff
            txt = Off
          End If
          With _lblSt(StateGroupIndex.RemIn).Item(i)
            .BackColor = col
            .Text = txt
          End With
        End If
      Next
      tipComm.SetToolTip(gbxIoIn, Value.SpvRemoteInput.InfoUnsigned(1, 1, 1, 0, 0))
    End If

  End Sub

  ''' <summary>
  ''' Same as the remote inputs, for the option-input word and the OptIn label group; a 1 bit shows
  ''' On.
  ''' </summary>
  Private Sub UpdateIndicationOptionInput(ByVal Value As Stp.Protocol.N1.RunInfo89)

    If _Dialog.Activated Then
      Dim col As New Color
      Dim txt As String = String.Empty
      For i As Integer = 0 To _lblSt(StateGroupIndex.OptIn).Count - 1
        If _lblSt(StateGroupIndex.OptIn).Item(i) IsNot Nothing Then
          If (CType(Value.SpvOptionInput, N1I.IntItem).Int32 >> i And 1) = 1 Then
            col = ColorStateNormal(False)
            txt = [On]
          Else
            col = ColorStateOff
            txt = Off
          End If
          With _lblSt(StateGroupIndex.OptIn).Item(i)
            .BackColor = col
            .Text = txt
          End With
        End If
      Next
      tipComm.SetToolTip(gbxOptIn, Value.SpvOptionInput.InfoUnsigned(1, 1, 1, 0, 0))
    End If

  End Sub

  ''' <summary>
  ''' Draws the vertical tick ruler that sits beside the speed bars, with ticks on the right edge
  ''' counted up from the bottom. The value span covers the height less 2.5 offsets: the minimum
  ''' lies one offset above the bottom and the maximum 1.5 offsets below the top.
  ''' </summary>
  Private Sub DrawScaleSpeed(ByVal picObj As PictureBox, ByVal Config As DrawingConfig, ByVal WithNumber As Boolean)

    Dim sngOffset As Single = CSng(Config.ScaleOffset)
    Dim sngMin As Single = CSng(Config.ScaleMinimum)
    Dim sngMax As Single = CSng(Config.ScaleMaximum)
    Dim sngUnitS As Single = CSng(Config.ScaleSmallDivided)
    Dim sngUnitL As Single = CSng(Config.ScaleLargeDivided)
    ' A zero span becomes 1, so the pixels-per-unit divisions below never divide by zero.
    Dim sngDelta As Single = If(sngMax - sngMin = 0, 1, sngMax - sngMin) ' 0 Divide Error Escape
    Dim bmp As New Bitmap(picObj.Width, picObj.Height)
    Dim sngWidth As Single = CSng(bmp.Width) - 1
    Dim sngHeight As Single = CSng(bmp.Height) - 1
    ' Pixels between small ticks. For example, a 101-pixel bitmap (sngHeight 100) with offset 4,
    ' range 0 to 100 and small division 10 gives (100 - 10) * 10 / 100 = 9, so the tick for 50 (i
    ' = 5) lands at y = 100 - (4 + 45) = 51.
    Dim sngUnit As Single = (sngHeight - sngOffset * 2.5F) * sngUnitS / sngDelta
    Dim i As Single = 0
    Dim sngX1 As Single = 0
    Dim sngX2 As Single = 0
    Dim sngY As Single = 0
    Dim sngH As Single = 0
    Dim sngW As Single = 0
    Dim s As String = String.Empty
    Using g As Graphics = Graphics.FromImage(bmp)
      g.Clear(Control.DefaultBackColor)
      Using p As New Pen(ColorScaleLine, 1)
        i = 0
        ' i counts the ticks, so a tick's position comes from i times sngUnit and not from vdbl;
        ' DrawGraphSpeed repeats this loop to place its grid lines at the same heights.
        For vdbl As Single = sngMin To sngMax Step sngUnitS
          ' A long tick (6 px) is drawn where the value is a multiple of the large division
          ' counted from zero, not from the minimum; other ticks are 3 px long.
          sngX2 = If(vdbl Mod sngUnitL = 0, 6, 3)
          sngX2 = sngWidth - sngX2
          sngY = sngOffset + sngUnit * i
          sngY = sngHeight - sngY
          g.DrawLine(p, sngX2, sngY, sngWidth, sngY)
          i += 1
        Next
      End Using
      If WithNumber Then
        Using fnt As New Font(Me.Font.FontFamily, 7)
          Using sb As New SolidBrush(ColorScaleStrings)
            i = 0
            For vdbl As Single = sngMin To sngMax Step sngUnitS
              If vdbl Mod sngUnitL = 0 Then
                s = vdbl.ToString
                With g.MeasureString(s, fnt)
                  sngW = .Width
                  ' Half the text height, so that the label is centred vertically on its tick.
                  sngH = .Height / 2     ' Because : sH
                End With
                sngX1 = sngWidth - (8 + sngW)  ' Right side
                sngY = sngHeight - (sngOffset + sngUnit * i + sngH)
                ' When the label's centre line falls below the bottom edge, the label is moved up
                ' by its full text height plus its distance from the bottom.
                sngY = If(sngY + sngH > sngHeight, sngY - (sngHeight - sngY + sngH * 2), sngY)
                g.DrawString(s, fnt, sb, sngX1, sngY)
              End If
              i += 1
            Next
          End Using
        End Using
      End If
    End Using
    Stp.UI.Obj.ReplaceImage(picObj, bmp)

  End Sub

  ''' <summary>
  ''' Horizontal counterpart of DrawScaleSpeed: ticks hang down from the top edge, starting one
  ''' offset from the left, and numbers sit below them at y = 7.
  ''' </summary>
  Private Sub DrawScaleHorizontal(ByVal picObj As PictureBox, ByVal Config As DrawingConfig, ByVal WithNumber As Boolean)

    Dim sngOffset As Single = CSng(Config.ScaleOffset)
    Dim sngMin As Single = CSng(Config.ScaleMinimum)
    Dim sngMax As Single = CSng(Config.ScaleMaximum)
    Dim sngUnitS As Single = CSng(Config.ScaleSmallDivided)
    Dim sngUnitL As Single = CSng(Config.ScaleLargeDivided)
    Dim sngDelta As Single = If(sngMax - sngMin = 0, 1, sngMax - sngMin) ' 0 Divide Error Escape
    Dim bmp As New Bitmap(picObj.Width, picObj.Height)
    Dim sngHeight As Single = CSng(bmp.Height)
    Dim sngWidth As Single = CSng(bmp.Width) - 1
    ' Same span rule as the vertical scale, applied to the width. DrawGraphHorizontal uses the
    ' same span, so its bar ends align with these ticks.
    Dim sngUnit As Single = (sngWidth - sngOffset * 2.5F) * sngUnitS / sngDelta
    Dim j As Single = 0
    Dim sngX As Single = 0
    Dim sngY1 As Single = 0
    Dim sngY2 As Single = 0
    Dim sngW As Single = 0
    Dim s As String = String.Empty
    Using g As Graphics = Graphics.FromImage(bmp)
      g.Clear(Control.DefaultBackColor)
      Using p As New Pen(ColorScaleLine, 1)
        j = 0
        For vdbl As Single = sngMin To sngMax Step sngUnitS
          sngX = sngOffset + sngUnit * j
          ' Long ticks are 5 px and short ticks 2 px, chosen by the same
          ' multiple-of-large-division test as the vertical scale.
          sngY2 = If(vdbl Mod sngUnitL = 0, 5, 2)
          g.DrawLine(p, sngX, 0, sngX, sngY2)
          j += 1
        Next
      End Using
      If WithNumber Then
        Using fnt As New Font(Me.Font.FontFamily, 7)
          Using sb As New SolidBrush(ColorScaleStrings)
            j = 0
            For vdbl As Single = sngMin To sngMax Step sngUnitS
              If vdbl Mod sngUnitL = 0 Then
                s = vdbl.ToString
                sngW = g.MeasureString(s, fnt).Width
                ' Centres the number under its tick.
                sngX = sngOffset + sngUnit * j - sngW / 2   ' Centering
                ' A number that would run past the right edge is pushed left so that it ends at
                ' the edge.
                sngX = If(sngX + sngW > sngWidth, sngWidth - sngW, sngX)
                sngY1 = 7
                g.DrawString(s, fnt, sb, sngX, sngY1)
              End If
              j += 1
            Next
          End Using
        End Using
      End If
    End Using
    Stp.UI.Obj.ReplaceImage(picObj, bmp)

  End Sub

  ''' <summary>
  ''' Draws two vertical bars in one picture, motor speed on the left half and the speed from the
  ''' SpdAmb item on the right half, over dashed grid lines placed like the DrawScaleSpeed ticks.
  ''' </summary>
  Private Sub DrawGraphSpeed()

    If _Dialog.Activated Then
      Dim pic As PictureBox = _picValue(ItemIndex.SpdMtr)
      Dim cfg As DrawingConfig = _DrwConf(ItemIndex.SpdMtr)
      Dim sng As Single = 0   ' blank
      Dim sngOffset As Single = CSng(cfg.ScaleOffset)
      Dim sngMin As Single = CSng(cfg.ScaleMinimum)
      Dim sngMax As Single = CSng(cfg.ScaleMaximum)
      Dim sngUnitS As Single = CSng(cfg.ScaleSmallDivided)
      Dim sngDelta As Single = If(sngMax - sngMin = 0, 1, sngMax - sngMin) ' 0 Divide Error Escape
      Dim bmp As New Bitmap(pic.Width, pic.Height)
      Dim sngWidth As Single = CSng(bmp.Width - 1)
      Dim sngHeight As Single = CSng(bmp.Height - 1)
      ' sngUnit spaces the grid lines one small division apart, while sngUnitP is pixels per unit
      ' of value and is used to size the bars.
      Dim sngUnit As Single = (sngHeight - sngOffset * 2.5F) * sngUnitS / sngDelta
      Dim sngUnitP As Single = (sngHeight - sngOffset * 2.5F) / sngDelta
      Dim i As Single = 0
      Dim sngX1 As Single = 0
      Dim sngX2 As Single = 0
      Dim sngY As Single = 0
      Dim sngH As Single = 0
      Dim sngW As Single = 0
      Dim s As String = String.Empty
      Using g As Graphics = Graphics.FromImage(bmp)
        g.Clear(ColorDrawBack)
        Using p As New Pen(ColorScaleDash, 1)
          p.DashStyle = Drawing2D.DashStyle.Dash
          i = 0
          For vdbl As Single = sngMin To sngMax Step sngUnitS
            sngY = sngHeight - (sngOffset + sngUnit * i)
            g.DrawLine(p, 0, sngY, sngWidth, sngY)
            i += 1
          Next
        End Using
        ' Data
        For ix As Integer = 0 To 1
          ' SpdAmb is reached as SpdMtr + 1. Each bar takes its colour from its own config, but
          ' both bars use the minimum and span of SpdMtr's config, read above.
          cfg = _DrwConf(ItemIndex.SpdMtr + ix)
          sng = CSng(_Crnt.Indication(ItemIndex.SpdMtr + ix))
          sngX1 = sngWidth / 2 * CSng(ix)
          sngX2 = sngWidth / 2 * CSng(ix + 1)
          ' Bar height in pixels. With the numbers from DrawScaleSpeed, a value of 50 gives 4 + 50
          ' * 0.9 = 49, so the bar top is at 100 - 49 = 51, level with the 50 tick.
          sngY = sngOffset + (sng - sngMin) * sngUnitP
          ' The height is passed to AdjustMinMax with the bounds offset - 1 and height + 1.
          sngY = AdjustMinMax(sngY, sngOffset - 1, sngHeight + 1, False)
          Using bc As New SolidBrush(cfg.DrawingColor(sng, True))
            ' The rectangle is anchored at the bottom: its top is sngHeight - sngY and its height
            ' is sngY.
            g.FillRectangle(bc, sngX1, sngHeight - sngY, sngX2, sngY)
          End Using
        Next
      End Using
      Stp.UI.Obj.ReplaceImage(pic, bmp)
    End If

  End Sub

  ''' <summary>
  ''' Draws one bar growing from the left edge for any single value, coloured by the config's
  ''' DrawingColor for that value.
  ''' </summary>
  Private Sub DrawGraphHorizontal(ByVal picObj As PictureBox, ByVal Value As Double, ByVal Config As DrawingConfig)

    If _Dialog.Activated Then
      Dim sngOffset As Single = CSng(Config.ScaleOffset)
      Dim sngMin As Single = CSng(Config.ScaleMinimum)
      Dim sngMax As Single = CSng(Config.ScaleMaximum)
      Dim sngDelta As Single = If(sngMax - sngMin = 0, 1, sngMax - sngMin) ' 0 Divide Error Escape
      Dim bmp As New Bitmap(picObj.Width, picObj.Height)
      Dim sngHeight As Single = CSng(bmp.Height) - 1
      Dim sngWidth As Single = CSng(bmp.Width) - 1
      Dim sngUnit As Single = (sngWidth - sngOffset * 2.5F) / sngDelta
      Dim sngX As Single = 0
      Using g As Graphics = Graphics.FromImage(bmp)
        g.Clear(ColorDrawBack)
        ' With width 100, offset 4 and range 0 to 100, a value of 25 gives x = 4 + 25 * 0.9 =
        ' 26.5, the same position as a 25 tick from DrawScaleHorizontal.
        sngX = sngOffset + (CSng(Value) - sngMin) * sngUnit
        sngX = AdjustMinMax(sngX, sngOffset - 1, sngWidth + 1, False)
        Using bc As New SolidBrush(Config.DrawingColor(Value, True))
          g.FillRectangle(bc, 0, 0, sngX, sngHeight)
        End Using
      End Using
      Stp.UI.Obj.ReplaceImage(picObj, bmp)
    End If

  End Sub

  ''' <summary>
  ''' Draws all the bearing-current bars as stacked horizontal bars in the picture of AmbCrntXhP.
  ''' The dashed vertical grid comes from AmbCrntXhP's config alone.
  ''' </summary>
  Private Sub DrawGraphAmbCurrent()

    If _Dialog.Activated Then
      Dim pic As PictureBox = _picValue(ItemIndex.AmbCrntXhP)
      Dim cfg As DrawingConfig = _DrwConf(ItemIndex.AmbCrntXhP)
      Dim sng As Single = 0   ' blank
      Dim sngOffset As Single = CSng(cfg.ScaleOffset)
      Dim sngMin As Single = CSng(cfg.ScaleMinimum)
      Dim sngMax As Single = CSng(cfg.ScaleMaximum)
      Dim sngUnitS As Single = CSng(cfg.ScaleSmallDivided)
      Dim sngDelta As Single = If(sngMax - sngMin = 0, 1, sngMax - sngMin) ' 0 Divide Error Escape
      Dim bmp As New Bitmap(pic.Width, pic.Height)
      Dim sngHeight As Single = CSng(bmp.Height) - 1
      Dim sngWidth As Single = CSng(bmp.Width) - 1
      ' The grid uses AmbCrntXhP's offset and range; the loop below keeps that offset but
      ' recomputes the range for each bar.
      Dim sngUnit As Single = (sngWidth - sngOffset * 2.5F) * sngUnitS / sngDelta
      Dim sngUnitP As Single = (sngWidth - sngOffset * 2.5F) / sngDelta
      Dim i As Single = 0
      Dim sngX As Single = 0
      Dim sngY As Single = 0
      Dim sngH As Single = 0
      Dim sngW As Single = 0
      Dim s As String = String.Empty
      Using g As Graphics = Graphics.FromImage(bmp)
        g.Clear(ColorDrawBack)
        Using p As New Pen(ColorScaleDash, 1)
          p.DashStyle = Drawing2D.DashStyle.Dash
          i = 0
          For vdbl As Single = sngMin To sngMax Step sngUnitS
            sngX = sngOffset + sngUnit * i
            g.DrawLine(p, sngX, 0, sngX, sngHeight)
            i += 1
          Next
        End Using
        i = 0
        ' Bars follow ItemIndex order from AmbCrntXhP (XhP, XhM, YhP and so on), so this count
        ' must not run past the ten current members into the position items.
        For ix As Integer = 0 To Stp.Item.Amb.Defined.NumAxis * 2 - 1
          cfg = _DrwConf(ItemIndex.AmbCrntXhP + ix)
          sngMin = CSng(cfg.ScaleMinimum)
          sngMax = CSng(cfg.ScaleMaximum)
          sngDelta = If(sngMax - sngMin = 0, 1, sngMax - sngMin) ' 0 Divide Error Escape
          ' Each bar is scaled by its own minimum and maximum, so bars with different ranges can
          ' share the picture.
          sngUnitP = (sngWidth - sngOffset * 2.5F) / sngDelta
          sng = CSng(_Crnt.Indication(ItemIndex.AmbCrntXhP + ix))
          sngX = sngOffset + (sng - sngMin) * sngUnitP
          sngX = AdjustMinMax(sngX, sngOffset - 1, sngWidth + 1, False)
          ' Rows are 20 px apart and each bar is 15 px tall; for example, the third bar (i = 2)
          ' covers y 41.5 to 56.5.
          sngY = 1.5F + 20 * i
          Using bc As New SolidBrush(cfg.DrawingColor(sng, True))
            g.FillRectangle(bc, 0, sngY, sngX, 15)
          End Using
          i += 1
        Next
      End Using
      Stp.UI.Obj.ReplaceImage(pic, bmp)
    End If

  End Sub

  ''' <summary>
  ''' Draws a dial with a dashed cross and a 100 px needle from the centre at the angle stored for
  ''' Index. Is360 selects 0..360 labels instead of +/-90 labels. A title is written only for H and
  ''' B; any other index gets an empty title.
  ''' </summary>
  Private Sub DrawGraphAmbAngle(ByVal Index As ItemIndex, ByVal Is360 As Boolean)

    If _Dialog.Activated Then
      Dim bmp As New Bitmap(_picValue(Index).Width, _picValue(Index).Height)
      Dim sngWidth As Single = CSng(bmp.Width) - 1
      Dim sngHeight As Single = CSng(bmp.Height) - 1
      Dim sngX As Single = sngWidth / 2
      Dim sngY As Single = sngHeight / 2
      Dim vdbl As Double = _Crnt.Indication(Index)
      ' An angle above 180 is brought into the -180..180 range when Is360 is set; for example, 270
      ' becomes -90.
      If Is360 AndAlso vdbl > 180 Then
        vdbl -= 360
      End If
      Using g As Graphics = Graphics.FromImage(bmp)
        g.Clear(ColorDrawBack)
        Using p As New Pen(ColorScaleDash, 1)
          p.DashStyle = Drawing2D.DashStyle.Dash
          g.DrawLine(p, 0, sngY, sngWidth, sngY)
          g.DrawLine(p, sngX, 0, sngX, sngHeight)
        End Using
        Dim s As String = String.Empty
        Select Case Index
          Case ItemIndex.AmbAngleH : s = Stp.Item.Amb.Defined.VibTitle(Stp.Item.Amb.Vib.H)
          Case ItemIndex.AmbAngleB : s = Stp.Item.Amb.Defined.VibTitle(Stp.Item.Amb.Vib.B)
        End Select
        Using fnt As New Font(Me.Font.FontFamily, 7)
          Using sb As New SolidBrush(ColorScaleStrings)
            g.DrawString(s, fnt, sb, 0, 0)
            ' The labels sit at fixed pixel positions, so they suit the size the picture is laid
            ' out with, not any picture size.
            g.DrawString("0", fnt, sb, 52, sngY)
            g.DrawString("180", fnt, sb, 0, 20)
            If Is360 Then
              g.DrawString("90", fnt, sb, sngX, 0)
              g.DrawString("270", fnt, sb, 14, 48)
            Else
              g.DrawString("+90", fnt, sb, sngX, 0)
              g.DrawString("-90", fnt, sb, 14, 48)
            End If
          End Using
        End Using
        ' The text is drawn first, in untranslated coordinates; the needle is drawn after the
        ' origin moves to the centre, so it can start at 0, 0.
        g.TranslateTransform(sngX, sngY)
        Using p As New Pen(ColorNormal(True), 2)
          p.DashStyle = Drawing2D.DashStyle.Solid
          ' Screen y grows downward, so the sine is negated to put +90 at the top. For example, 90
          ' gives a needle end at (0, -100), straight up, and 180 gives (-100, 0), left.
          Dim sngA As Single = CSng(100.0F * Math.Cos(vdbl * Math.PI / 180.0F))
          Dim sngB As Single = CSng(-100.0F * Math.Sin(vdbl * Math.PI / 180.0F))
          g.DrawLine(p, 0, 0, sngA, sngB)
        End Using
      End Using
      Stp.UI.Obj.ReplaceImage(_picValue(Index), bmp)
    End If

  End Sub

  ''' <summary>
  ''' Draws an eight-position DIP switch. Cells 1 to 3 are crossed out, and bits 3 to 7 of the
  ''' hardware switch word move the knobs in cells 4 to 8.
  ''' </summary>
  Private Sub DrawHardwareDipswitch(ByVal Value As Stp.Protocol.N1.RunInfo89)

    ' The picture is redrawn only when the group box tooltip text differs from the hex text of the
    ' current value, so an unchanged switch word costs no drawing.
    If tipComm.GetToolTip(gbxDsw) <> CType(Value.SpvHwDswInput, N1I.IntItem).HexWith0x Then
      Dim bmp As New Bitmap(picDsw.Width, picDsw.Height)
      Dim sngX As Single = 0
      Dim sngY As Single = 0
      Dim s As String = String.Empty
      Using g As Graphics = Graphics.FromImage(bmp)
        g.Clear(Control.DefaultBackColor)
        Using p As New Pen(ColorScaleLine, 1)
          g.DrawLine(p, 30, 15, 110, 15)
          g.DrawLine(p, 30, 40, 110, 40)
          For ix As Integer = 0 To 8
            sngX = 30 + 10 * ix
            g.DrawLine(p, sngX, 15, sngX, 40)
          Next
        End Using
        Using fnt As New Font(Me.Font.FontFamily, 7)
          Using sb As New SolidBrush(Color.Black)
            s = [On] : g.DrawString(s, fnt, sb, 5, 15)
            s = Off : g.DrawString(s, fnt, sb, 5, 27)
            For i As Integer = 0 To 7
              s = (i + 1).ToString
              g.DrawString(s, fnt, sb, (30 + 10 * i), 0)
            Next
          End Using
        End Using
        Using p As New Pen(ColorScaleLine, 1)
          ' Cells 0 to 2, which hold no knob, get an X across them.
          For i As Integer = 0 To 2
            sngX = 30 + 10 * i
            g.DrawLine(p, sngX, 15, sngX + 10, 40)
            g.DrawLine(p, sngX, 40, sngX + 10, 15)
          Next
        End Using
        Using p As New Pen(ColorNormal(True), 9)
          For shtIx As Integer = 3 To 7 ' 右側3つは使用しない
            ' A 1 bit puts the knob in the upper On half (y 22) and a 0 bit puts it in the lower
            ' Off half (y 33). For example, 0x28 sets bits 3 and 5, which raises switches 4 and 6.
            sngY = If((CType(Value.SpvHwDswInput, N1I.IntItem).Int32 >> shtIx And 1) = 1, 22, 33)
            sngX = 30 + 10 * shtIx
            g.DrawLine(p, sngX + 3, sngY, sngX + 8, sngY)
          Next
        End Using

      End Using
      Stp.UI.Obj.ReplaceImage(picDsw, bmp)
    End If

  End Sub
End Class

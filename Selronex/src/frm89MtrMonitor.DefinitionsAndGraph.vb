' Holds the fixed counts, state colors and index enums for the motor monitor form, a container for
' values received over the link, and a routine that draws a horizontal bar gauge into a
' PictureBox. Values sizes its Indication array from the MeasurementItemIndex enum and its base
' class from ValueIndex, and Initialize resets them, optionally keeping the received records.
' DrawGraphHorizontal draws into a new bitmap and gives the finished image to the PictureBox at
' the end.
Imports Selronex.Stp
Imports Selronex.Stp.SharedMemory
Partial Public Class frm89MtrMonitor : Inherits System.Windows.Forms.Form

#Region " Private Definition & Class "

   Private Class Def

      Friend Shared ReadOnly Property NumSt As Integer
         Get
            Return 4
         End Get
      End Property


      Friend Shared ReadOnly Property NumCmd As Integer
         Get
            Return 2
         End Get
      End Property


      Friend Shared ReadOnly Property NumValueItem As Integer
         Get
            Return 24
         End Get
      End Property


      Friend Shared ReadOnly Property TextMdSt As String
         Get
            Return "MD_ST"
         End Get
      End Property


      ''' <summary>
      ''' Indexes 0 to 3 map to normal, failure, warning and warning; any other index, including a
      ''' negative one, gets the off color.
      ''' </summary>
      Friend Shared ReadOnly Property ColorSt(Index As Integer) As Color
         Get
            Select Case Index
               Case 0 : Return UI.Defined.ColorStateNormal
               Case 1 : Return UI.Defined.ColorStateFailure
               Case 2 : Return UI.Defined.ColorStateWarning
               Case 3 : Return UI.Defined.ColorStateWarning
               Case Else : Return UI.Defined.ColorStateOff
            End Select
         End Get
      End Property

   End Class

   Private Enum CmdIndex
      Pump = 0
      Test = 1
   End Enum

   Private Enum MenuLogIndex
      Start = 0
      [Stop] = 1
      Folder = 2
      Conf = 3
   End Enum

   Private Enum MenuOptCommIndex
      None = 0
      Add = 1
      Replace = 2
      Only = 3
   End Enum

   Private Enum MenuOptIndex
      Comm = 0
      Sep0 = 1
      Conf = 2
   End Enum

   Private Enum ProcIndex
      None = 0
      Init = 1
      CmdPump = 2
      CmdTest = 3
   End Enum

   Private Enum ValueIndex
      RunInfo = 0
      MtrDrvPolling = 1
   End Enum

#End Region

#Region " Private Class: Process - 制程 "

   Private Class Values : Inherits UI.Initialization

#Region " Variable "

      ' 來自 Link --------------
      Friend RunInfo As Protocol.N1.RunInfo89
      Friend MtrDrvPolling As Protocol.Char.MemoryMtrDrvPolling

      ' 來自 Link --------------
      Friend Indication As Double()

      ' For Command Button Function
      Friend IsUsedAltCmd As Boolean

#End Region

#Region " Initialize "

      Friend Sub New()
         ' The base class gets the number of ValueIndex entries, two here. ReDim Preserve on an
         ' unallocated array creates it, and an upper bound of count - 1 makes its length equal
         ' the number of MeasurementItemIndex entries.
         MyBase.New([Enum].GetValues(GetType(ValueIndex)).Length)
         ReDim Preserve Indication([Enum].GetValues(GetType(Stp.SharedMemory.MeasurementItemIndex)).Length - 1)
         Initialize()
      End Sub


      Friend Overloads Sub Initialize(Optional KeepValues As Boolean = False)
         MyBase.Initialize()

         ' With KeepValues, the received RunInfo, the polling memory and the command flag survive,
         ' but the base state and Indication are still reset.
         If Not KeepValues Then
            RunInfo = New Stp.Protocol.N1.RunInfo89
            MtrDrvPolling = New Protocol.Char.MemoryMtrDrvPolling(Nothing)
            MtrDrvPolling.Initialize(Stp.SharedMemory.Address.MtrPolling)
            IsUsedAltCmd = False
         End If

         Array.Clear(Indication, 0, Indication.Length)


      End Sub
#End Region

   End Class
#End Region

   Private Sub DrawGraphHorizontal(picObj As PictureBox, Value As Double, Config As UI.DrawingConfig)
      ' Draws nothing unless _Dialog.Activated is set, so the PictureBox keeps its previous image.
      If Not _Dialog.Activated Then Return


      Const FONT_SIZE = 7
      Dim GraphOffset = Convert.ToSingle(Config.ScaleOffset)
      Dim ScaleMin = Convert.ToSingle(Config.ScaleMinimum)
      Dim ScaleMax = Convert.ToSingle(Config.ScaleMaximum)
      Dim ScaleDivided = Convert.ToSingle(Config.ScaleSmallDivided)

      ' A zero span is replaced by 1 so the pixel scale below never divides by zero.
      Dim ScaleDiff = If(ScaleMax - ScaleMin = 0, 1, ScaleMax - ScaleMin)
      Dim ToScale = Convert.ToSingle(Value)
      Dim Scale = 0.0F

      Dim BmpObj = New Bitmap(picObj.Width, picObj.Height)
      Dim SizeY = BmpObj.Height - 1
      Dim SizeX = BmpObj.Width - 1

      ' Example: a 201-pixel-wide box with offset 20, scale 0 to 100 and value 50 gives SizeX 200,
      ' RealX 180, 1.8 pixels per unit, and a fill ending at 20 + 50 * 1.8 = 110.
      Dim RealX = SizeX - (GraphOffset * 1)

      Dim NumDivided = RealX * ScaleDivided / ScaleDiff
      Dim ScaX = RealX / ScaleDiff

      Dim X = 0.0F
      Dim XPos = 0.0F
      Dim StrX = String.Empty

      Using GrpObj = Graphics.FromImage(BmpObj)

         GrpObj.Clear(UI.Defined.ColorDrawBack)

         ' ------------------------------------------------
         ' 座標軸(X)
         XPos = GraphOffset + ((ToScale - ScaleMin) * ScaX)
         XPos = Stp.Defined.Method.AdjustMinMax(XPos, GraphOffset - 1, SizeX + 1)

         Using Brush = New SolidBrush(Config.DrawingColor(Value, True))
            GrpObj.FillRectangle(Brush, 0, 0, XPos, SizeY)
         End Using

         Using Pen = New Pen(UI.Defined.ColorScaleDash, 1)
            Pen.DashStyle = Drawing2D.DashStyle.Dash
            X = 0
            ' Draws one dashed line per small division. In the example above with a division of
            ' 10, NumDivided is 18 and eleven lines fall at 20, 38 and so on up to 200.
            For Scale = ScaleMin To ScaleMax Step ScaleDivided
               XPos = GraphOffset + (NumDivided * X)
               GrpObj.DrawLine(Pen, XPos, 0, XPos, SizeY)
               X += 1
            Next
         End Using


         Using Font = New Font(Me.Font.FontFamily, FONT_SIZE)

            Using Brush = New SolidBrush(UI.Defined.ColorScaleStrings)
               ' The left label is the fixed text 0.0 at the offset. The right label is ScaleMax
               ' with one decimal, measured so its right edge sits 3 pixels inside the box.
               StrX = "0.0"
               XPos = GraphOffset
               GrpObj.DrawString(StrX, Font, Brush, XPos, 3)

               StrX = ScaleMax.ToString("F1")
               XPos = SizeX - GrpObj.MeasureString(StrX, Font).Width - 3
               GrpObj.DrawString(StrX, Font, Brush, XPos, 3)
            End Using
         End Using


      End Using

      ' The bitmap is passed on only after the Graphics object is disposed and all drawing is
      ' finished.
      Stp.UI.Obj.ReplaceImage(picObj, BmpObj)

   End Sub
End Class

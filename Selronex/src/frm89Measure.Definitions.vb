' Holds the measurement form's per-read state and draws the horizontal bar chart of ambient
' currents. Values keeps three protocol records plus a Double array with one slot per ItemIndex
' member. DrawGraphAmbCurrent reads that array through _Crnt by adding offsets to AmbCrntXhP, so
' the order of ItemIndex matters. Nothing is drawn until _Dialog reports Activated.
Imports Selronex.Stp
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.Char
Imports Selronex.Stp.UI
Imports Selronex.Stp.Chart
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frm89Measure
    Inherits System.Windows.Forms.Form

#Region "Values"
    Private Class Values
        Inherits Initialization

        Friend Threshold As Stp.Protocol.N1.Threshold89
        Friend PumpSt As Stp.Protocol.Char.ModFonctWithWarning
        Friend RunInfo As Stp.Protocol.N1.RunInfo89
        Friend Indication() As Double

        Friend Sub New()
            ' The base Initialization is sized by the ValueIndex member count, which is three
            ' here.
            MyBase.New(System.Enum.GetValues(GetType(ValueIndex)).Length)
            ' Adding or removing an ItemIndex member changes the length of Indication.
            Array.Resize(Indication, System.Enum.GetValues(GetType(ItemIndex)).Length)
            Initialize()
        End Sub

        ''' <summary>
        ''' With KeepValues True the three records are kept, but Indication is still zeroed on every
        ''' call.
        ''' </summary>
        Friend Overloads Sub Initialize(Optional ByVal KeepValues As Boolean = False)
            MyBase.Initialize()
            If Not KeepValues Then
                Threshold = New Stp.Protocol.N1.Threshold89
                PumpSt = New Stp.Protocol.Char.ModFonctWithWarning
                RunInfo = New Stp.Protocol.N1.RunInfo89
            End If
            Array.Clear(Indication, 0, Indication.Length)
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' The ambient current members must stay consecutive from AmbCrntXhP, because the drawing loop
    ''' reaches each one as AmbCrntXhP + n.
    ''' </summary>
    Private Enum ItemIndex
        Spd
        LinkVolt
        LinkCrnt
        LinkPwr
        TempMtr
        TempCtrl
        TempBase
        AmbVibH
        AmbVibB
        AmbVibZ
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
        AmbPeakXh
        AmbPeakYh
        AmbPeakXb
        AmbPeakYb
        AmbPeakZ
        RunPump
        RunCtrl
        AmbCrntSum
    End Enum

    Private Enum MenuLogIndex
        Start
        [Stop]
        Folder
        Conf
    End Enum

    Private Enum ProcIndex
        None
        Init
    End Enum

    Private Enum ValueIndex
        Threshold
        PumpSt
        RunInfo
    End Enum

    Private Sub DrawGraphAmbCurrent()
        With _Dialog
            If Not .Activated Then Exit Sub
        End With
        With _picValue.Item(ItemIndex.AmbCrntXhP)
            Dim Cnf As DrawingConfig = _DrwConf(ItemIndex.AmbCrntXhP)
            Dim Val As Single = 0.0F
            Dim Ofs As Single = CSng(Cnf.ScaleOffset)
            Dim Min As Single = CSng(Cnf.ScaleMinimum)
            Dim Max As Single = CSng(Cnf.ScaleMaximum)
            Dim Sdv As Single = CSng(Cnf.ScaleSmallDivided)
            ' A zero span falls back to 1 so the scale divisions below never divide by zero.
            Dim Dff As Single = If((Max - Min) = 0, 1, Max - Min)
            Dim Drw As New Bitmap(.Width, .Height)
            Dim BmpW As Single = CSng(Drw.Width) - 1.0F
            Dim BmpH As Single = CSng(Drw.Height) - 1.0F
            ' The usable bar width leaves 2.5 offsets of margin, e.g. width 201 gives BmpW 200,
            ' and with Ofs 20 gives Usl 150.
            Dim Usl As Single = BmpW - Ofs * 2.5F
            ' This is the pixel width of one small division, e.g. Min 0, Max 10 and Sdv 2 with Usl
            ' 150 give 30 px per dashed line.
            Dim StepW As Single = Usl * Sdv / Dff
            Dim ScaleH As Single = (BmpH)
            Dim i As Single = 0.0F
            Dim gX1 As Single = 0.0F
            Dim gX2 As Single = 0.0F
            Dim gY1 As Single = 0.0F
            Dim gY2 As Single = 0.0F
            Using g As Graphics = Graphics.FromImage(Drw)
                g.Clear(Stp.UI.Defined.ColorDrawBack)
                Using p As New Pen(Stp.UI.Defined.ColorScaleDash, 1.0F)
                    p.DashStyle = Drawing2D.DashStyle.Dash
                    i = 0.0F
                    ' The dashed grid uses only the first current item's scale, even when the
                    ' other bars have different scales.
                    For M As Single = Min To Max Step Sdv
                        gX1 = Ofs + StepW * i
                        gX2 = gX1
                        gY1 = 0.0F
                        gY2 = ScaleH
                        g.DrawLine(p, gX1, gY1, gX2, gY2)
                        i += 1.0F
                    Next
                End Using
                i = 0.0F
                For n = 0 To (Item.Amb.Defined.NumAxis * 2) - 1
                    ' Each bar is rescaled with its own configuration.
                    Cnf = _DrwConf(ItemIndex.AmbCrntXhP + n)
                    Min = CSng(Cnf.ScaleMinimum)
                    Max = CSng(Cnf.ScaleMaximum)
                    Dff = If((Max - Min) = 0, 1, Max - Min)
                    StepW = Usl / Dff
                    Val = CSng(_Crnt.Indication(ItemIndex.AmbCrntXhP + n))
                    ' For example, Val 5 with Min 0, Max 10, Ofs 20 and Usl 150 gives StepW 15 and
                    ' gX1 95.
                    gX1 = Ofs + (Val - Min) * StepW
                    ' Out-of-range values are held one pixel before the usable area or past the
                    ' bitmap's right edge, so the bar still ends at an edge.
                    gX1 = Stp.Defined.Method.AdjustMinMax(gX1, Ofs - 1.0F, BmpW + 1.0F, False)
                    ' Bars are 15 px high and start every 20 px, leaving a 5 px gap between them.
                    gY1 = 1.5F + 20.0F * i
                    Using b As New SolidBrush(Cnf.DrawingColor(Val, True))
                        ' The bar starts at x 0, so its length includes the left offset as well as
                        ' the scaled value.
                        g.FillRectangle(b, 0.0F, gY1, gX1, 15.0F)
                    End Using
                    i += 1.0F
                Next
            End Using
            Stp.UI.Obj.ReplaceImage(_picValue.Item(ItemIndex.AmbCrntXhP), Drw)
        End With
    End Sub

End Class

' Turns decoded AMB readings into what the monitor form shows: label texts, tooltips, background
' colours, horizontal bar graphs and the status-strip cycle icon and message. Each
' UpdateIndication overload writes only while _Dialog.Activated is true and takes one AmbHandle
' object: Scale, Identification, Position or Current. Before writing, the scale and identification
' overloads ask _Crnt.Unavailable about each value and disable the matching controls for any value
' that is unavailable. ClearIndication blanks labels and tooltips, either all of them or one read
' group. The UpdateMessage pair and UpdateCommCycle share tmrMsg, tmrCycle and the _Dialog flags.
Imports System.ComponentModel
Imports System.Threading
Imports Selronex.Stp
Imports Selronex.Stp.Log
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Item.Amb


Partial Public Class frm89AmbMonitor
    Inherits System.Windows.Forms.Form

#Region " Variable Definitions "


    'digital scale value

    'identification information

    'position information

    'current information

#End Region

#Region " Indication "
#Region " Enable "
    ''' <summary>
    ''' Switches the controls for one value group on or off. For AmbScale the loop casts every child
    ''' of gbxScale to Label, so that group box may hold only labels. The two description cases
    ''' ignore Enabled and only clear the tooltip on _lblId(1) or _lblId(2), because a description
    ''' has no control of its own and lives in the version label's tooltip. Passing True therefore
    ''' does not bring a description back; only the identification UpdateIndication writes it again.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Index As ValueIndex, ByVal Enabled As Boolean)
        Select Case Index
            Case ValueIndex.AmbScale
                For Each lbl As Label In gbxScale.Controls
                    lbl.Enabled = Enabled
                Next lbl

            Case ValueIndex.AmbIdCtrlVer
                Me.lblItemIdCtrlVer.Enabled = Enabled
                Me._lblId(1).Enabled = Enabled

            Case ValueIndex.AmbIdCtrlDscrp
                Me.tipComm.SetToolTip(Me._lblId(1), String.Empty)

            Case ValueIndex.AmbIdPrmVer
                Me.lblItemIdPrmVer.Enabled = Enabled
                Me._lblId(2).Enabled = Enabled

            Case ValueIndex.AmbIdPrmDscrp
                Me.tipComm.SetToolTip(Me._lblId(2), String.Empty)

        End Select
    End Sub

    ''' <summary>
    ''' The first drop-down item of tsddbOpt must be a ToolStripMenuItem whose sub-items are all
    ''' ToolStripMenuItems, since both casts throw otherwise. A sub-item is enabled only when
    ''' Enabled is True and the AMB log is not busy, so these choices stay locked while logging
    ''' runs, even when True is passed.
    ''' </summary>
    Private Sub SetObjectEnabledCommSelectionMenu(ByVal Enabled As Boolean)
        Dim tsmi As ToolStripMenuItem = DirectCast(Me.tsddbOpt.DropDownItems(0), ToolStripMenuItem)

        For Each _tsmi As ToolStripMenuItem In tsmi.DropDownItems
            _tsmi.Enabled = Enabled AndAlso Not GlobalVariable._Log.Amb.IsBusy
        Next _tsmi
    End Sub
#End Region

#Region " Indication (Common) "
    ''' <summary>
    ''' Turning on sets the normal icon, reads the interval and starts tmrCycle. Unless
    ''' _Dialog.ShownOnce is set, it also shows the interval as a plain message, for example 500
    ''' becomes "500". That message takes the non-failure path, which stops tmrMsg. Turning off
    ''' stops tmrCycle before the icon changes to the off image.
    ''' </summary>
    Private Sub UpdateCommCycle(ByVal IsActivated As Boolean)
        If IsActivated Then
            Me.tsslCycle.Image = My.Resources.Icon_ST_Normal

            Dim interval As Integer = Me._Dialog.GetInterval(True)

            If Not Me._Dialog.ShownOnce Then
                Me.UpdateMessage(interval.ToString(), False)
            End If

            Me.tmrCycle.Start()

        Else
            Me.tmrCycle.Stop()

            Me.tsslCycle.Image = My.Resources.Icon_ST_Off_Black
        End If
    End Sub

    ''' <summary>
    ''' Flips the message label's visibility, but only while the dialog is activated. When ShownOnce
    ''' is set, the first call clears the flag and stops tmrMsg, so that pass flips visibility just
    ''' once. With the flag clear, each call keeps toggling.
    ''' </summary>
    Private Sub UpdateMessage()
        If Me._Dialog.Activated Then
            Me.tsslMsg.Visible = Not Me.tsslMsg.Visible

            If Me._Dialog.ShownOnce Then
                Me._Dialog.ShownOnce = False

                Me.tmrMsg.Stop()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A normal message stops tmrMsg and stays visible on a transparent background. A failure uses
    ''' the failure colour and starts tmrMsg. Because the normal path stops the timer, any later
    ''' success message ends the timer that a failure started.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)
        If Not IsFailed Then
            Me.tmrMsg.Stop()

            With Me.tsslMsg
                .BackColor = Color.Transparent
                .Text = Value
                .Visible = True
            End With

        Else
            With Me.tsslMsg
                .BackColor = UI.Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With

            Me.tmrMsg.Start()
        End If
    End Sub
#End Region

#Region " Indication (Not Responded) "
    ''' <summary>
    ''' Init re-enables every scale and identification control, resets the status background
    ''' colours, blanks every value label and removes every tooltip. ReadAmbScale and ReadAmbId
    ''' blank only the labels and tooltips of their own group and leave the rest as they were.
    ''' </summary>
    Private Sub ClearIndication(ByVal Index As ProcIndex)
        Select Case Index
            Case ProcIndex.Init
                Me.SetObjectEnabled(ValueIndex.AmbScale, True)
                Me.SetObjectEnabled(ValueIndex.AmbIdCtrlVer, True)
                Me.SetObjectEnabled(ValueIndex.AmbIdCtrlDscrp, True)
                Me.SetObjectEnabled(ValueIndex.AmbIdPrmVer, True)
                Me.SetObjectEnabled(ValueIndex.AmbIdPrmDscrp, True)

                ' _lblSt is indexed over the count of _gbxSt, so it needs at least that many
                ' entries, one label list per status group box.
                For i As Integer = 0 To Me._gbxSt.Count - 1
                    For Each vlbl As Label In Me._lblSt(i)
                        vlbl.BackColor = UI.Defined.ColorDefaultBack
                    Next vlbl
                Next i

                For Each vlbl As Label In Me._lblScale
                    vlbl.Text = String.Empty
                Next vlbl

                For Each vlbl As Label In Me._lblId
                    vlbl.Text = String.Empty
                Next vlbl

                ' These are the labels the Position overload fills: position and peak per axis,
                ' then VibR, VibQ, vibration and angle per vibration channel.
                For Each vlbl As Label In Me._lblPos
                    vlbl.Text = String.Empty
                Next vlbl
                For Each vlbl As Label In Me._lblPeak
                    vlbl.Text = String.Empty
                Next vlbl
                For Each vlbl As Label In Me._lblVibR
                    vlbl.Text = String.Empty
                Next vlbl
                For Each vlbl As Label In Me._lblVibQ
                    vlbl.Text = String.Empty
                Next vlbl
                For Each vlbl As Label In Me._lblVib
                    vlbl.Text = String.Empty
                Next vlbl
                For Each vlbl As Label In Me._lblAngle
                    vlbl.Text = String.Empty
                Next vlbl

                For Each vlbl As Label In Me._lblCrnt
                    vlbl.Text = String.Empty
                Next vlbl

                ' These four labels belong to the Current overload; the per-axis current labels
                ' are blanked by the _lblCrnt loop above.
                Me.lblSpd.Text = String.Empty
                Me.lblVolt.Text = String.Empty
                Me.lblRsrvd00.Text = String.Empty
                Me.lblRsrvd01.Text = String.Empty

                'set message
                Me.tipComm.RemoveAll()

            Case ProcIndex.ReadAmbScale
                For Each vlbl As Label In Me._lblScale
                    vlbl.Text = String.Empty
                    Me.tipComm.SetToolTip(vlbl, String.Empty)
                Next vlbl

            Case ProcIndex.ReadAmbId
                For Each vlbl As Label In Me._lblId
                    vlbl.Text = String.Empty
                    Me.tipComm.SetToolTip(vlbl, String.Empty)
                Next vlbl

        End Select
    End Sub
#End Region

#Region " Indication (Responded) "
    ''' <summary>
    ''' Passes the signed full-scale values from a scale read to the handles that use them. Radial
    ''' and axial position go to Position; current, speed and voltage go to Current. FsvAngle and
    ''' SamplePeriod are not passed on.
    ''' </summary>
    Private Sub ApplyFullScaleValue(ByVal Scale As AmbHandle.Scale, ByVal Pos As AmbHandle.Position, ByVal Crnt As AmbHandle.Current)
        '位置情報
        Pos.SetFsvPositionRadial(Scale.FsvPositionRadial.Signed)
        Pos.SetFsvPositionAxial(Scale.FsvPositionAxial.Signed)

        'CURRENT情報
        Crnt.SetFsvCurrent(Scale.FsvCurrent.Signed)
        Crnt.SetFsvSpeed(Scale.FsvSpeed.Signed)
        Crnt.SetFsvVoltage(Scale.FsvVoltage.Signed)
    End Sub

    ''' <summary>
    ''' If the scale group is unavailable, its labels are disabled and the method returns, so the
    ''' old texts stay in place but greyed. Otherwise each full-scale value is written as its raw
    ''' signed integer into the _lblScale slot chosen through Id4, with the full InfoSigned text as
    ''' its tooltip.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As AmbHandle.Scale)
        If Me._Dialog.Activated Then
            If Me._Crnt.Unavailable(ValueIndex.AmbScale) Then
                'set disabled

                Me.SetObjectEnabled(ValueIndex.AmbScale, False)
                Exit Sub
            End If

            With Value

                'set value
                '位置情報
                Dim Id4 As ItemIndex = ItemIndex.Id_PumpId
                Id4 = ItemIndex.Id_PumpId

                With .FsvPositionRadial
                    Me._lblScale(Id4).Text = .Signed.ToString()

                    Me.tipComm.SetToolTip(Me._lblScale(Id4), .InfoSigned(1, 1, 0, 0, 0))
                End With

                Id4 = ItemIndex.Id_Ctrl
                With .FsvPositionAxial
                    Me._lblScale(Id4).Text = .Signed.ToString()

                    Me.tipComm.SetToolTip(Me._lblScale(Id4), .InfoSigned(1, 1, 0, 0, 0))
                End With

                Id4 = ItemIndex.Id_Prm
                With .FsvCurrent
                    Me._lblScale(Id4).Text = .Signed.ToString()

                    Me.tipComm.SetToolTip(Me._lblScale(Id4), .InfoSigned(1, 1, 0, 0, 0))
                End With


                'CURRENT情報
                Id4 = ItemIndex.Sc_Spd
                With .FsvSpeed
                    Me._lblScale(Id4).Text = .Signed.ToString()

                    Me.tipComm.SetToolTip(Me._lblScale(Id4), .InfoSigned(1, 1, 0, 0, 0))
                End With

                Id4 = ItemIndex.Sc_Period
                With .SamplePeriod
                    ' Only the sample period is scaled for display. VB's "/" always gives a
                    ' floating result, so a SignedDivided of 250 shows as "2.50", while the
                    ' tooltip still gives the raw signed info.
                    Me._lblScale(Id4).Text = (.SignedDivided / 100).ToString("F2")

                    Me.tipComm.SetToolTip(Me._lblScale(Id4), .InfoSigned(1, 1, 0, 0, 0))
                End With

                Id4 = ItemIndex.Sc_Volt
                With .FsvVoltage
                    Me._lblScale(Id4).Text = .Signed.ToString()

                    Me.tipComm.SetToolTip(Me._lblScale(Id4), .InfoSigned(1, 1, 0, 0, 0))
                End With

                Id4 = ItemIndex.Sc_Angle
                With .FsvAngle
                    Me._lblScale(Id4).Text = .Signed.ToString()

                    Me.tipComm.SetToolTip(Me._lblScale(Id4), .InfoSigned(1, 1, 0, 0, 0))
                End With
            End With
        End If
    End Sub

    ''' <summary>
    ''' The four identification parts are checked on their own. An unavailable part is disabled or
    ''' has its tooltip cleared, and keeps whatever text it last had. The pump id is written
    ''' whenever at least one part is available. For example, if only the controller version is
    ''' unavailable, _lblId(1) is disabled while the pump id, the descriptions and _lblId(2) are
    ''' updated.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As AmbHandle.Identification)
        If Me._Dialog.Activated Then
            'set disabled
            If Me._Crnt.Unavailable(ValueIndex.AmbIdCtrlVer) Then
                Me.SetObjectEnabled(ValueIndex.AmbIdCtrlVer, False)
            End If

            If Me._Crnt.Unavailable(ValueIndex.AmbIdCtrlDscrp) Then Me.SetObjectEnabled(ValueIndex.AmbIdCtrlDscrp, False)
            If Me._Crnt.Unavailable(ValueIndex.AmbIdPrmVer) Then Me.SetObjectEnabled(ValueIndex.AmbIdPrmVer, False)
            If Me._Crnt.Unavailable(ValueIndex.AmbIdPrmDscrp) Then Me.SetObjectEnabled(ValueIndex.AmbIdPrmDscrp, False)

            With Value
                'set value
                If Not Me._Crnt.Unavailable(ValueIndex.AmbIdCtrlVer) OrElse Not Me._Crnt.Unavailable(ValueIndex.AmbIdCtrlDscrp) OrElse Not Me._Crnt.Unavailable(ValueIndex.AmbIdPrmVer) OrElse Not Me._Crnt.Unavailable(ValueIndex.AmbIdPrmDscrp) Then
                    '基本情報
                    Me._lblId(0).Text = .PumpId.Signed.ToString()

                    Me.tipComm.SetToolTip(Me._lblId(0), .PumpId.InfoSigned(1, 1, 0, 0, 0))
                End If

                If Me._Crnt.Unavailable(ValueIndex.AmbIdCtrlVer) = False Then Me._lblId(1).Text = .AmbCtrlVersion
                If Me._Crnt.Unavailable(ValueIndex.AmbIdCtrlDscrp) = False Then Me.tipComm.SetToolTip(Me._lblId(1), .AmbCtrlDescription)
                If Me._Crnt.Unavailable(ValueIndex.AmbIdPrmVer) = False Then Me._lblId(2).Text = .AmbParamVersion
                If Me._Crnt.Unavailable(ValueIndex.AmbIdPrmDscrp) = False Then Me.tipComm.SetToolTip(Me._lblId(2), .AmbParamDescription)

            End With
        End If
    End Sub

    ''' <summary>
    ''' Updates the status colours first, then position and peak for each axis, then VibR, VibQ,
    ''' vibration and angle for each vibration channel, then draws, and last sets background colours
    ''' from the kept magnitudes. Values are shown to one decimal and padded to seven characters
    ''' (five for angle), so -12.34 becomes "  -12.3". Its colour is chosen from 12.34, so equal
    ''' deflections in either direction get the same colour.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As AmbHandle.Position)
        If Me._Dialog.Activated Then
            'set status, graph and indication value
            With Value
                'set points
                Dim vPosVal As Double() = Nothing
                Dim vPeakPosVal As Double() = Nothing
                Dim vPos As Double() = Nothing
                Dim vPeak As Double() = Nothing
                Dim vVibration As Double() = Nothing
                Dim vAngle As Double() = Nothing

                ' Position and peak arrays follow Stp.Item.Amb.Defined.NumAxis, and vibration and angle arrays
                ' follow Stp.Item.Amb.Defined.NumVib. The label lists below are indexed the same way.
                Array.Resize(Of Double)(vPosVal, Stp.Item.Amb.Defined.NumAxis)
                Array.Resize(Of Double)(vPeakPosVal, Stp.Item.Amb.Defined.NumAxis)
                Array.Resize(Of Double)(vPos, Stp.Item.Amb.Defined.NumVib)
                Array.Resize(Of Double)(vPeak, Stp.Item.Amb.Defined.NumVib)
                Array.Resize(Of Double)(vVibration, Stp.Item.Amb.Defined.NumVib)
                Array.Resize(Of Double)(vAngle, Stp.Item.Amb.Defined.NumVib)

                'set digital scale status if flag enabled
                For i As Integer = 0 To .Status.Length - 1
                    Me.UpdateIndicationStatus(i, .Status(i))
                Next i

                '位置情報
                For i As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1
                    With .Pos(i)
                        vPosVal(i) = Math.Abs(.SignedFsvConverted)
                        Me._lblPos(i).Text = .SignedFsvConverted.ToString("F1").PadLeft(7)

                        Me.tipComm.SetToolTip(Me._lblPos(i), .Info(False))
                    End With
                Next i

                For i As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1
                    With .Peak(i)
                        vPeakPosVal(i) = Math.Abs(.SignedFsvConverted)
                        Me._lblPeak(i).Text = .SignedFsvConverted.ToString("F1").PadLeft(7)

                        Me.tipComm.SetToolTip(Me._lblPeak(i), .Info(False))
                    End With
                Next i

                For i As Integer = 0 To Stp.Item.Amb.Defined.NumVib - 1
                    With .VibR(i)
                        ' Despite their names, vPos and vPeak hold the VibR and VibQ magnitudes,
                        ' which are coloured further down with the position colour settings.
                        vPos(i) = Math.Abs(.SignedFsvConverted)
                        Me._lblVibR(i).Text = .SignedFsvConverted.ToString("F1").PadLeft(7)

                        Me.tipComm.SetToolTip(Me._lblVibR(i), .Info(False))
                    End With
                Next i

                For i As Integer = 0 To Stp.Item.Amb.Defined.NumVib - 1
                    With .VibQ(i)
                        vPeak(i) = Math.Abs(.SignedFsvConverted)
                        Me._lblVibQ(i).Text = .SignedFsvConverted.ToString("F1").PadLeft(7)

                        Me.tipComm.SetToolTip(Me._lblVibQ(i), .Info(False))
                    End With
                Next i

                For i As Integer = 0 To Stp.Item.Amb.Defined.NumVib - 1
                    ' Vibration and angle values are used as given, with no absolute value and no
                    ' full-scale conversion, and their tooltips show the unrounded number.
                    vVibration(i) = .Vibration(i)
                    Me._lblVib(i).Text = .Vibration(i).ToString("F1").PadLeft(7)

                    Me.tipComm.SetToolTip(Me._lblVib(i), .Vibration(i).ToString())
                Next i

                For i As Integer = 0 To Stp.Item.Amb.Defined.NumVib - 1
                    vAngle(i) = .Angle(i)
                    Me._lblAngle(i).Text = .Angle(i).ToString("F1").PadLeft(5)

                    Me.tipComm.SetToolTip(Me._lblAngle(i), .Angle(i).ToString())
                Next i

                'draw position
                Me.DrawPosition()
                'draw vibration component
                Me.DrawVibrationComponent(Vib.H)
                Me.DrawVibrationComponent(Vib.B)

                ' vVibration is sized by Stp.Item.Amb.Defined.NumVib, so _picVib must not hold more boxes than
                ' that.
                For i As Integer = 0 To Me._picVib.Count - 1
                    ' Each vibration box graphs the signed vibration value, not its magnitude,
                    ' against the Vibration graph settings.
                    Me.DrawGraphHorizontal(Me._picVib(i), vVibration(i), GlobalVariable._Config.AmbMonitor.Vibration)
                Next


                '位置情報
                'set color
                For i As Integer = 0 To Me._lblPos.Count - 1
                    Me._lblPos(i).BackColor = GlobalVariable._Config.AmbMonitor.Position.DrawingColor(vPosVal(i), True)
                Next i
                For i As Integer = 0 To Me._lblPeak.Count - 1
                    Me._lblPeak(i).BackColor = GlobalVariable._Config.AmbMonitor.Position.DrawingColor(vPeakPosVal(i), True)
                Next i
                For i As Integer = 0 To Me._lblVibR.Count - 1
                    Me._lblVibR(i).BackColor = GlobalVariable._Config.AmbMonitor.Position.DrawingColor(vPos(i), True)
                Next i
                For i As Integer = 0 To Me._lblVibQ.Count - 1
                    Me._lblVibQ(i).BackColor = GlobalVariable._Config.AmbMonitor.Position.DrawingColor(vPeak(i), True)
                Next i

            End With
        End If
    End Sub

    ''' <summary>
    ''' Shows each axis's plus and minus current to two decimals, then the current sum, speed,
    ''' voltage and the two reserved values, each with a tooltip. All graphs are drawn only after
    ''' every value has been gathered, from the local copies.
    ''' </summary>
    Private Sub UpdateIndication(ByVal Value As AmbHandle.Current)
        If Me._Dialog.Activated Then
            'set points
            Dim vCrnt As Double() = Nothing
            Dim vSpd As Double = 0
            Dim vVolt As Double = 0
            Dim vRsrvd00 As Double = 0
            Dim vRsrvd01 As Double = 0

            ' The array is fixed at 10 slots and filled in pairs. Axis i puts its plus current at
            ' i*2 and its minus current at i*2+1, so axis 2 uses slots 4 and 5. Stp.Item.Amb.Defined.NumAxis
            ' above 5 overruns it, _picCrnt may hold at most 10 boxes, and slots past 2*NumAxis
            ' graph as zero.
            Array.Resize(Of Double)(vCrnt, 10)

            With Value
                'set digital scale status if flag enabled
                For i As Integer = 0 To .Status.Length - 1
                    Me.UpdateIndicationStatus(i, .Status(i))
                Next i

                'CURRENT情報
                For i As Integer = 0 To Stp.Item.Amb.Defined.NumAxis - 1
                    With .CurrentPlus(i)
                        vCrnt(i * 2 + 0) = .SignedDivided
                        Me._lblCrnt(i * 2 + 0).Text = .SignedDivided.ToString("F2")
                        Me.tipComm.SetToolTip(Me._lblCrnt(i * 2 + 0), .Info(True))
                    End With

                    With .CurrentMinus(i)
                        vCrnt(i * 2 + 1) = .SignedDivided
                        Me._lblCrnt(i * 2 + 1).Text = .SignedDivided.ToString("F2")
                        Me.tipComm.SetToolTip(Me._lblCrnt(i * 2 + 1), .Info(True))
                    End With
                Next i

                ' The current sum is shown as text and tooltip only; it gets no graph.
                Me.lblCrntSum.Text = .CurrentSum.ToString("F2")
                Me.tipComm.SetToolTip(Me.lblCrntSum, .CurrentSum.ToString())


                With .Speed
                    vSpd = .Hz
                    ' The format gives two numbers split by a slash, the first to one decimal and
                    ' the second to none. The graph below uses only the Hz value.
                    Me.lblSpd.Text = .HzRpm("{0:F1}/{1:F0}")

                    Me.tipComm.SetToolTip(Me.lblSpd, .Info)
                End With

                With .Voltage
                    ' Voltage is kept signed for the graph but shown rounded to a whole number, so
                    ' 231.6 shows as "232".
                    vVolt = .SignedFsvConverted
                    Me.lblVolt.Text = .SignedFsvConverted.ToString("F0")

                    Me.tipComm.SetToolTip(Me.lblVolt, .Info(False))
                End With

                With .Reserved0
                    ' The reserved labels show the raw Signed value, but the graphs take
                    ' SignedDivided, so a label and its bar can be on different scales.
                    vRsrvd00 = .SignedDivided
                    Me.lblRsrvd00.Text = .Signed.ToString()

                    Me.tipComm.SetToolTip(Me.lblRsrvd00, .InfoSigned(1, 1, 0, 0, 0))
                End With

                With .Reserved1
                    vRsrvd01 = .SignedDivided
                    Me.lblRsrvd01.Text = .Signed.ToString()

                    Me.tipComm.SetToolTip(Me.lblRsrvd01, .InfoSigned(1, 1, 0, 0, 0))
                End With

            End With

            'draw point
            For i As Integer = 0 To Me._picCrnt.Count - 1
                Me.DrawGraphHorizontal(Me._picCrnt(i), vCrnt(i), GlobalVariable._Config.AmbMonitor.Current)
            Next
            ' The single-value graphs each use their own settings section, so their ranges are set
            ' apart from the current bars.
            Me.DrawGraphHorizontal(Me.picSpd, vSpd, GlobalVariable._Config.AmbMonitor.Speed)
            Me.DrawGraphHorizontal(Me.picVolt, vVolt, GlobalVariable._Config.AmbMonitor.Voltage)
            Me.DrawGraphHorizontal(Me.picRsrvd00, vRsrvd00, GlobalVariable._Config.AmbMonitor.Reserved0)
            Me.DrawGraphHorizontal(Me.picRsrvd01, vRsrvd01, GlobalVariable._Config.AmbMonitor.Reserved1)
        End If
    End Sub

#End Region
#End Region

End Class

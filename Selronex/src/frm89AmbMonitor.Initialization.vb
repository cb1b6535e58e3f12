' Prepares the monitor form's controls before use: it gathers the designer-created labels, group
' boxes and picture boxes into lists held in class fields so other code can address them by index,
' and it resets their colors and texts. It also sets the window's size, position, opacity and
' timers, and builds the status strip with logging and option menus and an opacity slider.
' Status-bit labels get their captions, look and tooltips from per-bit name and description tables
' through InitializeStatusBitItem. _lblSt must already hold four slots before
' InitializeGenericList runs, and InitializeObject should run before InitializeStatusStrip because
' the slider copies the form's Opacity.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports Selronex.Stp

Partial Public Class frm89AmbMonitor
    Inherits System.Windows.Forms.Form

#Region " Initialize "

    ''' <summary>
    ''' Groups the designer controls into indexed lists so that status words, axes and channels can
    ''' be handled in loops; the order inside each initializer is the index other code gets, so
    ''' reordering one changes which control belongs to which value.
    ''' </summary>
    Private Sub InitializeGenericList()

        ' StatusBit Box
        ' - Body
        _gbxSt = New List(Of GroupBox)(New GroupBox() { _
              Me.gbxSt0 _
            , Me.gbxSt1 _
            , Me.gbxSt2 _
            , Me.gbxSt3 _
        })
        ' Each status group box keeps its color in Tag instead of having it applied here: group 0
        ' gets the normal color, group 1 the upper-failure color, and groups 2 and 3 the
        ' upper-warning color.
        _gbxSt(0).Tag = Stp.UI.Defined.ColorNormal
        _gbxSt(1).Tag = Stp.UI.Defined.ColorUpperFailure
        _gbxSt(2).Tag = Stp.UI.Defined.ColorUpperWarning
        _gbxSt(3).Tag = Stp.UI.Defined.ColorUpperWarning

        ' - StatusBit Item
        Dim m As Integer = 0
        ' m selects the status word (0 to 3) and l is reused for each word's caption labels; each
        ' list must hold the bits 00 to 15 in order, because InitializeStatusBitItem indexes it by
        ' bit number.
        Dim l As List(Of Label)

        m = 0
        l = New List(Of Label)(New Label() { _
              Me.lblItemSt0Bit00 _
            , Me.lblItemSt0Bit01 _
            , Me.lblItemSt0Bit02 _
            , Me.lblItemSt0Bit03 _
            , Me.lblItemSt0Bit04 _
            , Me.lblItemSt0Bit05 _
            , Me.lblItemSt0Bit06 _
            , Me.lblItemSt0Bit07 _
            , Me.lblItemSt0Bit08 _
            , Me.lblItemSt0Bit09 _
            , Me.lblItemSt0Bit10 _
            , Me.lblItemSt0Bit11 _
            , Me.lblItemSt0Bit12 _
            , Me.lblItemSt0Bit13 _
            , Me.lblItemSt0Bit14 _
            , Me.lblItemSt0Bit15 _
        })
        ' Fills captions, colors and tooltips of status word 0 from the name tables; the same step
        ' repeats below for words 1, 2 and 3 with their own sixteen labels.
        InitializeStatusBitItem(l, m)

        m = 1
        l = New List(Of Label)(New Label() { _
              Me.lblItemSt1Bit00 _
            , Me.lblItemSt1Bit01 _
            , Me.lblItemSt1Bit02 _
            , Me.lblItemSt1Bit03 _
            , Me.lblItemSt1Bit04 _
            , Me.lblItemSt1Bit05 _
            , Me.lblItemSt1Bit06 _
            , Me.lblItemSt1Bit07 _
            , Me.lblItemSt1Bit08 _
            , Me.lblItemSt1Bit09 _
            , Me.lblItemSt1Bit10 _
            , Me.lblItemSt1Bit11 _
            , Me.lblItemSt1Bit12 _
            , Me.lblItemSt1Bit13 _
            , Me.lblItemSt1Bit14 _
            , Me.lblItemSt1Bit15 _
        })
        InitializeStatusBitItem(l, m)

        m = 2
        l = New List(Of Label)(New Label() { _
              Me.lblItemSt2Bit00 _
            , Me.lblItemSt2Bit01 _
            , Me.lblItemSt2Bit02 _
            , Me.lblItemSt2Bit03 _
            , Me.lblItemSt2Bit04 _
            , Me.lblItemSt2Bit05 _
            , Me.lblItemSt2Bit06 _
            , Me.lblItemSt2Bit07 _
            , Me.lblItemSt2Bit08 _
            , Me.lblItemSt2Bit09 _
            , Me.lblItemSt2Bit10 _
            , Me.lblItemSt2Bit11 _
            , Me.lblItemSt2Bit12 _
            , Me.lblItemSt2Bit13 _
            , Me.lblItemSt2Bit14 _
            , Me.lblItemSt2Bit15 _
        })
        InitializeStatusBitItem(l, m)

        m = 3
        l = New List(Of Label)(New Label() { _
              Me.lblItemSt3Bit00 _
            , Me.lblItemSt3Bit01 _
            , Me.lblItemSt3Bit02 _
            , Me.lblItemSt3Bit03 _
            , Me.lblItemSt3Bit04 _
            , Me.lblItemSt3Bit05 _
            , Me.lblItemSt3Bit06 _
            , Me.lblItemSt3Bit07 _
            , Me.lblItemSt3Bit08 _
            , Me.lblItemSt3Bit09 _
            , Me.lblItemSt3Bit10 _
            , Me.lblItemSt3Bit11 _
            , Me.lblItemSt3Bit12 _
            , Me.lblItemSt3Bit13 _
            , Me.lblItemSt3Bit14 _
            , Me.lblItemSt3Bit15 _
        })
        InitializeStatusBitItem(l, m)

        ' - StatusBit
        m = 0
        ' Indicator labels for word 0 go into _lblSt(0); this indexed assignment only replaces an
        ' element, so _lblSt must already exist with at least four slots.
        _lblSt(m) = New List(Of Label)(New Label() { _
              Me.lblSt0Bit00 _
            , Me.lblSt0Bit01 _
            , Me.lblSt0Bit02 _
            , Me.lblSt0Bit03 _
            , Me.lblSt0Bit04 _
            , Me.lblSt0Bit05 _
            , Me.lblSt0Bit06 _
            , Me.lblSt0Bit07 _
            , Me.lblSt0Bit08 _
            , Me.lblSt0Bit09 _
            , Me.lblSt0Bit10 _
            , Me.lblSt0Bit11 _
            , Me.lblSt0Bit12 _
            , Me.lblSt0Bit13 _
            , Me.lblSt0Bit14 _
            , Me.lblSt0Bit15 _
        })
        ' Indicators start on the neutral background, so no bit shows a state color until other
        ' code recolors it.
        For Each lbl As Label In _lblSt(m)
            lbl.BackColor = Stp.UI.Defined.ColorDefaultBack
        Next

        m = 1
        _lblSt(m) = New List(Of Label)(New Label() { _
              Me.lblSt1Bit00 _
            , Me.lblSt1Bit01 _
            , Me.lblSt1Bit02 _
            , Me.lblSt1Bit03 _
            , Me.lblSt1Bit04 _
            , Me.lblSt1Bit05 _
            , Me.lblSt1Bit06 _
            , Me.lblSt1Bit07 _
            , Me.lblSt1Bit08 _
            , Me.lblSt1Bit09 _
            , Me.lblSt1Bit10 _
            , Me.lblSt1Bit11 _
            , Me.lblSt1Bit12 _
            , Me.lblSt1Bit13 _
            , Me.lblSt1Bit14 _
            , Me.lblSt1Bit15 _
        })
        For Each lbl As Label In _lblSt(m)
            lbl.BackColor = Stp.UI.Defined.ColorDefaultBack
        Next

        m = 2
        _lblSt(m) = New List(Of Label)(New Label() { _
              Me.lblSt2Bit00 _
            , Me.lblSt2Bit01 _
            , Me.lblSt2Bit02 _
            , Me.lblSt2Bit03 _
            , Me.lblSt2Bit04 _
            , Me.lblSt2Bit05 _
            , Me.lblSt2Bit06 _
            , Me.lblSt2Bit07 _
            , Me.lblSt2Bit08 _
            , Me.lblSt2Bit09 _
            , Me.lblSt2Bit10 _
            , Me.lblSt2Bit11 _
            , Me.lblSt2Bit12 _
            , Me.lblSt2Bit13 _
            , Me.lblSt2Bit14 _
            , Me.lblSt2Bit15 _
        })
        For Each lbl As Label In _lblSt(m)
            lbl.BackColor = Stp.UI.Defined.ColorDefaultBack
        Next

        m = 3
        _lblSt(m) = New List(Of Label)(New Label() { _
              Me.lblSt3Bit00 _
            , Me.lblSt3Bit01 _
            , Me.lblSt3Bit02 _
            , Me.lblSt3Bit03 _
            , Me.lblSt3Bit04 _
            , Me.lblSt3Bit05 _
            , Me.lblSt3Bit06 _
            , Me.lblSt3Bit07 _
            , Me.lblSt3Bit08 _
            , Me.lblSt3Bit09 _
            , Me.lblSt3Bit10 _
            , Me.lblSt3Bit11 _
            , Me.lblSt3Bit12 _
            , Me.lblSt3Bit13 _
            , Me.lblSt3Bit14 _
            , Me.lblSt3Bit15 _
        })
        For Each lbl As Label In _lblSt(m)
            lbl.BackColor = Stp.UI.Defined.ColorDefaultBack
        Next

        ' Seven scale labels; this list and every value list below get the same reset of neutral
        ' background, empty text and centered alignment.
        _lblScale = New List(Of Label)(New Label() { _
              Me.lblScalePosRa _
            , Me.lblScalePosAx _
            , Me.lblScaleCrnt _
            , Me.lblScaleSpeed _
            , Me.lblScalePeriod _
            , Me.lblScaleVolt _
            , Me.lblScaleAngle _
        })
        For Each lbl As Label In _lblScale
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        '  - Id
        _lblId = New List(Of Label)(New Label() { _
              Me.lblIdPumpId _
            , Me.lblIdCtrlVer _
            , Me.lblIdPrmVer _
        })
        For Each lbl As Label In _lblId
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        ' - Position
        _lblPos = New List(Of Label)(New Label() { _
              Me.lblPosXh _
            , Me.lblPosYh _
            , Me.lblPosXb _
            , Me.lblPosYb _
            , Me.lblPosZ _
        })
        ' Position and peak lists share the same five-axis order (Xh, Yh, Xb, Yb, Z), so index i
        ' in _lblPos and _lblPeak refers to the same axis.
        For Each lbl As Label In _lblPos
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        _lblPeak = New List(Of Label)(New Label() { _
              Me.lblPeakXh _
            , Me.lblPeakYh _
            , Me.lblPeakXb _
            , Me.lblPeakYb _
            , Me.lblPeakZ _
        })
        For Each lbl As Label In _lblPeak
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        ' The R, Q, plain vibration and angle lists all use the order H, B, Z, which matches the
        ' three vibration picture boxes further down.
        _lblVibR = New List(Of Label)(New Label() { _
              Me.lblVibCompRH _
            , Me.lblVibCompRB _
            , Me.lblVibCompRZ _
        })
        For Each lbl As Label In _lblVibR
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next
        _lblVibQ = New List(Of Label)(New Label() { _
              Me.lblVibCompQH _
            , Me.lblVibCompQB _
            , Me.lblVibCompQZ _
        })
        For Each lbl As Label In _lblVibQ
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        _lblVib = New List(Of Label)(New Label() { _
              Me.lblVibH _
            , Me.lblVibB _
            , Me.lblVibZ _
        })
        For Each lbl As Label In _lblVib
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next
        _lblAngle = New List(Of Label)(New Label() { _
              Me.lblAngleH _
            , Me.lblAngleB _
            , Me.lblAngleZ _
        })
        For Each lbl As Label In _lblAngle
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        ' - Current
        _lblCrnt = New List(Of Label)(New Label() { _
              Me.lblCrntPXh _
            , Me.lblCrntMXh _
            , Me.lblCrntPYh _
            , Me.lblCrntMYh _
            , Me.lblCrntPXb _
            , Me.lblCrntMXb _
            , Me.lblCrntPYb _
            , Me.lblCrntMYb _
            , Me.lblCrntPZ _
            , Me.lblCrntMZ _
        })
        ' The ten current labels alternate P and M for each axis in the order Xh, Yh, Xb, Yb, Z,
        ' so indexes 2k and 2k+1 form one axis pair; _picCrnt below uses the identical order.
        For Each lbl As Label In _lblCrnt
            With lbl
                .BackColor = Stp.UI.Defined.ColorDefaultBack
                .Text = String.Empty
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        ' - Position
        _picPos = New List(Of PictureBox)(New PictureBox() { _
              Me.picPosH _
            , Me.picPosB _
            , Me.picPosZ _
        })
        ' Drawing surfaces get the drawing background and a single border; the position and
        ' vibration lists have three boxes (H, B, Z), while the component list has only H and B.
        For Each pic As PictureBox In _picPos
            With pic
                .BackColor = Stp.UI.Defined.ColorDrawBack
                .BorderStyle = BorderStyle.FixedSingle
            End With
        Next

        _picComp = New List(Of PictureBox)(New PictureBox() { _
              Me.picCompH _
            , Me.picCompB _
        })
        For Each pic As PictureBox In _picComp
            With pic
                .BackColor = Stp.UI.Defined.ColorDrawBack
                .BorderStyle = BorderStyle.FixedSingle
            End With
        Next

        _picVib = New List(Of PictureBox)(New PictureBox() { _
              Me.picVibH _
            , Me.picVibB _
            , Me.picVibZ _
        })
        For Each pic As PictureBox In _picVib
            With pic
                .BackColor = Stp.UI.Defined.ColorDrawBack
                .BorderStyle = BorderStyle.FixedSingle
            End With
        Next

        ' - Current
        _picCrnt = New List(Of PictureBox)(New PictureBox() { _
              Me.picCrntPXh _
            , Me.picCrntMXh _
            , Me.picCrntPYh _
            , Me.picCrntMYh _
            , Me.picCrntPXb _
            , Me.picCrntMXb _
            , Me.picCrntPYb _
            , Me.picCrntMYb _
            , Me.picCrntPZ _
            , Me.picCrntMZ _
        })
        For Each pic As PictureBox In _picCrnt
            With pic
                .BackColor = Stp.UI.Defined.ColorDrawBack
                .BorderStyle = BorderStyle.FixedSingle
            End With
        Next

    End Sub

    ''' <summary>
    ''' Applies fixed window settings, restores the saved location and opacity, colors the legend
    ''' captions, and sets the timer periods.
    ''' </summary>
    Private Sub InitializeObject()

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ' Manual start position is needed so that the Location read from configuration below takes
        ' effect.
        Me.StartPosition = FormStartPosition.Manual
        ' The form has a fixed border and a size of 860 by 680 pixels; MaximizedBounds below is
        ' set to that same size, so maximizing cannot enlarge it.
        Me.Size = New System.Drawing.Size(860, 680)
        ' Escape presses btnQuit, which is moved off-screen near the end of this method, so the
        ' form can be closed from the keyboard without a visible button.
        Me.CancelButton = Me.btnQuit
        Me.Icon = frm89Main.Icon
        Me.Font = UI.Defined.Font(9)

        Me.MaximizeBox = False
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = True

        Me.Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.AmbMonitor)
        ' Location and opacity come from configuration form entry 13; if the saved point is not on
        ' any current screen, the form is centered on the primary screen instead.
        Me.Location = GlobalVariable._Config.Forms.Form(13).Location
        If (UI.Obj.CheckFormLocationOnScreen(Me) = False) Then
            Me.Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If
        ' Opacity must be set before InitializeStatusStrip runs, because that method's slider
        ' reads Me.Opacity for its starting position.
        Me.Opacity = GlobalVariable._Config.Forms.Form(13).Opacity

        ' Label
        Me.lblItemPos.ForeColor = Def.ColorPos
        Me.lblItemPeak.ForeColor = Def.ColorPeak

        ' Each vibration legend caption takes its fore color from Def.ColorVib, selected by the
        ' matching Stp.Item.Amb.Vib value.
        Me.lblItemVibCompH.ForeColor = Def.ColorVib(Stp.Item.Amb.Vib.H)
        Me.lblItemVibCompB.ForeColor = Def.ColorVib(Stp.Item.Amb.Vib.B)
        Me.lblItemVibCompZ.ForeColor = Def.ColorVib(Stp.Item.Amb.Vib.Z)
        ' The current-sum label and the message-group labels start blank, centered and on the
        ' neutral background, like the lists built in InitializeGenericList.
        With Me.lblCrntSum
            .BackColor = Stp.UI.Defined.ColorDefaultBack
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        ' Message Group
        With Me.lblSpd
            .BackColor = Stp.UI.Defined.ColorDefaultBack
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With Me.lblVolt
            .BackColor = Stp.UI.Defined.ColorDefaultBack
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With Me.lblRsrvd00
            .BackColor = Stp.UI.Defined.ColorDefaultBack
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        With Me.lblRsrvd01
            .BackColor = Stp.UI.Defined.ColorDefaultBack
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        ' Picture Box
        Me.picSpd.BorderStyle = BorderStyle.FixedSingle
        ' Unlike the drawing lists, these message picture boxes get only a border, and their
        ' background color is left as it is.
        Me.picVolt.BorderStyle = BorderStyle.FixedSingle
        Me.picRsrvd00.BorderStyle = BorderStyle.FixedSingle
        Me.picRsrvd01.BorderStyle = BorderStyle.FixedSingle

        ' Timer
        Me.tmrCycle.Interval = UI.Defined.CycleCommUpdated
        ' tmrCycle uses the communication update period and tmrMsg the message update period, so
        ' the two timers tick independently.
        Me.tmrMsg.Interval = UI.Defined.CycleMessageUpdated

        ' Quit
        With Me.gbxQuit
            ' gbxQuit is reparented to the form and moved to negative coordinates equal to its own
            ' size, which puts it wholly outside the client area.
            .Parent = Me
            .Location = New Drawing.Point(0 - .Width, 0 - .Height)
            .Text = String.Empty
        End With

        With Me.btnQuit
            .Parent = Me.gbxQuit
            ' CausesValidation off lets Escape close the form even when the focused control's
            ' validation would fail, and TabStop off keeps the hidden button out of the tab order.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With


    End Sub

    ''' <summary>
    ''' Fills the 16 caption labels of one status word; the list must have at least 16 items, and
    ''' Index selects the word in the name and description tables.
    ''' </summary>
    Private Sub InitializeStatusBitItem(ByVal lblObj As List(Of Label), ByVal Index As Integer)

        With lblObj
            For j = 0 To 15

                Dim msg As String = Defined.AmbItem.StatusBitName(Index, j)
                Dim col As Color

                ' Select Case True takes the first matching case, so the empty check must stay
                ' first; otherwise StartsWith would be called on a Nothing name.
                Select Case True

                    ' A missing name also gets the disabled color, and the label is left without
                    ' text.
                    Case String.IsNullOrEmpty(msg)
                        col = UI.Defined.ColorDisable

                    ' A leading asterisk marks a bit that is shown as disabled: the name "*ABC" is
                    ' drawn as "ABC" in the disabled color, while "ABC" would use the default fore
                    ' color.
                    Case msg.StartsWith("*")
                        col = UI.Defined.ColorDisable
                        msg = msg.Substring(1)

                    Case Else
                        col = Control.DefaultForeColor

                End Select

                With .Item(j)
                    .ForeColor = col
                    .Text = msg
                End With

                ' The tooltip comes from the separate description table for the same word and bit,
                ' so it is not affected by the asterisk handling above.
                msg = Defined.AmbItem.StatusBitDescription(Index, j)
                tipItem.SetToolTip(.Item(j), msg)

            Next
        End With

    End Sub

    ''' <summary>
    ''' Builds the status strip in place: its menus are created with their click handlers attached,
    ''' and the strip's items are cleared and re-added in a fixed display order.
    ''' </summary>
    Private Sub InitializeStatusStrip()

        With Me.tspbProg
            .AutoToolTip = False
            ' The progress bar has one step per entry of _Crnt.Initialized and stays hidden until
            ' other code shows it; with an empty array its range is 0 to 0.
            .Maximum = _Crnt.Initialized.Length
            .Minimum = 0
            .Value = 0
            .Visible = False
        End With


        With Me.tsslCycle
            ' A fixed 12-pixel width with no image scaling keeps the cycle indicator from resizing
            ' the strip when its image changes.
            .AutoSize = False
            .Image = My.Resources.Resources.icon_st_off_black
            .ImageScaling = ToolStripItemImageScaling.None
            .Text = String.Empty
            .ToolTipText = Stp.Defined.FormItem.ToolTipTextCycle
            .Width = 12
        End With

        ' Message
        Me.tsslMsg.Text = String.Empty

        ' Cnt
        Me.tsslCnt.Text = String.Empty

        ' File
        Me.tsslFile.Text = String.Empty

        ' Logging
        With Me.tsddbLog
            ' Start is enabled only while _Stp is not aborted, and Stop starts disabled.
            Dim IsStart As New ToolStripMenuItem() With {.Enabled = Not (_Stp.IsAborted), .Image = My.Resources.Resources.icon_log_start, .Text = "Start"} : AddHandler IsStart.Click, AddressOf tsmiLogStart_Click
            Dim IsStop As New ToolStripMenuItem() With {.Enabled = False, .Image = My.Resources.Resources.icon_log_stop, .Text = "Stop"} : AddHandler IsStop.Click, AddressOf tsmiLogStop_Click
            Dim IsFold As New ToolStripMenuItem() With {.Image = My.Resources.Resources.icon_folder, .Text = "Folder Open"} : AddHandler IsFold.Click, AddressOf tsmiLogFolder_Click
            Dim IsConf As New ToolStripMenuItem() With {.Image = My.Resources.Resources.icon_config, .Text = "Config..."} : AddHandler IsConf.Click, AddressOf tsmiLogConf_Click

            .Text = "&Logging"
            With .DropDownItems
                ' Clear runs before AddRange, so the menu holds only these four entries.
                .Clear()
                .AddRange(New System.Windows.Forms.ToolStripMenuItem() {IsStart, IsStop, IsFold, IsConf})
            End With

            ' Every drop-down entry gets the strip's background color, and its automatic tooltip
            ' is turned off.
            For ix As Integer = 0 To (.DropDownItems.Count - 1)
                With .DropDownItems.Item(ix)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                End With
            Next
        End With

        ' Option
        With Me.tsddbOpt

            ' MnAlt is a submenu holding four choices for the alternative command; None starts
            ' checked, and Add, Replace and Only start unchecked.
            Dim MnAlt As New ToolStripMenuItem()

            Dim ChAlt As New ToolStripMenuItem() With { _
                .Checked = True _
              , .Text = "None" _
              , .ToolTipText = "No use [AMB Handle] command" _
            } : AddHandler ChAlt.Click, AddressOf tsmiOptCommNone_Click

            Dim ChAdd As New ToolStripMenuItem() With { _
                .Checked = False _
              , .Text = "Add" _
              , .ToolTipText = "Add [AMB Handle] command and use it for indication" _
            } : AddHandler ChAdd.Click, AddressOf tsmiOptCommAdd_Click

            Dim ChRep As New ToolStripMenuItem() With { _
                .Checked = False _
              , .Text = "Replace" _
              , .ToolTipText = "Replace [AMB Handle] command insted of original command" _
            } : AddHandler ChRep.Click, AddressOf tsmiOptCommReplace_Click

            Dim ChOnly As New ToolStripMenuItem() With { _
                .Checked = False _
              , .Text = "Only" _
              , .ToolTipText = "Use [AMB Handle] command only" _
            } : AddHandler ChOnly.Click, AddressOf tsmiOptCommOnly_Click

            With MnAlt
                .Checked = False
                .Text = "Alternative Command"

                With .DropDownItems
                    .Clear()
                    .AddRange(New System.Windows.Forms.ToolStripItem() {ChAlt, ChAdd, ChRep, ChOnly})
                End With

                For ix As Integer = 0 To (.DropDownItems.Count - 1)
                    With .DropDownItems.Item(ix)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With

            Dim MnConf As New ToolStripMenuItem() With {.Image = My.Resources.Resources.icon_config, .Text = "Config..."} : AddHandler MnConf.Click, AddressOf tsmiOptConf_Click

            .Text = "&Option"

            ' The option menu ends up as the alternative-command submenu, a separator, and the
            ' config entry.
            With .DropDownItems
                .Clear()
                .AddRange(New System.Windows.Forms.ToolStripItem() { _
                    MnAlt _
                  , New System.Windows.Forms.ToolStripSeparator() _
                  , MnConf _
                })
            End With

            For ix As Integer = 0 To (.DropDownItems.Count - 1)
                With .DropDownItems.Item(ix)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                End With
            Next
        End With

        With Me.stsInfo
            ' The Spring label absorbs spare width, which pushes every item after it in the Items
            ' order to the right edge; gap adds a fixed 10-pixel space before the logging menu.
            Dim dummy As New ToolStripStatusLabel() With { _
                .Spring = True, _
                .Text = String.Empty _
            }

            Dim gap As New ToolStripStatusLabel() With { _
                .AutoSize = False, _
                .Text = String.Empty, _
                .Width = 10 _
            }

            ' The opacity slider covers 25 to 100; its start is Opacity times 100 (0.8 gives 80),
            ' so the stored opacity has to lie between 0.25 and 1.0 for the Value assignment to be
            ' accepted.
            Dim trb As New TrackBar() With { _
                .Maximum = 100, _
                .Minimum = 25, _
                .Orientation = Orientation.Horizontal, _
                .TickStyle = TickStyle.None, _
                .Value = Convert.ToInt32(Me.Opacity * 100), _
                .Width = 50 _
            }
            ' Scroll changes go to trbOpacity_Scroll; the TrackBar is wrapped in a
            ' ToolStripControlHost because a status strip holds only ToolStrip items.
            AddHandler trb.Scroll, AddressOf trbOpacity_Scroll

            Dim item As New ToolStripControlHost(trb) With { _
                .ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider _
            }

            ' AutoSize off and no sizing grip keep the strip's layout fixed, matching the
            ' fixed-size form.
            .AutoSize = False
            .BackColor = Stp.UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty

            ' Items are cleared and added in display order; tsslCycle and the other designer items
            ' are re-inserted rather than created, so the settings made earlier in this method are
            ' kept.
            With .Items
                .Clear()
                .AddRange(New System.Windows.Forms.ToolStripItem() { _
                    Me.tsslCycle, _
                    Me.tspbProg, _
                    Me.tsslMsg, _
                    dummy, _
                    Me.tsslCnt, _
                    Me.tsslFile, _
                    gap, _
                    Me.tsddbLog, _
                    Me.tsddbOpt, _
                    item _
                })
            End With

            ' This final loop sets AutoToolTip and background for every item, including the slider
            ' host and the spring and gap labels.
            For ix As Integer = 0 To (.Items.Count - 1)
                With .Items.Item(ix)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                End With
            Next
        End With

    End Sub

#End Region

End Class

' Collects the designer-created controls of a four-plot, six-channel scope window into indexed
' lists, so that index i in every per-channel list means channel i. It also styles those controls
' and attaches shared event handlers. Order matters: the channel panels are listed first because
' the cursor panels, combo boxes and CH check boxes are parented to them, and the cursor panels
' come before the check boxes that go inside them. The same handler is attached to all six
' controls of each kind, so a handler can tell which channel fired only through its sender
' argument. Each channel's colour comes from Def.ColorCh(i), so a control and its neighbours in
' the same row share one colour.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Text
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.AmbHandle
Imports Selronex.Stp.UI


Partial Public Class frm89AmbScopeOsc
    Inherits Form

    ''' <summary>
    ''' Must run once, before any code reads these lists. A second call would replace the lists but
    ''' would attach every handler again, because AddHandler does not check for an existing
    ''' subscription, so each event would then fire twice.
    ''' </summary>
    Private Sub InitializeGenericList()
        ' The plot list has four entries, while every channel list below has six. Plot indices and
        ' channel indices are therefore separate ranges.
        _picPlot = New List(Of PictureBox)(New PictureBox() {Me.picPlot0, Me.picPlot1, Me.picPlot2, Me.picPlot3})
        For i As Int32 = 0 To _picPlot.Count - 1
            With _picPlot.Item(i)
                ' Moves each picture box into pnlPlot. Locations set later are then relative to
                ' that panel, and the picture boxes move and hide with it.
                .Parent = Me.pnlPlot
                .BackColor = Def.ColorBack
                ' All four plots share the same mouse handlers, so the sender is the only thing
                ' that identifies the plot that was clicked or hovered.
                AddHandler .MouseDown, AddressOf Me.picPlot_MouseDown
                AddHandler .MouseMove, AddressOf Me.picPlot_MouseMove
            End With
        Next

        ' These channel panels are the containers for the per-channel controls that follow. They
        ' must be listed before any list that uses _pnlCh.Item(i) as a parent.
        _pnlCh = New List(Of Panel)(New Panel() {Me.pnlCh0, Me.pnlCh1, Me.pnlCh2, Me.pnlCh3, Me.pnlCh4, Me.pnlCh5})
        For i As Int32 = 0 To _pnlCh.Count - 1
            With _pnlCh.Item(i)
                ' Places all six channel rows inside pnlConsole, giving them a common container.
                .Parent = Me.pnlConsole
                .BackColor = Def.ColorBack
                .BorderStyle = BorderStyle.FixedSingle
            End With
        Next

        ' Two cursor panels sit inside each channel panel: this one for the wave cursor and the
        ' next one for the spectrum cursor.
        _pnlCurWave = New List(Of Panel)(New Panel() {Me.pnlCurWave0, Me.pnlCurWave1, Me.pnlCurWave2, Me.pnlCurWave3, Me.pnlCurWave4, Me.pnlCurWave5})
        For i As Int32 = 0 To _pnlCurWave.Count - 1
            With _pnlCurWave.Item(i)
                ' The parent is taken from _pnlCh by the same index, so cursor panel i ends up
                ' inside channel panel i.
                .Parent = Me._pnlCh.Item(i)
                .BackColor = Def.ColorBack
                .BorderStyle = BorderStyle.FixedSingle
                ' Coordinates are relative to the channel panel. The wave panel starts at y 60 and
                ' the spectrum panel at y 100, which stacks them within the row.
                .Location = New Point(80, 60)
            End With
        Next

        ' Built after _pnlCurWave and laid out the same way, so the wave and spectrum cursor boxes
        ' of a channel line up at x 80.
        _pnlCurSpct = New List(Of Panel)(New Panel() {Me.pnlCurSpct0, Me.pnlCurSpct1, Me.pnlCurSpct2, Me.pnlCurSpct3, Me.pnlCurSpct4, Me.pnlCurSpct5})
        For i As Int32 = 0 To _pnlCurSpct.Count - 1
            With _pnlCurSpct.Item(i)
                .Parent = Me._pnlCh.Item(i)
                .BackColor = Def.ColorBack
                .BorderStyle = BorderStyle.FixedSingle
                ' Sits 40 pixels below the wave cursor panel of the same channel.
                .Location = New Point(80, 100)
            End With
        Next

        ' One signal selector per channel, placed at the top of its channel panel to the right of
        ' the CH check box.
        _cboSig = New List(Of ComboBox)(New ComboBox() {Me.cboSig0, Me.cboSig1, Me.cboSig2, Me.cboSig3, Me.cboSig4, Me.cboSig5})
        For i As Int32 = 0 To _cboSig.Count - 1
            With _cboSig.Item(i)
                .Parent = Me._pnlCh.Item(i)
                ' DropDownList lets the user pick only from the bound list; no free text can be
                ' typed.
                .DropDownStyle = ComboBoxStyle.DropDownList
                .DisplayMember = Stp.Defined.Text.DisplayMember
                .ValueMember = Stp.Defined.Text.ValueMember
                ' DisplayMember and ValueMember are set before DataSource, so the binding uses the
                ' right columns from the start. ChannelAddress.DataTable is called once per combo
                ' box, each time with the same argument.
                .DataSource = ChannelAddress.DataTable(17179869183L)
                .Font = Stp.UI.Defined.Font(8.0F)
                .Location = New Point(54, 0)
                .Size = New Size(125, 21)
                ' The handler is attached only after DataSource is set. Any SelectedIndexChanged
                ' raised while the list is bound therefore does not reach
                ' cboSig_SelectedIndexChanged.
                AddHandler .SelectedIndexChanged, AddressOf cboSig_SelectedIndexChanged
            End With
        Next

        ' Each channel's enable check box sits at the top-left of its channel panel.
        _chkSig = New List(Of CheckBox)(New CheckBox() {Me.chkSig0, Me.chkSig1, Me.chkSig2, Me.chkSig3, Me.chkSig4, Me.chkSig5})
        For i As Int32 = 0 To _chkSig.Count - 1
            With _chkSig.Item(i)
                .Parent = Me._pnlCh.Item(i)
                .BackColor = Color.Transparent
                ' Transparent BackColor lets the panel's Def.ColorBack show through, while the
                ' text takes the channel colour.
                .ForeColor = Def.ColorCh(i)
                .Location = New Point(5, 1)
                ' Labels read CH0 to CH5, matching the list index rather than a one-based count.
                .Text = String.Format("CH{0}", i.ToString)
                AddHandler .CheckedChanged, AddressOf chkSig_CheckedChanged
            End With
        Next

        ' The wave-cursor check boxes go inside the wave cursor panels, so that list must already
        ' exist.
        _chkCurWave = New List(Of CheckBox)(New CheckBox() {Me.chkCurWave0, Me.chkCurWave1, Me.chkCurWave2, Me.chkCurWave3, Me.chkCurWave4, Me.chkCurWave5})
        For i As Int32 = 0 To _chkSig.Count - 1
            With _chkCurWave.Item(i)
                ' Location (3, 2) is relative to the cursor panel, not the channel panel.
                .Parent = Me._pnlCurWave.Item(i)
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorCh(i)
                .Location = New Point(3, 2)
                .Text = "Cursor"
                AddHandler .CheckedChanged, AddressOf chkCurWave_CheckedChanged
            End With
        Next

        ' These mirror the wave-cursor check boxes, inside the spectrum cursor panels, with a
        ' separate handler.
        _chkCurSpct = New List(Of CheckBox)(New CheckBox() {Me.chkCurSpct0, Me.chkCurSpct1, Me.chkCurSpct2, Me.chkCurSpct3, Me.chkCurSpct4, Me.chkCurSpct5})
        For i As Int32 = 0 To _chkCurSpct.Count - 1
            With _chkCurSpct.Item(i)
                .Parent = Me._pnlCurSpct.Item(i)
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorCh(i)
                .Location = New Point(3, 2)
                .Text = "Spct"
                AddHandler .CheckedChanged, AddressOf chkCurSpct_CheckedChanged
            End With
        Next

        ' Parent is not set for this list or the other label lists below, so these labels stay in
        ' whatever container the designer gave them.
        _lblAreaUp = New List(Of Label)(New Label() {Me.lblAreaUp0, Me.lblAreaUp1, Me.lblAreaUp2, _
                                                     Me.lblAreaUp3, Me.lblAreaUp4, Me.lblAreaUp5})
        For i As Int32 = 0 To _lblAreaUp.Count - 1
            With _lblAreaUp.Item(i)
                ' AutoSize is turned off so the fixed 16 by 16 size holds. With AutoSize on, a
                ' label with empty text would be resized to fit that text.
                .AutoSize = False
                .BackColor = Def.ColorBack
                .BorderStyle = BorderStyle.FixedSingle
                ' Each arrow image is produced by Obj.TransformImage from a triangle icon, with
                ' Color.Black and the channel's colour as arguments. Every channel therefore gets
                ' its own image.
                .Image = Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                ' lblObj_Mouse_Enter and lblObj_Mouse_Leave are shared by every arrow label in
                ' this method, so hover behaviour is the same for all of them, whatever their
                ' function.
                AddHandler .MouseDown, AddressOf lblAreaUp_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' Same setup as the list above, with its own MouseDown handler and the other triangle
        ' icon.
        _lblAreaDn = New List(Of Label)(New Label() {Me.lblAreaDn0, Me.lblAreaDn1, Me.lblAreaDn2, _
                                                     Me.lblAreaDn3, Me.lblAreaDn4, Me.lblAreaDn5})
        For i As Int32 = 0 To _lblAreaDn.Count - 1
            With _lblAreaDn.Item(i)
                .AutoSize = False
                .BackColor = Def.ColorBack
                .BorderStyle = BorderStyle.FixedSingle
                .Image = Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblAreaDn_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' All six measurement caption labels receive the same four-line caption built just below.
        _lblItemMeas = New List(Of Label)(New Label() {Me.lblItemMeas0, Me.lblItemMeas1, Me.lblItemMeas2, _
                                                       Me.lblItemMeas3, Me.lblItemMeas4, Me.lblItemMeas5})
        ' The caption is built once, outside the loop, and reused for every channel.
        Dim sb As StringBuilder = New StringBuilder
        sb.AppendLine("Max :")
        sb.AppendLine("Min :")
        sb.AppendLine("Avg :")
        ' Append rather than AppendLine on the last row leaves no trailing newline, so the label
        ' shows exactly four rows and no empty fifth line.
        sb.Append("p-p :")
        For i As Int32 = 0 To _lblItemMeas.Count - 1
            With _lblItemMeas.Item(i)
                .BackColor = Color.Transparent
                .Font = Stp.UI.Defined.Font(8.0F)
                .ForeColor = Def.ColorCh(i)
                ' Only the caption text is shared. The colour still differs per channel through
                ' Def.ColorCh(i).
                .Text = sb.ToString
            End With
        Next

        ' The measurement value labels only get colours here; their text is left as the designer
        ' set it.
        _lblMeas = New List(Of Label)(New Label() {Me.lblMeas0, Me.lblMeas1, Me.lblMeas2, _
                                                       Me.lblMeas3, Me.lblMeas4, Me.lblMeas5})
        For i As Int32 = 0 To _lblMeas.Count - 1
            With _lblMeas.Item(i)
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorCh(i)
            End With
        Next

        ' Per-channel division readout, fixed at 126 by 21 with text aligned middle-left. Turning
        ' AutoSize off keeps the width steady as the text changes.
        _lblDiv = New List(Of Label)(New Label() {Me.lblDiv0, Me.lblDiv1, Me.lblDiv2, _
                                                  Me.lblDiv3, Me.lblDiv4, Me.lblDiv5})
        For i As Int32 = 0 To _lblDiv.Count - 1
            With _lblDiv.Item(i)
                .AutoSize = False
                .BackColor = Def.ColorBack
                .BorderStyle = BorderStyle.FixedSingle
                .ForeColor = Def.ColorCh(i)
                ' 126 pixels is close to the signal combo box width of 125, so the two fields are
                ' about the same width.
                .Size = New Size(126, 21)
                .TextAlign = ContentAlignment.MiddleLeft
            End With
        Next

        ' Arrow buttons for the division readout. Unlike the area arrows, they have a transparent
        ' background and no border.
        _lblDivUp = New List(Of Label)(New Label() {Me.lblDivUp0, Me.lblDivUp1, Me.lblDivUp2, _
                                                    Me.lblDivUp3, Me.lblDivUp4, Me.lblDivUp5})
        For i As Int32 = 0 To _lblDivUp.Count - 1
            With _lblDivUp.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblDivUp_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' Counterpart of the list above, using the down triangle and lblDivDn_MouseDown.
        _lblDivDn = New List(Of Label)(New Label() {Me.lblDivDn0, Me.lblDivDn1, Me.lblDivDn2, _
                                                    Me.lblDivDn3, Me.lblDivDn4, Me.lblDivDn5})
        For i As Int32 = 0 To _lblDivDn.Count - 1
            With _lblDivDn.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblDivDn_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' Every offset caption label gets the same text, "Offset", in the channel colour.
        _lblItemOffset = New List(Of Label)(New Label() {Me.lblItemOffset0, Me.lblItemOffset1, Me.lblItemOffset2, _
                                                         Me.lblItemOffset3, Me.lblItemOffset4, Me.lblItemOffset5})
        For i As Int32 = 0 To _lblItemMeas.Count - 1
            With _lblItemOffset.Item(i)
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorCh(i)
                .Text = "Offset"
            End With
        Next

        ' Four direction arrows follow (up, down, left, right). Each uses the matching triangle
        ' icon and its own MouseDown handler.
        _lblU = New List(Of Label)(New Label() {Me.lblU0, Me.lblU1, Me.lblU2, _
                                                Me.lblU3, Me.lblU4, Me.lblU5})
        For i As Int32 = 0 To _lblU.Count - 1
            With _lblU.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblU_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' Down arrow of the four-way set, wired to lblD_MouseDown.
        _lblD = New List(Of Label)(New Label() {Me.lblD0, Me.lblD1, Me.lblD2, _
                                                Me.lblD3, Me.lblD4, Me.lblD5})
        For i As Int32 = 0 To _lblD.Count - 1
            With _lblD.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblD_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next


        ' Left arrow of the four-way set, wired to lblL_MouseDown.
        _lblL = New List(Of Label)(New Label() {Me.lblL0, Me.lblL1, Me.lblL2, _
                                                Me.lblL3, Me.lblL4, Me.lblL5})
        For i As Int32 = 0 To _lblL.Count - 1
            With _lblL.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_left, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblL_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        _lblR = New List(Of Label)(New Label() {Me.lblR0, Me.lblR1, Me.lblR2, _
                                                Me.lblR3, Me.lblR4, Me.lblR5})
        For i As Int32 = 0 To _lblR.Count - 1
            With _lblR.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_right, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblR_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' Readout label for the wave cursor, 100 by 20 with centred text, fixed at (0, 20) within
        ' its container.
        _lblCurWave = New List(Of Label)(New Label() {Me.lblCurWave0, Me.lblCurWave1, Me.lblCurWave2, _
                                                      Me.lblCurWave3, Me.lblCurWave4, Me.lblCurWave5})
        For i As Int32 = 0 To _lblCurWave.Count - 1
            With _lblCurWave.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorCh(i)
                .Location = New Point(0, 20)
                .Size = New Size(100, 20)
                ' Every wave cursor readout starts with ShortMessage.NoData as its text.
                .Text = ShortMessage.NoData
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        ' Left and right arrows next to the wave cursor readout, each channel coloured and with
        ' its own handler.
        _lblCurWaveL = New List(Of Label)(New Label() {Me.lblCurWaveL0, Me.lblCurWaveL1, Me.lblCurWaveL2, _
                                                       Me.lblCurWaveL3, Me.lblCurWaveL4, Me.lblCurWaveL5})
        For i As Int32 = 0 To _lblCurWaveL.Count - 1
            With _lblCurWaveL.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_left, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblCurWaveL_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        _lblCurWaveR = New List(Of Label)(New Label() {Me.lblCurWaveR0, Me.lblCurWaveR1, Me.lblCurWaveR2, _
                                                       Me.lblCurWaveR3, Me.lblCurWaveR4, Me.lblCurWaveR5})
        For i As Int32 = 0 To _lblCurWaveR.Count - 1
            With _lblCurWaveR.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_right, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblCurWaveR_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' Spectrum cursor readouts are configured exactly like the wave cursor readouts: same
        ' size, position, alignment and starting text.
        _lblCurSpct = New List(Of Label)(New Label() {Me.lblCurSpct0, Me.lblCurSpct1, Me.lblCurSpct2, _
                                                      Me.lblCurSpct3, Me.lblCurSpct4, Me.lblCurSpct5})
        For i As Int32 = 0 To _lblCurSpct.Count - 1
            With _lblCurSpct.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorCh(i)
                .Location = New Point(0, 20)
                .Size = New Size(100, 20)
                .Text = ShortMessage.NoData
                .TextAlign = ContentAlignment.MiddleCenter
            End With
        Next

        ' Left and right arrows for the spectrum cursor. They use separate handlers from the wave
        ' cursor arrows, so the two cursors can be moved independently.
        _lblCurSpctL = New List(Of Label)(New Label() {Me.lblCurSpctL0, Me.lblCurSpctL1, Me.lblCurSpctL2, _
                                                       Me.lblCurSpctL3, Me.lblCurSpctL4, Me.lblCurSpctL5})
        For i As Int32 = 0 To _lblCurSpctL.Count - 1
            With _lblCurSpctL.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_left, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblCurSpctL_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next

        ' Last list in the method, the spectrum cursor right arrows, wired to
        ' lblCurSpctR_MouseDown. Every per-channel list is now filled with six entries.
        _lblCurSpctR = New List(Of Label)(New Label() {Me.lblCurSpctR0, Me.lblCurSpctR1, Me.lblCurSpctR2, _
                                                       Me.lblCurSpctR3, Me.lblCurSpctR4, Me.lblCurSpctR5})
        For i As Int32 = 0 To _lblCurSpctR.Count - 1
            With _lblCurSpctR.Item(i)
                .AutoSize = False
                .BackColor = Color.Transparent
                .Image = Obj.TransformImage(My.Resources.icon_triangle_right, Color.Black, Def.ColorCh(i), 0, 0)
                .Size = New Size(16, 16)
                .Text = String.Empty
                AddHandler .MouseDown, AddressOf lblCurSpctR_MouseDown
                AddHandler .MouseEnter, AddressOf lblObj_Mouse_Enter
                AddHandler .MouseLeave, AddressOf lblObj_Mouse_Leave
            End With
        Next
    End Sub

End Class

' Applies appearance, layout and starting values to the window's controls after they exist: the
' form frame, its saved position and opacity, the panel nesting, the trigger and sampling inputs,
' the label colours, the arrow labels and a hidden quit button. Position and opacity are both read
' from the same saved configuration entry, number 16. Every control touched here must already be
' created, so this routine has to run after the controls are constructed and before the form is
' shown.
Imports Selronex.Stp

Partial Class frm89AmbScopeOsc
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region
    ''' <summary>
    ''' Only sets properties and attaches handlers. Each AddHandler runs on every call, so calling
    ''' this twice would leave each arrow label with two copies of each hover handler.
    ''' </summary>
    Private Sub InitializeObject()
        '
        'Me
        '
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        ' Manual start position is needed so that the Location assigned below is used instead of a
        ' system-chosen place.
        Me.StartPosition = FormStartPosition.Manual
        Me.Size = New Size(791, 670)
        ' Esc triggers btnQuit, which remains the only route to that button because its group box
        ' is moved out of sight at the end.
        Me.CancelButton = Me.btnQuit
        Me.Font = UI.Defined.Font(9!)
        Me.Icon = frm89Main.Icon
        Me.MaximizeBox = False
        ' The maximized bounds match the current size, so a maximize request would not enlarge the
        ' window.
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = True
        Me.Text = Defined.FormItem.Title(Defined.FormIndex.AmbScopeOsc)
        '
        'Location
        '
        Me.Location = GlobalVariable._Config.Forms.Form(16).Location
        ' A saved position that no longer lies on any screen, for example after a monitor is
        ' removed, is replaced by a position centred on the primary screen.
        If Not UI.Obj.CheckFormLocationOnScreen(Me) Then
            Me.Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If
        '
        'Opacity
        '
        Me.Opacity = GlobalVariable._Config.Forms.Form(16).Opacity
        '
        'pnlPlot
        '
        With pnlPlot
            .Parent = Me
            .BackColor = Def.ColorBack
            .Location = New Point(0, 0)
        End With
        '
        'pnlConsole
        '
        With pnlConsole
            .Parent = Me
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
        End With
        '
        'pnlTime
        '
        With pnlTime
            .Parent = pnlConsole
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
        End With
        '
        'pnlFrq
        '
        With pnlFrq
            ' pnlFrq is nested in pnlTime, not in pnlConsole, so its coordinates are measured from
            ' pnlTime's corner.
            .Parent = pnlTime
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
        End With
        '
        'pnlDb
        '
        With pnlDb
            .Parent = pnlConsole
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
        End With
        '
        'pnlTrg
        '
        With pnlTrg
            .Parent = pnlConsole
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
        End With
        '
        'pnlSmpl
        '
        With pnlSmpl
            .Parent = pnlConsole
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
        End With
        '
        'cboTrgSrc
        '
        With cboTrgSrc
            .DropDownStyle = ComboBoxStyle.DropDownList
            .DisplayMember = Defined.Text.DisplayMember
            .ValueMember = Defined.Text.ValueMember
            ' DisplayMember and ValueMember are set before the data source so binding picks them
            ' up at once.
            .DataSource = Protocol.AmbHandle.TriggerSource.DataTable(-1)
            ' Index 7 needs at least eight rows in the table, or the assignment throws.
            .SelectedIndex = 7
        End With
        '
        'cboSmplPkt
        '
        With cboSmplPkt
            .DropDownStyle = ComboBoxStyle.DropDownList
            .DisplayMember = Defined.Text.DisplayMember
            .ValueMember = Defined.Text.ValueMember
            .DataSource = Protocol.AmbHandle.PacketQty.DataTable(-1)
            ' Index 2 needs at least three rows in the table.
            .SelectedIndex = 2
        End With
        '
        'chkSpct
        '
        With chkSpct
            .BackColor = Def.ColorBack
            .ForeColor = Def.ColorStrings
        End With
        '
        'chkRepeat
        '
        With chkRepeat
            .BackColor = Def.ColorBack
            .ForeColor = Def.ColorStrings
        End With
        '
        'rbtTrgPolP
        '
        With rbtTrgPolP
            .Checked = True
            .BackColor = Def.ColorBack
            .ForeColor = Def.ColorStrings
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        '
        'rbtTrgPolM
        '
        With rbtTrgPolM
            .BackColor = Def.ColorBack
            .ForeColor = Def.ColorStrings
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        '
        'nudTrgLv
        '
        With nudTrgLv
            .DecimalPlaces = 1S
            ' The Decimal bits are {low, mid, high, flags}, and scale sits in bits 16 to 23 of
            ' flags. Here 65536 gives scale 1, so 1 becomes 0.1, while {100,0,0,0} is 100. Each
            ' trigger spinner therefore runs from 0 to 100 in steps of 0.1, shown with one
            ' decimal.
            .Increment = New [Decimal](New Integer() {1, 0, 0, 65536})
            .Maximum = New [Decimal](New Integer() {100, 0, 0, 0})
            .Minimum = New [Decimal](New Integer() {0, 0, 0, 0})
            .TextAlign = HorizontalAlignment.Center
            .Value = New [Decimal](New Integer() {0, 0, 0, 0})
        End With
        '
        'nudTrgHyst
        '
        With nudTrgHyst
            .DecimalPlaces = 1S
            .Increment = New [Decimal](New Integer() {1, 0, 0, 65536})
            .Maximum = New [Decimal](New Integer() {100, 0, 0, 0})
            .Minimum = New [Decimal](New Integer() {0, 0, 0, 0})
            .TextAlign = HorizontalAlignment.Center
            .Value = New [Decimal](New Integer() {0, 0, 0, 0})
        End With
        '
        'nudSmplMulti
        '
        With nudSmplMulti
            ' Maximum and Minimum are set before Value because a NumericUpDown rejects a Value
            ' outside its current range.
            .Maximum = 16383
            .Minimum = 1
            .TextAlign = HorizontalAlignment.Center
            .Value = .Minimum
        End With
        '
        'nudSmplAvg
        '
        With nudSmplAvg
            .Maximum = 16
            .Minimum = 1
            .TextAlign = HorizontalAlignment.Center
            .Value = .Minimum
        End With
        Dim i As Integer
        Dim lblObjects As List(Of Label)
        '
        'lblItemOffset
        '
        lblObjects = New List(Of Label)
        lblObjects = New List(Of Label)(New Label() _
            {lblItemOffset0, lblItemOffset1, lblItemOffset2, lblItemOffset3, lblItemOffset4, _
            lblItemOffset5})
        ' The loop index pairs label i with channel colour i, so lblItemOffset3 gets
        ' Def.ColorCh(3). The six labels use colours 0 to 5.
        For i = 0 To lblObjects.Count - 1
            With lblObjects(i)
                ' AutoSize is turned off so the fixed 126 by 21 size takes effect.
                .AutoSize = False
                .BackColor = Def.ColorBack
                .BorderStyle = BorderStyle.FixedSingle
                .ForeColor = Def.ColorCh(i)
                .Size = New Size(126, 21)
                .TextAlign = ContentAlignment.MiddleLeft
            End With
        Next
        '
        'lblMeas
        '
        lblObjects = New List(Of Label)(New Label() _
            {lblMeas0, lblMeas1, lblMeas2, lblMeas3, lblMeas4, _
            lblMeas5})
        ' The measurement labels use the same channel-colour pairing but a smaller font, and they
        ' start empty.
        For i = 0 To lblObjects.Count - 1
            With lblObjects(i)
                .BackColor = Def.ColorBack
                .Font = UI.Defined.Font(8!)
                .ForeColor = Def.ColorCh(i)
                .Text = String.Empty
            End With
        Next
        '
        'lblItem
        '
        lblObjects = New List(Of Label)(New Label() _
            {lblItemTime, lblItemFrq, lblItemDb, lblItemOffsetSpct, lblTimeDiv, _
            lblMaxFrq, lblDivDb})
        ' These labels use the grid colour rather than a channel colour.
        For Each lbl As Label In lblObjects
            With lbl
                .BackColor = Def.ColorBack
                .ForeColor = Def.ColorGrid
            End With
        Next
        '
        'lblItemTrg
        '
        With lblItemTrg
            .AutoSize = False
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            .ForeColor = Def.ColorStrings
            ' Together with the single border, the (-1,-1) location lets this header's border
            ' overlap its parent's edge by one pixel.
            .Location = New Point(-1, -1)
            .Size = New Size(60, 20)
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        '
        'lblItemSmpl
        '
        With lblItemSmpl
            .AutoSize = False
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            .ForeColor = Def.ColorStrings
            .Location = New Point(-1, -1)
            .Size = New Size(60, 20)
            .TextAlign = ContentAlignment.MiddleCenter
        End With
        '
        'lblItemTrgSrc, lblSmpl
        '
        lblObjects = New List(Of Label)(New Label() _
            {lblItemTrgSrc, lblItemTrgLv, lblItemTrgHyst, lblItemTrgPol, lblSmplPkt, _
            lblSmplRate, lblItemSmplAvg})
        For i = 0 To lblObjects.Count - 1
            With lblObjects(i)
                ' A transparent background lets the enclosing panel's colour show behind these
                ' labels.
                .BackColor = Color.Transparent
                .ForeColor = Def.ColorStrings
            End With
        Next
        '
        'lblTimeUp
        '
        With lblTimeUp
            .AutoSize = False
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            ' Every arrow label passes the same colour pair to TransformImage, so all arrows
            ' match. lblTimeUp and lblTimeDn get no hover handlers here, unlike the frequency and
            ' dB arrows.
            .Image = UI.Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorGrid, 0, 0)
            .Size = New Size(16, 16)
            .Text = String.Empty
        End With
        '
        'lblTimeDn
        '
        With lblTimeDn
            .AutoSize = False
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            .Image = UI.Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorGrid, 0, 0)
            .Size = New Size(16, 16)
            .Text = String.Empty
        End With
        '
        'lblFrqUp
        '
        With lblFrqUp
            .AutoSize = False
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            .Image = UI.Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorGrid, 0, 0)
            .Size = New Size(16, 16)
            .Text = String.Empty
            ' All six frequency and dB arrow labels share one pair of enter and leave handlers, so
            ' the handlers must work out which label raised the event from the sender.
            AddHandler .MouseEnter, New EventHandler(AddressOf lblObj_Mouse_Enter)
            AddHandler .MouseLeave, New EventHandler(AddressOf lblObj_Mouse_Leave)
        End With
        '
        'lblFrqDn
        '
        With lblFrqDn
            .AutoSize = False
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            .Image = UI.Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorGrid, 0, 0)
            .Size = New Size(16, 16)
            .Text = String.Empty
            AddHandler .MouseEnter, New EventHandler(AddressOf lblObj_Mouse_Enter)
            AddHandler .MouseLeave, New EventHandler(AddressOf lblObj_Mouse_Leave)
        End With
        '
        'lblDivDbUp
        '
        With lblDivDbUp
            .AutoSize = False
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            .Image = UI.Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorGrid, 0, 0)
            .Size = New Size(16, 16)
            .Text = String.Empty
            AddHandler .MouseEnter, New EventHandler(AddressOf lblObj_Mouse_Enter)
            AddHandler .MouseLeave, New EventHandler(AddressOf lblObj_Mouse_Leave)
        End With
        '
        'lblDivDbDn
        '
        With lblDivDbDn
            .AutoSize = False
            .BackColor = Def.ColorBack
            .BorderStyle = BorderStyle.FixedSingle
            .Image = UI.Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorGrid, 0, 0)
            .Size = New Size(16, 16)
            .Text = String.Empty
            AddHandler .MouseEnter, New EventHandler(AddressOf lblObj_Mouse_Enter)
            AddHandler .MouseLeave, New EventHandler(AddressOf lblObj_Mouse_Leave)
        End With
        '
        'lblDbUp
        '
        With lblDbUp
            .AutoSize = False
            ' Unlike the other arrows, the two dB arrows have no border and a transparent
            ' background.
            .BackColor = Color.Transparent
            .Image = UI.Obj.TransformImage(My.Resources.icon_triangle_up, Color.Black, Def.ColorGrid, 0, 0)
            .Size = New Size(16, 16)
            .Text = String.Empty
            AddHandler .MouseEnter, New EventHandler(AddressOf lblObj_Mouse_Enter)
            AddHandler .MouseLeave, New EventHandler(AddressOf lblObj_Mouse_Leave)
        End With
        '
        'lblDbDn
        '
        With lblDbDn
            .AutoSize = False
            .BackColor = Color.Transparent
            .Image = UI.Obj.TransformImage(My.Resources.icon_triangle_down, Color.Black, Def.ColorGrid, 0, 0)
            .Size = New Size(16, 16)
            .Text = String.Empty
            AddHandler .MouseEnter, New EventHandler(AddressOf lblObj_Mouse_Enter)
            AddHandler .MouseLeave, New EventHandler(AddressOf lblObj_Mouse_Leave)
        End With
        '
        'tmrMsg
        '
        Me.tmrMsg.Interval = UI.Defined.CycleMessageUpdated
        '
        'gbxQuit
        '
        With gbxQuit
            .Parent = Me
            ' The group box is placed at minus its own width and height, so it ends exactly at the
            ' client origin. For a 200 by 100 box the location is (-200,-100), giving right and
            ' bottom edges at 0, which keeps it fully out of view.
            .Location = New Point(0 - .Width, 0 - .Height)
            .Text = String.Empty
        End With
        '
        'btnQuit
        '
        With btnQuit
            .Parent = gbxQuit
            ' With CausesValidation off, leaving the focused control for this button does not
            ' raise validation, so quitting is not blocked by invalid input. TabStop off keeps the
            ' hidden button out of the tab order.
            .CausesValidation = False
            .TabStop = False
            ' The ampersand makes Q the mnemonic, so Alt+Q can reach the button.
            .Text = "&Quit"
        End With
    End Sub

End Class

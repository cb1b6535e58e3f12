Partial Class frm89Eeprom
    Inherits System.Windows.Forms.Form


#Region "Thread Processing Method"
    ''' <summary>
    ''' Finishes a transfer that has completed or failed. Sequences of several transfers (ReadAll,
    ''' WriteAll, and a checksum read followed by ReadTun) start their next step from here and
    ''' return early. Only a sequence that ends, or a single transfer, reaches the reset at the
    ''' bottom. When IsCompleted is False, the method skips the dispatch and shows _Dialog.Message
    ''' as a failure before resetting.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean)
        ' Completions that arrive after the dialog is deactivated are ignored.
        If _Dialog.Activated = False Then Exit Sub
        '----------------------------------------------------------------------------------------------------
        If IsCompleted = True Then
            ' Dispatches on the transfer that just finished. VB runs only the first Case that
            ' matches, so the earlier Case list decides the branch for any ProcIndex that appears
            ' in more than one Case.
            Select Case _Dialog.ProcIndex
                Case ProcIndex.ReadEach, ProcIndex.ReadPage, ProcIndex.WritePage
                    ' When the file is the displayed source, the view is switched to the
                    ' communication source so the data just read is shown. IsUpdated is False
                    ' because the list is redrawn just below.
                    If GlobalVariable._Config.Eeprom.IndicationIndex = Stp.Eeprom.DataIndex.File Then
                        SelectIndicationData(GlobalVariable._Config.Eeprom.CommIndex, False)
                    End If
                    ' Redraws the currently selected tab from the source now displayed. The
                    ' parameterless SyncEditDataSelected then reloads the active editor from
                    ' whichever grid row is selected.
                    UpdateIndicationListMain(_TabIndex)
                    SyncEditDataSelected()
                ' ReadAll runs one transfer per step. Each completion advances the progress and
                ' starts the next step until ProcCount reaches tspbProg.Maximum.
                Case ProcIndex.ReadAll
                    Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                    _Dialog.ProcCount += 1
                    ' ProcCount counts the steps finished so far. For example, with
                    ' tspbProg.Maximum = 4, the completions that bring ProcCount to 1, 2 and 3
                    ' each start another step. The completion that brings it to 4 finishes the
                    ' sequence.
                    If _Dialog.ProcCount < tspbProg.Maximum Then
                        ' A step that cannot be prepared ends the whole sequence as failed.
                        If PrepareComm(ProcIndex.ReadAll) = False Then
                            ' Setting the message before the recursive call lets the failure
                            ' branch show it with the blink timer.
                            _Dialog.Message = Stp.Defined.ShortMessage.InvalidParameter
                            EndCommProc(False)
                        End If
                        ' Returning here skips the cleanup at the end, so the controls stay
                        ' disabled while the next step runs.
                        Exit Sub
                    Else
                        UpdateMessage(Stp.Defined.ShortMessage.Done)
                        ' When Wait returns False, the method returns at once, so Processing,
                        ' ProcIndex and the disabled controls are left as they are.
                        If _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) = False Then Exit Sub
                        ' The final step hides the progress bar and clears the message after Done
                        ' has been shown for the wait.
                        tspbProg.Visible = False
                        UpdateMessage(Nothing)
                        '----------------------------------------------------------------------------------------------------
                        If GlobalVariable._Config.Eeprom.IndicationIndex = Stp.Eeprom.DataIndex.File Then
                            SelectIndicationData(GlobalVariable._Config.Eeprom.CommIndex, False)
                        End If
                        ' These are the same refresh steps as for a single read, done once after
                        ' the whole ReadAll sequence instead of after every step.
                        UpdateIndicationListMain(_TabIndex)
                        SyncEditDataSelected()
                    End If
                Case ProcIndex.ReadEach
                    If PrepareComm(ProcIndex.ReadEach) = False Then
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidParameter
                        EndCommProc(False)
                    End If
                    Exit Sub
                Case ProcIndex.ReadPage
                    If PrepareComm(ProcIndex.ReadPage) = False Then
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidParameter
                        EndCommProc(False)
                    End If
                    Exit Sub
                Case ProcIndex.WriteAll
                    ' WriteAll counts its steps the same way as ReadAll, one progress increment
                    ' and one ProcCount increment per completion.
                    Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                    _Dialog.ProcCount += 1
                    If _Dialog.ProcCount < tspbProg.Maximum Then
                        ' Consecutive write steps are separated by WaitTime256BytesWrite.
                        If _Dialog.Wait(Stp.Eeprom.Defined.WaitTime256BytesWrite) = False Then Exit Sub
                        ' The next write step is prepared only after the wait, so the gap comes
                        ' between the end of one step and the start of the next.
                        If PrepareComm(ProcIndex.WriteAll) = False Then
                            _Dialog.Message = Stp.Defined.ShortMessage.InvalidParameter
                            EndCommProc(False)
                        End If
                        Exit Sub
                    Else
                        If _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) = False Then Exit Sub
                        ' After the last write, the progress bar is reset for a full read. Its
                        ' maximum is NumAllProc(IsVisibleRecordEx) * 2, the same count SetTabItem
                        ' uses for the number of tabs. For example, NumAllProc = 32 gives 64 read
                        ' steps.
                        Stp.UI.Obj.UpdateProgressValue(tspbProg, 0, Def.NumAllProc(GlobalVariable._Config.Eeprom.IsVisibleRecordEx) * 2, True)
                        ' ProcCount restarts at zero, so the ReadAll completions that follow are
                        ' counted from the first step.
                        _Dialog.ProcCount = 0
                        ' The write sequence hands over to a ReadAll sequence. Later completions
                        ' arrive with ProcIndex.ReadAll and are handled by that Case until it
                        ' reaches the maximum.
                        If PrepareComm(ProcIndex.ReadAll) = False Then
                            _Dialog.Message = Stp.Defined.ShortMessage.InvalidParameter
                            EndCommProc(False)
                        End If
                        Exit Sub
                    End If
                ' Either checksum read is followed by a ReadTun transfer.
                Case ProcIndex.ReadSum0, ProcIndex.ReadSum1
                    ' The ReadTun completion then falls to Case Else and reaches the reset at the
                    ' bottom.
                    If PrepareComm(ProcIndex.ReadTun) = False Then
                        _Dialog.Message = Stp.Defined.ShortMessage.InvalidParameter
                        EndCommProc(False)
                    End If
                    Exit Sub
                Case Else
            End Select
        Else
            ' On failure, the progress bar is hidden and the message is shown in the failure color
            ' with the blink timer running.
            tspbProg.Visible = False
            ' IsFailed = True gives the failure back color and starts tmrMsg.
            UpdateMessage(_Dialog.Message, True)
        End If
        '----------------------------------------------------------------------------------------------------
        _Dialog.Processing = False
        _Dialog.ProcIndex = ProcIndex.None
        ' SetObjectEnabled(True) still applies IsAborted and the service-mode check, so some
        ' buttons can stay disabled after the reset.
        SetObjectEnabled(True)
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Message Method"
    ''' <summary>
    ''' Parameterless overload that toggles the visibility of tsslMsg. It returns without change
    ''' after the dialog is deactivated.
    ''' </summary>
    Private Sub UpdateMessage()
        If _Dialog.Activated = False Then Exit Sub
        ' On each timer tick the failure message blinks. With ShownOnce set, one toggle is done,
        ' the flag is cleared and the timer stops.
        tsslMsg.Visible = Not tsslMsg.Visible
        ' ShownOnce limits the blink to a single toggle: the flag is consumed here and the timer
        ' is stopped.
        If _Dialog.ShownOnce = True Then
            _Dialog.ShownOnce = False
            tmrMsg.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Shows Value in the status label. A failure sets the failure back color and starts tmrMsg. A
    ''' normal message clears the back color to Transparent.
    ''' </summary>
    Private Sub UpdateMessage( _
        ByVal Value As String, _
        Optional ByVal IsFailed As Boolean = False)
        ' A normal message stops any blinking, so the next tick cannot hide it.
        If IsFailed = False Then
            tmrMsg.Stop()
            With tsslMsg
                .BackColor = Color.Transparent
                .Text = Value
                ' Visible is forced True because a blink may have left the label hidden.
                .Visible = True
            End With
        Else
            With tsslMsg
                .BackColor = Stp.UI.Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With
            ' The timer is started after the text is set, so the first tick toggles the new
            ' message.
            tmrMsg.Start()
        End If
    End Sub
#End Region

#Region "TabControl Drawing Method"
    ''' <summary>
    ''' Rebuilds the tab strip with NumAllProc(WithRecEx) * 2 pages. Each page covers NumItemPage *
    ''' 2 bytes and is titled with its starting byte offset in four hex digits. For example, with
    ''' NumItemPage = 64, page 3 is titled 0x0180 (3 * 128 = 384).
    ''' </summary>
    Private Sub SetTabItem(ByVal WithRecEx As Boolean)
        ' Layout is suspended on the form and on tbcMap so the pages are added without a layout
        ' pass for each one.
        Me.SuspendLayout()
        tbcMap.SuspendLayout()
        '----------------------------------------------------------------------------------------------------
        Dim NumItem As Integer = Def.NumAllProc(WithRecEx) * 2
        Dim Address As Integer = 0
        Dim TabPages As TabControl.TabPageCollection = tbcMap.TabPages
        ' Clearing first means a repeated call, for example from SetRecordExVisible, replaces the
        ' pages instead of appending to them.
        TabPages.Clear()
        For PageIndex As Integer = 0 To NumItem - 1
            ' The title is the offset counted from zero, while SyncEditDataSelected counts the
            ' same offsets from EepromTop when choosing a page.
            Address = Def.NumItemPage * 2 * PageIndex
            TabPages.Add(String.Format("0x{0}", Address.ToString("X4")))
        Next
        TabPages = Nothing
        '----------------------------------------------------------------------------------------------------
        tbcMap.ResumeLayout()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Draws each tab header itself: a background color chosen from the tab index, then the page
    ''' text centered in e.Bounds, bold for the selected tab.
    ''' </summary>
    Private Sub DrawTabItem( _
        ByVal sender As Object, _
        ByVal e As DrawItemEventArgs)
        Dim Brush As Brush
        ' The tab background is chosen by index range: 0-3, 4-7, 8-11, 12-61, 62-63, and 64
        ' onward.
        Select Case e.Index
            Case Is < 4
                Brush = Brushes.AliceBlue
            Case Is < 8
                Brush = Brushes.Honeydew
            Case Is < 12
                Brush = Brushes.Ivory
            Case Is < 62
                Brush = Brushes.LavenderBlush
            ' Tabs 62 and 63 are matched here because the earlier ranges stop at 61.
            Case 62, 63
                Brush = Brushes.White
            Case Else
                Brush = Brushes.Moccasin
        End Select
        ' The brushes come from the shared Brushes class, so they are not disposed here.
        e.Graphics.FillRectangle(Brush, e.Bounds)
        '----------------------------------------------------------------------------------------------------
        Dim Font As Font
        ' The selected tab is drawn in bold.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            ' A new Font is created for each draw, because the style of e.Font cannot be changed
            ' in place. It is disposed at the end of the method.
            Font = New Font(e.Font.Name, e.Font.Size, FontStyle.Bold)
        Else
            Font = New Font(e.Font.Name, e.Font.Size, FontStyle.Regular)
        End If
        '----------------------------------------------------------------------------------------------------
        Dim Format As New StringFormat
        Format.Alignment = StringAlignment.Center
        Format.LineAlignment = StringAlignment.Center
        '----------------------------------------------------------------------------------------------------
        Dim Text As String = CType(sender, TabControl).TabPages(e.Index).Text
        e.Graphics.DrawString(Text, Font, Brushes.Black, e.Bounds, Format)
        ' Format and Font were created in this method and are released after the draw.
        Format.Dispose()
        Font.Dispose()
    End Sub
#End Region

#Region "KeyDown Event Method"
    ''' <summary>
    ''' Passes Up/Down pressed on the tab strip to the grids. Other keys are left to the tab
    ''' control.
    ''' </summary>
    Private Sub ChangeSelectedObjectByTabControlKeyDown(ByVal e As KeyEventArgs)
        Dim dgvObj As DataGridView
        Dim RowIndex As Integer = -1
        ' Up/Down on the tab strip moves focus to the grid holding the selected row (dgvMap0 when
        ' dgvMap1 has none) and replays the key there.
        If Stp.UI.Obj.CheckRowSelected(dgvMap1, RowIndex) = True Then
            dgvObj = dgvMap1
        Else
            dgvObj = dgvMap0
        End If
        '----------------------------------------------------------------------------------------------------
        Select Case e.KeyCode
            Case Keys.Up
                dgvObj.Focus()
                ' SendKeys delivers the key to the control that now has focus, so the grid moves
                ' its own selection.
                SendKeys.Send("{UP}")
            Case Keys.Down
                dgvObj.Focus()
                SendKeys.Send("{DOWN}")
        End Select
    End Sub

    ''' <summary>
    ''' Handles only the keys that cross a boundary. Up/Down inside one grid are left to the grid,
    ''' except at the seam between dgvMap0 and dgvMap1.
    ''' </summary>
    Private Sub ChangeSelectedObjectByDataGridViewKeyDown(ByVal e As KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Up
                If dgvMap1.Focused = True Then
                    ' The two grids act as one list. Up from the first row of dgvMap1 goes to the
                    ' last row of dgvMap0, and Down does the reverse.
                    If dgvMap1.Rows(0).Selected = True Then
                        dgvMap1.ClearSelection()
                        ' Rows.Count - 1 is the last row of dgvMap0, which sits just above the
                        ' first row of dgvMap1.
                        dgvMap0.Rows(dgvMap0.Rows.Count - 1).Selected = True
                        dgvMap0.Focus()
                    End If
                End If
            Case Keys.Down
                If dgvMap0.Focused = True Then
                    If dgvMap0.Rows(dgvMap0.Rows.Count - 1).Selected = True Then
                        dgvMap0.ClearSelection()
                        ' Selecting the row in code does not raise the KeyDown path again, and
                        ' focus follows so the next Down continues inside dgvMap1.
                        dgvMap1.Rows(0).Selected = True
                        dgvMap1.Focus()
                    End If
                End If
            ' Left/Right hand the key to the tab control to change the page.
            Case Keys.Left
                ' Focus is moved before SendKeys so the arrow reaches tbcMap and changes the
                ' selected page.
                tbcMap.Focus()
                SendKeys.Send("{LEFT}")
            Case Keys.Right
                tbcMap.Focus()
                SendKeys.Send("{RIGHT}")
            Case Keys.Tab
                ' Tab moves focus to the radio button of the active editor.
                _rbtEdit(_EditIndex).Focus()
        End Select
    End Sub
#End Region

#Region "Edit Data Process Method"
    ''' <summary>
    ''' Loads grid row Index into the active editor (_EditIndex). Column 1 goes to the address box,
    ''' column 2 to the hex box and column 3 to the decimal box. The row is also made the only
    ''' selected row across both grids. _IsEdit is held True throughout, so SyncEditDataDec and
    ''' SyncEditDataHex return at once while the boxes are being set.
    ''' </summary>
    Private Sub UpdateEditData( _
        ByVal dgvObj As DataGridView, _
        ByVal Index As Integer)
        If _Dialog.Activated = False Then Exit Sub
        '----------------------------------------------------------------------------------------------------
        Dim BackColor As Color
        ' The background color marks which grid the item comes from. Selection in the other grid
        ' is cleared, so only one row is selected across both grids.
        If dgvObj Is dgvMap0 Then
            BackColor = Def.ColorLeft
            dgvMap1.ClearSelection()
        Else
            BackColor = Def.ColorRight
            dgvMap0.ClearSelection()
        End If
        dgvObj.Rows(Index).Selected = True
        '----------------------------------------------------------------------------------------------------
        Dim Address As UInteger = 0
        Dim Value As String = String.Empty
        '----------------------------------------------------------------------------------------------------
        Value = String.Empty
        ' A Nothing cell leaves the text empty instead of throwing on ToString.
        If Not (dgvObj.Item(1, Index).Value Is Nothing) Then
            Value = dgvObj.Item(1, Index).Value.ToString
        End If
        With _nudAddr(_EditIndex)
            .BackColor = BackColor
            .Text = Value
        End With
        ' Loading a row makes the address lock usable for the active editor.
        _chkAddrLock(_EditIndex).Enabled = True
        '----------------------------------------------------------------------------------------------------
        _IsEdit = True
        Value = _nudAddr(_EditIndex).Text
        ' The address text is parsed as hex. When it fails, the hex and decimal ranges are not
        ' reset, but their texts are still overwritten below.
        If UInteger.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, Address) = True Then
            ' Value is what PrepareComm reads; under Mono it does not follow Text.
            _nudAddr(_EditIndex).Value = Address
            '----------------------------------------------------------------------------------------------------
            With _nudHex(_EditIndex)
                .BackColor = BackColor
                ' The hex box is reset to 0 before the decimal range changes, so it does not keep
                ' a value from the previous address.
                .Value = 0
            End With
            '----------------------------------------------------------------------------------------------------
            With _nudDec(_EditIndex)
                .BackColor = BackColor
                ' The decimal range comes from the item at this address. Value is then set to
                ' Minimum so it lies inside the new range before any text is applied.
                .Maximum = Stp.Eeprom.Item.Info(Address).Maximum
                .Minimum = Stp.Eeprom.Item.Info(Address).Minimum
                .Value = .Minimum
            End With
        End If
        '----------------------------------------------------------------------------------------------------
        Value = String.Empty
        If Not (dgvObj.Item(2, Index).Value Is Nothing) Then
            Value = dgvObj.Item(2, Index).Value.ToString
        End If
        ' Only the text is set here. The hex Value is assigned below, once the text has parsed.
        _nudHex(_EditIndex).Text = Value
        '----------------------------------------------------------------------------------------------------
        Value = String.Empty
        If Not (dgvObj.Item(3, Index).Value Is Nothing) Then
            Value = dgvObj.Item(3, Index).Value.ToString
        End If
        _nudDec(_EditIndex).Text = Value
        ' Column 3 text is shown, but the decimal Value is recomputed from the hex value through
        ' SyncHex16ToDec within the item's decimal range.
        If UInteger.TryParse(_nudHex(_EditIndex).Text, Globalization.NumberStyles.HexNumber, Nothing, Address) = True Then
            _nudHex(_EditIndex).Value = Address
            _nudDec(_EditIndex).Value = Stp.Defined.Method.SyncHex16ToDec(_nudHex(_EditIndex).Value, _nudDec(_EditIndex).Minimum, _nudDec(_EditIndex).Maximum)
        End If
        _IsEdit = False
    End Sub

    ''' <summary>
    ''' Derives the decimal box from the hex box of editor Index. It also rewrites the hex box from
    ''' the returned value, so both boxes show the same number. The _IsEdit guard stops the changes
    ''' made here from calling it back.
    ''' </summary>
    Private Sub SyncEditDataDec(ByVal Index As Integer)
        If _Dialog.Activated = False OrElse _
           _IsEdit = True Then Exit Sub
        '----------------------------------------------------------------------------------------------------
        _IsEdit = True
        ' An empty hex text is refilled from Value, so a cleared box shows the current value
        ' again.
        If String.IsNullOrEmpty(_nudHex(Index).Text) = True Then _nudHex(Index).Text = CInt(_nudHex(Index).Value).ToString("X")
        ' The result is computed within the decimal box's own Minimum and Maximum.
        Dim Value As Integer = Stp.Defined.Method.SyncHex16ToDec(_nudHex(Index).Value, _nudDec(Index).Minimum, _nudDec(Index).Maximum)
        If Value < 0 Then
            With _nudHex(Index)
                ' A negative decimal is shown as its 16-bit two's complement, e.g. -1 + 65535 + 1
                ' = 65535 = FFFF.
                .Value = Value + UShort.MaxValue + 1
                .Text = (Value + UShort.MaxValue + 1).ToString("X")
            End With
        Else
            With _nudHex(Index)
                ' A non-negative result is shown in hex unchanged; for example, 300 becomes 12C.
                .Value = Value
                .Text = Value.ToString("X")
            End With
        End If
        ' Text is set before Value so the box shows the computed number and does not keep a stale
        ' text.
        _nudDec(Index).Text = Value.ToString
        _nudDec(Index).Value = Value
        _IsEdit = False
    End Sub

    ''' <summary>
    ''' Derives the hex box from the decimal box of editor Index, the reverse direction of
    ''' SyncEditDataDec. It uses the same _IsEdit guard.
    ''' </summary>
    Private Sub SyncEditDataHex(ByVal Index As Integer)
        If _Dialog.Activated = False OrElse _
           _IsEdit = True Then Exit Sub
        _IsEdit = True
        ' An empty hex text is first refilled from its current Value, as in SyncEditDataDec.
        If String.IsNullOrEmpty(_nudHex(Index).Text) = True Then _nudHex(Index).Text = CInt(_nudHex(Index).Value).ToString("X")
        If _nudDec(Index).Value < 0 Then
            ' This is the same two's complement mapping in the other direction, e.g. decimal -2
            ' gives a hex value of 65534 (FFFE).
            _nudHex(Index).Value = _nudDec(Index).Value + UShort.MaxValue + 1
        Else
            ' A non-negative decimal is copied to the hex value unchanged.
            _nudHex(Index).Value = _nudDec(Index).Value
        End If
        _IsEdit = False
    End Sub

    ''' <summary>
    ''' Makes editor Index the active one: only its group box stays enabled. When its address text
    ''' is a valid hex address inside the EEPROM range, the tab and grid row holding that address
    ''' are selected and loaded into the editor.
    ''' </summary>
    Private Sub SyncEditDataSelected( _
        ByVal Index As Integer)
        ' CheckedChanged also fires for the radio button being cleared; only the checked one
        ' proceeds.
        If _Dialog.Activated = False OrElse _
           _rbtEdit(Index).Checked = False Then Exit Sub
        '----------------------------------------------------------------------------------------------------
        Dim Value As String = _nudAddr(Index).Text
        Dim Address As UInteger = 0
        '----------------------------------------------------------------------------------------------------
        _EditIndex = Index
        For EditIndex As Integer = 0 To _gbxEdit.Count - 1
            ' Exactly one group box, the one at Index, ends up enabled.
            _gbxEdit(EditIndex).Enabled = (Index = EditIndex)
        Next
        ' The lock is enabled again only for an address inside EepromTop..EepromEnd; otherwise the
        ' grids and the tab are left as they are.
        _chkAddrLock(Index).Enabled = False
        If UInteger.TryParse(Value, Globalization.NumberStyles.HexNumber, Nothing, Address) = True AndAlso _
           (Stp.Eeprom.Address.EepromTop <= Address AndAlso Address <= Stp.Eeprom.Address.EepromEnd) = True Then
            _chkAddrLock(Index).Enabled = True
            ' Splits the offset from EepromTop into a tab of NumItemPage*2 bytes and a byte
            ' position inside that tab. For example, with NumItemPage = 64 and offset 420, tab =
            ' 420 \ 128 = 3 and byte = 420 Mod 128 = 36.
            Dim IndexTab As Integer = (Address - Stp.Eeprom.Address.EepromTop) \ (Def.NumItemPage * 2)
            Dim IndexRow As Integer = (Address - Stp.Eeprom.Address.EepromTop) Mod (Def.NumItemPage * 2)
            '----------------------------------------------------------------------------------------------------
            _IsEditIndexChanged = True
            tbcMap.SelectedIndex = IndexTab
            _IsEditIndexChanged = False
            '----------------------------------------------------------------------------------------------------
            IndexRow >>= 1
            If IndexRow < (Def.NumItemPage >> 1) Then
                UpdateEditData(dgvMap0, IndexRow)
            Else
                UpdateEditData(dgvMap1, IndexRow - (Def.NumItemPage >> 1))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the grid selection: the selected row of dgvMap0, or else of dgvMap1, is loaded into
    ''' the active editor. It returns at once while SyncEditDataSelected(Index) is changing the tab.
    ''' </summary>
    Private Sub SyncEditDataSelected()
        If _Dialog.Activated = False OrElse _
           _IsEditIndexChanged = True Then Exit Sub
        '----------------------------------------------------------------------------------------------------
        Dim Index As Integer = 0
        If Stp.UI.Obj.CheckRowSelected(dgvMap0, Index) = True Then
            ' With the address lock on, the editor follows a selected row only when that row's
            ' address equals the locked address.
            If _chkAddrLock(_EditIndex).Checked = False Then
                UpdateEditData(dgvMap0, Index)
            Else
                ' Both sides are compared as text, so the address column and the address box must
                ' use the same hex format for a locked editor to follow a row.
                If dgvMap0.Item(1, Index).Value.ToString = _nudAddr(_EditIndex).Text Then
                    UpdateEditData(dgvMap0, Index)
                End If
            End If
        ElseIf Stp.UI.Obj.CheckRowSelected(dgvMap1, Index) = True Then
            If _chkAddrLock(_EditIndex).Checked = False Then
                UpdateEditData(dgvMap1, Index)
            Else
                If dgvMap1.Item(1, Index).Value.ToString = _nudAddr(_EditIndex).Text Then
                    UpdateEditData(dgvMap1, Index)
                End If
            End If
        Else
            ' When no row is selected in either grid, the lock cannot be toggled.
            _chkAddrLock(_EditIndex).Enabled = False
        End If
    End Sub
#End Region

#Region "Select Menu Item Data"
    ''' <summary>
    ''' Sets the communication source, checks its menu item and makes it the displayed source too.
    ''' Values outside the range fall back to EepImg. The write items are re-enabled for the new
    ''' source unless a transfer is running.
    ''' </summary>
    Private Sub SelectCommData( _
        ByVal Index As Stp.Eeprom.DataIndex, _
        Optional ByVal IsUpdated As Boolean = True)
        ' DropDownItems(4) holds the communication source items. An item is checked when its
        ' position equals the DataIndex value, so the menu order must follow the enum.
        With CType(tsddbOpt.DropDownItems(4), ToolStripMenuItem).DropDownItems
            For ItemIndex As Integer = 0 To .Count - 1
                CType(.Item(ItemIndex), ToolStripMenuItem).Checked = (ItemIndex = CInt(Index))
            Next
        End With
        '----------------------------------------------------------------------------------------------------
        Select Case Index
            ' Values outside EepImg..MemDir fall back to EepImg.
            Case Stp.Eeprom.DataIndex.EepImg To Stp.Eeprom.DataIndex.MemDir
                GlobalVariable._Config.Eeprom.CommIndex = Index
            Case Else
                GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.EepImg
        End Select
        ' IsUpdated is passed on, so with True the list is redrawn here and again below.
        SelectIndicationData(GlobalVariable._Config.Eeprom.CommIndex, IsUpdated)
        '----------------------------------------------------------------------------------------------------
        If _Dialog.Processing = False Then SetObjectEnabledWriteItems(True)
        '----------------------------------------------------------------------------------------------------
        If IsUpdated = True Then
            UpdateIndicationListMain(_TabIndex)
            SyncEditDataSelected()
        End If
    End Sub

    ''' <summary>
    ''' Sets the displayed source and checks its item in DropDownItems(5), again by position equal
    ''' to the enum value. UpdateIndicationInfo then refreshes the information for the new choice.
    ''' </summary>
    Private Sub SelectIndicationData( _
        ByVal Index As Stp.Eeprom.DataIndex, _
        Optional ByVal IsUpdated As Boolean = True)
        With CType(tsddbOpt.DropDownItems(5), ToolStripMenuItem).DropDownItems
            For ItemIndex As Integer = 0 To .Count - 1
                CType(.Item(ItemIndex), ToolStripMenuItem).Checked = (ItemIndex = CInt(Index))
            Next
        End With
        '----------------------------------------------------------------------------------------------------
        Select Case Index
            ' Sources from EepImg to File can be displayed; any other value falls back to EepImg.
            Case Stp.Eeprom.DataIndex.EepImg To Stp.Eeprom.DataIndex.File
                GlobalVariable._Config.Eeprom.IndicationIndex = Index
            Case Else
                GlobalVariable._Config.Eeprom.IndicationIndex = Stp.Eeprom.DataIndex.EepImg
        End Select
        ' The info is refreshed even when IsUpdated is False, so callers such as EndCommProc can
        ' defer only the list redraw.
        UpdateIndicationInfo()
        '----------------------------------------------------------------------------------------------------
        If IsUpdated = True Then
            UpdateIndicationListMain(_TabIndex)
            SyncEditDataSelected()
        End If
    End Sub

    ''' <summary>
    ''' Sets the comparison source in DropDownItems(6), using the same position-equals-enum rule.
    ''' Its range reaches None, so None is a valid choice.
    ''' </summary>
    Private Sub SelectComparisonData( _
        ByVal Index As Stp.Eeprom.DataIndex, _
        Optional ByVal IsUpdated As Boolean = True)
        With CType(tsddbOpt.DropDownItems(6), ToolStripMenuItem).DropDownItems
            For ItemIndex As Integer = 0 To .Count - 1
                CType(.Item(ItemIndex), ToolStripMenuItem).Checked = (ItemIndex = CInt(Index))
            Next
        End With
        '----------------------------------------------------------------------------------------------------
        Select Case Index
            Case Stp.Eeprom.DataIndex.EepImg To Stp.Eeprom.DataIndex.None
                GlobalVariable._Config.Eeprom.ComparisonIndex = Index
            Case Else
                ' An out-of-range comparison choice means no comparison (None).
                GlobalVariable._Config.Eeprom.ComparisonIndex = Stp.Eeprom.DataIndex.None
        End Select
        UpdateIndicationInfo()
        '----------------------------------------------------------------------------------------------------
        If IsUpdated = True Then
            UpdateIndicationListMain(_TabIndex)
            SyncEditDataSelected()
        End If
    End Sub
#End Region

#Region "Show Form Configuration Dialog"
    ''' <summary>
    ''' Turns the extended record on or off. It stores the setting, checks DropDownItems(2),
    ''' rebuilds the tabs with the matching count and shows or hides the first/last tab buttons.
    ''' </summary>
    Private Sub SetRecordExVisible(ByVal Visible As Boolean)
        GlobalVariable._Config.Eeprom.IsVisibleRecordEx = Visible
        CType(tsddbOpt.DropDownItems(2), ToolStripMenuItem).Checked = Visible
        SetTabItem(Visible)
        btnTabFirst.Visible = Visible
        btnTabLast.Visible = Visible
        ' The tab count changes with the extended record, so the old tab index may no longer
        ' exist.
        _TabIndex = 0
    End Sub

    ''' <summary>
    ''' Opens the property dialog for the EEPROM form modally. The call blocks until it is closed.
    ''' </summary>
    Private Sub ShowFormConfigDialog()
        With New frm89Property(Stp.Defined.FormIndex.Eeprom)
            .ShowDialog()
            ' ShowDialog does not dispose the form when it closes, so it is disposed here.
            .Dispose()
        End With
    End Sub
#End Region

#Region "Set Object Disable"
    ''' <summary>
    ''' Enables or disables the form in two levels. Editing controls and option menu items follow
    ''' Enabled. Read, checksum and communication controls also need IsAborted to be False. The
    ''' write controls are delegated to SetObjectEnabledWriteItems.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        Dim Enab As Boolean = Enabled
        Me.SuspendLayout()
        '----------------------------------------------------------------------------------------------------
        '編集タブビュー
        tbcMap.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        'データグリッドビュー0
        dgvMap0.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        'データグリッドビュー1
        dgvMap1.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        '編集ボタングループボックス
        For Each Button As RadioButton In _rbtEdit
            Button.Enabled = Enab
        Next
        For BoxIndex As Integer = 0 To _gbxEdit.Count - 1
            ' Only the active editor's group box is enabled.
            _gbxEdit(BoxIndex).Enabled = (Enab = True AndAlso BoxIndex = _EditIndex)
        Next
        '----------------------------------------------------------------------------------------------------
        'サムグループボックス
        gbxSum.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        For Each Item As Object In tsddbOpt.DropDownItems
            If TypeOf Item Is ToolStripMenuItem Then
                CType(Item, ToolStripMenuItem).Enabled = Enab
            End If
        Next
        '----------------------------------------------------------------------------------------------------
        Enab = (Enabled = True AndAlso GlobalVariable._Stp.IsAborted = False)
        '----------------------------------------------------------------------------------------------------
        '全読込ボタン
        btnReadAll.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        For Each Button As Button In _btnRead
            Button.Enabled = Enab
        Next
        '----------------------------------------------------------------------------------------------------
        '読込ボタン(サム0)
        btnReadSum0.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        '読込ボタン(サム1)
        btnReadSum1.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        '書込ボタン(サム0)
        btnWriteSum0.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        '書込ボタン(サム1)
        btnWriteSum1.Enabled = Enab
        '----------------------------------------------------------------------------------------------------
        With CType(tsddbComm.DropDownItems(2), ToolStripMenuItem)
            .Enabled = Enab
        End With
        '----------------------------------------------------------------------------------------------------
        With CType(tsddbComm.DropDownItems(6), ToolStripMenuItem)
            For Each Item As ToolStripMenuItem In .DropDownItems
                Item.Enabled = Enab
            Next
        End With
        '----------------------------------------------------------------------------------------------------
        SetObjectEnabledWriteItems(Enabled)
        '----------------------------------------------------------------------------------------------------
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Decides the enabled state of the write buttons and write menus. It starts from Enabled and
    ''' not IsAborted. For the File source, service mode must also be working. DropDownItems(4) also
    ''' requires the EepImg communication source.
    ''' </summary>
    Private Sub SetObjectEnabledWriteItems(ByVal Enabled As Boolean)
        Dim Enab As Boolean = (Enabled = True AndAlso GlobalVariable._Stp.IsAborted = False)
        '----------------------------------------------------------------------------------------------------
        Select Case GlobalVariable._Config.Eeprom.CommIndex
            ' Writing from these sources also requires service mode to be working.
            Case Stp.Eeprom.DataIndex.File
                Enab = (Enab = True AndAlso GlobalVariable._Stp.Data.RunInfo89.IsServiceModeWorking = True)
        End Select
        '----------------------------------------------------------------------------------------------------
        For Each Button As Button In _btnWrite
            Button.Enabled = Enab
        Next
        '----------------------------------------------------------------------------------------------------
        'ファイル選択メニューアイテム
        With CType(tsddbComm.DropDownItems(0), ToolStripMenuItem)
            .Enabled = Enab
        End With
        '----------------------------------------------------------------------------------------------------
        'クリップボード選択メニューアイテム
        With CType(tsddbComm.DropDownItems(1), ToolStripMenuItem)
            .Enabled = Enab
        End With
        '----------------------------------------------------------------------------------------------------
        With CType(tsddbComm.DropDownItems(5), ToolStripMenuItem)
            For Each Item As ToolStripMenuItem In .DropDownItems
                Item.Enabled = Enab
            Next
        End With
        '----------------------------------------------------------------------------------------------------
        Enab = (Enab = True AndAlso GlobalVariable._Config.Eeprom.CommIndex = Stp.Eeprom.DataIndex.EepImg)
        '----------------------------------------------------------------------------------------------------
        With CType(tsddbComm.DropDownItems(4), ToolStripMenuItem)
            For Each Item As ToolStripMenuItem In .DropDownItems
                Item.Enabled = Enab
            Next
        End With
    End Sub
#End Region

End Class

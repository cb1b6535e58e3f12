' Routes the form's lifecycle, tab, grid, edit-control and button events to the form's worker
' methods, so each handler stays a thin dispatcher. Loading runs Initialize, and the dialog
' processing starts only once the form is first shown. On close, the dialog's Activated flag is
' cleared before EndDialogProc runs. Tab changes, grid row entries, radio buttons, lock checkboxes
' and the paired up-down controls all work through the shared _TabIndex and _EditIndex state and
' the SyncEditData methods. Each read or write button passes one ProcIndex value to BeginCommProc.
Imports System.IO.Ports
Imports System.Threading

Imports Selronex.Stp
Imports Selronex.Stp.Custom

Partial Public Class frm89Eeprom
    Inherits System.Windows.Forms.Form

    Private WithEvents nudAddr0 As Selronex.Stp.Custom.HexNumericUpDown
    Private WithEvents nudAddr1 As Selronex.Stp.Custom.HexNumericUpDown
    Private WithEvents nudAddr2 As Selronex.Stp.Custom.HexNumericUpDown
    Private WithEvents nudHex0 As Selronex.Stp.Custom.HexNumericUpDown
    Private WithEvents nudHex1 As Selronex.Stp.Custom.HexNumericUpDown
    Private WithEvents nudHex2 As Selronex.Stp.Custom.HexNumericUpDown

    Private WithEvents tmrMsg As System.Windows.Forms.Timer
    Private WithEvents tspbProg As System.Windows.Forms.ToolStripProgressBar
    Private WithEvents tsslMsg As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsslInfo As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsddbComm As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tsddbOpt As System.Windows.Forms.ToolStripDropDownButton

#Region " ハンドラー "

    '------------------------------------------------------------------------------------------
    ' ダイアログハンドラー
    '------------------------------------------------------------------------------------------
    Private Sub frmObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load fires before the form is first displayed, so setup done here is in place before the
        ' Shown handler starts the dialog processing.
        Initialize()
    End Sub

    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown fires once, after the first display, so BeginDialogProc runs with the window
        ' already visible.
        BeginDialogProc()
    End Sub

    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing is raised before FormClosed, so the Activated flag is already False by the
        ' time EndDialogProc runs.
        _Dialog.Activated = False
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        EndDialogProc()
    End Sub


    '------------------------------------------------------------------------------------------
    ' TabControlハンドラー
    '------------------------------------------------------------------------------------------
    Private Sub tbcMap_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tbcMap.DrawItem
        Call DrawTabItem(sender, e)
    End Sub

    Private Sub tbcMap_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbcMap.KeyDown
        Call ChangeSelectedObjectByTabControlKeyDown(e)
    End Sub

    Private Sub tbcMap_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcMap.SelectedIndexChanged
        ' The new index is stored in the shared _TabIndex first, and the same value is then passed
        ' on to refresh the list for that tab and resync the edit selection.
        _TabIndex = DirectCast(sender, TabControl).SelectedIndex
        Call UpdateIndicationListMain(_TabIndex)
        Call SyncEditDataSelected()
    End Sub

    '------------------------------------------------------------------------------------------
    ' DataGridViewハンドラー
    '------------------------------------------------------------------------------------------
    Private Sub dgvMap_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvMap0.KeyDown, dgvMap1.KeyDown
        Call ChangeSelectedObjectByDataGridViewKeyDown(e)
    End Sub


    Private Sub dgvMap_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvMap0.RowEnter, dgvMap1.RowEnter
        ' A row entry loads that row into the current edit slot only when that slot's address lock
        ' is unchecked and the edit index is not in the middle of a change. Otherwise the grid
        ' other than the sender has its selection cleared, so at most one grid keeps a highlighted
        ' row.
        If Not _chkAddrLock(_EditIndex).Checked AndAlso Not _IsEditIndexChanged Then
            Call UpdateEditData(DirectCast(sender, DataGridView), e.RowIndex)
        Else
            'If the sender isn't target Grid, it is deselected.
            If DirectCast(sender, DataGridView) Is Me.dgvMap0 Then
                Me.dgvMap1.ClearSelection()
            Else
                Me.dgvMap0.ClearSelection()

            End If
        End If
    End Sub


    '------------------------------------------------------------------------------------------
    ' ボタン・メニューコマンドハンドラー
    '------------------------------------------------------------------------------------------

    Private Sub rbtEdit_CheckedChanged(sender As Object, e As EventArgs)
        ' This handler has no Handles clause, so it runs only for radio buttons attached with
        ' AddHandler. The sender's position in _rbtEdit becomes the new edit index, and IndexOf
        ' returns -1 for a button that is not in that list.
        Call SyncEditDataSelected(_rbtEdit.IndexOf(DirectCast(sender, RadioButton)))
    End Sub


    Private Sub chkAddrLock_CheckedChanged(sender As Object, e As EventArgs)
        Call SyncEditDataSelected()
    End Sub

    Private Sub nudDec_ValueChanged(sender As Object, e As EventArgs)
        ' Decimal and hex inputs mirror each other for the current _EditIndex: a decimal change
        ' rewrites the hex side, and a hex change rewrites the decimal side.
        Call SyncEditDataHex(_EditIndex)
    End Sub

    Private Sub nudHex_ValueChanged(sender As Object, e As EventArgs)
        Call SyncEditDataDec(_EditIndex)
    End Sub


    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The track-bar value is scaled to the 0-1 range of Form.Opacity. For example, a value of
        ' 75 gives 0.75, and 100 gives a fully opaque form.
        Opacity = 0.01 * DirectCast(sender, TrackBar).Value
    End Sub


    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub btnTabFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTabFirst.Click
        Me.tbcMap.SelectedIndex = 0
    End Sub

    Private Sub btnTabLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTabLast.Click
        ' The last tab is at TabCount - 1 because tab indexes start at 0.
        Me.tbcMap.SelectedIndex = Me.tbcMap.TabCount - 1
    End Sub

    Private Sub btnReadAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReadAll.Click
        ' Every communication button only picks a ProcIndex value, and BeginCommProc carries out
        ' the actual transfer.
        BeginCommProc(ProcIndex.ReadAll)
    End Sub

    ''' <summary>
    ''' The single-item read and write handlers have no Handles clause, so they fire only when
    ''' attached with AddHandler.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BeginCommProc(ProcIndex.ReadEach)
    End Sub

    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        BeginCommProc(ProcIndex.WriteEach)
    End Sub

    Private Sub btnReadSum0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadSum0.Click
        BeginCommProc(ProcIndex.ReadSum0)
    End Sub

    Private Sub btnWriteSum0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteSum0.Click
        BeginCommProc(ProcIndex.WriteSum0)
    End Sub

    Private Sub btnReadSum1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadSum1.Click
        BeginCommProc(ProcIndex.ReadSum1)
    End Sub

    Private Sub btnWriteSum1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWriteSum1.Click
        BeginCommProc(ProcIndex.WriteSum1)
    End Sub

#End Region


End Class

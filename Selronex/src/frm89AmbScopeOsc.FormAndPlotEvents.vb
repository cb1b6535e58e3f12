' Routes form lifecycle and control events to the form's update methods. Load runs Initialize.
' Shown starts the dialog process and refreshes the spectrum indication. Closing clears
' _Dialog.Activated before FormClosed calls EndDialogProc. The plot, signal and cursor handlers
' find the sender's position in their control list and pass that index on, so each list's order
' decides which channel or cursor an event affects.
Imports Selronex.Stp.Dialog
Imports Selronex.Stp.Dialog.Input
Imports Selronex.Stp.Communication
Imports Selronex.Stp.Protocol

Partial Class frm89AmbScopeOsc
    Inherits System.Windows.Forms.Form

    Private WithEvents tipComm As ToolTip
    Private WithEvents tmrMsg As Timer
    Private WithEvents tspbProg As ToolStripProgressBar
    Private WithEvents tsslMsg As ToolStripStatusLabel
    Private WithEvents tsslInfo As ToolStripStatusLabel
    Private WithEvents tsddbOpt As ToolStripDropDownButton

    'Form
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Initialize()
    End Sub

    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BeginDialogProc()
        UpdateIndicationSpectrumItem()
    End Sub

    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing fires before FormClosed, so the dialog is already inactive when
        ' EndDialogProc runs.
        _Dialog.Activated = False
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        EndDialogProc()
    End Sub

    'Plot
    Private Sub picPlot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' e.X is in the clicked picture box's own pixels, so the same X on a different plot gives
        ' a different index x with the same pixel offset.
        Dim x As Integer = _picPlot.IndexOf(CType(sender, PictureBox))

        UpdateIndicationCursor(x, e.X)
    End Sub

    Private Sub picPlot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' With no button held, hovering does nothing; dragging with any button down moves the
        ' cursor like a series of clicks.
        If MouseButtons = Windows.Forms.MouseButtons.None Then
            Return
        End If

        Dim x As Integer = _picPlot.IndexOf(CType(sender, PictureBox))

        UpdateIndicationCursor(x, e.X)
    End Sub

    'Parameter
    Private Sub cboSig_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' IndexOf gives -1 for a combo box not in _cboSig, and that value is passed on as is.
        Dim x As Integer = _cboSig.IndexOf(CType(sender, ComboBox))

        UpdateIndicationChannel(x)
    End Sub

    Private Sub cboSmplPkt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSmplPkt.SelectedIndexChanged
        ' The list position is cast straight to the enum, so item 0 becomes PacketQtyIndex value 0
        ' and so on; the item order must match the enum.
        _Crnt.Conf.Settings.PacketQtyIndex = CType(cboSmplPkt.SelectedIndex, AmbHandle.PacketQtyIndex)

        UpdateIndicationDetailedConfig()
    End Sub

    Private Sub chkSig_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim x As Integer = _chkSig.IndexOf(CType(sender, CheckBox))

        UpdateIndicationVisibleChannel(x)
    End Sub

    Private Sub chkCurWave_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim x As Integer = _chkCurWave.IndexOf(CType(sender, CheckBox))

        UpdateIndicationVisibleCursorWaveform(x)
    End Sub

    Private Sub chkCurSpct_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim x As Integer = _chkCurSpct.IndexOf(CType(sender, CheckBox))

        UpdateIndicationVisibleCursorSpectrum(x)
    End Sub

End Class

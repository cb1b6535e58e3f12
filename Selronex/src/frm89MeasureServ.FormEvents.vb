' Routes the form's lifecycle events to helper procedures in a fixed order: Load runs Initialize,
' the first Shown runs BeginDialogProc, and FormClosed runs EndDialogProc. Closing is cancelled
' unless CheckDialogClosable returns True, so EndDialogProc runs only after that check allows the
' close. Every key press passes its key code to BeginCommProc. Pressing any mouse button on gbxDsw
' or picDsw makes pnlDsw visible only when that button is the right one and hides it otherwise,
' and releasing any button hides it, so the panel stays shown only while the right button is held.
Partial Public Class frm89MeasureServ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control below is declared WithEvents, so a Handles clause can bind a procedure to its
    ''' events.
    ''' </summary>
    Private WithEvents tipComm As System.Windows.Forms.ToolTip
    Private WithEvents tmrCycle As System.Windows.Forms.Timer
    Private WithEvents tmrMsg As System.Windows.Forms.Timer
    Private WithEvents tspbProg As System.Windows.Forms.ToolStripProgressBar
    Private WithEvents tsslCycle As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsslMsg As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsslCnt As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsslFile As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsddbLog As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tsddbOpt As System.Windows.Forms.ToolStripDropDownButton

    ''' <summary>フォームのロード時処理を補完します。</summary>
    Private Sub frmObj_Load _
    (ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        '初期設定を行います。
        Initialize()
    End Sub

    ''' <summary>フォームの初回表示時処理を補完します。</summary>
    Private Sub frmObj_Shown _
    (ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Shown
        '補助プロシージャの呼出しを開始します。
        BeginDialogProc()
    End Sub

    ''' <summary>キーダウン時処理を補完します。</summary>
    Private Sub frmObj_KeyDown _
    (ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles Me.KeyDown
        '指示された操作に向け処理を開始します。
        BeginCommProc(e.KeyCode)
    End Sub

    ''' <summary>フォームの終了処理を補完します。</summary>
    Private Sub frmObj_FormClosing _
    (ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles Me.FormClosing
        'フォーム終了可否検査を依頼します。
        e.Cancel = Not CheckDialogClosable()
    End Sub

    ''' <summary>フォームの終了時処理を補完します。</summary>
    Private Sub frmObj_FormClosed _
    (ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed
        '終了処理を行います。
        EndDialogProc()
    End Sub

    ''' <summary>電気回路ブロック図押下時処理を補完します。</summary>
    Private Sub gbxDsw_MouseDown _
    (ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles gbxDsw.MouseDown, picDsw.MouseDown
        '右ボタンの押下にあわせ用途線図パネルの表示を設定します。
        pnlDsw.Visible = (e.Button = System.Windows.Forms.MouseButtons.Right)
    End Sub

    ''' <summary>電気回路ブロック図押下時処理を補完します。</summary>
    Private Sub gbxDsw_MouseUp _
    (ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles gbxDsw.MouseUp, picDsw.MouseUp
        '用途線図パネルの表示を停止します。
        pnlDsw.Visible = False
    End Sub

End Class

Partial Class frm89Main
    Inherits System.Windows.Forms.Form

    Private WithEvents tipComm As System.Windows.Forms.ToolTip
    Private WithEvents tmrMsg As System.Windows.Forms.Timer
    Private WithEvents bgwStw As System.ComponentModel.BackgroundWorker
    Private WithEvents tsslInfo As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tsddbOpr As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tsmiFile As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tsmiOpt As System.Windows.Forms.ToolStripMenuItem
End Class

Imports Selronex.Stp
Imports Selronex.Stp.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89AmbControl
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTunPosMaxYb As System.Windows.Forms.Label
    Friend WithEvents lblTunPosMaxZ As System.Windows.Forms.Label
    Friend WithEvents lblItemTunPosXh As System.Windows.Forms.Label
    Friend WithEvents lblItemTunPosYh As System.Windows.Forms.Label
    Friend WithEvents lblItemTunPosXb As System.Windows.Forms.Label
    Friend WithEvents lblItemTunPosYb As System.Windows.Forms.Label
    Friend WithEvents lblItemTunPosZ As System.Windows.Forms.Label
    Friend WithEvents lblItemTunPosMin As System.Windows.Forms.Label
    Friend WithEvents lblItemTunPosMax As System.Windows.Forms.Label
    Friend WithEvents lblTunPosMrXh As System.Windows.Forms.Label
    Friend WithEvents lblTunPosMrYh As System.Windows.Forms.Label
    Friend WithEvents lblTunPosMrXb As System.Windows.Forms.Label
    Friend WithEvents lblTunPosMrYb As System.Windows.Forms.Label
    Friend WithEvents lblTunPosMrZ As System.Windows.Forms.Label
    Friend WithEvents lblItemTunPosMr As System.Windows.Forms.Label
    Friend WithEvents btnTunPosUpdate As System.Windows.Forms.Button
    Friend WithEvents gbxTunPos As System.Windows.Forms.GroupBox
    Friend WithEvents dgvTestbox As System.Windows.Forms.DataGridView
    Friend WithEvents nudTouchAndGo As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMs As System.Windows.Forms.Label

#Region "Declarations"
    Private _Dialog As Dialog

    Private _Crnt As Values
    Private _IsSync As Boolean
    Private _IsAutoCancel As Boolean
    Private _SwInfo As String

    'Organization objects
    Private _chkSync As List(Of CheckBox) 'A sequential list of synchronization check boxes
    ''' <summary>
    ''' An array of lists, one list per command word. There are two words, gbxCmd0 and gbxCmd1, and
    ''' each list holds that word's sixteen bit check boxes, Bit00 to Bit15. The bit number in a
    ''' check box name is its position in a 16-bit word. For example, Bit00 and Bit03 checked
    ''' together give 1 + 8 = 9.
    ''' </summary>
    Private _chkCmd() As List(Of CheckBox) 'A sequential list of command bit check boxes for decomposition
    ''' <summary>
    ''' The tuning run-time labels only display values and are never written back to the controller.
    ''' </summary>
    Private _lblMr As List(Of Label) 'A sequential list of tuning measured run time statistic labels, which display the measured run times
    Private _lblTunPosMin As List(Of Label) 'A sequential list of tuning position minumum statistic labels which display the minimum tuning position
    Private _lblTunPosMax As List(Of Label) 'A sequential list of tuning position maximum statistic labels which display the maximum tuning position
    Private _lblTunPosMr As List(Of Label) 'A sequential list of tuning position measured run time statistic labels which display the tuning position measured run time
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal. Assigning a value outside Minimum..Maximum throws
    ''' ArgumentOutOfRangeException, so values read from the controller must fit each control's
    ''' range before they are shown.
    ''' </summary>
    Private _nudGain As List(Of NumericUpDown) 'A sequential list of writable tuning channel gain numeric frames
    Private _nudAdj As List(Of NumericUpDown) 'A sequential list of writable tuning channel range adjustment values
    ''' <summary>
    ''' The offset and command controls take the same range rule as the gain controls. Each list
    ''' groups five controls, one for each axis Xh, Yh, Xb, Yb and Z.
    ''' </summary>
    Private _nudCrntOffset As List(Of NumericUpDown) 'A sequential list of writable current offset values
    Private _nudCrntCmd As List(Of NumericUpDown) 'A sequential list of writable current command values
#End Region

End Class

' Declares the state of a Windows Forms window: designer-created labels, check boxes and panels
' for wave and spectrum cursor readouts, frequency, time, trigger and dB items, plus private lists
' that gather controls of one kind so they can be reached by position rather than by name. The
' controls are declared WithEvents, so handlers bound with Handles clauses follow whichever
' instance each field holds. No methods are declared here; every field is shared state for the
' rest of this partial class.
Imports System.Numerics
Imports Selronex.Stp
Imports Selronex.Stp.Cmd
Imports Selronex.Stp.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89AmbScopeOsc
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new control to any WithEvents field detaches its Handles-bound handlers from the
    ''' old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents lblCurSpct3 As Label
    Friend WithEvents lblCurWave3 As Label
    Friend WithEvents lblItemOffset3 As Label
    Friend WithEvents lblCurSpct2 As Label
    Friend WithEvents lblCurWave2 As Label
    Friend WithEvents lblItemOffset2 As Label
    Friend WithEvents lblCurSpct1 As Label
    Friend WithEvents lblCurWave1 As Label
    Friend WithEvents lblItemOffset1 As Label
    ''' <summary>
    ''' The wave check boxes are numbered 1 to 5, while the spectrum check boxes run from 0 to 5, so
    ''' code that indexes both sets with one number must allow for the different ranges.
    ''' </summary>
    Friend WithEvents chkCurWave5 As CheckBox
    Friend WithEvents chkCurWave4 As CheckBox
    Friend WithEvents chkCurWave3 As CheckBox
    Friend WithEvents chkCurWave2 As CheckBox
    Friend WithEvents chkCurWave1 As CheckBox
    Friend WithEvents chkCurSpct0 As CheckBox
    Friend WithEvents chkCurSpct5 As CheckBox
    Friend WithEvents chkCurSpct4 As CheckBox
    Friend WithEvents chkCurSpct3 As CheckBox
    Friend WithEvents chkCurSpct2 As CheckBox
    Friend WithEvents chkCurSpct1 As CheckBox
    Friend WithEvents lblItemTrg As Label
    Friend WithEvents lblCurSpctR0 As Label
    Friend WithEvents lblCurSpctL0 As Label
    Friend WithEvents lblCurSpctR5 As Label
    Friend WithEvents lblCurSpctL5 As Label
    Friend WithEvents lblCurWaveL5 As Label
    Friend WithEvents lblCurSpctR4 As Label
    Friend WithEvents lblCurSpctL4 As Label
    Friend WithEvents lblCurWaveR4 As Label
    Friend WithEvents lblCurWaveL4 As Label
    Friend WithEvents lblCurSpctR3 As Label
    Friend WithEvents lblCurWaveR3 As Label
    Friend WithEvents lblCurSpctL3 As Label
    Friend WithEvents lblCurWaveL3 As Label
    Friend WithEvents lblCurSpctR2 As Label
    Friend WithEvents lblCurSpctL2 As Label
    Friend WithEvents lblCurWaveL2 As Label
    Friend WithEvents lblCurSpctR1 As Label
    Friend WithEvents lblCurSpctL1 As Label
    Friend WithEvents lblCurWaveR1 As Label
    Friend WithEvents lblCurWaveL1 As Label
    Friend WithEvents lblCurWaveR5 As Label
    Friend WithEvents lblCurWaveR2 As Label
    Friend WithEvents lblItemFrq As Label
    Friend WithEvents lblItemTime As Label
    Friend WithEvents lblItemOffsetSpct As Label
    ''' <summary>
    ''' Wave and spectrum cursor panels each come as six, numbered 0 to 5.
    ''' </summary>
    Friend WithEvents pnlFrq As Panel
    Friend WithEvents pnlCurSpct0 As Panel
    Friend WithEvents pnlCurSpct5 As Panel
    Friend WithEvents pnlCurSpct4 As Panel
    Friend WithEvents pnlCurSpct3 As Panel
    Friend WithEvents pnlCurSpct2 As Panel
    Friend WithEvents pnlCurSpct1 As Panel
    Friend WithEvents pnlCurWave0 As Panel
    Friend WithEvents pnlCurWave5 As Panel
    Friend WithEvents pnlCurWave4 As Panel
    Friend WithEvents pnlCurWave3 As Panel
    Friend WithEvents pnlCurWave2 As Panel
    Friend WithEvents pnlCurWave1 As Panel
    Friend WithEvents pnlDb As Panel
    Friend WithEvents lblItemDb As Label

    ''' <summary>
    ''' These two references are Nothing until assigned and are shared by all code of this partial
    ''' class.
    ''' </summary>
    Private _Dialog As Dialog
    Private _Crnt As Values
    ''' <summary>
    ''' None of these lists is created here, so each must be built and filled before any code
    ''' indexes it, or a NullReferenceException is thrown.
    ''' </summary>
    Private _picPlot As List(Of PictureBox)
    Private _pnlCh As List(Of Panel)
    Private _pnlCurWave As List(Of Panel)
    Private _pnlCurSpct As List(Of Panel)
    Private _cboSig As List(Of ComboBox)
    Private _chkSig As List(Of CheckBox)
    Private _chkCurWave As List(Of CheckBox)
    Private _chkCurSpct As List(Of CheckBox)
    Private _lblAreaUp As List(Of Label)
    Private _lblAreaDn As List(Of Label)
    Private _lblDiv As List(Of Label)
    Private _lblDivUp As List(Of Label)
    Private _lblDivDn As List(Of Label)
    Private _lblU As List(Of Label)
    Private _lblD As List(Of Label)
    Private _lblL As List(Of Label)
    Private _lblR As List(Of Label)
    Private _lblItemOffset As List(Of Label)
    Private _lblItemMeas As List(Of Label)
    Private _lblMeas As List(Of Label)
    ''' <summary>
    ''' The plain, L and R label lists are separate, so code that walks them together relies on each
    ''' holding its controls in matching order.
    ''' </summary>
    Private _lblCurWave As List(Of Label)
    Private _lblCurWaveL As List(Of Label)
    Private _lblCurWaveR As List(Of Label)
    Private _lblCurSpct As List(Of Label)
    Private _lblCurSpctL As List(Of Label)
    Private _lblCurSpctR As List(Of Label)

    ''' <summary>
    ''' This is an array rather than a List, so its length is fixed once created and elements cannot
    ''' be added later.
    ''' </summary>
    Private tsslSt As ToolStripStatusLabel()

End Class

' Declares the controls of a designer-generated form: nine item labels, thirteen measurement
' labels, thirteen picture boxes with the same suffixes and one further label. It also declares
' private fields for a dialog, a set of current values, and collections of group boxes, labels,
' picture boxes and check boxes. The collection fields have no initializers, so each is Nothing
' until assigned and must be filled before any loop over it.
Option Explicit On
Option Strict On

Imports Selronex.Stp.UI.Style
Imports Selronex.Stp.Exceptions.InternalException
Imports Selronex.Stp.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89MtrMonitor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers declared with Handles bind to these labels, and assigning a
    ''' different Label to a field moves those handlers to the new control. The suffixes run from 19
    ''' down to 11, which gives nine labels.
    ''' </summary>
    Friend WithEvents lblItemMeas19 As System.Windows.Forms.Label
    Friend WithEvents lblItemMeas18 As System.Windows.Forms.Label
    Friend WithEvents lblItemMeas17 As System.Windows.Forms.Label
    Friend WithEvents lblItemMeas16 As System.Windows.Forms.Label
    Friend WithEvents lblItemMeas15 As System.Windows.Forms.Label
    Friend WithEvents lblItemMeas14 As System.Windows.Forms.Label
    Friend WithEvents lblItemMeas13 As System.Windows.Forms.Label
    Friend WithEvents lblItemMeas12 As System.Windows.Forms.Label
    Friend WithEvents lblItemMeas11 As System.Windows.Forms.Label
    ''' <summary>
    ''' The measurement labels use suffixes 23 down to 11, the same thirteen suffixes as the picMeas
    ''' picture boxes below.
    ''' </summary>
    Friend WithEvents lblMeas23 As System.Windows.Forms.Label
    Friend WithEvents lblMeas22 As System.Windows.Forms.Label
    Friend WithEvents lblMeas21 As System.Windows.Forms.Label
    Friend WithEvents lblMeas20 As System.Windows.Forms.Label
    Friend WithEvents lblMeas19 As System.Windows.Forms.Label
    Friend WithEvents lblMeas18 As System.Windows.Forms.Label
    Friend WithEvents lblMeas17 As System.Windows.Forms.Label
    Friend WithEvents lblMeas16 As System.Windows.Forms.Label
    Friend WithEvents lblMeas15 As System.Windows.Forms.Label
    Friend WithEvents lblMeas14 As System.Windows.Forms.Label
    Friend WithEvents lblMeas13 As System.Windows.Forms.Label
    Friend WithEvents lblMeas12 As System.Windows.Forms.Label
    Friend WithEvents lblMeas11 As System.Windows.Forms.Label
    ''' <summary>
    ''' The picture boxes are not declared in suffix order: 14 down to 11, then 15, then 23 down to
    ''' 16 after lblMdSt. Each suffix from 11 to 23 still appears exactly once.
    ''' </summary>
    Friend WithEvents picMeas14 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas13 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas12 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas11 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas15 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMdSt As System.Windows.Forms.Label
    Friend WithEvents picMeas23 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas22 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas21 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas20 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas19 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas18 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas17 As System.Windows.Forms.PictureBox
    Friend WithEvents picMeas16 As System.Windows.Forms.PictureBox

#Region " Declarations, Properties "

    'form-specific reference to Dialog 
    Dim _Dialog As Selronex.Stp.UI.Dialog
    'set of present value parameters
    Dim _Crnt As Values

#Region " Collections "

    'list of status groupboxes
    Dim _gbxSt As List(Of GroupBox)

    'array of lists of status labels
    Dim _lblSt() As List(Of Label)

    'list of measurement data boxes
    Dim _lblValue As List(Of Label)

    ' list of measurement data set points
    Dim _picValue As List(Of PictureBox)

    'array of lists of command checkboxes
    Dim _chkCmd() As List(Of CheckBox)

#End Region

#End Region

End Class

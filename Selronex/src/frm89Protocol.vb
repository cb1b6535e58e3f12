' Part of a Windows Forms form: WithEvents controls, plus private arrays and lists of labels and
' text boxes that stay Nothing until the class creates them.
Option Strict On
Option Explicit On

Imports System.IO.Ports
Imports Selronex.Stp

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89Protocol
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnProfAddrR As System.Windows.Forms.Button
    Friend WithEvents lblProfAddr As System.Windows.Forms.Label
    Friend WithEvents nudProfAddr As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbxReboot As System.Windows.Forms.GroupBox
    Friend WithEvents btnRebootW As System.Windows.Forms.Button
    Friend WithEvents lblReboot As System.Windows.Forms.Label

    Private _IsUpdateCanceled As Boolean
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until ReDim sizes it.
    ''' </summary>
    Private _IsProc() As Boolean

    ' LED Value
    Private _lblLed As List(Of Label)
    ' Global
    Private _lblDbgGlb As List(Of Label)
    ' Communication Count
    Private _lblCommCnt()() As List(Of Label)
    ''' <summary>
    ''' Both the array and each list in it must be created before labels are added.
    ''' </summary>
    Private _lblPeakHold() As List(Of Label)
    Private _txtDbgGlb As List(Of TextBox)

End Class

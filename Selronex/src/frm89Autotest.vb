' Part of a Windows Forms form that holds its bit-display labels, a group box and a note label as
' WithEvents fields, along with private collections that gather group boxes and labels so they can
' be reached by index rather than by individual field name.
Imports Selronex.Stp

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm89Autotest
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblItemSt0Bit08 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt0Bit09 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt0Bit10 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt0Bit11 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt0Bit12 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt0Bit13 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt0Bit14 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt0Bit15 As System.Windows.Forms.Label
    Friend WithEvents gbxStep As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The sixteen step labels run from 00 to 15 with zero-padded suffixes, so their names sort in
    ''' bit order.
    ''' </summary>
    Friend WithEvents lblStepBit00 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit01 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit02 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit03 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit04 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit05 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit06 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit07 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit08 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit09 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit10 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit11 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit12 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit13 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit14 As System.Windows.Forms.Label
    Friend WithEvents lblStepBit15 As System.Windows.Forms.Label
    ''' <summary>
    ''' A second set of sixteen labels uses the same 00 to 15 numbering as the step labels above it.
    ''' </summary>
    Friend WithEvents lblItemStepBit00 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit01 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit02 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit03 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit04 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit05 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit06 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit07 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit08 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit09 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit10 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit11 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit12 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit13 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit14 As System.Windows.Forms.Label
    Friend WithEvents lblItemStepBit15 As System.Windows.Forms.Label
    Friend WithEvents lblInitNote As System.Windows.Forms.Label

    Private _Dialog As UI.Dialog

    Private _Crnt As Values

    ''' <summary>
    ''' A list gives indexed access to group boxes; it stays Nothing until a List is created and
    ''' assigned.
    ''' </summary>
    Private _gbxSt As List(Of GroupBox)

    ''' <summary>
    ''' An array of lists gives two levels of indexing, first the array slot and then the label
    ''' inside that slot's list. It is declared without a size, so it is Nothing until an array is
    ''' assigned, and each slot is Nothing until a list is put in it.
    ''' </summary>
    Private _lblSt() As List(Of Label)

    Private _lblStep As List(Of Label)

    ''' <summary>
    ''' Both tooltip fields are declared on one line and stay Nothing until ToolTip instances are
    ''' created.
    ''' </summary>
    Private tipItem As ToolTip, tipComm As ToolTip

End Class

' Declares the controls and the per-window state of a Windows Forms window that offers three
' parallel editing rows and a block of two sum rows. The numeric suffix on each control marks the
' row it belongs to. Integer and Boolean fields track the selected tab, the row being edited and
' whether an edit is in progress. The lists are meant to hold like controls, so a row can be
' reached by index instead of by its own field name.
Option Explicit On

Imports Selronex.Stp
Imports Selronex.Stp.CAN
Imports Selronex.Stp.IO
Imports Selronex.Stp.IO.Hex
Imports Selronex.Stp.UI
Imports Selronex.Stp.Math
Imports Selronex.Stp.Utility
Imports Selronex.Stp.Custom
Imports Selronex.Stp.XmlSerialization
Imports Selronex.Stp.Measure
Imports Selronex.Stp.Configuration

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89Eeprom
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' Rows 0, 1 and 2 repeat the same set of controls: a group box, a radio button, a decimal
    ''' editor, read and write buttons, an address-lock check box, and address, hex and decimal
    ''' labels.
    ''' </summary>
    Friend WithEvents btnRead0 As System.Windows.Forms.Button
    Friend WithEvents btnReadAll As System.Windows.Forms.Button
    Friend WithEvents btnWrite0 As System.Windows.Forms.Button
    Friend WithEvents lblItemAddr0 As System.Windows.Forms.Label
    Friend WithEvents lblItemHex0 As System.Windows.Forms.Label
    Friend WithEvents lblItemDec0 As System.Windows.Forms.Label
    Friend WithEvents gbxEdit0 As System.Windows.Forms.GroupBox
    Friend WithEvents nudDec0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbtEdit0 As System.Windows.Forms.RadioButton
    Friend WithEvents gbxEdit1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudDec1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnWrite1 As System.Windows.Forms.Button
    Friend WithEvents btnRead1 As System.Windows.Forms.Button
    Friend WithEvents lblItemDec1 As System.Windows.Forms.Label
    Friend WithEvents lblItemAddr1 As System.Windows.Forms.Label
    Friend WithEvents lblItemHex1 As System.Windows.Forms.Label
    Friend WithEvents rbtEdit1 As System.Windows.Forms.RadioButton
    Friend WithEvents gbxEdit2 As System.Windows.Forms.GroupBox
    Friend WithEvents nudDec2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnWrite2 As System.Windows.Forms.Button
    Friend WithEvents btnRead2 As System.Windows.Forms.Button
    Friend WithEvents lblItemDec2 As System.Windows.Forms.Label
    Friend WithEvents lblItemAddr2 As System.Windows.Forms.Label
    Friend WithEvents lblItemHex2 As System.Windows.Forms.Label
    Friend WithEvents rbtEdit2 As System.Windows.Forms.RadioButton
    Friend WithEvents chkAddrLock0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddrLock1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddrLock2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The sum group has two rows, 0 and 1. Each row has read and write buttons, an address label
    ''' and three value labels, with the Eep, Calc and Manu suffixes. One calculate button serves
    ''' both rows.
    ''' </summary>
    Friend WithEvents gbxSum As System.Windows.Forms.GroupBox
    Friend WithEvents lblItemSumAddr0 As System.Windows.Forms.Label
    Friend WithEvents btnWriteSum1 As System.Windows.Forms.Button
    Friend WithEvents btnReadSum1 As System.Windows.Forms.Button
    Friend WithEvents btnWriteSum0 As System.Windows.Forms.Button
    Friend WithEvents btnReadSum0 As System.Windows.Forms.Button
    Friend WithEvents lblSumEep0 As System.Windows.Forms.Label
    Friend WithEvents lblItemSumAddr1 As System.Windows.Forms.Label
    Friend WithEvents lblSumEep1 As System.Windows.Forms.Label
    Friend WithEvents btnCalcSum As System.Windows.Forms.Button
    Friend WithEvents lblSumManu1 As System.Windows.Forms.Label
    Friend WithEvents lblSumManu0 As System.Windows.Forms.Label
    Friend WithEvents lblSumCalc1 As System.Windows.Forms.Label
    Friend WithEvents lblSumCalc0 As System.Windows.Forms.Label
    Friend WithEvents lblItemSumCalc As System.Windows.Forms.Label
    Friend WithEvents lblItemSumEep As System.Windows.Forms.Label
    Friend WithEvents btnTabFirst As System.Windows.Forms.Button
    Friend WithEvents btnTabLast As System.Windows.Forms.Button

    '------------------------------------------------------------------------------------------------------------------------
    '   Variables
    '------------------------------------------------------------------------------------------------------------------------

    Private _Dialog As Dialog

    ''' <summary>
    ''' Both indexes are stored one higher than the real index, so zero can mean "none" without a
    ''' negative sentinel. For example, selecting tab 2 stores 3, and subtracting 1 gives the tab
    ''' back.
    ''' </summary>
    Private _TabIndex As Integer       '［0］：非選択、［1以上］：選択タブインデックス + 1 
    Private _EditIndex As Integer      '［0］：非編集、［1以上］：編集項目インデックス + 1 
    Private _IsEditIndexChanged As Boolean
    Private _IsEdit As Boolean         '［True］：編集中、［False］：編集完了 or 非編集中

    Private _AddrOffset As UInt32

    ''' <summary>
    ''' Each list holds one kind of control. Until one is assigned, the field is Nothing, so
    ''' indexing into it before setup fails.
    ''' </summary>
    Private _gbxEdit As List(Of GroupBox)
    Private _rbtEdit As List(Of RadioButton)
    Private _chkAddrLock As List(Of CheckBox)

    Private _lblSumEep As List(Of Label)
    Private _lblSumCalc As List(Of Label)
    Private _lblSumManu As List(Of Label)

    Private _nudDec As List(Of NumericUpDown)
    Private _nudAddr As List(Of HexNumericUpDown)
    Private _nudHex As List(Of HexNumericUpDown)

    Private _btnRead As List(Of Button)
    Private _btnWrite As List(Of Button)

    ''' <summary>
    ''' InitializeComponent must run before any other use of the form, so that the WithEvents fields
    ''' refer to live controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even when disposing the container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call. On the finalizer path,
            ' disposing is False and other managed objects are left alone. The Nothing check
            ' covers a form that has no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

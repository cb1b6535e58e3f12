Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89Main
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblLcdBack As System.Windows.Forms.Label
    Friend WithEvents pnlLcd As System.Windows.Forms.Panel
    Friend WithEvents pnlPanel As System.Windows.Forms.Panel
    Friend WithEvents btnLink As System.Windows.Forms.Button
    Friend WithEvents lblLcdLo As System.Windows.Forms.Label
    Friend WithEvents lblLcdUp As System.Windows.Forms.Label
    Friend WithEvents lblLedName04 As System.Windows.Forms.Label
    Friend WithEvents lblLedName03 As System.Windows.Forms.Label
    Friend WithEvents lblLedName02 As System.Windows.Forms.Label
    Friend WithEvents lblLedName00 As System.Windows.Forms.Label
    Friend WithEvents lblLedName01 As System.Windows.Forms.Label
    Friend WithEvents lblLcdWarn As System.Windows.Forms.Label
    Friend WithEvents lblWarnList As System.Windows.Forms.Label
    Friend WithEvents gbxManualSend As System.Windows.Forms.GroupBox
    Friend WithEvents btnManu00 As System.Windows.Forms.Button
    Friend WithEvents txtManu00 As System.Windows.Forms.TextBox
    Friend WithEvents btnCamera As System.Windows.Forms.Button
    Friend WithEvents lblLedDev02 As System.Windows.Forms.Label
    Friend WithEvents lblLedDev03 As System.Windows.Forms.Label
    Friend WithEvents lblLedDev04 As System.Windows.Forms.Label
    Friend WithEvents lblLedDev00 As System.Windows.Forms.Label
    Friend WithEvents lblLedDev01 As System.Windows.Forms.Label
    Friend WithEvents cboAddr As System.Windows.Forms.ComboBox
    Friend WithEvents cboManu00 As System.Windows.Forms.ComboBox
    Friend WithEvents lblBroadCast As System.Windows.Forms.Label
    Friend WithEvents lbl2ndSpd As System.Windows.Forms.Label
    Friend WithEvents lvwTunErr As System.Windows.Forms.ListView
    Friend WithEvents lblSw02 As System.Windows.Forms.Label
    Friend WithEvents lblSw03 As System.Windows.Forms.Label
    Friend WithEvents lblSw06 As System.Windows.Forms.Label
    Friend WithEvents lblSw05 As System.Windows.Forms.Label
    Friend WithEvents lblSw04 As System.Windows.Forms.Label
    Friend WithEvents lblSw01 As System.Windows.Forms.Label
    Friend WithEvents lblSw00 As System.Windows.Forms.Label
    Friend WithEvents pnlShadow As System.Windows.Forms.Panel
    Friend WithEvents pnlExtra As System.Windows.Forms.Panel
    Friend WithEvents cboManu02 As System.Windows.Forms.ComboBox
    Friend WithEvents btnManu02 As System.Windows.Forms.Button
    Friend WithEvents txtManu02 As System.Windows.Forms.TextBox
    Friend WithEvents cboManu01 As System.Windows.Forms.ComboBox
    Friend WithEvents btnManu01 As System.Windows.Forms.Button
    Friend WithEvents txtManu01 As System.Windows.Forms.TextBox
    Friend WithEvents btnDebugProtocol As System.Windows.Forms.Button
    Friend WithEvents lblStw As System.Windows.Forms.Label
    Friend WithEvents btnStw As System.Windows.Forms.Button
    Friend WithEvents pnlStw As System.Windows.Forms.Panel
    Friend WithEvents lblServ As System.Windows.Forms.Label
    Friend WithEvents btnDebugValue As System.Windows.Forms.Button
    Friend WithEvents btnDebugParam As System.Windows.Forms.Button
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents lblStwAuto As System.Windows.Forms.Label
    Friend WithEvents chkSeq As System.Windows.Forms.CheckBox
    Friend WithEvents chkManu02 As System.Windows.Forms.CheckBox
    Friend WithEvents chkManu01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkManu00 As System.Windows.Forms.CheckBox
    Friend WithEvents lblManu02 As System.Windows.Forms.Label
    Friend WithEvents lblManu01 As System.Windows.Forms.Label
    Friend WithEvents lblManu00 As System.Windows.Forms.Label

#Region "Instance Variables   << 39 >>"
    Public Const WM_POWERBROADCAST As Integer = &H218 '電源状態が変化した
    Public Const PBT_APMQUERYSUSPEND As Integer = &H0 'サスペンドしようとしている
    Public Const BROADCAST_QUERY_DENY As Integer = &H424D5144

    Private _Dialog As Stp.UI.Dialog
    Private _Crnt As Values
    Private _lblLedName As List(Of Label)
    Private _lblLedDev As List(Of Label)
    Private _lblSw As List(Of Label)
    Private _lblManu As List(Of Label)
    Private _btnManu As List(Of Button)
    Private _chkManu As List(Of CheckBox)
    Private _cboManu As List(Of ComboBox)
    Private _txtManu As List(Of TextBox)
#End Region

End Class

' Holds the designer-side setup of a Windows Forms window: the constructor builds its controls,
' and Dispose releases the component container. Fields keep the dialog, the current values, and
' lists of test panels, init radio buttons, and LED combo boxes and buttons.
Imports Selronex.Stp.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89Inspection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates the controls, so any code that uses them must run after this
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is freed only on an explicit Dispose (disposing is True) and only if
            ' it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base form is still released if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rbtInitFile As System.Windows.Forms.RadioButton
    Friend WithEvents lblInitFmt As System.Windows.Forms.Label
    Friend WithEvents btnInitFile As System.Windows.Forms.Button
    Friend WithEvents btnInitManu As System.Windows.Forms.Button

    '成員變數
    '設定面板
    Private _Dialog As Dialog
    'Initial 時的目前資料（清空資料時使用）
    Private _Crnt As Values
    '測試面板
    Private _pnlTest As List(Of Panel)
    'Init Radio Buttons
    Private _rbtInit As List(Of RadioButton)
    'ComboBoxes and Buttons for Led
    Private _cboLed As List(Of ComboBox)
    Private _btnLed As List(Of Button)

End Class

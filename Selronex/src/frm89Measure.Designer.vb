Imports System.Windows.Forms.DataVisualization.Charting
Imports System.ComponentModel
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89Measure
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form는 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbxAmbPeak As System.Windows.Forms.GroupBox
    Friend WithEvents lblAmbPeakZ As System.Windows.Forms.Label
    Friend WithEvents lblAmbPeakYb As System.Windows.Forms.Label
    Friend WithEvents lblAmbPeakXb As System.Windows.Forms.Label
    Friend WithEvents lblAmbPeakYh As System.Windows.Forms.Label
    Friend WithEvents lblAmbPeakXh As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbPeakZ As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbPeakYb As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbPeakXb As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbPeakYh As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbPeakXh As System.Windows.Forms.Label
    Friend WithEvents gbxAmbVib As System.Windows.Forms.GroupBox
    Friend WithEvents picScAmbVibZ As System.Windows.Forms.PictureBox
    Friend WithEvents picScAmbVibB As System.Windows.Forms.PictureBox
    Friend WithEvents picScAmbVibH As System.Windows.Forms.PictureBox
    Friend WithEvents picAmbVibZ As System.Windows.Forms.PictureBox
    Friend WithEvents picAmbVibB As System.Windows.Forms.PictureBox
    Friend WithEvents picAmbVibH As System.Windows.Forms.PictureBox
    Friend WithEvents lblAmbVibZ As System.Windows.Forms.Label
    Friend WithEvents lblAmbVibB As System.Windows.Forms.Label
    Friend WithEvents lblAmbVibH As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbVibZ As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbVibB As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbVibH As System.Windows.Forms.Label
    Friend WithEvents gbxTemp As System.Windows.Forms.GroupBox
    Friend WithEvents picScTempCtrl As System.Windows.Forms.PictureBox
    Friend WithEvents picScTempMtr As System.Windows.Forms.PictureBox
    Friend WithEvents picTempCtrl As System.Windows.Forms.PictureBox
    Friend WithEvents picTempMtr As System.Windows.Forms.PictureBox
    Friend WithEvents lblTempCtrl As System.Windows.Forms.Label
    Friend WithEvents lblTempMtr As System.Windows.Forms.Label
    Friend WithEvents lblItemTempCtrl As System.Windows.Forms.Label
    Friend WithEvents lblItemTempMtr As System.Windows.Forms.Label
    Friend WithEvents gbxLink As System.Windows.Forms.GroupBox
    Friend WithEvents picScLinkPwr As System.Windows.Forms.PictureBox
    Friend WithEvents picScLinkCrnt As System.Windows.Forms.PictureBox
    Friend WithEvents picScLinkVolt As System.Windows.Forms.PictureBox
    Friend WithEvents picLinkPwr As System.Windows.Forms.PictureBox
    Friend WithEvents picLinkCrnt As System.Windows.Forms.PictureBox
    Friend WithEvents picLinkVolt As System.Windows.Forms.PictureBox
    Friend WithEvents lblItemLinkPwr As System.Windows.Forms.Label
    Friend WithEvents lblItemLinkCrnt As System.Windows.Forms.Label
    Friend WithEvents lblItemLinkVolt As System.Windows.Forms.Label
    Friend WithEvents gbxRun As System.Windows.Forms.GroupBox
    Friend WithEvents lblRunCtrl As System.Windows.Forms.Label
    Friend WithEvents lblRunPump As System.Windows.Forms.Label
    Friend WithEvents lblItemRunCtrl As System.Windows.Forms.Label
    Friend WithEvents lblItemRunPump As System.Windows.Forms.Label
    Friend WithEvents gbxPumpStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lblFail As System.Windows.Forms.Label
    Friend WithEvents lblWarn As System.Windows.Forms.Label
    Friend WithEvents lblOpMode As System.Windows.Forms.Label
    Friend WithEvents lblItemFail As System.Windows.Forms.Label
    Friend WithEvents lblItemWarn As System.Windows.Forms.Label
    Friend WithEvents lblItemOpMode As System.Windows.Forms.Label
    Friend WithEvents gbxSpd As System.Windows.Forms.GroupBox
    Friend WithEvents picSpd As System.Windows.Forms.PictureBox
    Friend WithEvents picScSpd As System.Windows.Forms.PictureBox
    Friend WithEvents lblSpd As System.Windows.Forms.Label
    Friend WithEvents gbxAmbCrnt As System.Windows.Forms.GroupBox
    Friend WithEvents lblItemAmbCrntXhP As System.Windows.Forms.Label
    Friend WithEvents picAmbCrnt As System.Windows.Forms.PictureBox
    Friend WithEvents lblAmbCrntZM As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntZP As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntYbM As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntYbP As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntXbM As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntXbP As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntYhM As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntYhP As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntXhM As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntXhP As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntZM As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntZP As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntYbM As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntYbP As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntXbM As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntXbP As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntYhM As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntYhP As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntXhM As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntSum As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbCrntSum As System.Windows.Forms.Label
    Friend WithEvents lblLinkPwr As System.Windows.Forms.Label
    Friend WithEvents lblLinkCrnt As System.Windows.Forms.Label
    Friend WithEvents lblLinkVolt As System.Windows.Forms.Label
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents picScTempBase As System.Windows.Forms.PictureBox
    Friend WithEvents picTempBase As System.Windows.Forms.PictureBox
    Friend WithEvents lblTempBase As System.Windows.Forms.Label
    Friend WithEvents lblItemTempBase As System.Windows.Forms.Label
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents picScAmbCrnt As System.Windows.Forms.PictureBox
    Friend WithEvents lbl2ndSpdActive As System.Windows.Forms.Label
    Friend WithEvents pnlWarnList As System.Windows.Forms.Panel
    Friend WithEvents lblWarnList As System.Windows.Forms.Label
    Friend WithEvents pnlFailList As System.Windows.Forms.Panel
    Friend WithEvents lblFailList As System.Windows.Forms.Label
    Friend WithEvents lblRatioCrnt As System.Windows.Forms.Label
    Friend WithEvents lblRatioSpd As System.Windows.Forms.Label

    Private _Dialog As Global.Selronex.Stp.UI.Dialog
    Private _Crnt As frm89Measure.Values
    Private _DrwConf() As Global.Selronex.Stp.UI.DrawingConfig
    Private _lblValue As List(Of System.Windows.Forms.Label)
    Private _picValue As List(Of System.Windows.Forms.PictureBox)
    Private _picScale As List(Of System.Windows.Forms.PictureBox)

End Class

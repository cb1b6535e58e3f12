' Declares part of a Windows Forms form: the designer-managed control fields, a dialog reference,
' a Values field and typed collections of labels, picture boxes and group boxes. Option Strict On
' rejects implicit narrowing conversions and late binding, so code that uses these fields needs
' explicit conversions. The Imports let Selronex.Stp types be named without their namespace.
Option Strict On
Option Explicit On

Imports Selronex.Stp
Imports Selronex.Stp.Communicator
Imports Selronex.Stp.Devices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89AmbMonitor
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Container field of the designer pattern; the control fields below are Friend, so any code in
  ''' the same assembly can reach them.
  ''' </summary>
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' With WithEvents, a handler declared with Handles attaches to whichever control the field
  ''' currently holds, and reassigning the field moves that binding to the new control.
  ''' </summary>
  Friend WithEvents picCrntPYb As System.Windows.Forms.PictureBox
  Friend WithEvents picCrntMXb As System.Windows.Forms.PictureBox
  Friend WithEvents picCrntPXb As System.Windows.Forms.PictureBox
  Friend WithEvents picCrntMYh As System.Windows.Forms.PictureBox
  Friend WithEvents picCrntPYh As System.Windows.Forms.PictureBox
  Friend WithEvents picCrntMXh As System.Windows.Forms.PictureBox
  Friend WithEvents picCrntPXh As System.Windows.Forms.PictureBox
  Friend WithEvents lblIdPumpId As System.Windows.Forms.Label
  Friend WithEvents lblItemIdPumpId As System.Windows.Forms.Label
  Friend WithEvents picPosH As System.Windows.Forms.PictureBox
  Friend WithEvents picVibZ As System.Windows.Forms.PictureBox
  Friend WithEvents picVibB As System.Windows.Forms.PictureBox
  Friend WithEvents picVibH As System.Windows.Forms.PictureBox
  Friend WithEvents picCompH As System.Windows.Forms.PictureBox
  Friend WithEvents picPosB As System.Windows.Forms.PictureBox
  Friend WithEvents picPosZ As System.Windows.Forms.PictureBox
  Friend WithEvents lblScaleAngle As System.Windows.Forms.Label
  Friend WithEvents lblScaleVolt As System.Windows.Forms.Label
  Friend WithEvents lblItemScaleAngle As System.Windows.Forms.Label
  Friend WithEvents lblItemScaleVolt As System.Windows.Forms.Label
  Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
  Friend WithEvents lblCrntSum As System.Windows.Forms.Label
  Friend WithEvents lblItemCrntSum As System.Windows.Forms.Label
  Friend WithEvents picCompB As System.Windows.Forms.PictureBox
  Friend WithEvents gbxMisc As System.Windows.Forms.GroupBox
  Friend WithEvents picRsrvd01 As System.Windows.Forms.PictureBox
  Friend WithEvents picRsrvd00 As System.Windows.Forms.PictureBox
  Friend WithEvents picVolt As System.Windows.Forms.PictureBox
  Friend WithEvents picSpd As System.Windows.Forms.PictureBox
  Friend WithEvents lblRsrvd01 As System.Windows.Forms.Label
  Friend WithEvents lblRsrvd00 As System.Windows.Forms.Label
  Friend WithEvents lblVolt As System.Windows.Forms.Label
  Friend WithEvents lblSpd As System.Windows.Forms.Label
  Friend WithEvents lblItemRsrvd01 As System.Windows.Forms.Label
  Friend WithEvents lblItemRsrvd00 As System.Windows.Forms.Label
  Friend WithEvents lblItemVolt As System.Windows.Forms.Label
  Friend WithEvents lblItemSpd As System.Windows.Forms.Label

#Region " variables & properties "

#Region "  variables "

  ''' <summary>
  ''' Inside Namespace Selronex, the partly qualified name Stp.UI.Dialog resolves to
  ''' Selronex.Stp.UI.Dialog.
  ''' </summary>
  Private _Dialog As Stp.UI.Dialog

  ''' <summary>
  ''' Values is not qualified here, so it must resolve through the Imports or the enclosing
  ''' namespace.
  ''' </summary>
  Private _Crnt As Values
  Private _gbxSt As List(Of GroupBox)
  ''' <summary>
  ''' Unlike its neighbours, this is an array of lists; declared without bounds it is Nothing until
  ''' assigned, and each element is a separate List(Of Label) that also starts as Nothing.
  ''' </summary>
  Private _lblSt() As List(Of Label)
  ''' <summary>
  ''' None of these lists is created with New, so each is Nothing until assigned, and calling Add or
  ''' Count on one first throws NullReferenceException.
  ''' </summary>
  Private _lblScale As List(Of Label)
  Private _lblId As List(Of Label)
  Private _lblPos As List(Of Label)
  Private _lblPeak As List(Of Label)
  Private _lblVibR As List(Of Label)
  Private _lblVibQ As List(Of Label)
  Private _lblVib As List(Of Label)
  Private _lblAngle As List(Of Label)
  Private _lblCrnt As List(Of Label)
  Private _picPos As List(Of PictureBox)
  Private _picComp As List(Of PictureBox)
  Private _picVib As List(Of PictureBox)
  Private _picCrnt As List(Of PictureBox)

#End Region

#Region "  Controls "

  ''' <summary>
  ''' One declaration gives both fields the ToolTip type and WithEvents.
  ''' </summary>
  Friend WithEvents tipItem, tipComm As ToolTip

#End Region

#End Region

End Class

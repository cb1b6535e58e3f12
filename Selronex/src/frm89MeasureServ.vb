Imports Selronex.Stp.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89MeasureServ
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field in this block is Friend WithEvents. Any code in the same assembly can
    ''' read or replace it. VB turns such a field into a property, so assigning a new control
    ''' detaches handlers bound with a Handles clause from the old instance and attaches them to the
    ''' new one. Assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents lblAmbCrntXbP As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntYhM As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntYhP As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntXhM As System.Windows.Forms.Label
    Friend WithEvents lblAmbCrntXhP As System.Windows.Forms.Label
    ''' <summary>
    ''' The order of these declarations has no effect on layout or tab order. Those come from
    ''' properties set on each control, such as Location, Size and TabIndex, so reordering the
    ''' fields moves nothing on screen.
    ''' </summary>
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
    ''' <summary>
    ''' A GroupBox field only holds a reference. A label appears inside the group only after it is
    ''' added to the group's Controls collection, and moving a label elsewhere means taking it out
    ''' of that collection as well.
    ''' </summary>
    Friend WithEvents gbxAmbAngle As System.Windows.Forms.GroupBox
    Friend WithEvents lblAmbAngleB As System.Windows.Forms.Label
    Friend WithEvents lblAmbAngleH As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbAngleB As System.Windows.Forms.Label
    Friend WithEvents lblItemAmbAngleH As System.Windows.Forms.Label
    Friend WithEvents gbxDsw As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A PictureBox shows nothing until its Image is set or something draws on it in a Paint
    ''' handler. The field itself allocates no bitmap.
    ''' </summary>
    Friend WithEvents picDsw As System.Windows.Forms.PictureBox
    Friend WithEvents picAmbAngleH As System.Windows.Forms.PictureBox
    Friend WithEvents picAmbAngleB As System.Windows.Forms.PictureBox
    Friend WithEvents gbxMisc As System.Windows.Forms.GroupBox
    Friend WithEvents lblMiscOpPort As System.Windows.Forms.Label
    Friend WithEvents lblItemMiscOpPort As System.Windows.Forms.Label
    Friend WithEvents lblLinkPwr As System.Windows.Forms.Label
    Friend WithEvents lblLinkCrnt As System.Windows.Forms.Label
    Friend WithEvents lblLinkVoltMd As System.Windows.Forms.Label
    Friend WithEvents lblItemMiscPumpId As System.Windows.Forms.Label
    Friend WithEvents lblMiscPumpId As System.Windows.Forms.Label
    ''' <summary>
    ''' A StatusStrip docks to the bottom of the form by default, which shrinks the client area left
    ''' for the other controls. Docked or anchored controls therefore shift when it is shown, hidden
    ''' or resized.
    ''' </summary>
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents lblItemAmbAngleZ As System.Windows.Forms.Label
    Friend WithEvents lblAmbAngleZ As System.Windows.Forms.Label
    Friend WithEvents gbxIoOut As System.Windows.Forms.GroupBox
    Friend WithEvents gbxIoIn As System.Windows.Forms.GroupBox
    Friend WithEvents lblIoOutFailB As System.Windows.Forms.Label
    Friend WithEvents lblIoOutFailA As System.Windows.Forms.Label
    Friend WithEvents lblIoOutBrk As System.Windows.Forms.Label
    Friend WithEvents lblIoOutIoEn As System.Windows.Forms.Label
    Friend WithEvents lblIoOutNor As System.Windows.Forms.Label
    Friend WithEvents lblIoOutAcc As System.Windows.Forms.Label
    Friend WithEvents lblItemIoOutFailB As System.Windows.Forms.Label
    Friend WithEvents lblItemIoOutFailA As System.Windows.Forms.Label
    Friend WithEvents lblItemIoOutBrk As System.Windows.Forms.Label
    Friend WithEvents lblItemIoOutIoEn As System.Windows.Forms.Label
    Friend WithEvents lblItemIoOutNor As System.Windows.Forms.Label
    Friend WithEvents lblItemIoOutAcc As System.Windows.Forms.Label
    Friend WithEvents lblItemIoOutWarn As System.Windows.Forms.Label
    Friend WithEvents lblIoOutWarn As System.Windows.Forms.Label
    Friend WithEvents lblIoInIoPwr As System.Windows.Forms.Label
    Friend WithEvents lblIoInStart As System.Windows.Forms.Label
    Friend WithEvents lblIoInReset As System.Windows.Forms.Label
    Friend WithEvents lblItemIoInIoPwr As System.Windows.Forms.Label
    Friend WithEvents lblItemIoInStart As System.Windows.Forms.Label
    Friend WithEvents lblItemIoInReset As System.Windows.Forms.Label
    Friend WithEvents lblIoIn2ndSpd As System.Windows.Forms.Label
    Friend WithEvents lblItemIoIn2ndSpd As System.Windows.Forms.Label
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
    Friend WithEvents lblPhCrntU As System.Windows.Forms.Label
    Friend WithEvents lblPhCrntV As System.Windows.Forms.Label
    Friend WithEvents lblPhCrntW As System.Windows.Forms.Label
    Friend WithEvents lblItemPhCrntU As System.Windows.Forms.Label
    Friend WithEvents gbxPhCrnt As System.Windows.Forms.GroupBox
    Friend WithEvents lblItemPhCrntW As System.Windows.Forms.Label
    Friend WithEvents lblItemPhCrntV As System.Windows.Forms.Label
    ''' <summary>
    ''' The picture boxes here mostly come in pairs sharing a suffix, one with the picSc prefix and
    ''' one with pic, as for TempBase, PhCrntU, PhCrntV, PhCrntW and LinkVoltAmb. Renaming one
    ''' member of a pair without the other breaks that naming match.
    ''' </summary>
    Friend WithEvents picScTempBase As System.Windows.Forms.PictureBox
    Friend WithEvents picTempBase As System.Windows.Forms.PictureBox
    Friend WithEvents lblTempBase As System.Windows.Forms.Label
    Friend WithEvents lblItemTempBase As System.Windows.Forms.Label
    Friend WithEvents gbxLed As System.Windows.Forms.GroupBox
    Friend WithEvents lblLedRot As System.Windows.Forms.Label
    Friend WithEvents lblLedFail As System.Windows.Forms.Label
    Friend WithEvents lblLedPwr As System.Windows.Forms.Label
    Friend WithEvents lblItemLedRot As System.Windows.Forms.Label
    Friend WithEvents lblItemLedFail As System.Windows.Forms.Label
    Friend WithEvents lblItemLedPwr As System.Windows.Forms.Label
    Friend WithEvents gbxOptIn As System.Windows.Forms.GroupBox
    Friend WithEvents lblOptIn2 As System.Windows.Forms.Label
    Friend WithEvents lblOptIn1 As System.Windows.Forms.Label
    Friend WithEvents lblOptIn0 As System.Windows.Forms.Label
    Friend WithEvents lblItemOptIn2 As System.Windows.Forms.Label
    Friend WithEvents lblItemOptIn1 As System.Windows.Forms.Label
    Friend WithEvents lblItemOptIn0 As System.Windows.Forms.Label
    Friend WithEvents picScPhCrntW As System.Windows.Forms.PictureBox
    Friend WithEvents picPhCrntW As System.Windows.Forms.PictureBox
    Friend WithEvents picScPhCrntV As System.Windows.Forms.PictureBox
    Friend WithEvents picPhCrntV As System.Windows.Forms.PictureBox
    Friend WithEvents picScPhCrntU As System.Windows.Forms.PictureBox
    Friend WithEvents picPhCrntU As System.Windows.Forms.PictureBox
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Because btnQuit is WithEvents, a method declared with Handles btnQuit.Click follows the
    ''' field. Replacing the button with a new instance rewires that handler automatically, but a
    ''' handler attached with AddHandler stays on the old instance.
    ''' </summary>
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents picScAmbCrnt As System.Windows.Forms.PictureBox
    Friend WithEvents lbl2ndSpdActive As System.Windows.Forms.Label
    ''' <summary>
    ''' A child control inside a Panel is clipped to the panel's bounds unless AutoScroll is on. A
    ''' long label placed in such a panel is cut off rather than widening the panel.
    ''' </summary>
    Friend WithEvents pnlWarnList As System.Windows.Forms.Panel
    Friend WithEvents lblWarnList As System.Windows.Forms.Label
    Friend WithEvents pnlFailList As System.Windows.Forms.Panel
    Friend WithEvents lblFailList As System.Windows.Forms.Label
    Friend WithEvents lblSpdSetting As System.Windows.Forms.Label
    Friend WithEvents lblItemSpdSetting As System.Windows.Forms.Label
    Friend WithEvents pnlDsw As System.Windows.Forms.Panel
    Friend WithEvents lblDsw As System.Windows.Forms.Label
    Friend WithEvents lblIoOutOpt As System.Windows.Forms.Label
    Friend WithEvents lblItemIoOutOpt As System.Windows.Forms.Label
    Friend WithEvents lblBrkRes As System.Windows.Forms.Label
    Friend WithEvents lblDmgAir As System.Windows.Forms.Label
    Friend WithEvents lblDmgTd As System.Windows.Forms.Label
    Friend WithEvents picScLinkVoltAmb As System.Windows.Forms.PictureBox
    Friend WithEvents picLinkVoltAmb As System.Windows.Forms.PictureBox
    Friend WithEvents lblLinkVoltAmb As System.Windows.Forms.Label
    Friend WithEvents lblItemLinkVoltAmb As System.Windows.Forms.Label
    Friend WithEvents lblItemLinkVoltMd As System.Windows.Forms.Label
    Friend WithEvents lblItemDmgAir As System.Windows.Forms.Label
    Friend WithEvents lblItemDmgTd As System.Windows.Forms.Label
    Friend WithEvents lblIoInOpt As System.Windows.Forms.Label
    Friend WithEvents lblItemIoInOpt As System.Windows.Forms.Label

    ''' <summary>
    ''' These private fields have no initializer, so each one is Nothing until it is assigned
    ''' elsewhere, and any use before that throws a NullReferenceException.
    ''' </summary>
    Private _Dialog As Dialog
    Private _Crnt As Values
    ''' <summary>
    ''' _DrwConf is declared as an array without bounds, so it has no elements until an array is
    ''' assigned or ReDim is applied; even reading Length before then throws.
    ''' </summary>
    Private _DrwConf() As DrawingConfig
    ''' <summary>
    ''' _lblSt is an array of lists, so both levels must be created before a label can be added,
    ''' because creating the array leaves every element Nothing. For example, New List(Of Label)(2)
    ''' {} gives three slots, indices 0 to 2, each still Nothing until its own List is assigned.
    ''' </summary>
    Private _lblSt() As List(Of Label)
    ''' <summary>
    ''' _lblValue, _picValue and _picScale are single lists, unlike _lblSt, so one New List is
    ''' enough before the first Add. Nothing in their types ties index n of one list to index n of
    ''' another, so keeping them aligned depends on adding items in matching order.
    ''' </summary>
    Private _lblValue As List(Of Label)
    ''' <summary>
    ''' A List(Of PictureBox) holds references only. Removing an entry neither disposes the control
    ''' nor takes it off the form, and adding the same PictureBox twice gives two entries pointing
    ''' at one control.
    ''' </summary>
    Private _picValue As List(Of PictureBox)
    ''' <summary>
    ''' After three Add calls, Count is 3 and the valid indexes are 0 to 2. Reading index 3 throws
    ''' ArgumentOutOfRangeException, as does any index on a list that exists but is still empty.
    ''' </summary>
    Private _picScale As List(Of PictureBox)

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89DebugParam
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxA = New System.Windows.Forms.GroupBox()
        Me.lblAOptInh = New System.Windows.Forms.Label()
        Me.lblAOpPort = New System.Windows.Forms.Label()
        Me.lblAOptTms = New System.Windows.Forms.Label()
        Me.lblAOptVent = New System.Windows.Forms.Label()
        Me.lblASpdSet = New System.Windows.Forms.Label()
        Me.lblASpdMax = New System.Windows.Forms.Label()
        Me.gbxG = New System.Windows.Forms.GroupBox()
        Me.lblGOptInh = New System.Windows.Forms.Label()
        Me.lblGOpPort = New System.Windows.Forms.Label()
        Me.lblGOptTms = New System.Windows.Forms.Label()
        Me.lblGOptVent = New System.Windows.Forms.Label()
        Me.lblGSpdSet = New System.Windows.Forms.Label()
        Me.lblGSpdMax = New System.Windows.Forms.Label()
        Me.lblItemSpdMax = New System.Windows.Forms.Label()
        Me.pnlItem = New System.Windows.Forms.Panel()
        Me.lblItemSpdfloorTime = New System.Windows.Forms.Label()
        Me.lblItemCrntCeilTime = New System.Windows.Forms.Label()
        Me.lblItemTmsMin = New System.Windows.Forms.Label()
        Me.lblItemTmsMax = New System.Windows.Forms.Label()
        Me.lblItemSpdMin = New System.Windows.Forms.Label()
        Me.lblItemTimeout = New System.Windows.Forms.Label()
        Me.lblItemSpdfloorRate = New System.Windows.Forms.Label()
        Me.lblItemCrntCeilRate = New System.Windows.Forms.Label()
        Me.lblItemOptOverload = New System.Windows.Forms.Label()
        Me.lblItemOptImb = New System.Windows.Forms.Label()
        Me.lblItemRuntimeSet = New System.Windows.Forms.Label()
        Me.lblItemOptRuntime = New System.Windows.Forms.Label()
        Me.lblItemSpdSet = New System.Windows.Forms.Label()
        Me.lblItem1stOpt = New System.Windows.Forms.Label()
        Me.lblItemTmsSet = New System.Windows.Forms.Label()
        Me.lblItemOptDmg = New System.Windows.Forms.Label()
        Me.lblItemOptFan = New System.Windows.Forms.Label()
        Me.lblItemVentTime = New System.Windows.Forms.Label()
        Me.lblItemOptInh = New System.Windows.Forms.Label()
        Me.lblItemOptTms = New System.Windows.Forms.Label()
        Me.lblItemOptVent = New System.Windows.Forms.Label()
        Me.lblItemOpPort = New System.Windows.Forms.Label()
        Me.gbxD = New System.Windows.Forms.GroupBox()
        Me.lblDTmsSet = New System.Windows.Forms.Label()
        Me.lblDSpdSet = New System.Windows.Forms.Label()
        Me.gbxF = New System.Windows.Forms.GroupBox()
        Me.lblFOptInh = New System.Windows.Forms.Label()
        Me.lblFOpPort = New System.Windows.Forms.Label()
        Me.lblFOptTms = New System.Windows.Forms.Label()
        Me.lblFOptVent = New System.Windows.Forms.Label()
        Me.gbxH = New System.Windows.Forms.GroupBox()
        Me.lblHSpdSet = New System.Windows.Forms.Label()
        Me.gbxSy = New System.Windows.Forms.GroupBox()
        Me.lblSyTimeout = New System.Windows.Forms.Label()
        Me.lblSySpdfloorRate = New System.Windows.Forms.Label()
        Me.lblSyCrntCeilRate = New System.Windows.Forms.Label()
        Me.lblSyOptOverload = New System.Windows.Forms.Label()
        Me.lblSyOptImb = New System.Windows.Forms.Label()
        Me.lblSyRuntimeSet = New System.Windows.Forms.Label()
        Me.lblSyOptRuntime = New System.Windows.Forms.Label()
        Me.lblSy1stOpt = New System.Windows.Forms.Label()
        Me.lblSyOptDmg = New System.Windows.Forms.Label()
        Me.lblSyOptFan = New System.Windows.Forms.Label()
        Me.lblSyVentTime = New System.Windows.Forms.Label()
        Me.lblSyOptInh = New System.Windows.Forms.Label()
        Me.lblSyOpPort = New System.Windows.Forms.Label()
        Me.lblSyOptTms = New System.Windows.Forms.Label()
        Me.lblSyOptVent = New System.Windows.Forms.Label()
        Me.gbx00010 = New System.Windows.Forms.GroupBox()
        Me.lbl00010SpdMin = New System.Windows.Forms.Label()
        Me.lbl00010SpdMax = New System.Windows.Forms.Label()
        Me.lbl00010SpdSet = New System.Windows.Forms.Label()
        Me.gbx00011 = New System.Windows.Forms.GroupBox()
        Me.lbl00011TmsSet = New System.Windows.Forms.Label()
        Me.lbl00011TmsMin = New System.Windows.Forms.Label()
        Me.lbl00011TmsMax = New System.Windows.Forms.Label()
        Me.lbl00011OptTms = New System.Windows.Forms.Label()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.gbx70013 = New System.Windows.Forms.GroupBox()
        Me.lblN7SpdfloorTime = New System.Windows.Forms.Label()
        Me.lblN7CrntCeilTime = New System.Windows.Forms.Label()
        Me.lblN7Warn1 = New System.Windows.Forms.Label()
        Me.lblN7Warn0 = New System.Windows.Forms.Label()
        Me.lblN7SpdfloorRate = New System.Windows.Forms.Label()
        Me.lblN7CrntCeilRate = New System.Windows.Forms.Label()
        Me.lblN7RuntimeSet = New System.Windows.Forms.Label()
        Me.lblN7OptDmg = New System.Windows.Forms.Label()
        Me.gbx00016 = New System.Windows.Forms.GroupBox()
        Me.lbl00016SpdEep = New System.Windows.Forms.Label()
        Me.lbl00016SpdMin = New System.Windows.Forms.Label()
        Me.lbl00016SpdMax = New System.Windows.Forms.Label()
        Me.lbl00016SpdSet = New System.Windows.Forms.Label()
        Me.gbx00014 = New System.Windows.Forms.GroupBox()
        Me.lbl00014SpdCrnt = New System.Windows.Forms.Label()
        Me.lbl00014SpdOpt = New System.Windows.Forms.Label()
        Me.lbl00014SpdSet = New System.Windows.Forms.Label()
        Me.lbl00011TmsRem = New System.Windows.Forms.Label()
        Me.gbxA.SuspendLayout()
        Me.gbxG.SuspendLayout()
        Me.pnlItem.SuspendLayout()
        Me.gbxD.SuspendLayout()
        Me.gbxF.SuspendLayout()
        Me.gbxH.SuspendLayout()
        Me.gbxSy.SuspendLayout()
        Me.gbx00010.SuspendLayout()
        Me.gbx00011.SuspendLayout()
        Me.gbx70013.SuspendLayout()
        Me.gbx00016.SuspendLayout()
        Me.gbx00014.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxA
        '
        Me.gbxA.Controls.Add(Me.lblAOptInh)
        Me.gbxA.Controls.Add(Me.lblAOpPort)
        Me.gbxA.Controls.Add(Me.lblAOptTms)
        Me.gbxA.Controls.Add(Me.lblAOptVent)
        Me.gbxA.Controls.Add(Me.lblASpdSet)
        Me.gbxA.Controls.Add(Me.lblASpdMax)
        Me.gbxA.Location = New System.Drawing.Point(195, 0)
        Me.gbxA.Name = "gbxA"
        Me.gbxA.Size = New System.Drawing.Size(71, 532)
        Me.gbxA.TabIndex = 0
        Me.gbxA.TabStop = False
        Me.gbxA.Text = "?A"
        '
        'lblAOptInh
        '
        Me.lblAOptInh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAOptInh.Location = New System.Drawing.Point(10, 60)
        Me.lblAOptInh.Name = "lblAOptInh"
        Me.lblAOptInh.Size = New System.Drawing.Size(50, 20)
        Me.lblAOptInh.TabIndex = 7
        Me.lblAOptInh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAOpPort
        '
        Me.lblAOpPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAOpPort.Location = New System.Drawing.Point(10, 20)
        Me.lblAOpPort.Name = "lblAOpPort"
        Me.lblAOpPort.Size = New System.Drawing.Size(50, 20)
        Me.lblAOpPort.TabIndex = 6
        Me.lblAOpPort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAOptTms
        '
        Me.lblAOptTms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAOptTms.Location = New System.Drawing.Point(10, 40)
        Me.lblAOptTms.Name = "lblAOptTms"
        Me.lblAOptTms.Size = New System.Drawing.Size(50, 20)
        Me.lblAOptTms.TabIndex = 5
        Me.lblAOptTms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAOptVent
        '
        Me.lblAOptVent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAOptVent.Location = New System.Drawing.Point(10, 80)
        Me.lblAOptVent.Name = "lblAOptVent"
        Me.lblAOptVent.Size = New System.Drawing.Size(50, 20)
        Me.lblAOptVent.TabIndex = 4
        Me.lblAOptVent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblASpdSet
        '
        Me.lblASpdSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblASpdSet.Location = New System.Drawing.Point(10, 360)
        Me.lblASpdSet.Name = "lblASpdSet"
        Me.lblASpdSet.Size = New System.Drawing.Size(50, 20)
        Me.lblASpdSet.TabIndex = 3
        Me.lblASpdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblASpdMax
        '
        Me.lblASpdMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblASpdMax.Location = New System.Drawing.Point(10, 380)
        Me.lblASpdMax.Name = "lblASpdMax"
        Me.lblASpdMax.Size = New System.Drawing.Size(50, 20)
        Me.lblASpdMax.TabIndex = 2
        Me.lblASpdMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbxG
        '
        Me.gbxG.Controls.Add(Me.lblGOptInh)
        Me.gbxG.Controls.Add(Me.lblGOpPort)
        Me.gbxG.Controls.Add(Me.lblGOptTms)
        Me.gbxG.Controls.Add(Me.lblGOptVent)
        Me.gbxG.Controls.Add(Me.lblGSpdSet)
        Me.gbxG.Controls.Add(Me.lblGSpdMax)
        Me.gbxG.Location = New System.Drawing.Point(265, 0)
        Me.gbxG.Name = "gbxG"
        Me.gbxG.Size = New System.Drawing.Size(71, 532)
        Me.gbxG.TabIndex = 1
        Me.gbxG.TabStop = False
        Me.gbxG.Text = "?G"
        '
        'lblGOptInh
        '
        Me.lblGOptInh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGOptInh.Location = New System.Drawing.Point(10, 60)
        Me.lblGOptInh.Name = "lblGOptInh"
        Me.lblGOptInh.Size = New System.Drawing.Size(50, 20)
        Me.lblGOptInh.TabIndex = 7
        Me.lblGOptInh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGOpPort
        '
        Me.lblGOpPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGOpPort.Location = New System.Drawing.Point(10, 20)
        Me.lblGOpPort.Name = "lblGOpPort"
        Me.lblGOpPort.Size = New System.Drawing.Size(50, 20)
        Me.lblGOpPort.TabIndex = 6
        Me.lblGOpPort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGOptTms
        '
        Me.lblGOptTms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGOptTms.Location = New System.Drawing.Point(10, 40)
        Me.lblGOptTms.Name = "lblGOptTms"
        Me.lblGOptTms.Size = New System.Drawing.Size(50, 20)
        Me.lblGOptTms.TabIndex = 5
        Me.lblGOptTms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGOptVent
        '
        Me.lblGOptVent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGOptVent.Location = New System.Drawing.Point(10, 80)
        Me.lblGOptVent.Name = "lblGOptVent"
        Me.lblGOptVent.Size = New System.Drawing.Size(50, 20)
        Me.lblGOptVent.TabIndex = 4
        Me.lblGOptVent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGSpdSet
        '
        Me.lblGSpdSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGSpdSet.Location = New System.Drawing.Point(10, 360)
        Me.lblGSpdSet.Name = "lblGSpdSet"
        Me.lblGSpdSet.Size = New System.Drawing.Size(50, 20)
        Me.lblGSpdSet.TabIndex = 3
        Me.lblGSpdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGSpdMax
        '
        Me.lblGSpdMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGSpdMax.Location = New System.Drawing.Point(10, 380)
        Me.lblGSpdMax.Name = "lblGSpdMax"
        Me.lblGSpdMax.Size = New System.Drawing.Size(50, 20)
        Me.lblGSpdMax.TabIndex = 2
        Me.lblGSpdMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemSpdMax
        '
        Me.lblItemSpdMax.AutoSize = True
        Me.lblItemSpdMax.Location = New System.Drawing.Point(0, 380)
        Me.lblItemSpdMax.Name = "lblItemSpdMax"
        Me.lblItemSpdMax.Size = New System.Drawing.Size(89, 15)
        Me.lblItemSpdMax.TabIndex = 2
        Me.lblItemSpdMax.Text = "Speed Max [Hz]"
        '
        'pnlItem
        '
        Me.pnlItem.Controls.Add(Me.lblItemSpdfloorTime)
        Me.pnlItem.Controls.Add(Me.lblItemCrntCeilTime)
        Me.pnlItem.Controls.Add(Me.lblItemTmsMin)
        Me.pnlItem.Controls.Add(Me.lblItemTmsMax)
        Me.pnlItem.Controls.Add(Me.lblItemSpdMin)
        Me.pnlItem.Controls.Add(Me.lblItemTimeout)
        Me.pnlItem.Controls.Add(Me.lblItemSpdfloorRate)
        Me.pnlItem.Controls.Add(Me.lblItemCrntCeilRate)
        Me.pnlItem.Controls.Add(Me.lblItemOptOverload)
        Me.pnlItem.Controls.Add(Me.lblItemOptImb)
        Me.pnlItem.Controls.Add(Me.lblItemRuntimeSet)
        Me.pnlItem.Controls.Add(Me.lblItemOptRuntime)
        Me.pnlItem.Controls.Add(Me.lblItemSpdMax)
        Me.pnlItem.Controls.Add(Me.lblItemSpdSet)
        Me.pnlItem.Controls.Add(Me.lblItem1stOpt)
        Me.pnlItem.Controls.Add(Me.lblItemTmsSet)
        Me.pnlItem.Controls.Add(Me.lblItemOptDmg)
        Me.pnlItem.Controls.Add(Me.lblItemOptFan)
        Me.pnlItem.Controls.Add(Me.lblItemVentTime)
        Me.pnlItem.Controls.Add(Me.lblItemOptInh)
        Me.pnlItem.Controls.Add(Me.lblItemOptTms)
        Me.pnlItem.Controls.Add(Me.lblItemOptVent)
        Me.pnlItem.Controls.Add(Me.lblItemOpPort)
        Me.pnlItem.Location = New System.Drawing.Point(0, 0)
        Me.pnlItem.Name = "pnlItem"
        Me.pnlItem.Size = New System.Drawing.Size(120, 515)
        Me.pnlItem.TabIndex = 3
        '
        'lblItemSpdfloorTime
        '
        Me.lblItemSpdfloorTime.AutoSize = True
        Me.lblItemSpdfloorTime.Location = New System.Drawing.Point(0, 320)
        Me.lblItemSpdfloorTime.Name = "lblItemSpdfloorTime"
        Me.lblItemSpdfloorTime.Size = New System.Drawing.Size(80, 15)
        Me.lblItemSpdfloorTime.TabIndex = 24
        Me.lblItemSpdfloorTime.Text = "Floor Time [s]"
        '
        'lblItemCrntCeilTime
        '
        Me.lblItemCrntCeilTime.AutoSize = True
        Me.lblItemCrntCeilTime.Location = New System.Drawing.Point(0, 280)
        Me.lblItemCrntCeilTime.Name = "lblItemCrntCeilTime"
        Me.lblItemCrntCeilTime.Size = New System.Drawing.Size(90, 15)
        Me.lblItemCrntCeilTime.TabIndex = 23
        Me.lblItemCrntCeilTime.Text = "Ceiling Time [s]"
        '
        'lblItemTmsMin
        '
        Me.lblItemTmsMin.AutoSize = True
        Me.lblItemTmsMin.Location = New System.Drawing.Point(0, 460)
        Me.lblItemTmsMin.Name = "lblItemTmsMin"
        Me.lblItemTmsMin.Size = New System.Drawing.Size(97, 15)
        Me.lblItemTmsMin.TabIndex = 22
        Me.lblItemTmsMin.Text = "TMS Min [deg.C]"
        '
        'lblItemTmsMax
        '
        Me.lblItemTmsMax.AutoSize = True
        Me.lblItemTmsMax.Location = New System.Drawing.Point(0, 440)
        Me.lblItemTmsMax.Name = "lblItemTmsMax"
        Me.lblItemTmsMax.Size = New System.Drawing.Size(98, 15)
        Me.lblItemTmsMax.TabIndex = 21
        Me.lblItemTmsMax.Text = "TMS Max [deg.C]"
        '
        'lblItemSpdMin
        '
        Me.lblItemSpdMin.AutoSize = True
        Me.lblItemSpdMin.Location = New System.Drawing.Point(0, 400)
        Me.lblItemSpdMin.Name = "lblItemSpdMin"
        Me.lblItemSpdMin.Size = New System.Drawing.Size(88, 15)
        Me.lblItemSpdMin.TabIndex = 20
        Me.lblItemSpdMin.Text = "Speed Min [Hz]"
        '
        'lblItemTimeout
        '
        Me.lblItemTimeout.AutoSize = True
        Me.lblItemTimeout.Location = New System.Drawing.Point(0, 340)
        Me.lblItemTimeout.Name = "lblItemTimeout"
        Me.lblItemTimeout.Size = New System.Drawing.Size(115, 15)
        Me.lblItemTimeout.TabIndex = 19
        Me.lblItemTimeout.Text = "Serial Timeout [min]"
        '
        'lblItemSpdfloorRate
        '
        Me.lblItemSpdfloorRate.AutoSize = True
        Me.lblItemSpdfloorRate.Location = New System.Drawing.Point(0, 300)
        Me.lblItemSpdfloorRate.Name = "lblItemSpdfloorRate"
        Me.lblItemSpdfloorRate.Size = New System.Drawing.Size(81, 15)
        Me.lblItemSpdfloorRate.TabIndex = 18
        Me.lblItemSpdfloorRate.Text = "Floor Rate [%]"
        '
        'lblItemCrntCeilRate
        '
        Me.lblItemCrntCeilRate.AutoSize = True
        Me.lblItemCrntCeilRate.Location = New System.Drawing.Point(0, 260)
        Me.lblItemCrntCeilRate.Name = "lblItemCrntCeilRate"
        Me.lblItemCrntCeilRate.Size = New System.Drawing.Size(91, 15)
        Me.lblItemCrntCeilRate.TabIndex = 17
        Me.lblItemCrntCeilRate.Text = "Ceiling Rate [%]"
        '
        'lblItemOptOverload
        '
        Me.lblItemOptOverload.AutoSize = True
        Me.lblItemOptOverload.Location = New System.Drawing.Point(0, 240)
        Me.lblItemOptOverload.Name = "lblItemOptOverload"
        Me.lblItemOptOverload.Size = New System.Drawing.Size(78, 15)
        Me.lblItemOptOverload.TabIndex = 16
        Me.lblItemOptOverload.Text = "Overload Opt"
        '
        'lblItemOptImb
        '
        Me.lblItemOptImb.AutoSize = True
        Me.lblItemOptImb.Location = New System.Drawing.Point(0, 220)
        Me.lblItemOptImb.Name = "lblItemOptImb"
        Me.lblItemOptImb.Size = New System.Drawing.Size(51, 15)
        Me.lblItemOptImb.TabIndex = 15
        Me.lblItemOptImb.Text = "Imb Opt"
        '
        'lblItemRuntimeSet
        '
        Me.lblItemRuntimeSet.AutoSize = True
        Me.lblItemRuntimeSet.Location = New System.Drawing.Point(0, 200)
        Me.lblItemRuntimeSet.Name = "lblItemRuntimeSet"
        Me.lblItemRuntimeSet.Size = New System.Drawing.Size(103, 15)
        Me.lblItemRuntimeSet.TabIndex = 14
        Me.lblItemRuntimeSet.Text = "Runtime Set [min]"
        '
        'lblItemOptRuntime
        '
        Me.lblItemOptRuntime.AutoSize = True
        Me.lblItemOptRuntime.Location = New System.Drawing.Point(0, 180)
        Me.lblItemOptRuntime.Name = "lblItemOptRuntime"
        Me.lblItemOptRuntime.Size = New System.Drawing.Size(75, 15)
        Me.lblItemOptRuntime.TabIndex = 13
        Me.lblItemOptRuntime.Text = "Runtime Opt"
        '
        'lblItemSpdSet
        '
        Me.lblItemSpdSet.AutoSize = True
        Me.lblItemSpdSet.Location = New System.Drawing.Point(0, 360)
        Me.lblItemSpdSet.Name = "lblItemSpdSet"
        Me.lblItemSpdSet.Size = New System.Drawing.Size(83, 15)
        Me.lblItemSpdSet.TabIndex = 3
        Me.lblItemSpdSet.Text = "Speed Set [Hz]"
        '
        'lblItem1stOpt
        '
        Me.lblItem1stOpt.AutoSize = True
        Me.lblItem1stOpt.Location = New System.Drawing.Point(0, 160)
        Me.lblItem1stOpt.Name = "lblItem1stOpt"
        Me.lblItem1stOpt.Size = New System.Drawing.Size(76, 15)
        Me.lblItem1stOpt.TabIndex = 12
        Me.lblItem1stOpt.Text = "1st Warn Opt"
        '
        'lblItemTmsSet
        '
        Me.lblItemTmsSet.AutoSize = True
        Me.lblItemTmsSet.Location = New System.Drawing.Point(0, 420)
        Me.lblItemTmsSet.Name = "lblItemTmsSet"
        Me.lblItemTmsSet.Size = New System.Drawing.Size(92, 15)
        Me.lblItemTmsSet.TabIndex = 8
        Me.lblItemTmsSet.Text = "TMS Set [deg.C]"
        '
        'lblItemOptDmg
        '
        Me.lblItemOptDmg.AutoSize = True
        Me.lblItemOptDmg.Location = New System.Drawing.Point(0, 140)
        Me.lblItemOptDmg.Name = "lblItemOptDmg"
        Me.lblItemOptDmg.Size = New System.Drawing.Size(74, 15)
        Me.lblItemOptDmg.TabIndex = 11
        Me.lblItemOptDmg.Text = "Damage Opt"
        '
        'lblItemOptFan
        '
        Me.lblItemOptFan.AutoSize = True
        Me.lblItemOptFan.Location = New System.Drawing.Point(0, 120)
        Me.lblItemOptFan.Name = "lblItemOptFan"
        Me.lblItemOptFan.Size = New System.Drawing.Size(49, 15)
        Me.lblItemOptFan.TabIndex = 10
        Me.lblItemOptFan.Text = "Fan Opt"
        '
        'lblItemVentTime
        '
        Me.lblItemVentTime.AutoSize = True
        Me.lblItemVentTime.Location = New System.Drawing.Point(0, 100)
        Me.lblItemVentTime.Name = "lblItemVentTime"
        Me.lblItemVentTime.Size = New System.Drawing.Size(68, 15)
        Me.lblItemVentTime.TabIndex = 9
        Me.lblItemVentTime.Text = "Vent Period"
        '
        'lblItemOptInh
        '
        Me.lblItemOptInh.AutoSize = True
        Me.lblItemOptInh.Location = New System.Drawing.Point(0, 60)
        Me.lblItemOptInh.Name = "lblItemOptInh"
        Me.lblItemOptInh.Size = New System.Drawing.Size(47, 15)
        Me.lblItemOptInh.TabIndex = 7
        Me.lblItemOptInh.Text = "Inh Opt"
        '
        'lblItemOptTms
        '
        Me.lblItemOptTms.AutoSize = True
        Me.lblItemOptTms.Location = New System.Drawing.Point(0, 40)
        Me.lblItemOptTms.Name = "lblItemOptTms"
        Me.lblItemOptTms.Size = New System.Drawing.Size(54, 15)
        Me.lblItemOptTms.TabIndex = 6
        Me.lblItemOptTms.Text = "TMS Opt"
        '
        'lblItemOptVent
        '
        Me.lblItemOptVent.AutoSize = True
        Me.lblItemOptVent.Location = New System.Drawing.Point(0, 80)
        Me.lblItemOptVent.Name = "lblItemOptVent"
        Me.lblItemOptVent.Size = New System.Drawing.Size(54, 15)
        Me.lblItemOptVent.TabIndex = 5
        Me.lblItemOptVent.Text = "Vent Opt"
        '
        'lblItemOpPort
        '
        Me.lblItemOpPort.AutoSize = True
        Me.lblItemOpPort.Location = New System.Drawing.Point(0, 20)
        Me.lblItemOpPort.Name = "lblItemOpPort"
        Me.lblItemOpPort.Size = New System.Drawing.Size(48, 15)
        Me.lblItemOpPort.TabIndex = 4
        Me.lblItemOpPort.Text = "Op Port"
        '
        'gbxD
        '
        Me.gbxD.Controls.Add(Me.lblDTmsSet)
        Me.gbxD.Controls.Add(Me.lblDSpdSet)
        Me.gbxD.Location = New System.Drawing.Point(335, 0)
        Me.gbxD.Name = "gbxD"
        Me.gbxD.Size = New System.Drawing.Size(71, 532)
        Me.gbxD.TabIndex = 4
        Me.gbxD.TabStop = False
        Me.gbxD.Text = "?d"
        '
        'lblDTmsSet
        '
        Me.lblDTmsSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDTmsSet.Location = New System.Drawing.Point(10, 420)
        Me.lblDTmsSet.Name = "lblDTmsSet"
        Me.lblDTmsSet.Size = New System.Drawing.Size(50, 20)
        Me.lblDTmsSet.TabIndex = 4
        Me.lblDTmsSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDSpdSet
        '
        Me.lblDSpdSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDSpdSet.Location = New System.Drawing.Point(10, 360)
        Me.lblDSpdSet.Name = "lblDSpdSet"
        Me.lblDSpdSet.Size = New System.Drawing.Size(50, 20)
        Me.lblDSpdSet.TabIndex = 3
        Me.lblDSpdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbxF
        '
        Me.gbxF.Controls.Add(Me.lblFOptInh)
        Me.gbxF.Controls.Add(Me.lblFOpPort)
        Me.gbxF.Controls.Add(Me.lblFOptTms)
        Me.gbxF.Controls.Add(Me.lblFOptVent)
        Me.gbxF.Location = New System.Drawing.Point(405, 0)
        Me.gbxF.Name = "gbxF"
        Me.gbxF.Size = New System.Drawing.Size(71, 532)
        Me.gbxF.TabIndex = 8
        Me.gbxF.TabStop = False
        Me.gbxF.Text = "?f"
        '
        'lblFOptInh
        '
        Me.lblFOptInh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFOptInh.Location = New System.Drawing.Point(10, 60)
        Me.lblFOptInh.Name = "lblFOptInh"
        Me.lblFOptInh.Size = New System.Drawing.Size(50, 20)
        Me.lblFOptInh.TabIndex = 7
        Me.lblFOptInh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFOpPort
        '
        Me.lblFOpPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFOpPort.Location = New System.Drawing.Point(10, 20)
        Me.lblFOpPort.Name = "lblFOpPort"
        Me.lblFOpPort.Size = New System.Drawing.Size(50, 20)
        Me.lblFOpPort.TabIndex = 6
        Me.lblFOpPort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFOptTms
        '
        Me.lblFOptTms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFOptTms.Location = New System.Drawing.Point(10, 40)
        Me.lblFOptTms.Name = "lblFOptTms"
        Me.lblFOptTms.Size = New System.Drawing.Size(50, 20)
        Me.lblFOptTms.TabIndex = 5
        Me.lblFOptTms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFOptVent
        '
        Me.lblFOptVent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFOptVent.Location = New System.Drawing.Point(10, 80)
        Me.lblFOptVent.Name = "lblFOptVent"
        Me.lblFOptVent.Size = New System.Drawing.Size(50, 20)
        Me.lblFOptVent.TabIndex = 4
        Me.lblFOptVent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbxH
        '
        Me.gbxH.Controls.Add(Me.lblHSpdSet)
        Me.gbxH.Location = New System.Drawing.Point(475, 0)
        Me.gbxH.Name = "gbxH"
        Me.gbxH.Size = New System.Drawing.Size(71, 532)
        Me.gbxH.TabIndex = 5
        Me.gbxH.TabStop = False
        Me.gbxH.Text = "?h"
        '
        'lblHSpdSet
        '
        Me.lblHSpdSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHSpdSet.Location = New System.Drawing.Point(10, 360)
        Me.lblHSpdSet.Name = "lblHSpdSet"
        Me.lblHSpdSet.Size = New System.Drawing.Size(50, 20)
        Me.lblHSpdSet.TabIndex = 3
        Me.lblHSpdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbxSy
        '
        Me.gbxSy.Controls.Add(Me.lblSyTimeout)
        Me.gbxSy.Controls.Add(Me.lblSySpdfloorRate)
        Me.gbxSy.Controls.Add(Me.lblSyCrntCeilRate)
        Me.gbxSy.Controls.Add(Me.lblSyOptOverload)
        Me.gbxSy.Controls.Add(Me.lblSyOptImb)
        Me.gbxSy.Controls.Add(Me.lblSyRuntimeSet)
        Me.gbxSy.Controls.Add(Me.lblSyOptRuntime)
        Me.gbxSy.Controls.Add(Me.lblSy1stOpt)
        Me.gbxSy.Controls.Add(Me.lblSyOptDmg)
        Me.gbxSy.Controls.Add(Me.lblSyOptFan)
        Me.gbxSy.Controls.Add(Me.lblSyVentTime)
        Me.gbxSy.Controls.Add(Me.lblSyOptInh)
        Me.gbxSy.Controls.Add(Me.lblSyOpPort)
        Me.gbxSy.Controls.Add(Me.lblSyOptTms)
        Me.gbxSy.Controls.Add(Me.lblSyOptVent)
        Me.gbxSy.Location = New System.Drawing.Point(125, 0)
        Me.gbxSy.Name = "gbxSy"
        Me.gbxSy.Size = New System.Drawing.Size(71, 532)
        Me.gbxSy.TabIndex = 9
        Me.gbxSy.TabStop = False
        Me.gbxSy.Text = "?="
        '
        'lblSyTimeout
        '
        Me.lblSyTimeout.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyTimeout.Location = New System.Drawing.Point(10, 340)
        Me.lblSyTimeout.Name = "lblSyTimeout"
        Me.lblSyTimeout.Size = New System.Drawing.Size(50, 20)
        Me.lblSyTimeout.TabIndex = 18
        Me.lblSyTimeout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSySpdfloorRate
        '
        Me.lblSySpdfloorRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSySpdfloorRate.Location = New System.Drawing.Point(10, 300)
        Me.lblSySpdfloorRate.Name = "lblSySpdfloorRate"
        Me.lblSySpdfloorRate.Size = New System.Drawing.Size(50, 20)
        Me.lblSySpdfloorRate.TabIndex = 17
        Me.lblSySpdfloorRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyCrntCeilRate
        '
        Me.lblSyCrntCeilRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyCrntCeilRate.Location = New System.Drawing.Point(10, 260)
        Me.lblSyCrntCeilRate.Name = "lblSyCrntCeilRate"
        Me.lblSyCrntCeilRate.Size = New System.Drawing.Size(50, 20)
        Me.lblSyCrntCeilRate.TabIndex = 16
        Me.lblSyCrntCeilRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOptOverload
        '
        Me.lblSyOptOverload.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOptOverload.Location = New System.Drawing.Point(10, 240)
        Me.lblSyOptOverload.Name = "lblSyOptOverload"
        Me.lblSyOptOverload.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOptOverload.TabIndex = 15
        Me.lblSyOptOverload.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOptImb
        '
        Me.lblSyOptImb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOptImb.Location = New System.Drawing.Point(10, 220)
        Me.lblSyOptImb.Name = "lblSyOptImb"
        Me.lblSyOptImb.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOptImb.TabIndex = 14
        Me.lblSyOptImb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyRuntimeSet
        '
        Me.lblSyRuntimeSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyRuntimeSet.Location = New System.Drawing.Point(10, 200)
        Me.lblSyRuntimeSet.Name = "lblSyRuntimeSet"
        Me.lblSyRuntimeSet.Size = New System.Drawing.Size(50, 20)
        Me.lblSyRuntimeSet.TabIndex = 13
        Me.lblSyRuntimeSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOptRuntime
        '
        Me.lblSyOptRuntime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOptRuntime.Location = New System.Drawing.Point(10, 180)
        Me.lblSyOptRuntime.Name = "lblSyOptRuntime"
        Me.lblSyOptRuntime.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOptRuntime.TabIndex = 12
        Me.lblSyOptRuntime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSy1stOpt
        '
        Me.lblSy1stOpt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSy1stOpt.Location = New System.Drawing.Point(10, 160)
        Me.lblSy1stOpt.Name = "lblSy1stOpt"
        Me.lblSy1stOpt.Size = New System.Drawing.Size(50, 20)
        Me.lblSy1stOpt.TabIndex = 11
        Me.lblSy1stOpt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOptDmg
        '
        Me.lblSyOptDmg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOptDmg.Location = New System.Drawing.Point(10, 140)
        Me.lblSyOptDmg.Name = "lblSyOptDmg"
        Me.lblSyOptDmg.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOptDmg.TabIndex = 10
        Me.lblSyOptDmg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOptFan
        '
        Me.lblSyOptFan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOptFan.Location = New System.Drawing.Point(10, 120)
        Me.lblSyOptFan.Name = "lblSyOptFan"
        Me.lblSyOptFan.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOptFan.TabIndex = 9
        Me.lblSyOptFan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyVentTime
        '
        Me.lblSyVentTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyVentTime.Location = New System.Drawing.Point(10, 100)
        Me.lblSyVentTime.Name = "lblSyVentTime"
        Me.lblSyVentTime.Size = New System.Drawing.Size(50, 20)
        Me.lblSyVentTime.TabIndex = 8
        Me.lblSyVentTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOptInh
        '
        Me.lblSyOptInh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOptInh.Location = New System.Drawing.Point(10, 60)
        Me.lblSyOptInh.Name = "lblSyOptInh"
        Me.lblSyOptInh.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOptInh.TabIndex = 7
        Me.lblSyOptInh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOpPort
        '
        Me.lblSyOpPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOpPort.Location = New System.Drawing.Point(10, 20)
        Me.lblSyOpPort.Name = "lblSyOpPort"
        Me.lblSyOpPort.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOpPort.TabIndex = 6
        Me.lblSyOpPort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOptTms
        '
        Me.lblSyOptTms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOptTms.Location = New System.Drawing.Point(10, 40)
        Me.lblSyOptTms.Name = "lblSyOptTms"
        Me.lblSyOptTms.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOptTms.TabIndex = 5
        Me.lblSyOptTms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSyOptVent
        '
        Me.lblSyOptVent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSyOptVent.Location = New System.Drawing.Point(10, 80)
        Me.lblSyOptVent.Name = "lblSyOptVent"
        Me.lblSyOptVent.Size = New System.Drawing.Size(50, 20)
        Me.lblSyOptVent.TabIndex = 4
        Me.lblSyOptVent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbx00010
        '
        Me.gbx00010.Controls.Add(Me.lbl00010SpdMin)
        Me.gbx00010.Controls.Add(Me.lbl00010SpdMax)
        Me.gbx00010.Controls.Add(Me.lbl00010SpdSet)
        Me.gbx00010.Location = New System.Drawing.Point(545, 0)
        Me.gbx00010.Name = "gbx00010"
        Me.gbx00010.Size = New System.Drawing.Size(71, 532)
        Me.gbx00010.TabIndex = 10
        Me.gbx00010.TabStop = False
        Me.gbx00010.Text = "?00010"
        '
        'lbl00010SpdMin
        '
        Me.lbl00010SpdMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00010SpdMin.Location = New System.Drawing.Point(10, 400)
        Me.lbl00010SpdMin.Name = "lbl00010SpdMin"
        Me.lbl00010SpdMin.Size = New System.Drawing.Size(50, 20)
        Me.lbl00010SpdMin.TabIndex = 5
        Me.lbl00010SpdMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00010SpdMax
        '
        Me.lbl00010SpdMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00010SpdMax.Location = New System.Drawing.Point(10, 380)
        Me.lbl00010SpdMax.Name = "lbl00010SpdMax"
        Me.lbl00010SpdMax.Size = New System.Drawing.Size(50, 20)
        Me.lbl00010SpdMax.TabIndex = 4
        Me.lbl00010SpdMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00010SpdSet
        '
        Me.lbl00010SpdSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00010SpdSet.Location = New System.Drawing.Point(10, 360)
        Me.lbl00010SpdSet.Name = "lbl00010SpdSet"
        Me.lbl00010SpdSet.Size = New System.Drawing.Size(50, 20)
        Me.lbl00010SpdSet.TabIndex = 3
        Me.lbl00010SpdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbx00011
        '
        Me.gbx00011.Controls.Add(Me.lbl00011TmsRem)
        Me.gbx00011.Controls.Add(Me.lbl00011TmsSet)
        Me.gbx00011.Controls.Add(Me.lbl00011TmsMin)
        Me.gbx00011.Controls.Add(Me.lbl00011TmsMax)
        Me.gbx00011.Controls.Add(Me.lbl00011OptTms)
        Me.gbx00011.Location = New System.Drawing.Point(615, 0)
        Me.gbx00011.Name = "gbx00011"
        Me.gbx00011.Size = New System.Drawing.Size(71, 532)
        Me.gbx00011.TabIndex = 11
        Me.gbx00011.TabStop = False
        Me.gbx00011.Text = "?00011"
        '
        'lbl00011TmsSet
        '
        Me.lbl00011TmsSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00011TmsSet.Location = New System.Drawing.Point(10, 420)
        Me.lbl00011TmsSet.Name = "lbl00011TmsSet"
        Me.lbl00011TmsSet.Size = New System.Drawing.Size(50, 20)
        Me.lbl00011TmsSet.TabIndex = 6
        Me.lbl00011TmsSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00011TmsMin
        '
        Me.lbl00011TmsMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00011TmsMin.Location = New System.Drawing.Point(10, 460)
        Me.lbl00011TmsMin.Name = "lbl00011TmsMin"
        Me.lbl00011TmsMin.Size = New System.Drawing.Size(50, 20)
        Me.lbl00011TmsMin.TabIndex = 5
        Me.lbl00011TmsMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00011TmsMax
        '
        Me.lbl00011TmsMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00011TmsMax.Location = New System.Drawing.Point(10, 440)
        Me.lbl00011TmsMax.Name = "lbl00011TmsMax"
        Me.lbl00011TmsMax.Size = New System.Drawing.Size(50, 20)
        Me.lbl00011TmsMax.TabIndex = 4
        Me.lbl00011TmsMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00011OptTms
        '
        Me.lbl00011OptTms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00011OptTms.Location = New System.Drawing.Point(10, 40)
        Me.lbl00011OptTms.Name = "lbl00011OptTms"
        Me.lbl00011OptTms.Size = New System.Drawing.Size(50, 20)
        Me.lbl00011OptTms.TabIndex = 3
        Me.lbl00011OptTms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 550)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(1194, 22)
        Me.stsInfo.TabIndex = 12
        Me.stsInfo.Text = "StatusStrip1"
        '
        'gbx70013
        '
        Me.gbx70013.Controls.Add(Me.lblN7SpdfloorTime)
        Me.gbx70013.Controls.Add(Me.lblN7CrntCeilTime)
        Me.gbx70013.Controls.Add(Me.lblN7Warn1)
        Me.gbx70013.Controls.Add(Me.lblN7Warn0)
        Me.gbx70013.Controls.Add(Me.lblN7SpdfloorRate)
        Me.gbx70013.Controls.Add(Me.lblN7CrntCeilRate)
        Me.gbx70013.Controls.Add(Me.lblN7RuntimeSet)
        Me.gbx70013.Controls.Add(Me.lblN7OptDmg)
        Me.gbx70013.Location = New System.Drawing.Point(825, 0)
        Me.gbx70013.Name = "gbx70013"
        Me.gbx70013.Size = New System.Drawing.Size(71, 532)
        Me.gbx70013.TabIndex = 13
        Me.gbx70013.TabStop = False
        Me.gbx70013.Text = "?70013"
        '
        'lblN7SpdfloorTime
        '
        Me.lblN7SpdfloorTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7SpdfloorTime.Location = New System.Drawing.Point(10, 320)
        Me.lblN7SpdfloorTime.Name = "lblN7SpdfloorTime"
        Me.lblN7SpdfloorTime.Size = New System.Drawing.Size(50, 20)
        Me.lblN7SpdfloorTime.TabIndex = 21
        Me.lblN7SpdfloorTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7CrntCeilTime
        '
        Me.lblN7CrntCeilTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7CrntCeilTime.Location = New System.Drawing.Point(10, 280)
        Me.lblN7CrntCeilTime.Name = "lblN7CrntCeilTime"
        Me.lblN7CrntCeilTime.Size = New System.Drawing.Size(50, 20)
        Me.lblN7CrntCeilTime.TabIndex = 20
        Me.lblN7CrntCeilTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7Warn1
        '
        Me.lblN7Warn1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7Warn1.Location = New System.Drawing.Point(10, 500)
        Me.lblN7Warn1.Name = "lblN7Warn1"
        Me.lblN7Warn1.Size = New System.Drawing.Size(50, 20)
        Me.lblN7Warn1.TabIndex = 19
        Me.lblN7Warn1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7Warn0
        '
        Me.lblN7Warn0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7Warn0.Location = New System.Drawing.Point(10, 480)
        Me.lblN7Warn0.Name = "lblN7Warn0"
        Me.lblN7Warn0.Size = New System.Drawing.Size(50, 20)
        Me.lblN7Warn0.TabIndex = 18
        Me.lblN7Warn0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7SpdfloorRate
        '
        Me.lblN7SpdfloorRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7SpdfloorRate.Location = New System.Drawing.Point(10, 300)
        Me.lblN7SpdfloorRate.Name = "lblN7SpdfloorRate"
        Me.lblN7SpdfloorRate.Size = New System.Drawing.Size(50, 20)
        Me.lblN7SpdfloorRate.TabIndex = 17
        Me.lblN7SpdfloorRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7CrntCeilRate
        '
        Me.lblN7CrntCeilRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7CrntCeilRate.Location = New System.Drawing.Point(10, 260)
        Me.lblN7CrntCeilRate.Name = "lblN7CrntCeilRate"
        Me.lblN7CrntCeilRate.Size = New System.Drawing.Size(50, 20)
        Me.lblN7CrntCeilRate.TabIndex = 16
        Me.lblN7CrntCeilRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7RuntimeSet
        '
        Me.lblN7RuntimeSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7RuntimeSet.Location = New System.Drawing.Point(10, 200)
        Me.lblN7RuntimeSet.Name = "lblN7RuntimeSet"
        Me.lblN7RuntimeSet.Size = New System.Drawing.Size(50, 20)
        Me.lblN7RuntimeSet.TabIndex = 13
        Me.lblN7RuntimeSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN7OptDmg
        '
        Me.lblN7OptDmg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN7OptDmg.Location = New System.Drawing.Point(10, 140)
        Me.lblN7OptDmg.Name = "lblN7OptDmg"
        Me.lblN7OptDmg.Size = New System.Drawing.Size(50, 20)
        Me.lblN7OptDmg.TabIndex = 10
        Me.lblN7OptDmg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbx00016
        '
        Me.gbx00016.Controls.Add(Me.lbl00016SpdEep)
        Me.gbx00016.Controls.Add(Me.lbl00016SpdMin)
        Me.gbx00016.Controls.Add(Me.lbl00016SpdMax)
        Me.gbx00016.Controls.Add(Me.lbl00016SpdSet)
        Me.gbx00016.Location = New System.Drawing.Point(755, 0)
        Me.gbx00016.Name = "gbx00016"
        Me.gbx00016.Size = New System.Drawing.Size(71, 532)
        Me.gbx00016.TabIndex = 14
        Me.gbx00016.TabStop = False
        Me.gbx00016.Text = "?00016"
        '
        'lbl00016SpdEep
        '
        Me.lbl00016SpdEep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00016SpdEep.Location = New System.Drawing.Point(10, 509)
        Me.lbl00016SpdEep.Name = "lbl00016SpdEep"
        Me.lbl00016SpdEep.Size = New System.Drawing.Size(50, 20)
        Me.lbl00016SpdEep.TabIndex = 6
        Me.lbl00016SpdEep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00016SpdMin
        '
        Me.lbl00016SpdMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00016SpdMin.Location = New System.Drawing.Point(10, 400)
        Me.lbl00016SpdMin.Name = "lbl00016SpdMin"
        Me.lbl00016SpdMin.Size = New System.Drawing.Size(50, 20)
        Me.lbl00016SpdMin.TabIndex = 5
        Me.lbl00016SpdMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00016SpdMax
        '
        Me.lbl00016SpdMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00016SpdMax.Location = New System.Drawing.Point(10, 380)
        Me.lbl00016SpdMax.Name = "lbl00016SpdMax"
        Me.lbl00016SpdMax.Size = New System.Drawing.Size(50, 20)
        Me.lbl00016SpdMax.TabIndex = 4
        Me.lbl00016SpdMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00016SpdSet
        '
        Me.lbl00016SpdSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00016SpdSet.Location = New System.Drawing.Point(10, 360)
        Me.lbl00016SpdSet.Name = "lbl00016SpdSet"
        Me.lbl00016SpdSet.Size = New System.Drawing.Size(50, 20)
        Me.lbl00016SpdSet.TabIndex = 3
        Me.lbl00016SpdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbx00014
        '
        Me.gbx00014.Controls.Add(Me.lbl00014SpdCrnt)
        Me.gbx00014.Controls.Add(Me.lbl00014SpdOpt)
        Me.gbx00014.Controls.Add(Me.lbl00014SpdSet)
        Me.gbx00014.Location = New System.Drawing.Point(685, 0)
        Me.gbx00014.Name = "gbx00014"
        Me.gbx00014.Size = New System.Drawing.Size(71, 532)
        Me.gbx00014.TabIndex = 15
        Me.gbx00014.TabStop = False
        Me.gbx00014.Text = "?00014"
        '
        'lbl00014SpdCrnt
        '
        Me.lbl00014SpdCrnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00014SpdCrnt.Location = New System.Drawing.Point(10, 507)
        Me.lbl00014SpdCrnt.Name = "lbl00014SpdCrnt"
        Me.lbl00014SpdCrnt.Size = New System.Drawing.Size(50, 20)
        Me.lbl00014SpdCrnt.TabIndex = 5
        Me.lbl00014SpdCrnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00014SpdOpt
        '
        Me.lbl00014SpdOpt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00014SpdOpt.Location = New System.Drawing.Point(10, 487)
        Me.lbl00014SpdOpt.Name = "lbl00014SpdOpt"
        Me.lbl00014SpdOpt.Size = New System.Drawing.Size(50, 20)
        Me.lbl00014SpdOpt.TabIndex = 4
        Me.lbl00014SpdOpt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00014SpdSet
        '
        Me.lbl00014SpdSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00014SpdSet.Location = New System.Drawing.Point(10, 360)
        Me.lbl00014SpdSet.Name = "lbl00014SpdSet"
        Me.lbl00014SpdSet.Size = New System.Drawing.Size(50, 20)
        Me.lbl00014SpdSet.TabIndex = 3
        Me.lbl00014SpdSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl00011TmsRem
        '
        Me.lbl00011TmsRem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl00011TmsRem.Location = New System.Drawing.Point(10, 507)
        Me.lbl00011TmsRem.Name = "lbl00011TmsRem"
        Me.lbl00011TmsRem.Size = New System.Drawing.Size(50, 20)
        Me.lbl00011TmsRem.TabIndex = 7
        Me.lbl00011TmsRem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm89DebugParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1194, 572)
        Me.Controls.Add(Me.gbx00014)
        Me.Controls.Add(Me.gbx00016)
        Me.Controls.Add(Me.gbx70013)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbx00011)
        Me.Controls.Add(Me.gbx00010)
        Me.Controls.Add(Me.gbxSy)
        Me.Controls.Add(Me.gbxH)
        Me.Controls.Add(Me.gbxF)
        Me.Controls.Add(Me.gbxD)
        Me.Controls.Add(Me.pnlItem)
        Me.Controls.Add(Me.gbxG)
        Me.Controls.Add(Me.gbxA)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89DebugParam"
        Me.Text = "Debug Param"
        Me.gbxA.ResumeLayout(False)
        Me.gbxG.ResumeLayout(False)
        Me.pnlItem.ResumeLayout(False)
        Me.pnlItem.PerformLayout()
        Me.gbxD.ResumeLayout(False)
        Me.gbxF.ResumeLayout(False)
        Me.gbxH.ResumeLayout(False)
        Me.gbxSy.ResumeLayout(False)
        Me.gbx00010.ResumeLayout(False)
        Me.gbx00011.ResumeLayout(False)
        Me.gbx70013.ResumeLayout(False)
        Me.gbx00016.ResumeLayout(False)
        Me.gbx00014.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxA As System.Windows.Forms.GroupBox
    Friend WithEvents lblAOptInh As System.Windows.Forms.Label
    Friend WithEvents lblAOpPort As System.Windows.Forms.Label
    Friend WithEvents lblAOptTms As System.Windows.Forms.Label
    Friend WithEvents lblAOptVent As System.Windows.Forms.Label
    Friend WithEvents lblASpdSet As System.Windows.Forms.Label
    Friend WithEvents lblASpdMax As System.Windows.Forms.Label
    Friend WithEvents gbxG As System.Windows.Forms.GroupBox
    Friend WithEvents lblGOptInh As System.Windows.Forms.Label
    Friend WithEvents lblGOpPort As System.Windows.Forms.Label
    Friend WithEvents lblGOptTms As System.Windows.Forms.Label
    Friend WithEvents lblGOptVent As System.Windows.Forms.Label
    Friend WithEvents lblGSpdSet As System.Windows.Forms.Label
    Friend WithEvents lblGSpdMax As System.Windows.Forms.Label
    Friend WithEvents lblItemSpdMax As System.Windows.Forms.Label
    Friend WithEvents pnlItem As System.Windows.Forms.Panel
    Friend WithEvents lblItemOptInh As System.Windows.Forms.Label
    Friend WithEvents lblItemOptTms As System.Windows.Forms.Label
    Friend WithEvents lblItemOptVent As System.Windows.Forms.Label
    Friend WithEvents lblItemOpPort As System.Windows.Forms.Label
    Friend WithEvents lblItemSpdSet As System.Windows.Forms.Label
    Friend WithEvents gbxD As System.Windows.Forms.GroupBox
    Friend WithEvents lblDTmsSet As System.Windows.Forms.Label
    Friend WithEvents lblDSpdSet As System.Windows.Forms.Label
    Friend WithEvents gbxF As System.Windows.Forms.GroupBox
    Friend WithEvents lblFOptInh As System.Windows.Forms.Label
    Friend WithEvents lblFOpPort As System.Windows.Forms.Label
    Friend WithEvents lblFOptTms As System.Windows.Forms.Label
    Friend WithEvents lblFOptVent As System.Windows.Forms.Label
    Friend WithEvents lblItemTmsSet As System.Windows.Forms.Label
    Friend WithEvents gbxH As System.Windows.Forms.GroupBox
    Friend WithEvents lblHSpdSet As System.Windows.Forms.Label
    Friend WithEvents gbxSy As System.Windows.Forms.GroupBox
    Friend WithEvents lblSyOptInh As System.Windows.Forms.Label
    Friend WithEvents lblSyOpPort As System.Windows.Forms.Label
    Friend WithEvents lblSyOptTms As System.Windows.Forms.Label
    Friend WithEvents lblSyOptVent As System.Windows.Forms.Label
    Friend WithEvents lblItem1stOpt As System.Windows.Forms.Label
    Friend WithEvents lblItemOptDmg As System.Windows.Forms.Label
    Friend WithEvents lblItemOptFan As System.Windows.Forms.Label
    Friend WithEvents lblItemVentTime As System.Windows.Forms.Label
    Friend WithEvents lblItemTimeout As System.Windows.Forms.Label
    Friend WithEvents lblItemSpdfloorRate As System.Windows.Forms.Label
    Friend WithEvents lblItemCrntCeilRate As System.Windows.Forms.Label
    Friend WithEvents lblItemOptOverload As System.Windows.Forms.Label
    Friend WithEvents lblItemOptImb As System.Windows.Forms.Label
    Friend WithEvents lblItemRuntimeSet As System.Windows.Forms.Label
    Friend WithEvents lblItemOptRuntime As System.Windows.Forms.Label
    Friend WithEvents lblSyTimeout As System.Windows.Forms.Label
    Friend WithEvents lblSySpdfloorRate As System.Windows.Forms.Label
    Friend WithEvents lblSyCrntCeilRate As System.Windows.Forms.Label
    Friend WithEvents lblSyOptOverload As System.Windows.Forms.Label
    Friend WithEvents lblSyOptImb As System.Windows.Forms.Label
    Friend WithEvents lblSyRuntimeSet As System.Windows.Forms.Label
    Friend WithEvents lblSyOptRuntime As System.Windows.Forms.Label
    Friend WithEvents lblSy1stOpt As System.Windows.Forms.Label
    Friend WithEvents lblSyOptDmg As System.Windows.Forms.Label
    Friend WithEvents lblSyOptFan As System.Windows.Forms.Label
    Friend WithEvents lblSyVentTime As System.Windows.Forms.Label
    Friend WithEvents gbx00010 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl00010SpdSet As System.Windows.Forms.Label
    Friend WithEvents lbl00010SpdMax As System.Windows.Forms.Label
    Friend WithEvents lblItemSpdMin As System.Windows.Forms.Label
    Friend WithEvents lbl00010SpdMin As System.Windows.Forms.Label
    Friend WithEvents lblItemTmsMin As System.Windows.Forms.Label
    Friend WithEvents lblItemTmsMax As System.Windows.Forms.Label
    Friend WithEvents gbx00011 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl00011TmsSet As System.Windows.Forms.Label
    Friend WithEvents lbl00011TmsMin As System.Windows.Forms.Label
    Friend WithEvents lbl00011TmsMax As System.Windows.Forms.Label
    Friend WithEvents lbl00011OptTms As System.Windows.Forms.Label
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents gbx70013 As System.Windows.Forms.GroupBox
    Friend WithEvents lblN7Warn0 As System.Windows.Forms.Label
    Friend WithEvents lblN7SpdfloorRate As System.Windows.Forms.Label
    Friend WithEvents lblN7CrntCeilRate As System.Windows.Forms.Label
    Friend WithEvents lblN7RuntimeSet As System.Windows.Forms.Label
    Friend WithEvents lblN7OptDmg As System.Windows.Forms.Label
    Friend WithEvents lblN7Warn1 As System.Windows.Forms.Label
    Friend WithEvents lblN7CrntCeilTime As System.Windows.Forms.Label
    Friend WithEvents lblItemCrntCeilTime As System.Windows.Forms.Label
    Friend WithEvents lblN7SpdfloorTime As System.Windows.Forms.Label
    Friend WithEvents lblItemSpdfloorTime As System.Windows.Forms.Label
    Friend WithEvents gbx00016 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl00016SpdEep As System.Windows.Forms.Label
    Friend WithEvents lbl00016SpdMin As System.Windows.Forms.Label
    Friend WithEvents lbl00016SpdMax As System.Windows.Forms.Label
    Friend WithEvents lbl00016SpdSet As System.Windows.Forms.Label
    Friend WithEvents gbx00014 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl00014SpdCrnt As System.Windows.Forms.Label
    Friend WithEvents lbl00014SpdOpt As System.Windows.Forms.Label
    Friend WithEvents lbl00014SpdSet As System.Windows.Forms.Label
    Friend WithEvents lbl00011TmsRem As System.Windows.Forms.Label
End Class

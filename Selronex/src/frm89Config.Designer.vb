<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89Config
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
        Me.gbxCom = New System.Windows.Forms.GroupBox()
        Me.chkBaudRateSwitch = New System.Windows.Forms.CheckBox()
        Me.cboComBaudRateSwitch = New System.Windows.Forms.ComboBox()
        Me.gbxComOther = New System.Windows.Forms.GroupBox()
        Me.cboComRs485Id = New System.Windows.Forms.ComboBox()
        Me.lblItemComRs485Id = New System.Windows.Forms.Label()
        Me.lblItemComParity = New System.Windows.Forms.Label()
        Me.cboComDataBits = New System.Windows.Forms.ComboBox()
        Me.lblItemComDataBits = New System.Windows.Forms.Label()
        Me.cboComParity = New System.Windows.Forms.ComboBox()
        Me.lblItemComStopBits = New System.Windows.Forms.Label()
        Me.cboComStopBits = New System.Windows.Forms.ComboBox()
        Me.cboComBaudRateBase = New System.Windows.Forms.ComboBox()
        Me.lblItemBaudRate = New System.Windows.Forms.Label()
        Me.cboComName = New System.Windows.Forms.ComboBox()
        Me.lblItemComName = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.gbxSck = New System.Windows.Forms.GroupBox()
        Me.txtSckPort = New System.Windows.Forms.TextBox()
        Me.lblItemSckPort = New System.Windows.Forms.Label()
        Me.txtSckAddr = New System.Windows.Forms.TextBox()
        Me.lblItemSckAddr = New System.Windows.Forms.Label()
        Me.rbtDevSck = New System.Windows.Forms.RadioButton()
        Me.rbtDevCom = New System.Windows.Forms.RadioButton()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.gbxCom.SuspendLayout()
        Me.gbxComOther.SuspendLayout()
        Me.gbxSck.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxCom
        '
        Me.gbxCom.Controls.Add(Me.chkBaudRateSwitch)
        Me.gbxCom.Controls.Add(Me.cboComBaudRateSwitch)
        Me.gbxCom.Controls.Add(Me.gbxComOther)
        Me.gbxCom.Controls.Add(Me.cboComBaudRateBase)
        Me.gbxCom.Controls.Add(Me.lblItemBaudRate)
        Me.gbxCom.Controls.Add(Me.cboComName)
        Me.gbxCom.Controls.Add(Me.lblItemComName)
        Me.gbxCom.Location = New System.Drawing.Point(10, 10)
        Me.gbxCom.Name = "gbxCom"
        Me.gbxCom.Size = New System.Drawing.Size(230, 315)
        Me.gbxCom.TabIndex = 2
        Me.gbxCom.TabStop = False
        '
        'chkBaudRateSwitch
        '
        Me.chkBaudRateSwitch.AutoSize = True
        Me.chkBaudRateSwitch.Location = New System.Drawing.Point(105, 90)
        Me.chkBaudRateSwitch.Name = "chkBaudRateSwitch"
        Me.chkBaudRateSwitch.Size = New System.Drawing.Size(101, 19)
        Me.chkBaudRateSwitch.TabIndex = 0
        Me.chkBaudRateSwitch.Text = "&Switch Option"
        Me.chkBaudRateSwitch.UseVisualStyleBackColor = True
        '
        'cboComBaudRateSwitch
        '
        Me.cboComBaudRateSwitch.FormattingEnabled = True
        Me.cboComBaudRateSwitch.Location = New System.Drawing.Point(130, 110)
        Me.cboComBaudRateSwitch.Name = "cboComBaudRateSwitch"
        Me.cboComBaudRateSwitch.Size = New System.Drawing.Size(75, 23)
        Me.cboComBaudRateSwitch.TabIndex = 2
        '
        'gbxComOther
        '
        Me.gbxComOther.Controls.Add(Me.cboComRs485Id)
        Me.gbxComOther.Controls.Add(Me.lblItemComRs485Id)
        Me.gbxComOther.Controls.Add(Me.lblItemComParity)
        Me.gbxComOther.Controls.Add(Me.cboComDataBits)
        Me.gbxComOther.Controls.Add(Me.lblItemComDataBits)
        Me.gbxComOther.Controls.Add(Me.cboComParity)
        Me.gbxComOther.Controls.Add(Me.lblItemComStopBits)
        Me.gbxComOther.Controls.Add(Me.cboComStopBits)
        Me.gbxComOther.Location = New System.Drawing.Point(10, 150)
        Me.gbxComOther.Name = "gbxComOther"
        Me.gbxComOther.Size = New System.Drawing.Size(210, 150)
        Me.gbxComOther.TabIndex = 12
        Me.gbxComOther.TabStop = False
        Me.gbxComOther.Text = "Others"
        '
        'cboComRs485Id
        '
        Me.cboComRs485Id.FormattingEnabled = True
        Me.cboComRs485Id.Location = New System.Drawing.Point(120, 115)
        Me.cboComRs485Id.Name = "cboComRs485Id"
        Me.cboComRs485Id.Size = New System.Drawing.Size(75, 23)
        Me.cboComRs485Id.TabIndex = 16
        '
        'lblItemComRs485Id
        '
        Me.lblItemComRs485Id.AutoSize = True
        Me.lblItemComRs485Id.Location = New System.Drawing.Point(10, 118)
        Me.lblItemComRs485Id.Name = "lblItemComRs485Id"
        Me.lblItemComRs485Id.Size = New System.Drawing.Size(52, 15)
        Me.lblItemComRs485Id.TabIndex = 15
        Me.lblItemComRs485Id.Text = "RS485 ID"
        '
        'lblItemComParity
        '
        Me.lblItemComParity.AutoSize = True
        Me.lblItemComParity.Location = New System.Drawing.Point(10, 88)
        Me.lblItemComParity.Name = "lblItemComParity"
        Me.lblItemComParity.Size = New System.Drawing.Size(37, 15)
        Me.lblItemComParity.TabIndex = 13
        Me.lblItemComParity.Text = "Parity"
        '
        'cboComDataBits
        '
        Me.cboComDataBits.FormattingEnabled = True
        Me.cboComDataBits.Location = New System.Drawing.Point(120, 25)
        Me.cboComDataBits.Name = "cboComDataBits"
        Me.cboComDataBits.Size = New System.Drawing.Size(75, 23)
        Me.cboComDataBits.TabIndex = 8
        '
        'lblItemComDataBits
        '
        Me.lblItemComDataBits.AutoSize = True
        Me.lblItemComDataBits.Location = New System.Drawing.Point(10, 28)
        Me.lblItemComDataBits.Name = "lblItemComDataBits"
        Me.lblItemComDataBits.Size = New System.Drawing.Size(83, 15)
        Me.lblItemComDataBits.TabIndex = 11
        Me.lblItemComDataBits.Text = "Data Bits [bits]"
        '
        'cboComParity
        '
        Me.cboComParity.FormattingEnabled = True
        Me.cboComParity.Location = New System.Drawing.Point(120, 85)
        Me.cboComParity.Name = "cboComParity"
        Me.cboComParity.Size = New System.Drawing.Size(75, 23)
        Me.cboComParity.TabIndex = 10
        '
        'lblItemComStopBits
        '
        Me.lblItemComStopBits.AutoSize = True
        Me.lblItemComStopBits.Location = New System.Drawing.Point(10, 58)
        Me.lblItemComStopBits.Name = "lblItemComStopBits"
        Me.lblItemComStopBits.Size = New System.Drawing.Size(83, 15)
        Me.lblItemComStopBits.TabIndex = 12
        Me.lblItemComStopBits.Text = "Stop Bits [bits]"
        '
        'cboComStopBits
        '
        Me.cboComStopBits.FormattingEnabled = True
        Me.cboComStopBits.Location = New System.Drawing.Point(120, 55)
        Me.cboComStopBits.Name = "cboComStopBits"
        Me.cboComStopBits.Size = New System.Drawing.Size(75, 23)
        Me.cboComStopBits.TabIndex = 9
        '
        'cboComBaudRateBase
        '
        Me.cboComBaudRateBase.FormattingEnabled = True
        Me.cboComBaudRateBase.Location = New System.Drawing.Point(130, 55)
        Me.cboComBaudRateBase.Name = "cboComBaudRateBase"
        Me.cboComBaudRateBase.Size = New System.Drawing.Size(75, 23)
        Me.cboComBaudRateBase.TabIndex = 4
        '
        'lblItemBaudRate
        '
        Me.lblItemBaudRate.AutoSize = True
        Me.lblItemBaudRate.Location = New System.Drawing.Point(20, 58)
        Me.lblItemBaudRate.Name = "lblItemBaudRate"
        Me.lblItemBaudRate.Size = New System.Drawing.Size(90, 15)
        Me.lblItemBaudRate.TabIndex = 3
        Me.lblItemBaudRate.Text = "Baud Rate [bps]"
        '
        'cboComName
        '
        Me.cboComName.FormattingEnabled = True
        Me.cboComName.Location = New System.Drawing.Point(130, 25)
        Me.cboComName.Name = "cboComName"
        Me.cboComName.Size = New System.Drawing.Size(75, 23)
        Me.cboComName.TabIndex = 1
        '
        'lblItemComName
        '
        Me.lblItemComName.AutoSize = True
        Me.lblItemComName.Location = New System.Drawing.Point(20, 28)
        Me.lblItemComName.Name = "lblItemComName"
        Me.lblItemComName.Size = New System.Drawing.Size(64, 15)
        Me.lblItemComName.TabIndex = 0
        Me.lblItemComName.Text = "Port Name"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(100, 0)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(65, 30)
        Me.btnApply.TabIndex = 6
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(165, 0)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(65, 30)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "&Cancel"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'gbxSck
        '
        Me.gbxSck.Controls.Add(Me.txtSckPort)
        Me.gbxSck.Controls.Add(Me.lblItemSckPort)
        Me.gbxSck.Controls.Add(Me.txtSckAddr)
        Me.gbxSck.Controls.Add(Me.lblItemSckAddr)
        Me.gbxSck.Location = New System.Drawing.Point(250, 10)
        Me.gbxSck.Name = "gbxSck"
        Me.gbxSck.Size = New System.Drawing.Size(230, 95)
        Me.gbxSck.TabIndex = 4
        Me.gbxSck.TabStop = False
        '
        'txtSckPort
        '
        Me.txtSckPort.Location = New System.Drawing.Point(115, 55)
        Me.txtSckPort.Name = "txtSckPort"
        Me.txtSckPort.Size = New System.Drawing.Size(100, 23)
        Me.txtSckPort.TabIndex = 3
        '
        'lblItemSckPort
        '
        Me.lblItemSckPort.AutoSize = True
        Me.lblItemSckPort.Location = New System.Drawing.Point(20, 58)
        Me.lblItemSckPort.Name = "lblItemSckPort"
        Me.lblItemSckPort.Size = New System.Drawing.Size(76, 15)
        Me.lblItemSckPort.TabIndex = 2
        Me.lblItemSckPort.Text = "Port Number"
        '
        'txtSckAddr
        '
        Me.txtSckAddr.Location = New System.Drawing.Point(115, 25)
        Me.txtSckAddr.Name = "txtSckAddr"
        Me.txtSckAddr.Size = New System.Drawing.Size(100, 23)
        Me.txtSckAddr.TabIndex = 1
        '
        'lblItemSckAddr
        '
        Me.lblItemSckAddr.AutoSize = True
        Me.lblItemSckAddr.Location = New System.Drawing.Point(20, 28)
        Me.lblItemSckAddr.Name = "lblItemSckAddr"
        Me.lblItemSckAddr.Size = New System.Drawing.Size(62, 15)
        Me.lblItemSckAddr.TabIndex = 0
        Me.lblItemSckAddr.Text = "IP Address"
        '
        'rbtDevSck
        '
        Me.rbtDevSck.AutoSize = True
        Me.rbtDevSck.Location = New System.Drawing.Point(260, 10)
        Me.rbtDevSck.Name = "rbtDevSck"
        Me.rbtDevSck.Size = New System.Drawing.Size(62, 19)
        Me.rbtDevSck.TabIndex = 3
        Me.rbtDevSck.TabStop = True
        Me.rbtDevSck.Text = "&TCP/IP"
        Me.rbtDevSck.UseVisualStyleBackColor = True
        '
        'rbtDevCom
        '
        Me.rbtDevCom.AutoSize = True
        Me.rbtDevCom.Location = New System.Drawing.Point(20, 10)
        Me.rbtDevCom.Name = "rbtDevCom"
        Me.rbtDevCom.Size = New System.Drawing.Size(78, 19)
        Me.rbtDevCom.TabIndex = 1
        Me.rbtDevCom.TabStop = True
        Me.rbtDevCom.Text = "COM &Port"
        Me.rbtDevCom.UseVisualStyleBackColor = True
        '
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 350)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(494, 22)
        Me.stsInfo.TabIndex = 7
        Me.stsInfo.Text = "StatusStrip1"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(0, 0)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(65, 30)
        Me.btnTest.TabIndex = 9
        Me.btnTest.Text = "&Test"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnTest)
        Me.pnlButtons.Controls.Add(Me.btnApply)
        Me.pnlButtons.Controls.Add(Me.btnQuit)
        Me.pnlButtons.Location = New System.Drawing.Point(250, 295)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(231, 31)
        Me.pnlButtons.TabIndex = 10
        '
        'frm89Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 372)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.rbtDevCom)
        Me.Controls.Add(Me.rbtDevSck)
        Me.Controls.Add(Me.gbxCom)
        Me.Controls.Add(Me.gbxSck)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frm89Config"
        Me.gbxCom.ResumeLayout(False)
        Me.gbxCom.PerformLayout()
        Me.gbxComOther.ResumeLayout(False)
        Me.gbxComOther.PerformLayout()
        Me.gbxSck.ResumeLayout(False)
        Me.gbxSck.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxCom As System.Windows.Forms.GroupBox
    Friend WithEvents cboComBaudRateBase As System.Windows.Forms.ComboBox
    Friend WithEvents cboComName As System.Windows.Forms.ComboBox
    Friend WithEvents lblItemBaudRate As System.Windows.Forms.Label
    Friend WithEvents lblItemComName As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents gbxSck As System.Windows.Forms.GroupBox
    Friend WithEvents rbtDevCom As System.Windows.Forms.RadioButton
    Friend WithEvents rbtDevSck As System.Windows.Forms.RadioButton
    Friend WithEvents lblItemSckPort As System.Windows.Forms.Label
    Friend WithEvents txtSckPort As System.Windows.Forms.TextBox
    Friend WithEvents txtSckAddr As System.Windows.Forms.TextBox
    Friend WithEvents lblItemSckAddr As System.Windows.Forms.Label
    Friend WithEvents chkBaudRateSwitch As System.Windows.Forms.CheckBox
    Friend WithEvents cboComBaudRateSwitch As System.Windows.Forms.ComboBox
    Friend WithEvents cboComParity As System.Windows.Forms.ComboBox
    Friend WithEvents cboComStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboComDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents lblItemComParity As System.Windows.Forms.Label
    Friend WithEvents lblItemComStopBits As System.Windows.Forms.Label
    Friend WithEvents lblItemComDataBits As System.Windows.Forms.Label
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents gbxComOther As System.Windows.Forms.GroupBox
    Friend WithEvents cboComRs485Id As System.Windows.Forms.ComboBox
    Friend WithEvents lblItemComRs485Id As System.Windows.Forms.Label
End Class

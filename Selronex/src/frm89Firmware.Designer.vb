<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89Firmware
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
        Me.gbxFw05 = New System.Windows.Forms.GroupBox()
        Me.lblItemFile05 = New System.Windows.Forms.Label()
        Me.btnFile05 = New System.Windows.Forms.Button()
        Me.txtFile05 = New System.Windows.Forms.TextBox()
        Me.rbtFw05 = New System.Windows.Forms.RadioButton()
        Me.rbtFw01 = New System.Windows.Forms.RadioButton()
        Me.rbtFw03 = New System.Windows.Forms.RadioButton()
        Me.gbxFw03 = New System.Windows.Forms.GroupBox()
        Me.lblItemFile04 = New System.Windows.Forms.Label()
        Me.btnFile04 = New System.Windows.Forms.Button()
        Me.txtFile04 = New System.Windows.Forms.TextBox()
        Me.lblRmk03 = New System.Windows.Forms.Label()
        Me.lblItemFile03 = New System.Windows.Forms.Label()
        Me.btnFile03 = New System.Windows.Forms.Button()
        Me.txtFile03 = New System.Windows.Forms.TextBox()
        Me.gbxFw01 = New System.Windows.Forms.GroupBox()
        Me.btnFile02 = New System.Windows.Forms.Button()
        Me.txtFile02 = New System.Windows.Forms.TextBox()
        Me.lblItemFile02 = New System.Windows.Forms.Label()
        Me.btnFile01 = New System.Windows.Forms.Button()
        Me.txtFile01 = New System.Windows.Forms.TextBox()
        Me.lblItemFile01 = New System.Windows.Forms.Label()
        Me.lblRmk01 = New System.Windows.Forms.Label()
        Me.btnTrans = New System.Windows.Forms.Button()
        Me.rbtFw00 = New System.Windows.Forms.RadioButton()
        Me.gbxFw00 = New System.Windows.Forms.GroupBox()
        Me.btnFile00 = New System.Windows.Forms.Button()
        Me.txtFile00 = New System.Windows.Forms.TextBox()
        Me.lblItemFile00 = New System.Windows.Forms.Label()
        Me.chkSpv = New System.Windows.Forms.CheckBox()
        Me.lblRmk00 = New System.Windows.Forms.Label()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.pnlFw = New System.Windows.Forms.Panel()
        Me.pnlConf = New System.Windows.Forms.Panel()
        Me.ppgConf = New System.Windows.Forms.PropertyGrid()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.chkDpu = New System.Windows.Forms.CheckBox()
        Me.gbxFw05.SuspendLayout()
        Me.gbxFw03.SuspendLayout()
        Me.gbxFw01.SuspendLayout()
        Me.gbxFw00.SuspendLayout()
        Me.pnlFw.SuspendLayout()
        Me.pnlConf.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxFw05
        '
        Me.gbxFw05.Controls.Add(Me.lblItemFile05)
        Me.gbxFw05.Controls.Add(Me.btnFile05)
        Me.gbxFw05.Controls.Add(Me.txtFile05)
        Me.gbxFw05.Location = New System.Drawing.Point(10, 330)
        Me.gbxFw05.Name = "gbxFw05"
        Me.gbxFw05.Size = New System.Drawing.Size(670, 70)
        Me.gbxFw05.TabIndex = 6
        Me.gbxFw05.TabStop = False
        '
        'lblItemFile05
        '
        Me.lblItemFile05.AutoSize = True
        Me.lblItemFile05.BackColor = System.Drawing.SystemColors.Control
        Me.lblItemFile05.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblItemFile05.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblItemFile05.Location = New System.Drawing.Point(10, 30)
        Me.lblItemFile05.Name = "lblItemFile05"
        Me.lblItemFile05.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblItemFile05.Size = New System.Drawing.Size(28, 15)
        Me.lblItemFile05.TabIndex = 0
        Me.lblItemFile05.Text = "File:"
        '
        'btnFile05
        '
        Me.btnFile05.Location = New System.Drawing.Point(625, 30)
        Me.btnFile05.Name = "btnFile05"
        Me.btnFile05.Size = New System.Drawing.Size(30, 23)
        Me.btnFile05.TabIndex = 2
        Me.btnFile05.Text = "..."
        Me.btnFile05.UseVisualStyleBackColor = True
        '
        'txtFile05
        '
        Me.txtFile05.Location = New System.Drawing.Point(90, 30)
        Me.txtFile05.Name = "txtFile05"
        Me.txtFile05.Size = New System.Drawing.Size(530, 23)
        Me.txtFile05.TabIndex = 1
        '
        'rbtFw05
        '
        Me.rbtFw05.AutoSize = True
        Me.rbtFw05.Location = New System.Drawing.Point(20, 330)
        Me.rbtFw05.Name = "rbtFw05"
        Me.rbtFw05.Size = New System.Drawing.Size(114, 19)
        Me.rbtFw05.TabIndex = 7
        Me.rbtFw05.TabStop = True
        Me.rbtFw05.Text = "DT (&Display Unit)"
        Me.rbtFw05.UseVisualStyleBackColor = True
        '
        'rbtFw01
        '
        Me.rbtFw01.AutoSize = True
        Me.rbtFw01.Location = New System.Drawing.Point(20, 110)
        Me.rbtFw01.Name = "rbtFw01"
        Me.rbtFw01.Size = New System.Drawing.Size(92, 19)
        Me.rbtFw01.TabIndex = 3
        Me.rbtFw01.TabStop = True
        Me.rbtFw01.Text = "&Motor Driver"
        Me.rbtFw01.UseVisualStyleBackColor = True
        '
        'rbtFw03
        '
        Me.rbtFw03.AutoSize = True
        Me.rbtFw03.Location = New System.Drawing.Point(20, 220)
        Me.rbtFw03.Name = "rbtFw03"
        Me.rbtFw03.Size = New System.Drawing.Size(175, 19)
        Me.rbtFw03.TabIndex = 5
        Me.rbtFw03.TabStop = True
        Me.rbtFw03.Text = "&AMB Control (BC: DP && MP)"
        Me.rbtFw03.UseVisualStyleBackColor = True
        '
        'gbxFw03
        '
        Me.gbxFw03.Controls.Add(Me.lblItemFile04)
        Me.gbxFw03.Controls.Add(Me.btnFile04)
        Me.gbxFw03.Controls.Add(Me.txtFile04)
        Me.gbxFw03.Controls.Add(Me.lblRmk03)
        Me.gbxFw03.Controls.Add(Me.lblItemFile03)
        Me.gbxFw03.Controls.Add(Me.btnFile03)
        Me.gbxFw03.Controls.Add(Me.txtFile03)
        Me.gbxFw03.Location = New System.Drawing.Point(10, 220)
        Me.gbxFw03.Name = "gbxFw03"
        Me.gbxFw03.Size = New System.Drawing.Size(670, 95)
        Me.gbxFw03.TabIndex = 4
        Me.gbxFw03.TabStop = False
        '
        'lblItemFile04
        '
        Me.lblItemFile04.AutoSize = True
        Me.lblItemFile04.Location = New System.Drawing.Point(10, 55)
        Me.lblItemFile04.Name = "lblItemFile04"
        Me.lblItemFile04.Size = New System.Drawing.Size(71, 15)
        Me.lblItemFile04.TabIndex = 4
        Me.lblItemFile04.Text = "Application:"
        '
        'btnFile04
        '
        Me.btnFile04.Location = New System.Drawing.Point(625, 55)
        Me.btnFile04.Name = "btnFile04"
        Me.btnFile04.Size = New System.Drawing.Size(30, 23)
        Me.btnFile04.TabIndex = 6
        Me.btnFile04.Text = "..."
        Me.btnFile04.UseVisualStyleBackColor = True
        '
        'txtFile04
        '
        Me.txtFile04.Location = New System.Drawing.Point(90, 55)
        Me.txtFile04.Name = "txtFile04"
        Me.txtFile04.Size = New System.Drawing.Size(530, 23)
        Me.txtFile04.TabIndex = 5
        '
        'lblRmk03
        '
        Me.lblRmk03.AutoSize = True
        Me.lblRmk03.Location = New System.Drawing.Point(480, 0)
        Me.lblRmk03.Name = "lblRmk03"
        Me.lblRmk03.Size = New System.Drawing.Size(168, 15)
        Me.lblRmk03.TabIndex = 0
        Me.lblRmk03.Text = " Available Only ""X5 STP-LINK"" "
        '
        'lblItemFile03
        '
        Me.lblItemFile03.AutoSize = True
        Me.lblItemFile03.Location = New System.Drawing.Point(10, 30)
        Me.lblItemFile03.Name = "lblItemFile03"
        Me.lblItemFile03.Size = New System.Drawing.Size(46, 15)
        Me.lblItemFile03.TabIndex = 1
        Me.lblItemFile03.Text = "Loader:"
        '
        'btnFile03
        '
        Me.btnFile03.Location = New System.Drawing.Point(625, 30)
        Me.btnFile03.Name = "btnFile03"
        Me.btnFile03.Size = New System.Drawing.Size(30, 23)
        Me.btnFile03.TabIndex = 3
        Me.btnFile03.Text = "..."
        Me.btnFile03.UseVisualStyleBackColor = True
        '
        'txtFile03
        '
        Me.txtFile03.Location = New System.Drawing.Point(90, 30)
        Me.txtFile03.Name = "txtFile03"
        Me.txtFile03.Size = New System.Drawing.Size(530, 23)
        Me.txtFile03.TabIndex = 2
        '
        'gbxFw01
        '
        Me.gbxFw01.Controls.Add(Me.btnFile02)
        Me.gbxFw01.Controls.Add(Me.txtFile02)
        Me.gbxFw01.Controls.Add(Me.lblItemFile02)
        Me.gbxFw01.Controls.Add(Me.btnFile01)
        Me.gbxFw01.Controls.Add(Me.txtFile01)
        Me.gbxFw01.Controls.Add(Me.lblItemFile01)
        Me.gbxFw01.Controls.Add(Me.lblRmk01)
        Me.gbxFw01.Location = New System.Drawing.Point(10, 110)
        Me.gbxFw01.Name = "gbxFw01"
        Me.gbxFw01.Size = New System.Drawing.Size(670, 95)
        Me.gbxFw01.TabIndex = 2
        Me.gbxFw01.TabStop = False
        '
        'btnFile02
        '
        Me.btnFile02.Location = New System.Drawing.Point(625, 55)
        Me.btnFile02.Name = "btnFile02"
        Me.btnFile02.Size = New System.Drawing.Size(30, 23)
        Me.btnFile02.TabIndex = 6
        Me.btnFile02.Text = "..."
        Me.btnFile02.UseVisualStyleBackColor = True
        '
        'txtFile02
        '
        Me.txtFile02.Location = New System.Drawing.Point(90, 55)
        Me.txtFile02.Name = "txtFile02"
        Me.txtFile02.Size = New System.Drawing.Size(530, 23)
        Me.txtFile02.TabIndex = 5
        '
        'lblItemFile02
        '
        Me.lblItemFile02.AutoSize = True
        Me.lblItemFile02.Location = New System.Drawing.Point(10, 55)
        Me.lblItemFile02.Name = "lblItemFile02"
        Me.lblItemFile02.Size = New System.Drawing.Size(71, 15)
        Me.lblItemFile02.TabIndex = 4
        Me.lblItemFile02.Text = "Application:"
        '
        'btnFile01
        '
        Me.btnFile01.Location = New System.Drawing.Point(625, 30)
        Me.btnFile01.Name = "btnFile01"
        Me.btnFile01.Size = New System.Drawing.Size(30, 23)
        Me.btnFile01.TabIndex = 3
        Me.btnFile01.Text = "..."
        Me.btnFile01.UseVisualStyleBackColor = True
        '
        'txtFile01
        '
        Me.txtFile01.Location = New System.Drawing.Point(90, 30)
        Me.txtFile01.Name = "txtFile01"
        Me.txtFile01.Size = New System.Drawing.Size(530, 23)
        Me.txtFile01.TabIndex = 2
        '
        'lblItemFile01
        '
        Me.lblItemFile01.AutoSize = True
        Me.lblItemFile01.Location = New System.Drawing.Point(10, 30)
        Me.lblItemFile01.Name = "lblItemFile01"
        Me.lblItemFile01.Size = New System.Drawing.Size(46, 15)
        Me.lblItemFile01.TabIndex = 1
        Me.lblItemFile01.Text = "Loader:"
        '
        'lblRmk01
        '
        Me.lblRmk01.AutoSize = True
        Me.lblRmk01.Location = New System.Drawing.Point(480, 0)
        Me.lblRmk01.Name = "lblRmk01"
        Me.lblRmk01.Size = New System.Drawing.Size(168, 15)
        Me.lblRmk01.TabIndex = 0
        Me.lblRmk01.Text = " Available Only ""X5 STP-LINK"" "
        '
        'btnTrans
        '
        Me.btnTrans.Location = New System.Drawing.Point(525, 410)
        Me.btnTrans.Name = "btnTrans"
        Me.btnTrans.Size = New System.Drawing.Size(150, 30)
        Me.btnTrans.TabIndex = 8
        Me.btnTrans.Text = "&Transfer"
        Me.btnTrans.UseVisualStyleBackColor = True
        '
        'rbtFw00
        '
        Me.rbtFw00.AutoSize = True
        Me.rbtFw00.Location = New System.Drawing.Point(20, 10)
        Me.rbtFw00.Name = "rbtFw00"
        Me.rbtFw00.Size = New System.Drawing.Size(155, 19)
        Me.rbtFw00.TabIndex = 1
        Me.rbtFw00.TabStop = True
        Me.rbtFw00.Text = "&Supervisor (RS: LD && AP)"
        Me.rbtFw00.UseVisualStyleBackColor = True
        '
        'gbxFw00
        '
        Me.gbxFw00.Controls.Add(Me.btnFile00)
        Me.gbxFw00.Controls.Add(Me.txtFile00)
        Me.gbxFw00.Controls.Add(Me.lblItemFile00)
        Me.gbxFw00.Controls.Add(Me.chkSpv)
        Me.gbxFw00.Controls.Add(Me.lblRmk00)
        Me.gbxFw00.Location = New System.Drawing.Point(10, 10)
        Me.gbxFw00.Name = "gbxFw00"
        Me.gbxFw00.Size = New System.Drawing.Size(670, 85)
        Me.gbxFw00.TabIndex = 0
        Me.gbxFw00.TabStop = False
        '
        'btnFile00
        '
        Me.btnFile00.Location = New System.Drawing.Point(625, 45)
        Me.btnFile00.Name = "btnFile00"
        Me.btnFile00.Size = New System.Drawing.Size(30, 23)
        Me.btnFile00.TabIndex = 4
        Me.btnFile00.Text = "..."
        Me.btnFile00.UseVisualStyleBackColor = True
        '
        'txtFile00
        '
        Me.txtFile00.Location = New System.Drawing.Point(90, 45)
        Me.txtFile00.Name = "txtFile00"
        Me.txtFile00.Size = New System.Drawing.Size(530, 23)
        Me.txtFile00.TabIndex = 2
        '
        'lblItemFile00
        '
        Me.lblItemFile00.AutoSize = True
        Me.lblItemFile00.Location = New System.Drawing.Point(10, 45)
        Me.lblItemFile00.Name = "lblItemFile00"
        Me.lblItemFile00.Size = New System.Drawing.Size(28, 15)
        Me.lblItemFile00.TabIndex = 1
        Me.lblItemFile00.Text = "File:"
        '
        'chkSpv
        '
        Me.chkSpv.AutoSize = True
        Me.chkSpv.Location = New System.Drawing.Point(570, 25)
        Me.chkSpv.Name = "chkSpv"
        Me.chkSpv.Size = New System.Drawing.Size(90, 19)
        Me.chkSpv.TabIndex = 3
        Me.chkSpv.Text = "With Loader"
        Me.chkSpv.UseVisualStyleBackColor = False
        '
        'lblRmk00
        '
        Me.lblRmk00.AutoSize = True
        Me.lblRmk00.Location = New System.Drawing.Point(480, 0)
        Me.lblRmk00.Name = "lblRmk00"
        Me.lblRmk00.Size = New System.Drawing.Size(168, 15)
        Me.lblRmk00.TabIndex = 0
        Me.lblRmk00.Text = " Available Only ""X5 STP-LINK"" "
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stsInfo.Location = New System.Drawing.Point(0, 450)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(694, 22)
        Me.stsInfo.TabIndex = 3
        '
        'pnlFw
        '
        Me.pnlFw.Controls.Add(Me.chkDpu)
        Me.pnlFw.Controls.Add(Me.rbtFw01)
        Me.pnlFw.Controls.Add(Me.rbtFw00)
        Me.pnlFw.Controls.Add(Me.rbtFw05)
        Me.pnlFw.Controls.Add(Me.rbtFw03)
        Me.pnlFw.Controls.Add(Me.gbxFw05)
        Me.pnlFw.Controls.Add(Me.gbxFw00)
        Me.pnlFw.Controls.Add(Me.gbxFw01)
        Me.pnlFw.Controls.Add(Me.gbxFw03)
        Me.pnlFw.Location = New System.Drawing.Point(0, 0)
        Me.pnlFw.Name = "pnlFw"
        Me.pnlFw.Size = New System.Drawing.Size(690, 450)
        Me.pnlFw.TabIndex = 1
        '
        'pnlConf
        '
        Me.pnlConf.Controls.Add(Me.ppgConf)
        Me.pnlConf.Controls.Add(Me.btnDefault)
        Me.pnlConf.Controls.Add(Me.btnCancel)
        Me.pnlConf.Controls.Add(Me.btnApply)
        Me.pnlConf.Location = New System.Drawing.Point(700, 0)
        Me.pnlConf.Name = "pnlConf"
        Me.pnlConf.Size = New System.Drawing.Size(690, 450)
        Me.pnlConf.TabIndex = 2
        '
        'ppgConf
        '
        Me.ppgConf.Location = New System.Drawing.Point(10, 10)
        Me.ppgConf.Name = "ppgConf"
        Me.ppgConf.Size = New System.Drawing.Size(670, 390)
        Me.ppgConf.TabIndex = 5
        Me.ppgConf.ToolbarVisible = False
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(10, 410)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 30)
        Me.btnDefault.TabIndex = 2
        Me.btnDefault.Text = "&Default"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(600, 410)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 30)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(520, 410)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 30)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(695, 0)
        Me.gbxQuit.Name = "gbxQuit"
        Me.gbxQuit.Size = New System.Drawing.Size(70, 45)
        Me.gbxQuit.TabIndex = 0
        Me.gbxQuit.TabStop = False
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(10, 15)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(50, 25)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'chkDpu
        '
        Me.chkDpu.AutoSize = True
        Me.chkDpu.Location = New System.Drawing.Point(405, 415)
        Me.chkDpu.Name = "chkDpu"
        Me.chkDpu.Size = New System.Drawing.Size(108, 19)
        Me.chkDpu.TabIndex = 9
        Me.chkDpu.Text = "Via Display Unit"
        Me.chkDpu.UseVisualStyleBackColor = True
        '
        'frm89Firmware
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 472)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.pnlConf)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.btnTrans)
        Me.Controls.Add(Me.pnlFw)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm89Firmware"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frm89Firmware"
        Me.gbxFw05.ResumeLayout(False)
        Me.gbxFw05.PerformLayout()
        Me.gbxFw03.ResumeLayout(False)
        Me.gbxFw03.PerformLayout()
        Me.gbxFw01.ResumeLayout(False)
        Me.gbxFw01.PerformLayout()
        Me.gbxFw00.ResumeLayout(False)
        Me.gbxFw00.PerformLayout()
        Me.pnlFw.ResumeLayout(False)
        Me.pnlFw.PerformLayout()
        Me.pnlConf.ResumeLayout(False)
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxFw05 As System.Windows.Forms.GroupBox
    Friend WithEvents gbxFw03 As System.Windows.Forms.GroupBox
    Friend WithEvents gbxFw01 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFile00 As System.Windows.Forms.Button
    Friend WithEvents txtFile00 As System.Windows.Forms.TextBox
    Friend WithEvents rbtFw03 As System.Windows.Forms.RadioButton
    Friend WithEvents txtFile03 As System.Windows.Forms.TextBox
    Friend WithEvents txtFile02 As System.Windows.Forms.TextBox
    Friend WithEvents btnFile03 As System.Windows.Forms.Button
    Friend WithEvents btnFile02 As System.Windows.Forms.Button
    Friend WithEvents btnTrans As System.Windows.Forms.Button
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents rbtFw05 As System.Windows.Forms.RadioButton
    Friend WithEvents btnFile05 As System.Windows.Forms.Button
    Friend WithEvents txtFile05 As System.Windows.Forms.TextBox
    Friend WithEvents rbtFw01 As System.Windows.Forms.RadioButton
    Friend WithEvents gbxFw00 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtFw00 As System.Windows.Forms.RadioButton
    Friend WithEvents btnFile01 As System.Windows.Forms.Button
    Friend WithEvents txtFile01 As System.Windows.Forms.TextBox
    Friend WithEvents btnFile04 As System.Windows.Forms.Button
    Friend WithEvents txtFile04 As System.Windows.Forms.TextBox
    Friend WithEvents pnlFw As System.Windows.Forms.Panel
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents pnlConf As System.Windows.Forms.Panel
    Friend WithEvents lblRmk00 As System.Windows.Forms.Label
    Friend WithEvents lblRmk03 As System.Windows.Forms.Label
    Friend WithEvents lblRmk01 As System.Windows.Forms.Label
    Friend WithEvents lblItemFile00 As System.Windows.Forms.Label
    Friend WithEvents lblItemFile05 As System.Windows.Forms.Label
    Friend WithEvents lblItemFile03 As System.Windows.Forms.Label
    Friend WithEvents lblItemFile01 As System.Windows.Forms.Label
    Friend WithEvents chkSpv As System.Windows.Forms.CheckBox
    Friend WithEvents lblItemFile02 As System.Windows.Forms.Label
    Friend WithEvents lblItemFile04 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents ppgConf As System.Windows.Forms.PropertyGrid
    Friend WithEvents chkDpu As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89AmbMemory
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxDump = New System.Windows.Forms.GroupBox
        Me.btnLoadDump = New System.Windows.Forms.Button
        Me.gbxDumpSize = New System.Windows.Forms.GroupBox
        Me.rbtDumpSizeLong = New System.Windows.Forms.RadioButton
        Me.rbtDumpSizeWord = New System.Windows.Forms.RadioButton
        Me.nudDumpLen = New System.Windows.Forms.NumericUpDown
        Me.lblItemDumpLen = New System.Windows.Forms.Label
        Me.nudDumpInc = New System.Windows.Forms.NumericUpDown
        Me.lblItemDumpInc = New System.Windows.Forms.Label
        Me.lblItemDumpAddr = New System.Windows.Forms.Label
        Me.dgvDump = New System.Windows.Forms.DataGridView
        Me.gbxEdit = New System.Windows.Forms.GroupBox
        Me.chkEditReload = New System.Windows.Forms.CheckBox
        Me.txtEditFloat0 = New System.Windows.Forms.TextBox
        Me.txtEditFloat1 = New System.Windows.Forms.TextBox
        Me.nudEditDec0 = New System.Windows.Forms.NumericUpDown
        Me.nudEditDec1 = New System.Windows.Forms.NumericUpDown
        Me.lblEditFloat0 = New System.Windows.Forms.Label
        Me.lblEditFloat1 = New System.Windows.Forms.Label
        Me.lblEditDec0 = New System.Windows.Forms.Label
        Me.gbxEditAcc = New System.Windows.Forms.GroupBox
        Me.rbtEditAccDual = New System.Windows.Forms.RadioButton
        Me.rbtEditAccSingle = New System.Windows.Forms.RadioButton
        Me.lblEditHex0 = New System.Windows.Forms.Label
        Me.lblEditDec1 = New System.Windows.Forms.Label
        Me.lblItemEditEditFloat = New System.Windows.Forms.Label
        Me.lblEditHex1 = New System.Windows.Forms.Label
        Me.lblItemEditEditDec = New System.Windows.Forms.Label
        Me.lblItemEditEditHex = New System.Windows.Forms.Label
        Me.lblItemEditValueFloat = New System.Windows.Forms.Label
        Me.lblItemEditValueDec = New System.Windows.Forms.Label
        Me.lblItemEditValueHex = New System.Windows.Forms.Label
        Me.btnApplyEdit = New System.Windows.Forms.Button
        Me.lblItemEditEdit = New System.Windows.Forms.Label
        Me.gbxEditSize = New System.Windows.Forms.GroupBox
        Me.rbtEditSizeLong = New System.Windows.Forms.RadioButton
        Me.rbtEditSizeWord = New System.Windows.Forms.RadioButton
        Me.btnLoadEdit = New System.Windows.Forms.Button
        Me.lblItemEditAddr = New System.Windows.Forms.Label
        Me.lblItemEditValue = New System.Windows.Forms.Label
        Me.gbxQuit = New System.Windows.Forms.GroupBox
        Me.btnQuit = New System.Windows.Forms.Button
        Me.stsInfo = New System.Windows.Forms.StatusStrip
        Me.gbxDump.SuspendLayout()
        Me.gbxDumpSize.SuspendLayout()
        CType(Me.nudDumpLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDumpInc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDump, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxEdit.SuspendLayout()
        CType(Me.nudEditDec0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEditDec1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxEditAcc.SuspendLayout()
        Me.gbxEditSize.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxDump
        '
        Me.gbxDump.Controls.Add(Me.btnLoadDump)
        Me.gbxDump.Controls.Add(Me.gbxDumpSize)
        Me.gbxDump.Controls.Add(Me.nudDumpLen)
        Me.gbxDump.Controls.Add(Me.lblItemDumpLen)
        Me.gbxDump.Controls.Add(Me.nudDumpInc)
        Me.gbxDump.Controls.Add(Me.lblItemDumpInc)
        Me.gbxDump.Controls.Add(Me.lblItemDumpAddr)
        Me.gbxDump.Controls.Add(Me.dgvDump)
        Me.gbxDump.Location = New System.Drawing.Point(5, 5)
        Me.gbxDump.Name = "gbxDump"
        Me.gbxDump.Size = New System.Drawing.Size(665, 345)
        Me.gbxDump.TabIndex = 1
        Me.gbxDump.TabStop = False
        Me.gbxDump.Text = "Memory Dump"
        '
        'btnLoadDump
        '
        Me.btnLoadDump.Location = New System.Drawing.Point(550, 305)
        Me.btnLoadDump.Name = "btnLoadDump"
        Me.btnLoadDump.Size = New System.Drawing.Size(100, 25)
        Me.btnLoadDump.TabIndex = 7
        Me.btnLoadDump.Text = "Load"
        Me.btnLoadDump.UseVisualStyleBackColor = True
        '
        'gbxDumpSize
        '
        Me.gbxDumpSize.Controls.Add(Me.rbtDumpSizeLong)
        Me.gbxDumpSize.Controls.Add(Me.rbtDumpSizeWord)
        Me.gbxDumpSize.Location = New System.Drawing.Point(550, 185)
        Me.gbxDumpSize.Name = "gbxDumpSize"
        Me.gbxDumpSize.Size = New System.Drawing.Size(105, 70)
        Me.gbxDumpSize.TabIndex = 6
        Me.gbxDumpSize.TabStop = False
        Me.gbxDumpSize.Text = "Data Size"
        '
        'rbtDumpSizeLong
        '
        Me.rbtDumpSizeLong.AutoSize = True
        Me.rbtDumpSizeLong.Location = New System.Drawing.Point(10, 40)
        Me.rbtDumpSizeLong.Name = "rbtDumpSizeLong"
        Me.rbtDumpSizeLong.Size = New System.Drawing.Size(83, 19)
        Me.rbtDumpSizeLong.TabIndex = 1
        Me.rbtDumpSizeLong.TabStop = True
        Me.rbtDumpSizeLong.Text = "Long/Float"
        Me.rbtDumpSizeLong.UseVisualStyleBackColor = True
        '
        'rbtDumpSizeWord
        '
        Me.rbtDumpSizeWord.AutoSize = True
        Me.rbtDumpSizeWord.Location = New System.Drawing.Point(10, 20)
        Me.rbtDumpSizeWord.Name = "rbtDumpSizeWord"
        Me.rbtDumpSizeWord.Size = New System.Drawing.Size(54, 19)
        Me.rbtDumpSizeWord.TabIndex = 0
        Me.rbtDumpSizeWord.TabStop = True
        Me.rbtDumpSizeWord.Text = "Word"
        Me.rbtDumpSizeWord.UseVisualStyleBackColor = True
        '
        'nudDumpLen
        '
        Me.nudDumpLen.Location = New System.Drawing.Point(555, 150)
        Me.nudDumpLen.Name = "nudDumpLen"
        Me.nudDumpLen.Size = New System.Drawing.Size(100, 23)
        Me.nudDumpLen.TabIndex = 5
        '
        'lblItemDumpLen
        '
        Me.lblItemDumpLen.AutoSize = True
        Me.lblItemDumpLen.Location = New System.Drawing.Point(550, 130)
        Me.lblItemDumpLen.Name = "lblItemDumpLen"
        Me.lblItemDumpLen.Size = New System.Drawing.Size(44, 15)
        Me.lblItemDumpLen.TabIndex = 4
        Me.lblItemDumpLen.Text = "Length"
        '
        'nudDumpInc
        '
        Me.nudDumpInc.Location = New System.Drawing.Point(555, 95)
        Me.nudDumpInc.Name = "nudDumpInc"
        Me.nudDumpInc.Size = New System.Drawing.Size(100, 23)
        Me.nudDumpInc.TabIndex = 3
        '
        'lblItemDumpInc
        '
        Me.lblItemDumpInc.AutoSize = True
        Me.lblItemDumpInc.Location = New System.Drawing.Point(550, 75)
        Me.lblItemDumpInc.Name = "lblItemDumpInc"
        Me.lblItemDumpInc.Size = New System.Drawing.Size(61, 15)
        Me.lblItemDumpInc.TabIndex = 2
        Me.lblItemDumpInc.Text = "Increment"
        '
        'lblItemDumpAddr
        '
        Me.lblItemDumpAddr.AutoSize = True
        Me.lblItemDumpAddr.Location = New System.Drawing.Point(550, 20)
        Me.lblItemDumpAddr.Name = "lblItemDumpAddr"
        Me.lblItemDumpAddr.Size = New System.Drawing.Size(98, 15)
        Me.lblItemDumpAddr.TabIndex = 1
        Me.lblItemDumpAddr.Text = "Start Address (0x)"
        '
        'dgvDump
        '
        Me.dgvDump.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDump.Location = New System.Drawing.Point(10, 20)
        Me.dgvDump.Name = "dgvDump"
        Me.dgvDump.RowTemplate.Height = 21
        Me.dgvDump.Size = New System.Drawing.Size(100, 20)
        Me.dgvDump.TabIndex = 0
        '
        'gbxEdit
        '
        Me.gbxEdit.Controls.Add(Me.chkEditReload)
        Me.gbxEdit.Controls.Add(Me.txtEditFloat0)
        Me.gbxEdit.Controls.Add(Me.txtEditFloat1)
        Me.gbxEdit.Controls.Add(Me.nudEditDec0)
        Me.gbxEdit.Controls.Add(Me.nudEditDec1)
        Me.gbxEdit.Controls.Add(Me.lblEditFloat0)
        Me.gbxEdit.Controls.Add(Me.lblEditFloat1)
        Me.gbxEdit.Controls.Add(Me.lblEditDec0)
        Me.gbxEdit.Controls.Add(Me.gbxEditAcc)
        Me.gbxEdit.Controls.Add(Me.lblEditHex0)
        Me.gbxEdit.Controls.Add(Me.lblEditDec1)
        Me.gbxEdit.Controls.Add(Me.lblItemEditEditFloat)
        Me.gbxEdit.Controls.Add(Me.lblEditHex1)
        Me.gbxEdit.Controls.Add(Me.lblItemEditEditDec)
        Me.gbxEdit.Controls.Add(Me.lblItemEditEditHex)
        Me.gbxEdit.Controls.Add(Me.lblItemEditValueFloat)
        Me.gbxEdit.Controls.Add(Me.lblItemEditValueDec)
        Me.gbxEdit.Controls.Add(Me.lblItemEditValueHex)
        Me.gbxEdit.Controls.Add(Me.btnApplyEdit)
        Me.gbxEdit.Controls.Add(Me.lblItemEditEdit)
        Me.gbxEdit.Controls.Add(Me.gbxEditSize)
        Me.gbxEdit.Controls.Add(Me.btnLoadEdit)
        Me.gbxEdit.Controls.Add(Me.lblItemEditAddr)
        Me.gbxEdit.Controls.Add(Me.lblItemEditValue)
        Me.gbxEdit.Location = New System.Drawing.Point(5, 360)
        Me.gbxEdit.Name = "gbxEdit"
        Me.gbxEdit.Size = New System.Drawing.Size(665, 230)
        Me.gbxEdit.TabIndex = 2
        Me.gbxEdit.TabStop = False
        Me.gbxEdit.Text = "Memory Editor"
        '
        'chkEditReload
        '
        Me.chkEditReload.AutoSize = True
        Me.chkEditReload.Location = New System.Drawing.Point(555, 175)
        Me.chkEditReload.Name = "chkEditReload"
        Me.chkEditReload.Size = New System.Drawing.Size(62, 19)
        Me.chkEditReload.TabIndex = 23
        Me.chkEditReload.Text = "Reload"
        Me.chkEditReload.UseVisualStyleBackColor = True
        '
        'txtEditFloat0
        '
        Me.txtEditFloat0.Location = New System.Drawing.Point(260, 195)
        Me.txtEditFloat0.Name = "txtEditFloat0"
        Me.txtEditFloat0.Size = New System.Drawing.Size(100, 23)
        Me.txtEditFloat0.TabIndex = 19
        '
        'txtEditFloat1
        '
        Me.txtEditFloat1.Location = New System.Drawing.Point(365, 195)
        Me.txtEditFloat1.Name = "txtEditFloat1"
        Me.txtEditFloat1.Size = New System.Drawing.Size(100, 23)
        Me.txtEditFloat1.TabIndex = 20
        '
        'nudEditDec0
        '
        Me.nudEditDec0.Location = New System.Drawing.Point(260, 170)
        Me.nudEditDec0.Name = "nudEditDec0"
        Me.nudEditDec0.Size = New System.Drawing.Size(100, 23)
        Me.nudEditDec0.TabIndex = 16
        '
        'nudEditDec1
        '
        Me.nudEditDec1.Location = New System.Drawing.Point(365, 170)
        Me.nudEditDec1.Name = "nudEditDec1"
        Me.nudEditDec1.Size = New System.Drawing.Size(100, 23)
        Me.nudEditDec1.TabIndex = 17
        '
        'lblEditFloat0
        '
        Me.lblEditFloat0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditFloat0.Location = New System.Drawing.Point(260, 110)
        Me.lblEditFloat0.Name = "lblEditFloat0"
        Me.lblEditFloat0.Size = New System.Drawing.Size(100, 23)
        Me.lblEditFloat0.TabIndex = 11
        '
        'lblEditFloat1
        '
        Me.lblEditFloat1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditFloat1.Location = New System.Drawing.Point(365, 110)
        Me.lblEditFloat1.Name = "lblEditFloat1"
        Me.lblEditFloat1.Size = New System.Drawing.Size(100, 23)
        Me.lblEditFloat1.TabIndex = 12
        '
        'lblEditDec0
        '
        Me.lblEditDec0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditDec0.Location = New System.Drawing.Point(260, 85)
        Me.lblEditDec0.Name = "lblEditDec0"
        Me.lblEditDec0.Size = New System.Drawing.Size(100, 23)
        Me.lblEditDec0.TabIndex = 8
        '
        'gbxEditAcc
        '
        Me.gbxEditAcc.Controls.Add(Me.rbtEditAccDual)
        Me.gbxEditAcc.Controls.Add(Me.rbtEditAccSingle)
        Me.gbxEditAcc.Location = New System.Drawing.Point(15, 25)
        Me.gbxEditAcc.Name = "gbxEditAcc"
        Me.gbxEditAcc.Size = New System.Drawing.Size(105, 70)
        Me.gbxEditAcc.TabIndex = 0
        Me.gbxEditAcc.TabStop = False
        Me.gbxEditAcc.Text = "Access"
        '
        'rbtEditAccDual
        '
        Me.rbtEditAccDual.AutoSize = True
        Me.rbtEditAccDual.Location = New System.Drawing.Point(10, 40)
        Me.rbtEditAccDual.Name = "rbtEditAccDual"
        Me.rbtEditAccDual.Size = New System.Drawing.Size(49, 19)
        Me.rbtEditAccDual.TabIndex = 1
        Me.rbtEditAccDual.TabStop = True
        Me.rbtEditAccDual.Text = "Dual"
        Me.rbtEditAccDual.UseVisualStyleBackColor = True
        '
        'rbtEditAccSingle
        '
        Me.rbtEditAccSingle.AutoSize = True
        Me.rbtEditAccSingle.Location = New System.Drawing.Point(10, 20)
        Me.rbtEditAccSingle.Name = "rbtEditAccSingle"
        Me.rbtEditAccSingle.Size = New System.Drawing.Size(57, 19)
        Me.rbtEditAccSingle.TabIndex = 0
        Me.rbtEditAccSingle.TabStop = True
        Me.rbtEditAccSingle.Text = "Single"
        Me.rbtEditAccSingle.UseVisualStyleBackColor = True
        '
        'lblEditHex0
        '
        Me.lblEditHex0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditHex0.Location = New System.Drawing.Point(260, 60)
        Me.lblEditHex0.Name = "lblEditHex0"
        Me.lblEditHex0.Size = New System.Drawing.Size(100, 23)
        Me.lblEditHex0.TabIndex = 5
        '
        'lblEditDec1
        '
        Me.lblEditDec1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditDec1.Location = New System.Drawing.Point(365, 85)
        Me.lblEditDec1.Name = "lblEditDec1"
        Me.lblEditDec1.Size = New System.Drawing.Size(100, 23)
        Me.lblEditDec1.TabIndex = 9
        '
        'lblItemEditEditFloat
        '
        Me.lblItemEditEditFloat.AutoSize = True
        Me.lblItemEditEditFloat.Location = New System.Drawing.Point(205, 195)
        Me.lblItemEditEditFloat.Name = "lblItemEditEditFloat"
        Me.lblItemEditEditFloat.Size = New System.Drawing.Size(41, 15)
        Me.lblItemEditEditFloat.TabIndex = 18
        Me.lblItemEditEditFloat.Text = "(Float)"
        '
        'lblEditHex1
        '
        Me.lblEditHex1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEditHex1.Location = New System.Drawing.Point(365, 60)
        Me.lblEditHex1.Name = "lblEditHex1"
        Me.lblEditHex1.Size = New System.Drawing.Size(100, 23)
        Me.lblEditHex1.TabIndex = 6
        '
        'lblItemEditEditDec
        '
        Me.lblItemEditEditDec.AutoSize = True
        Me.lblItemEditEditDec.Location = New System.Drawing.Point(205, 170)
        Me.lblItemEditEditDec.Name = "lblItemEditEditDec"
        Me.lblItemEditEditDec.Size = New System.Drawing.Size(35, 15)
        Me.lblItemEditEditDec.TabIndex = 15
        Me.lblItemEditEditDec.Text = "(Dec)"
        '
        'lblItemEditEditHex
        '
        Me.lblItemEditEditHex.AutoSize = True
        Me.lblItemEditEditHex.Location = New System.Drawing.Point(205, 145)
        Me.lblItemEditEditHex.Name = "lblItemEditEditHex"
        Me.lblItemEditEditHex.Size = New System.Drawing.Size(35, 15)
        Me.lblItemEditEditHex.TabIndex = 14
        Me.lblItemEditEditHex.Text = "(Hex)"
        '
        'lblItemEditValueFloat
        '
        Me.lblItemEditValueFloat.AutoSize = True
        Me.lblItemEditValueFloat.Location = New System.Drawing.Point(205, 110)
        Me.lblItemEditValueFloat.Name = "lblItemEditValueFloat"
        Me.lblItemEditValueFloat.Size = New System.Drawing.Size(41, 15)
        Me.lblItemEditValueFloat.TabIndex = 10
        Me.lblItemEditValueFloat.Text = "(Float)"
        '
        'lblItemEditValueDec
        '
        Me.lblItemEditValueDec.AutoSize = True
        Me.lblItemEditValueDec.Location = New System.Drawing.Point(205, 85)
        Me.lblItemEditValueDec.Name = "lblItemEditValueDec"
        Me.lblItemEditValueDec.Size = New System.Drawing.Size(35, 15)
        Me.lblItemEditValueDec.TabIndex = 7
        Me.lblItemEditValueDec.Text = "(Dec)"
        '
        'lblItemEditValueHex
        '
        Me.lblItemEditValueHex.AutoSize = True
        Me.lblItemEditValueHex.Location = New System.Drawing.Point(205, 60)
        Me.lblItemEditValueHex.Name = "lblItemEditValueHex"
        Me.lblItemEditValueHex.Size = New System.Drawing.Size(35, 15)
        Me.lblItemEditValueHex.TabIndex = 4
        Me.lblItemEditValueHex.Text = "(Hex)"
        '
        'btnApplyEdit
        '
        Me.btnApplyEdit.Location = New System.Drawing.Point(550, 145)
        Me.btnApplyEdit.Name = "btnApplyEdit"
        Me.btnApplyEdit.Size = New System.Drawing.Size(100, 25)
        Me.btnApplyEdit.TabIndex = 22
        Me.btnApplyEdit.Text = "Apply"
        Me.btnApplyEdit.UseVisualStyleBackColor = True
        '
        'lblItemEditEdit
        '
        Me.lblItemEditEdit.AutoSize = True
        Me.lblItemEditEdit.Location = New System.Drawing.Point(160, 145)
        Me.lblItemEditEdit.Name = "lblItemEditEdit"
        Me.lblItemEditEdit.Size = New System.Drawing.Size(27, 15)
        Me.lblItemEditEdit.TabIndex = 13
        Me.lblItemEditEdit.Text = "Edit"
        '
        'gbxEditSize
        '
        Me.gbxEditSize.Controls.Add(Me.rbtEditSizeLong)
        Me.gbxEditSize.Controls.Add(Me.rbtEditSizeWord)
        Me.gbxEditSize.Location = New System.Drawing.Point(15, 110)
        Me.gbxEditSize.Name = "gbxEditSize"
        Me.gbxEditSize.Size = New System.Drawing.Size(105, 70)
        Me.gbxEditSize.TabIndex = 1
        Me.gbxEditSize.TabStop = False
        Me.gbxEditSize.Text = "Data Size"
        '
        'rbtEditSizeLong
        '
        Me.rbtEditSizeLong.AutoSize = True
        Me.rbtEditSizeLong.Location = New System.Drawing.Point(10, 40)
        Me.rbtEditSizeLong.Name = "rbtEditSizeLong"
        Me.rbtEditSizeLong.Size = New System.Drawing.Size(83, 19)
        Me.rbtEditSizeLong.TabIndex = 0
        Me.rbtEditSizeLong.TabStop = True
        Me.rbtEditSizeLong.Text = "Long/Float"
        Me.rbtEditSizeLong.UseVisualStyleBackColor = True
        '
        'rbtEditSizeWord
        '
        Me.rbtEditSizeWord.AutoSize = True
        Me.rbtEditSizeWord.Location = New System.Drawing.Point(10, 20)
        Me.rbtEditSizeWord.Name = "rbtEditSizeWord"
        Me.rbtEditSizeWord.Size = New System.Drawing.Size(54, 19)
        Me.rbtEditSizeWord.TabIndex = 1
        Me.rbtEditSizeWord.TabStop = True
        Me.rbtEditSizeWord.Text = "Word"
        Me.rbtEditSizeWord.UseVisualStyleBackColor = True
        '
        'btnLoadEdit
        '
        Me.btnLoadEdit.Location = New System.Drawing.Point(550, 60)
        Me.btnLoadEdit.Name = "btnLoadEdit"
        Me.btnLoadEdit.Size = New System.Drawing.Size(100, 25)
        Me.btnLoadEdit.TabIndex = 21
        Me.btnLoadEdit.Text = "Load"
        Me.btnLoadEdit.UseVisualStyleBackColor = True
        '
        'lblItemEditAddr
        '
        Me.lblItemEditAddr.AutoSize = True
        Me.lblItemEditAddr.Location = New System.Drawing.Point(160, 30)
        Me.lblItemEditAddr.Name = "lblItemEditAddr"
        Me.lblItemEditAddr.Size = New System.Drawing.Size(71, 15)
        Me.lblItemEditAddr.TabIndex = 2
        Me.lblItemEditAddr.Text = "Address (0x)"
        '
        'lblItemEditValue
        '
        Me.lblItemEditValue.AutoSize = True
        Me.lblItemEditValue.Location = New System.Drawing.Point(160, 60)
        Me.lblItemEditValue.Name = "lblItemEditValue"
        Me.lblItemEditValue.Size = New System.Drawing.Size(36, 15)
        Me.lblItemEditValue.TabIndex = 3
        Me.lblItemEditValue.Text = "Value"
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(446, 0)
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
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 600)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(674, 22)
        Me.stsInfo.TabIndex = 3
        Me.stsInfo.Text = "StatusStrip1"
        '
        'frm89AmbMemory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(674, 622)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbxEdit)
        Me.Controls.Add(Me.gbxDump)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89AmbMemory"
        Me.Text = "frm89AmbMemory"
        Me.gbxDump.ResumeLayout(False)
        Me.gbxDump.PerformLayout()
        Me.gbxDumpSize.ResumeLayout(False)
        Me.gbxDumpSize.PerformLayout()
        CType(Me.nudDumpLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDumpInc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDump, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxEdit.ResumeLayout(False)
        Me.gbxEdit.PerformLayout()
        CType(Me.nudEditDec0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEditDec1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxEditAcc.ResumeLayout(False)
        Me.gbxEditAcc.PerformLayout()
        Me.gbxEditSize.ResumeLayout(False)
        Me.gbxEditSize.PerformLayout()
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxDump As System.Windows.Forms.GroupBox
    Friend WithEvents gbxEdit As System.Windows.Forms.GroupBox
    Friend WithEvents gbxEditSize As System.Windows.Forms.GroupBox
    Friend WithEvents rbtEditSizeLong As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEditSizeWord As System.Windows.Forms.RadioButton
    Friend WithEvents btnLoadEdit As System.Windows.Forms.Button
    Friend WithEvents lblItemEditValue As System.Windows.Forms.Label
    Friend WithEvents lblItemEditAddr As System.Windows.Forms.Label
    Friend WithEvents lblEditHex0 As System.Windows.Forms.Label
    Friend WithEvents lblEditHex1 As System.Windows.Forms.Label
    Friend WithEvents lblItemEditEdit As System.Windows.Forms.Label
    Friend WithEvents nudDumpLen As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDumpInc As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblItemDumpLen As System.Windows.Forms.Label
    Friend WithEvents lblItemDumpInc As System.Windows.Forms.Label
    Friend WithEvents lblItemDumpAddr As System.Windows.Forms.Label
    Friend WithEvents dgvDump As System.Windows.Forms.DataGridView
    Friend WithEvents btnLoadDump As System.Windows.Forms.Button
    Friend WithEvents gbxDumpSize As System.Windows.Forms.GroupBox
    Friend WithEvents rbtDumpSizeLong As System.Windows.Forms.RadioButton
    Friend WithEvents rbtDumpSizeWord As System.Windows.Forms.RadioButton
    Friend WithEvents nudEditDec1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEditDec0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnApplyEdit As System.Windows.Forms.Button
    Friend WithEvents lblEditFloat1 As System.Windows.Forms.Label
    Friend WithEvents lblEditFloat0 As System.Windows.Forms.Label
    Friend WithEvents txtEditFloat1 As System.Windows.Forms.TextBox
    Friend WithEvents txtEditFloat0 As System.Windows.Forms.TextBox
    Friend WithEvents rbtEditAccDual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEditAccSingle As System.Windows.Forms.RadioButton
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents lblEditDec1 As System.Windows.Forms.Label
    Friend WithEvents lblEditDec0 As System.Windows.Forms.Label
    Friend WithEvents lblItemEditValueHex As System.Windows.Forms.Label
    Friend WithEvents lblItemEditValueFloat As System.Windows.Forms.Label
    Friend WithEvents lblItemEditValueDec As System.Windows.Forms.Label
    Friend WithEvents lblItemEditEditFloat As System.Windows.Forms.Label
    Friend WithEvents lblItemEditEditDec As System.Windows.Forms.Label
    Friend WithEvents lblItemEditEditHex As System.Windows.Forms.Label
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents gbxEditAcc As System.Windows.Forms.GroupBox
    Friend WithEvents chkEditReload As System.Windows.Forms.CheckBox
End Class

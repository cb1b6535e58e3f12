<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89UserOption
    Inherits System.Windows.Forms.Form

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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbcOpt = New System.Windows.Forms.TabControl()
        Me.pnlOpt = New System.Windows.Forms.Panel()
        Me.chkNtwOpt = New System.Windows.Forms.CheckBox()
        Me.lblRemark = New System.Windows.Forms.Label()
        Me.cboEdit06 = New System.Windows.Forms.ComboBox()
        Me.trbEdit06 = New System.Windows.Forms.TrackBar()
        Me.nudEdit06 = New System.Windows.Forms.NumericUpDown()
        Me.lblValue06 = New System.Windows.Forms.Label()
        Me.lblItem06 = New System.Windows.Forms.Label()
        Me.cboEdit05 = New System.Windows.Forms.ComboBox()
        Me.trbEdit05 = New System.Windows.Forms.TrackBar()
        Me.nudEdit05 = New System.Windows.Forms.NumericUpDown()
        Me.lblValue05 = New System.Windows.Forms.Label()
        Me.cboEdit04 = New System.Windows.Forms.ComboBox()
        Me.trbEdit04 = New System.Windows.Forms.TrackBar()
        Me.nudEdit04 = New System.Windows.Forms.NumericUpDown()
        Me.lblValue04 = New System.Windows.Forms.Label()
        Me.lblItem04 = New System.Windows.Forms.Label()
        Me.cboEdit03 = New System.Windows.Forms.ComboBox()
        Me.trbEdit03 = New System.Windows.Forms.TrackBar()
        Me.nudEdit03 = New System.Windows.Forms.NumericUpDown()
        Me.lblValue03 = New System.Windows.Forms.Label()
        Me.cboEdit02 = New System.Windows.Forms.ComboBox()
        Me.trbEdit02 = New System.Windows.Forms.TrackBar()
        Me.nudEdit02 = New System.Windows.Forms.NumericUpDown()
        Me.lblValue02 = New System.Windows.Forms.Label()
        Me.cboEdit01 = New System.Windows.Forms.ComboBox()
        Me.trbEdit01 = New System.Windows.Forms.TrackBar()
        Me.nudEdit01 = New System.Windows.Forms.NumericUpDown()
        Me.lblValue01 = New System.Windows.Forms.Label()
        Me.cboEdit00 = New System.Windows.Forms.ComboBox()
        Me.trbEdit00 = New System.Windows.Forms.TrackBar()
        Me.nudEdit00 = New System.Windows.Forms.NumericUpDown()
        Me.lblValue00 = New System.Windows.Forms.Label()
        Me.lblItem00 = New System.Windows.Forms.Label()
        Me.lblItem05 = New System.Windows.Forms.Label()
        Me.lblItem03 = New System.Windows.Forms.Label()
        Me.lblItem02 = New System.Windows.Forms.Label()
        Me.lblItem01 = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnInit = New System.Windows.Forms.Button()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.pnlOpt.SuspendLayout()
        CType(Me.trbEdit06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEdit06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbEdit05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEdit05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbEdit04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEdit04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbEdit03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEdit03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbEdit02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEdit02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbEdit01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEdit01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbEdit00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEdit00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcOpt
        '
        Me.tbcOpt.Location = New System.Drawing.Point(0, 0)
        Me.tbcOpt.Name = "tbcOpt"
        Me.tbcOpt.SelectedIndex = 0
        Me.tbcOpt.Size = New System.Drawing.Size(450, 440)
        Me.tbcOpt.TabIndex = 1
        '
        'pnlOpt
        '
        Me.pnlOpt.Controls.Add(Me.chkNtwOpt)
        Me.pnlOpt.Controls.Add(Me.lblRemark)
        Me.pnlOpt.Controls.Add(Me.cboEdit06)
        Me.pnlOpt.Controls.Add(Me.trbEdit06)
        Me.pnlOpt.Controls.Add(Me.nudEdit06)
        Me.pnlOpt.Controls.Add(Me.lblValue06)
        Me.pnlOpt.Controls.Add(Me.lblItem06)
        Me.pnlOpt.Controls.Add(Me.cboEdit05)
        Me.pnlOpt.Controls.Add(Me.trbEdit05)
        Me.pnlOpt.Controls.Add(Me.nudEdit05)
        Me.pnlOpt.Controls.Add(Me.lblValue05)
        Me.pnlOpt.Controls.Add(Me.cboEdit04)
        Me.pnlOpt.Controls.Add(Me.trbEdit04)
        Me.pnlOpt.Controls.Add(Me.nudEdit04)
        Me.pnlOpt.Controls.Add(Me.lblValue04)
        Me.pnlOpt.Controls.Add(Me.lblItem04)
        Me.pnlOpt.Controls.Add(Me.cboEdit03)
        Me.pnlOpt.Controls.Add(Me.trbEdit03)
        Me.pnlOpt.Controls.Add(Me.nudEdit03)
        Me.pnlOpt.Controls.Add(Me.lblValue03)
        Me.pnlOpt.Controls.Add(Me.cboEdit02)
        Me.pnlOpt.Controls.Add(Me.trbEdit02)
        Me.pnlOpt.Controls.Add(Me.nudEdit02)
        Me.pnlOpt.Controls.Add(Me.lblValue02)
        Me.pnlOpt.Controls.Add(Me.cboEdit01)
        Me.pnlOpt.Controls.Add(Me.trbEdit01)
        Me.pnlOpt.Controls.Add(Me.nudEdit01)
        Me.pnlOpt.Controls.Add(Me.lblValue01)
        Me.pnlOpt.Controls.Add(Me.cboEdit00)
        Me.pnlOpt.Controls.Add(Me.trbEdit00)
        Me.pnlOpt.Controls.Add(Me.nudEdit00)
        Me.pnlOpt.Controls.Add(Me.lblValue00)
        Me.pnlOpt.Controls.Add(Me.lblItem00)
        Me.pnlOpt.Controls.Add(Me.lblItem05)
        Me.pnlOpt.Controls.Add(Me.lblItem03)
        Me.pnlOpt.Controls.Add(Me.lblItem02)
        Me.pnlOpt.Controls.Add(Me.lblItem01)
        Me.pnlOpt.Location = New System.Drawing.Point(4, 24)
        Me.pnlOpt.Name = "pnlOpt"
        Me.pnlOpt.Size = New System.Drawing.Size(440, 410)
        Me.pnlOpt.TabIndex = 2
        '
        'chkNtwOpt
        '
        Me.chkNtwOpt.AutoSize = True
        Me.chkNtwOpt.Location = New System.Drawing.Point(300, 10)
        Me.chkNtwOpt.Name = "chkNtwOpt"
        Me.chkNtwOpt.Size = New System.Drawing.Size(133, 19)
        Me.chkNtwOpt.TabIndex = 36
        Me.chkNtwOpt.Text = "Use Network Option"
        Me.chkNtwOpt.UseVisualStyleBackColor = True
        '
        'lblRemark
        '
        Me.lblRemark.AutoSize = True
        Me.lblRemark.Location = New System.Drawing.Point(140, 10)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(47, 15)
        Me.lblRemark.TabIndex = 35
        Me.lblRemark.Text = "Remark"
        '
        'cboEdit06
        '
        Me.cboEdit06.FormattingEnabled = True
        Me.cboEdit06.Location = New System.Drawing.Point(140, 382)
        Me.cboEdit06.Name = "cboEdit06"
        Me.cboEdit06.Size = New System.Drawing.Size(130, 23)
        Me.cboEdit06.TabIndex = 34
        '
        'trbEdit06
        '
        Me.trbEdit06.Location = New System.Drawing.Point(280, 360)
        Me.trbEdit06.Name = "trbEdit06"
        Me.trbEdit06.Size = New System.Drawing.Size(150, 45)
        Me.trbEdit06.TabIndex = 33
        '
        'nudEdit06
        '
        Me.nudEdit06.Location = New System.Drawing.Point(140, 360)
        Me.nudEdit06.Name = "nudEdit06"
        Me.nudEdit06.Size = New System.Drawing.Size(130, 23)
        Me.nudEdit06.TabIndex = 32
        '
        'lblValue06
        '
        Me.lblValue06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue06.Location = New System.Drawing.Point(15, 360)
        Me.lblValue06.Name = "lblValue06"
        Me.lblValue06.Size = New System.Drawing.Size(120, 23)
        Me.lblValue06.TabIndex = 31
        '
        'lblItem06
        '
        Me.lblItem06.AutoSize = True
        Me.lblItem06.Location = New System.Drawing.Point(10, 340)
        Me.lblItem06.Name = "lblItem06"
        Me.lblItem06.Size = New System.Drawing.Size(43, 15)
        Me.lblItem06.TabIndex = 30
        Me.lblItem06.Text = "Item06"
        '
        'cboEdit05
        '
        Me.cboEdit05.FormattingEnabled = True
        Me.cboEdit05.Location = New System.Drawing.Point(140, 327)
        Me.cboEdit05.Name = "cboEdit05"
        Me.cboEdit05.Size = New System.Drawing.Size(130, 23)
        Me.cboEdit05.TabIndex = 29
        '
        'trbEdit05
        '
        Me.trbEdit05.Location = New System.Drawing.Point(280, 305)
        Me.trbEdit05.Name = "trbEdit05"
        Me.trbEdit05.Size = New System.Drawing.Size(150, 45)
        Me.trbEdit05.TabIndex = 28
        '
        'nudEdit05
        '
        Me.nudEdit05.Location = New System.Drawing.Point(140, 305)
        Me.nudEdit05.Name = "nudEdit05"
        Me.nudEdit05.Size = New System.Drawing.Size(130, 23)
        Me.nudEdit05.TabIndex = 27
        '
        'lblValue05
        '
        Me.lblValue05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue05.Location = New System.Drawing.Point(15, 305)
        Me.lblValue05.Name = "lblValue05"
        Me.lblValue05.Size = New System.Drawing.Size(120, 23)
        Me.lblValue05.TabIndex = 26
        '
        'cboEdit04
        '
        Me.cboEdit04.FormattingEnabled = True
        Me.cboEdit04.Location = New System.Drawing.Point(140, 272)
        Me.cboEdit04.Name = "cboEdit04"
        Me.cboEdit04.Size = New System.Drawing.Size(130, 23)
        Me.cboEdit04.TabIndex = 24
        '
        'trbEdit04
        '
        Me.trbEdit04.Location = New System.Drawing.Point(280, 250)
        Me.trbEdit04.Name = "trbEdit04"
        Me.trbEdit04.Size = New System.Drawing.Size(150, 45)
        Me.trbEdit04.TabIndex = 23
        '
        'nudEdit04
        '
        Me.nudEdit04.Location = New System.Drawing.Point(140, 250)
        Me.nudEdit04.Name = "nudEdit04"
        Me.nudEdit04.Size = New System.Drawing.Size(130, 23)
        Me.nudEdit04.TabIndex = 22
        '
        'lblValue04
        '
        Me.lblValue04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue04.Location = New System.Drawing.Point(15, 250)
        Me.lblValue04.Name = "lblValue04"
        Me.lblValue04.Size = New System.Drawing.Size(120, 23)
        Me.lblValue04.TabIndex = 21
        '
        'lblItem04
        '
        Me.lblItem04.AutoSize = True
        Me.lblItem04.Location = New System.Drawing.Point(10, 230)
        Me.lblItem04.Name = "lblItem04"
        Me.lblItem04.Size = New System.Drawing.Size(43, 15)
        Me.lblItem04.TabIndex = 20
        Me.lblItem04.Text = "Item04"
        '
        'cboEdit03
        '
        Me.cboEdit03.FormattingEnabled = True
        Me.cboEdit03.Location = New System.Drawing.Point(140, 217)
        Me.cboEdit03.Name = "cboEdit03"
        Me.cboEdit03.Size = New System.Drawing.Size(130, 23)
        Me.cboEdit03.TabIndex = 19
        '
        'trbEdit03
        '
        Me.trbEdit03.Location = New System.Drawing.Point(280, 195)
        Me.trbEdit03.Name = "trbEdit03"
        Me.trbEdit03.Size = New System.Drawing.Size(150, 45)
        Me.trbEdit03.TabIndex = 18
        '
        'nudEdit03
        '
        Me.nudEdit03.Location = New System.Drawing.Point(140, 195)
        Me.nudEdit03.Name = "nudEdit03"
        Me.nudEdit03.Size = New System.Drawing.Size(130, 23)
        Me.nudEdit03.TabIndex = 17
        '
        'lblValue03
        '
        Me.lblValue03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue03.Location = New System.Drawing.Point(15, 195)
        Me.lblValue03.Name = "lblValue03"
        Me.lblValue03.Size = New System.Drawing.Size(120, 23)
        Me.lblValue03.TabIndex = 16
        '
        'cboEdit02
        '
        Me.cboEdit02.FormattingEnabled = True
        Me.cboEdit02.Location = New System.Drawing.Point(140, 162)
        Me.cboEdit02.Name = "cboEdit02"
        Me.cboEdit02.Size = New System.Drawing.Size(130, 23)
        Me.cboEdit02.TabIndex = 14
        '
        'trbEdit02
        '
        Me.trbEdit02.Location = New System.Drawing.Point(280, 140)
        Me.trbEdit02.Name = "trbEdit02"
        Me.trbEdit02.Size = New System.Drawing.Size(150, 45)
        Me.trbEdit02.TabIndex = 13
        '
        'nudEdit02
        '
        Me.nudEdit02.Location = New System.Drawing.Point(140, 140)
        Me.nudEdit02.Name = "nudEdit02"
        Me.nudEdit02.Size = New System.Drawing.Size(130, 23)
        Me.nudEdit02.TabIndex = 12
        '
        'lblValue02
        '
        Me.lblValue02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue02.Location = New System.Drawing.Point(15, 140)
        Me.lblValue02.Name = "lblValue02"
        Me.lblValue02.Size = New System.Drawing.Size(120, 23)
        Me.lblValue02.TabIndex = 11
        '
        'cboEdit01
        '
        Me.cboEdit01.FormattingEnabled = True
        Me.cboEdit01.Location = New System.Drawing.Point(140, 107)
        Me.cboEdit01.Name = "cboEdit01"
        Me.cboEdit01.Size = New System.Drawing.Size(130, 23)
        Me.cboEdit01.TabIndex = 9
        '
        'trbEdit01
        '
        Me.trbEdit01.Location = New System.Drawing.Point(280, 85)
        Me.trbEdit01.Name = "trbEdit01"
        Me.trbEdit01.Size = New System.Drawing.Size(150, 45)
        Me.trbEdit01.TabIndex = 8
        '
        'nudEdit01
        '
        Me.nudEdit01.Location = New System.Drawing.Point(140, 85)
        Me.nudEdit01.Name = "nudEdit01"
        Me.nudEdit01.Size = New System.Drawing.Size(130, 23)
        Me.nudEdit01.TabIndex = 7
        '
        'lblValue01
        '
        Me.lblValue01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue01.Location = New System.Drawing.Point(15, 85)
        Me.lblValue01.Name = "lblValue01"
        Me.lblValue01.Size = New System.Drawing.Size(120, 23)
        Me.lblValue01.TabIndex = 6
        '
        'cboEdit00
        '
        Me.cboEdit00.FormattingEnabled = True
        Me.cboEdit00.Location = New System.Drawing.Point(140, 52)
        Me.cboEdit00.Name = "cboEdit00"
        Me.cboEdit00.Size = New System.Drawing.Size(130, 23)
        Me.cboEdit00.TabIndex = 4
        '
        'trbEdit00
        '
        Me.trbEdit00.Location = New System.Drawing.Point(280, 30)
        Me.trbEdit00.Name = "trbEdit00"
        Me.trbEdit00.Size = New System.Drawing.Size(150, 45)
        Me.trbEdit00.TabIndex = 3
        '
        'nudEdit00
        '
        Me.nudEdit00.Location = New System.Drawing.Point(140, 30)
        Me.nudEdit00.Name = "nudEdit00"
        Me.nudEdit00.Size = New System.Drawing.Size(130, 23)
        Me.nudEdit00.TabIndex = 2
        '
        'lblValue00
        '
        Me.lblValue00.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValue00.Location = New System.Drawing.Point(15, 30)
        Me.lblValue00.Name = "lblValue00"
        Me.lblValue00.Size = New System.Drawing.Size(120, 23)
        Me.lblValue00.TabIndex = 1
        '
        'lblItem00
        '
        Me.lblItem00.AutoSize = True
        Me.lblItem00.Location = New System.Drawing.Point(10, 10)
        Me.lblItem00.Name = "lblItem00"
        Me.lblItem00.Size = New System.Drawing.Size(43, 15)
        Me.lblItem00.TabIndex = 0
        Me.lblItem00.Text = "Item00"
        '
        'lblItem05
        '
        Me.lblItem05.AutoSize = True
        Me.lblItem05.Location = New System.Drawing.Point(10, 285)
        Me.lblItem05.Name = "lblItem05"
        Me.lblItem05.Size = New System.Drawing.Size(43, 15)
        Me.lblItem05.TabIndex = 25
        Me.lblItem05.Text = "Item05"
        '
        'lblItem03
        '
        Me.lblItem03.AutoSize = True
        Me.lblItem03.Location = New System.Drawing.Point(10, 175)
        Me.lblItem03.Name = "lblItem03"
        Me.lblItem03.Size = New System.Drawing.Size(43, 15)
        Me.lblItem03.TabIndex = 15
        Me.lblItem03.Text = "Item03"
        '
        'lblItem02
        '
        Me.lblItem02.AutoSize = True
        Me.lblItem02.Location = New System.Drawing.Point(10, 120)
        Me.lblItem02.Name = "lblItem02"
        Me.lblItem02.Size = New System.Drawing.Size(43, 15)
        Me.lblItem02.TabIndex = 10
        Me.lblItem02.Text = "Item02"
        '
        'lblItem01
        '
        Me.lblItem01.AutoSize = True
        Me.lblItem01.Location = New System.Drawing.Point(10, 65)
        Me.lblItem01.Name = "lblItem01"
        Me.lblItem01.Size = New System.Drawing.Size(43, 15)
        Me.lblItem01.TabIndex = 5
        Me.lblItem01.Text = "Item01"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(280, 445)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(70, 30)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(370, 445)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(70, 30)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "&Close"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnInit
        '
        Me.btnInit.Location = New System.Drawing.Point(10, 445)
        Me.btnInit.Name = "btnInit"
        Me.btnInit.Size = New System.Drawing.Size(65, 30)
        Me.btnInit.TabIndex = 3
        Me.btnInit.Text = "&Update"
        Me.btnInit.UseVisualStyleBackColor = True
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 485)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(449, 22)
        Me.stsInfo.TabIndex = 5
        '
        'frm89UserOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 507)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnInit)
        Me.Controls.Add(Me.pnlOpt)
        Me.Controls.Add(Me.tbcOpt)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89UserOption"
        Me.Text = "frm89UserOption"
        Me.pnlOpt.ResumeLayout(False)
        Me.pnlOpt.PerformLayout()
        CType(Me.trbEdit06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEdit06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbEdit05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEdit05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbEdit04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEdit04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbEdit03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEdit03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbEdit02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEdit02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbEdit01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEdit01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbEdit00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEdit00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbcOpt As System.Windows.Forms.TabControl
    Friend WithEvents pnlOpt As System.Windows.Forms.Panel
    Friend WithEvents lblItem00 As System.Windows.Forms.Label
    Friend WithEvents lblItem05 As System.Windows.Forms.Label
    Friend WithEvents lblItem04 As System.Windows.Forms.Label
    Friend WithEvents lblItem03 As System.Windows.Forms.Label
    Friend WithEvents lblItem02 As System.Windows.Forms.Label
    Friend WithEvents lblItem01 As System.Windows.Forms.Label
    Friend WithEvents lblItem06 As System.Windows.Forms.Label
    Friend WithEvents cboEdit06 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEdit05 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEdit04 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEdit03 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEdit02 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEdit01 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEdit00 As System.Windows.Forms.ComboBox
    Friend WithEvents nudEdit05 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblValue06 As System.Windows.Forms.Label
    Friend WithEvents lblValue05 As System.Windows.Forms.Label
    Friend WithEvents lblValue04 As System.Windows.Forms.Label
    Friend WithEvents lblValue03 As System.Windows.Forms.Label
    Friend WithEvents lblValue02 As System.Windows.Forms.Label
    Friend WithEvents lblValue01 As System.Windows.Forms.Label
    Friend WithEvents lblValue00 As System.Windows.Forms.Label
    Friend WithEvents nudEdit06 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEdit04 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEdit03 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEdit02 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEdit01 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudEdit00 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents trbEdit06 As System.Windows.Forms.TrackBar
    Friend WithEvents trbEdit05 As System.Windows.Forms.TrackBar
    Friend WithEvents trbEdit04 As System.Windows.Forms.TrackBar
    Friend WithEvents trbEdit03 As System.Windows.Forms.TrackBar
    Friend WithEvents trbEdit02 As System.Windows.Forms.TrackBar
    Friend WithEvents trbEdit01 As System.Windows.Forms.TrackBar
    Friend WithEvents trbEdit00 As System.Windows.Forms.TrackBar
    Friend WithEvents btnInit As System.Windows.Forms.Button
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents chkNtwOpt As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89AmbHandle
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
        Me.gbxSt = New System.Windows.Forms.GroupBox()
        Me.lblSt07 = New System.Windows.Forms.Label()
        Me.lblSt06 = New System.Windows.Forms.Label()
        Me.lblSt05 = New System.Windows.Forms.Label()
        Me.lblSt04 = New System.Windows.Forms.Label()
        Me.lblSt03 = New System.Windows.Forms.Label()
        Me.lblSt02 = New System.Windows.Forms.Label()
        Me.lblSt01 = New System.Windows.Forms.Label()
        Me.lblSt00 = New System.Windows.Forms.Label()
        Me.lblItemSt07 = New System.Windows.Forms.Label()
        Me.lblItemSt06 = New System.Windows.Forms.Label()
        Me.lblItemSt05 = New System.Windows.Forms.Label()
        Me.lblItemSt04 = New System.Windows.Forms.Label()
        Me.lblItemSt03 = New System.Windows.Forms.Label()
        Me.lblItemSt02 = New System.Windows.Forms.Label()
        Me.lblItemSt01 = New System.Windows.Forms.Label()
        Me.lblItemSt00 = New System.Windows.Forms.Label()
        Me.dgvAmbHandle = New System.Windows.Forms.DataGridView()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.gbxSt.SuspendLayout()
        CType(Me.dgvAmbHandle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxSt
        '
        Me.gbxSt.Controls.Add(Me.lblSt00)
        Me.gbxSt.Controls.Add(Me.lblSt01)
        Me.gbxSt.Controls.Add(Me.lblSt02)
        Me.gbxSt.Controls.Add(Me.lblSt03)
        Me.gbxSt.Controls.Add(Me.lblSt04)
        Me.gbxSt.Controls.Add(Me.lblSt05)
        Me.gbxSt.Controls.Add(Me.lblSt06)
        Me.gbxSt.Controls.Add(Me.lblSt07)
        Me.gbxSt.Controls.Add(Me.lblItemSt00)
        Me.gbxSt.Controls.Add(Me.lblItemSt01)
        Me.gbxSt.Controls.Add(Me.lblItemSt02)
        Me.gbxSt.Controls.Add(Me.lblItemSt03)
        Me.gbxSt.Controls.Add(Me.lblItemSt04)
        Me.gbxSt.Controls.Add(Me.lblItemSt05)
        Me.gbxSt.Controls.Add(Me.lblItemSt06)
        Me.gbxSt.Controls.Add(Me.lblItemSt07)
        Me.gbxSt.Location = New System.Drawing.Point(810, 5)
        Me.gbxSt.Name = "gbxSt"
        Me.gbxSt.Size = New System.Drawing.Size(175, 150)
        Me.gbxSt.TabIndex = 2
        Me.gbxSt.TabStop = False
        Me.gbxSt.Text = "Handle Error"
        '
        'lblSt07
        '
        Me.lblSt07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt07.Location = New System.Drawing.Point(10, 20)
        Me.lblSt07.Name = "lblSt07"
        Me.lblSt07.Size = New System.Drawing.Size(16, 16)
        Me.lblSt07.TabIndex = 0
        '
        'lblSt06
        '
        Me.lblSt06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt06.Location = New System.Drawing.Point(10, 35)
        Me.lblSt06.Name = "lblSt06"
        Me.lblSt06.Size = New System.Drawing.Size(16, 16)
        Me.lblSt06.TabIndex = 2
        '
        'lblSt05
        '
        Me.lblSt05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt05.Location = New System.Drawing.Point(10, 50)
        Me.lblSt05.Name = "lblSt05"
        Me.lblSt05.Size = New System.Drawing.Size(16, 16)
        Me.lblSt05.TabIndex = 4
        '
        'lblSt04
        '
        Me.lblSt04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt04.Location = New System.Drawing.Point(10, 65)
        Me.lblSt04.Name = "lblSt04"
        Me.lblSt04.Size = New System.Drawing.Size(16, 16)
        Me.lblSt04.TabIndex = 6
        '
        'lblSt03
        '
        Me.lblSt03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt03.Location = New System.Drawing.Point(10, 80)
        Me.lblSt03.Name = "lblSt03"
        Me.lblSt03.Size = New System.Drawing.Size(16, 16)
        Me.lblSt03.TabIndex = 8
        '
        'lblSt02
        '
        Me.lblSt02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt02.Location = New System.Drawing.Point(10, 95)
        Me.lblSt02.Name = "lblSt02"
        Me.lblSt02.Size = New System.Drawing.Size(16, 16)
        Me.lblSt02.TabIndex = 10
        '
        'lblSt01
        '
        Me.lblSt01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt01.Location = New System.Drawing.Point(10, 110)
        Me.lblSt01.Name = "lblSt01"
        Me.lblSt01.Size = New System.Drawing.Size(16, 16)
        Me.lblSt01.TabIndex = 12
        '
        'lblSt00
        '
        Me.lblSt00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSt00.Location = New System.Drawing.Point(10, 125)
        Me.lblSt00.Name = "lblSt00"
        Me.lblSt00.Size = New System.Drawing.Size(16, 16)
        Me.lblSt00.TabIndex = 14
        '
        'lblItemSt07
        '
        Me.lblItemSt07.AutoSize = True
        Me.lblItemSt07.Location = New System.Drawing.Point(25, 20)
        Me.lblItemSt07.Name = "lblItemSt07"
        Me.lblItemSt07.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt07.TabIndex = 1
        Me.lblItemSt07.Text = "07"
        '
        'lblItemSt06
        '
        Me.lblItemSt06.AutoSize = True
        Me.lblItemSt06.Location = New System.Drawing.Point(25, 35)
        Me.lblItemSt06.Name = "lblItemSt06"
        Me.lblItemSt06.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt06.TabIndex = 3
        Me.lblItemSt06.Text = "06"
        '
        'lblItemSt05
        '
        Me.lblItemSt05.AutoSize = True
        Me.lblItemSt05.Location = New System.Drawing.Point(25, 50)
        Me.lblItemSt05.Name = "lblItemSt05"
        Me.lblItemSt05.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt05.TabIndex = 5
        Me.lblItemSt05.Text = "05"
        '
        'lblItemSt04
        '
        Me.lblItemSt04.AutoSize = True
        Me.lblItemSt04.Location = New System.Drawing.Point(25, 65)
        Me.lblItemSt04.Name = "lblItemSt04"
        Me.lblItemSt04.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt04.TabIndex = 7
        Me.lblItemSt04.Text = "04"
        '
        'lblItemSt03
        '
        Me.lblItemSt03.AutoSize = True
        Me.lblItemSt03.Location = New System.Drawing.Point(25, 80)
        Me.lblItemSt03.Name = "lblItemSt03"
        Me.lblItemSt03.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt03.TabIndex = 9
        Me.lblItemSt03.Text = "03"
        '
        'lblItemSt02
        '
        Me.lblItemSt02.AutoSize = True
        Me.lblItemSt02.Location = New System.Drawing.Point(25, 95)
        Me.lblItemSt02.Name = "lblItemSt02"
        Me.lblItemSt02.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt02.TabIndex = 11
        Me.lblItemSt02.Text = "02"
        '
        'lblItemSt01
        '
        Me.lblItemSt01.AutoSize = True
        Me.lblItemSt01.Location = New System.Drawing.Point(25, 110)
        Me.lblItemSt01.Name = "lblItemSt01"
        Me.lblItemSt01.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt01.TabIndex = 13
        Me.lblItemSt01.Text = "01"
        '
        'lblItemSt00
        '
        Me.lblItemSt00.AutoSize = True
        Me.lblItemSt00.Location = New System.Drawing.Point(25, 125)
        Me.lblItemSt00.Name = "lblItemSt00"
        Me.lblItemSt00.Size = New System.Drawing.Size(19, 15)
        Me.lblItemSt00.TabIndex = 15
        Me.lblItemSt00.Text = "00"
        '
        'dgvAmbHandle
        '
        Me.dgvAmbHandle.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAmbHandle.Location = New System.Drawing.Point(0, 0)
        Me.dgvAmbHandle.Name = "dgvAmbHandle"
        Me.dgvAmbHandle.RowTemplate.Height = 21
        Me.dgvAmbHandle.Size = New System.Drawing.Size(800, 635)
        Me.dgvAmbHandle.TabIndex = 1
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(915, 590)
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
        Me.stsInfo.Location = New System.Drawing.Point(0, 640)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(994, 22)
        Me.stsInfo.TabIndex = 3
        Me.stsInfo.Text = "StatusStrip1"
        '
        'frm89AmbHandle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 662)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbxSt)
        Me.Controls.Add(Me.dgvAmbHandle)
        Me.Controls.Add(Me.gbxQuit)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89AmbHandle"
        Me.Text = "AMB Handle"
        Me.gbxSt.ResumeLayout(False)
        Me.gbxSt.PerformLayout()
        CType(Me.dgvAmbHandle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxSt As System.Windows.Forms.GroupBox
    Friend WithEvents lblSt07 As System.Windows.Forms.Label
    Friend WithEvents lblSt06 As System.Windows.Forms.Label
    Friend WithEvents lblSt05 As System.Windows.Forms.Label
    Friend WithEvents lblSt04 As System.Windows.Forms.Label
    Friend WithEvents lblSt03 As System.Windows.Forms.Label
    Friend WithEvents lblSt02 As System.Windows.Forms.Label
    Friend WithEvents lblSt01 As System.Windows.Forms.Label
    Friend WithEvents lblSt00 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt07 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt06 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt05 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt04 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt03 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt02 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt01 As System.Windows.Forms.Label
    Friend WithEvents lblItemSt00 As System.Windows.Forms.Label
    Friend WithEvents dgvAmbHandle As System.Windows.Forms.DataGridView
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89MtrChart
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
        Me.picChart = New System.Windows.Forms.PictureBox()
        Me.pnlSetting = New System.Windows.Forms.Panel()
        Me.pnlCur = New System.Windows.Forms.Panel()
        Me.lblTimeDiff = New System.Windows.Forms.Label()
        Me.lblItemTimeDiff = New System.Windows.Forms.Label()
        Me.hsbCurB = New System.Windows.Forms.HScrollBar()
        Me.hsbCurA = New System.Windows.Forms.HScrollBar()
        Me.chkCur = New System.Windows.Forms.CheckBox()
        Me.lblItemCurB = New System.Windows.Forms.Label()
        Me.lblItemCurA = New System.Windows.Forms.Label()
        Me.dgvScale = New System.Windows.Forms.DataGridView()
        Me.dgvAnalysis = New System.Windows.Forms.DataGridView()
        Me.tbcChart = New System.Windows.Forms.TabControl()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        CType(Me.picChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSetting.SuspendLayout()
        Me.pnlCur.SuspendLayout()
        CType(Me.dgvScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAnalysis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
        '
        'picChart
        '
        Me.picChart.Location = New System.Drawing.Point(0, 0)
        Me.picChart.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.picChart.Name = "picChart"
        Me.picChart.Size = New System.Drawing.Size(500, 420)
        Me.picChart.TabIndex = 0
        Me.picChart.TabStop = False
        '
        'pnlSetting
        '
        Me.pnlSetting.Controls.Add(Me.pnlCur)
        Me.pnlSetting.Controls.Add(Me.dgvScale)
        Me.pnlSetting.Controls.Add(Me.dgvAnalysis)
        Me.pnlSetting.Controls.Add(Me.tbcChart)
        Me.pnlSetting.Location = New System.Drawing.Point(500, 0)
        Me.pnlSetting.Name = "pnlSetting"
        Me.pnlSetting.Size = New System.Drawing.Size(253, 420)
        Me.pnlSetting.TabIndex = 1
        '
        'pnlCur
        '
        Me.pnlCur.Controls.Add(Me.lblTimeDiff)
        Me.pnlCur.Controls.Add(Me.lblItemTimeDiff)
        Me.pnlCur.Controls.Add(Me.hsbCurB)
        Me.pnlCur.Controls.Add(Me.hsbCurA)
        Me.pnlCur.Controls.Add(Me.chkCur)
        Me.pnlCur.Controls.Add(Me.lblItemCurB)
        Me.pnlCur.Controls.Add(Me.lblItemCurA)
        Me.pnlCur.Location = New System.Drawing.Point(0, 338)
        Me.pnlCur.Name = "pnlCur"
        Me.pnlCur.Size = New System.Drawing.Size(202, 81)
        Me.pnlCur.TabIndex = 2
        '
        'lblTimeDiff
        '
        Me.lblTimeDiff.AutoSize = True
        Me.lblTimeDiff.Location = New System.Drawing.Point(115, 55)
        Me.lblTimeDiff.Name = "lblTimeDiff"
        Me.lblTimeDiff.Size = New System.Drawing.Size(56, 15)
        Me.lblTimeDiff.TabIndex = 6
        Me.lblTimeDiff.Text = "Time Diff"
        '
        'lblItemTimeDiff
        '
        Me.lblItemTimeDiff.AutoSize = True
        Me.lblItemTimeDiff.Location = New System.Drawing.Point(31, 55)
        Me.lblItemTimeDiff.Name = "lblItemTimeDiff"
        Me.lblItemTimeDiff.Size = New System.Drawing.Size(72, 15)
        Me.lblItemTimeDiff.TabIndex = 5
        Me.lblItemTimeDiff.Text = "Time Diff [s]"
        '
        'hsbCurB
        '
        Me.hsbCurB.Location = New System.Drawing.Point(115, 25)
        Me.hsbCurB.Name = "hsbCurB"
        Me.hsbCurB.Size = New System.Drawing.Size(30, 20)
        Me.hsbCurB.TabIndex = 4
        '
        'hsbCurA
        '
        Me.hsbCurA.Location = New System.Drawing.Point(115, 5)
        Me.hsbCurA.Name = "hsbCurA"
        Me.hsbCurA.Size = New System.Drawing.Size(30, 20)
        Me.hsbCurA.TabIndex = 2
        '
        'chkCur
        '
        Me.chkCur.AutoSize = True
        Me.chkCur.Location = New System.Drawing.Point(5, 5)
        Me.chkCur.Name = "chkCur"
        Me.chkCur.Size = New System.Drawing.Size(61, 19)
        Me.chkCur.TabIndex = 0
        Me.chkCur.Text = "Cursor"
        Me.chkCur.UseVisualStyleBackColor = True
        '
        'lblItemCurB
        '
        Me.lblItemCurB.AutoSize = True
        Me.lblItemCurB.Location = New System.Drawing.Point(90, 30)
        Me.lblItemCurB.Name = "lblItemCurB"
        Me.lblItemCurB.Size = New System.Drawing.Size(14, 15)
        Me.lblItemCurB.TabIndex = 3
        Me.lblItemCurB.Text = "B"
        '
        'lblItemCurA
        '
        Me.lblItemCurA.AutoSize = True
        Me.lblItemCurA.Location = New System.Drawing.Point(90, 5)
        Me.lblItemCurA.Name = "lblItemCurA"
        Me.lblItemCurA.Size = New System.Drawing.Size(15, 15)
        Me.lblItemCurA.TabIndex = 1
        Me.lblItemCurA.Text = "A"
        '
        'dgvScale
        '
        Me.dgvScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvScale.Location = New System.Drawing.Point(0, 60)
        Me.dgvScale.Name = "dgvScale"
        Me.dgvScale.RowTemplate.Height = 21
        Me.dgvScale.Size = New System.Drawing.Size(100, 25)
        Me.dgvScale.TabIndex = 1
        '
        'dgvAnalysis
        '
        Me.dgvAnalysis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAnalysis.Location = New System.Drawing.Point(0, 30)
        Me.dgvAnalysis.Name = "dgvAnalysis"
        Me.dgvAnalysis.RowTemplate.Height = 21
        Me.dgvAnalysis.Size = New System.Drawing.Size(100, 25)
        Me.dgvAnalysis.TabIndex = 0
        '
        'tbcChart
        '
        Me.tbcChart.Location = New System.Drawing.Point(0, 0)
        Me.tbcChart.Name = "tbcChart"
        Me.tbcChart.SelectedIndex = 0
        Me.tbcChart.Size = New System.Drawing.Size(100, 25)
        Me.tbcChart.TabIndex = 3
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(412, 368)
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
        Me.stsInfo.Location = New System.Drawing.Point(0, 420)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(754, 22)
        Me.stsInfo.TabIndex = 2
        Me.stsInfo.Text = "StatusStrip1"
        '
        'frm89MtrChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 442)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.pnlSetting)
        Me.Controls.Add(Me.picChart)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89MtrChart"
        Me.Text = "frm89MdChart"
        CType(Me.picChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSetting.ResumeLayout(False)
        Me.pnlCur.ResumeLayout(False)
        Me.pnlCur.PerformLayout()
        CType(Me.dgvScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAnalysis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picChart As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSetting As System.Windows.Forms.Panel
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents dgvAnalysis As System.Windows.Forms.DataGridView
    Friend WithEvents dgvScale As System.Windows.Forms.DataGridView
    Friend WithEvents tbcChart As System.Windows.Forms.TabControl
    Friend WithEvents lblItemCurB As System.Windows.Forms.Label
    Friend WithEvents lblItemCurA As System.Windows.Forms.Label
    Friend WithEvents chkCur As System.Windows.Forms.CheckBox
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents pnlCur As System.Windows.Forms.Panel
    Friend WithEvents hsbCurB As System.Windows.Forms.HScrollBar
    Friend WithEvents hsbCurA As System.Windows.Forms.HScrollBar
    Friend WithEvents lblTimeDiff As System.Windows.Forms.Label
    Friend WithEvents lblItemTimeDiff As System.Windows.Forms.Label
End Class

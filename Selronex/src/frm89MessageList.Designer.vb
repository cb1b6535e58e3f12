<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89MessageList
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
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.dgvMsg = New System.Windows.Forms.DataGridView()
        Me.dgvWarn = New System.Windows.Forms.DataGridView()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.gbxQuit.SuspendLayout()
        CType(Me.dgvMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvWarn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(170, 0)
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
        'dgvMsg
        '
        Me.dgvMsg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMsg.Location = New System.Drawing.Point(0, 50)
        Me.dgvMsg.Name = "dgvMsg"
        Me.dgvMsg.RowTemplate.Height = 21
        Me.dgvMsg.Size = New System.Drawing.Size(100, 25)
        Me.dgvMsg.TabIndex = 2
        '
        'dgvWarn
        '
        Me.dgvWarn.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWarn.Location = New System.Drawing.Point(0, 0)
        Me.dgvWarn.Name = "dgvWarn"
        Me.dgvWarn.RowTemplate.Height = 21
        Me.dgvWarn.Size = New System.Drawing.Size(100, 25)
        Me.dgvWarn.TabIndex = 1
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 100)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(244, 22)
        Me.stsInfo.TabIndex = 3
        '
        'frm89MessageList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 122)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.dgvMsg)
        Me.Controls.Add(Me.dgvWarn)
        Me.Controls.Add(Me.gbxQuit)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm89MessageList"
        Me.Text = "frm89MessageList"
        Me.gbxQuit.ResumeLayout(False)
        CType(Me.dgvMsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvWarn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents dgvMsg As System.Windows.Forms.DataGridView
    Friend WithEvents dgvWarn As System.Windows.Forms.DataGridView
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89AmbTestBox
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvTestBox = New System.Windows.Forms.DataGridView()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        CType(Me.dgvTestBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvTestBox
        '
        Me.dgvTestBox.Location = New System.Drawing.Point(12, 12)
        Me.dgvTestBox.Name = "dgvTestBox"
        Me.dgvTestBox.Size = New System.Drawing.Size(300, 315)
        Me.dgvTestBox.TabIndex = 0
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(318, 12)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(60, 25)
        Me.btnRead.TabIndex = 1
        Me.btnRead.Text = "Read"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(318, 43)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(60, 25)
        Me.btnWrite.TabIndex = 2
        Me.btnWrite.Text = "Write"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(318, 280)
        Me.gbxQuit.Name = "gbxQuit"
        Me.gbxQuit.Size = New System.Drawing.Size(70, 45)
        Me.gbxQuit.TabIndex = 3
        Me.gbxQuit.TabStop = False
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(5, 15)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(60, 25)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'stsInfo
        '
        Me.stsInfo.Location = New System.Drawing.Point(0, 339)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(394, 22)
        Me.stsInfo.TabIndex = 4
        '
        'frm89AmbTestBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 361)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.dgvTestBox)
        Me.Name = "frm89AmbTestBox"
        CType(Me.dgvTestBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvTestBox As System.Windows.Forms.DataGridView
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
End Class

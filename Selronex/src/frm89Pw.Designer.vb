<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89Pw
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
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnReg = New System.Windows.Forms.Button()
        Me.txtPw = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblItemPw = New System.Windows.Forms.Label()
        Me.lblItemUser = New System.Windows.Forms.Label()
        Me.lblRemarks = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(200, 115)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(75, 25)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "&Cancel"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(100, 115)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(75, 25)
        Me.btnDel.TabIndex = 7
        Me.btnDel.Text = "&Delete"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnReg
        '
        Me.btnReg.Location = New System.Drawing.Point(20, 115)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New System.Drawing.Size(75, 25)
        Me.btnReg.TabIndex = 6
        Me.btnReg.Text = "&Register"
        Me.btnReg.UseVisualStyleBackColor = True
        '
        'txtPw
        '
        Me.txtPw.Location = New System.Drawing.Point(105, 72)
        Me.txtPw.Name = "txtPw"
        Me.txtPw.Size = New System.Drawing.Size(170, 23)
        Me.txtPw.TabIndex = 5
        '
        'lblUser
        '
        Me.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUser.Location = New System.Drawing.Point(105, 42)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(170, 23)
        Me.lblUser.TabIndex = 3
        '
        'lblItemPw
        '
        Me.lblItemPw.AutoEllipsis = True
        Me.lblItemPw.Location = New System.Drawing.Point(20, 75)
        Me.lblItemPw.Name = "lblItemPw"
        Me.lblItemPw.Size = New System.Drawing.Size(60, 15)
        Me.lblItemPw.TabIndex = 4
        Me.lblItemPw.Text = "&Password:"
        '
        'lblItemUser
        '
        Me.lblItemUser.AutoSize = True
        Me.lblItemUser.Location = New System.Drawing.Point(20, 45)
        Me.lblItemUser.Name = "lblItemUser"
        Me.lblItemUser.Size = New System.Drawing.Size(68, 15)
        Me.lblItemUser.TabIndex = 2
        Me.lblItemUser.Text = "User Name:"
        '
        'lblRemarks
        '
        Me.lblRemarks.AutoSize = True
        Me.lblRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRemarks.Location = New System.Drawing.Point(10, 10)
        Me.lblRemarks.Name = "lblRemarks"
        Me.lblRemarks.Size = New System.Drawing.Size(190, 17)
        Me.lblRemarks.TabIndex = 1
        Me.lblRemarks.Text = "Licenced User for Advanced Mode"
        Me.lblRemarks.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm89Pw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 152)
        Me.Controls.Add(Me.lblRemarks)
        Me.Controls.Add(Me.txtPw)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.lblItemPw)
        Me.Controls.Add(Me.btnReg)
        Me.Controls.Add(Me.lblItemUser)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89Pw"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frm89Pw"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents btnReg As System.Windows.Forms.Button
    Friend WithEvents txtPw As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblItemPw As System.Windows.Forms.Label
    Friend WithEvents lblItemUser As System.Windows.Forms.Label
    Friend WithEvents lblRemarks As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89Diagnostic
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbxFailRec = New System.Windows.Forms.GroupBox()
        Me.txtFailRec = New System.Windows.Forms.TextBox()
        Me.btnFailRecFolder = New System.Windows.Forms.Button()
        Me.btnFailRecRead = New System.Windows.Forms.Button()
        Me.gbxHist = New System.Windows.Forms.GroupBox()
        Me.txtHist = New System.Windows.Forms.TextBox()
        Me.btnHistFolder = New System.Windows.Forms.Button()
        Me.btnHistRead = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.gbxFailRec.SuspendLayout()
        Me.gbxHist.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbxFailRec
        '
        Me.gbxFailRec.Controls.Add(Me.txtFailRec)
        Me.gbxFailRec.Controls.Add(Me.btnFailRecFolder)
        Me.gbxFailRec.Controls.Add(Me.btnFailRecRead)
        Me.gbxFailRec.Location = New System.Drawing.Point(10, 10)
        Me.gbxFailRec.Name = "gbxFailRec"
        Me.gbxFailRec.Size = New System.Drawing.Size(420, 80)
        Me.gbxFailRec.TabIndex = 0
        Me.gbxFailRec.TabStop = False
        Me.gbxFailRec.Text = "Failure Recorder"
        '
        'txtFailRec
        '
        Me.txtFailRec.Location = New System.Drawing.Point(10, 20)
        Me.txtFailRec.Name = "txtFailRec"
        Me.txtFailRec.ReadOnly = True
        Me.txtFailRec.Size = New System.Drawing.Size(365, 20)
        Me.txtFailRec.TabIndex = 0
        '
        'btnFailRecFolder
        '
        Me.btnFailRecFolder.Location = New System.Drawing.Point(380, 18)
        Me.btnFailRecFolder.Name = "btnFailRecFolder"
        Me.btnFailRecFolder.Size = New System.Drawing.Size(30, 23)
        Me.btnFailRecFolder.TabIndex = 1
        Me.btnFailRecFolder.Text = "..."
        Me.btnFailRecFolder.UseVisualStyleBackColor = True
        '
        'btnFailRecRead
        '
        Me.btnFailRecRead.Location = New System.Drawing.Point(10, 47)
        Me.btnFailRecRead.Name = "btnFailRecRead"
        Me.btnFailRecRead.Size = New System.Drawing.Size(160, 25)
        Me.btnFailRecRead.TabIndex = 2
        Me.btnFailRecRead.Text = "Read and Save"
        Me.btnFailRecRead.UseVisualStyleBackColor = True
        '
        'gbxHist
        '
        Me.gbxHist.Controls.Add(Me.txtHist)
        Me.gbxHist.Controls.Add(Me.btnHistFolder)
        Me.gbxHist.Controls.Add(Me.btnHistRead)
        Me.gbxHist.Location = New System.Drawing.Point(10, 100)
        Me.gbxHist.Name = "gbxHist"
        Me.gbxHist.Size = New System.Drawing.Size(420, 80)
        Me.gbxHist.TabIndex = 1
        Me.gbxHist.TabStop = False
        Me.gbxHist.Text = "History Information"
        '
        'txtHist
        '
        Me.txtHist.Location = New System.Drawing.Point(10, 20)
        Me.txtHist.Name = "txtHist"
        Me.txtHist.ReadOnly = True
        Me.txtHist.Size = New System.Drawing.Size(365, 20)
        Me.txtHist.TabIndex = 0
        '
        'btnHistFolder
        '
        Me.btnHistFolder.Location = New System.Drawing.Point(380, 18)
        Me.btnHistFolder.Name = "btnHistFolder"
        Me.btnHistFolder.Size = New System.Drawing.Size(30, 23)
        Me.btnHistFolder.TabIndex = 1
        Me.btnHistFolder.Text = "..."
        Me.btnHistFolder.UseVisualStyleBackColor = True
        '
        'btnHistRead
        '
        Me.btnHistRead.Location = New System.Drawing.Point(10, 47)
        Me.btnHistRead.Name = "btnHistRead"
        Me.btnHistRead.Size = New System.Drawing.Size(160, 25)
        Me.btnHistRead.TabIndex = 2
        Me.btnHistRead.Text = "Read and Save"
        Me.btnHistRead.UseVisualStyleBackColor = True
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = False
        Me.lblMsg.Location = New System.Drawing.Point(10, 190)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(330, 40)
        Me.lblMsg.TabIndex = 2
        '
        'btnQuit
        '
        Me.btnQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnQuit.Location = New System.Drawing.Point(355, 195)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(75, 25)
        Me.btnQuit.TabIndex = 3
        Me.btnQuit.Text = "&Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'frm89Diagnostic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnQuit
        Me.ClientSize = New System.Drawing.Size(440, 235)
        Me.Controls.Add(Me.gbxFailRec)
        Me.Controls.Add(Me.gbxHist)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.btnQuit)
        Me.Name = "frm89Diagnostic"
        Me.Text = "Diagnostic"
        Me.gbxFailRec.ResumeLayout(False)
        Me.gbxFailRec.PerformLayout()
        Me.gbxHist.ResumeLayout(False)
        Me.gbxHist.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbxFailRec As System.Windows.Forms.GroupBox
    Friend WithEvents txtFailRec As System.Windows.Forms.TextBox
    Friend WithEvents btnFailRecFolder As System.Windows.Forms.Button
    Friend WithEvents btnFailRecRead As System.Windows.Forms.Button
    Friend WithEvents gbxHist As System.Windows.Forms.GroupBox
    Friend WithEvents txtHist As System.Windows.Forms.TextBox
    Friend WithEvents btnHistFolder As System.Windows.Forms.Button
    Friend WithEvents btnHistRead As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnQuit As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89About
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm89About))
        Me.lblWarn = New System.Windows.Forms.Label()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.lblCopyrights = New System.Windows.Forms.Label()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.pnlFront = New System.Windows.Forms.Panel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblWebAddr = New System.Windows.Forms.Label()
        Me.pnlBack = New System.Windows.Forms.Panel()
        Me.lblProduct2 = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.pnlFront.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBack.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblWarn
        '
        Me.lblWarn.Location = New System.Drawing.Point(10, 240)
        Me.lblWarn.Name = "lblWarn"
        Me.lblWarn.Size = New System.Drawing.Size(365, 85)
        Me.lblWarn.TabIndex = 3
        Me.lblWarn.Text = resources.GetString("lblWarn.Text")
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(410, 383)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(75, 30)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "OK"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'lblCopyrights
        '
        Me.lblCopyrights.AutoSize = True
        Me.lblCopyrights.Location = New System.Drawing.Point(10, 175)
        Me.lblCopyrights.Name = "lblCopyrights"
        Me.lblCopyrights.Size = New System.Drawing.Size(133, 15)
        Me.lblCopyrights.TabIndex = 2
        Me.lblCopyrights.Text = "Copyright && Trademark"
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.Location = New System.Drawing.Point(10, 133)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(46, 15)
        Me.lblVer.TabIndex = 1
        Me.lblVer.Text = "Version"
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Location = New System.Drawing.Point(10, 78)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(49, 15)
        Me.lblProduct.TabIndex = 0
        Me.lblProduct.Text = "Product"
        '
        'pnlFront
        '
        Me.pnlFront.Controls.Add(Me.picLogo)
        Me.pnlFront.Controls.Add(Me.lblWebAddr)
        Me.pnlFront.Location = New System.Drawing.Point(250, 0)
        Me.pnlFront.Name = "pnlFront"
        Me.pnlFront.Size = New System.Drawing.Size(250, 135)
        Me.pnlFront.TabIndex = 1
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(0, 96)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(150, 39)
        Me.picLogo.TabIndex = 6
        Me.picLogo.TabStop = False
        '
        'lblWebAddr
        '
        Me.lblWebAddr.AutoSize = True
        Me.lblWebAddr.Location = New System.Drawing.Point(119, 10)
        Me.lblWebAddr.Name = "lblWebAddr"
        Me.lblWebAddr.Size = New System.Drawing.Size(76, 15)
        Me.lblWebAddr.TabIndex = 0
        Me.lblWebAddr.Text = "Web Address"
        '
        'pnlBack
        '
        Me.pnlBack.Controls.Add(Me.lblProduct2)
        Me.pnlBack.Controls.Add(Me.picIcon)
        Me.pnlBack.Controls.Add(Me.lblWarn)
        Me.pnlBack.Controls.Add(Me.lblCopyrights)
        Me.pnlBack.Controls.Add(Me.lblVer)
        Me.pnlBack.Controls.Add(Me.lblProduct)
        Me.pnlBack.Location = New System.Drawing.Point(0, 96)
        Me.pnlBack.Name = "pnlBack"
        Me.pnlBack.Size = New System.Drawing.Size(400, 332)
        Me.pnlBack.TabIndex = 2
        '
        'lblProduct2
        '
        Me.lblProduct2.AutoSize = True
        Me.lblProduct2.Location = New System.Drawing.Point(10, 93)
        Me.lblProduct2.Name = "lblProduct2"
        Me.lblProduct2.Size = New System.Drawing.Size(55, 15)
        Me.lblProduct2.TabIndex = 4
        Me.lblProduct2.Text = "Product2"
        '
        'picIcon
        '
        Me.picIcon.Location = New System.Drawing.Point(15, 15)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(48, 48)
        Me.picIcon.TabIndex = 3
        Me.picIcon.TabStop = False
        '
        'frm89About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 422)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.pnlFront)
        Me.Controls.Add(Me.pnlBack)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frm89About"
        Me.pnlFront.ResumeLayout(False)
        Me.pnlFront.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBack.ResumeLayout(False)
        Me.pnlBack.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents lblWarn As System.Windows.Forms.Label
    Friend WithEvents lblCopyrights As System.Windows.Forms.Label
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlFront As System.Windows.Forms.Panel
    Friend WithEvents pnlBack As System.Windows.Forms.Panel
    Friend WithEvents lblWebAddr As System.Windows.Forms.Label
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblProduct2 As System.Windows.Forms.Label
End Class

Imports Selronex.Stp
Imports Selronex.Stp.Defined

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89Logging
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
        Me.btnApply = New System.Windows.Forms.Button()
        Me.lvwItem = New System.Windows.Forms.ListView()
        Me.nudNum = New System.Windows.Forms.NumericUpDown()
        Me.chkSync = New System.Windows.Forms.CheckBox()
        Me.rbtUnitMin = New System.Windows.Forms.RadioButton()
        Me.rbtUnitSec = New System.Windows.Forms.RadioButton()
        Me.nudInt = New System.Windows.Forms.NumericUpDown()
        Me.rbtFileTsv = New System.Windows.Forms.RadioButton()
        Me.rbtFileCsv = New System.Windows.Forms.RadioButton()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.lblItemComment = New System.Windows.Forms.Label()
        Me.lblItemFile = New System.Windows.Forms.Label()
        Me.pnlFile = New System.Windows.Forms.Panel()
        Me.lblItemNum = New System.Windows.Forms.Label()
        Me.pnlInt = New System.Windows.Forms.Panel()
        Me.lblItemInt = New System.Windows.Forms.Label()
        Me.lblItemFolder = New System.Windows.Forms.Label()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.lblItemItems = New System.Windows.Forms.Label()
        CType(Me.nudNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFile.SuspendLayout()
        Me.pnlInt.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(445, 15)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 30)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lvwItem
        '
        Me.lvwItem.Location = New System.Drawing.Point(10, 170)
        Me.lvwItem.Name = "lvwItem"
        Me.lvwItem.Size = New System.Drawing.Size(515, 250)
        Me.lvwItem.TabIndex = 16
        Me.lvwItem.UseCompatibleStateImageBehavior = False
        '
        'nudNum
        '
        Me.nudNum.Location = New System.Drawing.Point(237, 33)
        Me.nudNum.Name = "nudNum"
        Me.nudNum.Size = New System.Drawing.Size(75, 23)
        Me.nudNum.TabIndex = 5
        '
        'chkSync
        '
        Me.chkSync.AutoSize = True
        Me.chkSync.Location = New System.Drawing.Point(305, 67)
        Me.chkSync.Name = "chkSync"
        Me.chkSync.Size = New System.Drawing.Size(91, 19)
        Me.chkSync.TabIndex = 9
        Me.chkSync.Text = "Sync Comm"
        Me.chkSync.UseVisualStyleBackColor = True
        '
        'rbtUnitMin
        '
        Me.rbtUnitMin.AutoSize = True
        Me.rbtUnitMin.Location = New System.Drawing.Point(60, 5)
        Me.rbtUnitMin.Name = "rbtUnitMin"
        Me.rbtUnitMin.Size = New System.Drawing.Size(46, 19)
        Me.rbtUnitMin.TabIndex = 1
        Me.rbtUnitMin.TabStop = True
        Me.rbtUnitMin.Text = "Min"
        Me.rbtUnitMin.UseVisualStyleBackColor = True
        '
        'rbtUnitSec
        '
        Me.rbtUnitSec.AutoSize = True
        Me.rbtUnitSec.Location = New System.Drawing.Point(0, 5)
        Me.rbtUnitSec.Name = "rbtUnitSec"
        Me.rbtUnitSec.Size = New System.Drawing.Size(43, 19)
        Me.rbtUnitSec.TabIndex = 0
        Me.rbtUnitSec.TabStop = True
        Me.rbtUnitSec.Text = "Sec"
        Me.rbtUnitSec.UseVisualStyleBackColor = True
        '
        'nudInt
        '
        Me.nudInt.Location = New System.Drawing.Point(105, 65)
        Me.nudInt.Name = "nudInt"
        Me.nudInt.Size = New System.Drawing.Size(50, 23)
        Me.nudInt.TabIndex = 7
        '
        'rbtFileTsv
        '
        Me.rbtFileTsv.AutoSize = True
        Me.rbtFileTsv.Location = New System.Drawing.Point(60, 5)
        Me.rbtFileTsv.Name = "rbtFileTsv"
        Me.rbtFileTsv.Size = New System.Drawing.Size(45, 19)
        Me.rbtFileTsv.TabIndex = 1
        Me.rbtFileTsv.TabStop = True
        Me.rbtFileTsv.Text = "TSV"
        Me.rbtFileTsv.UseVisualStyleBackColor = True
        '
        'rbtFileCsv
        '
        Me.rbtFileCsv.AutoSize = True
        Me.rbtFileCsv.Location = New System.Drawing.Point(0, 5)
        Me.rbtFileCsv.Name = "rbtFileCsv"
        Me.rbtFileCsv.Size = New System.Drawing.Size(46, 19)
        Me.rbtFileCsv.TabIndex = 0
        Me.rbtFileCsv.TabStop = True
        Me.rbtFileCsv.Text = "CSV"
        Me.rbtFileCsv.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.CausesValidation = False
        Me.btnQuit.Location = New System.Drawing.Point(445, 55)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(75, 30)
        Me.btnQuit.TabIndex = 0
        Me.btnQuit.Text = "&Cancel"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 430)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(534, 22)
        Me.stsInfo.TabIndex = 17
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(90, 120)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(300, 23)
        Me.txtComment.TabIndex = 14
        '
        'lblItemComment
        '
        Me.lblItemComment.AutoSize = True
        Me.lblItemComment.Location = New System.Drawing.Point(10, 122)
        Me.lblItemComment.Name = "lblItemComment"
        Me.lblItemComment.Size = New System.Drawing.Size(67, 15)
        Me.lblItemComment.TabIndex = 13
        Me.lblItemComment.Text = "Comment :"
        '
        'lblItemFile
        '
        Me.lblItemFile.AutoSize = True
        Me.lblItemFile.Location = New System.Drawing.Point(10, 7)
        Me.lblItemFile.Name = "lblItemFile"
        Me.lblItemFile.Size = New System.Drawing.Size(60, 15)
        Me.lblItemFile.TabIndex = 2
        Me.lblItemFile.Text = "File Type :"
        '
        'pnlFile
        '
        Me.pnlFile.Controls.Add(Me.rbtFileTsv)
        Me.pnlFile.Controls.Add(Me.rbtFileCsv)
        Me.pnlFile.Location = New System.Drawing.Point(90, 0)
        Me.pnlFile.Name = "pnlFile"
        Me.pnlFile.Size = New System.Drawing.Size(120, 30)
        Me.pnlFile.TabIndex = 3
        '
        'lblItemNum
        '
        Me.lblItemNum.AutoSize = True
        Me.lblItemNum.Location = New System.Drawing.Point(10, 37)
        Me.lblItemNum.Name = "lblItemNum"
        Me.lblItemNum.Size = New System.Drawing.Size(214, 15)
        Me.lblItemNum.TabIndex = 4
        Me.lblItemNum.Text = "Number of Log Data Per File (1-43200) :"
        '
        'pnlInt
        '
        Me.pnlInt.Controls.Add(Me.rbtUnitMin)
        Me.pnlInt.Controls.Add(Me.rbtUnitSec)
        Me.pnlInt.Location = New System.Drawing.Point(170, 60)
        Me.pnlInt.Name = "pnlInt"
        Me.pnlInt.Size = New System.Drawing.Size(120, 30)
        Me.pnlInt.TabIndex = 8
        '
        'lblItemInt
        '
        Me.lblItemInt.AutoSize = True
        Me.lblItemInt.Location = New System.Drawing.Point(10, 67)
        Me.lblItemInt.Name = "lblItemInt"
        Me.lblItemInt.Size = New System.Drawing.Size(83, 15)
        Me.lblItemInt.TabIndex = 6
        Me.lblItemInt.Text = "Interval (1-59):"
        '
        'lblItemFolder
        '
        Me.lblItemFolder.AutoSize = True
        Me.lblItemFolder.Location = New System.Drawing.Point(10, 97)
        Me.lblItemFolder.Name = "lblItemFolder"
        Me.lblItemFolder.Size = New System.Drawing.Size(46, 15)
        Me.lblItemFolder.TabIndex = 10
        Me.lblItemFolder.Text = "Folder :"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(90, 95)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(300, 23)
        Me.txtFolder.TabIndex = 11
        '
        'btnFolder
        '
        Me.btnFolder.CausesValidation = False
        Me.btnFolder.Location = New System.Drawing.Point(390, 94)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(30, 23)
        Me.btnFolder.TabIndex = 12
        Me.btnFolder.Text = "..."
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'lblItemItems
        '
        Me.lblItemItems.AutoSize = True
        Me.lblItemItems.Location = New System.Drawing.Point(10, 150)
        Me.lblItemItems.Name = "lblItemItems"
        Me.lblItemItems.Size = New System.Drawing.Size(89, 15)
        Me.lblItemItems.TabIndex = 15
        Me.lblItemItems.Text = "Logging Items :"
        '
        'frm89Logging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 452)
        Me.Controls.Add(Me.lblItemItems)
        Me.Controls.Add(Me.btnFolder)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.lblItemFolder)
        Me.Controls.Add(Me.chkSync)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.lblItemComment)
        Me.Controls.Add(Me.nudInt)
        Me.Controls.Add(Me.nudNum)
        Me.Controls.Add(Me.lblItemInt)
        Me.Controls.Add(Me.lblItemNum)
        Me.Controls.Add(Me.lblItemFile)
        Me.Controls.Add(Me.pnlInt)
        Me.Controls.Add(Me.pnlFile)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.lvwItem)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89Logging"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frm89Logging"
        CType(Me.nudNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFile.ResumeLayout(False)
        Me.pnlFile.PerformLayout()
        Me.pnlInt.ResumeLayout(False)
        Me.pnlInt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lvwItem As System.Windows.Forms.ListView
    Friend WithEvents nudNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudInt As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbtUnitMin As System.Windows.Forms.RadioButton
    Friend WithEvents rbtUnitSec As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFileTsv As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFileCsv As System.Windows.Forms.RadioButton
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents chkSync As System.Windows.Forms.CheckBox
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents lblItemComment As System.Windows.Forms.Label
    Friend WithEvents lblItemFile As System.Windows.Forms.Label
    Friend WithEvents pnlFile As System.Windows.Forms.Panel
    Friend WithEvents lblItemNum As System.Windows.Forms.Label
    Friend WithEvents pnlInt As System.Windows.Forms.Panel
    Friend WithEvents lblItemInt As System.Windows.Forms.Label
    Friend WithEvents lblItemFolder As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnFolder As System.Windows.Forms.Button
    Friend WithEvents lblItemItems As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89Sequence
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
        Me.lblItemAccTime = New System.Windows.Forms.Label()
        Me.lblItemBrkTime = New System.Windows.Forms.Label()
        Me.lblItemRepeatTime = New System.Windows.Forms.Label()
        Me.gbxSeq = New System.Windows.Forms.GroupBox()
        Me.btnSeqStop = New System.Windows.Forms.Button()
        Me.btnSeqStart = New System.Windows.Forms.Button()
        Me.chkKeepRot = New System.Windows.Forms.CheckBox()
        Me.nudRepeatTime = New System.Windows.Forms.NumericUpDown()
        Me.nudStopTime = New System.Windows.Forms.NumericUpDown()
        Me.nudStartTime = New System.Windows.Forms.NumericUpDown()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.txtSeq = New System.Windows.Forms.TextBox()
        Me.btnSeqRun = New System.Windows.Forms.Button()
        Me.btnSeqAbort = New System.Windows.Forms.Button()
        Me.btnSeqLoad = New System.Windows.Forms.Button()
        Me.lstSeq = New System.Windows.Forms.ListBox()
        Me.pnlSeq = New System.Windows.Forms.Panel()
        Me.gbxSeq.SuspendLayout()
        CType(Me.nudRepeatTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStopTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxQuit.SuspendLayout()
        Me.pnlSeq.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblItemAccTime
        '
        Me.lblItemAccTime.AutoSize = True
        Me.lblItemAccTime.Location = New System.Drawing.Point(10, 25)
        Me.lblItemAccTime.Name = "lblItemAccTime"
        Me.lblItemAccTime.Size = New System.Drawing.Size(47, 15)
        Me.lblItemAccTime.TabIndex = 0
        Me.lblItemAccTime.Text = "Start [s]"
        '
        'lblItemBrkTime
        '
        Me.lblItemBrkTime.AutoSize = True
        Me.lblItemBrkTime.Location = New System.Drawing.Point(10, 50)
        Me.lblItemBrkTime.Name = "lblItemBrkTime"
        Me.lblItemBrkTime.Size = New System.Drawing.Size(47, 15)
        Me.lblItemBrkTime.TabIndex = 2
        Me.lblItemBrkTime.Text = "Stop [s]"
        '
        'lblItemRepeatTime
        '
        Me.lblItemRepeatTime.AutoSize = True
        Me.lblItemRepeatTime.Location = New System.Drawing.Point(10, 75)
        Me.lblItemRepeatTime.Name = "lblItemRepeatTime"
        Me.lblItemRepeatTime.Size = New System.Drawing.Size(43, 15)
        Me.lblItemRepeatTime.TabIndex = 4
        Me.lblItemRepeatTime.Text = "Repeat"
        '
        'gbxSeq
        '
        Me.gbxSeq.Controls.Add(Me.btnSeqStop)
        Me.gbxSeq.Controls.Add(Me.btnSeqStart)
        Me.gbxSeq.Controls.Add(Me.chkKeepRot)
        Me.gbxSeq.Controls.Add(Me.nudRepeatTime)
        Me.gbxSeq.Controls.Add(Me.nudStopTime)
        Me.gbxSeq.Controls.Add(Me.nudStartTime)
        Me.gbxSeq.Controls.Add(Me.lblItemAccTime)
        Me.gbxSeq.Controls.Add(Me.lblItemRepeatTime)
        Me.gbxSeq.Controls.Add(Me.lblItemBrkTime)
        Me.gbxSeq.Location = New System.Drawing.Point(10, 10)
        Me.gbxSeq.Name = "gbxSeq"
        Me.gbxSeq.Size = New System.Drawing.Size(290, 135)
        Me.gbxSeq.TabIndex = 1
        Me.gbxSeq.TabStop = False
        Me.gbxSeq.Text = "Start/Stop"
        '
        'btnSeqStop
        '
        Me.btnSeqStop.Location = New System.Drawing.Point(200, 60)
        Me.btnSeqStop.Name = "btnSeqStop"
        Me.btnSeqStop.Size = New System.Drawing.Size(75, 30)
        Me.btnSeqStop.TabIndex = 8
        Me.btnSeqStop.Text = "Stop"
        Me.btnSeqStop.UseVisualStyleBackColor = True
        '
        'btnSeqStart
        '
        Me.btnSeqStart.Location = New System.Drawing.Point(200, 25)
        Me.btnSeqStart.Name = "btnSeqStart"
        Me.btnSeqStart.Size = New System.Drawing.Size(75, 30)
        Me.btnSeqStart.TabIndex = 7
        Me.btnSeqStart.Text = "Start"
        Me.btnSeqStart.UseVisualStyleBackColor = True
        '
        'chkKeepRot
        '
        Me.chkKeepRot.AutoSize = True
        Me.chkKeepRot.Location = New System.Drawing.Point(10, 105)
        Me.chkKeepRot.Name = "chkKeepRot"
        Me.chkKeepRot.Size = New System.Drawing.Size(183, 19)
        Me.chkKeepRot.TabIndex = 6
        Me.chkKeepRot.Text = "Keep Rotation After Sequence"
        Me.chkKeepRot.UseVisualStyleBackColor = True
        '
        'nudRepeatTime
        '
        Me.nudRepeatTime.Location = New System.Drawing.Point(75, 75)
        Me.nudRepeatTime.Name = "nudRepeatTime"
        Me.nudRepeatTime.Size = New System.Drawing.Size(75, 23)
        Me.nudRepeatTime.TabIndex = 5
        '
        'nudStopTime
        '
        Me.nudStopTime.Location = New System.Drawing.Point(75, 50)
        Me.nudStopTime.Name = "nudStopTime"
        Me.nudStopTime.Size = New System.Drawing.Size(75, 23)
        Me.nudStopTime.TabIndex = 3
        '
        'nudStartTime
        '
        Me.nudStartTime.Location = New System.Drawing.Point(75, 25)
        Me.nudStartTime.Name = "nudStartTime"
        Me.nudStartTime.Size = New System.Drawing.Size(75, 23)
        Me.nudStartTime.TabIndex = 1
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 152)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Size = New System.Drawing.Size(687, 22)
        Me.stsInfo.TabIndex = 2
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(608, 5)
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
        'txtSeq
        '
        Me.txtSeq.Location = New System.Drawing.Point(7, 6)
        Me.txtSeq.Multiline = True
        Me.txtSeq.Name = "txtSeq"
        Me.txtSeq.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSeq.Size = New System.Drawing.Size(200, 130)
        Me.txtSeq.TabIndex = 3
        '
        'btnSeqRun
        '
        Me.btnSeqRun.Location = New System.Drawing.Point(213, 6)
        Me.btnSeqRun.Name = "btnSeqRun"
        Me.btnSeqRun.Size = New System.Drawing.Size(60, 25)
        Me.btnSeqRun.TabIndex = 4
        Me.btnSeqRun.Text = "Run"
        Me.btnSeqRun.UseVisualStyleBackColor = True
        '
        'btnSeqAbort
        '
        Me.btnSeqAbort.Location = New System.Drawing.Point(213, 37)
        Me.btnSeqAbort.Name = "btnSeqAbort"
        Me.btnSeqAbort.Size = New System.Drawing.Size(60, 25)
        Me.btnSeqAbort.TabIndex = 5
        Me.btnSeqAbort.Text = "Abort"
        Me.btnSeqAbort.UseVisualStyleBackColor = True
        '
        'btnSeqLoad
        '
        Me.btnSeqLoad.Location = New System.Drawing.Point(213, 107)
        Me.btnSeqLoad.Name = "btnSeqLoad"
        Me.btnSeqLoad.Size = New System.Drawing.Size(60, 25)
        Me.btnSeqLoad.TabIndex = 6
        Me.btnSeqLoad.Text = "Load"
        Me.btnSeqLoad.UseVisualStyleBackColor = True
        '
        'lstSeq
        '
        Me.lstSeq.FormattingEnabled = True
        Me.lstSeq.ItemHeight = 15
        Me.lstSeq.Location = New System.Drawing.Point(7, 12)
        Me.lstSeq.Name = "lstSeq"
        Me.lstSeq.Size = New System.Drawing.Size(200, 124)
        Me.lstSeq.TabIndex = 7
        '
        'pnlSeq
        '
        Me.pnlSeq.Controls.Add(Me.btnSeqAbort)
        Me.pnlSeq.Controls.Add(Me.lstSeq)
        Me.pnlSeq.Controls.Add(Me.btnSeqRun)
        Me.pnlSeq.Controls.Add(Me.btnSeqLoad)
        Me.pnlSeq.Controls.Add(Me.txtSeq)
        Me.pnlSeq.Location = New System.Drawing.Point(317, 4)
        Me.pnlSeq.Name = "pnlSeq"
        Me.pnlSeq.Size = New System.Drawing.Size(285, 141)
        Me.pnlSeq.TabIndex = 8
        '
        'frm89Sequence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 174)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.gbxSeq)
        Me.Controls.Add(Me.pnlSeq)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frm89Sequence"
        Me.Text = "frm89Sequence"
        Me.gbxSeq.ResumeLayout(False)
        Me.gbxSeq.PerformLayout()
        CType(Me.nudRepeatTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStopTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxQuit.ResumeLayout(False)
        Me.pnlSeq.ResumeLayout(False)
        Me.pnlSeq.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblItemAccTime As System.Windows.Forms.Label
    Friend WithEvents lblItemBrkTime As System.Windows.Forms.Label
    Friend WithEvents lblItemRepeatTime As System.Windows.Forms.Label
    Friend WithEvents gbxSeq As System.Windows.Forms.GroupBox
    Friend WithEvents chkKeepRot As System.Windows.Forms.CheckBox
    Friend WithEvents nudRepeatTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudStopTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudStartTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents btnSeqStop As System.Windows.Forms.Button
    Friend WithEvents btnSeqStart As System.Windows.Forms.Button
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents txtSeq As System.Windows.Forms.TextBox
    Friend WithEvents btnSeqRun As System.Windows.Forms.Button
    Friend WithEvents btnSeqAbort As System.Windows.Forms.Button
    Friend WithEvents btnSeqLoad As System.Windows.Forms.Button
    Friend WithEvents lstSeq As System.Windows.Forms.ListBox
    Friend WithEvents pnlSeq As System.Windows.Forms.Panel
End Class

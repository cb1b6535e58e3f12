<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm89Info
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
        Me.gbxVersion = New System.Windows.Forms.GroupBox()
        Me.lblVerPrm = New System.Windows.Forms.Label()
        Me.lblVerAmb = New System.Windows.Forms.Label()
        Me.lblVerDrv = New System.Windows.Forms.Label()
        Me.lblVerSpv = New System.Windows.Forms.Label()
        Me.chkVerDetail = New System.Windows.Forms.CheckBox()
        Me.lblItemVerPrm = New System.Windows.Forms.Label()
        Me.lblItemVerAmb = New System.Windows.Forms.Label()
        Me.lblItemVerDrv = New System.Windows.Forms.Label()
        Me.lblItemVerSpv = New System.Windows.Forms.Label()
        Me.gbxCnt = New System.Windows.Forms.GroupBox()
        Me.lblCntDmg = New System.Windows.Forms.Label()
        Me.lblItemCntDmg = New System.Windows.Forms.Label()
        Me.lblCntStart = New System.Windows.Forms.Label()
        Me.lblItemCntStart = New System.Windows.Forms.Label()
        Me.lblCntCtrl = New System.Windows.Forms.Label()
        Me.lblItemCntCtrl = New System.Windows.Forms.Label()
        Me.lblCntPump = New System.Windows.Forms.Label()
        Me.lblItemCntPump = New System.Windows.Forms.Label()
        Me.gbxId = New System.Windows.Forms.GroupBox()
        Me.lblIdCtrl = New System.Windows.Forms.Label()
        Me.lblItemIdCtrl = New System.Windows.Forms.Label()
        Me.lblIdPump = New System.Windows.Forms.Label()
        Me.lblItemIdPump = New System.Windows.Forms.Label()
        Me.lblIdModel = New System.Windows.Forms.Label()
        Me.lblItemIdModel = New System.Windows.Forms.Label()
        Me.stsInfo = New System.Windows.Forms.StatusStrip()
        Me.gbxQuit = New System.Windows.Forms.GroupBox()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.lblItemHist = New System.Windows.Forms.Label()
        Me.dgvHist = New System.Windows.Forms.DataGridView()
        Me.gbxVersion.SuspendLayout()
        Me.gbxCnt.SuspendLayout()
        Me.gbxId.SuspendLayout()
        Me.gbxQuit.SuspendLayout()
        CType(Me.dgvHist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxVersion
        '
        Me.gbxVersion.Controls.Add(Me.lblVerPrm)
        Me.gbxVersion.Controls.Add(Me.lblVerAmb)
        Me.gbxVersion.Controls.Add(Me.lblVerDrv)
        Me.gbxVersion.Controls.Add(Me.lblVerSpv)
        Me.gbxVersion.Controls.Add(Me.chkVerDetail)
        Me.gbxVersion.Controls.Add(Me.lblItemVerPrm)
        Me.gbxVersion.Controls.Add(Me.lblItemVerAmb)
        Me.gbxVersion.Controls.Add(Me.lblItemVerDrv)
        Me.gbxVersion.Controls.Add(Me.lblItemVerSpv)
        Me.gbxVersion.Location = New System.Drawing.Point(10, 150)
        Me.gbxVersion.Name = "gbxVersion"
        Me.gbxVersion.Size = New System.Drawing.Size(265, 120)
        Me.gbxVersion.TabIndex = 2
        Me.gbxVersion.TabStop = False
        Me.gbxVersion.Text = "Firmware Version"
        '
        'lblVerPrm
        '
        Me.lblVerPrm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerPrm.Location = New System.Drawing.Point(150, 85)
        Me.lblVerPrm.Name = "lblVerPrm"
        Me.lblVerPrm.Size = New System.Drawing.Size(100, 20)
        Me.lblVerPrm.TabIndex = 8
        '
        'lblVerAmb
        '
        Me.lblVerAmb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerAmb.Location = New System.Drawing.Point(150, 65)
        Me.lblVerAmb.Name = "lblVerAmb"
        Me.lblVerAmb.Size = New System.Drawing.Size(100, 20)
        Me.lblVerAmb.TabIndex = 6
        '
        'lblVerDrv
        '
        Me.lblVerDrv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerDrv.Location = New System.Drawing.Point(150, 45)
        Me.lblVerDrv.Name = "lblVerDrv"
        Me.lblVerDrv.Size = New System.Drawing.Size(100, 20)
        Me.lblVerDrv.TabIndex = 4
        '
        'lblVerSpv
        '
        Me.lblVerSpv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVerSpv.Location = New System.Drawing.Point(150, 25)
        Me.lblVerSpv.Name = "lblVerSpv"
        Me.lblVerSpv.Size = New System.Drawing.Size(100, 20)
        Me.lblVerSpv.TabIndex = 2
        '
        'chkVerDetail
        '
        Me.chkVerDetail.AutoSize = True
        Me.chkVerDetail.Location = New System.Drawing.Point(150, 0)
        Me.chkVerDetail.Name = "chkVerDetail"
        Me.chkVerDetail.Size = New System.Drawing.Size(56, 19)
        Me.chkVerDetail.TabIndex = 0
        Me.chkVerDetail.Text = "&Detail"
        Me.chkVerDetail.UseVisualStyleBackColor = True
        '
        'lblItemVerPrm
        '
        Me.lblItemVerPrm.AutoSize = True
        Me.lblItemVerPrm.Location = New System.Drawing.Point(10, 88)
        Me.lblItemVerPrm.Name = "lblItemVerPrm"
        Me.lblItemVerPrm.Size = New System.Drawing.Size(90, 15)
        Me.lblItemVerPrm.TabIndex = 7
        Me.lblItemVerPrm.Text = "AMB Parameter"
        '
        'lblItemVerAmb
        '
        Me.lblItemVerAmb.AutoSize = True
        Me.lblItemVerAmb.Location = New System.Drawing.Point(10, 68)
        Me.lblItemVerAmb.Name = "lblItemVerAmb"
        Me.lblItemVerAmb.Size = New System.Drawing.Size(76, 15)
        Me.lblItemVerAmb.TabIndex = 5
        Me.lblItemVerAmb.Text = "AMB Control"
        '
        'lblItemVerDrv
        '
        Me.lblItemVerDrv.AutoSize = True
        Me.lblItemVerDrv.Location = New System.Drawing.Point(10, 48)
        Me.lblItemVerDrv.Name = "lblItemVerDrv"
        Me.lblItemVerDrv.Size = New System.Drawing.Size(74, 15)
        Me.lblItemVerDrv.TabIndex = 3
        Me.lblItemVerDrv.Text = "Motor Driver"
        '
        'lblItemVerSpv
        '
        Me.lblItemVerSpv.AutoSize = True
        Me.lblItemVerSpv.Location = New System.Drawing.Point(10, 28)
        Me.lblItemVerSpv.Name = "lblItemVerSpv"
        Me.lblItemVerSpv.Size = New System.Drawing.Size(62, 15)
        Me.lblItemVerSpv.TabIndex = 1
        Me.lblItemVerSpv.Text = "Supervisor"
        '
        'gbxCnt
        '
        Me.gbxCnt.Controls.Add(Me.lblCntDmg)
        Me.gbxCnt.Controls.Add(Me.lblItemCntDmg)
        Me.gbxCnt.Controls.Add(Me.lblCntStart)
        Me.gbxCnt.Controls.Add(Me.lblItemCntStart)
        Me.gbxCnt.Controls.Add(Me.lblCntCtrl)
        Me.gbxCnt.Controls.Add(Me.lblItemCntCtrl)
        Me.gbxCnt.Controls.Add(Me.lblCntPump)
        Me.gbxCnt.Controls.Add(Me.lblItemCntPump)
        Me.gbxCnt.Location = New System.Drawing.Point(10, 290)
        Me.gbxCnt.Name = "gbxCnt"
        Me.gbxCnt.Size = New System.Drawing.Size(265, 120)
        Me.gbxCnt.TabIndex = 3
        Me.gbxCnt.TabStop = False
        Me.gbxCnt.Text = "Counter"
        '
        'lblCntDmg
        '
        Me.lblCntDmg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCntDmg.Location = New System.Drawing.Point(150, 85)
        Me.lblCntDmg.Name = "lblCntDmg"
        Me.lblCntDmg.Size = New System.Drawing.Size(100, 20)
        Me.lblCntDmg.TabIndex = 7
        '
        'lblItemCntDmg
        '
        Me.lblItemCntDmg.AutoSize = True
        Me.lblItemCntDmg.Location = New System.Drawing.Point(10, 88)
        Me.lblItemCntDmg.Name = "lblItemCntDmg"
        Me.lblItemCntDmg.Size = New System.Drawing.Size(104, 15)
        Me.lblItemCntDmg.TabIndex = 6
        Me.lblItemCntDmg.Text = "Damage Point [pt]"
        '
        'lblCntStart
        '
        Me.lblCntStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCntStart.Location = New System.Drawing.Point(150, 65)
        Me.lblCntStart.Name = "lblCntStart"
        Me.lblCntStart.Size = New System.Drawing.Size(100, 20)
        Me.lblCntStart.TabIndex = 5
        '
        'lblItemCntStart
        '
        Me.lblItemCntStart.AutoSize = True
        Me.lblItemCntStart.Location = New System.Drawing.Point(10, 68)
        Me.lblItemCntStart.Name = "lblItemCntStart"
        Me.lblItemCntStart.Size = New System.Drawing.Size(71, 15)
        Me.lblItemCntStart.TabIndex = 4
        Me.lblItemCntStart.Text = "Start [times]"
        '
        'lblCntCtrl
        '
        Me.lblCntCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCntCtrl.Location = New System.Drawing.Point(150, 45)
        Me.lblCntCtrl.Name = "lblCntCtrl"
        Me.lblCntCtrl.Size = New System.Drawing.Size(100, 20)
        Me.lblCntCtrl.TabIndex = 3
        '
        'lblItemCntCtrl
        '
        Me.lblItemCntCtrl.AutoSize = True
        Me.lblItemCntCtrl.Location = New System.Drawing.Point(10, 48)
        Me.lblItemCntCtrl.Name = "lblItemCntCtrl"
        Me.lblItemCntCtrl.Size = New System.Drawing.Size(101, 15)
        Me.lblItemCntCtrl.TabIndex = 2
        Me.lblItemCntCtrl.Text = "Ctrl Running [hrs]"
        '
        'lblCntPump
        '
        Me.lblCntPump.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCntPump.Location = New System.Drawing.Point(150, 25)
        Me.lblCntPump.Name = "lblCntPump"
        Me.lblCntPump.Size = New System.Drawing.Size(100, 20)
        Me.lblCntPump.TabIndex = 1
        '
        'lblItemCntPump
        '
        Me.lblItemCntPump.AutoSize = True
        Me.lblItemCntPump.Location = New System.Drawing.Point(10, 28)
        Me.lblItemCntPump.Name = "lblItemCntPump"
        Me.lblItemCntPump.Size = New System.Drawing.Size(114, 15)
        Me.lblItemCntPump.TabIndex = 0
        Me.lblItemCntPump.Text = "Pump Running [hrs]"
        '
        'gbxId
        '
        Me.gbxId.Controls.Add(Me.lblIdCtrl)
        Me.gbxId.Controls.Add(Me.lblItemIdCtrl)
        Me.gbxId.Controls.Add(Me.lblIdPump)
        Me.gbxId.Controls.Add(Me.lblItemIdPump)
        Me.gbxId.Controls.Add(Me.lblIdModel)
        Me.gbxId.Controls.Add(Me.lblItemIdModel)
        Me.gbxId.Location = New System.Drawing.Point(10, 15)
        Me.gbxId.Name = "gbxId"
        Me.gbxId.Size = New System.Drawing.Size(265, 110)
        Me.gbxId.TabIndex = 1
        Me.gbxId.TabStop = False
        Me.gbxId.Text = "Identification"
        '
        'lblIdCtrl
        '
        Me.lblIdCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdCtrl.Location = New System.Drawing.Point(150, 75)
        Me.lblIdCtrl.Name = "lblIdCtrl"
        Me.lblIdCtrl.Size = New System.Drawing.Size(100, 20)
        Me.lblIdCtrl.TabIndex = 5
        '
        'lblItemIdCtrl
        '
        Me.lblItemIdCtrl.AutoSize = True
        Me.lblItemIdCtrl.Location = New System.Drawing.Point(10, 78)
        Me.lblItemIdCtrl.Name = "lblItemIdCtrl"
        Me.lblItemIdCtrl.Size = New System.Drawing.Size(104, 15)
        Me.lblItemIdCtrl.TabIndex = 4
        Me.lblItemIdCtrl.Text = "Ctrl Serial Number"
        '
        'lblIdPump
        '
        Me.lblIdPump.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdPump.Location = New System.Drawing.Point(150, 55)
        Me.lblIdPump.Name = "lblIdPump"
        Me.lblIdPump.Size = New System.Drawing.Size(100, 20)
        Me.lblIdPump.TabIndex = 3
        '
        'lblItemIdPump
        '
        Me.lblItemIdPump.AutoSize = True
        Me.lblItemIdPump.Location = New System.Drawing.Point(10, 58)
        Me.lblItemIdPump.Name = "lblItemIdPump"
        Me.lblItemIdPump.Size = New System.Drawing.Size(117, 15)
        Me.lblItemIdPump.TabIndex = 2
        Me.lblItemIdPump.Text = "Pump Serial Number"
        '
        'lblIdModel
        '
        Me.lblIdModel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdModel.Location = New System.Drawing.Point(110, 25)
        Me.lblIdModel.Name = "lblIdModel"
        Me.lblIdModel.Size = New System.Drawing.Size(140, 20)
        Me.lblIdModel.TabIndex = 1
        '
        'lblItemIdModel
        '
        Me.lblItemIdModel.AutoSize = True
        Me.lblItemIdModel.Location = New System.Drawing.Point(10, 28)
        Me.lblItemIdModel.Name = "lblItemIdModel"
        Me.lblItemIdModel.Size = New System.Drawing.Size(76, 15)
        Me.lblItemIdModel.TabIndex = 0
        Me.lblItemIdModel.Text = "Pump Model"
        '
        'stsInfo
        '
        Me.stsInfo.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.stsInfo.Location = New System.Drawing.Point(0, 420)
        Me.stsInfo.Name = "stsInfo"
        Me.stsInfo.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stsInfo.Size = New System.Drawing.Size(654, 22)
        Me.stsInfo.TabIndex = 6
        '
        'gbxQuit
        '
        Me.gbxQuit.Controls.Add(Me.btnQuit)
        Me.gbxQuit.Location = New System.Drawing.Point(570, 0)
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
        'lblItemHist
        '
        Me.lblItemHist.AutoSize = True
        Me.lblItemHist.Location = New System.Drawing.Point(290, 5)
        Me.lblItemHist.Name = "lblItemHist"
        Me.lblItemHist.Size = New System.Drawing.Size(150, 15)
        Me.lblItemHist.TabIndex = 4
        Me.lblItemHist.Text = "&History Record (Max = 100)"
        '
        'dgvHist
        '
        Me.dgvHist.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHist.Location = New System.Drawing.Point(290, 25)
        Me.dgvHist.Name = "dgvHist"
        Me.dgvHist.RowTemplate.Height = 21
        Me.dgvHist.Size = New System.Drawing.Size(333, 383)
        Me.dgvHist.TabIndex = 5
        '
        'frm89Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 442)
        Me.Controls.Add(Me.dgvHist)
        Me.Controls.Add(Me.gbxQuit)
        Me.Controls.Add(Me.stsInfo)
        Me.Controls.Add(Me.lblItemHist)
        Me.Controls.Add(Me.gbxCnt)
        Me.Controls.Add(Me.gbxVersion)
        Me.Controls.Add(Me.gbxId)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frm89Info"
        Me.Text = "frm89Info"
        Me.gbxVersion.ResumeLayout(False)
        Me.gbxVersion.PerformLayout()
        Me.gbxCnt.ResumeLayout(False)
        Me.gbxCnt.PerformLayout()
        Me.gbxId.ResumeLayout(False)
        Me.gbxId.PerformLayout()
        Me.gbxQuit.ResumeLayout(False)
        CType(Me.dgvHist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbxVersion As System.Windows.Forms.GroupBox
    Friend WithEvents gbxCnt As System.Windows.Forms.GroupBox
    Friend WithEvents gbxId As System.Windows.Forms.GroupBox
    Friend WithEvents lblItemCntPump As System.Windows.Forms.Label
    Friend WithEvents lblCntPump As System.Windows.Forms.Label
    Friend WithEvents lblItemCntCtrl As System.Windows.Forms.Label
    Friend WithEvents lblCntDmg As System.Windows.Forms.Label
    Friend WithEvents lblCntStart As System.Windows.Forms.Label
    Friend WithEvents lblCntCtrl As System.Windows.Forms.Label
    Friend WithEvents lblItemCntDmg As System.Windows.Forms.Label
    Friend WithEvents lblItemCntStart As System.Windows.Forms.Label
    Friend WithEvents stsInfo As System.Windows.Forms.StatusStrip
    Friend WithEvents gbxQuit As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents lblItemHist As System.Windows.Forms.Label
    Friend WithEvents lblItemVerPrm As System.Windows.Forms.Label
    Friend WithEvents lblItemVerAmb As System.Windows.Forms.Label
    Friend WithEvents lblItemVerDrv As System.Windows.Forms.Label
    Friend WithEvents lblItemVerSpv As System.Windows.Forms.Label
    Friend WithEvents lblVerPrm As System.Windows.Forms.Label
    Friend WithEvents lblVerAmb As System.Windows.Forms.Label
    Friend WithEvents lblVerDrv As System.Windows.Forms.Label
    Friend WithEvents lblVerSpv As System.Windows.Forms.Label
    Friend WithEvents lblItemIdModel As System.Windows.Forms.Label
    Friend WithEvents lblIdCtrl As System.Windows.Forms.Label
    Friend WithEvents lblIdPump As System.Windows.Forms.Label
    Friend WithEvents lblIdModel As System.Windows.Forms.Label
    Friend WithEvents lblItemIdCtrl As System.Windows.Forms.Label
    Friend WithEvents lblItemIdPump As System.Windows.Forms.Label
    Friend WithEvents chkVerDetail As System.Windows.Forms.CheckBox
    Friend WithEvents dgvHist As System.Windows.Forms.DataGridView
End Class

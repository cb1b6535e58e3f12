' Lets the user pick one of four firmware targets (supervisor, motor driver, AMB control, display
' unit), choose its image files and send them through the port and baud rates in
' GlobalVariable._Config.Link, with a status strip showing progress. Six-slot control lists,
' indexed in the order of FileIndex, tie each radio button, file text box and browse button to one
' file, and SetTransferButtonText recomputes the transfer button after every selection or text
' change. StartTrans configures one transfer object and calls its Transfer, whose events drive the
' UpdateIndication methods. _IsAborted is the shared state: True while idle, False during a
' transfer, when it blocks closing and lets failure messages through. Each target's config object
' is loaded from XML in Initialize, can be edited in a property-grid panel, and is saved again
' with the text box paths when the form closes.
Partial Public Class frm89Firmware
    'フォーム
    Private Sub frmObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initialize builds every list, transfer object and status item that the other handlers
        ' use, so it has to run before any of them.
        Initialize()
    End Sub
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' _IsAborted is False only while StartTrans is running a transfer, so the window cannot be
        ' closed mid-transfer; the user has to abort first, which sets the flag back to True.
        e.Cancel = Not _IsAborted
    End Sub
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' EndDialogProc saves the paths now in the text boxes into each config file and disposes
        ' the form.
        EndDialogProc()
    End Sub

    'オブジェクト
    Private Sub chkSpv_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSpv.CheckedChanged
        ' The supervisor loader option changes the button caption from "(AP)" to "(LD && AP)", so
        ' the caption is rebuilt.
        SetTransferButtonText(False)
    End Sub
    Private Sub rbtFw_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' _rbtFw has Nothing at positions 2 and 4, so Index is 0, 1, 3 or 5: the slot of the file
        ' group the button belongs to. The same integer is cast to both enums below only to carry
        ' that slot number.
        Dim Index As Integer = _rbtFw.IndexOf(CType(sender, RadioButton))

        ' The integer is compared with list positions, so the group box at the checked button's
        ' slot is enabled and every other one is disabled; for example slot 3 enables gbxFw03.
        SetObjectEnabledFileSelection(CType(Index, TypeIndex))
        ' Slots 0, 1 and 3 (RS, ML, DL) show the through-display-unit checkbox; slot 5 (DT) hides
        ' it.
        SetObjectVisibleDpuCheck(CType(Index, FileIndex))
        SetTransferButtonText(False)
    End Sub
    Private Sub txtFile_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Selecting all the text on entry lets a typed or pasted path replace the old one in one
        ' step.
        CType(sender, TextBox).SelectAll()
    End Sub
    Private Sub txtFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTransferButtonText(False)
    End Sub
    Private Sub txtFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim Index As Integer = _txtFile.IndexOf(CType(sender, TextBox))

        ' Only the first dropped file is used, even if several are dropped.
        _txtFile(Index).Text = Stp.Defined.Method.DragDropFile(e)(0)
    End Sub
    Private Sub txtFile_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' The effect returned by DragEnterFile decides whether the drop is allowed; DragDrop fires
        ' only if it is not None.
        e.Effect = Stp.Defined.Method.DragEnterFile(e)
    End Sub
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Close()
    End Sub
    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' _TypeIndex was set by ShowTransConfig when the config panel was opened, so these three
        ' buttons act on the target whose config is currently shown.
        ShowDefaultTransConfig(_TypeIndex)
    End Sub
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' True writes the edited config to its XML file; False reloads it from the file and drops
        ' the edits. Either way the config panel closes.
        SaveTransConfig(_TypeIndex, True)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        SaveTransConfig(_TypeIndex, False)
    End Sub
    Private Sub btnTrans_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrans.Click
        ' The same button starts a transfer when idle and aborts it when one is running.
        ProcessTrans()
    End Sub
    Private Sub btnFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Index As Integer = _btnFile.IndexOf(CType(sender, Button))

        ' The slot of the clicked browse button selects the text box to fill and the file-type
        ' filter to offer.
        SelectFile(CType(Index, FileIndex))
    End Sub
    Private Sub tsmiCfgSpv_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowTransConfig(TypeIndex.Spv)
    End Sub
    Private Sub tsmiCfgMtr_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowTransConfig(TypeIndex.Mtr)
    End Sub
    Private Sub tsmiCfgAmb_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowTransConfig(TypeIndex.Amb)
    End Sub
    Private Sub tsmiCfgDpu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowTransConfig(TypeIndex.Dpu)
    End Sub

    'ファームウェア転送イベント
    Private WithEvents _Spv As Stp.Firmware.TransM3
    ''' <summary>
    ''' One transfer object per target. WithEvents lets the handlers below follow each transfer's
    ''' progress, packet count, wait time and failure.
    ''' </summary>
    Private WithEvents _Mtr As Stp.Firmware.TransC28Mtr
    Private WithEvents _Amb As Stp.Firmware.TransC28Amb
    Private WithEvents _Dpu As Stp.Firmware.TransH8Dpu
    ''' <summary>
    ''' All four targets have the same four handlers. They differ only in the object read and the
    ''' TypeIndex passed.
    ''' </summary>
    Private Sub Spv_ProcessFailed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Spv.ProcessFailed
        ' AbortTrans sets _IsAborted before calling Abort, so a failure caused by a user abort
        ' shows no error box; only failures while running are reported.
        If Not _IsAborted Then
            Stp.UI.MessageBox.Failure(_Spv.FailureMessage)
        End If
    End Sub
    Private Sub Spv_ProcessChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Spv.ProcessUpdated
        ' The process-step event switches the status strip to the step counter and the step text.
        UpdateIndicationProcessInfo(TypeIndex.Spv)
    End Sub
    Private Sub Spv_TransferCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Spv.PacketCountUpdated
        ' The packet event switches the status strip to the progress bar, the packet count and the
        ' time text.
        UpdateIndicationCount(TypeIndex.Spv)
    End Sub
    Private Sub Spv_WaitCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Spv.WaitTimeUpdated
        ' The wait event switches the status strip to the remaining-wait display.
        UpdateIndicationRemain(TypeIndex.Spv)
    End Sub
    Private Sub Mtr_ProcessFailed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Mtr.ProcessFailed
        If Not _IsAborted Then
            Stp.UI.MessageBox.Failure(_Mtr.FailureMessage)
        End If
    End Sub
    Private Sub Mtr_ProcessChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Mtr.ProcessUpdated
        UpdateIndicationProcessInfo(TypeIndex.Mtr)
    End Sub
    Private Sub Mtr_TransferCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Mtr.PacketCountUpdated
        UpdateIndicationCount(TypeIndex.Mtr)
    End Sub
    Private Sub Mtr_WaitCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Mtr.WaitTimeUpdated
        UpdateIndicationRemain(TypeIndex.Mtr)
    End Sub
    Private Sub Amb_ProcessFailed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Amb.ProcessFailed
        If Not _IsAborted Then
            Stp.UI.MessageBox.Failure(_Amb.FailureMessage)
        End If
    End Sub
    Private Sub Amb_ProcessChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Amb.ProcessUpdated
        UpdateIndicationProcessInfo(TypeIndex.Amb)
    End Sub
    Private Sub Amb_TransferCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Amb.PacketCountUpdated
        UpdateIndicationCount(TypeIndex.Amb)
    End Sub
    Private Sub Amb_WaitCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Amb.WaitTimeUpdated
        UpdateIndicationRemain(TypeIndex.Amb)
    End Sub
    Private Sub Dpu_ProcessFailed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Dpu.ProcessFailed
        If Not _IsAborted Then
            Stp.UI.MessageBox.Failure(_Dpu.FailureMessage)
        End If
    End Sub
    Private Sub Dpu_ProcessChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Dpu.ProcessUpdated
        UpdateIndicationProcessInfo(TypeIndex.Dpu)
    End Sub
    Private Sub Dpu_TransferCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Dpu.PacketCountUpdated
        UpdateIndicationCount(TypeIndex.Dpu)
    End Sub
    Private Sub Dpu_WaitCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Dpu.WaitTimeUpdated
        UpdateIndicationRemain(TypeIndex.Dpu)
    End Sub

    'フィールド
    Private Enum TypeIndex
        ''' <summary>
        ''' The order of these members fixes their values 0 to 3, which Def, the status updates and
        ''' the config panel use to pick a target.
        ''' </summary>
        Spv   'スーパーバイザー
        Mtr   'モータードライバー
        Amb   'AMBコントロール
        Dpu   'ディスプレイユニット
    End Enum
    ''' <summary>
    ''' The values 0 to 5 are the slots of the control lists. Text box and browse button slots match
    ''' one to one; radio buttons and group boxes exist only in slots 0, 1, 3 and 5, the first file
    ''' of each target.
    ''' </summary>
    Private Enum FileIndex
        RS   'スーパーバイザー
        ML   'モータードライバー　ローダー
        MD   'モータードライバー　アプリケーション
        DL   'AMBコントロール　ローダー
        BC   'AMBコントロール　アプリケーション
        DT   'ディスプレイユニット　フラッシュROM　ファイル
    End Enum
    ''' <summary>
    ''' Target of the config panel now shown; set by ShowTransConfig and read by the Default, Apply
    ''' and Cancel buttons.
    ''' </summary>
    Private _TypeIndex As TypeIndex

    'フォーム
    Private Class Def
        ''' <summary>
        ''' Def holds only shared read-only text: button captions, messages and dialog filters.
        ''' Nothing creates an instance of it.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' In Windows Forms text a single &amp; marks the next letter as the Alt-key mnemonic, and
        ''' &amp;&amp; shows a literal ampersand.
        ''' </summary>
        Friend Shared ReadOnly Property TxtAbort() As String
            Get
                Return "&Abort"
            End Get
        End Property
        Friend Shared ReadOnly Property TxtTrans() As String
            Get
                Return "&Transfer"
            End Get
        End Property
        ''' <summary>
        ''' Same name as the parameterless caption; this overload adds the image set to be sent. For
        ''' example, Spv with WithLoader True gives "&amp;Transfer (LD &amp;&amp; AP)", shown as
        ''' "Transfer (LD &amp; AP)". Mtr ignores WithLoader and gives "&amp;Transfer (MD)".
        ''' </summary>
        Friend Shared ReadOnly Property TxtTrans(ByVal Index As TypeIndex, Optional ByVal WithLoader As Boolean = False) As String
            Get
                Dim ImageFile As String = String.Empty

                Select Case Index
                    Case TypeIndex.Spv
                        ImageFile = If(WithLoader, "(LD && AP)", "(AP)")
                        Exit Select
                    Case TypeIndex.Mtr
                        ImageFile = "(MD)"
                        Exit Select
                    Case TypeIndex.Amb
                        ImageFile = "(DP && MP)"
                        Exit Select
                    Case TypeIndex.Dpu
                        ImageFile = "(DT)"
                End Select

                Return String.Format("&Transfer {0}", ImageFile)
            End Get
        End Property
        ''' <summary>
        ''' Only Mtr and Amb have a title; Spv and Dpu get an empty string.
        ''' </summary>
        Friend Shared ReadOnly Property TxtConfig(ByVal Index As TypeIndex) As String
            Get
                Dim Txt As String = String.Empty

                Select Case Index
                    Case TypeIndex.Mtr
                        Txt = "MD (Motor Driver) Config"
                        Exit Select
                    Case TypeIndex.Amb
                        Txt = "DP && MP (AMB Control) Config"
                End Select

                Return Txt
            End Get
        End Property
        ''' <summary>
        ''' The first line names the target. When ViaDpu is True, a second line tells the user to
        ''' press RESET on the display unit to leave through mode.
        ''' </summary>
        Friend Shared ReadOnly Property MsgSucceeded(ByVal Index As TypeIndex, ByVal ViaDpu As Boolean) As String
            Get
                Dim Txt As New Text.StringBuilder

                Select Case Index
                    Case TypeIndex.Spv
                        Txt.AppendLine(String.Format("{0} firmware transfer is succeeded.", "Supervisor"))
                    Case TypeIndex.Mtr
                        Txt.AppendLine(String.Format("{0} firmware transfer is succeeded.", "Motor driver"))
                    Case TypeIndex.Amb
                        Txt.AppendLine(String.Format("{0} firmware transfer is succeeded.", "AMB control"))
                    Case TypeIndex.Dpu
                        Txt.AppendLine(String.Format("{0} firmware transfer is succeeded.", "Display unit"))
                End Select

                If ViaDpu Then
                    Txt.AppendLine("Press ""RESET"" key on display unit to exit ""Through Mode"".")
                End If

                Return Txt.ToString
            End Get
        End Property
        ''' <summary>
        ''' The result is description|pattern pairs joined by pipes, the format an open-file dialog
        ''' filter takes. Each file slot offers its own name pattern first, then its extension, and
        ''' always ends with All files. For example, ML gives three choices: ML*.X00, *.X00 and *.*.
        ''' </summary>
        Friend Shared ReadOnly Property Filter(ByVal Index As FileIndex) As String
            Get
                Dim Txt As New Text.StringBuilder

                Select Case Index
                    Case FileIndex.RS
                        Txt.Append("Supervisor binary files (RS*.bin)|RS*.bin|")
                        Txt.Append("Binary files (*.bin)|*.bin|")
                    Case FileIndex.ML
                        Txt.Append("Motor driver loader X00 hex files (ML*.X00)|ML*.X00|")
                        Txt.Append("X00 hex files (*.X00)|*.X00|")
                    Case FileIndex.MD
                        Txt.Append("Motor driver application X00 hex files (MD*.X00)|MD*.X00|")
                        Txt.Append("X00 hex files (*.X00)|*.X00|")
                    Case FileIndex.DL
                        Txt.Append("AMB loader X00 hex files (DL*.X00)|DL*.X00|")
                        Txt.Append("X00 hex files (*.X00)|*.X00|")
                    Case FileIndex.BC
                        Txt.Append("AMB application X00 hex files (BC*.X00)|BC*.X00|")
                        Txt.Append("X00 hex files (*.X00)|*.X00|")
                    Case FileIndex.DT
                        Txt.Append("Display unit flash files (DT*.fls)|DT*.fls|")
                        Txt.Append("Flash files (*.fls)|*.fls|")
                End Select
                Txt.Append("All files (*.*)|*.*")

                Return Txt.ToString
            End Get
        End Property
    End Class
    Private Sub Initialize()
        ' The form stays hidden while it is built, so the user does not see controls move and
        ' change.
        Me.Hide()

        ' The transfer objects must exist before LoadConfig, which fills their Config objects and
        ' copies the paths into the text boxes.
        _Spv = New Stp.Firmware.TransM3(False)
        _Mtr = New Stp.Firmware.TransC28Mtr
        _Amb = New Stp.Firmware.TransC28Amb
        _Dpu = New Stp.Firmware.TransH8Dpu
        ' True means idle. The form can close, and the transfer button will start a transfer
        ' rather than abort one.
        _IsAborted = True

        ' These status items are created here rather than in the designer. They must exist before
        ' InitializeStatusStrip adds them to stsInfo.
        tspbPkt = New ToolStripProgressBar
        tsslProc = New ToolStripStatusLabel
        tsslWait = New ToolStripStatusLabel
        tsslPkt = New ToolStripStatusLabel
        tsslTime = New ToolStripStatusLabel
        tsddbCfg = New ToolStripDropDownButton

        ' The lists must be built before the Set* calls below index into them.
        InitializeGenericList()
        InitializeObject()
        InitializeStatusStrip()

        ' -1 matches no list position, so every file group box starts disabled and every remark
        ' label hidden. The -1 FileIndex falls to Case Else and hides chkDpu.
        SetObjectEnabledFileSelection(CType(-1, TypeIndex))
        SetObjectVisibleDpuCheck(CType(-1, FileIndex))
        ' No radio button is checked yet, so this leaves the transfer button disabled with its
        ' plain caption.
        SetTransferButtonText(False)
        ' Setting the text box texts here raises TextChanged, which calls SetTransferButtonText
        ' again; the result is the same, because no radio button is checked.
        LoadConfig()
    End Sub
    Private Sub InitializeGenericList()
        ' Nothing fills the slots with no control, so index i lines up with FileIndex i in every
        ' list. Loops over these lists must skip the Nothing entries.
        _gbxFw = New List(Of GroupBox)(New GroupBox() {Me.gbxFw00, Me.gbxFw01, Nothing, Me.gbxFw03, Nothing, Me.gbxFw05})
        _rbtFw = New List(Of RadioButton)(New RadioButton() {Me.rbtFw00, Me.rbtFw01, Nothing, Me.rbtFw03, Nothing, Me.rbtFw05})
        For Each p As RadioButton In _rbtFw
            If p IsNot Nothing Then
                p.Parent = Me.pnlFw
                ' The handlers are attached here, not with Handles, because one method serves
                ' every button; the sender's position in the list tells them apart.
                AddHandler p.CheckedChanged, AddressOf rbtFw_CheckedChanged
            End If
        Next
        ' Remark labels exist only in slots 0, 1 and 3. SetObjectEnabledFileSelection shows one
        ' only for the selected group.
        _lblRmk = New List(Of Label)(New Label() {Me.lblRmk00, Me.lblRmk01, Nothing, Me.lblRmk03, Nothing, Nothing})
        For Each p As Label In _lblRmk
            If p IsNot Nothing Then
                p.BackColor = Stp.UI.Defined.ColorRemarks
                p.BorderStyle = BorderStyle.FixedSingle
                p.Visible = False
            End If
        Next
        ' Every file slot has its own text box and browse button, so these two lists have no gaps.
        _txtFile = New List(Of TextBox)(New TextBox() {Me.txtFile00, Me.txtFile01, Me.txtFile02, Me.txtFile03, Me.txtFile04, Me.txtFile05})
        For Each p As TextBox In _txtFile
            If p IsNot Nothing Then
                ' AllowDrop must be True, or DragEnter and DragDrop never fire for the text box.
                p.AllowDrop = True
                AddHandler p.Enter, AddressOf txtFile_Enter
                AddHandler p.TextChanged, AddressOf txtFile_TextChanged
                AddHandler p.DragEnter, New DragEventHandler(AddressOf txtFile_DragEnter)
                AddHandler p.DragDrop, New DragEventHandler(AddressOf txtFile_DragDrop)
            End If
        Next
        _btnFile = New List(Of Button)(New Button() {Me.btnFile00, Me.btnFile01, Me.btnFile02, Me.btnFile03, Me.btnFile04, Me.btnFile05})
        For Each p As Button In _btnFile
            If p IsNot Nothing Then
                p.Image = My.Resources.icon_folder
                p.ImageAlign = ContentAlignment.MiddleCenter
                p.Text = String.Empty
                AddHandler p.Click, AddressOf btnFile_Click
            End If
        Next
    End Sub
    Private Sub InitializeObject()
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(Width:=700, Height:=500)
        ' Enter starts the transfer through the transfer button, and Esc closes the form through
        ' btnQuit.
        Me.AcceptButton = btnTrans
        Me.CancelButton = btnQuit
        Me.Font = Stp.UI.Defined.Font
        Me.Icon = My.Forms.frm89Main.Icon
        Me.MaximizeBox = False
        ' MaximizeBox is False and the maximized bounds equal the normal size, so the window
        ' cannot grow.
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = True
        Me.Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.Firmware)

        ' Both panels sit at the origin in the same place. Only one is visible at a time: pnlFw
        ' for file selection, pnlConf for config editing.
        With Me.pnlFw
            .Location = New Point(0, 0)
            .Visible = True
        End With
        With Me.pnlConf
            .Location = New Point(0, 0)
            .Size = New Size(Width:=690, Height:=445)
            .Visible = False
        End With
        With Me.ppgConf
            .Location = New Point(10, 10)
            .Size = New Size(670, 390)
        End With
        With Me.btnTrans
            ' The transfer button belongs to the form itself, so it stays visible when
            ' ShowTransConfig hides pnlFw.
            .Parent = Me
            .Enabled = False
            .Location = New Point(530, 410)
        End With
        Me.chkSpv.Checked = False
        With Me.gbxQuit
            ' A negative offset equal to the group box's own size moves it just outside the
            ' top-left of the client area, so it cannot be seen.
            .Location = New Point(0 - .Width, 0 - .Height)
            .Text = String.Empty
        End With
        With Me.btnQuit
            ' CausesValidation False lets Quit and Esc close the form even while a focused control
            ' fails validation.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With

        ' The bring-to-front order puts the transfer button, the property grid and the status
        ' strip above the panels that overlap them.
        Me.btnTrans.BringToFront()
        Me.ppgConf.BringToFront()
        Me.stsInfo.BringToFront()
    End Sub
    ''' <summary>
    ''' These status strip items are built in code by Initialize and InitializeStatusStrip.
    ''' </summary>
    Private WithEvents tspbPkt As ToolStripProgressBar
    Private WithEvents tsslProc As ToolStripStatusLabel
    Private WithEvents tsslWait As ToolStripStatusLabel
    Private WithEvents tsslPkt As ToolStripStatusLabel
    Private WithEvents tsslTime As ToolStripStatusLabel
    Private WithEvents tsddbCfg As ToolStripDropDownButton
    Private Sub InitializeStatusStrip()
        With Me.tspbPkt
            ' AutoSize is turned off on the progress bar, packet label and time label so their
            ' fixed widths hold as their contents change.
            .AutoSize = False
            .Width = 50
            .Visible = False
        End With
        With Me.tsslProc
            ' Spring makes the step label take all the width the other items leave free.
            .Spring = True
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleLeft
        End With
        With Me.tsslWait
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleRight
        End With
        With Me.tsslPkt
            .AutoSize = False
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleCenter
            .Width = 75
        End With
        With Me.tsslTime
            .AutoSize = False
            .Text = String.Empty
            .TextAlign = ContentAlignment.MiddleRight
            .Width = 200
        End With
        ' The Config drop-down opens the property-grid editor for the chosen target. Each item
        ' calls ShowTransConfig with its TypeIndex.
        With Me.tsddbCfg
            Dim tsmiSpv As New ToolStripMenuItem With {.Image = My.Resources.icon_sv, .Text = "Supervisor"}
            AddHandler tsmiSpv.Click, AddressOf tsmiCfgSpv_Click
            Dim tsmiMtr As New ToolStripMenuItem With {.Image = My.Resources.icon_md, .Text = "Motor Driver"}
            AddHandler tsmiMtr.Click, AddressOf tsmiCfgMtr_Click
            Dim tsmiAmb As New ToolStripMenuItem With {.Image = My.Resources.icon_mb, .Text = "AMB Control"}
            AddHandler tsmiAmb.Click, AddressOf tsmiCfgAmb_Click
            Dim tsmiDpu As New ToolStripMenuItem With {.Image = My.Resources.icon_display, .Text = "Display Unit"}
            AddHandler tsmiDpu.Click, AddressOf tsmiCfgDpu_Click

            .Image = My.Resources.icon_config
            .Text = "Config"
            With .DropDownItems
                ' The lists are cleared before AddRange, so running this again would not add
                ' duplicate items.
                .Clear()
                .AddRange(New ToolStripItem() {tsmiSpv, tsmiMtr, tsmiAmb, tsmiDpu})
            End With
            For i As Integer = 0 To .DropDownItems.Count - 1
                With .DropDownItems(i)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                End With
            Next
        End With
        With Me.stsInfo
            ' The casts to ToolStrip reach the AutoSize and Font members of the base class.
            CType(Me.stsInfo, ToolStrip).AutoSize = False
            With Me.stsInfo
                .BackColor = Stp.UI.Defined.ColorStatusStrip
                CType(Me.stsInfo, ToolStrip).Font = Stp.UI.Defined.Font(8.0!)
                .SizingGrip = False
                .ShowItemToolTips = True
                .Text = String.Empty
                With .Items
                    .Clear()
                    ' This order sets the left-to-right layout: step text, wait time, progress
                    ' bar, packet count, time text, then the Config button.
                    .AddRange(New ToolStripItem() {tsslProc, tsslWait, tspbPkt, tsslPkt, tsslTime, tsddbCfg})
                End With
                For i As Integer = 0 To .Items.Count - 1
                    With .Items(i)
                        .AutoToolTip = False
                        .BackColor = Stp.UI.Defined.ColorStatusStrip
                    End With
                Next
            End With
        End With
    End Sub
    ''' <summary>
    ''' Runs after the form has closed, so the paths left in the text boxes are what is saved, even
    ''' if they were never transferred. Slots map as 0 to the supervisor, 1 and 2 to the motor
    ''' driver loader and application, 3 and 4 to the AMB loader and application, and 5 to the
    ''' display unit.
    ''' </summary>
    Private Sub EndDialogProc()
        With Me._Spv.Config
            .PathFirmware = Me._txtFile(0).Text
            .SaveXml(Me._Spv.Config, Stp.Config.Path.PathFwSpv)
        End With
        With Me._Mtr.Config
            .PathFirmwareLoader = Me._txtFile(1).Text
            .PathFirmwareApplication = Me._txtFile(2).Text
            .SaveXml(Me._Mtr.Config, Stp.Config.Path.PathFwMtr)
        End With
        With Me._Amb.Config
            .PathFirmwareLoader = Me._txtFile(3).Text
            .PathFirmwareApplication = Me._txtFile(4).Text
            .SaveXml(Me._Amb.Config, Stp.Config.Path.PathFwAmb)
        End With
        With Me._Dpu.Config
            .PathFirmware = Me._txtFile(5).Text
            .SaveXml(Me._Dpu.Config, Stp.Config.Path.PathFwDpu)
        End With
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Index is compared with list positions, not with enum meaning. Only the group box and remark
    ''' label in that slot are turned on, and a value that matches no slot, such as -1, turns all of
    ''' them off.
    ''' </summary>
    Private Sub SetObjectEnabledFileSelection(ByVal Index As TypeIndex)
        For i As Integer = 0 To Me._gbxFw.Count - 1
            If Me._gbxFw(i) IsNot Nothing Then
                Me._gbxFw(i).Enabled = If(i = CInt(Index), True, False)
            End If
        Next
        For i As Integer = 0 To Me._lblRmk.Count - 1
            If Me._lblRmk(i) IsNot Nothing Then
                Me._lblRmk(i).Visible = If(i = CInt(Index), True, False)
            End If
        Next
    End Sub
    Private Sub SetObjectVisibleDpuCheck(ByVal Index As FileIndex)
        ' Only the RS, ML and DL slots offer the through-display-unit option; every other value
        ' hides it.
        Select Case Index
            Case _
            FileIndex.RS, FileIndex.ML, FileIndex.DL
                Me.chkDpu.Visible = True

            Case Else
                Me.chkDpu.Visible = False
        End Select
    End Sub
    ''' <summary>
    ''' IsAborted True is passed while a transfer runs. The button is then enabled as Abort, so it
    ''' can always stop the transfer. False rebuilds the idle caption from the current selection.
    ''' </summary>
    Private Sub SetTransferButtonText(ByVal IsAborted As Boolean)
        Dim IsEnabled As Boolean = False
        Dim Text As String = Def.TxtTrans

        If IsAborted Then
            IsEnabled = True
            Text = Def.TxtAbort
        Else
            ' Select Case True takes the first checked radio button. The button is enabled only
            ' when every file that target needs is filled in; otherwise it stays disabled with the
            ' plain caption. For example, with ML checked, a loader path set and an empty
            ' application path, it stays disabled and reads "&Transfer".
            Select Case True
                Case Me._rbtFw(CInt(FileIndex.RS)).Checked
                    If Not String.IsNullOrEmpty(Me.txtFile00.Text) Then
                        IsEnabled = True
                        Text = Def.TxtTrans(TypeIndex.Spv, Me.chkSpv.Checked)
                    End If

                Case Me._rbtFw(CInt(FileIndex.ML)).Checked
                    If Not String.IsNullOrEmpty(Me.txtFile01.Text) AndAlso Not String.IsNullOrEmpty(Me.txtFile02.Text) Then
                        IsEnabled = True
                        Text = Def.TxtTrans(TypeIndex.Mtr)
                    End If

                Case Me._rbtFw(CInt(FileIndex.DL)).Checked
                    If Not String.IsNullOrEmpty(Me.txtFile03.Text) AndAlso Not String.IsNullOrEmpty(Me.txtFile04.Text) Then
                        IsEnabled = True
                        Text = Def.TxtTrans(TypeIndex.Amb)
                    End If

                Case Me._rbtFw(CInt(FileIndex.DT)).Checked
                    If Not String.IsNullOrEmpty(Me.txtFile05.Text) Then
                        IsEnabled = True
                        Text = Def.TxtTrans(TypeIndex.Dpu)
                    End If
            End Select
        End If

        With Me.btnTrans
            .Enabled = IsEnabled
            .Text = Text
        End With
    End Sub
    Private Sub SelectFile(ByVal Index As FileIndex)
        ' The current text is passed in as the starting path for the dialog.
        Dim FilePathName As String = Me._txtFile(CInt(Index)).Text
        Dim Filter As String = Def.Filter(Index)

        ' The text box changes only when the dialog reports success; on cancel it keeps its old
        ' text.
        If Stp.Storage.Dialog.SelectOpenFile(FilePathName, Filter) Then
            With Me._txtFile(CInt(Index))
                .Text = FilePathName
                ' The caret goes to the end, so the file name at the end of a long path is what
                ' shows.
                .SelectionStart = .Text.Length
            End With
        End If
    End Sub
    ''' <summary>
    ''' True when idle, False while StartTrans is running a transfer. It picks start or abort,
    ''' blocks closing, and mutes failure messages after an abort.
    ''' </summary>
    Private _IsAborted As Boolean
    Private Sub ProcessTrans()
        If Not _IsAborted Then
            AbortTrans()

        Else
            StartTrans()
        End If
    End Sub
    ''' <summary>
    ''' Order matters: the flag is cleared and the button becomes Abort before Transfer is called,
    ''' so a click during the transfer reaches AbortTrans and not a second StartTrans.
    ''' </summary>
    Private Sub StartTrans()
        _IsAborted = False
        Me.Cursor = Cursors.AppStarting
        SetTransferButtonText(True)
        ' File selection and config editing are locked so the paths and settings cannot change
        ' during the transfer.
        Me.pnlFw.Enabled = False

        With Me.tspbPkt
            .Visible = False
            .Value = 0
        End With
        tsslProc.Text = String.Empty
        tsslWait.Text = String.Empty
        tsslPkt.Text = String.Empty
        tsslTime.Text = String.Empty
        Me.tsddbCfg.Enabled = False

        ' The checked radio button picks the target. Each target takes the port and both baud
        ' rates from the shared link config and the file paths from its text boxes, then Transfer
        ' returns whether it succeeded.
        Select Case True
            Case Me._rbtFw(CInt(FileIndex.RS)).Checked
                With Me._Spv
                    .PortName = GlobalVariable._Config.Link.PortName
                    .BaudRateApplicationBase = GlobalVariable._Config.Link.BaudRateBase
                    .BaudRateApplicationSwitch = GlobalVariable._Config.Link.BaudRateSwitch
                    .Config.PathFirmware = Me._txtFile(0).Text
                    ' Only the supervisor has the loader option; chkSpv decides whether the loader
                    ' is sent along with the application.
                    .WithLoaderUpdated = Me.chkSpv.Checked
                    .ViaDiplayUnit = Me.chkDpu.Checked
                End With
                If Me._Spv.Transfer Then
                    Stp.UI.MessageBox.Information(Def.MsgSucceeded(TypeIndex.Spv, Me.chkDpu.Checked))
                End If

            Case Me._rbtFw(CInt(FileIndex.ML)).Checked
                With Me._Mtr
                    .PortName = GlobalVariable._Config.Link.PortName
                    .BaudRateApplicationBase = GlobalVariable._Config.Link.BaudRateBase
                    .BaudRateApplicationSwitch = GlobalVariable._Config.Link.BaudRateSwitch
                    .Config.PathFirmwareLoader = Me._txtFile(1).Text
                    .Config.PathFirmwareApplication = Me._txtFile(2).Text
                    .ViaDiplayUnit = Me.chkDpu.Checked
                End With
                If Me._Mtr.Transfer Then
                    Stp.UI.MessageBox.Information(Def.MsgSucceeded(TypeIndex.Mtr, Me.chkDpu.Checked))
                End If

            Case Me._rbtFw(CInt(FileIndex.DL)).Checked
                With Me._Amb
                    .PortName = GlobalVariable._Config.Link.PortName
                    .BaudRateApplicationBase = GlobalVariable._Config.Link.BaudRateBase
                    .BaudRateApplicationSwitch = GlobalVariable._Config.Link.BaudRateSwitch
                    .Config.PathFirmwareLoader = Me._txtFile(3).Text
                    .Config.PathFirmwareApplication = Me._txtFile(4).Text
                    .ViaDiplayUnit = Me.chkDpu.Checked
                End With
                If Me._Amb.Transfer Then
                    Stp.UI.MessageBox.Information(Def.MsgSucceeded(TypeIndex.Amb, Me.chkDpu.Checked))
                End If

            Case Me._rbtFw(CInt(FileIndex.DT)).Checked
                With Me._Dpu
                    .PortName = GlobalVariable._Config.Link.PortName
                    .BaudRateApplicationBase = GlobalVariable._Config.Link.BaudRateBase
                    .BaudRateApplicationSwitch = GlobalVariable._Config.Link.BaudRateSwitch
                    .Config.PathFirmware = Me._txtFile(5).Text
                    ' The display unit has no through-display-unit option, so its success message
                    ' is always built with ViaDpu False.
                    .DelaySendChar = 0
                End With
                If Me._Dpu.Transfer Then
                    Stp.UI.MessageBox.Information(Def.MsgSucceeded(TypeIndex.Dpu, False))
                End If
        End Select
        ' These steps run after Transfer returns, whether it succeeded, failed or was aborted, so
        ' the UI is always unlocked and the flag set back to idle.
        Me.tsddbCfg.Enabled = True
        Me.pnlFw.Enabled = True
        SetTransferButtonText(False)
        Me.Cursor = Cursors.Default
        _IsAborted = True
    End Sub
    Private Sub AbortTrans()
        ' The button is disabled at once so further clicks do nothing while the transfer winds
        ' down. StartTrans enables it again when Transfer returns.
        Me.btnTrans.Enabled = False
        _IsAborted = True

        ' Abort is called on all four objects, not only the one in use, so the running target is
        ' stopped without tracking which one it is.
        Me._Spv.Abort()
        Me._Mtr.Abort()
        Me._Amb.Abort()
        Me._Dpu.Abort()
    End Sub
    ''' <summary>
    ''' Switches the status strip to step mode: the wait, packet and time items are hidden, leaving
    ''' only the step text.
    ''' </summary>
    Private Sub UpdateIndicationProcessInfo(ByVal Index As TypeIndex)
        Me.tsslWait.Visible = False
        Me.tspbPkt.Visible = False
        Me.tsslPkt.Visible = False
        Me.tsslTime.Visible = False

        Dim MaxProc As String, CntProc As String, InfoProc As String
        Select Case Index
            Case TypeIndex.Spv
                With Me._Spv
                    MaxProc = .MaximumProcessNum.ToString
                    ' The count is left-padded to the width of the maximum so the text keeps its
                    ' width. For example, step 3 of 12 gives "( 3/12) " followed by the step info.
                    CntProc = .ProcessCount.ToString.PadLeft(MaxProc.Length)
                    InfoProc = .ProcessInfo
                End With

            Case TypeIndex.Mtr
                With Me._Mtr
                    MaxProc = .MaximumProcessNum.ToString
                    CntProc = .ProcessCount.ToString.PadLeft(MaxProc.Length)
                    InfoProc = .ProcessInfo
                End With

            Case TypeIndex.Amb
                With Me._Amb
                    MaxProc = .MaximumProcessNum.ToString
                    CntProc = .ProcessCount.ToString.PadLeft(MaxProc.Length)
                    InfoProc = .ProcessInfo
                End With

            Case TypeIndex.Dpu
                With Me._Dpu
                    MaxProc = .MaximumProcessNum.ToString
                    CntProc = .ProcessCount.ToString.PadLeft(MaxProc.Length)
                    InfoProc = .ProcessInfo
                End With

            ' An unknown index returns here after hiding the other items, leaving the old step
            ' text.
            Case Else
                Exit Sub
        End Select
        Me.tsslProc.Text = String.Format("({0}/{1}) {2}", CntProc, MaxProc, InfoProc)
    End Sub
    Private Sub UpdateIndicationCount(ByVal Index As TypeIndex)
        Dim CntPkt As Integer = 0, MaxPkt As Integer = 0, InfoTime As String = String.Empty

        Select Case Index
            Case TypeIndex.Spv
                With Me._Spv
                    CntPkt = .PacketCount
                    MaxPkt = .MaximumPacketNum
                    InfoTime = .TimeInfo
                End With

            Case TypeIndex.Mtr
                With Me._Mtr
                    CntPkt = .PacketCount
                    MaxPkt = .MaximumPacketNum
                    InfoTime = .TimeInfo
                End With

            Case TypeIndex.Amb
                With Me._Amb
                    CntPkt = .PacketCount
                    MaxPkt = .MaximumPacketNum
                    InfoTime = .TimeInfo
                End With

            Case TypeIndex.Dpu
                With Me._Dpu
                    CntPkt = .PacketCount
                    MaxPkt = .MaximumPacketNum
                    InfoTime = .TimeInfo
                End With

            Case Else
                Exit Sub
        End Select
        ' Packet mode hides the wait display and shows the bar, the count and the time text; the
        ' step text stays as it was.
        Me.tsslWait.Visible = False
        With Me.tspbPkt
            ' Maximum is updated before Value, because the progress bar rejects a Value outside
            ' its range. It is only set when it changes. For example, 40 packets of 120 gives
            ' Maximum 120, Value 40 and the text "40/120".
            If .Maximum <> MaxPkt Then .Maximum = MaxPkt
            .Value = CntPkt
            .Visible = True
        End With
        With Me.tsslPkt
            .Text = String.Format("{0}/{1}", CntPkt, MaxPkt)
            .Visible = True
        End With
        With Me.tsslTime
            .Text = InfoTime
            .Visible = True
        End With
    End Sub
    Private Sub UpdateIndicationRemain(ByVal Index As TypeIndex)
        ' Wait mode hides the packet items and shows only the remaining wait, for example "Remain:
        ' 1500msec".
        Me.tspbPkt.Visible = False
        Me.tsslPkt.Visible = False
        Me.tsslTime.Visible = False

        Dim Remain As Long = 0
        Select Case Index
            Case TypeIndex.Spv
                Remain = Me._Spv.WaitRemainTime

            Case TypeIndex.Mtr
                Remain = Me._Mtr.WaitRemainTime

            Case TypeIndex.Amb
                Remain = Me._Amb.WaitRemainTime

            Case TypeIndex.Dpu
                Remain = Me._Dpu.WaitRemainTime

            Case Else
                Exit Sub
        End Select
        With Me.tsslWait
            .Text = String.Format("Remain: {0}msec", Remain)
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Each config is initialized from its own XML path, and the path is stored in PathMy. The
    ''' saved firmware paths are then copied into the text boxes in slot order, with the caret at
    ''' the end.
    ''' </summary>
    Private Sub LoadConfig()
        Dim PathMy As String = String.Empty

        PathMy = Stp.Config.Path.PathFwSpv
        Me._Spv.Config.Initialize(Me._Spv.Config, PathMy)
        Me._Spv.Config.PathMy = PathMy

        PathMy = Stp.Config.Path.PathFwMtr
        Me._Mtr.Config.Initialize(Me._Mtr.Config, PathMy)
        Me._Mtr.Config.PathMy = PathMy

        PathMy = Stp.Config.Path.PathFwAmb
        Me._Amb.Config.Initialize(Me._Amb.Config, PathMy)
        Me._Amb.Config.PathMy = PathMy

        PathMy = Stp.Config.Path.PathFwDpu
        Me._Dpu.Config.Initialize(Me._Dpu.Config, PathMy)
        Me._Dpu.Config.PathMy = PathMy

        With Me._txtFile(0)
            .Text = Me._Spv.Config.PathFirmware
            .SelectionStart = .Text.Length
        End With
        With Me._txtFile(1)
            .Text = Me._Mtr.Config.PathFirmwareLoader
            .SelectionStart = .Text.Length
        End With
        With Me._txtFile(2)
            .Text = Me._Mtr.Config.PathFirmwareApplication
            .SelectionStart = .Text.Length
        End With
        With Me._txtFile(3)
            .Text = Me._Amb.Config.PathFirmwareLoader
            .SelectionStart = .Text.Length
        End With
        With Me._txtFile(4)
            .Text = Me._Amb.Config.PathFirmwareApplication
            .SelectionStart = .Text.Length
        End With
        With Me._txtFile(5)
            .Text = Me._Dpu.Config.PathFirmware
            .SelectionStart = .Text.Length
        End With
    End Sub
    ''' <summary>
    ''' The config panel replaces the file panel, transfer button and Config drop-down until Apply
    ''' or Cancel calls SaveTransConfig. The property grid edits the target's Config object
    ''' directly.
    ''' </summary>
    Private Sub ShowTransConfig(ByVal Index As TypeIndex)
        _TypeIndex = Index
        Me.Cursor = Cursors.WaitCursor

        Me.tsddbCfg.Visible = False
        Me.pnlFw.Visible = False
        Me.btnTrans.Visible = False
        Select Case Index
            Case TypeIndex.Spv
                ' Spv and Dpu have no TxtConfig title, and all four targets are shown the same
                ' way.
                Me.ppgConf.SelectedObject = Me._Spv.Config

            Case TypeIndex.Mtr
                Me.ppgConf.SelectedObject = Me._Mtr.Config

            Case TypeIndex.Amb
                Me.ppgConf.SelectedObject = Me._Amb.Config

            Case TypeIndex.Dpu
                Me.ppgConf.SelectedObject = Me._Dpu.Config
        End Select
        Me.pnlConf.Visible = True
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Default values are written into the live config but not saved; SelectedObject is set again
    ''' so the grid shows the new values. Apply saves them, Cancel reloads the file.
    ''' </summary>
    Private Sub ShowDefaultTransConfig(ByVal Index As TypeIndex)
        Select Case Index
            Case TypeIndex.Spv
                Me._Spv.Config.SetDefault()
                Me.ppgConf.SelectedObject = Me._Spv.Config

            Case TypeIndex.Mtr
                Me._Mtr.Config.SetDefault()
                Me.ppgConf.SelectedObject = Me._Mtr.Config

            Case TypeIndex.Amb
                Me._Amb.Config.SetDefault()
                Me.ppgConf.SelectedObject = Me._Amb.Config

            Case TypeIndex.Dpu
                Me._Dpu.Config.SetDefault()
                Me.ppgConf.SelectedObject = Me._Dpu.Config
        End Select
    End Sub
    ''' <summary>
    ''' Apply writes the edited config to its XML file. Cancel reloads the file, so the grid edits
    ''' are lost. Either way the config's firmware paths then overwrite the matching text boxes, and
    ''' the file-selection view comes back. The result is always True, and the callers ignore it.
    ''' </summary>
    Private Function SaveTransConfig(ByVal Index As TypeIndex, ByVal IsSaved As Boolean) As Boolean
        Me.Cursor = Cursors.WaitCursor

        Select Case Index
            Case TypeIndex.Spv
                If IsSaved Then
                    Me._Spv.Config.SaveXml(Me._Spv.Config, Stp.Config.Path.PathFwSpv)
                Else
                    Me._Spv.Config.LoadXml(Me._Spv.Config, Stp.Config.Path.PathFwSpv)
                End If
                Me._txtFile(0).Text = Me._Spv.Config.PathFirmware

            Case TypeIndex.Mtr
                If IsSaved Then
                    Me._Mtr.Config.SaveXml(Me._Mtr.Config, Stp.Config.Path.PathFwMtr)
                Else
                    Me._Mtr.Config.LoadXml(Me._Mtr.Config, Stp.Config.Path.PathFwMtr)
                End If
                Me._txtFile(1).Text = Me._Mtr.Config.PathFirmwareLoader
                Me._txtFile(2).Text = Me._Mtr.Config.PathFirmwareApplication

            Case TypeIndex.Amb
                If IsSaved Then
                    Me._Amb.Config.SaveXml(Me._Amb.Config, Stp.Config.Path.PathFwAmb)
                Else
                    Me._Amb.Config.LoadXml(Me._Amb.Config, Stp.Config.Path.PathFwAmb)
                End If
                Me._txtFile(3).Text = Me._Amb.Config.PathFirmwareLoader
                Me._txtFile(4).Text = Me._Amb.Config.PathFirmwareApplication

            Case TypeIndex.Dpu
                If IsSaved Then
                    Me._Dpu.Config.SaveXml(Me._Dpu.Config, Stp.Config.Path.PathFwDpu)
                Else
                    Me._Dpu.Config.LoadXml(Me._Dpu.Config, Stp.Config.Path.PathFwDpu)
                End If
                Me._txtFile(5).Text = Me._Dpu.Config.PathFirmware
        End Select
        Me.pnlConf.Visible = False
        Me.btnTrans.Visible = True
        Me.tsddbCfg.Visible = True
        Me.pnlFw.Visible = True
        Me.Cursor = Cursors.Default

        Return True
    End Function

    ''' <summary>
    ''' Control lists with six slots, indexed by FileIndex. Radio buttons, group boxes and remark
    ''' labels have Nothing in the slots they lack; text boxes and browse buttons fill all six.
    ''' </summary>
    Private _gbxFw As List(Of GroupBox), _
            _rbtFw As List(Of RadioButton), _
            _lblRmk As List(Of Label), _
            _txtFile As List(Of TextBox), _
            _btnFile As List(Of Button)
End Class

Imports Selronex.Stp.Protocol

''' <summary>
''' Test box details, opened by the Details button of AMB Control. It shows the sixteen data words
''' of the test box handle, reads them from the AMB and writes them back as edited.
''' </summary>
Partial Public Class frm89AmbTestBox

#Region " Enum Section "

    ''' <summary>
    ''' The grid's column order.
    ''' </summary>
    Private Enum HeaderIndex As Integer
        ''' <summary>
        ''' These values double as column indexes in the grid, so Item is column 0, Hex is column 1
        ''' and Dec is column 2.
        ''' </summary>
        Item
        Hex
        Dec
    End Enum

    ''' <summary>
    ''' The request now in flight is kept in _Dialog.ProcIndex, so that a completion event is
    ''' handled only when it answers that request; None means nothing is pending.
    ''' </summary>
    Private Enum ProcIndex As Integer
        None
        Read
        Write
    End Enum

#End Region

#Region " Members Section "

    ''' <summary>
    ''' The handle block carries status 0 at word 0, the data words at 1 to 16 and status 1 at 17.
    ''' </summary>
    Private Const _NUM_WORD As Integer = 16

    ''' <summary>
    ''' Shared by the form events and the completion handlers: Activated says the window is live,
    ''' and ProcIndex says which request is pending.
    ''' </summary>
    Private _Dialog As Stp.UI.Dialog
    Private tsslMsg As System.Windows.Forms.ToolStripStatusLabel

#End Region

    ''' <summary>
    ''' Builds the status label and the grid, then subscribes to the shared TestBox completion
    ''' events. These must be in place before Shown starts the first read.
    ''' </summary>
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me._Dialog = New Stp.UI.Dialog()
        Me.tsslMsg = New System.Windows.Forms.ToolStripStatusLabel() With {.Text = String.Empty}
        Me.stsInfo.Items.Add(Me.tsslMsg)

        With Me
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
            .StartPosition = System.Windows.Forms.FormStartPosition.Manual
            .CancelButton = Me.btnQuit
            .Font = Stp.UI.Defined.Font(9)
            .Icon = frm89Main.Icon
            .MaximizeBox = False
            .Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.AmbTestBox)
            ' Restores the saved position, and falls back to the centre of the primary screen when
            ' that position is off every screen.
            .Location = GlobalVariable._Config.Forms.Form(Stp.Defined.FormIndex.AmbTestBox).Location
            If Not Stp.UI.Obj.CheckFormLocationOnScreen(Me) Then
                .Location = Stp.UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
            End If
        End With

        With Me.dgvTestBox
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .RowHeadersVisible = False
            ' The column count follows the enum, so its three members give three columns and a new
            ' member would add one.
            .ColumnCount = [Enum].GetValues(GetType(HeaderIndex)).Length
            .Columns(HeaderIndex.Item).HeaderText = "Word"
            ' Only the Hex column is editable, and MakeCommString reads only that column. Dec is
            ' filled only by a read.
            .Columns(HeaderIndex.Item).ReadOnly = True
            .Columns(HeaderIndex.Hex).HeaderText = "Hex"
            .Columns(HeaderIndex.Dec).HeaderText = "Dec"
            .Columns(HeaderIndex.Dec).ReadOnly = True
            For Each Col As DataGridViewColumn In .Columns
                Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' Row labels run from "00" to "15". They number the data words, which the AMB block
            ' holds at positions 1 to 16.
            .RowCount = _NUM_WORD
            For Index As Integer = 0 To _NUM_WORD - 1
                .Item(HeaderIndex.Item, Index).Value = Index.ToString("00")
            Next
        End With

        ' The events come from a shared object, so these handlers must be removed in FormClosed,
        ' or a closed form would keep receiving completions.
        AddHandler GlobalVariable._Stp.Data.AmbHandle.TestBox.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTestBox
        AddHandler GlobalVariable._Stp.Data.AmbHandle.TestBox.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestBox
    End Sub

    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Activated must be true before the first read, or CheckCommRead would drop its
        ' completion.
        Me._Dialog.Activated = True
        Call Me.BeginCommProc(ProcIndex.Read)
    End Sub

    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' From here on, any late completion is ignored by the Activated check.
        Me._Dialog.Activated = False
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GlobalVariable._Config.Forms.Form(Stp.Defined.FormIndex.AmbTestBox).SaveFormProperty(Me)
        RemoveHandler GlobalVariable._Stp.Data.AmbHandle.TestBox.ReadProcCompleted, AddressOf ReadProcCompleted_AmbHandleTestBox
        RemoveHandler GlobalVariable._Stp.Data.AmbHandle.TestBox.WriteProcCompleted, AddressOf WriteProcCompleted_AmbHandleTestBox
        Call MyBase.Dispose()
    End Sub

    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Call Me.BeginCommProc(ProcIndex.Read)
    End Sub

    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Call Me.BeginCommProc(ProcIndex.Write)
    End Sub

    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Call Me.Close()
    End Sub

    Private Sub ReadProcCompleted_AmbHandleTestBox(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommRead(GlobalVariable._Stp.Data.AmbHandle.TestBox)
    End Sub

    Private Sub WriteProcCompleted_AmbHandleTestBox(ByVal sender As Object, ByVal e As System.EventArgs)
        Call Me.CheckCommWrite(GlobalVariable._Stp.Data.AmbHandle.TestBox)
    End Sub

#Region " Procedure Section "

    ''' <summary>
    ''' Nothing is sent while the link is aborted or not up.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)
        ' The buttons are left as they are and nothing is queued.
        If GlobalVariable._Stp.IsAborted OrElse Not GlobalVariable._Stp.IsActivated Then
            Call Me.UpdateMessage(Stp.Defined.ShortMessage.NoCommunication, True)
            Return
        End If
        Select Case Index
            Case ProcIndex.Read
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadAmbHandleTestBox, False)
            Case ProcIndex.Write
                ' If any cell is invalid, the whole write is refused and nothing is sent.
                Dim Words As String = Me.MakeCommString()
                If Words Is Nothing Then
                    Call Me.UpdateMessage(Stp.Defined.ShortMessage.InvalidParameter, True)
                    Return
                End If
                ' The parameter is stored before the request is queued, so the write has its data
                ' ready.
                GlobalVariable._Stp.Data.AmbHandle.TestBox.SetWriteParamHandle(Words)
                GlobalVariable._Stp.Enqueue(ProcessIndex.WriteAmbHandleTestBox, False)
        End Select
        ' The pending request is recorded and both buttons are locked until a completion handler
        ' calls EndCommProc.
        Me._Dialog.ProcIndex = Index
        Me.btnRead.Enabled = False
        Me.btnWrite.Enabled = False
        Call Me.UpdateMessage(String.Empty)
    End Sub

    ''' <summary>
    ''' Joins the sixteen words as four hex digits each, word 0 first. A cell that is not a 16-bit
    ''' hex number gives Nothing.
    ''' </summary>
    Private Function MakeCommString() As String
        Dim sb As New System.Text.StringBuilder
        For Index As Integer = 0 To _NUM_WORD - 1
            Dim Cell As Object = Me.dgvTestBox.Item(HeaderIndex.Hex, Index).Value
            Dim Value As UShort
            ' A cell of "ff" parses to 255 and is appended as "00FF". "10000" overflows a UShort,
            ' and an empty or blank cell fails to parse, so either gives Nothing. Sixteen valid
            ' cells give a 64-character string.
            If Cell Is Nothing OrElse Not UShort.TryParse(Cell.ToString.Trim, Globalization.NumberStyles.HexNumber, Nothing, Value) Then
                Return Nothing
            End If
            sb.Append(Value.ToString("X4"))
        Next
        Return sb.ToString
    End Function

    Private Sub CheckCommRead(ByVal Comm As Stp.Protocol.AmbHandle.TestBox)
        ' A completion with no read pending here, or one arriving after closing has begun, is
        ' ignored.
        If Not Me._Dialog.Activated OrElse Me._Dialog.ProcIndex <> ProcIndex.Read Then Return
        Me._Dialog.ProcIndex = ProcIndex.None
        If Comm.IsReadSucceeded Then
            For Index As Integer = 0 To _NUM_WORD - 1
                ' The offset of 1 skips status word 0, so grid row 0 takes word 1 and row 15 takes
                ' word 16.
                With Comm.ReceivedWordData(1 + Index)
                    Me.dgvTestBox.Item(HeaderIndex.Hex, Index).Value = .Hex
                    ' The Dec column shows the word's Signed value, not a fresh parse of the Hex
                    ' text.
                    Me.dgvTestBox.Item(HeaderIndex.Dec, Index).Value = .Signed.ToString
                End With
            Next
            Call Me.UpdateMessage(String.Empty)
        Else
            ' A NAK reply reports InvalidOperation; any other failure reports
            ' CommunicationFailure.
            Call Me.UpdateMessage(If(Comm.IsNakResponse, Stp.Defined.ShortMessage.InvalidOperation, Stp.Defined.ShortMessage.CommunicationFailure), True)
        End If
        ' The buttons are unlocked whether the read succeeded or failed.
        Call Me.EndCommProc()
    End Sub

    ''' <summary>
    ''' A good write is read back, so the grid shows what the AMB holds.
    ''' </summary>
    Private Sub CheckCommWrite(ByVal Comm As Stp.Protocol.AmbHandle.TestBox)
        If Not Me._Dialog.Activated OrElse Me._Dialog.ProcIndex <> ProcIndex.Write Then Return
        ' The pending request is cleared first because the read-back below sets it to Read again.
        ' In that case EndCommProc is left to the read's completion, so the buttons stay locked
        ' throughout.
        Me._Dialog.ProcIndex = ProcIndex.None
        If Comm.IsWriteSucceeded Then
            Call Me.BeginCommProc(ProcIndex.Read)
            Return
        End If
        ' This uses the same NAK-or-failure split as CheckCommRead.
        Call Me.UpdateMessage(If(Comm.IsNakResponse, Stp.Defined.ShortMessage.InvalidOperation, Stp.Defined.ShortMessage.CommunicationFailure), True)
        Call Me.EndCommProc()
    End Sub

    Private Sub EndCommProc()
        Me.btnRead.Enabled = True
        Me.btnWrite.Enabled = True
    End Sub

    ''' <summary>
    ''' An empty Value with the default IsFailed clears both the text and the failure colour.
    ''' </summary>
    Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)
        Me.tsslMsg.Text = Value
        Me.tsslMsg.BackColor = If(IsFailed, Stp.UI.Defined.ColorFailureMessage, Color.Transparent)
    End Sub

#End Region

End Class

Imports System.Text
Imports Selronex.Stp
Imports Selronex.Stp.Protocol

''' <summary>
''' Diagnostic window (Tool > Diagnostic). It reads the pump's failure recorder (the list, then each
''' record block) and its history information (blocks 0 to 2) through the library's N1 frames and
''' saves each as a CSV file in the folders held by Stp/Config/Diagnostic.vb.
''' </summary>
Public Class frm89Diagnostic

    ''' <summary>
    ''' Dialog state whose Activated flag is set at the end of Load and cleared first on close. Both
    ''' completion handlers return at once while it is False, so a completion that arrives after the
    ''' window closes does nothing.
    ''' </summary>
    Private _Dialog As UI.Dialog
    ''' <summary>
    ''' Tracks which read sequence is running, and is None when idle. The handlers check it because
    ''' the shared data objects also raise completions for reads this form did not start.
    ''' </summary>
    Private _ProcIndex As ProcIndex
    ''' <summary>
    ''' The failure-record block or history block currently being requested. BeginCommProc resets it
    ''' to 0, and the failure path resets it to 0 again when the list step finishes.
    ''' </summary>
    Private _BlockNo As Integer
    ''' <summary>
    ''' CSV text gathered across several completions. BeginCommProc creates a new one each time, so
    ''' no text from an earlier read is carried into the next file.
    ''' </summary>
    Private _Lines As StringBuilder

    ''' <summary>
    ''' The failure-recorder read moves from ReadFailRecList to ReadFailRecData. The history read
    ''' stays in ReadHist for all of its blocks.
    ''' </summary>
    Private Enum ProcIndex
        None
        ReadFailRecList
        ReadFailRecData
        ReadHist
    End Enum

#Region " Form "
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _Dialog = New UI.Dialog
        _ProcIndex = ProcIndex.None

        ' An empty folder setting stands for the default folder.
        _Config.Diagnostic.Initialize(_Config.Diagnostic, Nothing)
        With _Config.Diagnostic
            If String.IsNullOrEmpty(.FolderPathFailureRecorder) Then .FolderPathFailureRecorder = Config.Diagnostic.DefaultPathFailRec
            If String.IsNullOrEmpty(.FolderPathHistoryInfo) Then .FolderPathHistoryInfo = Config.Diagnostic.DefaultPathHistoryInfo
            txtFailRec.Text = .FolderPathFailureRecorder
            txtHist.Text = .FolderPathHistoryInfo
        End With

        FormBorderStyle = FormBorderStyle.FixedSingle
        StartPosition = FormStartPosition.Manual
        ' The position comes from the FormIndex.Diagnostic slot, the same slot that FormClosed
        ' saves into.
        Location = _Config.Forms.Form(Stp.Defined.FormIndex.Diagnostic).Location
        MaximizeBox = False
        MinimizeBox = True
        Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.Diagnostic)
        If Not UI.Obj.CheckFormLocationOnScreen(Me) Then
            Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If

        ' Each form instance attaches these handlers once here and detaches them in FormClosed.
        ' Attaching them again would run each completion twice.
        AddHandler _Stp.Data.FailureRecorder89.ReadProcCompleted, AddressOf ReadProcCompleted_FailureRecorder89
        AddHandler _Stp.Data.HistoryWithInfo.ReadProcCompleted, AddressOf ReadProcCompleted_HistoryWithInfo
        _Dialog.Activated = True
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Clearing this first means any completion during shutdown is ignored. Dispose comes last,
        ' after the position and folders are saved from the still-live form.
        _Dialog.Activated = False
        RemoveHandler _Stp.Data.FailureRecorder89.ReadProcCompleted, AddressOf ReadProcCompleted_FailureRecorder89
        RemoveHandler _Stp.Data.HistoryWithInfo.ReadProcCompleted, AddressOf ReadProcCompleted_HistoryWithInfo
        _Config.Forms.Form(Stp.Defined.FormIndex.Diagnostic).SaveFormProperty(Me)
        ' Saves the folder settings, including any defaults filled in at Load.
        _Config.Diagnostic.SaveXml(_Config.Diagnostic, Nothing)
        Dispose()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Close()
    End Sub
#End Region

#Region " Folder "
    Private Sub btnFailRecFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFailRecFolder.Click
        Dim Path As String = _Config.Diagnostic.FolderPathFailureRecorder
        ' The config and the text box change only when SelectFolder returns True. Otherwise both
        ' keep the old folder.
        If Storage.Dialog.SelectFolder(Path) Then
            _Config.Diagnostic.FolderPathFailureRecorder = Path
            txtFailRec.Text = Path
        End If
    End Sub

    Private Sub btnHistFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistFolder.Click
        Dim Path As String = _Config.Diagnostic.FolderPathHistoryInfo
        If Storage.Dialog.SelectFolder(Path) Then
            _Config.Diagnostic.FolderPathHistoryInfo = Path
            txtHist.Text = Path
        End If
    End Sub
#End Region

#Region " Communication "
    Private Sub btnFailRecRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFailRecRead.Click
        BeginCommProc(ProcIndex.ReadFailRecList)
    End Sub

    Private Sub btnHistRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHistRead.Click
        BeginCommProc(ProcIndex.ReadHist)
    End Sub

    ''' <summary>
    ''' Reads need a running link; without one only a message is shown.
    ''' </summary>
    Private Sub BeginCommProc(ByVal Index As ProcIndex)
        If _Stp.IsAborted OrElse _Stp.IsActivated = False Then
            lblMsg.Text = Stp.Defined.ShortMessage.NoCommunication
            Return
        End If

        ' The read and folder buttons stay disabled until EndCommProc. This stops a second click
        ' from resetting _Lines and _BlockNo in the middle of a sequence.
        SetObjectEnabled(False)
        lblMsg.Text = Stp.Defined.ShortMessage.InProgress
        _Lines = New StringBuilder
        _BlockNo = 0
        _ProcIndex = Index

        Select Case Index
            Case ProcIndex.ReadFailRecList
                ' The list parameter has to be set before the request is queued, so that the first
                ' reply is the list and not a record block.
                _Stp.Data.FailureRecorder89.SetReadParamList()
                _Stp.Enqueue(ProcessIndex.ReadFailureRecorder89, True)
            Case ProcIndex.ReadHist
                ' Clears the records of an earlier read, so only this read's records are saved.
                _Stp.Data.HistoryWithInfo.Initialize()
                _Stp.Data.HistoryWithInfo.SetReadParamBlockNo(_BlockNo)
                _Stp.Enqueue(ProcessIndex.ReadHistoryWithInfo, True)
        End Select
    End Sub

    ''' <summary>
    ''' Every sequence ends here, on success or failure. A given Message replaces the default text,
    ''' so SaveFile can show the saved path or the write error.
    ''' </summary>
    Private Sub EndCommProc(ByVal IsCompleted As Boolean, Optional ByVal Message As String = Nothing)
        _ProcIndex = ProcIndex.None
        If String.IsNullOrEmpty(Message) Then
            Message = If(IsCompleted, Stp.Defined.ShortMessage.Done, Stp.Defined.ShortMessage.CommunicationFailure)
        End If
        lblMsg.Text = Message
        SetObjectEnabled(True)
    End Sub

    ''' <summary>
    ''' The list comes first; then every record block is read in turn and the file is written after
    ''' the last one.
    ''' </summary>
    Private Sub ReadProcCompleted_FailureRecorder89(ByVal sender As Object, ByVal e As EventArgs)
        If _Dialog.Activated = False Then Return
        ' Completions for operations other than the failure-recorder read are dropped.
        If _ProcIndex <> ProcIndex.ReadFailRecList AndAlso _ProcIndex <> ProcIndex.ReadFailRecData Then Return

        With _Stp.Data.FailureRecorder89
            If Not .IsReadSucceeded Then
                EndCommProc(False)
                Return
            End If

            ' The list step writes its header and one row per list entry, then switches to block
            ' 0. It falls through to the bound check below, so block 0 is requested right away.
            If _ProcIndex = ProcIndex.ReadFailRecList Then
                _Lines.AppendLine("List,Data")
                For i As Integer = 0 To .FailureRecorderList.Length - 1
                    _Lines.AppendLine(String.Format("{0},{1}", i, .FailureRecorderList(i).SetData))
                Next
                _Lines.AppendLine("Block,Data")
                _ProcIndex = ProcIndex.ReadFailRecData
                _BlockNo = 0
            Else
                ' The row is taken from the block indexed by _BlockNo, and then the count moves to
                ' the next block.
                _Lines.AppendLine(String.Format("{0},{1}", _BlockNo, .FailureRecord(_BlockNo).SetData))
                _BlockNo += 1
            End If

            ' For example, with 4 record blocks, blocks 0 to 3 are read. After block 3, _BlockNo
            ' is 4, which is greater than 3, so the file is saved. With no blocks, the check is 0
            ' > -1, so the file holds only the list.
            If _BlockNo > .FailureRecord.Length - 1 Then
                SaveFile(_Config.Diagnostic.FolderPathFailureRecorder, "FailureRecorder")
                Return
            End If

            ' The block number is set before the next request is queued, so the queued read
            ' fetches that block.
            .SetReadParamBlockNo(_BlockNo)
        End With
        _Stp.Enqueue(ProcessIndex.ReadFailureRecorder89, True)
    End Sub

    ''' <summary>
    ''' History blocks 0 to 2 are read in turn; the records received are saved after block 2.
    ''' </summary>
    Private Sub ReadProcCompleted_HistoryWithInfo(ByVal sender As Object, ByVal e As EventArgs)
        If _Dialog.Activated = False OrElse _ProcIndex <> ProcIndex.ReadHist Then Return

        With _Stp.Data.HistoryWithInfo
            If Not .IsReadSucceeded Then
                EndCommProc(False)
                Return
            End If

            ' BeginCommProc asks for block 0. Completing blocks 0 and 1 requests blocks 1 and 2,
            ' and completing block 2 falls through to save, which makes three reads in all.
            If _BlockNo < 2 Then
                _BlockNo += 1
                .SetReadParamBlockNo(_BlockNo)
                _Stp.Enqueue(ProcessIndex.ReadHistoryWithInfo, True)
                Return
            End If

            _Lines.AppendLine("No,Data")
            ' Entries whose SetData is Nothing are skipped. Each row keeps its array index, so
            ' gaps can be seen in the file.
            For i As Integer = 0 To .History89.Length - 1
                If .History89(i).SetData IsNot Nothing Then
                    _Lines.AppendLine(String.Format("{0},{1}", i, .History89(i).SetData))
                End If
            Next
        End With
        SaveFile(_Config.Diagnostic.FolderPathHistoryInfo, "HistoryInfo")
    End Sub

    Private Sub SaveFile(ByVal Folder As String, ByVal Name As String)
        ' The file name is Name followed by text built from the current time, with a .csv
        ' extension.
        Dim NowText As String = Stp.Defined.Misc.NormalizedDateTime(Date.Now, False, "", "")
        Dim PathFileName As String = System.IO.Path.Combine(Folder, String.Format("{0}_{1}.csv", Name, NowText))
        Dim ErrorText As String = String.Empty
        ' On success, the status label shows the full path of the new file. On failure, it shows
        ' WriteNew's error text.
        If Storage.File.WriteNew(PathFileName, _Lines.ToString, ErrorText) Then
            EndCommProc(True, PathFileName)
        Else
            EndCommProc(False, ErrorText)
        End If
    End Sub

    ''' <summary>
    ''' The Quit button is not listed, so the window can still be closed while a read is running.
    ''' </summary>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)
        btnFailRecRead.Enabled = Enabled
        btnHistRead.Enabled = Enabled
        btnFailRecFolder.Enabled = Enabled
        btnHistFolder.Enabled = Enabled
        Cursor = If(Enabled, Cursors.Default, Cursors.AppStarting)
    End Sub
#End Region

End Class

' Shows and edits the logging settings of the one log type passed to the constructor: file type,
' records per file, interval and unit, manual sync, storage folder, comment and which items are
' logged. On Load, InitializeObject lays out the controls, fills the item list through
' InitializeListViewItems and builds the Option menu through InitializeStatusStrip. It then loads
' the Log.UserConfig that matches _LogTypeIndex from _Log into the controls. Apply calls
' SaveUserConfig, which writes the control values into a UserConfig taken from the same source and
' saves it, and then closes the form; Cancel closes without saving. Reserved items are marked only
' by their fore colour, and the "Select All Except Reserved" option depends on that.
Imports Selronex.Stp
Imports Selronex.Stp.Defined

Public Class frm89Logging
    'Form data
    Private _LogTypeIndex As Log.TypeIndex

    'Methods
    Friend Sub New(Index As Log.TypeIndex)
        '内部変数初期化
        MyBase.New()
        ' Creates the designer controls. _LogTypeIndex is first read in the Load handler, so
        ' assigning it after this call is early enough.
        Call InitializeComponent()

        'グローバル変数初期化
        _LogTypeIndex = Index
    End Sub

    Private Sub frmObj_Load(sender As Object, e As EventArgs) Handles Me.Load
        '初期化
        Call Initialize()
    End Sub

    Private Sub frmObj_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Cancel gets focus in Shown because that is the first point at which the form is visible
        ' and can take focus.
        btnQuit.Focus()
    End Sub

    Private Sub frmObj_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form when it closes, so an instance cannot be shown again after it is
        ' closed.
        MyBase.Dispose()
    End Sub

    Private Sub chkSync_CheckedChanged(sender As Object, e As EventArgs) Handles chkSync.CheckedChanged
        ' When Sync is checked, the interval value and both unit buttons are disabled; clearing
        ' Sync enables them again.
        Call SetObjectEnabled(Not chkSync.Checked)
    End Sub

    Private Sub lvwItem_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lvwItem.ItemCheck
        ' Ticking or clearing a box also selects that row. MultiSelect is off, so the selection
        ' moves to the last row whose box changed.
        lvwItem.Items(e.Index).Selected = True
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Call Me.Close()
    End Sub

    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        Dim path As String = txtFolder.Text
        ' The folder text changes only when SelectFolder returns True, so a cancelled dialog
        ' leaves the current path in place.
        If Storage.Dialog.SelectFolder(path) Then txtFolder.Text = path
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Call SaveUserConfig()
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' These three handlers have no Handles clause; InitializeStatusStrip attaches them with
    ''' AddHandler to the Option drop-down items it creates.
    ''' </summary>
    Private Sub tsmiOptSelAll_Click(sender As Object, e As EventArgs)
        Call SelectItem(True)
    End Sub

    Private Sub tsmiOptSelExcept_Click(sender As Object, e As EventArgs)
        Call SelectItem(True, True)
    End Sub

    Private Sub tsmiOptClear_Click(sender As Object, e As EventArgs)
        Call SelectItem(False)
    End Sub

    'Subs
    Private Sub Initialize()
        '一旦隠す
        Call MyBase.Hide()

        'オブジェクト初期化
        Call InitializeObject()
    End Sub

    Private Sub InitializeObject()
        ' Value, tmp and LocY are scratch integers reused all through the method, mostly as an X
        ' position, a range minimum and a range maximum.
        Dim Value, tmp, LocY As Integer

        '画面設定用変数初期化
        Value = 0
        tmp = 0
        LocY = 0

        'デフォルトのウィンドウ設定をする
        MyBase.FormBorderStyle = FormBorderStyle.FixedSingle
        MyBase.StartPosition = FormStartPosition.CenterParent
        MyBase.Size = New System.Drawing.Size(540, 480)
        MyBase.AcceptButton = btnApply
        MyBase.CancelButton = btnQuit
        MyBase.CausesValidation = False
        MyBase.Font = UI.Defined.Font(9)
        MyBase.KeyPreview = True
        MyBase.Icon = frm89Main.Icon
        ' Limits the maximized bounds to the fixed 540 x 480 size set above.
        MyBase.MaximizedBounds = New Rectangle(0, 0, MyBase.Width, MyBase.Height)
        MyBase.MaximizeBox = False
        MyBase.MinimizeBox = False
        MyBase.Text = FormItem.Title(FormIndex.Logging)

        'Labelの設定
        With lblItemFile
            .Parent = Me
            .Location = New System.Drawing.Point(10, 7)
            .BackColor = Color.Transparent
            .Text = "File &Type :"
        End With

        With lblItemNum
            tmp = Log.Defined.MinimumLogNum
            Value = Log.Defined.MaximumLogNum
            .Parent = Me
            .Location = New System.Drawing.Point(10, 37)
            .Text = String.Format("&Number of Logging Data Per File ({0}-{1}) :", tmp.ToString, Value.ToString)
        End With

        With lblItemInt
            tmp = Log.Defined.MinimumLogInterval
            Value = Log.Defined.MaximumLogInterval
            .Parent = Me
            .Location = New System.Drawing.Point(10, 67)
            .Text = String.Format("&Interval ({0}-{1}) :", tmp.ToString, Value.ToString)
        End With

        With lblItemFolder
            .Parent = Me
            .BackColor = Color.Transparent
            .Text = "&Folder :"
        End With

        With lblItemComment
            .Parent = Me
            .BackColor = Color.Transparent
            .Text = "Co&mment :"
        End With

        With lblItemItems
            .Parent = Me
            .BackColor = Color.Transparent
            .Text = "&Logging Items :"
        End With

        'Panelの設定
        With pnlFile
            ' Each control is placed 15 pixels to the right of its label, so a label at Left 10
            ' with Width 70 puts pnlFile at X 95.
            Value = lblItemFile.Left + lblItemFile.Width + 15
            .Parent = Me
            .Location = New System.Drawing.Point(Value, 0)
            .Size = New System.Drawing.Size(120, 30)
            .BackColor = Color.Transparent
        End With

        With pnlInt
            ' Reads nudInt's position before nudInt is placed further down, so the values used
            ' here are whatever nudInt holds at this point.
            Value = nudInt.Left + nudInt.Width + 25
            .Parent = Me
            .Location = New System.Drawing.Point(Value, 60)
            .Size = New System.Drawing.Size(120, 30)
            .BackColor = Color.Transparent
        End With

        'CheckBoxの設定
        With chkSync
            Value = pnlInt.Left + pnlInt.Width
            .Parent = Me
            .Location = New System.Drawing.Point(Value, 67)
            .Text = "&Sync Comm"
            .Checked = False
            ' Sync Comm is hidden only for the TypeIndex whose value is 0 and shown for every
            ' other type.
            .Visible = If(_LogTypeIndex = 0, False, True)
        End With

        '数値入力欄の設定
        With nudNum
            Value = lblItemNum.Left + lblItemNum.Width + 15
            tmp = Log.Defined.MinimumLogNum
            LocY = Log.Defined.MaximumLogNum
            .Parent = Me
            .Location = New System.Drawing.Point(Value, 34)
            .Size = New System.Drawing.Size(75, 23)
            .ImeMode = Windows.Forms.ImeMode.Disable
            ' Maximum is set before Minimum so the range is valid before the value is set. The
            ' starting value, the maximum, is replaced later by the stored LogNum when that number
            ' is in range.
            .Maximum = System.Convert.ToDecimal(LocY)
            .Minimum = System.Convert.ToDecimal(tmp)
            .TextAlign = HorizontalAlignment.Center
            .Value = .Maximum
        End With

        With nudInt
            Value = lblItemInt.Left + lblItemInt.Width + 15
            tmp = Log.Defined.MinimumLogInterval
            LocY = Log.Defined.MaximumLogInterval
            .Parent = Me
            .Location = New System.Drawing.Point(Value, 64)
            .Size = New System.Drawing.Size(50, 23)
            .ImeMode = Windows.Forms.ImeMode.Disable
            .Maximum = System.Convert.ToDecimal(LocY)
            .Minimum = System.Convert.ToDecimal(tmp)
            .TextAlign = HorizontalAlignment.Center
            ' Starts at the smallest interval; the stored IntervalValue replaces it further below
            ' when it is in range.
            .Value = .Minimum
        End With

        'ラジオボタンのオブジェクト初期化
        With rbtFileCsv
            .Parent = pnlFile
            .Location = New System.Drawing.Point(0, 5)
            .BackColor = Color.Transparent
            .Text = "CSV"
        End With

        With rbtFileTsv
            ' TSV sits 10 pixels to the right of CSV inside pnlFile, and Min is placed the same
            ' way next to Sec.
            Value = rbtFileCsv.Left + rbtFileCsv.Width + 10
            .Parent = pnlFile
            .Location = New System.Drawing.Point(Value, 5)
            .BackColor = Color.Transparent
            .Text = "TSV"
        End With

        With rbtUnitSec
            .Parent = pnlInt
            .Location = New System.Drawing.Point(0, 5)
            .BackColor = Color.Transparent
            .Text = "Sec"
        End With

        With rbtUnitMin
            Value = rbtUnitSec.Left + rbtUnitSec.Width + 10
            .Parent = pnlInt
            .Location = New System.Drawing.Point(Value, 5)
            .BackColor = Color.Transparent
            .Text = "Min"
        End With

        'Buttonオブジェクトの初期化
        With btnFolder
            .Parent = Me
            .Image = My.Resources.icon_folder
            .Text = String.Empty
        End With

        With btnApply
            .Parent = Me
            .Location = New System.Drawing.Point(445, 15)
            .Size = New System.Drawing.Size(75, 30)
            .Text = "&Apply"
        End With

        With btnQuit
            .Parent = Me
            .Location = New System.Drawing.Point(445, 55)
            .Size = New System.Drawing.Size(75, 30)
            .Text = "&Cancel"
        End With

        'lvwItemの初期化
        With lvwItem
            .Parent = Me
            .Location = New System.Drawing.Point(10, 170)
            .Size = New System.Drawing.Size(515, 250)
            .CheckBoxes = True
            .MultiSelect = False
            .View = Windows.Forms.View.List

            '表示するアイテムの設定
            Call InitializeListViewItems(_LogTypeIndex)
        End With

        'ステータスバーの設定
        Call InitializeStatusStrip()

        '現在の設定をセット
        Dim Config As Log.UserConfig = New Log.UserConfig

        ' Any other value, including MeasurementUser, uses the User settings.
        Select Case _LogTypeIndex
            ' The same Select Case appears in SaveUserConfig, so a type is read from and saved to
            ' the same _Log section.
            Case Log.TypeIndex.AmbControl
                Config = _Log.Amb.UserConfig
            Case Log.TypeIndex.MotorDriver
                Config = _Log.Mtr.UserConfig
            Case Log.TypeIndex.MeasurementServ
                Config = _Log.Serv.UserConfig
            Case Else
                Config = _Log.User.UserConfig
        End Select

        ' For MeasurementUser the box stays unchecked, so the interval controls stay enabled.
        If Not _LogTypeIndex = Log.TypeIndex.MeasurementUser Then chkSync.Checked = Config.IsManually

        ' If the stored LogNum falls outside nudNum's range, setting Value throws and the
        ' exception is ignored. For example, a LogNum above MaximumLogNum leaves the control at
        ' the maximum set above.
        Try
            nudNum.Value = System.Convert.ToDecimal(Config.LogNum)
        Catch ex As Exception
        End Try

        Try
            ' If the stored interval is out of range, the exception is ignored and the control
            ' stays at the minimum.
            nudInt.Value = System.Convert.ToDecimal(Config.IntervalValue)
        Catch ex As Exception
        End Try

        ' Any FileType other than Tsv is shown as CSV, and any IntervalUnit other than Min is
        ' shown as Sec.
        If Config.FileType = Log.FileTypeIndex.Tsv Then
            rbtFileTsv.Checked = True
        Else
            rbtFileCsv.Checked = True
        End If

        If Config.IntervalUnit = Log.IntervalUnitIndex.Min Then
            rbtUnitMin.Checked = True
        Else
            rbtUnitSec.Checked = True
        End If

        txtComment.Text = Config.Comment

        With txtFolder
            .Text = Config.StorageFolder
            ' Puts the caret after the last character of the folder path.
            .SelectionStart = .Text.Length
        End With

        ' Row i takes the i-th entry of IsEachItemLogged. If that array is shorter than the list,
        ' the exception stops the loop and the remaining rows stay unchecked. Each change also
        ' raises ItemCheck, which selects that row.
        Try
            With lvwItem
                For Value = 0 To (.Items.Count - 1)
                    .Items(Value).Checked = Config.IsEachItemLogged(Value)
                Next
            End With
        Catch ex As Exception

        End Try

        ' Needed because CheckedChanged fires only when the value changes; if Sync stays
        ' unchecked, the handler never runs and the enabled state would not be set.
        Call SetObjectEnabled(Not chkSync.Checked)
    End Sub

    Private Sub InitializeListViewItems(Index As Log.TypeIndex)
        Dim Icons As New ImageList

        '表示するアイコン設定をする
        With Icons.Images
            ' Images 0 and 1 are the same resource. The lists below use image indexes 1, 2 and 3,
            ' and user items get no image.
            .Add(My.Resources.icon_sv)
            .Add(My.Resources.icon_sv)
            .Add(My.Resources.icon_mb)
            .Add(My.Resources.icon_md)
        End With

        '表示設定をする
        With lvwItem
            .SmallImageList = Icons

            '項目設定をする
            With .Items
                ' Rows are rebuilt from scratch, so row indexes always match the item indexes used
                ' by the config arrays.
                .Clear()

                Select Case _LogTypeIndex
                    Case Log.TypeIndex.AmbControl
                        For i As Integer = 0 To (_Log.Amb.ItemNum - 1)
                            .Add(_Log.Amb.FileConfig.ItemName(i), 2)
                        Next

                    Case Log.TypeIndex.MotorDriver
                        For i As Integer = 0 To (_Log.Mtr.ItemNum - 1)
                            .Add(_Log.Mtr.FileConfig.ItemName(i), 3)
                        Next

                    Case Log.TypeIndex.MeasurementServ
                        Dim Start, Finish As Integer
                        Start = 0
                        Finish = 0

                        ' Server items are listed in consecutive blocks. For example, with
                        ' name-array lengths 4, 10 and 6 and an ItemNum of 25, rows 0-3 get image
                        ' 1, rows 4-13 image 2, rows 14-19 image 3 and rows 20-24 image 1.
                        Finish = Log.Item.PumpStName.Length
                        For i As Integer = Start To (Finish - 1)
                            .Add(_Log.Serv.FileConfig.ItemName(i), 1)
                        Next

                        Start = Finish
                        Finish += Log.Item.AmbName.Length
                        For i As Integer = Start To (Finish - 1)
                            .Add(_Log.Serv.FileConfig.ItemName(i), 2)
                        Next

                        Start = Finish
                        Finish += Log.Item.MtrName.Length
                        For i As Integer = Start To (Finish - 1)
                            .Add(_Log.Serv.FileConfig.ItemName(i), 3)
                        Next

                        Start = Finish
                        ' The last block runs up to ItemNum. If ItemNum is not larger than the sum
                        ' of the three lengths, this loop adds nothing.
                        Finish = _Log.Serv.ItemNum
                        For i As Integer = Start To (Finish - 1)
                            .Add(_Log.Serv.FileConfig.ItemName(i), 1)
                        Next

                    Case Else
                        For i As Integer = 0 To (_Log.User.ItemNum - 1)
                            .Add(_Log.User.FileConfig.ItemName(i))
                        Next
                End Select

            End With
            ' Rows with empty text or a leading "*" are coloured ColorReserved, and the "*" is
            ' removed from the shown text. After this the colour is the only thing that marks a
            ' row as reserved.
            For Each o As ListViewItem In .Items
                If String.IsNullOrEmpty(o.Text) Then
                    '空文字の場合
                    o.ForeColor = UI.Defined.ColorReserved
                ElseIf o.Text.StartsWith("*") Then
                    '*(予約項目)である場合
                    o.ForeColor = UI.Defined.ColorReserved
                    o.Text = o.Text.Substring(1)
                End If
            Next
        End With
    End Sub

    Private Sub InitializeStatusStrip()
        Dim btnOption As New ToolStripDropDownButton

        'ステータスバーののボタン設定をする
        With btnOption
            ' Menu items are created afresh on each call, and their Click handlers are attached
            ' here.
            Dim tsmiSelAll As New ToolStripMenuItem With {.Text = "Select All"}
            AddHandler tsmiSelAll.Click, AddressOf Me.tsmiOptSelAll_Click
            Dim tsmiSelExcept As New ToolStripMenuItem With {.Text = "Select All Except Reserved"}
            AddHandler tsmiSelExcept.Click, AddressOf Me.tsmiOptSelExcept_Click
            Dim tsmiClear As New ToolStripMenuItem With {.Text = "Clear All"}
            AddHandler tsmiClear.Click, AddressOf Me.tsmiOptClear_Click

            .Text = "&Option"

            With .DropDownItems
                '既存の項目をクリアする
                .Clear()

                'オプション設定を適用する
                .Add(tsmiSelAll)

                'プログラムによって設定を変える
                If _LogTypeIndex <> Log.TypeIndex.MeasurementUser Then
                    ' "Except Reserved" and the separator are added only when the type is not
                    ' MeasurementUser, so the menu then reads Select All, Except Reserved, a
                    ' separator, then Clear All.
                    .AddRange(New ToolStripItem() {tsmiSelExcept, New ToolStripSeparator})
                End If

                .Add(tsmiClear)
            End With

            'デフォルトのボタン設定をする
            With .DropDownItems
                ' Turns off automatic tooltips and sets the status-strip colour on each drop-down
                ' entry.
                For Each i As ToolStripItem In .Cast(Of ToolStripItem)
                    i.AutoToolTip = False
                    i.BackColor = UI.Defined.ColorStatusStrip
                Next
            End With
        End With

        'ステータスバーの基本設定を適用する
        With stsInfo
            Dim lblSpring As New ToolStripStatusLabel With {.Spring = True, .Text = String.Empty}

            'ステータスバーのデフォルト設定を適用する
            .AutoSize = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Font = UI.Defined.Font(8)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty

            '各項目を設定する
            With .Items
                .Clear()
                ' The spring label takes up the free width and pushes the Option button to the
                ' right edge. The button is added last, and ShowSample finds it by that position.
                .AddRange(New ToolStripItem() {lblSpring, btnOption})
            End With
            For Each i As ToolStripItem In .Items.Cast(Of ToolStripItem)
                i.AutoToolTip = False
                i.BackColor = UI.Defined.ColorStatusStrip
            Next
        End With
    End Sub

    ''' <summary>
    ''' Resets the controls to their defaults: CSV, the maximum record count, the minimum interval
    ''' in seconds, and no folder, comment or checked items. It also sets the captions again without
    ''' their &amp; access keys.
    ''' </summary>
    Private Sub ShowSample()

        Dim MaxValue, MinValue As Integer

        '結果オブジェクトを設定する
        lblItemFile.Text = "File Type :"
        rbtFileCsv.Checked = True
        MinValue = Log.Defined.MinimumLogNum
        MaxValue = Log.Defined.MaximumLogNum
        lblItemNum.Text = String.Format("Number of Logging Data Per File ({0}-{1}) :", MinValue.ToString, MaxValue.ToString)
        nudNum.Value = System.Convert.ToDecimal(MaxValue)

        MinValue = Log.Defined.MinimumLogInterval
        MaxValue = Log.Defined.MaximumLogInterval
        lblItemInt.Text = String.Format("Interval ({0}-{1}) :", MinValue.ToString, MaxValue.ToString)
        nudInt.Value = System.Convert.ToDecimal(MinValue)
        rbtUnitSec.Checked = True
        chkSync.Text = "Sync Comm"
        lblItemFolder.Text = "Folder :"
        lblItemComment.Text = "Comment :"
        lblItemItems.Text = "Logging Items :"
        txtFolder.Text = Nothing
        txtComment.Text = Nothing
        Call SelectItem(False)

        btnApply.Text = "Apply"
        btnQuit.Text = "Cancel"
        ' The last status-strip item is btnOption, because of the order used in
        ' InitializeStatusStrip.
        stsInfo.Items(stsInfo.Items.Count - 1).Text = "Option"
    End Sub

    ''' <summary>
    ''' Only the interval controls are affected; record count, file type, folder and comment always
    ''' stay editable.
    ''' </summary>
    Private Sub SetObjectEnabled(Enabled As Boolean)
        nudInt.Enabled = Enabled
        rbtUnitSec.Enabled = Enabled
        rbtUnitMin.Enabled = Enabled
    End Sub

    ''' <summary>
    ''' IsSelected False clears every row. True with ExceptReserved checks every row except the
    ''' ColorReserved ones, which it clears. True alone checks every row.
    ''' </summary>
    Private Sub SelectItem(IsSelected As Boolean, Optional ExceptReserved As Boolean = False)
        With lvwItem
            ' Layout is suspended on both the form and the list while many rows change; each check
            ' change still raises ItemCheck, which moves the selection.
            MyBase.SuspendLayout()
            .SuspendLayout()

            If IsSelected Then
                'アイテムを選択する
                If ExceptReserved Then
                    '予約後を抜いてすべて選択する場合
                    For i As Integer = 0 To (.Items.Count - 1)
                        ' Reserved items are recognised only by UI.Defined.ColorReserved, as set in
                        ' InitializeListViewItems. Items are explicitly unchecked, not just
                        ' skipped.
                        If .Items(i).ForeColor = UI.Defined.ColorReserved Then .Items(i).Checked = False Else .Items(i).Checked = True
                    Next
                Else
                    'すべて選択する場合
                    For i As Integer = 0 To (.Items.Count - 1)
                        ' Checking every row includes the reserved ones.
                        .Items(i).Checked = True
                    Next
                End If
            Else
                '選択を解除する
                For i As Integer = 0 To (.Items.Count - 1)
                    .Items(i).Checked = False
                Next
            End If

            .ResumeLayout()
            MyBase.ResumeLayout()
        End With
    End Sub

    Private Sub SaveUserConfig()
        ' Filled from the matching _Log section first, so that any field not set from the controls
        ' below keeps its stored value.
        Dim Config As New Log.UserConfig
        Const MAX As Integer = 1
        Dim Value As Integer = lvwItem.Items.Count
        ' Starts with one element; once the section is chosen, it is resized to one flag per list
        ' row.
        Dim IsLogging(MAX - 1) As Boolean
        Dim CheckedCount As Integer = 0

        '現在の設定をコピーする
        Select Case _LogTypeIndex
            Case Log.TypeIndex.AmbControl
                Config = _Log.Amb.UserConfig
            Case Log.TypeIndex.MotorDriver
                Config = _Log.Mtr.UserConfig
            Case Log.TypeIndex.MeasurementServ
                Config = _Log.Serv.UserConfig
            Case Else
                Config = _Log.User.UserConfig
        End Select

        '現在設定されているItemの数を定義する
        Array.Resize(IsLogging, Value)

        'False埋め
        For i As Integer = 0 To (Value - 1)
            IsLogging(i) = False
        Next

        ' Walks rows and checked items together, which relies on CheckedItems listing rows in
        ' index order. With 5 rows and rows 1 and 3 checked, rows 1 and 3 match and advance
        ' CheckedCount to 2, giving False, True, False, True, False.
        For i As Integer = 0 To (Value - 1)
            If lvwItem.CheckedItems.Count > CheckedCount Then
                If lvwItem.CheckedItems(CheckedCount).Index = i Then
                    '項目が選択されている場合
                    IsLogging(i) = True
                    CheckedCount += 1
                End If
            End If
        Next

        '値を書き換える
        With Config
            'マニュアル同期をセット
            .IsManually = chkSync.Checked

            '数値類をセット
            .LogNum = System.Convert.ToInt32(nudNum.Value)
            ' The up-down controls hold whole numbers inside their ranges, so converting to Int32
            ' keeps the shown values.
            .IntervalValue = System.Convert.ToInt32(nudInt.Value)

            If rbtFileTsv.Checked Then
                .FileType = Log.FileTypeIndex.Tsv
            Else
                .FileType = Log.FileTypeIndex.Csv
            End If

            If rbtUnitMin.Checked Then
                .IntervalUnit = Log.IntervalUnitIndex.Min
            Else
                .IntervalUnit = Log.IntervalUnitIndex.Sec
            End If

            ' Each flag lines up with the list row of the same index, which matches the order
            ' InitializeListViewItems used to add them.
            .IsEachItemLogged = IsLogging
            .StorageFolder = txtFolder.Text
            .Comment = txtComment.Text
            ' Save is called with Nothing as its only argument after all fields are set.
            Call .Save(Nothing)
        End With
    End Sub
End Class

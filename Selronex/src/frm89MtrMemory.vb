Option Explicit On
Option Infer Off
Option Strict On

Imports System.IO
Imports System.Text

Imports Selronex.Stp
Imports Selronex.Stp.Defined.ShortMessage
Imports Selronex.Stp.Item
Imports SpecialFunctions = Selronex.Stp.UI.Obj

Partial Public Class frm89MtrMemory
   Inherits Form

#Region "構造体・定数宣言"
   ''' <summary>
   ''' Positions of the items added to tsddbComm in InitializeStatusStrip, separators included.
   ''' InitializeUserConfig and SetObjectEnabled index DropDownItems with these values, so adding or
   ''' reordering a menu item means updating this list in the same order.
   ''' </summary>
   Private Enum MenuCommIndex
      UseAltCmd
      UpdateStMeas
      Cab
      Sep0
      WriteAll
      WritePage
      ReadPage
      Sep1
      ReadC28Log
      OpenFolder
   End Enum

   ''' <summary>
   ''' Indices of the two entries under the Indication Data submenu, Comm first and File second,
   ''' matching the order in which InitializeStatusStrip adds them. SelectIndicationData fetches the
   ''' submenu items through these values.
   ''' </summary>
   Private Enum MenuOptIndiIndex
      Comm
      File
   End Enum

   ''' <summary>
   ''' Indices of the Comparison Data submenu entries in the order they are added: None, then the
   ''' ROM/RAM item, then File. The ROM/RAM item sits at the Comm index, and choosing it stores
   ''' CommRom as the comparison.
   ''' </summary>
   Private Enum MenuOptCompIndex
      None
      Comm
      File
   End Enum

   ''' <summary>
   ''' Positions of the top-level Option menu items, both separators included. SelectIndicationData
   ''' fetches its submenu through Indi, and SelectComparisonData fetches its submenu through Comp.
   ''' </summary>
   Private Enum MenuOptIndex
      Init
      Sep0
      Indi
      Comp
      Sep1
      Load
      Save
   End Enum

   ''' <summary>
   ''' Holds the layout sizes, transfer sizes, file names and colors used throughout the form. It
   ''' also provides helpers that turn the stored indication and comparison settings into status-bar
   ''' labels.
   ''' </summary>
   Private Class Def
      '定数定義
      Public Const PollingTabIndex As Integer = 1
      ''' <summary>
      ''' Number of 16-bit items held in each _Data copy, equal to 8 tab pages times NumRaw rows.
      ''' LoadFile expects each data line to be NumItemAll * 4 characters long.
      ''' </summary>
      Public Const NumItemAll As Integer = 256
      ''' <summary>
      ''' A whole-map read or write is split into this many SizeAll blocks: 2 blocks of 256 bytes
      ''' cover 512 bytes, which is the 256 words of NumItemAll. EndCommProc keeps going while
      ''' ProcCount &lt; NumAllProc - 1.
      ''' </summary>
      Public Const NumAllProc As Integer = 2
      ''' <summary>
      ''' The log area is read as six blocks of NumC28LogRow (128) words, each SizeLog bytes long.
      ''' This gives the 768 strings sized into _C28LogData and the six Log columns of the saved
      ''' file.
      ''' </summary>
      Public Const NumC28LogBlock As Integer = 6
      Public Const NumC28LogRow As Integer = 128
      ''' <summary>
      ''' Rows shown per tab page. A page therefore spans NumRaw words, or SizePage (64) bytes of
      ''' address space, which SyncEditDataSelected relies on when it divides an address offset by
      ''' NumRaw * 2.
      ''' </summary>
      Public Const NumRaw As Integer = 32
      Public Const HeightRaw As Integer = 18
      Public Const HeightOffset As Integer = 23
      ''' <summary>
      ''' Grid height: 32 rows of 18 pixels plus 23 pixels for the header, which is 599 pixels.
      ''' </summary>
      Public Const HeightBase As Integer = NumRaw * HeightRaw + HeightOffset
      Public Const WidthItem As Integer = 200
      Public Const WidthAddr As Integer = 70
      Public Const WidthData As Integer = 50
      Public Const WidthConv As Integer = 120
      ''' <summary>
      ''' Width of the grid and the tab strip. It adds the item column, two address columns, four
      ''' hex/dec columns, two converted-value columns and 3 more: 200 + 140 + 200 + 240 + 3 = 783
      ''' pixels.
      ''' </summary>
      Public Const WidthBase As Integer = WidthItem + WidthAddr * 2 + WidthData * 4 + WidthConv * 2 + 3
      ''' <summary>
      ''' Byte counts per request: 2 for a single edited word, 64 for one tab page of 32 words, and
      ''' 256 for one half of the map. SetSharedMemoryData stores ReadSize &gt;&gt; 1 words per
      ''' reply.
      ''' </summary>
      Public Const SizeEach As Integer = 2
      Public Const SizePage As Integer = 64
      Public Const SizeAll As Integer = 256
      ''' <summary>
      ''' Bytes per log block. The SetC28LogData overloads reject replies whose reported size does
      ''' not match one full block of 128 words.
      ''' </summary>
      Public Const SizeLog As Integer = 256
      ''' <summary>
      ''' Fixed address used by the two Motor Cable Length menu commands. Through PrepareComm, each
      ''' command writes a single word there: DataCabStd or DataCabExt.
      ''' </summary>
      Public Const AddrCab As Integer = 537393384
      Public Const DataCabStd As Integer = 110
      Public Const DataCabExt As Integer = 134

      '定数定義(Shared)
      Public Shared ReadOnly Property DefaultPath() As String
         Get
            ' Fallback folder for both kinds of saved file. InitializeUserConfig uses it when a
            ' stored folder path does not exist.
            Return Storage.FolderPath.MyDocCompanyStpProduct(String.Empty)
         End Get
      End Property

      Public Shared ReadOnly Property DefaultFileSharedMem() As String
         Get
            Return "STP-SharedMem.txt"
         End Get
      End Property

      Public Shared ReadOnly Property DefaultFileC28() As String
         Get
            Return "STP-C28Log.csv"
         End Get
      End Property

      ''' <summary>
      ''' Exact text of the first line of a saved map file. SaveFile writes it, and LoadFile
      ''' compares it after trimming, so files with any other first line are rejected.
      ''' </summary>
      Public Shared ReadOnly Property FileTitleSharedMem() As String
         Get
            Return "STP-SharedMem89"
         End Get
      End Property

      Public Shared ReadOnly Property TitleC28Log() As String
         Get
            Return "STP-C28LogData89"
         End Get
      End Property

      ''' <summary>
      ''' Normal background of the ROM columns. UpdateListSub also restores this color to a ROM
      ''' address cell when its compared words match.
      ''' </summary>
      Public Shared ReadOnly Property BackColorRom() As Color
         Get
            Return Color.AliceBlue
         End Get
      End Property

      Public Shared ReadOnly Property BackColorRam() As Color
         Get
            Return Color.Honeydew
         End Get
      End Property

      ''' <summary>
      ''' Background given to address cells whose compared words differ.
      ''' </summary>
      Public Shared ReadOnly Property BackColorDiff() As Color
         Get
            Return Color.MistyRose
         End Get
      End Property

      '定数定義への処理(Shared)
      '<Summary>
      '指標用データのラベル文字列を取得する
      '<Param Name="Index">指標用データのインデックス値</Param>
      '<Return Value="String">表示ラベル文字列</Return>
      '</Summary>
      Public Shared ReadOnly Property InfoIndi(ByVal Index As SharedMemory.DataIndex) As String
         Get
            'ラベル文字列を取得する
            Dim Label As String = String.Empty

            ' Only the two File indices produce the File label; any other index, CommRam included,
            ' is labelled Comm.
            Select Case Index
               Case SharedMemory.DataIndex.FileRom, SharedMemory.DataIndex.FileRam
                  Label = String.Format("Indication: {0}", "File")

               Case Else
                  Label = String.Format("Indication: {0}", "Comm")

            End Select

            Return Label
         End Get
      End Property

      '<Summary>
      '比較用データのラベル文字列を取得する
      '<Param Name="Index">比較用データのインデックス値</Param>
      '<Return Value="String">表示ラベル文字列</Return>
      '</Summary>
      Public Shared ReadOnly Property InfoComp(ByVal Index As SharedMemory.DataIndex) As String
         Get
            'ラベル文字列を取得する
            Dim Label As String = String.Empty

            ' Maps the stored comparison index back to its label. CommRom and CommRam mean the
            ' ROM-versus-RAM comparison, FileRom and FileRam mean the Comm-versus-File comparison,
            ' and anything else, None included, is labelled None.
            Select Case Index
               Case SharedMemory.DataIndex.CommRom, SharedMemory.DataIndex.CommRam
                  Label = String.Format("Comparison: {0}", "ROM/RAM")

               Case SharedMemory.DataIndex.FileRom, SharedMemory.DataIndex.FileRam
                  Label = String.Format("Comparison: {0}", "Comm/File")

               Case Else
                  Label = String.Format("Comparison: {0}", "None")

            End Select

            Return Label
         End Get
      End Property
   End Class

   ''' <summary>
   ''' Column order of dgvMap. InitializeDataGridView sets ColumnCount from the number of members,
   ''' and SyncEditDataSelected reads column 1 directly as the ROM address, so RomAddr must stay
   ''' second.
   ''' </summary>
   Private Enum HeaderIndex
      Item
      RomAddr
      RomHex
      RomDec
      RomConv
      RamAddr
      RamHex
      RamDec
      RamConv
   End Enum

   ''' <summary>
   ''' Steps of the communication sequence, kept in _Dialog.ProcIndex. PrepareComm builds one
   ''' request per step, and EndCommProc maps each finished step to the next one, e.g. WriteEach,
   ''' then ReadEachRom, then ReadEachRam. None marks an idle form.
   ''' </summary>
   Private Enum ProcIndex
      None
      ReadEachRom
      ReadEachRam
      ReadPageRom
      ReadPageRam
      ReadAllRom
      ReadAllRam
      WriteCabStd
      WriteCabExt
      WriteEach
      WritePage
      WriteAll
      ReadC28Log
   End Enum

#End Region

#Region "CLS固有変数宣言"

   'オブジェクト変数宣言
   Private _Dialog As UI.Dialog

   'Valueを表す変数宣言
   Private _TabIndex As Integer                   'TabControlの選択Indexを格納する
   ''' <summary>
   ''' Which of the three edit groups (0 to 2) is active. It indexes all the parallel control lists,
   ''' and after startup only SyncEditDataSelected(Index) changes it.
   ''' </summary>
   Private _EditIndex As Integer                  'EditGroupの選択Indexを格納する
   ''' <summary>
   ''' Set while SyncEditDataSelected switches the tab page itself. This stops the RowEnter and
   ''' selection handlers that the switch raises from reloading the edit group before the intended
   ''' row is applied.
   ''' </summary>
   Private _IsEditIndexChanged As Boolean         'EditGroupのIndexが操作されているか
   ''' <summary>
   ''' Guard that stops the Hex and Dec up-down controls from re-syncing each other. It is set while
   ''' UpdateEditData loads values, and while one sync method writes the other control, which would
   ''' otherwise raise ValueChanged back and forth.
   ''' </summary>
   Private _IsEdit As Boolean                     'リストの現在のデータが操作されているか


   'データを格納する変数宣言
   Private _Data As String()()
   ''' <summary>
   ''' Log words stored as hex strings, block by block: word r of block b is at b * NumC28LogRow +
   ''' r, so block 2 row 5 is at index 261.
   ''' </summary>
   Private _C28LogData() As String

   '総称リスト変数宣言
   Private _gbxEdit As List(Of GroupBox)
   ''' <summary>
   ''' These lists hold the controls of edit groups 0, 1 and 2 at the same positions. A single
   ''' _EditIndex therefore selects the matching radio button, lock box, text boxes, up-down
   ''' controls and buttons.
   ''' </summary>
   Private _rbtEdit As List(Of RadioButton)
   Private _chkAddrLock As List(Of CheckBox)
   Private _txtRomAddr As List(Of TextBox)
   Private _txtRomHex As List(Of TextBox)
   Private _txtRomDec As List(Of TextBox)
   Private _nudRamDec As List(Of NumericUpDown)
   Private _nudRamAddr As List(Of Custom.HexNumericUpDown)
   Private _nudRamHex As List(Of Custom.HexNumericUpDown)
   Private _btnRead As List(Of Button)
   Private _btnWrite As List(Of Button)

   'イベントハンドラ変数宣言(WithEvents)
   Private WithEvents nudRamAddr0 As Custom.HexNumericUpDown
   Private WithEvents nudRamAddr1 As Custom.HexNumericUpDown
   Private WithEvents nudRamAddr2 As Custom.HexNumericUpDown

   Private WithEvents nudRamHex0 As Custom.HexNumericUpDown
   Private WithEvents nudRamHex1 As Custom.HexNumericUpDown
   Private WithEvents nudRamHex2 As Custom.HexNumericUpDown

   ''' <summary>
   ''' Drives the blinking of failure messages through UpdateMessage(). UpdateMessage starts it when
   ''' IsFailed is True and stops it for any other message.
   ''' </summary>
   Private WithEvents tmrMsg As Timer

   'イベントハンドラ変数宣言(WithEvents)
   Private WithEvents tspbProg As ToolStripProgressBar
   Private WithEvents tsslMsg As ToolStripStatusLabel
   Private WithEvents tsslInfo As ToolStripStatusLabel
   Private WithEvents tsddbComm As ToolStripDropDownButton
   Private WithEvents tsddbOpt As ToolStripDropDownButton

#End Region

#Region "イベントハンドラ処理"

   ''' <summary>
   ''' Builds the whole form while it is hidden; communication starts later, from Shown.
   ''' </summary>
   Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      Initialize()
   End Sub

   ''' <summary>
   ''' Once the form is on screen, starts either offline use or the first communication step.
   ''' </summary>
   Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
      BeginDialogProc()
   End Sub

   ''' <summary>
   ''' Clearing Activated first makes the completion checks and EndCommProc ignore any reply that
   ''' arrives while the form is closing.
   ''' </summary>
   Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      _Dialog.Activated = False
   End Sub

   ''' <summary>
   ''' Saves the settings, detaches the library handlers and disposes the form.
   ''' </summary>
   Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      EndDialogProc()
   End Sub

   Private Sub tbcMap_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbcMap.KeyDown
      ChangeSelectedObjectByTabControlKeyDown(e)
   End Sub

   Private Sub tbcMap_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcMap.SelectedIndexChanged
      ' Stores the new page before refreshing, so that PrepareComm's page requests and
      ' UpdateListMain both use it. This also runs when InitializeObject adds the first tab page.
      _TabIndex = CType(sender, TabControl).SelectedIndex
      UpdateListMain(_TabIndex)
      SyncEditDataSelected()
   End Sub

   Private Sub dgvMap_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvMap.KeyDown
      ChangeSelectedObjectByDataGridViewKeyDown(e)
   End Sub

   Private Sub dgvMap_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMap.RowEnter
      ' Row changes must not replace the edit group's contents while its address is locked, or
      ' while SyncEditDataSelected is switching pages itself.
      If Not _chkAddrLock(_EditIndex).Checked AndAlso Not _IsEditIndexChanged Then
         UpdateEditData(CType(sender, DataGridView), e.RowIndex)
      End If
   End Sub

   Private Sub rbtEdit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Raised both for the button being unchecked and for the one being checked. The Index
      ' overload acts only when its button is Checked, so only the newly selected group takes
      ' effect.
      SyncEditDataSelected(_rbtEdit.IndexOf(CType(sender, RadioButton)))
   End Sub

   Private Sub chkAddrLock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Re-applies the current grid row to the edit group. With the lock set, this only happens if
      ' the row's ROM address equals the locked one.
      SyncEditDataSelected()
   End Sub

   Private Sub nudRamHex_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' All three Hex controls share this handler, so it syncs the active group through _EditIndex
      ' rather than through the sender.
      SyncEditDataDec(_EditIndex)
   End Sub

   Private Sub nudRamDec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      ' All three Dec controls share this handler, and it syncs the active group through
      ' _EditIndex in the Dec-to-Hex direction.
      SyncEditDataHex(_EditIndex)
   End Sub

   Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
      ' The track bar range of 25 to 100 becomes an opacity of 0.25 to 1.0, so the form cannot be
      ' made fully transparent.
      Me.Opacity = 0.01 * CType(sender, TrackBar).Value
   End Sub

   Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
      Me.Close()
   End Sub

   Private Sub btnReadAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadBoth.Click
      ' The whole-map chain counts blocks in ProcCount, so it must start from 0. PrepareComm sets
      ' up the progress bar and the loading message only when that count is 0.
      _Dialog.ProcCount = 0
      BeginCommProc(ProcIndex.ReadAllRom)
   End Sub

   Private Sub btnRead_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' The three Read buttons share this handler and act on _EditIndex. The chain reads the ROM
      ' word first, then the RAM word.
      BeginCommProc(ProcIndex.ReadEachRom)
   End Sub

   Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Writes the active group's Dec value to its RAM address; EndCommProc then reads the word
      ' back.
      BeginCommProc(ProcIndex.WriteEach)
   End Sub

   Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMsg.Tick
      UpdateMessage()
   End Sub

   Private Sub tsmiCommAlt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Stores the choice in the global config. PrepareComm reads it on every request to choose
      ' between the Mem and Ram shared-memory objects.
      GlobalVariable._Config.MtrDrvMemory.IsAltCommandUsed = CType(sender, ToolStripMenuItem).Checked
   End Sub

   Private Sub tsmiCommUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Turns the polling refresh in CheckCommReadMtrDrvPolling on or off.
      GlobalVariable._Config.MtrDrvMemory.IsPollingUpdated = CType(sender, ToolStripMenuItem).Checked
   End Sub

   Private Sub tsmiCommCabStd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' One-word write to Def.AddrCab. No read-back follows, and EndCommProc ends the operation
      ' when the write completes.
      BeginCommProc(ProcIndex.WriteCabStd)
   End Sub

   Private Sub tsmiCommCabExt_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      BeginCommProc(ProcIndex.WriteCabExt)
   End Sub

   Private Sub tsmiCommWriteAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' WriteAll sends the indicated data in NumAllProc blocks, counted from 0 in ProcCount.
      _Dialog.ProcCount = 0
      BeginCommProc(ProcIndex.WriteAll)
   End Sub

   Private Sub tsmiCommWritePage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Writes the page currently shown, taken from the indicated copy, and then reads that page
      ' back.
      BeginCommProc(ProcIndex.WritePage)
   End Sub

   Private Sub tsmiCommReadPage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Reads the current tab's 32 ROM words, then the 32 RAM words at the same page offset.
      BeginCommProc(ProcIndex.ReadPageRom)
   End Sub

   Private Sub tsmiCommReadC28Log_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Log reading uses ProcCount to select one of NumC28LogBlock blocks, so it starts at 0.
      _Dialog.ProcCount = 0
      BeginCommProc(ProcIndex.ReadC28Log)
   End Sub

   Private Sub tsmiCommFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      'C28Log記録フォルダを開く
      Dim FolderPath As String = GlobalVariable._Config.MtrDrvMemory.FolderPathC28Log
      Dim Message As String = Nothing
      ' The call needs a message variable, but any message it returns is not displayed here.
      Storage.Folder.Open(FolderPath, Message)
   End Sub

   Private Sub tsmiOptInit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Clears every stored copy, the log and the edit groups, and resets the indication to Comm
      ' and the comparison to None.
      ClearIndicationAll()
   End Sub

   Private Sub tsmiOptIndiComm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      SelectIndicationData(MenuOptIndiIndex.Comm, True)
   End Sub

   Private Sub tsmiOptIndiFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      SelectIndicationData(MenuOptIndiIndex.File, True)
   End Sub

   Private Sub tsmiOptCompNone_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      SelectComparisonData(MenuOptCompIndex.None, True)
   End Sub

   Private Sub tsmiOptCompFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      SelectComparisonData(MenuOptCompIndex.File, True)
   End Sub

   Private Sub tsmiOptCompComm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      SelectComparisonData(MenuOptCompIndex.Comm, True)
   End Sub

   Private Sub tsmiOptLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      ' The display switches to File data only after a file has been read and validated.
      If LoadFile() Then
         SelectIndicationData(MenuOptIndiIndex.File, True)
      End If
   End Sub

   Private Sub tsmiOptSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
      SaveFile()
   End Sub

   'dllのコールバック関数
   Private Sub Comm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
      ' The library reports that its link is up. If BeginCommProc was waiting for the link, this
      ' re-enters it, and this time it takes the linked branch.
      If _Dialog.Activated Then
         BeginCommProc()
      End If
   End Sub

   Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Failures are not reported while the library is in its aborted (offline) state.
      If Not GlobalVariable._Stp.IsAborted Then
         UpdateMessage(CommunicationFailure, True)
      End If
   End Sub

   Private Sub ReadProcCompleted_RamMtrDrvPolling(ByVal sender As Object, ByVal e As System.EventArgs)
      ' The Ram and Mem objects are of different types, so each completion event goes to the
      ' overload of CheckCommRead, CheckCommReadMtrDrvPolling or CheckCommWrite written for that
      ' type.
      CheckCommReadMtrDrvPolling(GlobalVariable._Stp.Data.RamMtrDrvPolling)
   End Sub

   Private Sub ReadProcCompleted_RamSharedMemory(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Replies to the reads enqueued by PrepareComm. CheckCommRead filters them by
      ' _Dialog.ProcIndex.
      CheckCommRead(GlobalVariable._Stp.Data.RamSharedMemory)
   End Sub

   Private Sub ReadProcCompleted_MemMtrDrvPolling(ByVal sender As Object, ByVal e As System.EventArgs)
      CheckCommReadMtrDrvPolling(GlobalVariable._Stp.Data.MemMtrDrvPolling)
   End Sub

   Private Sub ReadProcCompleted_MemSharedMemory(ByVal sender As Object, ByVal e As System.EventArgs)
      CheckCommRead(GlobalVariable._Stp.Data.MemSharedMemory)
   End Sub

   Private Sub WriteProcCompleted_RamSharedMemory(ByVal sender As Object, ByVal e As System.EventArgs)
      ' Write completions go to CheckCommWrite, which acts only during write steps.
      CheckCommWrite(GlobalVariable._Stp.Data.RamSharedMemory)
   End Sub

   Private Sub WriteProcCompleted_MemSharedMemory(ByVal sender As Object, ByVal e As System.EventArgs)
      CheckCommWrite(GlobalVariable._Stp.Data.MemSharedMemory)
   End Sub

#End Region

#Region "CLS固有動作処理"

   '<Summary>
   'フォームを初期化する
   '</Summary>
   Private Sub Initialize()
      '初期化中はオブジェクトは不可視とする(フォームロード中に見せない)
      Me.Hide()

      '各配列をリサイズする(後に初期化する)
      Array.Resize(_Data, [Enum].GetValues(GetType(SharedMemory.DataIndex)).Length - 1)

      ' _Data gets one slot fewer than the number of DataIndex members, and each slot gets
      ' NumItemAll strings. The DataIndex values used as indices (CommRom, CommRam, FileRom,
      ' FileRam) must lie inside that range.
      For Ct As Integer = 0 To _Data.Length - 1
         Array.Resize(_Data(Ct), Def.NumItemAll)
      Next Ct

      ' 6 blocks times 128 rows gives 768 log strings.
      Array.Resize(_C28LogData, Def.NumC28LogBlock * Def.NumC28LogRow)

      'オブジェクト変数をインスタンス化する
      _Dialog = New UI.Dialog

      'Valueをが通常動作する初期化を行う
      _TabIndex = 0
      _EditIndex = 0
      _IsEditIndexChanged = False
      _IsEdit = False

      '総称リストをインスタンス化する(NumericUpDownオーバーラップ)
      nudRamAddr0 = New Custom.HexNumericUpDown(4)
      ' The RAM address and RAM hex editors are created in code here; InitializeGenericList
      ' configures them and InitializeObject places them inside their group boxes.
      nudRamAddr1 = New Custom.HexNumericUpDown(4)
      nudRamAddr2 = New Custom.HexNumericUpDown(4)

      nudRamHex0 = New Custom.HexNumericUpDown(4)
      nudRamHex1 = New Custom.HexNumericUpDown(4)
      nudRamHex2 = New Custom.HexNumericUpDown(4)

      'ToolStripObjectをインスタンス化する
      tmrMsg = New Timer

      tspbProg = New ToolStripProgressBar
      tsslMsg = New ToolStripStatusLabel
      tsslInfo = New ToolStripStatusLabel
      tsddbComm = New ToolStripDropDownButton
      tsddbOpt = New ToolStripDropDownButton

      'Formのイベントハンドラを追加する
      InitializeEventHandler(True)

      '総称リスト変数を初期化する
      InitializeGenericList()

      'Object(Form以外)を初期化する
      InitializeObject()

      'StatusStripのObjectを初期化する
      InitializeStatusStrip()

      '記録する設定項目を初期化する
      InitializeUserConfig()

      'データの表示設定を初期化する
      ClearIndicationAll()

   End Sub

   '<Summary>
   'フォームイベントハンドラを初期化する
   '<Param Name="IsAdded">追加する場合としない場合の選択フラグ</Param>
   '</Summary>
   Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
      'イベントハンドラを追加する場合
      If IsAdded Then
         'dllのコールバック関数を追加する
         AddHandler GlobalVariable._Stp.CommActivated, AddressOf Comm_Activated
         ' The events below belong to global objects, so each AddHandler here has a matching
         ' RemoveHandler in the removal branch. A handler left attached would keep calling into
         ' the form after it is disposed.
         AddHandler GlobalVariable._Stp.CommFailOccurred, AddressOf Comm_FailOccurred

         ' Communication
         AddHandler GlobalVariable._Stp.Data.RamMtrDrvPolling.ReadProcCompleted, AddressOf ReadProcCompleted_RamMtrDrvPolling
         With GlobalVariable._Stp.Data.RamSharedMemory            '(コメント:Wアクセスを短縮させている)
            AddHandler .ReadProcCompleted, AddressOf ReadProcCompleted_RamSharedMemory
            AddHandler .WriteProcCompleted, AddressOf WriteProcCompleted_RamSharedMemory
         End With
         AddHandler GlobalVariable._Stp.Data.MemMtrDrvPolling.ReadProcCompleted, AddressOf ReadProcCompleted_MemMtrDrvPolling
         With GlobalVariable._Stp.Data.MemSharedMemory            '(コメント:Wアクセスを短縮させている)
            AddHandler .ReadProcCompleted, AddressOf ReadProcCompleted_MemSharedMemory
            AddHandler .WriteProcCompleted, AddressOf WriteProcCompleted_MemSharedMemory
         End With

         ' Ends the add branch; the removal branch below runs only when IsAdded is False.
         Exit Sub

      End If

      'dllのコールバック関数を除去する
      RemoveHandler GlobalVariable._Stp.CommActivated, AddressOf Comm_Activated
      RemoveHandler GlobalVariable._Stp.CommFailOccurred, AddressOf Comm_FailOccurred

      ' Communication
      RemoveHandler GlobalVariable._Stp.Data.RamMtrDrvPolling.ReadProcCompleted, AddressOf ReadProcCompleted_RamMtrDrvPolling
      With GlobalVariable._Stp.Data.RamSharedMemory            '(コメント:Wアクセスを短縮させている)
         RemoveHandler .ReadProcCompleted, AddressOf ReadProcCompleted_RamSharedMemory
         RemoveHandler .WriteProcCompleted, AddressOf WriteProcCompleted_RamSharedMemory
      End With
      RemoveHandler GlobalVariable._Stp.Data.MemMtrDrvPolling.ReadProcCompleted, AddressOf ReadProcCompleted_MemMtrDrvPolling
      With GlobalVariable._Stp.Data.MemSharedMemory            '(コメント:Wアクセスを短縮させている)
         RemoveHandler .ReadProcCompleted, AddressOf ReadProcCompleted_MemSharedMemory
         RemoveHandler .WriteProcCompleted, AddressOf WriteProcCompleted_MemSharedMemory
      End With

   End Sub

   '<Summary>
   '総称リスト変数を初期化する
   '</Summary>
   Private Sub InitializeGenericList()
      ' Gathers the designer controls of the three edit groups into parallel lists, applies shared
      ' settings and attaches shared handlers. Each handler can then find its group by list
      ' position.
      _gbxEdit = New List(Of GroupBox)(New GroupBox() {gbxEdit0, gbxEdit1, gbxEdit2})

      _rbtEdit = New List(Of RadioButton)(New RadioButton() {rbtEdit0, rbtEdit1, rbtEdit2})
      For Each rbt As RadioButton In _rbtEdit
         rbt.Checked = False
         ' Moving the radio buttons onto the form puts all three in one container, so checking one
         ' unchecks the others. They also stay clickable when SyncEditDataSelected disables the
         ' other group boxes.
         rbt.Parent = Me
         rbt.BringToFront()
         AddHandler rbt.CheckedChanged, AddressOf rbtEdit_CheckedChanged
      Next rbt

      _chkAddrLock = New List(Of CheckBox)(New CheckBox() {chkAddrLock0, chkAddrLock1, chkAddrLock2})
      For Each chk As CheckBox In _chkAddrLock
         AddHandler chk.CheckedChanged, AddressOf chkAddrLock_CheckedChanged
      Next chk

      _txtRomAddr = New List(Of TextBox)(New TextBox() {txtRomAddr0, txtRomAddr1, txtRomAddr2})
      For Each txt As TextBox In _txtRomAddr
         txt.BackColor = Def.BackColorRom
         txt.ImeMode = ImeMode.Disable
         ' The ROM text boxes are read-only displays. Their MaxLength values fit what they show:
         ' an 8-digit address, a 4-digit hex word and a decimal of up to 6 characters such as
         ' -32768.
         txt.MaxLength = 8
         txt.ReadOnly = True
         txt.Text = String.Empty
         txt.TextAlign = HorizontalAlignment.Center
      Next txt

      _txtRomHex = New List(Of TextBox)(New TextBox() {txtRomHex0, txtRomHex1, txtRomHex2})
      For Each txt As TextBox In _txtRomHex
         txt.BackColor = Def.BackColorRom
         txt.ImeMode = ImeMode.Disable
         txt.MaxLength = 4
         txt.ReadOnly = True
         txt.Text = String.Empty
         txt.TextAlign = HorizontalAlignment.Center
      Next txt

      _txtRomDec = New List(Of TextBox)(New TextBox() {txtRomDec0, txtRomDec1, txtRomDec2})
      For Each txt As TextBox In _txtRomDec
         txt.BackColor = Def.BackColorRom
         txt.ImeMode = ImeMode.Disable
         txt.MaxLength = 6
         txt.ReadOnly = True
         txt.Text = String.Empty
         txt.TextAlign = HorizontalAlignment.Center
      Next txt

      _nudRamAddr = New List(Of Custom.HexNumericUpDown)(New Custom.HexNumericUpDown() {nudRamAddr0, nudRamAddr1, nudRamAddr2})
      For Each nud As Custom.HexNumericUpDown In _nudRamAddr
         nud.BackColor = Def.BackColorRam
         nud.Hexadecimal = True
         nud.ImeMode = ImeMode.Disable
         ' A step of 2 keeps the RAM address on word boundaries when it is changed with the
         ' arrows.
         nud.Increment = 2
         nud.Location = New Point(115, 40)
         ' Covers the full UInt32 range, matching the CUInt conversion in PrepareComm.
         nud.Maximum = 4294967295
         nud.Minimum = 0
         nud.Size = New Size(75, 22)
         nud.TabIndex = 5
         nud.Text = String.Empty
         nud.TextAlign = HorizontalAlignment.Center
         nud.TextLength = 8
         nud.Value = 0
      Next nud

      _nudRamHex = New List(Of Custom.HexNumericUpDown)(New Custom.HexNumericUpDown() {nudRamHex0, nudRamHex1, nudRamHex2})
      For Each nud As Custom.HexNumericUpDown In _nudRamHex
         nud.BackColor = Def.BackColorRam
         nud.Hexadecimal = True
         nud.ImeMode = ImeMode.Disable
         nud.Location = New Point(115, 65)
         ' One 16-bit word, 0 to FFFF.
         nud.Maximum = 65535
         nud.Minimum = 0
         nud.Size = New Size(75, 22)
         nud.TabIndex = 8
         nud.Text = String.Empty
         nud.TextAlign = HorizontalAlignment.Center
         nud.TextLength = 4
         nud.Value = 0
         ' Each Hex change updates Dec through SyncEditDataDec.
         AddHandler nud.ValueChanged, AddressOf nudRamHex_ValueChanged
      Next nud

      _nudRamDec = New List(Of NumericUpDown)(New NumericUpDown() {nudRamDec0, nudRamDec1, nudRamDec2})
      For Each nud As NumericUpDown In _nudRamDec
         nud.BackColor = Def.BackColorRam
         nud.ImeMode = ImeMode.Disable
         ' The starting range is signed; UpdateEditData switches it to 0..65535 for unsigned
         ' items.
         nud.Maximum = 32767
         nud.Minimum = -32768
         nud.Text = String.Empty
         nud.TextAlign = HorizontalAlignment.Center
         nud.Value = 0
         ' Each Dec change updates Hex through SyncEditDataHex.
         AddHandler nud.ValueChanged, AddressOf nudRamDec_ValueChanged
      Next nud

      _btnRead = New List(Of Button)(New Button() {btnRead0, btnRead1, btnRead2})
      For Each btn As Button In _btnRead
         ' Shared handlers; the group acted on is _EditIndex, not the sender.
         AddHandler btn.Click, AddressOf btnRead_Click
      Next btn

      _btnWrite = New List(Of Button)(New Button() {btnWrite0, btnWrite1, btnWrite2})
      For Each btn As Button In _btnWrite
         AddHandler btn.Click, AddressOf btnWrite_Click
      Next btn

   End Sub

   '<Summary>
   'フォームObjectを初期化する
   '</Summary>
   Private Sub InitializeObject()
      '位置とサイズを仮設定する
      Me.FormBorderStyle = FormBorderStyle.FixedSingle
      ' Manual start position lets the saved location, set below, take effect.
      Me.StartPosition = FormStartPosition.Manual

      '通常のプロパティを設定する(仮設定)
      Me.AutoScroll = False
      Me.AutoScrollOffset = New Point(0, 0)
      Me.AutoScrollMargin = New Size(0, 0)
      ' Esc triggers btnQuit even though its group box is moved off screen below.
      Me.CancelButton = btnQuit
      Me.Icon = My.Forms.frm89Main.Icon
      Me.Font = UI.Defined.Font(8)
      Me.MaximizeBox = False
      ' MaximizedBounds is taken from the form's size at this point.
      Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
      Me.MinimizeBox = True
      Me.Text = Defined.FormItem.Title(Defined.FormIndex.MtrDrvMemory)

      '位置とサイズの再設定をする
      Me.Location = GlobalVariable._Config.Forms.Form(Defined.FormIndex.MtrDrvMemory).Location    '実化前の位置をここで設定

      ' A saved location that is not on screen is replaced by the center of the primary screen.
      If Not UI.Obj.CheckFormLocationOnScreen(Me) Then
         Me.Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)

      End If

      '透過度の設定を戻す
      Me.Opacity = GlobalVariable._Config.Forms.Form(Defined.FormIndex.MtrDrvMemory).Opacity

      'DataGridViewを初期化する
      ' The grid is made before the tab pages: adding the first page selects it, and
      ' tbcMap_SelectedIndexChanged then fills the grid's rows.
      Dim DGV As DataGridView = dgvMap
      Me.InitializeDataGridView(DGV)
      dgvMap = DGV                                                                'DataGridView群への代入も含めて、これを行わないとObjectが更新されないので注意
      dgvMap.Location = New Point(0, 20)

      'TabControlの表示設定を初期化する
      With tbcMap
         .Location = New Point(0, 0)
         .Size = New Size(Def.WidthBase, 20)
         With .TabPages
            ' The tabs are rebuilt from scratch, and their order is the page index used for
            ' addresses: tab t shows items t * 32 to t * 32 + 31, so the eighth tab, Reserved,
            ' shows items 224 to 255.
            .Clear()
            .Add("ID && Command")
            .Add("Status && Measurement")
            .Add("Pump")
            .Add("Driver")
            .Add("Security")
            .Add("Rotation")
            .Add("Option")
            .Add("Reserved")
         End With
      End With

      'EditGroupのネスト部品を追加する
      For Ct As Integer = 0 To _gbxEdit.Count - 1
         ' The RAM address and hex editors created in Initialize go into their group boxes and are
         ' brought to the front, at the fixed positions set in InitializeGenericList.
         _gbxEdit(Ct).Controls.AddRange(New Custom.HexNumericUpDown() {_nudRamAddr(Ct), _nudRamHex(Ct)})
      Next Ct

      'EditGroupのネスト部品を最前面にする
      For Ct As Integer = 0 To _nudRamAddr.Count - 1
         _nudRamAddr(Ct).BringToFront()
      Next Ct

      For Ct As Integer = 0 To _nudRamHex.Count - 1
         _nudRamHex(Ct).BringToFront()
      Next Ct

      'Timerを初期化する
      tmrMsg.Interval = UI.Defined.CycleMessageUpdated

      'SubのGroupBoxの表示設定を行う
      With gbxQuit

         .Parent = Me
         ' Moved out of view rather than hidden, so btnQuit still works as the CancelButton and as
         ' the focus target used by the BeginCommProc overloads.
         .Location = New Point(0 - .Width, 0 - .Height)      '見えない位置に移動(消去できず)
         .Text = String.Empty
      End With

      'SubのButtonの表示設定を初期化する
      With btnQuit
         .Parent = gbxQuit
         ' Focusing or clicking Quit does not trigger validation of the control that loses focus.
         .CausesValidation = False
         .TabStop = False
         .Text = "&Quit"
      End With

   End Sub

   '<Summary>
   'DataGridViewを初期化する
   '<Param Name="dgvObj">DataGridViewオブジェクト</Param>
   '</Summary>
   Private Sub InitializeDataGridView(ByRef dgvObj As DataGridView)   '初期化対象はRef呼びだし
      With dgvObj
         .SuspendLayout()

         'Columnの設定を行う
         .RowTemplate.Height = Def.HeightRaw
         ' One column per HeaderIndex member; each member then indexes its own column below.
         .ColumnCount = [Enum].GetValues(GetType(HeaderIndex)).Length
         .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

         'Column(Item)の設定を行う
         With .Columns(HeaderIndex.Item)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Name = "Item"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthItem
         End With

         'Column(RomAddr)の設定を行う
         With .Columns(HeaderIndex.RomAddr)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Def.BackColorRom
            .Name = "ROM Addr"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthAddr
         End With

         'Column(Hex)の設定を行う
         With .Columns(HeaderIndex.RomHex)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Def.BackColorRom
            .Name = "Hex"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthData
         End With

         'Column(Dec)の設定を行う
         With .Columns(HeaderIndex.RomDec)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Def.BackColorRom
            .Name = "Dec"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthData
         End With

         'Column(Conv)の設定を行う
         With .Columns(HeaderIndex.RomConv)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Def.BackColorRom
            .Name = "Conv"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthConv
         End With

         'Column(RamAddr)の設定を行う
         With .Columns(HeaderIndex.RamAddr)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Def.BackColorRam
            .Name = "RAM Addr"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthAddr
         End With

         'Column(Hex)の設定を行う
         With .Columns(HeaderIndex.RamHex)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Def.BackColorRam
            .Name = "Hex"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthData
         End With

         'Column(Dec)の設定を行う
         With .Columns(HeaderIndex.RamDec)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Def.BackColorRam
            .Name = "Dec"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthData
         End With

         'Column(Conv)の設定を行う
         With .Columns(HeaderIndex.RamConv)
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Def.BackColorRam
            .Name = "Conv"
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .Width = Def.WidthConv
         End With

         '入力関連の設定を行う
         .AllowUserToAddRows = False                                           '行追加を不可にする
         .AllowUserToDeleteRows = False                                        '行削除を不可にする
         .AllowUserToResizeColumns = False                                     '列高さ変更を不可にする
         .AllowUserToResizeRows = False                                        '行幅変更を不可にする
         .ImeMode = ImeMode.Disable
         .MultiSelect = False                                                  'クリック時、複数行選択を不可にする
         .ReadOnly = True                                                      '修正を不可にする
         ' A fixed set of 32 rows; UpdateListSub only rewrites their values when the page changes.
         .RowCount = Def.NumRaw
         .RowHeadersVisible = False                                            'RowHeaderを非表示にする
         .SelectionMode = DataGridViewSelectionMode.FullRowSelect              'クリック時、行全体を選択状態にする

         '表示関連の設定を行う
         .Size = New Drawing.Size(Def.WidthBase, Def.HeightBase)

         .ResumeLayout()

      End With

   End Sub

   '<Summary>
   'StatusStripを初期化する
   '</Summary>
   Private Sub InitializeStatusStrip()
      '各ObjectをStatusStrip直下に追加する
      With tspbProg
         ' The initial maximum covers the two ROM blocks and two RAM blocks of a whole read (2 * 2
         ' = 4). PrepareComm sets the range again for each operation.
         .Maximum = Def.NumAllProc * 2
         .Minimum = 0
         .Value = 0
         .Visible = False
      End With
      tsslMsg.Text = String.Empty
      tsslInfo.Text = String.Empty

      '各Objectのプロパティを設定する
      With tsddbComm
         .DropDownItems.Clear()

         ' Both check items start unchecked; InitializeUserConfig later sets them from the saved
         ' config.
         Dim tsmiUseAltCmd As ToolStripMenuItem = New ToolStripMenuItem
         With tsmiUseAltCmd
            .Checked = False
            .CheckOnClick = True
            .Text = "Use Alternate Command"
            AddHandler .Click, AddressOf tsmiCommAlt_Click
         End With

         Dim tsmiUpdateStMeas As ToolStripMenuItem = New ToolStripMenuItem
         With tsmiUpdateStMeas
            .Checked = False
            .CheckOnClick = True
            .Text = "Update Status && Measurement"
            AddHandler .Click, AddressOf tsmiCommUpdate_Click
         End With

         Dim tsmiCab As New ToolStripMenuItem
         With tsmiCab

            .Text = "Motor Cable Length"
            .DropDownItems.Clear()

            Dim tsmiCabStd As ToolStripMenuItem = New ToolStripMenuItem
            With tsmiCabStd
               .AutoToolTip = False
               .BackColor = UI.Defined.ColorStatusStrip
               .Text = "Standard"
               AddHandler .Click, AddressOf tsmiCommCabStd_Click
            End With

            Dim tsmiCabExt As ToolStripMenuItem = New ToolStripMenuItem
            With tsmiCabExt
               .AutoToolTip = False
               .BackColor = UI.Defined.ColorStatusStrip
               .Text = "Extended"
               AddHandler .Click, AddressOf tsmiCommCabExt_Click
            End With

            .AutoToolTip = False
            .BackColor = UI.Defined.ColorStatusStrip
            .Text = "Motor Cable Length"
            .DropDownItems.Clear()
            ' The Standard and Extended items live under the entry at MenuCommIndex.Cab, which
            ' SetObjectEnabled enables or disables as a whole.
            .DropDownItems.AddRange(New ToolStripItem() {tsmiCabStd, _
                                                         tsmiCabExt})
         End With

         Dim tsmiWriteAll As New ToolStripMenuItem
         With tsmiWriteAll
            .Image = My.Resources.icon_all
            .Text = "Write All"
            AddHandler .Click, AddressOf tsmiCommWriteAll_Click
         End With

         Dim tsmiWritePage As New ToolStripMenuItem
         With tsmiWritePage
            .Image = My.Resources.icon_page
            .Text = "Write Page"
            AddHandler .Click, AddressOf tsmiCommWritePage_Click
         End With

         Dim tsmiReadPage As New ToolStripMenuItem
         With tsmiReadPage
            .Image = My.Resources.icon_page
            .Text = "Read Page"
            AddHandler .Click, AddressOf tsmiCommReadPage_Click
         End With

         Dim tsmiReadC28Log As New ToolStripMenuItem
         With tsmiReadC28Log
            .Image = My.Resources.icon_log
            .Text = "Read && Save C28 Log Data..."
            AddHandler .Click, AddressOf tsmiCommReadC28Log_Click
         End With

         Dim tsmiOpenFolder As New ToolStripMenuItem
         With tsmiOpenFolder
            .Image = My.Resources.icon_folder
            .Text = "Open C28 Log Data Folder..."
            AddHandler .Click, AddressOf tsmiCommFolder_Click
         End With

         .Text = "&Communication"
         .DropDownItems.Clear()
         ' This order must match MenuCommIndex, separators included.
         .DropDownItems.AddRange(New ToolStripItem() {tsmiUseAltCmd, _
                                                      tsmiUpdateStMeas, _
                                                      tsmiCab, _
                                                      New ToolStripSeparator, _
                                                      tsmiWriteAll, _
                                                      tsmiWritePage, _
                                                      tsmiReadPage, New ToolStripSeparator, _
                                                      tsmiReadC28Log, _
                                                      tsmiOpenFolder})

         ' The loop also applies to the separators.
         For Ct As Integer = 0 To .DropDownItems.Count - 1
            With .DropDownItems(Ct)
               .AutoToolTip = False
               .BackColor = UI.Defined.ColorStatusStrip
            End With
         Next Ct

      End With

      With tsddbOpt
         .DropDownItems.Clear()

         Dim tsmiInit As New ToolStripMenuItem
         With tsmiInit
            .Image = My.Resources.icon_ereaser
            .Text = "Initialize"
            AddHandler .Click, AddressOf tsmiOptInit_Click
         End With

         Dim tsmiIndi As New ToolStripMenuItem
         With tsmiIndi

            Dim tsmiIndiComm As ToolStripMenuItem = New ToolStripMenuItem
            With tsmiIndiComm
               ' Comm starts checked; ClearIndicationAll later sets both checks again through
               ' SelectIndicationData.
               .Checked = True
               .CheckOnClick = True
               .Text = "Comm"
               AddHandler .Click, AddressOf tsmiOptIndiComm_Click
            End With

            Dim tsmiIndiFile As ToolStripMenuItem = New ToolStripMenuItem
            With tsmiIndiFile
               .Checked = False
               .CheckOnClick = True
               .Text = "File"
               AddHandler .Click, AddressOf tsmiOptIndiFile_Click
            End With

            .Image = My.Resources.icon_display
            .Text = "Indication Data"
            .DropDownItems.Clear()
            .DropDownItems.AddRange(New ToolStripItem() {tsmiIndiComm, _
                                                         tsmiIndiFile})

            For Ct As Integer = 0 To .DropDownItems.Count - 1
               With .DropDownItems(Ct)
                  .AutoToolTip = False
                  .BackColor = UI.Defined.ColorStatusStrip
               End With
            Next Ct

         End With

         Dim tsmiComp As New ToolStripMenuItem
         With tsmiComp

            Dim tsmiCompNone As ToolStripMenuItem = New ToolStripMenuItem
            With tsmiCompNone
               ' The comparison items are not CheckOnClick. Instead, SelectComparisonData sets all
               ' three checks so that exactly one stays checked.
               .Checked = True
               .Text = "None"
               AddHandler .Click, AddressOf tsmiOptCompNone_Click
            End With

            Dim tsmiCompComm As ToolStripMenuItem = New ToolStripMenuItem
            With tsmiCompComm
               .Checked = False
               .Text = "ROM/RAM"
               AddHandler .Click, AddressOf tsmiOptCompComm_Click
            End With

            Dim tsmiCompFile As ToolStripMenuItem = New ToolStripMenuItem
            With tsmiCompFile
               .Checked = False
               .Text = "Comm/File"
               AddHandler .Click, AddressOf tsmiOptCompFile_Click
            End With

            .Image = My.Resources.icon_comparison
            .Text = "Comparison Data"
            .DropDownItems.Clear()
            .DropDownItems.AddRange(New ToolStripItem() {tsmiCompNone, _
                                                         tsmiCompComm, _
                                                         tsmiCompFile})

            For Ct As Integer = 0 To .DropDownItems.Count - 1
               With .DropDownItems(Ct)
                  .AutoToolTip = False
                  .BackColor = UI.Defined.ColorStatusStrip
               End With
            Next Ct

         End With

         Dim tsmiLoad As New ToolStripMenuItem
         With tsmiLoad
            .Image = My.Resources.icon_file_load
            .Text = "Load File..."
            AddHandler .Click, AddressOf tsmiOptLoad_Click
         End With

         Dim tsmiSave As New ToolStripMenuItem
         With tsmiSave
            .Image = My.Resources.icon_file_save
            .Text = "Save File..."
            AddHandler .Click, AddressOf tsmiOptSave_Click
         End With

         .Text = "&Option"
         .DropDownItems.Clear()
         .DropDownItems.AddRange(New ToolStripItem() {tsmiInit, _
                                                      New ToolStripSeparator, _
                                                      tsmiIndi, _
                                                      tsmiComp, _
                                                      New ToolStripSeparator, _
                                                      tsmiLoad, _
                                                      tsmiSave})

         For Ct As Integer = 0 To .DropDownItems.Count - 1
            With .DropDownItems(Ct)
               .AutoToolTip = False
               .BackColor = UI.Defined.ColorStatusStrip
            End With
         Next Ct

      End With

      With stsInfo
         .Items.Clear()

         Dim tsslSpring As New ToolStripStatusLabel
         With tsslSpring
            .Spring = True
            .Text = String.Empty
         End With

         Dim tbrOpacity As New TrackBar
         With tbrOpacity
            .Maximum = 100
            .Minimum = 25
            .Orientation = Orientation.Horizontal
            .TickStyle = TickStyle.None
            ' The slider starts at the restored opacity, so 0.8 gives a value of 80.
            .Value = CInt(Me.Opacity * 100)
            .Width = 50
            AddHandler .Scroll, AddressOf trbOpacity_Scroll
         End With

         ' The TrackBar sits in the status strip through ToolStripControlHost, which also carries
         ' its tooltip.
         Dim tshOpacity As New ToolStripControlHost(tbrOpacity)
         With tshOpacity
            .ToolTipText = Defined.FormItem.ToolTipTextSlider
         End With

         ' AutoSize False restores the height last set, which Mono's autoscale has left at 0.
         .AutoSize = False
         .Height = 22
         .BackColor = UI.Defined.ColorStatusStrip                '枠に対する背景色
         .Font = UI.Defined.Font(8)
         .SizingGrip = False
         .ShowItemToolTips = True
         .Text = String.Empty
         ' Status strip order: progress bar, message, spring label, info label, both menus,
         ' opacity slider. The spring label takes up the free width, so the items after it sit at
         ' the right.
         .Items.AddRange(New ToolStripItem() {tspbProg, tsslMsg, tsslSpring, tsslInfo, _
                                              tsddbComm, tsddbOpt, tshOpacity})

         For ct As Integer = 0 To .Items.Count - 1
            With .Items(ct)
               .AutoToolTip = False
               .BackColor = UI.Defined.ColorStatusStrip            '枠に対する背景色
            End With
         Next ct

      End With

   End Sub

   '<Summary>
   '設定項目を初期化する
   '</Summary>
   Private Sub InitializeUserConfig()
      '仮設定する
      GlobalVariable._Config.MtrDrvMemory.Initialize(GlobalVariable._Config.MtrDrvMemory, Nothing)

      'ファイルが記録されていなかったときへの対応
      With GlobalVariable._Config.MtrDrvMemory
         '記録保管フォルダのパスが存在しない(記録されていない)場合、既定値とする
         If Not Directory.Exists(.FolderPathSharedMem) Then
            .FolderPathSharedMem = Def.DefaultPath
         End If

         If Not Directory.Exists(.FolderPathC28Log) Then
            .FolderPathC28Log = Def.DefaultPath
         End If

         ' Restores the two check states from config; the item positions come from MenuCommIndex.
         CType(tsddbComm.DropDownItems(MenuCommIndex.UseAltCmd), ToolStripMenuItem).Checked = .IsAltCommandUsed
         CType(tsddbComm.DropDownItems(MenuCommIndex.UpdateStMeas), ToolStripMenuItem).Checked = .IsPollingUpdated
      End With

   End Sub

   '<Summary>
   'サンプルの表示を行う
   '</Summary>
   Private Sub ShowSample()

   End Sub

   '<Summary>
   'Form起動後、ダイアログの動作を開始する
   '</Summary>
   Private Sub BeginDialogProc()
      ' In the library's aborted state the form runs without communication: it becomes active, the
      ' first edit group is selected, the controls are enabled (SetObjectEnabled keeps the
      ' communication items off) and NoCommunication is shown. Otherwise BeginCommProc either
      ' waits for the link or finishes at once.
      If GlobalVariable._Stp.IsAborted Then
         '操作中断が有効化されている
         _Dialog.Activated = True
         SyncEditDataSelected(0)
         SetObjectEnabled(True)
         UpdateMessage(NoCommunication, True)
      Else
         '操作中断が無効化されている
         BeginCommProc()
      End If

   End Sub

   '<Summary>
   'Formが閉じられた後、ダイアログの動作を終了する
   '</Summary>
   Private Sub EndDialogProc()
      ' Stops the blinking before the form is torn down.
      tmrMsg.Stop()

      '終了動作を行う
      GlobalVariable._Config.Forms.Form(Defined.FormIndex.MtrDrvMemory).SaveFormProperty(Me)     'FormLocationを記録する
      ' Saves the folder paths and the option checks chosen during this session.
      GlobalVariable._Config.MtrDrvMemory.SaveXml(GlobalVariable._Config.MtrDrvMemory, Nothing)  '記録保管フォルダのパスを記録する

      ' The handlers are removed before Dispose, so the global objects no longer call into this
      ' form.
      InitializeEventHandler(False)
      MyBase.Dispose()

   End Sub

   ''' <Summary>
   ''' 通信動作を開始する
   ''' </Summary>
   Private Sub BeginCommProc()
      'CursorState設定(前)
      Me.Cursor = Cursors.AppStarting

      'Formの準備を行う
      btnQuit.Focus()
      ' Moves focus to the off-screen Quit button first, so focus does not stay on a control that
      ' is about to be disabled.
      SetObjectEnabled(False)

      'userinterfaceの準備をする
      UpdateMessage(Nothing, False)

      ' If the link is not up yet, Activated is set and Comm_Activated calls back here once the
      ' link is ready. If it is up, EndCommProc(True) runs; when no step is recorded in ProcIndex,
      ' it falls through Case Else to the final cleanup and re-enables the form.
      If Not GlobalVariable._Stp.IsActivated Then
         'リンク完了前なら、メッセージ表示してフラグをたてる(CommActivatedで通信を開始する)
         UpdateMessage(NowLinking, False)
         _Dialog.Activated = True

      Else
         '通信を開始し、通常のプロセスを進める
         _Dialog.Activated = True
         EndCommProc(True)

      End If

   End Sub

   ''' <Summary>
   ''' 通信動作を開始する(指定動作)
   ''' <Param Name="Index">動作Index</Param>
   ''' </Summary>
   Private Sub BeginCommProc(ByVal Index As ProcIndex)
      'CursorState設定(前)
      Me.Cursor = Cursors.AppStarting
      ' Starts one communication step: it disables the form, clears the message and progress bar,
      ' and asks PrepareComm to enqueue the request. If PrepareComm refuses, EndCommProc(False)
      ' shows its message and re-enables the form. Afterwards the display switches to Comm data
      ' without redrawing, except for WriteAll, whose second block is still taken from _Data at
      ' IndicationIndex and so must keep the indicated copy.
      btnQuit.Focus()
      SetObjectEnabled(False)

      'メッセージ、プログレスバーを消去する
      UpdateMessage(Nothing, False)
      tspbProg.Visible = False

      'コマンド指令実施に対して設定前記録を行う
      If Not PrepareComm(Index) Then
         EndCommProc(False)
      End If

      'データの表示設定を再設定する
      If Index <> ProcIndex.WriteAll Then SelectIndicationData(MenuOptIndiIndex.Comm, IsUpdated:=False)

   End Sub

   ''' <Summary>
   ''' 通信動作を終了する
   ''' <Param Name="IsCompleted">通信動作の可否</Param>
   ''' </Summary>
   Private Sub EndCommProc(ByVal IsCompleted As Boolean)
      ' Ignored once closing has started. A finished step either enqueues its successor and exits,
      ' which leaves the form disabled until that reply arrives, or falls through to the end,
      ' where ProcIndex is reset and the form is re-enabled.
      If _Dialog.Activated Then
         If IsCompleted Then
            'データ確定/記録して通信を継続(次通信を開始)する
            Select Case _Dialog.ProcIndex

               ' The ROM word is stored; the RAM word at the edit group's RAM address is read
               ' next.
               Case ProcIndex.ReadEachRom                                       'データが確定、記録された直後の場合
                  '次通信の要求に失敗した場合は停止する(下記も同じ)
                  If Not PrepareComm(ProcIndex.ReadEachRam) Then
                     _Dialog.Message = InvalidParameter
                     EndCommProc(False)
                  End If
                  Exit Sub

               ' The ROM page is stored; the RAM page of the same tab is read next.
               Case ProcIndex.ReadPageRom
                  If Not PrepareComm(ProcIndex.ReadPageRam) Then
                     _Dialog.Message = InvalidParameter
                     EndCommProc(False)
                  End If
                  Exit Sub

               Case ProcIndex.ReadAllRom
                  ' With NumAllProc = 2, the ROM phase runs counts 0 and 1, covering bytes 0-255
                  ' and 256-511 from TopM3Rom. After Wait, the count is reset and the RAM phase
                  ' starts from block 0.
                  If _Dialog.ProcCount < Def.NumAllProc - 1 Then
                     _Dialog.ProcCount += 1
                     If Not PrepareComm(ProcIndex.ReadAllRom) Then
                        _Dialog.Message = InvalidParameter
                        EndCommProc(False)
                     End If
                     Exit Sub
                  Else
                     ' If Wait returns False, nothing further is queued here and the final cleanup
                     ' is not reached.
                     If _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                        _Dialog.ProcCount = 0
                        If Not PrepareComm(ProcIndex.ReadAllRam) Then
                           EndCommProc(False)
                        End If
                     End If
                     Exit Sub
                  End If

               ' End of a single-word or page chain: both halves are now stored, so the page is
               ' redrawn and the edit group reloaded before the cleanup.
               Case ProcIndex.ReadEachRam, ProcIndex.ReadPageRam                'データが確定、記録され、DGVに表示した直後の場合
                  UpdateListMain(_TabIndex)
                  SyncEditDataSelected()

               Case ProcIndex.ReadAllRam
                  ' Uses the same two-block count as the ROM phase. After the last RAM block, Done
                  ' is shown, and once Wait succeeds the grid and edit group are refreshed before
                  ' the shared cleanup below.
                  If _Dialog.ProcCount < Def.NumAllProc - 1 Then
                     _Dialog.ProcCount += 1
                     If Not PrepareComm(ProcIndex.ReadAllRam) Then
                        _Dialog.Message = InvalidParameter
                        EndCommProc(False)
                     End If
                     Exit Sub
                  Else
                     UpdateMessage(Done)
                     If _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                        tspbProg.Visible = False
                        UpdateMessage(Nothing)
                        UpdateListMain(_TabIndex)
                        SyncEditDataSelected()
                     Else
                        Exit Sub
                     End If
                  End If

               Case ProcIndex.ReadC28Log
                  ' Reads blocks 0 to 5 in turn. After the sixth block, SaveC28LogData offers the
                  ' log for saving through a save dialog.
                  If _Dialog.ProcCount < Def.NumC28LogBlock - 1 Then
                     _Dialog.ProcCount += 1
                     If Not PrepareComm(ProcIndex.ReadC28Log) Then
                        _Dialog.Message = InvalidParameter
                        EndCommProc(False)
                     End If
                     Exit Sub
                  Else
                     UpdateMessage(Done)
                     If _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                        tspbProg.Visible = False
                        UpdateMessage(Nothing)
                        SaveC28LogData(_C28LogData)
                     Else
                        Exit Sub
                     End If
                  End If

               ' After a single-word write, the same word is read back (ROM, then RAM), so the
               ' grid and edit group show the device's values.
               Case ProcIndex.WriteEach
                  '書込み後に読み直す
                  If Not PrepareComm(ProcIndex.ReadEachRom) Then
                     _Dialog.Message = InvalidParameter
                     EndCommProc(False)
                  End If
                  Exit Sub

               ' After a page write, the page is read back through ReadPageRom and then
               ' ReadPageRam.
               Case ProcIndex.WritePage
                  '書込み後に読み直す
                  If Not PrepareComm(ProcIndex.ReadPageRom) Then
                     _Dialog.Message = InvalidParameter
                     EndCommProc(False)
                  End If
                  Exit Sub

               Case ProcIndex.WriteAll
                  ' The progress bar is updated once for each written block.
                  SpecialFunctions.UpdateProgressValue(tspbProg, -1, -1, True)
                  If _Dialog.ProcCount < Def.NumAllProc - 1 Then
                     _Dialog.ProcCount += 1
                     If Not PrepareComm(ProcIndex.WriteAll) Then
                        _Dialog.Message = InvalidParameter
                        EndCommProc(False)
                     End If
                     Exit Sub
                  Else
                     If _Dialog.Wait(UI.Defined.WaitCommCompleted) Then
                        _Dialog.ProcCount = 0
                        ' After both blocks are written, the whole map is read back: the progress
                        ' bar is reset to four steps, the display is switched to Comm, and
                        ' ReadAllRom starts with ProcCount 0.
                        SpecialFunctions.UpdateProgressValue(tspbProg, 0, Def.NumAllProc * 2, True)       'ProgBarをreset / 最大値(ROMとRAMの読込)
                        SelectIndicationData(MenuOptIndiIndex.Comm, IsUpdated:=False)
                        '書込み後に全体を読み直す
                        If Not PrepareComm(ProcIndex.ReadAllRom) Then
                           EndCommProc(False)
                        End If
                     End If
                     Exit Sub
                  End If

               ' Steps with no successor, such as the cable-length writes or a call with no
               ' recorded step, go straight to the cleanup.
               Case Else

            End Select

         Else
            'データ確定/記録失敗により通信を停止する
            tspbProg.Visible = False
            ' Failure path: shows _Dialog.Message, which the failing check has set, as a blinking
            ' failure message.
            UpdateMessage(_Dialog.Message, True)

         End If

         '全てのケースにおいて動作する終了処理を行う
         _Dialog.ProcIndex = ProcIndex.None
         ' Reached when a chain ends or fails. ProcIndex, reset just above, now matches no read or
         ' write step, so CheckCommRead and CheckCommWrite ignore any stray replies.
         SetObjectEnabled(True)
         Me.Cursor = Cursors.Default

      End If

   End Sub

   '<Summary>
   'MessageShortの点滅制御を行う
   '</Summary>
   Private Sub UpdateMessage()
      ' Timer tick: toggles the label's visibility to make it blink. When the dialog's ShownOnce
      ' flag is set, it clears the flag and stops the timer.
      If _Dialog.Activated Then
         '表示を反転する(点滅)
         tsslMsg.Visible = Not tsslMsg.Visible

         If _Dialog.ShownOnce Then
            '表示完了を受けたので正常終了される
            _Dialog.ShownOnce = False
            tmrMsg.Stop()

         End If

      End If

   End Sub

   '<Summary>
   'MessageShortの表示を更新する
   '<Param Name="Value">Messageの内容</Param>
   '<Param Name="IsFailed">通信動作の失敗を示すか(Option既定はFalse)</Param>
   '</Summary>
   Private Sub UpdateMessage(ByVal Value As String, Optional ByVal IsFailed As Boolean = False)
      ' A failure message gets the failure color and blinks through tmrMsg. Any other message,
      ' including Nothing to clear the label, stops the blinking and is shown plainly.
      If IsFailed Then
         With tsslMsg
            .BackColor = UI.Defined.ColorFailureMessage
            .Text = Value
            .Visible = True
         End With
         tmrMsg.Start()

      Else
         tmrMsg.Stop()
         With tsslMsg
            .BackColor = Color.Transparent
            .Text = Value
            .Visible = True
         End With

      End If

   End Sub

   '<Summary>
   'TabControlからDataGridViewに選択オブジェクトを移す
   '<Param Name="e">System.Windows.Forms.KeyEventArgsインスタンス</Param>
   '</Summary>
   Private Sub ChangeSelectedObjectByTabControlKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
      ' Up or Down on the tab strip moves focus to the grid and resends the key, so the selected
      ' row moves too. Other keys keep their default handling.
      Select Case e.KeyCode
         Case Keys.Up
            dgvMap.Focus()
            SendKeys.Send("{UP}")

         Case Keys.Down
            dgvMap.Focus()
            SendKeys.Send("{DOWN}")

         Case Else

      End Select

   End Sub

   '<Summary>
   'DataGridViewからTabControlに選択オブジェクトを移す
   '<Param Name="e">System.Windows.Forms.KeyEventArgsインスタンス</Param>
   '</Summary>
   Private Sub ChangeSelectedObjectByDataGridViewKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
      ' Left or Right in the grid moves focus to the tab strip and resends the key, which switches
      ' pages. Tab jumps to the active edit group's radio button.
      Select Case e.KeyCode
         Case Keys.Left
            tbcMap.Focus()
            SendKeys.Send("{LEFT}")

         Case Keys.Right
            tbcMap.Focus()
            SendKeys.Send("{RIGHT}")

         Case Keys.Tab
            _rbtEdit(_EditIndex).Focus()

         Case Else

      End Select

   End Sub

   '<Summary>
   '選択行で変更があった後、EditGroup内のオブジェクトを更新する
   '<Param Name="dgvObj">DataGridViewオブジェクト</Param>
   '<Param Name="Index">Rowの選択Index値</Param>
   '</Summary>
   Private Sub UpdateEditData(ByVal dgvObj As DataGridView, ByVal Index As Integer)
      ' Copies grid row Index into the active edit group: the ROM address, hex and dec go into the
      ' read-only boxes, the RAM address into its up-down, and then the RAM hex and dec. Nothing
      ' happens unless the dialog is active.
      If _Dialog.Activated Then
         'データ型を決定する変数群 / その他変数
         Dim Address As UInt32 = 0
         Dim RamDecMax As Decimal = 0
         Dim RamDecMin As Decimal = 0
         Dim TempData As String = String.Empty

         'RowIndexを選択した場合の動作をする
         dgvObj.Rows(Index).Selected = True

         'EditGroupに選択行のデータを代入する
         TempData = String.Empty
         ' Cells that were never filled hold Nothing, which becomes empty text.
         If dgvObj.Item(HeaderIndex.RomAddr, Index).Value IsNot Nothing Then
            TempData = dgvObj.Item(HeaderIndex.RomAddr, Index).Value.ToString
         End If
         _txtRomAddr(_EditIndex).Text = TempData

         TempData = String.Empty
         If dgvObj.Item(HeaderIndex.RomHex, Index).Value IsNot Nothing Then
            TempData = dgvObj.Item(HeaderIndex.RomHex, Index).Value.ToString
         End If
         _txtRomHex(_EditIndex).Text = TempData

         TempData = String.Empty
         If dgvObj.Item(HeaderIndex.RomDec, Index).Value IsNot Nothing Then
            TempData = dgvObj.Item(HeaderIndex.RomDec, Index).Value.ToString
         End If
         _txtRomDec(_EditIndex).Text = TempData

         TempData = String.Empty
         If dgvObj.Item(HeaderIndex.RamAddr, Index).Value IsNot Nothing Then
            TempData = dgvObj.Item(HeaderIndex.RamAddr, Index).Value.ToString
         End If
         _nudRamAddr(_EditIndex).Text = TempData

         ' A row with an address has been loaded, so the address lock can now be used.
         _chkAddrLock(_EditIndex).Enabled = True

         'Hex/Decの同期処理を抑止する
         _IsEdit = True

         'ROMアドレスから符号の有無を判定し、表示範囲を更新する
         TempData = _txtRomAddr(_EditIndex).Text
         ' The item's signedness, looked up by its ROM address, sets the Dec range: -32768..32767
         ' for a signed item, 0..65535 for an unsigned one. If the address text does not parse,
         ' the previous range stays.
         If UInt32.TryParse(TempData, _
                                System.Globalization.NumberStyles.HexNumber, _
                                System.Globalization.CultureInfo.CurrentCulture, _
                                Address) Then
            If SharedMemory.Item.Info(Address).IsSigned Then
               RamDecMax = 32767
               RamDecMin = -32768
            Else
               RamDecMax = 65535
               RamDecMin = 0
            End If

            ' Both values are reset to 0, which lies inside either range, before the Dec range is
            ' changed.
            _nudRamHex(_EditIndex).Value = 0

            'オブジェクトの表示幅を更新する(Sign有無)
            With _nudRamDec(_EditIndex)
               .Value = 0
               .Maximum = RamDecMax
               .Minimum = RamDecMin
            End With

         End If

         TempData = String.Empty
         If dgvObj.Item(HeaderIndex.RamHex, Index).Value IsNot Nothing Then
            TempData = dgvObj.Item(HeaderIndex.RamHex, Index).Value.ToString
         End If
         ' Text is set rather than Value, so empty cells leave the boxes blank. Because _IsEdit is
         ' True, the ValueChanged handlers do nothing during these assignments.
         _nudRamHex(_EditIndex).Text = TempData

         TempData = String.Empty
         If dgvObj.Item(HeaderIndex.RamDec, Index).Value IsNot Nothing Then
            TempData = dgvObj.Item(HeaderIndex.RamDec, Index).Value.ToString
         End If
         _nudRamDec(_EditIndex).Text = TempData

         'Hex/Decの同期処理の抑止を解除する
         _IsEdit = False

      End If

   End Sub

   '<Summary>
   'NumericUp/DownのDec値をHex値に同期する
   '<Param Name="Index">選択されたEditオブジェクトのIndex値</Param>
   '</Summary>
   Private Sub SyncEditDataDec(ByVal Index As Integer)
      ' Called when Hex changes: copies its value to Dec, wrapping values above Dec's Maximum into
      ' negatives. _IsEdit stays True meanwhile, so the Dec change this causes does not call
      ' SyncEditDataHex back.
      If _Dialog.Activated AndAlso Not _IsEdit Then
         '同期処理を抑止する
         _IsEdit = True

         'Textが空の場合はValueを表示する
         If String.IsNullOrEmpty(_nudRamHex(Index).Text) Then
            ' An empty Hex text is refilled from its Value, so the control does not stay blank.
            _nudRamHex(Index).Text = Convert.ToInt32(_nudRamHex(Index).Value).ToString("X")
         End If

         '符号付きの範囲を超える場合は負値に変換する
         If _nudRamHex(Index).Value > _nudRamDec(Index).Maximum Then
            ' With a signed range, Hex FFFE is 65534, which is above 32767, so Dec becomes 65534 -
            ' 65536 = -2. With the unsigned range (maximum 65535) no wrap occurs.
            _nudRamDec(Index).Value = _nudRamHex(Index).Value - 65535 - 1
         Else
            _nudRamDec(Index).Value = _nudRamHex(Index).Value
         End If

         '同期処理の抑止を解除する
         _IsEdit = False

      End If

   End Sub

   '<Summary>
   'NumericUp/DownのHex値をDec値に同期する
   '<Param Name="Index">選択されたEditオブジェクトのIndex値</Param>
   '</Summary>
   Private Sub SyncEditDataHex(ByVal Index As Integer)
      ' Called when Dec changes. An empty Hex text is refilled from its Value before the copy.
      If _Dialog.Activated AndAlso Not _IsEdit Then
         '同期処理を抑止する
         _IsEdit = True

         'Textが空の場合はValueを表示する
         If String.IsNullOrEmpty(_nudRamHex(Index).Text) Then
            _nudRamHex(Index).Text = Convert.ToInt32(_nudRamHex(Index).Value).ToString("X")
         End If

         '負値の場合は符号なしの値に変換する
         If _nudRamDec(Index).Value < _nudRamHex(Index).Minimum Then
            ' A negative decimal becomes its 16-bit two's complement: -2 + 65536 = 65534, shown as
            ' FFFE.
            _nudRamHex(Index).Value = _nudRamDec(Index).Value + 65535 + 1
         Else
            _nudRamHex(Index).Value = _nudRamDec(Index).Value
         End If

         '同期処理の抑止を解除する
         _IsEdit = False

      End If

   End Sub

   '<Summary>
   'クリックされたEditボタンのIndex値にオブジェクト選択を移動する
   '<Param Name="Index">選択されたEditオブジェクトのIndex値</Param>
   '</Summary>
   Private Sub SyncEditDataSelected(ByVal Index As Integer)
      ' Makes group Index the active one and enables only its group box. If the group's stored ROM
      ' and RAM addresses are valid, it also jumps the grid to the page and row of that ROM
      ' address and reloads the group from there.
      If _Dialog.Activated AndAlso _rbtEdit(Index).Checked Then
         Dim RomAddr As String = String.Empty
         Dim RamAddr As String = String.Empty
         Dim RomAddrStd As UInt32 = 0
         Dim RamAddrStd As UInt32 = 0

         '選択前処理を行う
         _EditIndex = Index

         '選択された以外のGroupBoxを使えなくする
         For Ct As Integer = 0 To _gbxEdit.Count - 1
            _gbxEdit(Ct).Enabled = (Index = Ct)
         Next Ct

         ' The Read and Write buttons stay disabled in the aborted (offline) state.
         _btnRead(Index).Enabled = Not GlobalVariable._Stp.IsAborted
         _btnWrite(Index).Enabled = Not GlobalVariable._Stp.IsAborted
         ' The lock stays disabled unless the address check below succeeds.
         _chkAddrLock(Index).Enabled = False

         '選択されたEditのアドレスを取得する
         RomAddr = _txtRomAddr(Index).Text
         RamAddr = _nudRamAddr(Index).Text

         'アドレスが有効範囲内なら、対応するTabPageと行を表示する
         If UInt32.TryParse(RomAddr, _
                                System.Globalization.NumberStyles.HexNumber, _
                                System.Globalization.CultureInfo.CurrentCulture, _
                                RomAddrStd) AndAlso SharedMemory.Address.TopM3Rom <= RomAddrStd AndAlso RomAddrStd < SharedMemory.Address.TopLogData(SharedMemory.AddressIndex.M3Rom) AndAlso _
            UInt32.TryParse(RamAddr, _
                                System.Globalization.NumberStyles.HexNumber, _
                                System.Globalization.CultureInfo.CurrentCulture, _
                                RamAddrStd) AndAlso SharedMemory.Address.TopM3Ram <= RamAddrStd AndAlso RamAddrStd < SharedMemory.Address.TopLogData(SharedMemory.AddressIndex.M3Ram) Then
            ' Both addresses parsed as hex and each lies in its area, from TopM3Rom or TopM3Ram up
            ' to the matching TopLogData address.
            _chkAddrLock(Index).Enabled = True

            'データ行を表示するTabPage(Page)と行(Row)を算出する
            Dim PageIndex As Integer = CInt((RomAddrStd - SharedMemory.Address.TopM3Rom) \ (Def.NumRaw * 2))
            ' For a ROM address 0x86 bytes above TopM3Rom, the page is 134 \ 64 = 2 and the byte
            ' remainder is 134 mod 64 = 6. Halving the remainder gives row 3 on the third tab.
            Dim RowIndex As Integer = CInt((RomAddrStd - SharedMemory.Address.TopM3Rom) Mod (Def.NumRaw * 2))

            ' Changing SelectedIndex raises SelectedIndexChanged and RowEnter. The flag stops
            ' those handlers from loading the grid's current row before the row computed here is
            ' applied.
            _IsEditIndexChanged = True
            tbcMap.SelectedIndex = PageIndex                         'TabPageを切り替える(DataGridViewの内容を更新する)
            _IsEditIndexChanged = False

            UpdateEditData(dgvMap, RowIndex \ 2)                     'Editデータを更新する

         End If

      End If

   End Sub

   '<Summary>
   '選択行で変更があったときの状況を判定する
   '</Summary>
   Private Sub SyncEditDataSelected()
      ' Refreshes the active group from the grid's selected row, except during a page switch. With
      ' the lock set, the group is reloaded only when that row's ROM address matches the locked
      ' one, so the locked values survive page changes and redraws.
      If _Dialog.Activated AndAlso Not _IsEditIndexChanged Then
         Dim Index As Integer = 0

         ' With no row selected, the lock cannot be used.
         If SpecialFunctions.CheckRowSelected(dgvMap, Index) Then             '選択対象はdgvMap
            If Not _chkAddrLock(_EditIndex).Checked Then
               'アドレスがlockされていない場合
               UpdateEditData(dgvMap, Index)

            Else
               'lockされたアドレスと選択行のアドレス(ROM)が等しい場合
               If dgvMap.Item(1, Index).Value.ToString = _txtRomAddr(_EditIndex).Text Then
                  UpdateEditData(dgvMap, Index)

               End If

            End If

         Else
            _chkAddrLock(_EditIndex).Enabled = False

         End If

      End If

   End Sub

   '<Summary>
   '選択された指標結果の表示を更新する
   '<Param Name="Index">Menuの選択Index値</Param>
   '</Summary>
   Private Sub SelectIndicationData(ByVal Index As MenuOptIndiIndex, Optional ByVal IsUpdated As Boolean = True)
      ' Fetches the Indication Data submenu (Option item Indi) and its Comm and File entries.
      Dim tsmiComp As ToolStripMenuItem = CType(tsddbOpt.DropDownItems(MenuOptIndex.Indi), ToolStripMenuItem)
      Dim tsmiCompNone As ToolStripMenuItem = CType(tsmiComp.DropDownItems(MenuOptIndiIndex.Comm), ToolStripMenuItem)
      Dim tsmiCompFile As ToolStripMenuItem = CType(tsmiComp.DropDownItems(MenuOptIndiIndex.File), ToolStripMenuItem)

      ' A File indication stores FileRam and a Comm indication stores CommRam. UpdateListSub and
      ' SaveFile test for the File indices to decide which copies to show or save.
      Select Case Index
         Case MenuOptIndiIndex.File
            tsmiCompNone.Checked = False
            tsmiCompFile.Checked = True
            GlobalVariable._Config.MtrDrvMemory.IndicationIndex = SharedMemory.DataIndex.FileRam

         Case Else
            tsmiCompNone.Checked = True
            tsmiCompFile.Checked = False
            GlobalVariable._Config.MtrDrvMemory.IndicationIndex = SharedMemory.DataIndex.CommRam

      End Select

      '表示Label文字列を更新をする
      UpdateIndicationInfo()

      ' BeginCommProc passes False, so the display is not redrawn before the reply; the read chain
      ' redraws when it ends.
      If IsUpdated Then
         '現在選択中のデータをDataGridViewに表示し直す
         UpdateListMain(_TabIndex)
         SyncEditDataSelected()

      End If

   End Sub

   '<Summary>
   '選択された比較結果の表示を更新する
   '<Param Name="Index">Menuの選択Index値</Param>
   '</Summary>
   Private Sub SelectComparisonData(ByVal Index As MenuOptCompIndex, Optional ByVal IsUpdated As Boolean = True)
      ' Fetches the Comparison Data submenu and its three entries by their MenuOptCompIndex
      ' positions.
      Dim tsmiComp As ToolStripMenuItem = CType(tsddbOpt.DropDownItems(MenuOptIndex.Comp), ToolStripMenuItem)
      Dim tsmiCompNone As ToolStripMenuItem = CType(tsmiComp.DropDownItems(MenuOptCompIndex.None), ToolStripMenuItem)
      Dim tsmiCompFile As ToolStripMenuItem = CType(tsmiComp.DropDownItems(MenuOptCompIndex.File), ToolStripMenuItem)
      Dim tsmiCompComm As ToolStripMenuItem = CType(tsmiComp.DropDownItems(MenuOptCompIndex.Comm), ToolStripMenuItem)

      ' Sets exactly one of the three checks and stores CommRom, FileRom or None. UpdateListSub
      ' uses the stored index to color the address cells.
      Select Case Index
         Case MenuOptCompIndex.Comm
            tsmiCompNone.Checked = False
            tsmiCompFile.Checked = False
            tsmiCompComm.Checked = True
            GlobalVariable._Config.MtrDrvMemory.ComparisonData = SharedMemory.DataIndex.CommRom

         Case MenuOptCompIndex.File
            tsmiCompNone.Checked = False
            tsmiCompFile.Checked = True
            tsmiCompComm.Checked = False
            GlobalVariable._Config.MtrDrvMemory.ComparisonData = SharedMemory.DataIndex.FileRom

         Case Else
            tsmiCompNone.Checked = True
            tsmiCompFile.Checked = False
            tsmiCompComm.Checked = False
            GlobalVariable._Config.MtrDrvMemory.ComparisonData = SharedMemory.DataIndex.None

      End Select

      '表示Label文字列を更新をする
      UpdateIndicationInfo()

      '現在選択中のデータをDataGridViewに表示し直す
      If IsUpdated Then
         UpdateListMain(_TabIndex)
         SyncEditDataSelected()

      End If

   End Sub

#End Region

#Region "Form、部品操作処理"

   '<Summary>
   'Form内部品への操作を全てにおいて有効、無効化する
   '<Param Name="IsEnabled">有効、無効設定するフラグ</Param>
   '</Summary>
   Private Sub SetObjectEnabled(ByVal IsEnabled As Boolean)
      ' IsAllEnabled also requires the library not to be aborted. Controls that start
      ' communication therefore stay off offline, while the browsing controls follow IsEnabled.
      Dim IsAllEnabled As Boolean = False

      '通信実行中以外で有効化する部品かを判定する
      IsAllEnabled = IsEnabled AndAlso Not GlobalVariable._Stp.IsAborted

      'MainForm中の部品を操作不可にする
      Me.SuspendLayout()

      ' The grid and tabs stay usable offline; they are disabled only while a step is running.
      tbcMap.Enabled = IsEnabled
      dgvMap.Enabled = IsEnabled

      'Edit操作部品の有効、無効を設定する
      btnReadBoth.Enabled = IsAllEnabled                                        'ボタン項目
      rbtEdit0.Enabled = IsEnabled                                              'RadioButton項目
      rbtEdit1.Enabled = IsEnabled
      rbtEdit2.Enabled = IsEnabled

      For Ct As Integer = 0 To _gbxEdit.Count - 1
         ' Only the active edit group box is enabled, matching SyncEditDataSelected.
         _gbxEdit(Ct).Enabled = (IsEnabled = True) AndAlso (_EditIndex = Ct)
      Next Ct

      'MenuItemの有効化を行う(個別)
      With tsddbComm
         ' The Communication menu entries that start traffic follow IsAllEnabled. The two option
         ' checks and the folder item are left unchanged.
         .DropDownItems(MenuCommIndex.Cab).Enabled = IsAllEnabled
         .DropDownItems(MenuCommIndex.WriteAll).Enabled = IsAllEnabled
         .DropDownItems(MenuCommIndex.WritePage).Enabled = IsAllEnabled
         .DropDownItems(MenuCommIndex.ReadPage).Enabled = IsAllEnabled
         .DropDownItems(MenuCommIndex.ReadC28Log).Enabled = IsAllEnabled
      End With

      'SubMenu親階層の有効化を行う(一括)
      Dim Obj As Object

      ' Every Option menu item follows IsEnabled; the type test skips the separators.
      For Each Obj In tsddbOpt.DropDownItems
         If TypeOf Obj Is System.Windows.Forms.ToolStripMenuItem Then                            'ToolStripMenuItemかを調べる
            DirectCast(Obj, System.Windows.Forms.ToolStripMenuItem).Enabled = IsEnabled
         End If
      Next

      Me.ResumeLayout()

   End Sub

#End Region

#Region "通信要求、結果取得処理"

   ''' <Summary>
   ''' 通信要求を行う
   ''' <Param Name="Index">動作Index</Param>
   ''' <Return Value="Boolean">通信がリクエストされたかを返す(True...成功)</Return>
   ''' </Summary>
   Private Function PrepareComm(ByVal Index As Integer) As Boolean
      ' Builds and enqueues one request for step Index: an address, a byte size and, for writes, a
      ' hex data string of four characters per word. It returns False with _Dialog.Message set
      ' when the input cannot be parsed, and False for steps it does not handle. ProcIndex is
      ' recorded first so the completion handlers know which step a reply belongs to.
      Dim IsWriting As Boolean = False
      Dim Address As UInt32 = 0
      Dim Size As Integer = 0
      Dim TempData As Integer = 0
      Dim StrBldData As New StringBuilder

      'キュー呼び出しまでの処理を行う(Index値付き)
      _Dialog.ProcIndex = Index                                                  '別Form起動などの動作後にdlgへの参照を防ぐために実施

      Select Case Index
         Case ProcIndex.ReadEachRom
            'Object
            _txtRomHex(_EditIndex).Text = String.Empty                           '前回の値をクリアする(通信失敗時に誤データを使わないため)
            _txtRomDec(_EditIndex).Text = String.Empty
            _nudRamHex(_EditIndex).Text = String.Empty
            _nudRamDec(_EditIndex).Text = String.Empty

            'Communication Parameter
            IsWriting = False
            Size = Def.SizeEach

            ' An empty or non-hex ROM address fails here and ends the operation with
            ' InvalidAddressFormat.
            If Not UInt32.TryParse(_txtRomAddr(_EditIndex).Text.Trim, _
                                   System.Globalization.NumberStyles.HexNumber, _
                                   System.Globalization.CultureInfo.CurrentCulture, _
                                   Address) Then
               'AddressのPrepareが失敗した場合
               _Dialog.Message = InvalidAddressFormat
               Return False
            End If

         Case ProcIndex.ReadEachRam
            'Communication Parameter
            IsWriting = False
            Size = Def.SizeEach
            ' The RAM address comes from the up-down's Value, so it is a number within that
            ' control's 0..FFFFFFFF range.
            Address = CUInt(_nudRamAddr(_EditIndex).Value)

         Case ProcIndex.ReadPageRom
            'Communication Parameter
            IsWriting = False
            Size = Def.SizePage                                                  'データ取得数
            ' Page p starts p * 64 bytes after TopM3Rom. Tab 3 therefore reads bytes 192-255,
            ' which are items 96-127, the rows shown on that tab.
            Address = SharedMemory.Address.TopM3Rom + CUInt(_TabIndex * Size)

         Case ProcIndex.ReadPageRam
            'Communication Parameter
            IsWriting = False
            Size = Def.SizePage                                                  'データ取得数
            ' Same page offset, applied in the RAM area.
            Address = SharedMemory.Address.TopM3Ram + CUInt(_TabIndex * Size)

         Case ProcIndex.ReadAllRom
            ' Only the first block resets the progress bar to four steps and shows NowLoading; the
            ' RAM phase continues on the same bar.
            If _Dialog.ProcCount = 0 Then
               'ProgBar初期化と記述を同期する
               SpecialFunctions.UpdateProgressValue(tspbProg, 0, Def.NumAllProc * 2, True)       'ProgBar設定(ROMとRAMの読込)
               UpdateMessage(NowLoading)
            End If
            'Communication Parameter
            IsWriting = False
            Size = Def.SizeAll
            ' Block n starts n * 256 bytes after TopM3Rom.
            Address = SharedMemory.Address.TopM3Rom + CUInt(_Dialog.ProcCount * Size)

         Case ProcIndex.ReadAllRam
            'Communication Parameter
            IsWriting = False
            Size = Def.SizeAll
            ' Block n starts n * 256 bytes after TopM3Ram; ReadAllRam runs after the ROM phase has
            ' reset ProcCount to 0.
            Address = SharedMemory.Address.TopM3Ram + CUInt(_Dialog.ProcCount * Size)

         Case ProcIndex.ReadC28Log
            If _Dialog.ProcCount = 0 Then
               'ProgBar初期化と記述を同期する
               SpecialFunctions.UpdateProgressValue(tspbProg, 0, Def.NumC28LogBlock, True)       'ProgBar設定(6ブロック)
               UpdateMessage(NowLoading)
            End If
            'Communication Parameter
            IsWriting = False
            Size = Def.SizeLog
            ' Log block n starts n * 256 bytes after the log area's start. The SetC28LogData
            ' overloads check replies against the same offset.
            Address = SharedMemory.Address.TopLogData(SharedMemory.AddressIndex.M3Rom) + CUInt(_Dialog.ProcCount * Size)

         Case ProcIndex.WriteEach
            'Communication Parameter
            IsWriting = True
            Size = Def.SizeEach                                                  'データ取得数
            Address = CUInt(_nudRamAddr(_EditIndex).Value)
            ' The Dec value is what gets written, so Hex and Dec must already agree.
            TempData = CInt(_nudRamDec(_EditIndex).Value)

            '負値は下位4桁(16bit)のHex文字列に変換する
            Dim StrTemp As String = TempData.ToString("X4")
            ' X4 prints all 32 bits of a negative Int32, so only the last four digits are kept: -2
            ' gives FFFFFFFE and then FFFE, while 5 gives 0005.
            StrBldData.Append(StrTemp.Substring(StrTemp.Length - 4, 4))

         Case ProcIndex.WritePage
            'Communication Parameter
            IsWriting = True
            Size = Def.SizePage                                                  'データ取得数
            ' The page write takes its data from _Data at IndicationIndex, the copy shown in the
            ' grid: 32 words starting at item page * 32.
            Address = SharedMemory.Address.TopM3Ram + CUInt(_TabIndex * Size)

            '表示中のデータを書込みデータに変換する
            For Ct As Integer = 0 To Def.NumRaw - 1

               ' Stored strings are parsed again as hex. An empty item, one never read or loaded,
               ' fails and stops the write with InvalidDataFormat before anything is enqueued.
               If Not Int32.TryParse(_Data(GlobalVariable._Config.MtrDrvMemory.IndicationIndex)(_TabIndex * Def.NumRaw + Ct), _
                                     System.Globalization.NumberStyles.HexNumber, _
                                     System.Globalization.CultureInfo.CurrentCulture, _
                                     TempData) Then
                  'データが不正だった場合
                  _Dialog.Message = InvalidDataFormat
                  Return False
               End If

               ' Parsing and reformatting turns each word into four uppercase hex digits, e.g. "a"
               ' becomes "000A".
               StrBldData.Append(TempData.ToString("X4"))

            Next

         Case ProcIndex.WriteAll
            ' The first block sets the progress bar to NumAllProc steps and shows InProgress.
            If _Dialog.ProcCount = 0 Then
               '初期時 / ProgBar化 / 振り分けられたメッセージ
               SpecialFunctions.UpdateProgressValue(tspbProg, 0, Def.NumAllProc, True)           'ProgBar設定(2ブロック)
               UpdateMessage(InProgress)
            End If

            'Communication Parameter
            IsWriting = True
            Size = Def.SizeAll
            Address = SharedMemory.Address.TopM3Ram + CUInt(_Dialog.ProcCount * Size)

            '表示中のデータを書込みデータに変換する
            For Ct As Integer = 0 To (Def.NumRaw * 4) - 1

               ' Block n covers items n * 128 to n * 128 + 127 of the indicated copy; block 1, for
               ' example, is items 128-255, written from TopM3Ram + 256.
               If Not Int32.TryParse(_Data(GlobalVariable._Config.MtrDrvMemory.IndicationIndex)(_Dialog.ProcCount * Def.NumRaw * 4 + Ct), _
                                     System.Globalization.NumberStyles.HexNumber, _
                                     System.Globalization.CultureInfo.CurrentCulture, _
                                     TempData) Then
                  'データが不正だった場合
                  _Dialog.Message = InvalidDataFormat
                  Return False
               End If

               StrBldData.Append(TempData.ToString("X4"))

            Next

         Case ProcIndex.WriteCabStd
            'Communication Parameter
            IsWriting = True
            Size = Def.SizeEach
            ' Converts the constant address to UInt32; both cable commands write one fixed word
            ' there.
            Address = Convert.ToUInt32(Def.AddrCab)
            TempData = Def.DataCabStd
            StrBldData.Append(TempData.ToString("X4"))

         Case ProcIndex.WriteCabExt
            'Communication Parameter
            IsWriting = True
            Size = Def.SizeEach
            Address = Convert.ToUInt32(Def.AddrCab)
            TempData = Def.DataCabExt
            StrBldData.Append(TempData.ToString("X4"))

         Case Else
            Return False
      End Select

      'キュー処理を行う
      If Not IsWriting Then
         ' IsAltCommandUsed selects the Mem or the Ram shared-memory object. Each object has its
         ' own completion handlers, so the reply reaches the matching overload.
         If GlobalVariable._Config.MtrDrvMemory.IsAltCommandUsed Then

            With GlobalVariable._Stp.Data.MemSharedMemory
               .SetReadParamSize(Size)
               .SetReadParamAddress(Address)
               GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadMemSharedMemory, True)
            End With

         Else

            With GlobalVariable._Stp.Data.RamSharedMemory
               .SetReadParamSize(Size)
               .SetReadParamAddress(Address)
               GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.ReadRamSharedMemory, True)
            End With

         End If

      Else
         ' The Mem object is also given the write size; the Ram object gets only the address and
         ' data.
         If GlobalVariable._Config.MtrDrvMemory.IsAltCommandUsed Then

            With GlobalVariable._Stp.Data.MemSharedMemory
               .SetWriteParamSize(Size)
               .SetWriteParamAddress(Address)
               .SetWriteParamData(StrBldData.ToString)
               GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteMemSharedMemory, True)
            End With

         Else

            With GlobalVariable._Stp.Data.RamSharedMemory
               .SetWriteParamAddress(Address)
               .SetWriteParamData(StrBldData.ToString)
               GlobalVariable._Stp.Enqueue(Protocol.ProcessIndex.WriteRamSharedMemory, True)
            End With

         End If
      End If
      ' True means a request was queued; its result arrives later through the completion events.
      Return True

   End Function

   ''' <Summary>
   ''' 通信結果の検証を行う
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' </Summary>
   Private Sub CheckCommRead(ByVal Comm As Protocol.N9.RamImage)
      ' Handles Ram-object replies during read steps only; other steps, including writes on the
      ' same object, are ignored.
      If _Dialog.Activated Then
         Dim Offset As UInt32 = 0

         'Read動作以外は処理しない
         Select Case _Dialog.ProcIndex
            Case ProcIndex.ReadEachRom, ProcIndex.ReadEachRam, _
                 ProcIndex.ReadPageRom, ProcIndex.ReadPageRam, _
                 ProcIndex.ReadAllRom, ProcIndex.ReadAllRam, _
                 ProcIndex.ReadC28Log

            Case Else
               Exit Sub

         End Select

         'Read動作が失敗した場合
         If Not Comm.IsReadSucceeded Then
            ' A failed read ends the whole chain with CommunicationFailure.
            _Dialog.Message = CommunicationFailure
            EndCommProc(False)
            Exit Sub
         End If

         'Read動作が完了した場合
         Offset = 0

         ' ROM steps store into CommRom relative to TopM3Rom, RAM steps store into CommRam
         ' relative to TopM3Ram, and the log step goes to SetC28LogData. A storing failure ends
         ' the chain with InvalidData; on success, EndCommProc picks the next step.
         Select Case _Dialog.ProcIndex
            Case ProcIndex.ReadEachRom
               Offset = SharedMemory.Address.TopM3Rom
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRom, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadEachRam
               Offset = SharedMemory.Address.TopM3Ram
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRam, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadPageRom
               Offset = SharedMemory.Address.TopM3Rom
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRom, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadPageRam
               Offset = SharedMemory.Address.TopM3Ram
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRam, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadAllRom
               ' Whole-map and log blocks also advance the progress bar when their reply arrives.
               SpecialFunctions.UpdateProgressValue(tspbProg, -1, -1, True)                  'ProgBar更新を同期する
               Offset = SharedMemory.Address.TopM3Rom
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRom, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadAllRam
               SpecialFunctions.UpdateProgressValue(tspbProg, -1, -1, True)                  'ProgBar更新を同期する
               Offset = SharedMemory.Address.TopM3Ram
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRam, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadC28Log
               SpecialFunctions.UpdateProgressValue(tspbProg, -1, -1, True)                  'ProgBar更新を同期する
               If Not SetC28LogData(Comm) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case Else

         End Select


      End If

   End Sub

   ''' <Summary>
   ''' 通信結果の検証を行う
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' </Summary>
   Private Sub CheckCommRead(ByVal Comm As Protocol.Char.Memory)
      ' Same dispatch as the overload above, but for the Mem object, whose reply type differs.
      ' Changes to one overload need matching changes in the other.
      If _Dialog.Activated Then
         Dim Offset As UInt32 = 0

         'Read動作以外は処理しない
         Select Case _Dialog.ProcIndex
            Case ProcIndex.ReadEachRom, ProcIndex.ReadEachRam, _
                 ProcIndex.ReadPageRom, ProcIndex.ReadPageRam, _
                 ProcIndex.ReadAllRom, ProcIndex.ReadAllRam, ProcIndex.ReadC28Log

            Case Else
               Exit Sub

         End Select

         'Read動作が失敗した場合
         If Not Comm.IsReadSucceeded Then
            _Dialog.Message = CommunicationFailure
            EndCommProc(False)
            Exit Sub
         End If

         'Read動作が完了した場合
         Offset = 0

         Select Case _Dialog.ProcIndex
            Case ProcIndex.ReadEachRom
               Offset = SharedMemory.Address.TopM3Rom
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRom, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadEachRam
               Offset = SharedMemory.Address.TopM3Ram
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRam, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadPageRom
               Offset = SharedMemory.Address.TopM3Rom
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRom, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadPageRam
               Offset = SharedMemory.Address.TopM3Ram
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRam, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadAllRom
               SpecialFunctions.UpdateProgressValue(tspbProg, -1, -1, True)                  'ProgBar更新を同期する
               Offset = SharedMemory.Address.TopM3Rom
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRom, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadAllRam
               SpecialFunctions.UpdateProgressValue(tspbProg, -1, -1, True)                  'ProgBar更新を同期する
               Offset = SharedMemory.Address.TopM3Ram
               If Not SetSharedMemoryData(SharedMemory.DataIndex.CommRam, Comm, Offset) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case ProcIndex.ReadC28Log
               SpecialFunctions.UpdateProgressValue(tspbProg, -1, -1, True)                  'ProgBar更新を同期する
               If Not SetC28LogData(Comm) Then
                  _Dialog.Message = InvalidData
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case Else

         End Select


      End If

   End Sub

   ''' <Summary>
   ''' 通信結果の検証を行う(ポーリング)
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' </Summary>
   Private Sub CheckCommReadMtrDrvPolling(ByVal Comm As Protocol.N9.RamImage)
      ' Polling replies update CommRom only while the Update Status & Measurement option is on.
      ' Unlike CheckCommRead, no ProcIndex check is made, so replies are stored whatever step is
      ' running, and a failed poll ends the current operation.
      If _Dialog.Activated AndAlso GlobalVariable._Config.MtrDrvMemory.IsPollingUpdated Then

         If Not Comm.IsReadSucceeded Then
            _Dialog.Message = CommunicationFailure
            EndCommProc(False)
            Exit Sub
         End If

         Dim Offset As UInt32 = SharedMemory.Address.TopM3Rom
         ' The result of storing is not checked here.
         SetSharedMemoryData(SharedMemory.DataIndex.CommRom, Comm, Offset)

         ' Only the Status & Measurement tab (PollingTabIndex 1) is redrawn, so polling does not
         ' repaint other pages.
         If _TabIndex = Def.PollingTabIndex Then
            UpdateListMain(_TabIndex)
            SyncEditDataSelected()
         End If

      End If

   End Sub

   ''' <Summary>
   ''' 通信結果の検証を行う(ポーリング)
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' </Summary>
   Private Sub CheckCommReadMtrDrvPolling(ByVal Comm As Protocol.Char.MemoryMtrDrvPolling)
      ' Mem-object counterpart of the polling check above, with the same option test, failure
      ' handling and tab-1 redraw.
      If _Dialog.Activated AndAlso GlobalVariable._Config.MtrDrvMemory.IsPollingUpdated Then

         If Not Comm.IsReadSucceeded Then
            _Dialog.Message = CommunicationFailure
            EndCommProc(False)
            Exit Sub
         End If

         Dim Offset As UInt32 = SharedMemory.Address.TopM3Rom
         SetSharedMemoryData(SharedMemory.DataIndex.CommRom, Comm, Offset)

         If _TabIndex = Def.PollingTabIndex Then
            UpdateListMain(_TabIndex)
            SyncEditDataSelected()
         End If

      End If

   End Sub

   ''' <Summary>
   ''' 通信結果の検証を行う
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' </Summary>
   Private Sub CheckCommWrite(ByVal Comm As Protocol.N9.RamImage)
      ' Ram-object write completions are accepted only during the five write steps. On success,
      ' EndCommProc queues the read-back or finishes.
      If _Dialog.Activated Then

         Select Case _Dialog.ProcIndex
            Case ProcIndex.WriteCabStd, ProcIndex.WriteCabExt, _
                 ProcIndex.WriteEach, ProcIndex.WritePage, ProcIndex.WriteAll

               If Not Comm.IsWriteSucceeded Then
                  'Write動作が失敗した場合
                  _Dialog.Message = CommunicationFailure
                  EndCommProc(False)
               Else
                  'Write動作が完了した場合
                  EndCommProc(True)
               End If

            Case Else

         End Select

      End If

   End Sub

   ''' <Summary>
   ''' 通信結果の検証を行う
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' </Summary>
   Private Sub CheckCommWrite(ByVal Comm As Protocol.Char.Memory)
      ' Mem-object counterpart of CheckCommWrite, accepting the same five write steps.
      If _Dialog.Activated Then

         Select Case _Dialog.ProcIndex
            Case ProcIndex.WriteCabStd, ProcIndex.WriteCabExt, _
                 ProcIndex.WriteEach, ProcIndex.WritePage, ProcIndex.WriteAll

               If Not Comm.IsWriteSucceeded Then
                  _Dialog.Message = CommunicationFailure
                  EndCommProc(False)
               Else
                  EndCommProc(True)
               End If

            Case Else

         End Select

      End If

   End Sub

#End Region

#Region "データ保持、管理処理"

   ''' <Summary>
   ''' Comm通信オブジェクトのRead処理で、得たデータを共有メモリ群(_Data)に格納する
   ''' Dataは低位アドレスより高位アドレスへと並べる
   ''' <Param Name="Index">データ格納配列インデックス値</Param>
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' <Param Name="Offset">格納データBaseとなる先頭アドレス</Param>
   ''' <Return Value="Boolean">格納の可否</Return>
   ''' </Summary>
   Private Function SetSharedMemoryData(ByVal Index As SharedMemory.DataIndex, ByVal Comm As Protocol.N9.RamImage, ByVal Offset As UInt32) As Boolean
      ' Byte offset of the reply from the area start: a reply at TopM3Ram + 256 with Offset
      ' TopM3Ram gives 256, so storage starts at item 128.
      Dim ReadAddress As UInt32 = CType(Comm.ReadAddress, IntItem).UInt32 - Offset

      Dim ReadSize As Integer = Comm.ReadSize
      Dim ReadData As String = String.Empty

      Dim TempIndex As Integer = 0
      Dim TempData As Int16 = 0

      'データ格納配列の先頭Index値を算出する
      TempIndex = CInt(ReadAddress \ 2)

      ' An odd offset cannot map to a word slot, so the reply is rejected.
      If ReadAddress Mod 2 <> 0 Then
         'Readアドレスが偶数でない場合、失敗を返す
         Return False
      End If

      ' ReadSize is in bytes, so ReadSize >> 1 words are taken, each Int16Item.Length characters
      ' of ReadData.
      For Ct As Integer = 0 To (ReadSize >> 1) - 1
         ReadData = Comm.ReadData.Substring(Ct * Int16Item.Length, Int16Item.Length)

         ' Each chunk must parse as 16-bit hex. The original text, upper-cased, is stored rather
         ' than the parsed number. If a later word fails, the earlier words of the same reply are
         ' already stored.
         If Not Int16.TryParse(ReadData, _
                               System.Globalization.NumberStyles.HexNumber, _
                               System.Globalization.CultureInfo.CurrentCulture, _
                               TempData) Then
            'ReadデータをInt16に直せない場合失敗する
            Return False
         End If

         'Indexの示すデータをRead値に置き換える
         _Data(Index)(TempIndex + Ct) = ReadData.ToUpper()
      Next Ct

      'Data格納を完了する
      Return True

   End Function

   ''' <Summary>
   ''' byte型で構成されたメモリクラスのRead処理で、得たデータを共有メモリ群(_Data)に格納する
   ''' Dataは低位アドレスより高位アドレスへと並べる
   ''' <Param Name="Index">データ格納配列インデックス値</Param>
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' <Param Name="Offset">格納データBaseとなる先頭アドレス</Param>
   ''' <Return Value="Boolean">格納の可否</Return>
   ''' </Summary>
   Private Function SetSharedMemoryData(ByVal Index As SharedMemory.DataIndex, ByVal Comm As Protocol.Char.Memory, ByVal Offset As UInt32) As Boolean
      ' Mem-object counterpart; here ReadSize is an IntItem, and 0 stands for 256 bytes.
      Dim ReadAddress As UInt32 = CType(Comm.ReadAddress, IntItem).UInt32 - Offset

      Dim ReadSize As Integer = CType(Comm.ReadSize, IntItem).Int32
      Dim ReadData As String = String.Empty

      Dim TempIndex As Integer = 0
      Dim TempData As Int16 = 0

      'データ格納配列の先頭Index値を算出する
      TempIndex = CInt(ReadAddress \ 2)

      If ReadAddress Mod 2 <> 0 Then
         'Readアドレスが偶数で無い場合、失敗を返す
         Return False
      End If

      'ReadSize=0は256バイトを表す
      If ReadSize = 0 Then
         ' A full 256-byte block therefore yields 128 words.
         ReadSize = 256
      End If

      For Ct As Integer = 0 To (ReadSize >> 1) - 1
         ReadData = Comm.ReadData.Substring(Ct * Int16Item.Length, Int16Item.Length)

         If Not Int16.TryParse(ReadData, _
                               System.Globalization.NumberStyles.HexNumber, _
                               System.Globalization.CultureInfo.CurrentCulture, _
                               TempData) Then
            'ReadデータをInt16に直せない場合失敗する
            Return False
         End If

         'Indexの示すデータをRead値に置き換える
         _Data(Index)(TempIndex + Ct) = ReadData.ToUpper()
      Next Ct

      'Data格納を完了する
      Return True

   End Function

#End Region

#Region "データ表示、選択処理"

   '<Summary>
   '全ての表示を初期状態にする
   '</Summary>
   Private Sub ClearIndicationAll()
      '各配列に初期値を代入する
      For Ct1 As Integer = 0 To _Data.Length - 1
         ' Sets every copy back to Nothing, which the grid shows as empty cells and SaveFile
         ' writes as 0000.
         Array.Clear(_Data(Ct1), 0, _Data(Ct1).Length)
      Next Ct1

      Array.Clear(_C28LogData, 0, _C28LogData.Length)

      '各オブジェクトに初期値を代入する
      For Each chk As CheckBox In _chkAddrLock
         ' Locks are released and disabled until an address is loaded again.
         chk.Checked = False
         chk.Enabled = False
      Next chk

      For Each txt As TextBox In _txtRomAddr
         txt.Text = String.Empty
      Next txt

      For Each txt As TextBox In _txtRomHex
         txt.Text = String.Empty
      Next txt

      For Each txt As TextBox In _txtRomDec
         txt.Text = String.Empty
      Next txt

      For Each nud As Custom.HexNumericUpDown In _nudRamAddr
         nud.Text = String.Empty
      Next nud

      For Each nud As Custom.HexNumericUpDown In _nudRamHex
         nud.Text = String.Empty
      Next nud

      For Each nud As NumericUpDown In _nudRamDec
         nud.Text = String.Empty
      Next nud

      '選択されるObjectを仮設定する
      _rbtEdit(0).Select()

      'データの表示設定を再設定する
      SelectIndicationData(MenuOptIndiIndex.Comm, IsUpdated:=True)
      ' Both resets redraw the grid, as does the UpdateListMain call after them.
      SelectComparisonData(MenuOptCompIndex.None, IsUpdated:=True)

      'データを表示する
      UpdateListMain(_TabIndex)

   End Sub

   '<Summary>
   'StatusStrip内の表示文字列を更新する
   '</Summary>
   Private Sub UpdateIndicationInfo()
      ' The labels come from the config indices, so the status text matches what UpdateListSub
      ' shows.
      Dim InfoIndi As String = Def.InfoIndi(GlobalVariable._Config.MtrDrvMemory.IndicationIndex)
      Dim InfoComp As String = Def.InfoComp(GlobalVariable._Config.MtrDrvMemory.ComparisonData)

      tsslInfo.Text = String.Format("[ {0}   {1} ]     ", InfoIndi, InfoComp)

   End Sub

   '<Summary>
   'DataGridViewを更新する(全体)
   '<Param Name="Index">データ表示Index値</Param>
   '</Summary>
   Private Sub UpdateListMain(ByVal Index As Integer)
      ' A negative index, which SelectedIndex reports when no tab is selected, is skipped.
      If Index >= 0 Then
         Me.SuspendLayout()
         dgvMap.SuspendLayout()

         '描画範囲内のデータ(DataGridView)を更新する
         Dim RelationIndex As Integer = 0

         For ct As Integer = 0 To Def.NumRaw - 1
            ' Row r of tab t shows item t * 32 + r, so tab 2 row 5 is item 69.
            RelationIndex = Index * (Def.NumRaw) + ct
            UpdateListSub(dgvMap, ct, RelationIndex)
         Next ct

         dgvMap.ResumeLayout()
         Me.ResumeLayout()

      End If

   End Sub

   '<Summary>
   'DataGridViewを更新する(行ごと)
   '<Param Name="dgvObj">DataGridViewオブジェクト</Param>
   '<Param Name="RowIndex">更新する行のIndex値</Param>
   '<Param Name="Index">参照するデータのIndex値</Param>
   '</Summary>
   Private Sub UpdateListSub(ByVal dgvObj As DataGridView, ByVal RowIndex As Integer, ByVal Index As Integer)
      '項目情報を取得する
      Dim Info As SharedMemory.ItemInfo
      Dim TempStr As String = String.Empty
      Dim TempBldr As New StringBuilder

      ' Item details are looked up by ROM address; item 69 is at TopM3Rom + 138.
      Info = SharedMemory.Item.Info(SharedMemory.Address.TopM3Rom + CUInt(Index * 2))

      'テキストを挿入する
      With dgvObj
         TempStr = String.Format("{0} {1}", Info.Name, Info.Unit)

         If Not String.IsNullOrEmpty(TempStr) AndAlso TempStr.StartsWith("*") Then
            'Nameの先頭が「*」なら、無効色で表示する
            With .Item(HeaderIndex.Item, RowIndex)
               TempStr = TempStr.Substring(1)
               .Value = TempStr
               .Style.ForeColor = UI.Defined.ColorDisable
            End With

         Else
            With .Item(HeaderIndex.Item, RowIndex)
               .Value = TempStr
               .Style.ForeColor = UI.Defined.ColorDrawFore
            End With

         End If

         ' Items with conversion type None get a tooltip without Min and Max.
         If Info.ConvType(True) = Conv.TypeIndex.None Then
            ' Items without a conversion type get only the label as their tooltip. Other items get
            ' the label, the Minimum and the Maximum on separate lines.
            .Item(HeaderIndex.Item, RowIndex).ToolTipText = TempStr

         Else
            TempBldr.Clear()
            TempBldr.AppendLine(TempStr)
            TempBldr.AppendLine(String.Format("Min: {0}", Info.Minimum.ToString))
            TempBldr.AppendLine(String.Format("Max: {0}", Info.Maximum.ToString))
            .Item(HeaderIndex.Item, RowIndex).ToolTipText = TempBldr.ToString

         End If

         'Rom, Address値を文字列で取得する
         With .Item(HeaderIndex.RomAddr, RowIndex)
            ' The address cells show 8-digit addresses. The ROM cell's tooltip pairs M3 ROM with
            ' C28 RAM, and the RAM cell's tooltip pairs M3 RAM with C28 ROM, both as Info provides
            ' them.
            .Value = Info.AddressM3Rom.ToString("X8")
            TempStr = Info.AddressC28Ram.ToString("X5")

            TempBldr.Clear()
            TempBldr.AppendLine(String.Format("M3 ROM: {0}", .Value))
            TempBldr.AppendLine(String.Format("C28 RAM: {0}", TempStr))
            .ToolTipText = TempBldr.ToString

         End With

         'Ram, Address値を文字列で取得する
         With .Item(HeaderIndex.RamAddr, RowIndex)
            .Value = Info.AddressM3Ram.ToString("X8")
            TempStr = Info.AddressC28Rom.ToString("X5")

            TempBldr.Clear()
            TempBldr.AppendLine(String.Format("M3 RAM: {0}", .Value))
            TempBldr.AppendLine(String.Format("C28 ROM: {0}", TempStr))
            .ToolTipText = TempBldr.ToString

         End With

         'Hex値を文字列で取得する
         Select Case GlobalVariable._Config.MtrDrvMemory.IndicationIndex

            ' With a File indication, the File copies fill the hex, decimal and converted columns;
            ' otherwise the Comm copies do.
            Case SharedMemory.DataIndex.FileRom, SharedMemory.DataIndex.FileRam
               'IndicationデータがFileの場合
               .Item(HeaderIndex.RomHex, RowIndex).Value = _Data(SharedMemory.DataIndex.FileRom)(Index)
               .Item(HeaderIndex.RamHex, RowIndex).Value = _Data(SharedMemory.DataIndex.FileRam)(Index)

               'Dec値を文字列で取得する
               If Info.IsSigned Then
                  ' Signed items are formatted as Int16 and unsigned ones as UInt16, both through
                  ' Conv.Display.Convert16. The converted columns use the item's own conversion
                  ' type.
                  .Item(HeaderIndex.RomDec, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.FileRom)(Index), Conv.TypeIndex.Int16, -1)
                  .Item(HeaderIndex.RamDec, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.FileRam)(Index), Conv.TypeIndex.Int16, -1)

               Else
                  .Item(HeaderIndex.RomDec, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.FileRom)(Index), Conv.TypeIndex.UInt16, -1)
                  .Item(HeaderIndex.RamDec, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.FileRam)(Index), Conv.TypeIndex.UInt16, -1)

               End If

               '変換値を文字列で取得する
               .Item(HeaderIndex.RomConv, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.FileRom)(Index), Info.ConvType(True), -1)
               .Item(HeaderIndex.RamConv, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.FileRam)(Index), Info.ConvType(True), -1)

            Case Else
               'IndicationデータがCommの場合
               .Item(HeaderIndex.RomHex, RowIndex).Value = _Data(SharedMemory.DataIndex.CommRom)(Index)
               .Item(HeaderIndex.RamHex, RowIndex).Value = _Data(SharedMemory.DataIndex.CommRam)(Index)

               'Dec値を文字列で取得する
               If Info.IsSigned Then
                  .Item(HeaderIndex.RomDec, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.CommRom)(Index), Conv.TypeIndex.Int16, -1)
                  .Item(HeaderIndex.RamDec, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.CommRam)(Index), Conv.TypeIndex.Int16, -1)

               Else
                  .Item(HeaderIndex.RomDec, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.CommRom)(Index), Conv.TypeIndex.UInt16, -1)
                  .Item(HeaderIndex.RamDec, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.CommRam)(Index), Conv.TypeIndex.UInt16, -1)

               End If

               '変換値を文字列で取得する
               .Item(HeaderIndex.RomConv, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.CommRom)(Index), Info.ConvType(True), -1)
               .Item(HeaderIndex.RamConv, RowIndex).Value = Conv.Display.Convert16(_Data(SharedMemory.DataIndex.CommRam)(Index), Info.ConvType(True), -1)

         End Select

         '比較結果を背景色で表示する
         Select Case GlobalVariable._Config.MtrDrvMemory.ComparisonData

            ' Only the address cells are colored. The Comm/File comparison checks ROM and RAM
            ' separately: CommRom against FileRom, and CommRam against FileRam.
            Case SharedMemory.DataIndex.FileRom, SharedMemory.DataIndex.FileRam
               'Comm/File比較の場合
               If _Data(SharedMemory.DataIndex.CommRom)(Index) = _Data(SharedMemory.DataIndex.FileRom)(Index) Then
                  .Item(HeaderIndex.RomAddr, RowIndex).Style.BackColor = Def.BackColorRom
               Else
                  .Item(HeaderIndex.RomAddr, RowIndex).Style.BackColor = Def.BackColorDiff
               End If

               If _Data(SharedMemory.DataIndex.CommRam)(Index) = _Data(SharedMemory.DataIndex.FileRam)(Index) Then
                  .Item(HeaderIndex.RamAddr, RowIndex).Style.BackColor = Def.BackColorRam
               Else
                  .Item(HeaderIndex.RamAddr, RowIndex).Style.BackColor = Def.BackColorDiff
               End If

            ' The ROM/RAM comparison checks ROM against RAM within the indicated copy (File or
            ' Comm) and colors both address cells together.
            Case SharedMemory.DataIndex.CommRom, SharedMemory.DataIndex.CommRam
               'ROM/RAM比較の場合
               If GlobalVariable._Config.MtrDrvMemory.IndicationIndex = SharedMemory.DataIndex.FileRam Then
                  'IndicationデータがFileの場合
                  If _Data(SharedMemory.DataIndex.FileRom)(Index) = _Data(SharedMemory.DataIndex.FileRam)(Index) Then
                     .Item(HeaderIndex.RomAddr, RowIndex).Style.BackColor = Def.BackColorRom
                     .Item(HeaderIndex.RamAddr, RowIndex).Style.BackColor = Def.BackColorRam
                  Else
                     .Item(HeaderIndex.RomAddr, RowIndex).Style.BackColor = Def.BackColorDiff
                     .Item(HeaderIndex.RamAddr, RowIndex).Style.BackColor = Def.BackColorDiff
                  End If

               Else
                  If _Data(SharedMemory.DataIndex.CommRom)(Index) = _Data(SharedMemory.DataIndex.CommRam)(Index) Then
                     .Item(HeaderIndex.RomAddr, RowIndex).Style.BackColor = Def.BackColorRom
                     .Item(HeaderIndex.RamAddr, RowIndex).Style.BackColor = Def.BackColorRam
                  Else
                     .Item(HeaderIndex.RomAddr, RowIndex).Style.BackColor = Def.BackColorDiff
                     .Item(HeaderIndex.RamAddr, RowIndex).Style.BackColor = Def.BackColorDiff
                  End If

               End If

            ' With no comparison, the address cells get their normal ROM and RAM colors back.
            Case Else
               'Noneの場合
               .Item(HeaderIndex.RomAddr, RowIndex).Style.BackColor = Def.BackColorRom
               .Item(HeaderIndex.RamAddr, RowIndex).Style.BackColor = Def.BackColorRam

         End Select

      End With

   End Sub

   '<Summary>
   'ファイルから情報を読み込み、格納する
   '<Return Value="Boolean">成否を返す</Return>
   '</Summary>
   Private Function LoadFile() As Boolean
      '記録が存在するフォルダのパスを取得する
      Dim Path As String = GlobalVariable._Config.MtrDrvMemory.FolderPathSharedMem

      ' The dialog updates Path, and the chosen folder is stored for the next load or save.
      If Storage.Dialog.SelectOpenFile(Path, Storage.DialogFilter.TextAll) Then
         'パスを決定した場合
         'フォルダパスをUserSetting内にて保存する
         GlobalVariable._Config.MtrDrvMemory.FolderPathSharedMem = IO.Path.GetDirectoryName(Path)

      Else
         'パスを決定できなかった場合、動作を中止する
         Return False

      End If

      'ファイルを読み込み、データを取得する
      Dim Reads As New List(Of String)
      Dim Message As String = String.Empty

      ' Read errors are shown as a blinking message.
      If Not Storage.File.ReadEachLine(Path, Reads, Message) Then
         UpdateMessage(Message, True)
         Return False

      End If

      'ファイルからデータを格納する(読込が可能なフォーマットかを調べる)
      'This file(Line1...Title, Line2...Common, Line3...Client, Line4...Empty)
      If Reads.Count <> 3 Then
         ' Exactly three lines are required: the title, the ROM words and the RAM words.
         UpdateMessage(InvalidDataFormat, True)
         Return False

      End If

      'Line1にタイトルが存在するか
      If Reads(0).Trim <> Def.FileTitleSharedMem Then
         UpdateMessage(InvalidDataFormat, True)
         Return False

      End If

      If String.IsNullOrEmpty(Reads(1)) OrElse String.IsNullOrEmpty(Reads(2)) Then
         UpdateMessage(InvalidDataFormat, True)
         Return False

      End If

      ' Each data line must be NumItemAll * 4 = 1024 characters long.
      If Reads(1).Length <> Def.NumItemAll * 4 OrElse Reads(2).Length <> Def.NumItemAll * 4 Then
         UpdateMessage(InvalidDataFormat, True)
         Return False

      End If

      '取得する2項目に対して処理する
      Dim TempData As String = String.Empty
      Dim TempParse As Int16 = 0

      ' Items are checked and stored one at a time, ROM then RAM. If one fails, the File copies
      ' keep the items already replaced.
      For Ct1 As Integer = 0 To Def.NumItemAll - 1
         TempData = Reads(1).Substring(Ct1 * Int16Item.Length, Int16Item.Length)

         If Not Int16.TryParse(TempData, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.CurrentCulture, TempParse) Then
            UpdateMessage(InvalidDataFormat, True)
            Return False

         Else
            ' The text from the file is stored unchanged, not upper-cased as communication replies
            ' are.
            _Data(SharedMemory.DataIndex.FileRom)(Ct1) = TempData

         End If

         TempData = Reads(2).Substring(Ct1 * Int16Item.Length, Int16Item.Length)

         If Not Int16.TryParse(TempData, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.CurrentCulture, TempParse) Then
            UpdateMessage(InvalidDataFormat, True)
            Return False

         Else
            _Data(SharedMemory.DataIndex.FileRam)(Ct1) = TempData

         End If

      Next Ct1

      '処理を完了する
      tmrMsg.Stop()

      ' Any blinking left from an earlier failure has just been stopped before success is
      ' returned.
      Return True

   End Function

   '<Summary>
   'ファイルに情報を書き込み、出力する
   '<Return Value="Boolean">成否を返す</Return>
   '</Summary>
   Private Function SaveFile() As Boolean
      'フォルダパスを取得する
      Dim Path As String = GlobalVariable._Config.MtrDrvMemory.FolderPathSharedMem

      ' The suggested name is DefaultFileSharedMem inside the last used folder.
      Path = IO.Path.Combine(Path, Def.DefaultFileSharedMem)

      '保存するファイルのパスを取得する
      If Storage.Dialog.SelectSaveFile(Path, Storage.DialogFilter.TextAll, True) Then
         'パスを決定した場合
         GlobalVariable._Config.MtrDrvMemory.FolderPathSharedMem = IO.Path.GetDirectoryName(Path)

      Else
         'パスを決定できなかった場合、動作を中止する
         Return False

      End If

      'ファイルに書き込みを行う(保存ファイルのフォーマットを作る)
      'Save as this file(Line1...Title, Line2...ROM, Line3...RAM)
      Dim StrSave As New StringBuilder
      Dim StrComm As New StringBuilder
      Dim StrFile As New StringBuilder
      Dim Message As String = String.Empty

      'データの書き出しを行う
      If GlobalVariable._Config.MtrDrvMemory.IndicationIndex = SharedMemory.DataIndex.FileRam Then
         'IndicationデータがFileの場合
         For Ct As Integer = 0 To Def.NumItemAll - 1
            ' Items never filled are written as 0000, and the others are left-padded to four
            ' characters. Lines of items up to four characters therefore stay at the 1024
            ' characters LoadFile checks for.
            If _Data(SharedMemory.DataIndex.FileRom)(Ct) Is Nothing Then
               StrComm.Append("0000")
            Else
               StrComm.Append(_Data(SharedMemory.DataIndex.FileRom)(Ct).PadLeft(4, "0"c))
            End If

            If _Data(SharedMemory.DataIndex.FileRam)(Ct) Is Nothing Then
               StrFile.Append("0000")
            Else
               StrFile.Append(_Data(SharedMemory.DataIndex.FileRam)(Ct).PadLeft(4, "0"c))
            End If
         Next Ct

      Else
         'IndicationデータがFile以外の場合
         For Ct As Integer = 0 To Def.NumItemAll - 1
            If _Data(SharedMemory.DataIndex.CommRom)(Ct) Is Nothing Then
               StrComm.Append("0000")
            Else
               StrComm.Append(_Data(SharedMemory.DataIndex.CommRom)(Ct).PadLeft(4, "0"c))
            End If

            If _Data(SharedMemory.DataIndex.CommRam)(Ct) Is Nothing Then
               StrFile.Append("0000")
            Else
               StrFile.Append(_Data(SharedMemory.DataIndex.CommRam)(Ct).PadLeft(4, "0"c))
            End If
         Next Ct
         
      End If

      ' The layout matches LoadFile: title line, ROM line, RAM line.
      StrSave.AppendLine(Def.FileTitleSharedMem)     'Save filesの"title"でもある
      StrSave.AppendLine(StrComm.ToString)
      StrSave.AppendLine(StrFile.ToString)

      ' Write errors are shown as a blinking message.
      If Storage.File.WriteNew(Path, StrSave.ToString, Message) Then
         Return True

      Else
         UpdateMessage(Message, True)
         Return False

      End If

   End Function

   ''' <Summary>
   ''' Comm通信オブジェクトのRead処理で、得たデータをC28Log格納変数に格納する
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' <Return Value="Boolean">格納の可否</Return>
   ''' </Summary>
   Private Function SetC28LogData(ByVal Comm As Protocol.N9.RamImage) As Boolean
      ' The reply must come from block ProcCount at TopLogData + ProcCount * 256, since NumRaw * 8
      ' is 256 bytes.
      Dim ReadAddress As UInt32 = CType(Comm.ReadAddress, IntItem).UInt32

      Dim ReadSize As Integer = Comm.ReadSize
      Dim ReadData As String = String.Empty

      Dim TempData As Int16 = 0

      '返信されたAddressが想定されたものか
      If ReadAddress <> SharedMemory.Address.TopLogData(SharedMemory.AddressIndex.M3Rom) + (_Dialog.ProcCount * Def.NumRaw * 8) Then
         Return False
      End If

      '返信されたReadSizeが想定されたものか
      If ReadSize <> 256 Then
         ' The Ram object reports a full block as size 256.
         Return False
      End If

      'データを格納する
      For Ct As Integer = 0 To Def.NumC28LogRow - 1

         ' The 128 words go into _C28LogData starting at ProcCount * 128, each chunk checked as
         ' 16-bit hex first.
         ReadData = Comm.ReadData.Substring(Ct * Int16Item.Length, Int16Item.Length)

         If Not Int16.TryParse(ReadData, _
                               System.Globalization.NumberStyles.HexNumber, _
                               System.Globalization.CultureInfo.CurrentCulture, _
                               TempData) Then
            'ReadデータをInt16に直せない場合失敗する
            Return False
         End If

         'ブロックに対応する位置にRead値を格納する
         _C28LogData(_Dialog.ProcCount * Def.NumC28LogRow + Ct) = ReadData.ToUpper()
      Next Ct

      'Data格納を完了する
      Return True

   End Function

   ''' <Summary>
   ''' byte型で構成されたメモリクラスのRead処理で、得たデータをC28Log格納変数に格納する
   ''' <Param Name="Comm">通信要求された通信Objectの参照</Param>
   ''' <Return Value="Boolean">格納の可否</Return>
   ''' </Summary>
   Private Function SetC28LogData(ByVal Comm As Protocol.Char.Memory) As Boolean
      ' Mem-object counterpart of the log storage above, with the same address check.
      Dim ReadAddress As UInt32 = CType(Comm.ReadAddress, IntItem).UInt32

      Dim ReadSize As Integer = CType(Comm.ReadSize, IntItem).Int32
      Dim ReadData As String = String.Empty
      Dim TempData As Int16 = 0

      '返信されたAddressが想定されたものか
      If ReadAddress <> SharedMemory.Address.TopLogData(SharedMemory.AddressIndex.M3Rom) + (_Dialog.ProcCount * Def.NumRaw * 8) Then
         Return False
      End If

      '返信されたReadSizeが想定されたものか(ReadSize=0は256バイトを表す)
      If ReadSize <> 0 Then
         ' The Mem object reports a full 256-byte block as size 0, so only 0 is accepted.
         Return False
      End If

      'データを格納する
      For Ct As Integer = 0 To Def.NumC28LogRow - 1

         ReadData = Comm.ReadData.Substring(Ct * Int16Item.Length, Int16Item.Length)

         If Not Int16.TryParse(ReadData, _
                               System.Globalization.NumberStyles.HexNumber, _
                               System.Globalization.CultureInfo.CurrentCulture, _
                               TempData) Then
            'ReadデータをInt16に直せない場合失敗する
            Return False
         End If

         'ブロックに対応する位置にRead値を格納する
         _C28LogData(_Dialog.ProcCount * Def.NumC28LogRow + Ct) = ReadData.ToUpper()
      Next Ct

      'Data格納を完了する
      Return True

   End Function

   ''' <Summary>
   ''' C28Log格納変数のデータをファイルに記録する
   ''' <Return Value="Boolean">成否を返す</Return>
   ''' </Summary>
   Private Function SaveC28LogData(ByVal Data() As String) As Boolean
      'フォルダパスを取得する
      Dim Path As String = GlobalVariable._Config.MtrDrvMemory.FolderPathC28Log

      ' The suggested name is DefaultFileC28 inside the last used log folder.
      Path = IO.Path.Combine(Path, Def.DefaultFileC28)

      '保存するファイルのパスを取得する
      If Storage.Dialog.SelectSaveFile(Path, Storage.DialogFilter.CsvTsvAll, True) Then
         'パスを決定した場合
         'フォルダパスをUserSetting内にて保存する
         GlobalVariable._Config.MtrDrvMemory.FolderPathC28Log = IO.Path.GetDirectoryName(Path)

      Else
         'パスを決定できなかった場合、動作を中止する
         Return False

      End If

      'ファイル書込みを行う(保存ファイルのフォーマットを作る)
      Dim StrSave As New StringBuilder
      Dim Message As String = String.Empty
      ' The separator becomes a tab if the chosen extension matches the TSV extension, and a comma
      ' otherwise.
      Dim Seperator As Char = Defined.CharCode.Comma

      'データの書き出しを行う
      'Seperatorの決定をする
      If IO.Path.GetExtension(Path).ToLower() = Storage.FileExtension.Tsv(True) Then
         Seperator = Defined.CharCode.Tab
      Else
         Seperator = Defined.CharCode.Comma
      End If

      ' Layout: title, a blank line, the header row, then 128 data rows.
      StrSave.AppendLine(Def.TitleC28Log)
      StrSave.AppendLine()
      StrSave.Append("No")

      ' Header: No, then Log1(hex) to Log6(hex), then Log1(dec) to Log6(dec).
      For CtB As Integer = 0 To Def.NumC28LogBlock - 1
         StrSave.Append(Seperator)
         StrSave.Append(String.Format("Log{0}(hex)", (CtB + 1).ToString))
      Next CtB

      For CtB As Integer = 0 To Def.NumC28LogBlock - 1
         StrSave.Append(Seperator)
         StrSave.Append(String.Format("Log{0}(dec)", (CtB + 1).ToString))
      Next CtB

      StrSave.AppendLine()

      For CtR As Integer = 0 To Def.NumC28LogRow - 1
         ' Row numbers are padded to three digits, 001 to 128.
         StrSave.Append((CtR + 1).ToString.PadLeft(3, "0"c))

         For CtB As Integer = 0 To Def.NumC28LogBlock - 1
            StrSave.Append(Seperator)
            ' Row r of block b is at b * 128 + r in the block-by-block array.
            StrSave.Append(Data(CtB * Def.NumC28LogRow + CtR))
         Next CtB

         For CtB As Integer = 0 To Def.NumC28LogBlock - 1
            StrSave.Append(Seperator)
            ' The decimal columns read each hex word as signed 16-bit, so FFFE becomes -2 and 7FFF
            ' becomes 32767.
            StrSave.Append(Convert.ToInt16(Data(CtB * Def.NumC28LogRow + CtR), 16))
         Next CtB

         StrSave.AppendLine()
      Next CtR

      ' A failed write shows its message blinking.
      If Storage.File.WriteNew(Path, StrSave.ToString, Message) Then
         Return True

      Else
         UpdateMessage(Message, True)
         Return False

      End If

   End Function

#End Region

End Class

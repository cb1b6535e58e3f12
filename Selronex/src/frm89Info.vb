' Reads identification, version, counter, condition and event-history data from a connected device
' through the shared GlobalVariable._Stp channel and shows them in labels and a grid. On request
' it also reads EEPROM blocks and failure-recorder data and writes every collected reply to a .stp
' text file. A command starts in BeginCommProc, which sets _Dialog.ProcIndex and calls PrepareComm
' to clear the matching Initialized flags and enqueue read processes. Each frame's
' ReadProcCompleted event then reaches a CheckCommRead overload, which retries, stores the reply
' in _Crnt and its StpData lines, and calls EndCommProc once _Crnt.Completed holds. EndCommProc
' refreshes the display through UpdateIndication and, for the export command, calls SaveStpFile.
' The handlers on the global data objects are attached in Initialize and must be detached in
' EndDialogProc.
Imports System.Text
Imports Selronex.Stp
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Protocol
Imports Selronex.Stp.Protocol.[Char]
Imports Selronex.Stp.Protocol.N1

''' <summary>
''' All read results live in _Crnt and the state of the running command lives in _Dialog; both are
''' created anew on every Load, so nothing carries over between openings of the form.
''' </summary>
Public Class frm89Info

#Region "Declarations"

    ''' <summary>
    ''' オブジェクト定義クラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Private Class Def

        ''' <summary>
        ''' [Identification] 枠の高さです。
        ''' </summary>
        ''' <param name="IsServ"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property GbxHeight(ByVal IsServ As Boolean) As Integer
            Get
                ' Initialize applies the 110-pixel height only in service mode, where it also
                ' shows the Ctrl Serial Number row; InitializeObject first sets the 90-pixel
                ' height for the normal layout.
                If IsServ Then
                    Return 110
                Else
                    Return 90
                End If
            End Get
        End Property

        ''' <summary>
        ''' [History Record] の行数の既定値です。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property DgvMinRowCount() As Integer
            Get
                ' The grid never shows fewer than 20 rows: with fewer events the remaining rows
                ' stay blank, and ClearIndication and UpdateIndication both reset RowCount to at
                ' least this value.
                Return 20
            End Get
        End Property

        ''' <summary>
        ''' [History Record] の行の高さです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property DgvHeightRaw() As Integer
            Get
                ' Applied as the grid's RowTemplate.Height, and also used to derive the grid's
                ' fixed total height in DgvHeightObj.
                Return 18
            End Get
        End Property

        ''' <summary>
        ''' [History Record] の高さです。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property DgvHeightObj() As Integer
            Get
                ' A fixed 23 pixels is added to the rows' total: 23 + 20 × 18 = 383 pixels. The
                ' height does not grow with the row count, so events beyond the 20th row are
                ' reached by scrolling.
                Return 23 + DgvMinRowCount * DgvHeightRaw
            End Get
        End Property

        ''' <summary>
        ''' [History Record] の各列の幅です。
        ''' </summary>
        ''' <param name="Index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property DgvWidthItem(ByVal Index As Integer) As Integer
            Get
                ' Any Index outside 0 to 3 falls through every Case and returns 0.
                Dim ReturnValue As Integer = 0
                ' Select Case True takes the first Case whose expression is true, so the cases are
                ' checked in this order.
                Select Case True
                    Case Index = 0 : ReturnValue = 30
                    Case Index = 1 : ReturnValue = 150
                    ' Columns 2 and 3, the Pump and Ctrl running-hour columns, are both 75 pixels
                    ' wide.
                    Case 2 <= Index AndAlso Index < 4 : ReturnValue = 75
                End Select
                Return ReturnValue
            End Get
        End Property

        ''' <summary>
        ''' [History Record] の幅です。
        ''' </summary>
        ''' <param name="Num"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property DgvWidthObj(ByVal Num As Integer) As Integer
            Get
                ' With the column widths above: 3 + 30 + 150 + 75 + 75 = 333 pixels.
                Dim ItemWidth As Integer = 3 + DgvWidthItem(0) + DgvWidthItem(1) + DgvWidthItem(2) + DgvWidthItem(3)
                ' Up to 20 rows fit inside the fixed height, so the width stays 333; with 21 or
                ' more rows it becomes 333 + 17 = 350, leaving room for the vertical scroll bar
                ' the grid then shows.
                If Num <= DgvMinRowCount Then
                    Return ItemWidth
                Else
                    Return ItemWidth + 17
                End If
            End Get
        End Property

        ''' <summary>
        ''' [Version] / [Counter] / [Condition] の数です。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property NumInit() As Integer
            Get
                ' Five items are read by the normal command: VerUser, VerServ, Cnt, Cond and Hist.
                ' The same count is the progress bar maximum and matches StpData slots 0 to 4.
                Return 5
            End Get
        End Property

        ''' <summary>
        ''' [Eeprom] の数です。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property NumEep() As Integer
            Get
                ' EEPROM is read in 32 separate requests. Each reply lands in StpData at
                ' ValueIndex.Eep plus the block counter, so in slots 7 to 38.
                Return 32
            End Get
        End Property

        ''' <summary>
        ''' [Stp ファイル] に書き込む総行数です。
        ''' </summary>
        ''' <param name="NumFailRec"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared ReadOnly Property NumStp(ByVal NumFailRec As Integer) As Integer
            Get
                ' Total .stp data lines: the five items, the 32 EEPROM blocks, the failure records
                ' and one more. For example, two failure records give 5 + 32 + 2 + 1 = 40. The
                ' result sizes StpData and is the progress maximum for the export command.
                Return NumInit + NumEep + NumFailRec + 1
            End Get
        End Property

    End Class

    ''' <summary>
    ''' 値クラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Private Class Values : Inherits Stp.UI.Initialization

        ''' <summary>
        ''' The five objects below parse the received frames through SetReadReceived, and the
        ''' UpdateIndication overloads read their fields back.
        ''' </summary>
        Friend VerUser As VersionUser
        Friend VerServ As VersionService
        Friend Cnt As Counter
        Friend Cond As Condition
        Friend Hist As Protocol.N0.Events100WithTime

        ''' <summary>
        ''' Tells CheckCommRead(FailureRecorder89) whether the next failure-recorder reply is the
        ''' list block or the data block, so it knows which flags and StpData slot to update.
        ''' </summary>
        Friend RecBlkIndex As ValueIndex
        ''' <summary>
        ''' Block number requested for the record data. It is reset to 0 in both places that set it,
        ''' so only block 0 is ever requested.
        ''' </summary>
        Friend RecDataIndex As Integer
        ''' <summary>
        ''' Lines of the .stp file in write order. Slots 0 to 4 hold the five item replies, 5 the
        ''' record list, 6 the record data, and 7 onward the EEPROM blocks.
        ''' </summary>
        Friend StpData As String()
        ''' <summary>
        ''' Full path of the last saved .stp file. It stays empty until the first successful save,
        ''' and the Folder Open item falls back to the configured folder while it is empty.
        ''' </summary>
        Friend StpPath As String

        ''' <summary>
        ''' The base receives the number of ValueIndex members (8), because this form indexes the
        ''' Initialized and Unavailable flags by ValueIndex throughout.
        ''' </summary>
        Friend Sub New()
            MyBase.New(System.Enum.GetValues(GetType(ValueIndex)).Length)
            ' StpData must exist before Initialize runs, because ClearStpData calls Array.Clear on
            ' it, and that call throws when the array is Nothing.
            Array.Resize(StpData, Def.NumStp(GlobalVariable._Stp.Data.FailureRecorder89.FailureRecord.Length))
            Initialize()
            StpPath = String.Empty
        End Sub

        ''' <summary>
        ''' Shadows hides the base Initialize, so this version runs only through a Values reference.
        ''' It recreates all five parsed objects, so a new command never shows values left over from
        ''' an earlier read.
        ''' </summary>
        Friend Shadows Sub Initialize()
            MyBase.Initialize()
            Dim MaxNumFailRec As Integer = GlobalVariable._Stp.Data.FailureRecorder89.FailureRecord.Length
            VerUser = New VersionUser
            VerServ = New VersionService
            Cnt = New Counter
            Cond = New Condition
            Hist = New Protocol.N0.Events100WithTime
            ' Clears the file lines together with the parsed objects, so an export holds only
            ' replies from the current command.
            ClearStpData()
        End Sub

        Friend Sub ClearStpData()
            ' Points the first failure-recorder reply at the list block, matching the order in
            ' which PrepareCommFailureRecorder requests the blocks.
            RecBlkIndex = ValueIndex.RecList
            RecDataIndex = 0
            ' Slots become Nothing. Any slot left unfilled is later written by SaveStpFile as an
            ' empty quoted line, because String.Format renders a Nothing argument as an empty
            ' string.
            Array.Clear(StpData, 0, StpData.Length)
        End Sub

    End Class

    ''' <summary>
    ''' The member order mirrors the Option menu built in InitializeStatusStrip: Update at 0,
    ''' separator at 1, Export at 2, Folder at 3.
    ''' </summary>
    Private Enum MenuOptIndex As Integer
        Init
        Sep
        Save
        Folder
    End Enum

    ''' <summary>
    ''' Values 0 to 3 double as grid column indexes, and the member count sets dgvHist.ColumnCount
    ''' to 4.
    ''' </summary>
    Private Enum HeaderIndex As Integer
        No
        Msg
        Pump
        Ctrl
    End Enum

    ''' <summary>
    ''' Indexes the Initialized and Unavailable flags. RecList (5), RecData (6) and Eep (7) also
    ''' serve directly as StpData slot numbers.
    ''' </summary>
    Private Enum ValueIndex
        VerUser
        VerServ
        Cnt
        Cond
        Hist
        RecList
        RecData
        Eep
    End Enum

    ''' <summary>
    ''' フォーム上のボタン・オプション等に応じたコマンド処理の内容種類です。
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum ProcIndex
        ''' <summary>
        ''' Stored in _Dialog.ProcIndex while a command runs. CheckCommRead uses it to accept or
        ''' ignore replies, and EndCommProc uses it to decide what to refresh. None means that no
        ''' command is running.
        ''' </summary>
        None
        Init
        Stp
        ReadVerUser
        ReadVerServ
        ReadCnt
        ReadCond
        ReadHist
        ReadRecList
        ReadRecData
        ReadEep
    End Enum

    ''' <summary>
    ''' Shared by all handlers: Activated gates every reply and display update, and ProcIndex,
    ''' ProcCount, Message, ShownOnce and Paused carry the command state between events.
    ''' </summary>
    Private _Dialog As Stp.UI.Dialog ' ダイアログ定義オブジェクトです。

    ''' <summary>
    ''' Replaced with a new Values object on every Load, and reset through Initialize at the start
    ''' of each full or export command.
    ''' </summary>
    Private _Crnt As Values ' 現在取得している値です。

    ''' <summary>
    ''' The controls below are created in Initialize rather than by the designer, and
    ''' InitializeStatusStrip places them on stsInfo.
    ''' </summary>
    Private WithEvents tipComm As ToolTip ' 通信コマンド実行結果を表示するツールチップです。
    ''' <summary>
    ''' Runs only while a failure message is shown; each tick toggles the message's visibility.
    ''' </summary>
    Private WithEvents tmrMsg As System.Windows.Forms.Timer ' メッセージを点滅させるタイマーです。
    Private WithEvents tspbProg As ToolStripProgressBar ' プログレスバーです。
    Private WithEvents tsslMsg As ToolStripStatusLabel ' メッセージです。
    Private WithEvents tsddbOpt As ToolStripDropDownButton ' オプションメニューです。
    Private WithEvents tsddbDbg As ToolStripDropDownButton ' デバッグメニューです。

#End Region

#Region "Form Event Handler"

    ''' <summary>
    ''' フォームの読み込み時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Initialize hides the form and builds every control and handler before the window is
        ' first shown.
        Initialize()
    End Sub

    ''' <summary>
    ''' フォームが表示された時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Reading starts in Shown rather than Load, so the window is already on screen while the
        ' first replies arrive.
        BeginDialogProc()
    End Sub

    ''' <summary>
    ''' フォームがキーダウンされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is set in InitializeObject, so the form sees this key combination whichever
        ' control has focus. The debug menu can only be toggled in service mode.
        If GlobalVariable._IsServiceMode AndAlso Stp.UI.Operation.CtrlShiftZKeyDown(e, True) Then
            tsddbDbg.Visible = Not tsddbDbg.Visible
        End If
    End Sub

    ''' <summary>
    ''' フォームが閉じよう(破棄しよう)としている時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clearing Activated here makes any reply that arrives while the form closes exit early in
        ' CheckCommRead, EndCommProc and UpdateIndication.
        _Dialog.Activated = False
    End Sub

    ''' <summary>
    ''' フォームが閉じた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Cleanup runs after closing, so the form position saved there is the final one.
        EndDialogProc()
    End Sub

    ''' <summary>
    ''' [Detail] チェック状態が変わった時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkVerDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVerDetail.CheckedChanged
        ' Both overloads must run, and in this order. When Detail is unchecked, the user version
        ' fills Spv/Drv/Amb and the service version fills Prm and tooltips. When it is checked,
        ' VerUser leaves the labels alone and VerServ writes prefixed versions into all four.
        UpdateIndication(_Crnt.VerUser)
        UpdateIndication(_Crnt.VerServ)
    End Sub

    ''' <summary>
    ''' [Quit] ボタンがクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        ' Close raises FormClosing and then FormClosed, which end the dialog and dispose the form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' 通信メッセージタイマーに対応した間隔が経過した時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrMsg_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMsg.Tick
        ' Delegates to the parameterless UpdateMessage, which does the blinking.
        UpdateMessage()
    End Sub

    ''' <summary>
    ''' [Update] オプションメニュー項目がクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiOptUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Uses the parameterless overload, so Update repeats the full five-item read that runs
        ' when the form opens.
        BeginCommProc()
    End Sub

    ''' <summary>
    ''' [Export STP File] オプションメニュー項目がクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiOptExport_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The export command reads everything, including EEPROM and failure records, and
        ' SaveStpFile runs when it finishes.
        BeginCommProc(ProcIndex.Stp)
    End Sub

    ''' <summary>
    ''' [Folder Open] オプションメニュー項目がクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiOptFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Before any save the configured .stp folder is opened. Afterward the saved file's path is
        ' passed to Storage.Folder.Open.
        If String.IsNullOrEmpty(_Crnt.StpPath) Then
            Storage.Folder.Open(GlobalVariable._Config.Info.PathStp)
        Else
            Storage.Folder.Open(_Crnt.StpPath)
        End If
    End Sub

    ''' <summary>
    ''' [Update User Version] デバッグメニュー項目がクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiDbg0_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The debug items re-read a single item. BeginCommProc(Index) exits without doing anything
        ' while communication is aborted or not connected.
        BeginCommProc(ProcIndex.ReadVerUser)
    End Sub

    ''' <summary>
    ''' [Update Service Version] デバッグメニュー項目がクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiDbg1_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(ProcIndex.ReadVerServ)
    End Sub

    ''' <summary>
    ''' [Update Counter] デバッグメニュー項目がクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiDbg2_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(ProcIndex.ReadCnt)
    End Sub

    ''' <summary>
    ''' [Update Condition] デバッグメニュー項目がクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiDbg3_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(ProcIndex.ReadCond)
    End Sub

    ''' <summary>
    ''' [Update History] デバッグメニュー項目がクリックされた時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiDbg4_Click(ByVal sender As Object, ByVal e As EventArgs)
        BeginCommProc(ProcIndex.ReadHist)
    End Sub

    ''' <summary>
    ''' 透過度スライダーが変更された時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trbOpacity_Scroll(ByVal sender As Object, ByVal e As EventArgs)
        ' The slider runs from 25 to 100, so opacity ranges from 0.25 to 1.0; for example, a value
        ' of 60 gives 0.6.
        Me.Opacity = DirectCast(sender, TrackBar).Value / 100
    End Sub

#End Region

#Region "Comm Event Handler"

    ''' <summary>
    ''' 通信が接続された時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Comm_Activated(ByVal sender As Object, ByVal e As EventArgs)
        ' BeginCommProc sets Activated and shows NowLinking when no link exists yet. This event
        ' then starts the full read once the link comes up, but only while the form is still open.
        If _Dialog.Activated Then
            ' 全項目を取得します。
            BeginCommProc()
        End If
    End Sub

    ''' <summary>
    ''' 通信の環境設定が失敗した時に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Comm_FailOccurred(ByVal sender As Object, ByVal e As EventArgs)
        ' Failure is shown as a blinking message, except when the whole communication sequence has
        ' been aborted.
        If Not GlobalVariable._Stp.IsAborted Then
            UpdateMessage(ShortMessage.CommunicationFailure, True)
        End If
    End Sub

#End Region

#Region "Protocol Event Handler"

    ''' <summary>
    ''' [VersionUser] フレームに対する変換処理がすべての処理に対する最後の手順である場合に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_VersionUser(ByVal sender As Object, ByVal e As EventArgs)
        ' Each handler passes its global data object on; overload resolution by the argument's
        ' type selects the matching CheckCommRead.
        CheckCommRead(GlobalVariable._Stp.Data.VersionUser)
    End Sub

    ''' <summary>
    ''' [VersionService] フレームに対する変換処理がすべての処理に対する最後の手順である場合に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_VersionService(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(GlobalVariable._Stp.Data.VersionService)
    End Sub

    ''' <summary>
    ''' [Counter] フレームに対する変換処理がすべての処理に対する最後の手順である場合に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_Counter(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(GlobalVariable._Stp.Data.Counter)
    End Sub

    ''' <summary>
    ''' [Condition] フレームに対する変換処理がすべての処理に対する最後の手順である場合に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_Condition(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(GlobalVariable._Stp.Data.Condition)
    End Sub

    ''' <summary>
    ''' [Events100WithTime] フレームに対する変換処理がすべての処理に対する最後の手順である場合に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_Events100WithTime(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(GlobalVariable._Stp.Data.Events100WithTime)
    End Sub

    ''' <summary>
    ''' [EepromImage] フレームに対する変換処理がすべての処理に対する最後の手順である場合に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_EepromImage1(ByVal sender As Object, ByVal e As EventArgs)
        ' Only EEPROM image 1 is read, and its reply is ignored unless the export command is
        ' running.
        CheckCommRead(GlobalVariable._Stp.Data.EepromImage(1))
    End Sub

    ''' <summary>
    ''' [FailureRecorder89] フレームに対する変換処理がすべての処理に対する最後の手順である場合に実行されます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReadProcCompleted_FailureRecorder89(ByVal sender As Object, ByVal e As EventArgs)
        CheckCommRead(GlobalVariable._Stp.Data.FailureRecorder89)
    End Sub

#End Region

#Region "Function [Initialize]"

    ''' <summary>
    ''' フォーム及びオブジェクト・内部処理を初期化します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()

        ' Hidden while the controls are rebuilt and repositioned; the form appears again when the
        ' caller shows it.
        Me.Hide()

        ' New command state and value storage for this opening of the form.
        _Dialog = New Stp.UI.Dialog
        _Crnt = New Values
        tipComm = New ToolTip
        tmrMsg = New System.Windows.Forms.Timer
        tspbProg = New ToolStripProgressBar
        tsslMsg = New ToolStripStatusLabel
        tsddbOpt = New ToolStripDropDownButton
        tsddbDbg = New ToolStripDropDownButton

        ' Handlers are attached to global objects that outlive the form, so EndDialogProc must
        ' detach them or the disposed form would keep receiving events.
        Me.InitializeEventHandler(True)
        Me.InitializeObject()
        Me.InitializeDataGridView()
        Me.InitializeStatusStrip()

        ' Starts from blank labels, enabled groups and a 20-row empty grid.
        ClearIndication(ProcIndex.Init)

        ' Runs after InitializeObject, which hid these items and set the normal height; service
        ' mode overrides both here.
        If GlobalVariable._IsServiceMode Then
            ' [Identification] 枠の高さです。
            gbxId.Height = Def.GbxHeight(True)
            ' [Ctrl Serial Number] の項目を表示します。
            lblItemIdCtrl.Visible = True
            lblIdCtrl.Visible = True
            ' [Detail] ボタンを表示します。
            chkVerDetail.Visible = True
        End If

        GlobalVariable._Config.Info.Initialize(GlobalVariable._Config.Info)

    End Sub

    ''' <summary>
    ''' IsAdded True adds and False removes exactly the same handler set. The two lists must stay
    ''' matched so that closing detaches everything Initialize attached.
    ''' </summary>
    Private Sub InitializeEventHandler(ByVal IsAdded As Boolean)
        If IsAdded Then
            ' コミュニケーションイベントハンドラを追加します。
            AddHandler GlobalVariable._Stp.CommActivated, AddressOf Comm_Activated
            AddHandler GlobalVariable._Stp.CommFailOccurred, AddressOf Comm_FailOccurred
            ' プロトコルイベントハンドラを追加します。
            AddHandler GlobalVariable._Stp.Data.VersionUser.ReadProcCompleted, AddressOf ReadProcCompleted_VersionUser
            AddHandler GlobalVariable._Stp.Data.VersionService.ReadProcCompleted, AddressOf ReadProcCompleted_VersionService
            AddHandler GlobalVariable._Stp.Data.Counter.ReadProcCompleted, AddressOf ReadProcCompleted_Counter
            AddHandler GlobalVariable._Stp.Data.Condition.ReadProcCompleted, AddressOf ReadProcCompleted_Condition
            AddHandler GlobalVariable._Stp.Data.Events100WithTime.ReadProcCompleted, AddressOf ReadProcCompleted_Events100WithTime
            AddHandler GlobalVariable._Stp.Data.EepromImage(1).ReadProcCompleted, AddressOf ReadProcCompleted_EepromImage1
            AddHandler GlobalVariable._Stp.Data.FailureRecorder89.ReadProcCompleted, AddressOf ReadProcCompleted_FailureRecorder89
        Else
            ' コミュニケーションイベントハンドラを削除します。
            RemoveHandler GlobalVariable._Stp.CommActivated, AddressOf Comm_Activated
            RemoveHandler GlobalVariable._Stp.CommFailOccurred, AddressOf Comm_FailOccurred
            ' プロトコルイベントハンドラを削除します。
            RemoveHandler GlobalVariable._Stp.Data.VersionUser.ReadProcCompleted, AddressOf ReadProcCompleted_VersionUser
            RemoveHandler GlobalVariable._Stp.Data.VersionService.ReadProcCompleted, AddressOf ReadProcCompleted_VersionService
            RemoveHandler GlobalVariable._Stp.Data.Counter.ReadProcCompleted, AddressOf ReadProcCompleted_Counter
            RemoveHandler GlobalVariable._Stp.Data.Condition.ReadProcCompleted, AddressOf ReadProcCompleted_Condition
            RemoveHandler GlobalVariable._Stp.Data.Events100WithTime.ReadProcCompleted, AddressOf ReadProcCompleted_Events100WithTime
            RemoveHandler GlobalVariable._Stp.Data.EepromImage(1).ReadProcCompleted, AddressOf ReadProcCompleted_EepromImage1
            RemoveHandler GlobalVariable._Stp.Data.FailureRecorder89.ReadProcCompleted, AddressOf ReadProcCompleted_FailureRecorder89
        End If
    End Sub

    Private Sub InitializeObject()

        ' フォームの枠を設定します。
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        ' Manual placement lets the saved location below take effect.
        Me.StartPosition = FormStartPosition.Manual

        ' フォームのサイズを設定します。
        Me.Size = New Size(660, 470)
        ' Esc clicks btnQuit, which closes the form even though the button sits off screen.
        Me.CancelButton = btnQuit

        ' フォントを設定します。
        Me.Font = Stp.UI.Defined.Font(9)

        ' フォームのアイコンを設定します。
        Me.Icon = frm89Main.Icon

        ' 全てのコントロールのキー入力をフォームが制御します。
        Me.KeyPreview = True

        ' フォームの最大・最小化機能を設定します。
        Me.MaximizeBox = False
        ' MaximizeBox is off; the maximized bounds are pinned to the normal size in any case.
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = True

        ' フォームのタイトルを設定します。
        Me.Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.StpInfo)

        ' フォームの表示位置を設定します。
        Me.Location = GlobalVariable._Config.Forms.Form(FormIndex.StpInfo).Location
        ' スクリーン外にある場合は、プライマリスクリーンの中央に移動します。
        If Not Stp.UI.Obj.CheckFormLocationOnScreen(Me) Then
            Me.Location = Stp.UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If

        ' フォームの透過度を設定します。
        If GlobalVariable._IsServiceMode Then
            ' Saved opacity is applied only in service mode; otherwise the form stays fully
            ' opaque.
            Me.Opacity = GlobalVariable._Config.Forms.Form(FormIndex.StpInfo).Opacity
        End If

        ' [Identification] 枠の高さです。
        gbxId.Height = Def.GbxHeight(False)

        ' [Detail] ボタンの状態及び表示を初期化します。
        With chkVerDetail
            ' Unchecked and hidden by default; Initialize shows it in service mode.
            .Checked = False
            .Visible = False
        End With

        ' ラベルを初期化します。
        Dim lblInit As New List(Of Label)({lblIdModel, lblIdPump, lblIdCtrl, lblVerSpv, lblVerDrv, lblVerAmb, lblVerPrm, _
                                  lblCntPump, lblCntCtrl, lblCntStart, lblCntDmg})
        ' Value labels get a common sunken, centred look; item caption labels are left as
        ' designed.
        For Each obj In lblInit
            obj.BackColor = Stp.UI.Defined.ColorDefaultBack
            obj.BorderStyle = BorderStyle.Fixed3D
            obj.TextAlign = ContentAlignment.MiddleCenter
        Next

        ' [Ctrl Serial Number] の項目を非表示にします。
        lblItemIdCtrl.Visible = False
        lblIdCtrl.Visible = False

        ' [History Record] の項目名を再構成します。
        lblItemHist.Text = "&History Record (Max = 100)"

        ' メッセージタイマーのインタバルを設定します。
        tmrMsg.Interval = Stp.UI.Defined.CycleMessageUpdated

        ' 終了ボタンを包含する領域をフォーム範囲外に配置します。
        With gbxQuit
            .Parent = Me
            .Location = New Point(-.Width, -.Height)
            .Text = String.Empty
        End With

        ' 終了ボタンを初期化します。
        With btnQuit
            .Parent = gbxQuit
            ' Closing is not blocked by validation of other controls, and the hidden button is
            ' skipped by Tab.
            .CausesValidation = False
            .TabStop = False
            .Text = "&Quit"
        End With

    End Sub

    Private Sub InitializeDataGridView()

        ' [History Record] 項目名です。
        Dim Header As String() = New String() {"No", "Message", "Pump [H]", "Ctrl [H]"}
        ' [History Record] 列の位置です。
        Dim RecAlign As DataGridViewContentAlignment() = New DataGridViewContentAlignment() {
            DataGridViewContentAlignment.MiddleCenter,
            DataGridViewContentAlignment.MiddleLeft,
            DataGridViewContentAlignment.MiddleRight,
            DataGridViewContentAlignment.MiddleRight
        }

        With dgvHist

            ' Layout is suspended while columns and size change, so the grid lays itself out once
            ' at ResumeLayout.
            .SuspendLayout()

            ' [History Record] 行の高さは 18 [Pixel] の固定値です。
            .RowTemplate.Height = Def.DgvHeightRaw
            ' [History Record] 列数 = [No.] + [Message] + [Pump Running] + [Ctrl Running] = 1 + 1 + 1 + 1 = 4 列
            .ColumnCount = [Enum].GetValues(GetType(HeaderIndex)).Length
            ' セルの追加・行・列数の変更をユーザーが直接変更できないようにします。
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            ' 列のヘッダー内のテキスト配置を初期化します。
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' [History Record] 列を初期化します。
            For i As Integer = 0 To .Columns.Count - 1

                With DirectCast(.Columns.Item(i), DataGridViewColumn)
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    ' RecAlign, Header and DgvWidthItem are all indexed by column, so each must
                    ' cover the four columns that HeaderIndex defines.
                    .DefaultCellStyle.Alignment = RecAlign(i)
                    .Name = Header(i)
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .Width = Def.DgvWidthItem(i)
                End With

            Next

            .Font = Stp.UI.Defined.Font(8)
            .ImeMode = ImeMode.Disable
            .MultiSelect = False
            .ReadOnly = True

            ' 行数に応じて幅を切り替えます。
            .RowCount = Def.DgvMinRowCount
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' 20 rows give 333 × 383 pixels, as computed in Def.
            .Size = New Size(Def.DgvWidthObj(.RowCount), Def.DgvHeightObj)

            .ResumeLayout()

        End With

    End Sub

    Private Sub InitializeStatusStrip()

        With tspbProg
            ' The maximum of 5 matches the five items of a full read; the export command raises it
            ' to NumStp through UpdateProgressValue.
            .Maximum = Def.NumInit
            .Minimum = 0
            .Value = 0
            ' Hidden until a command reports progress; EndCommProc hides it again.
            .Visible = False
        End With

        tsslMsg.Text = String.Empty

        ' デバッグメニューを作成します。
        With tsddbDbg
            ' Each debug item re-reads one item through BeginCommProc(Index).
            Dim tsmiDbg0 As New ToolStripMenuItem : tsmiDbg0.Text = "Update User Version"
            AddHandler tsmiDbg0.Click, AddressOf tsmiDbg0_Click
            Dim tsmiDbg1 As New ToolStripMenuItem : tsmiDbg1.Text = "Update Service Version"
            AddHandler tsmiDbg1.Click, AddressOf tsmiDbg1_Click
            Dim tsmiDbg2 As New ToolStripMenuItem : tsmiDbg2.Text = "Update Counter"
            AddHandler tsmiDbg2.Click, AddressOf tsmiDbg2_Click
            Dim tsmiDbg3 As New ToolStripMenuItem : tsmiDbg3.Text = "Update Condition"
            AddHandler tsmiDbg3.Click, AddressOf tsmiDbg3_Click
            Dim tsmiDbg4 As New ToolStripMenuItem : tsmiDbg4.Text = "Update History"
            AddHandler tsmiDbg4.Click, AddressOf tsmiDbg4_Click
            .AutoToolTip = False
            .BackColor = Stp.UI.Defined.ColorStatusStrip
            .Text = "&Debug"
            ' Hidden until Ctrl+Shift+Z toggles it in service mode.
            .Visible = False
            ' メニュー項目を消去してデバッグメニューを作成します。
            With .DropDownItems
                ' Clearing first means rebuilding the menu never leaves duplicate items.
                .Clear()
                .AddRange(New ToolStripItem() {tsmiDbg0, tsmiDbg1, tsmiDbg2, tsmiDbg3, tsmiDbg4})
            End With
            ' メニューサブ項目の背景色とアイコンを設定します。
            For i As Integer = 0 To .DropDownItems.Count - 1
                With .DropDownItems(i)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                    ' Every debug item gets the update icon.
                    .Image = My.Resources.icon_update
                End With
            Next
        End With

        ' オプションメニューを作成します。
        With tsddbOpt

            ' 更新指示のオプションメニュー項目を作成します。
            Dim tsmiOptUpdate As New ToolStripMenuItem
            With tsmiOptUpdate
                .Image = My.Resources.icon_update
                .Text = "Update"
                AddHandler .Click, AddressOf tsmiOptUpdate_Click
            End With

            ' STP ファイル出力のオプションメニュー項目を作成します。
            Dim tsmiOptExport As New ToolStripMenuItem
            With tsmiOptExport
                .Image = My.Resources.icon_file_save
                .Text = "Export STP File"
                AddHandler .Click, AddressOf tsmiOptExport_Click
            End With

            ' フォルダーを開くオプションメニュー項目を作成します。
            Dim tsmiOptFolder As New ToolStripMenuItem
            With tsmiOptFolder
                .Image = My.Resources.icon_folder
                .Text = "Folder Open"
                AddHandler .Click, AddressOf tsmiOptFolder_Click
            End With

            ' サブメニューの表記とグループ化のためのセパレータを定義します。
            .Text = "&Option"
            With .DropDownItems
                .Clear()
                ' SetObjectEnabled reaches Update and Export by position (0 and 2), so reordering
                ' this list changes which items are enabled. Folder at 3 is never disabled.
                .AddRange(New ToolStripItem() {tsmiOptUpdate, New ToolStripSeparator, tsmiOptExport, tsmiOptFolder})
            End With
            ' メニューサブ項目の背景色を設定します。
            For i As Integer = 0 To .DropDownItems.Count - 1
                With .DropDownItems(i)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                End With
            Next
        End With

        With stsInfo

            ' メッセージ表示をステータスバーの右側に表示するためのコントロールです。
            Dim tsslSpring As New ToolStripStatusLabel
            ' The spring label takes up the free width, pushing the Debug, Option and slider items
            ' to the right edge.
            tsslSpring.Spring = True
            tsslSpring.Text = String.Empty

            ' [Transparency] スライダーです。
            Dim trbOpacity As New TrackBar
            trbOpacity.Maximum = 100
            trbOpacity.Minimum = 25
            trbOpacity.Orientation = Orientation.Horizontal
            trbOpacity.TickStyle = TickStyle.None
            ' InitializeObject has already set Opacity, so the slider starts at the saved value;
            ' for example, an opacity of 0.8 gives 80.
            trbOpacity.Value = Convert.ToInt32(Me.Opacity * 100)
            trbOpacity.Width = 50
            AddHandler trbOpacity.Scroll, AddressOf trbOpacity_Scroll

            ' [Transparency] スライダーをステータスバーに配置するためのコントロールです。
            Dim tshostOpacity As New ToolStripControlHost(trbOpacity)
            tshostOpacity.ToolTipText = Stp.Defined.FormItem.ToolTipTextSlider
            ' The slider is created in every mode but is visible only in service mode.
            tshostOpacity.Visible = GlobalVariable._IsServiceMode

            ' ステータスバーを初期化します。
            .AutoSize = False
            .BackColor = Stp.UI.Defined.ColorStatusStrip
            .Font = Stp.UI.Defined.Font(8)
            .SizingGrip = False
            .ShowItemToolTips = True
            .Text = String.Empty

            ' ステータスバーの項目を設定します。
            With .Items
                .Clear()
                ' Left-to-right order on the status bar: progress, message, spring, Debug, Option,
                ' slider.
                .AddRange(New ToolStripItem() {tspbProg, tsslMsg, tsslSpring, tsddbDbg, tsddbOpt, tshostOpacity})
            End With

            ' コントロールのツールチップを表示をオフにして、背景色を設定します。
            For i As Integer = 0 To .Items.Count - 1
                With .Items(i)
                    .AutoToolTip = False
                    .BackColor = Stp.UI.Defined.ColorStatusStrip
                End With
            Next
        End With

    End Sub

    ''' <summary>
    ''' Fills _Crnt from fixed reply strings and displays them without a device. The display only
    ''' appears while _Dialog.Activated is true, because every UpdateIndication overload checks it
    ''' first.
    ''' </summary>
    Private Sub ShowSample()

        Dim TempStpData As String = String.Empty

        TempStpData = " V38395F4120312E30202020202020202001000100"
        ' False is passed exactly as in the real read paths.
        _Crnt.VerUser.SetReadReceived(TempStpData, False)

        TempStpData = " U89A10089A10089A10089A100------89A100------89A10000STP-iS2207                      "
        _Crnt.VerServ.SetReadReceived(TempStpData, False)

        TempStpData = " c0123456789012345678900010464000208C800000021"
        _Crnt.Cnt.SetReadReceived(TempStpData, False)

        TempStpData = " {5354502D695332323037202020202020202020200000000000040000000000000000"
        _Crnt.Cond.SetReadReceived(TempStpData, False)

        TempStpData = " 0000A00030C0000010464000208C80500000082320001046411000000000000000000"
        _Crnt.Hist.SetReadReceived(TempStpData, False)

        ' Nothing clears the status message and stops any blinking.
        UpdateMessage(Nothing)

        dgvHist.Enabled = True

        lblItemHist.Text = "History Record (Max = 100)"

        tsddbOpt.Text = "Option"
        ' Only Update (0) and Export (2) are touched; the separator and Folder are left as they
        ' are.
        tsddbOpt.DropDownItems(0).Enabled = True
        tsddbOpt.DropDownItems(2).Enabled = True

        tsddbDbg.Text = "Debug"
        For i As Integer = 0 To tsddbDbg.DropDownItems.Count - 1
            tsddbDbg.DropDownItems(i).Enabled = True
        Next

        With _Crnt

            UpdateIndication(.VerUser)
            UpdateIndication(.VerServ)
            UpdateIndication(.Cnt)
            UpdateIndication(.Cond)
            UpdateIndication(.Hist)

        End With

    End Sub

    ''' <summary>
    ''' ダイアログの処理を開始します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BeginDialogProc()
        ' When communication is aborted, the dialog still becomes active so later refreshes work.
        ' SetObjectEnabled(True) then leaves Update, Export and the debug items disabled, because
        ' True And Not True is False; only Detail and Folder remain usable.
        If GlobalVariable._Stp.IsAborted Then ' 通信手順の全てのコマンドが中断している場合
            _Dialog.Activated = True
            SetObjectEnabled(True)
            UpdateMessage(ShortMessage.NoCommunication, True)
        Else ' 通信手順が初期化可能である場合
            ' Otherwise the full read starts, either immediately or once the link comes up.
            BeginCommProc()
        End If
    End Sub

    ''' <summary>
    ''' フォームに割り当てられている全てのイベントハンドラを解放し、フォームを破棄します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EndDialogProc()
        ' メッセージタイマーを停止します。
        tmrMsg.Stop()
        ' フォームの閉じる間際の表示位置を記録します。
        GlobalVariable._Config.Forms.Form(FormIndex.StpInfo).SaveFormProperty(Me)
        ' 設定を保存します。
        GlobalVariable._Config.Info.SaveXml(GlobalVariable._Config.Info)
        ' 割り当てられているイベントハンドラを解除します。
        Me.InitializeEventHandler(False)
        ' フォームを破棄します。
        MyBase.Dispose()
    End Sub

#End Region

#Region "Function [Comm... Display]"

    ''' <summary>
    ''' Full read of the five items. Unlike the indexed overload, it does not give up when the link
    ''' is down; it waits for Comm_Activated.
    ''' </summary>
    Private Sub BeginCommProc()

        ' The busy cursor stays until EndCommProc restores the default.
        Me.Cursor = Cursors.AppStarting
        ' Focus moves to the off-screen Quit button, which is not disabled below, so focus never
        ' rests on a control that is about to be disabled.
        btnQuit.Focus()

        SetObjectEnabled(False)
        UpdateMessage(Nothing)
        ' Clears all values, including tooltips, and restores the 20-row grid before new replies
        ' arrive.
        ClearIndication(ProcIndex.Init)

        Stp.UI.Obj.UpdateProgressValue(tspbProg, 0, -1, True)

        ' When the link is up, all five reads are queued at once. When it is down, only the
        ' NowLinking message is shown, and Comm_Activated calls this method again once connected.
        If GlobalVariable._Stp.IsActivated Then ' 通信が接続されている場合

            _Dialog.Activated = True
            UpdateMessage(ShortMessage.NowLoading)
            ' True is passed through PrepareComm as IsInterrupted for each Enqueue call. A False
            ' result means that nothing further will arrive, so the command is ended as failed.
            If Not PrepareComm(ProcIndex.Init, True) Then EndCommProc(False)

        Else ' 通信が接続されていない場合

            UpdateMessage(ShortMessage.NowLinking)
            _Dialog.Activated = True
            Return

        End If

    End Sub

    Private Sub BeginCommProc(ByVal Index As ProcIndex)

        ' Single-item and export commands need an established, non-aborted link; otherwise the
        ' click does nothing.
        If GlobalVariable._Stp.IsAborted OrElse Not GlobalVariable._Stp.IsActivated Then Exit Sub

        Me.Cursor = Cursors.AppStarting
        btnQuit.Focus()

        SetObjectEnabled(False)

        ' Only the export command uses a long progress range: one step per StpData line, NumStp in
        ' total.
        If Index = ProcIndex.Stp Then

            Dim NumFailRec As Integer = GlobalVariable._Stp.Data.FailureRecorder89.FailureRecord.Length
            Stp.UI.Obj.UpdateProgressValue(tspbProg, 0, Def.NumStp(NumFailRec), True)
            UpdateMessage(ShortMessage.NowLoading)

        Else

            UpdateMessage(Nothing)

        End If

        ' Clears only what the chosen command will replace; for Stp that is everything, as for the
        ' full read.
        ClearIndication(Index)
        ' Retry counts failed replies for the whole command, not per item, so every item shares
        ' one retry budget.
        _Crnt.Retry = 0

        ' ProcIndex must be set before anything is enqueued, because CheckCommRead drops replies
        ' for any other command.
        _Dialog.ProcIndex = Index

        If Not PrepareComm(Index) Then EndCommProc(False)

    End Sub

    ''' <summary>
    ''' Returns False when a read cannot be queued; callers then end the command as failed. Init and
    ''' Stp recurse into the single-item cases in a fixed order.
    ''' </summary>
    Private Function PrepareComm(ByVal Index As ProcIndex, _
                                 Optional ByVal IsInterrupted As Boolean = False) As Boolean

        Select Case Index
            Case ProcIndex.Init

                ' The parameterless BeginCommProc does not set ProcIndex, so the full read sets it
                ' here.
                _Dialog.ProcIndex = Index
                _Crnt.Initialize()
                ' The full read never requests EEPROM or failure records, so these flags are
                ' marked done up front and only the five items remain outstanding.
                _Crnt.Initialized(ValueIndex.Eep) = True
                _Crnt.Initialized(ValueIndex.RecList) = True
                _Crnt.Initialized(ValueIndex.RecData) = True
                If Not PrepareComm(ProcIndex.ReadVerUser, IsInterrupted) Then Return False
                If Not PrepareComm(ProcIndex.ReadVerServ, IsInterrupted) Then Return False
                If Not PrepareComm(ProcIndex.ReadCnt, IsInterrupted) Then Return False
                If Not PrepareComm(ProcIndex.ReadCond, IsInterrupted) Then Return False
                If Not PrepareComm(ProcIndex.ReadHist, IsInterrupted) Then Return False

            Case ProcIndex.Stp

                ' The export command starts from empty values and file lines, so every flag is
                ' cleared; ProcCount becomes the EEPROM block counter.
                _Crnt.Initialize()
                _Dialog.ProcCount = 0
                If Not PrepareComm(ProcIndex.ReadVerUser, IsInterrupted) Then Return False
                If Not PrepareComm(ProcIndex.ReadVerServ, IsInterrupted) Then Return False
                If Not PrepareComm(ProcIndex.ReadCnt, IsInterrupted) Then Return False
                If Not PrepareComm(ProcIndex.ReadCond, IsInterrupted) Then Return False
                If Not PrepareComm(ProcIndex.ReadHist, IsInterrupted) Then Return False
                ' Only block 0 is queued here; CheckCommRead(EepromImage) chains each following
                ' block.
                If Not PrepareComm(ProcIndex.ReadEep, IsInterrupted) Then Return False
                ' Only the list block is queued here; its reply handler then requests the data
                ' block.
                If Not PrepareComm(ProcIndex.ReadRecList, IsInterrupted) Then Return False

            Case ProcIndex.ReadVerUser

                ' The flag is cleared before the busy check, so a reply from a read already in
                ' progress is still accepted for this command instead of a second request being
                ' queued.
                _Crnt.Initialized(ValueIndex.VerUser) = False
                If GlobalVariable._Stp.Data.VersionUser.IsReadProcessing Then Return True
                ' Busy is marked before enqueuing, so a repeated request while this one is pending
                ' takes the early return above.
                GlobalVariable._Stp.Data.VersionUser.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadVersionUser, IsInterrupted)

            Case ProcIndex.ReadVerServ

                _Crnt.Initialized(ValueIndex.VerServ) = False
                If GlobalVariable._Stp.Data.VersionService.IsReadProcessing Then Return True
                GlobalVariable._Stp.Data.VersionService.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadVersionService, IsInterrupted)

            Case ProcIndex.ReadCnt

                _Crnt.Initialized(ValueIndex.Cnt) = False
                If GlobalVariable._Stp.Data.Counter.IsReadProcessing Then Return True
                GlobalVariable._Stp.Data.Counter.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadCounter, IsInterrupted)

            Case ProcIndex.ReadCond

                _Crnt.Initialized(ValueIndex.Cond) = False
                If GlobalVariable._Stp.Data.Condition.IsReadProcessing Then Return True
                GlobalVariable._Stp.Data.Condition.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadCondition, IsInterrupted)

            Case ProcIndex.ReadHist

                _Crnt.Initialized(ValueIndex.Hist) = False
                If GlobalVariable._Stp.Data.Events100WithTime.IsReadProcessing Then Return True
                GlobalVariable._Stp.Data.Events100WithTime.IsReadProcessing = True
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadEvents100WithTime, IsInterrupted)

            Case ProcIndex.ReadEep

                ' Eeprom は取得時間がかかるため、取得処理が既に進行中である間は待機します。
                Do While GlobalVariable._Stp.Data.EepromImage(1).IsReadProcessing
                    If Not _Dialog.Wait(10) Then Return False
                Loop
                GlobalVariable._Stp.Data.EepromImage(1).IsReadProcessing = True
                ' Each block starts one block size after the previous one: block 0 at address 0,
                ' block n at n × MaxSizeBytes.
                Dim Address As Integer = _Dialog.ProcCount * N9.BaseEeprom.MaxSizeBytes
                With GlobalVariable._Stp.Data.EepromImage(1)
                    .SetReadParamSize(N9.BaseEeprom.MaxSizeCode)
                    .SetReadParamAddress(Convert.ToUInt32(Address)) ' [Byte]
                End With
                ' EEPROM reads are always enqueued with True, whatever IsInterrupted the caller
                ' passed.
                GlobalVariable._Stp.Enqueue(ProcessIndex.ReadEepromImage1, True)

            Case ProcIndex.ReadRecList

                _Crnt.Initialized(ValueIndex.RecList) = False
                ' Both failure-recorder cases share one helper, which decides from the Initialized
                ' flags, not from the index, which block to request.
                If Not PrepareCommFailureRecorder(IsInterrupted) Then Return False

            Case ProcIndex.ReadRecData

                _Crnt.Initialized(ValueIndex.RecData) = False
                If Not PrepareCommFailureRecorder(IsInterrupted) Then Return False

            Case Else

                ' Any other index, such as None, cannot be queued and reports a protocol message.
                UpdateMessage(ShortMessage.InvalidProtocol)
                Return False

        End Select

        Return True

    End Function

    Private Function PrepareCommFailureRecorder(Optional ByVal IsInterrupted As Boolean = False) As Boolean
        ' Nothing is left to request once every flag is done, and that counts as success.
        If _Crnt.Completed Then Return True
        ' If a failure-recorder read is still busy, the method waits only once and then proceeds
        ' regardless.
        If GlobalVariable._Stp.Data.FailureRecorder89.IsReadProcessing Then
            If Not _Dialog.Wait(10) Then Return False
        End If
        ' The list block is always requested before the data block. When both are already done the
        ' helper returns False, which the callers treat as a failed command.
        Select Case True
            Case Not _Crnt.Initialized(ValueIndex.RecList)
                _Crnt.RecBlkIndex = ValueIndex.RecList
                With GlobalVariable._Stp.Data.FailureRecorder89
                    .IsReadProcessing = True
                    .SetReadParamList()
                End With
            Case Not _Crnt.Initialized(ValueIndex.RecData)
                _Crnt.RecBlkIndex = ValueIndex.RecData
                ' The data block number restarts at 0 for every request.
                _Crnt.RecDataIndex = 0
                With GlobalVariable._Stp.Data.FailureRecorder89
                    .IsReadProcessing = True
                    .SetReadParamBlockNo(_Crnt.RecDataIndex)
                End With
            Case Else : Return False
        End Select
        GlobalVariable._Stp.Enqueue(ProcessIndex.ReadFailureRecorder89, IsInterrupted)
        Return True
    End Function

    Private Sub EndCommProc(ByVal IsCompleted As Boolean)

        ' After the form starts closing, completion and failure are both ignored.
        If Not _Dialog.Activated Then Exit Sub
        If IsCompleted Then

            Select Case _Dialog.ProcIndex

                Case ProcIndex.Init

                    UpdateMessage(ShortMessage.Done)
                    ' Done stays visible for WaitCommCompleted. If that wait returns False the
                    ' method stops there, leaving controls disabled and ProcIndex unchanged.
                    If Not _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) Then Exit Sub

                    tspbProg.Visible = False
                    UpdateMessage(Nothing)

                    ' Each group is drawn only if its reply arrived; a NAK still counts as arrived
                    ' and is shown as disabled labels.
                    If _Crnt.Initialized(ValueIndex.VerUser) Then UpdateIndication(_Crnt.VerUser)
                    If _Crnt.Initialized(ValueIndex.VerServ) Then UpdateIndication(_Crnt.VerServ)
                    If _Crnt.Initialized(ValueIndex.Cnt) Then UpdateIndication(_Crnt.Cnt)
                    If _Crnt.Initialized(ValueIndex.Cond) Then UpdateIndication(_Crnt.Cond)
                    If _Crnt.Initialized(ValueIndex.Hist) Then UpdateIndication(_Crnt.Hist)

                Case ProcIndex.Stp

                    UpdateMessage(ShortMessage.Done)
                    If Not _Dialog.Wait(Stp.UI.Defined.WaitCommCompleted) Then Exit Sub

                    tspbProg.Visible = False
                    UpdateMessage(Nothing)
                    If _Crnt.Initialized(ValueIndex.VerUser) Then UpdateIndication(_Crnt.VerUser)
                    If _Crnt.Initialized(ValueIndex.VerServ) Then UpdateIndication(_Crnt.VerServ)
                    If _Crnt.Initialized(ValueIndex.Cnt) Then UpdateIndication(_Crnt.Cnt)
                    If _Crnt.Initialized(ValueIndex.Cond) Then UpdateIndication(_Crnt.Cond)
                    If _Crnt.Initialized(ValueIndex.Hist) Then UpdateIndication(_Crnt.Hist)
                    ' The export command additionally offers to save the collected lines once the
                    ' display is updated.
                    SaveStpFile()

                ' Either version read refreshes both, because the service version writes into the
                ' same labels when Detail is checked.
                Case ProcIndex.ReadVerUser, ProcIndex.ReadVerServ : UpdateIndication(_Crnt.VerUser) : UpdateIndication(_Crnt.VerServ)
                Case ProcIndex.ReadCnt : UpdateIndication(_Crnt.Cnt)
                Case ProcIndex.ReadCond : UpdateIndication(_Crnt.Cond)
                Case ProcIndex.ReadHist : UpdateIndication(_Crnt.Hist)

            End Select

            ' Resetting ProcIndex makes any late reply for this command fall outside the accepted
            ' set in CheckCommRead.
            _Dialog.ProcIndex = ProcIndex.None
            SetObjectEnabled(True)
            Me.Cursor = Cursors.Default

        Else ' 通信が中断された場合 ( IsCompleted = False )

            tspbProg.Visible = False
            ' The failure text comes from _Dialog.Message, set by the caller just before, and
            ' blinks until a normal message replaces it.
            UpdateMessage(_Dialog.Message, True)
            _Dialog.ProcIndex = ProcIndex.None
            SetObjectEnabled(True)
            Me.Cursor = Cursors.Default

        End If

    End Sub

#End Region

#Region "Function [Comm... Read]"

    ''' <summary>
    ''' Handles the user-version reply. The same pattern recurs in every overload below: gate on the
    ''' active command, retry ordinary failures, treat a NAK as a finished but unavailable item,
    ''' then store the reply and test for completion.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As VersionUser)

        If Not _Dialog.Activated Then Exit Sub
        ' A reply is accepted only for the full read, the export, or the matching single read; any
        ' other command ignores it.
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _
           _Dialog.ProcIndex <> ProcIndex.Stp AndAlso _
           _Dialog.ProcIndex <> ProcIndex.ReadVerUser Then Exit Sub
        ' Once the item is stored, duplicate or late replies are dropped.
        If _Crnt.Initialized(ValueIndex.VerUser) Then Exit Sub
        If Not Comm.IsReadSucceeded Then

            ' Under an abort the reply is dropped silently; the abort path reports it instead.
            If GlobalVariable._Stp.IsAborted Then Exit Sub

            ' The flag is set on every failed reply: True for a NAK and False for other failures.
            ' UpdateIndication later blanks and disables the labels when it is True.
            _Crnt.Unavailable(ValueIndex.VerUser) = Comm.IsNakResponse
            ' A NAK is not retried; control falls through to the storage block below. That block
            ' marks the item done without copying the reply into StpData, so the command can still
            ' complete.
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(ValueIndex.VerUser) Then _Dialog.ShownOnce = True : _Dialog.Message = ShortMessage.InvalidOperation : EndCommProc(False) : Exit Sub

            Else

                If _Crnt.Initialized(ValueIndex.VerUser) Then _Dialog.Message = ShortMessage.CommunicationFailure : EndCommProc(False) : Exit Sub

                ' A non-NAK failure uses one retry from the shared counter and re-queues the same
                ' read, then exits to wait for the next reply.
                _Crnt.Retry += 1
                If Not _Crnt.IsRetryFailed Then

                    If Not PrepareComm(ProcIndex.ReadVerUser) Then

                        _Dialog.Message = ShortMessage.InvalidProtocol : EndCommProc(False) : Exit Sub

                    End If

                    Exit Sub

                Else

                    ' Once the retry limit is reached, the whole command ends as failed.
                    _Dialog.Message = ShortMessage.InitializationFailure : EndCommProc(False) : Exit Sub

                End If

            End If

        End If

        ' During the full read or export, each item advances the progress bar. The command ends
        ' only when the last outstanding item arrives, in whatever order replies come.
        If _Dialog.ProcIndex = ProcIndex.Init OrElse _
           _Dialog.ProcIndex = ProcIndex.Stp Then

            If Not _Crnt.Initialized(ValueIndex.VerUser) Then

                Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                _Crnt.Initialized(ValueIndex.VerUser) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.VerUser.SetReadReceived(Comm.ReadReceived, False)
                    ' Slot 0 of the .stp lines holds the raw user-version reply.
                    _Crnt.StpData(0) = Comm.ReadReceived
                End If

                If _Crnt.Completed Then EndCommProc(True)

            End If

        Else

            ' A single-item read finishes with this one reply. The reply is parsed even after a
            ' NAK, but Unavailable makes the display blank.
            _Crnt.Initialized(ValueIndex.VerUser) = True
            _Crnt.VerUser.SetReadReceived(Comm.ReadReceived, False)
            EndCommProc(True)

        End If

    End Sub

    ''' <summary>
    ''' Handles the service-version reply in the same way as the user version, but fills StpData
    ''' slot 1.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As VersionService)

        If Not _Dialog.Activated Then Exit Sub
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _
           _Dialog.ProcIndex <> ProcIndex.Stp AndAlso _
           _Dialog.ProcIndex <> ProcIndex.ReadVerServ Then Exit Sub
        If _Crnt.Initialized(ValueIndex.VerServ) Then Exit Sub
        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then Exit Sub

            ' A NAK here disables Prm, and also Spv/Drv/Amb when Detail is checked, through
            ' SetObjectEnabled(VerServ).
            _Crnt.Unavailable(ValueIndex.VerServ) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(ValueIndex.VerServ) Then _Dialog.ShownOnce = True : _Dialog.Message = ShortMessage.InvalidOperation : EndCommProc(False) : Exit Sub

            Else

                If _Crnt.Initialized(ValueIndex.VerServ) Then _Dialog.Message = ShortMessage.CommunicationFailure : EndCommProc(False) : Exit Sub

                ' Shares the command's retry counter with every other item.
                _Crnt.Retry += 1
                If Not _Crnt.IsRetryFailed Then

                    If Not PrepareComm(ProcIndex.ReadVerServ) Then

                        _Dialog.Message = ShortMessage.InvalidProtocol : EndCommProc(False) : Exit Sub

                    End If

                    Exit Sub

                Else

                    _Dialog.Message = ShortMessage.InitializationFailure : EndCommProc(False) : Exit Sub

                End If

            End If

        End If

        If _Dialog.ProcIndex = ProcIndex.Init OrElse _
           _Dialog.ProcIndex = ProcIndex.Stp Then

            If Not _Crnt.Initialized(ValueIndex.VerServ) Then

                Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                _Crnt.Initialized(ValueIndex.VerServ) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.VerServ.SetReadReceived(Comm.ReadReceived, False)
                    ' Slot 1 of the .stp lines holds the raw service-version reply.
                    _Crnt.StpData(1) = Comm.ReadReceived
                End If

                If _Crnt.Completed Then EndCommProc(True)

            End If

        Else

            _Crnt.Initialized(ValueIndex.VerServ) = True
            _Crnt.VerServ.SetReadReceived(Comm.ReadReceived, False)
            EndCommProc(True)

        End If

    End Sub

    ''' <summary>
    ''' Handles the counter reply (serial numbers, running hours, start count); it fills StpData
    ''' slot 2.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Counter)

        If Not _Dialog.Activated Then Exit Sub
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _
           _Dialog.ProcIndex <> ProcIndex.Stp AndAlso _
           _Dialog.ProcIndex <> ProcIndex.ReadCnt Then Exit Sub
        If _Crnt.Initialized(ValueIndex.Cnt) Then Exit Sub
        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then Exit Sub

            ' A NAK later disables the serial-number and counter labels through
            ' SetObjectEnabled(Cnt).
            _Crnt.Unavailable(ValueIndex.Cnt) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(ValueIndex.Cnt) Then _Dialog.ShownOnce = True : _Dialog.Message = ShortMessage.InvalidOperation : EndCommProc(False) : Exit Sub

            Else

                If _Crnt.Initialized(ValueIndex.Cnt) Then _Dialog.Message = ShortMessage.CommunicationFailure : EndCommProc(False) : Exit Sub

                ' A retry re-queues only the counter read; the other items are unaffected.
                _Crnt.Retry += 1
                If Not _Crnt.IsRetryFailed Then

                    If Not PrepareComm(ProcIndex.ReadCnt) Then

                        _Dialog.Message = ShortMessage.InvalidProtocol : EndCommProc(False) : Exit Sub

                    End If

                    Exit Sub

                Else

                    _Dialog.Message = ShortMessage.InitializationFailure : EndCommProc(False) : Exit Sub

                End If

            End If

        End If

        If _Dialog.ProcIndex = ProcIndex.Init OrElse _
           _Dialog.ProcIndex = ProcIndex.Stp Then

            If Not _Crnt.Initialized(ValueIndex.Cnt) Then

                Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                _Crnt.Initialized(ValueIndex.Cnt) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.Cnt.SetReadReceived(Comm.ReadReceived, False)
                    ' Slot 2 of the .stp lines holds the raw counter reply.
                    _Crnt.StpData(2) = Comm.ReadReceived
                End If

                If _Crnt.Completed Then EndCommProc(True)

            End If

        Else

            _Crnt.Initialized(ValueIndex.Cnt) = True
            _Crnt.Cnt.SetReadReceived(Comm.ReadReceived, False)
            EndCommProc(True)

        End If

    End Sub

    ''' <summary>
    ''' Handles the condition reply (pump model, damage count); it fills StpData slot 3.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Condition)

        If Not _Dialog.Activated Then Exit Sub
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _
           _Dialog.ProcIndex <> ProcIndex.Stp AndAlso _
           _Dialog.ProcIndex <> ProcIndex.ReadCond Then Exit Sub
        If _Crnt.Initialized(ValueIndex.Cond) Then Exit Sub
        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then Exit Sub

            ' A NAK later disables the model and damage labels through SetObjectEnabled(Cond).
            _Crnt.Unavailable(ValueIndex.Cond) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(ValueIndex.Cond) Then _Dialog.ShownOnce = True : _Dialog.Message = ShortMessage.InvalidOperation : EndCommProc(False) : Exit Sub

            Else

                If _Crnt.Initialized(ValueIndex.Cond) Then _Dialog.Message = ShortMessage.CommunicationFailure : EndCommProc(False) : Exit Sub

                ' As with the other items, the shared Retry value decides when IsRetryFailed ends
                ' the command.
                _Crnt.Retry += 1
                If Not _Crnt.IsRetryFailed Then

                    If Not PrepareComm(ProcIndex.ReadCond) Then

                        _Dialog.Message = ShortMessage.InvalidProtocol : EndCommProc(False) : Exit Sub

                    End If

                    Exit Sub

                Else

                    _Dialog.Message = ShortMessage.InitializationFailure : EndCommProc(False) : Exit Sub

                End If

            End If

        End If

        If _Dialog.ProcIndex = ProcIndex.Init OrElse _
           _Dialog.ProcIndex = ProcIndex.Stp Then

            If Not _Crnt.Initialized(ValueIndex.Cond) Then

                Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                _Crnt.Initialized(ValueIndex.Cond) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.Cond.SetReadReceived(Comm.ReadReceived, False)
                    ' Slot 3 of the .stp lines holds the raw condition reply.
                    _Crnt.StpData(3) = Comm.ReadReceived
                End If

                If _Crnt.Completed Then EndCommProc(True)

            End If

        Else

            _Crnt.Initialized(ValueIndex.Cond) = True
            _Crnt.Cond.SetReadReceived(Comm.ReadReceived, False)
            EndCommProc(True)

        End If

    End Sub

    ''' <summary>
    ''' Handles the event-history reply shown in the grid; it fills StpData slot 4.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As Protocol.N0.Events100WithTime)

        If Not _Dialog.Activated Then Exit Sub
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _
           _Dialog.ProcIndex <> ProcIndex.Stp AndAlso _
           _Dialog.ProcIndex <> ProcIndex.ReadHist Then Exit Sub
        If _Crnt.Initialized(ValueIndex.Hist) Then Exit Sub
        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then Exit Sub

            ' A NAK later disables the grid and its caption through SetObjectEnabled(Hist).
            _Crnt.Unavailable(ValueIndex.Hist) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(ValueIndex.Hist) Then _Dialog.ShownOnce = True : _Dialog.Message = ShortMessage.InvalidOperation : EndCommProc(False) : Exit Sub

            Else

                If _Crnt.Initialized(ValueIndex.Hist) Then _Dialog.Message = ShortMessage.CommunicationFailure : EndCommProc(False) : Exit Sub

                ' A retry re-queues only the history read.
                _Crnt.Retry += 1
                If Not _Crnt.IsRetryFailed Then

                    If Not PrepareComm(ProcIndex.ReadHist) Then

                        _Dialog.Message = ShortMessage.InvalidProtocol : EndCommProc(False) : Exit Sub

                    End If

                    Exit Sub

                Else

                    _Dialog.Message = ShortMessage.InitializationFailure : EndCommProc(False) : Exit Sub

                End If

            End If

        End If

        If _Dialog.ProcIndex = ProcIndex.Init OrElse _
           _Dialog.ProcIndex = ProcIndex.Stp Then

            If Not _Crnt.Initialized(ValueIndex.Hist) Then

                Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
                _Crnt.Initialized(ValueIndex.Hist) = True
                If Not Comm.IsNakResponse Then
                    _Crnt.Hist.SetReadReceived(Comm.ReadReceived, False)
                    ' Slot 4 of the .stp lines holds the raw history reply.
                    _Crnt.StpData(4) = Comm.ReadReceived
                End If

                If _Crnt.Completed Then EndCommProc(True)

            End If

        Else

            _Crnt.Initialized(ValueIndex.Hist) = True
            _Crnt.Hist.SetReadReceived(Comm.ReadReceived, False)
            EndCommProc(True)

        End If

    End Sub

    ''' <summary>
    ''' EEPROM replies are accepted only during the export command, the only command that requests
    ''' them.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As N9.EepromImage)

        If Not _Dialog.Activated Then Exit Sub
        If _Dialog.ProcIndex <> ProcIndex.Stp Then Exit Sub
        If _Crnt.Initialized(ValueIndex.Eep) Then Exit Sub
        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then Exit Sub

            ' A NAK is not retried; it falls through and the reply is still stored and counted as
            ' a block below.
            _Crnt.Unavailable(ValueIndex.Eep) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(ValueIndex.Eep) Then _Dialog.ShownOnce = True : _Dialog.Message = ShortMessage.InvalidOperation : EndCommProc(False) : Exit Sub

            Else

                If _Crnt.Initialized(ValueIndex.Eep) Then _Dialog.Message = ShortMessage.CommunicationFailure : EndCommProc(False) : Exit Sub

                ' A retry re-reads the current block: ProcCount has not advanced yet, so
                ' PrepareComm computes the same address.
                _Crnt.Retry += 1
                If Not _Crnt.IsRetryFailed Then

                    If Not PrepareComm(ProcIndex.ReadEep) Then

                        _Dialog.Message = ShortMessage.InvalidProtocol : EndCommProc(False) : Exit Sub

                    End If

                    Exit Sub

                Else

                    _Dialog.Message = ShortMessage.InitializationFailure : EndCommProc(False) : Exit Sub

                End If

            End If

        End If

        Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
        ' The slot is 7 plus the block counter: block 0 goes to slot 7 and block 31 to slot 38.
        _Crnt.StpData(ValueIndex.Eep + _Dialog.ProcCount) = Comm.ReadReceived
        ' Blocks 0 to 30 chain to the next block. After block 31, the 32nd, EEPROM is marked done
        ' and completion is tested.
        If _Dialog.ProcCount < Def.NumEep - 1 Then

            _Dialog.ProcCount += 1
            If Not PrepareComm(ProcIndex.ReadEep) Then EndCommProc(False)
            Exit Sub

        Else

            _Crnt.Initialized(ValueIndex.Eep) = True
            If _Crnt.Completed Then EndCommProc(True)

        End If

    End Sub

    ''' <summary>
    ''' The failure-recorder reply carries either the record list or record data; RecBlkIndex says
    ''' which block was requested.
    ''' </summary>
    Private Sub CheckCommRead(ByVal Comm As FailureRecorder89)

        If Not _Dialog.Activated Then Exit Sub
        ' Replies are ignored while the dialog is paused.
        If _Dialog.Paused Then Exit Sub
        If _Dialog.ProcIndex <> ProcIndex.Init AndAlso _
           _Dialog.ProcIndex <> ProcIndex.Stp Then Exit Sub
        ' Once both blocks are stored, further replies are ignored.
        If _Crnt.Initialized(ValueIndex.RecList) AndAlso _
           _Crnt.Initialized(ValueIndex.RecData) Then Exit Sub
        If Not Comm.IsReadSucceeded Then

            If GlobalVariable._Stp.IsAborted Then Exit Sub

            ' The NAK flag is recorded against whichever block was requested.
            _Crnt.Unavailable(_Crnt.RecBlkIndex) = Comm.IsNakResponse
            If Comm.IsNakResponse Then

                If _Crnt.Initialized(_Crnt.RecBlkIndex) Then _Dialog.ShownOnce = True : _Dialog.Message = ShortMessage.InvalidOperation : EndCommProc(False) : Exit Sub

            Else

                If _Crnt.Initialized(_Crnt.RecBlkIndex) Then _Dialog.Message = ShortMessage.CommunicationFailure : EndCommProc(False) : Exit Sub

                _Crnt.Retry += 1
                If Not _Crnt.IsRetryFailed Then

                    ' A retry re-requests through the helper, which again picks the first block
                    ' still outstanding.
                    PrepareCommFailureRecorder(True)
                    Exit Sub

                Else

                    _Dialog.Message = ShortMessage.InitializationFailure : EndCommProc(False) : Exit Sub

                End If

            End If

        End If

        Stp.UI.Obj.UpdateProgressValue(tspbProg, -1, -1, True)
        ' Both a good reply and a NAK reach this point, and the block is then marked available and
        ' done.
        _Crnt.Unavailable(_Crnt.RecBlkIndex) = False
        _Crnt.Initialized(_Crnt.RecBlkIndex) = True
        If _Crnt.RecBlkIndex = ValueIndex.RecList Then

            ' Slot 5 holds the list. Because RecList is now done, the helper will pick the data
            ' block for the follow-up request.
            _Crnt.StpData(ValueIndex.RecList) = Comm.ReadReceived

            ' 続いて失敗履歴データを取得します。
            If Not PrepareComm(ProcIndex.ReadRecData) Then EndCommProc(False) : Exit Sub

        Else

            ' Slot 6 holds the record data.
            _Crnt.StpData(ValueIndex.RecData) = Comm.ReadReceived

        End If
        If _Crnt.Completed Then EndCommProc(True)

    End Sub

#End Region

#Region "Function [Comm... State]"

    ''' <summary>
    ''' 全てのコントロールを使用可能または使用不能にします。
    ''' </summary>
    ''' <param name="Enabled"></param>
    ''' <remarks></remarks>
    Private Sub SetObjectEnabled(ByVal Enabled As Boolean)

        ' And evaluates both operands. Update, Export and the debug items need both a True
        ' argument and a non-aborted link, while Detail follows the argument alone and Folder is
        ' never touched.
        Dim Enable As Boolean = Enabled And _
                                Not GlobalVariable._Stp.IsAborted

        chkVerDetail.Enabled = Enabled
        tsddbOpt.DropDownItems(0).Enabled = Enable
        tsddbOpt.DropDownItems(2).Enabled = Enable
        For i As Integer = 0 To tsddbDbg.DropDownItems.Count - 1
            tsddbDbg.DropDownItems(i).Enabled = Enable
        Next

    End Sub

    ''' <summary>
    ''' 値に対応したコントロールを使用可能または使用不能にします。
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <param name="Enabled"></param>
    ''' <remarks></remarks>
    Private Sub SetObjectEnabled(ByVal Index As ValueIndex, _
                                 ByVal Enabled As Boolean)

        Select Case Index

            Case ValueIndex.VerUser

                ' With Detail checked, the Spv/Drv/Amb labels show service-version content, so
                ' only the VerServ case may enable or disable them.
                If chkVerDetail.Checked Then Exit Sub
                lblItemVerSpv.Enabled = Enabled
                lblVerSpv.Enabled = Enabled
                lblItemVerDrv.Enabled = Enabled
                lblVerDrv.Enabled = Enabled
                lblItemVerAmb.Enabled = Enabled
                lblVerAmb.Enabled = Enabled

            Case ValueIndex.VerServ

                ' The VerServ case takes over Spv/Drv/Amb only in detail view; Prm always belongs
                ' to it.
                If chkVerDetail.Checked Then

                    lblItemVerSpv.Enabled = Enabled
                    lblVerSpv.Enabled = Enabled
                    lblItemVerDrv.Enabled = Enabled
                    lblVerDrv.Enabled = Enabled
                    lblItemVerAmb.Enabled = Enabled
                    lblVerAmb.Enabled = Enabled

                End If
                lblItemVerPrm.Enabled = Enabled
                lblVerPrm.Enabled = Enabled

            Case ValueIndex.Cnt

                ' The counter group includes both serial-number rows, because the counter reply
                ' supplies them.
                lblItemIdPump.Enabled = Enabled
                lblIdPump.Enabled = Enabled
                lblItemIdCtrl.Enabled = Enabled
                lblIdCtrl.Enabled = Enabled
                lblItemCntPump.Enabled = Enabled
                lblCntPump.Enabled = Enabled
                lblItemCntCtrl.Enabled = Enabled
                lblCntCtrl.Enabled = Enabled
                lblItemCntStart.Enabled = Enabled
                lblCntStart.Enabled = Enabled

            Case ValueIndex.Cond

                ' The condition group includes the model name, because the condition reply
                ' supplies it.
                lblItemIdModel.Enabled = Enabled
                lblIdModel.Enabled = Enabled
                lblItemCntDmg.Enabled = Enabled
                lblCntDmg.Enabled = Enabled

            Case ValueIndex.Hist

                lblItemHist.Enabled = Enabled
                dgvHist.Enabled = Enabled

        End Select

    End Sub

#End Region

#Region "Function [Comm... Message]"

    ''' <summary>
    ''' 手順の通信状態を表示します。
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="IsFailed"></param>
    ''' <remarks></remarks>
    Private Sub UpdateMessage(ByVal Value As String, _
                              Optional ByVal IsFailed As Boolean = False)

        ' A normal message stops any blinking and uses a transparent background. A failure message
        ' gets the failure colour and starts the timer, so it blinks until replaced; passing
        ' Nothing clears the text.
        If Not IsFailed Then
            tmrMsg.Stop()
            With tsslMsg
                .BackColor = Color.Transparent
                .Text = Value
                .Visible = True
            End With
        Else
            With tsslMsg
                .BackColor = Stp.UI.Defined.ColorFailureMessage
                .Text = Value
                .Visible = True
            End With
            tmrMsg.Start()
        End If

    End Sub

    ''' <summary>
    ''' イベントの発生中、通信状態を点滅します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateMessage()
        ' Each tick flips visibility. With ShownOnce set, the first tick hides the message and
        ' stops the timer, so a NAK message disappears after one interval.
        If Not _Dialog.Activated Then Exit Sub
        tsslMsg.Visible = Not tsslMsg.Visible
        If _Dialog.ShownOnce Then _Dialog.ShownOnce = False : tmrMsg.Stop()
    End Sub

#End Region

#Region "Function [Comm... Clear]"

    ''' <summary>
    ''' Clears only what the given command will redraw. Indexes not listed, such as None, ReadEep or
    ''' the failure-record reads, change nothing.
    ''' </summary>
    Private Sub ClearIndication(ByVal Index As ProcIndex)
        Select Case Index
            ' Full and export commands re-enable every group, blank all labels, restore a 20-row
            ' empty grid 333 pixels wide, and remove all tooltips.
            Case ProcIndex.Init, ProcIndex.Stp
                SetObjectEnabled(ValueIndex.VerUser, True)
                SetObjectEnabled(ValueIndex.VerServ, True)
                SetObjectEnabled(ValueIndex.Cnt, True)
                SetObjectEnabled(ValueIndex.Cond, True)
                SetObjectEnabled(ValueIndex.Hist, True)
                lblIdModel.Text = String.Empty
                lblIdPump.Text = String.Empty
                lblIdCtrl.Text = String.Empty
                lblVerSpv.Text = String.Empty
                lblVerDrv.Text = String.Empty
                lblVerAmb.Text = String.Empty
                lblVerPrm.Text = String.Empty
                lblCntPump.Text = String.Empty
                lblCntCtrl.Text = String.Empty
                lblCntStart.Text = String.Empty
                lblCntDmg.Text = String.Empty
                With dgvHist
                    .Rows.Clear()
                    .RowCount = Def.DgvMinRowCount
                    .Width = Def.DgvWidthObj(.RowCount)
                    .ClearSelection()
                End With
                tipComm.RemoveAll()
                Return
            ' User-version tooltips are left in place; only the three label texts are blanked.
            Case ProcIndex.ReadVerUser
                SetObjectEnabled(ValueIndex.VerUser, True)
                lblVerSpv.Text = String.Empty
                lblVerDrv.Text = String.Empty
                lblVerAmb.Text = String.Empty
                Return
            ' The Spv/Drv/Amb labels are cleared too, because in detail view they show
            ' service-version text and carry its tooltips.
            Case ProcIndex.ReadVerServ
                SetObjectEnabled(ValueIndex.VerServ, True)
                lblVerSpv.Text = String.Empty
                lblVerDrv.Text = String.Empty
                lblVerAmb.Text = String.Empty
                lblVerPrm.Text = String.Empty
                tipComm.SetToolTip(lblVerSpv, String.Empty)
                tipComm.SetToolTip(lblVerDrv, String.Empty)
                tipComm.SetToolTip(lblVerAmb, String.Empty)
                tipComm.SetToolTip(lblVerPrm, String.Empty)
                Return
            Case ProcIndex.ReadCnt
                SetObjectEnabled(ValueIndex.Cnt, True)
                lblCntPump.Text = String.Empty
                lblCntCtrl.Text = String.Empty
                lblCntStart.Text = String.Empty
                tipComm.SetToolTip(lblCntPump, String.Empty)
                tipComm.SetToolTip(lblCntCtrl, String.Empty)
                tipComm.SetToolTip(lblCntStart, String.Empty)
                Return
            Case ProcIndex.ReadCond
                SetObjectEnabled(ValueIndex.Cond, True)
                lblIdModel.Text = String.Empty
                lblCntDmg.Text = String.Empty
                tipComm.SetToolTip(lblIdModel, String.Empty)
                tipComm.SetToolTip(lblCntDmg, String.Empty)
                Return
            ' The grid returns to 20 blank rows and a width of 333 pixels until the history reply
            ' redraws it.
            Case ProcIndex.ReadHist
                SetObjectEnabled(ValueIndex.Hist, True)
                With dgvHist
                    .Rows.Clear()
                    .RowCount = Def.DgvMinRowCount
                    .Width = Def.DgvWidthObj(.RowCount)
                    .ClearSelection()
                End With
                Return
        End Select
    End Sub

#End Region

#Region "Function [Comm... Update]"

    Private Sub UpdateIndication(ByVal Value As VersionUser)

        If Not _Dialog.Activated Then Exit Sub
        ' An unavailable (NAKed) item blanks its labels and disables them; otherwise it re-enables
        ' them before filling.
        If _Crnt.Unavailable(ValueIndex.VerUser) Then

            lblVerSpv.Text = String.Empty
            lblVerDrv.Text = String.Empty
            lblVerAmb.Text = String.Empty
            SetObjectEnabled(ValueIndex.VerUser, False)

            Exit Sub

        Else

            SetObjectEnabled(ValueIndex.VerUser, True)

        End If

        ' In detail view these labels belong to the service version, so nothing is written here.
        If Not chkVerDetail.Checked Then
            With Value
                lblVerSpv.Text = .Supervisor.Ascii.Trim
                ' An empty driver or AMB string leaves the label blank instead of formatting a
                ' version.
                If String.IsNullOrEmpty(.MotorDriver.Strings) Then
                    lblVerDrv.Text = String.Empty
                Else
                    lblVerDrv.Text = .MotorDriver.Version(False)
                End If
                If String.IsNullOrEmpty(.AmbControl.Strings) Then
                    lblVerAmb.Text = String.Empty
                Else
                    lblVerAmb.Text = .AmbControl.Version(False)
                End If
            End With
        End If

    End Sub

    Private Sub UpdateIndication(ByVal Value As VersionService)

        If Not _Dialog.Activated Then Exit Sub
        ' When unavailable, only Prm is blanked here; SetObjectEnabled disables Spv/Drv/Amb as
        ' well when Detail is checked.
        If _Crnt.Unavailable(ValueIndex.VerServ) Then

            lblVerPrm.Text = String.Empty
            SetObjectEnabled(ValueIndex.VerServ, False)
            Exit Sub

        Else

            SetObjectEnabled(ValueIndex.VerServ, True)

        End If

        If Not chkVerDetail.Checked Then
            Dim VerPrm As String = Value.AmbParameter.Version
            If String.IsNullOrEmpty(VerPrm) Then
                lblVerPrm.Text = Nothing
            Else
                ' The label shows the characters at positions 3 and 4 joined by a dot; for
                ' example, "abc12" gives "1.2". Any non-empty string shorter than five characters
                ' makes Substring throw.
                lblVerPrm.Text = String.Format("{0}.{1}", VerPrm.Substring(3, 1), VerPrm.Substring(4, 1))
            End If
            ' In service mode the prefixed versions appear as tooltips on all four labels.
            If GlobalVariable._IsServiceMode Then
                With Value
                    tipComm.SetToolTip(lblVerSpv, .Supervisor.VersionWithPrefix)
                    tipComm.SetToolTip(lblVerDrv, .MotorDriver.VersionWithPrefix)
                    tipComm.SetToolTip(lblVerAmb, .AmbControl.VersionWithPrefix)
                    tipComm.SetToolTip(lblVerPrm, .AmbParameter.VersionWithPrefix)
                End With
            End If
        Else
            ' Detail view writes the prefixed versions straight into the labels, replacing what
            ' the user version wrote.
            With Value
                lblVerSpv.Text = .Supervisor.VersionWithPrefix
                lblVerDrv.Text = .MotorDriver.VersionWithPrefix
                lblVerAmb.Text = .AmbControl.VersionWithPrefix
                lblVerPrm.Text = .AmbParameter.VersionWithPrefix
            End With
        End If

    End Sub

    Private Sub UpdateIndication(ByVal Value As Counter)
        If Not _Dialog.Activated Then Exit Sub

        ' For a NAK the labels are only disabled; their text was already blanked by
        ' ClearIndication.
        If _Crnt.Unavailable(ValueIndex.Cnt) Then
            SetObjectEnabled(ValueIndex.Cnt, False)
            Exit Sub
        End If

        With Value
            lblIdPump.Text = .PumpSerialNumber.Strings.Trim
            lblIdCtrl.Text = .CtrlSerialNumber.Strings.Trim
            lblCntPump.Text = .PumpRunning.Hour(True).ToString
            lblCntCtrl.Text = .CtrlRunning.Hour(True).ToString
            lblCntStart.Text = .StartCount.Unsigned.ToString
            With .PumpSerialNumber
                If GlobalVariable._IsServiceMode Then
                    tipComm.SetToolTip(lblIdPump, .Info)
                End If
            End With
            With .CtrlSerialNumber
                If GlobalVariable._IsServiceMode Then
                    tipComm.SetToolTip(lblIdCtrl, .Info)
                End If
            End With
            With .PumpRunning
                ' Outside service mode the tooltip has two lines, minutes and then DayHourMin; for
                ' example, Min = 125 gives "125 min" on the first line. Service mode shows Info
                ' instead.
                If Not GlobalVariable._IsServiceMode Then
                    Dim ToolTip As New StringBuilder
                    ToolTip.AppendLine(String.Format("{0} min", .Min.ToString))
                    ToolTip.AppendLine(.DayHourMin)
                    tipComm.SetToolTip(lblCntPump, ToolTip.ToString)
                Else
                    tipComm.SetToolTip(lblCntPump, .Info)
                End If
            End With
            With .CtrlRunning
                If Not GlobalVariable._IsServiceMode Then
                    Dim ToolTip As New StringBuilder
                    ToolTip.AppendLine(String.Format("{0} min", .Min.ToString))
                    ToolTip.AppendLine(.DayHourMin)
                    tipComm.SetToolTip(lblCntCtrl, ToolTip.ToString)
                Else
                    tipComm.SetToolTip(lblCntCtrl, .Info)
                End If
            End With
            With .StartCount
                If GlobalVariable._IsServiceMode Then
                    ' The start-count tooltip appears only in service mode.
                    tipComm.SetToolTip(lblCntStart, .InfoUnsigned(True, True, False, False, False))
                End If
            End With
        End With

    End Sub

    Private Sub UpdateIndication(ByVal Value As Condition)

        If Not _Dialog.Activated Then Exit Sub
        ' A NAK disables the model and damage labels and leaves their text as ClearIndication set
        ' it.
        If _Crnt.Unavailable(ValueIndex.Cond) Then

            SetObjectEnabled(ValueIndex.Cond, False)
            Exit Sub

        Else

            With Value
                lblIdModel.Text = .PumpModel.Ascii.Trim
                lblCntDmg.Text = .DamageCount.Unsigned.ToString
                With .PumpModel
                    If GlobalVariable._IsServiceMode Then
                        tipComm.SetToolTip(lblIdModel, .Info)
                    End If
                End With
                With .DamageCount
                    If GlobalVariable._IsServiceMode Then
                        ' The damage-count tooltip uses the same InfoUnsigned arguments as the
                        ' start count.
                        tipComm.SetToolTip(lblCntDmg, .InfoUnsigned(True, True, False, False, False))
                    End If
                End With
            End With
        End If

    End Sub

    Private Sub UpdateIndication(ByVal Value As Protocol.N0.Events100WithTime)

        If Not _Dialog.Activated Then Exit Sub
        If _Crnt.Unavailable(ValueIndex.Hist) Then

            SetObjectEnabled(ValueIndex.Hist, False)

        Else

            ' The number of events comes from the reply itself, and the grid rows are sized from
            ' it.
            Dim Num As Integer = Value.Num.Int32
            ' In Visual Basic the bound is the upper index, so these arrays hold five entries for
            ' four columns; only indexes 0 to 3 are used.
            Dim NewValue As String() = New String(dgvHist.Columns.Count) {}
            Dim NewToolTip As String() = New String(dgvHist.Columns.Count) {}

            With dgvHist
                .Rows.Clear()
                ' At least 20 rows are kept. Num = 7 gives 20 rows and a width of 333; Num = 35
                ' gives 35 rows and a width of 350.
                .RowCount = If(Num < Def.DgvMinRowCount, Def.DgvMinRowCount, Num)
                .Width = Def.DgvWidthObj(.RowCount)
                .ClearSelection()
            End With

            For i As Integer = 0 To Num - 1
                With Value.Events(i)
                    ' The row number is two-digit zero-padded; the first event shows as "01".
                    NewValue(HeaderIndex.No) = (i + 1).ToString("00")
                    NewValue(HeaderIndex.Msg) = Stp.Defined.Failure.Decode(.Code.Unsigned, 20)
                    NewValue(HeaderIndex.Pump) = .TimeInfo.PumpRunning.Hour(True).ToString
                    NewValue(HeaderIndex.Ctrl) = .TimeInfo.CtrlRunning.Hour(True).ToString
                    ' The No column never has a tooltip, and outside service mode the Message
                    ' column's entry stays Nothing.
                    NewToolTip(HeaderIndex.No) = String.Empty
                    With .Code
                        If GlobalVariable._IsServiceMode Then
                            NewToolTip(HeaderIndex.Msg) = .InfoUnsigned(True, True, False, False, False)
                        End If
                    End With
                    ' Running-hour tooltips follow the same two-line format as the counter labels
                    ' outside service mode.
                    With .TimeInfo.PumpRunning
                        If Not GlobalVariable._IsServiceMode Then
                            Dim ToolTip As New StringBuilder
                            ToolTip.AppendLine(String.Format("{0} min", .Min.ToString))
                            ToolTip.AppendLine(String.Format("{0}", .DayHourMin))
                            NewToolTip(HeaderIndex.Pump) = ToolTip.ToString
                        Else
                            NewToolTip(HeaderIndex.Pump) = .Info
                        End If
                    End With
                    With .TimeInfo.CtrlRunning
                        If Not GlobalVariable._IsServiceMode Then
                            Dim ToolTip As New StringBuilder
                            ToolTip.AppendLine(String.Format("{0} min", .Min.ToString))
                            ToolTip.AppendLine(String.Format("{0}", .DayHourMin))
                            NewToolTip(HeaderIndex.Ctrl) = ToolTip.ToString
                        Else
                            NewToolTip(HeaderIndex.Ctrl) = .Info
                        End If
                    End With
                End With
                With dgvHist
                    For j As Integer = 0 To .Columns.Count - 1
                        ' Item takes the column first and then the row, so cell (j, i) is column j
                        ' of event row i.
                        With .Item(j, i)
                            .Value = NewValue(j)
                            .ToolTipText = NewToolTip(j)
                        End With
                    Next
                End With
            Next

        End If

    End Sub

#End Region

    ''' <summary>
    ''' 取得した情報を保存先を選択して [.stp] ファイルに保存します。
    ''' </summary>
    ''' <returns>保存を完了する場合は True、完了しない場合は False を返します。</returns>
    ''' <remarks></remarks>
    Private Function SaveStpFile() As Boolean

        ' デフォルトの [.stp] ファイル名を定義します。
        Dim ModelText As String = _Crnt.Cond.PumpModel.Ascii.Trim
        ' The default name combines model, serial number and a normalized timestamp; for example,
        ' model M1 and serial S2 give "M1_S2_<timestamp>.stp". Both parts come from the replies
        ' just read.
        Dim SerialNumberText As String = _Crnt.Cnt.PumpSerialNumber.Strings.Trim
        Dim NowText As String = Stp.Defined.Misc.NormalizedDateTime(Date.Now, False, "", "")
        Dim DefaultFileName As String = String.Format("{0}_{1}_{2}.stp", ModelText, SerialNumberText, NowText)
        ' デフォルトパスファイル名を作成します。
        Dim PathFileName As String = System.IO.Path.Combine(GlobalVariable._Config.Info.PathStp, DefaultFileName)

        ' 保存先を選択します。
        If Not Storage.Dialog.SelectSaveFile(PathFileName, Storage.DialogFilter.StpAll, True) Then

            Return False

        Else

            ' Remembers the file for Folder Open and the folder for the next default path;
            ' EndDialogProc persists the folder.
            _Crnt.StpPath = PathFileName
            GlobalVariable._Config.Info.PathStp = System.IO.Path.GetDirectoryName(PathFileName)

        End If

        Dim tempBuilder As New StringBuilder
        ' The file starts with quoted model and serial lines, then one quoted line per StpData
        ' slot in slot order; empty slots become "".
        tempBuilder.AppendLine(String.Format("""Model: {0}""", ModelText))
        tempBuilder.AppendLine(String.Format("""S/N: {0}""", SerialNumberText))
        For i As Integer = 0 To _Crnt.StpData.Length - 1
            tempBuilder.AppendLine(String.Format("""{0}""", _Crnt.StpData(i)))
        Next
        Dim tempError As String = String.Empty
        ' A write failure shows the returned error text as a blinking message.
        If Not Stp.Storage.File.WriteNew(PathFileName, tempBuilder.ToString, tempError) Then
            UpdateMessage(tempError, True)
            Return False
        End If

        Return True

    End Function

End Class

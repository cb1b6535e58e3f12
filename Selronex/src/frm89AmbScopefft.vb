' Declares the fields, constructor and disposal of a Windows Forms window that picks one of four
' FFT variants (FrqRes, Mr, Ctrl, Amp) by radio button and reads parameters from numeric and combo
' controls. Besides those controls, it holds Boolean progress flags, paired test box and scope
' configuration strings for each variant, packet and plot buffers, and lists that group related
' controls. Work can run on the bgwStw background worker, while the tmrWait and tmrMsg timers act
' on the UI thread. The constructor only runs InitializeComponent, and Dispose releases the
' designer component container before the base form.
Imports Selronex.Stp
Imports Selronex.Stp.UI
Imports Selronex.Stp.Utility
Imports Selronex.Stp.Neptune
Imports Selronex.Stp.Defined
Imports Selronex.Stp.GeneralDefine
Imports System.ComponentModel
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm89AmbScopefft
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this partial class bind to these controls'
    ''' events. Reassigning one of these fields moves its handlers to the new instance.
    ''' </summary>
    Friend WithEvents lblItemFrAxis As System.Windows.Forms.Label
    Friend WithEvents lblItemFrFrqRes As System.Windows.Forms.Label
    Friend WithEvents lblFrFrqRes As System.Windows.Forms.Label
    Friend WithEvents lblFrFqrRange As System.Windows.Forms.Label
    Friend WithEvents lblItemFrFrqMax As System.Windows.Forms.Label
    Friend WithEvents nudFrPeriod As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboFrPkt As System.Windows.Forms.ComboBox
    Friend WithEvents cboFrAxis As System.Windows.Forms.ComboBox
    Friend WithEvents nudFrGain As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblItemFrGain As System.Windows.Forms.Label
    ''' <summary>
    ''' Each FFT variant has its own radio button. Mr and Ctrl also have their own group box holding
    ''' an axis combo, a gain spinner and a cycle or frequency spinner. Amp has only a gain spinner.
    ''' </summary>
    Friend WithEvents rbtFftFrqRes As System.Windows.Forms.RadioButton
    Friend WithEvents gbxFftMr As System.Windows.Forms.GroupBox
    Friend WithEvents cboMrAxis As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Label1 to Label7 keep their designer default names. Their role comes only from their text
    ''' and position as set up in InitializeComponent.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbtFftMr As System.Windows.Forms.RadioButton
    Friend WithEvents nudMrCycle As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudMrGain As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gbxFftCtrl As System.Windows.Forms.GroupBox
    Friend WithEvents nudClFrq As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudClGain As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboClAxis As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents rbtFftCtrl As System.Windows.Forms.RadioButton
    Friend WithEvents nudAmpGain As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rbtFftAmp As System.Windows.Forms.RadioButton

    '##########################################################################################
    '## UI操作の結果として返されるイベント変数
    '##########################################################################################
    Private _Dialog As Global.Selronex.Stp.UI.Dialog                                   ' チェック終了時の選択内容


    '##########################################################################################
    '## STW用
    '##########################################################################################
    Private _StwInfo As String                                          ' MotionInfoクラスのXmlレスポンス

    '##########################################################################################
    '## 状態判定
    '##########################################################################################
    Private _IsWaitProc As Boolean                                      ' 待機処理中
    ''' <summary>
    ''' All flags start as False. They are plain fields with no locking, so reads and writes from
    ''' bgwStw's DoWork thread are not synchronized with the UI thread.
    ''' </summary>
    Private _IsReadProc As Boolean                                      ' データ取り込み中
    Private _IsTestBoxStop As Boolean                                   ' シーケンサ停止中
    Private _IsScopeStop As Boolean                                     ' スコープ停止中
    Private _IsWaitMr As Boolean                                        ' MR待機中

    '##########################################################################################
    '## パラメータインデックス
    '##########################################################################################
    Private _FftTypeIndex As frm89AmbScopefft.FftTypeIndex
    ''' <summary>
    ''' _FftTypeIndex and _PlotIndex use types nested in this class. _WinTypeIndex uses a shared
    ''' type from Selronex.Stp.Defined.
    ''' </summary>
    Private _PlotIndex As frm89AmbScopefft.PlotIndex

    ''' <summary>
    ''' As an uninitialized field, this holds the default value of its type until something assigns
    ''' it.
    ''' </summary>
    Private _WinTypeIndex As Global.Selronex.Stp.Defined.FftWindowIndex      ' FFT

    '##########################################################################################
    '## パラメータ
    '##########################################################################################
    '--- test crnt -------------------------------------------------
    Private _TestCrntConf As String

    '--- test box --------------------------------------------------
    Private _TestBoxConf As String

    '--- スコープ --------------------------------------------------
    Private _ScopeConf As String

    '--- test box (周波数特性) -------------------------------------
    Private _TestBoxConfFr As String

    '--- スコープ（周波数特性) -------------------------------------
    Private _ScopeConfFr As String

    '--- test box (MR) -------------------------------------
    Private _TestBoxConfMr As String

    '--- スコープ (MR) -------------------------------------
    Private _ScopeConfMr As String

    '--- test box (CL) -------------------------------------
    Private _TestBoxConfCl As String

    '--- スコープ (CL) -------------------------------------
    Private _ScopeConfCl As String

    '--- test crnt(Amp) -------------------------------------------------
    Private _TestCrntAmp As String

    '--- test box (AMP) -------------------------------------------------
    Private _TestBoxConfAmp As String

    '--- test scope (AMP) -------------------------------------------------
    Private _ScopeConfAmp As String

    '##########################################################################################
    '## データ
    '##########################################################################################
    Private _PktData As System.Text.StringBuilder                       ' パケット格納用スペース
    ''' <summary>
    ''' Both counters start at zero and have no bounds checks here. Any range limit depends on the
    ''' code that reads them.
    ''' </summary>
    Private _PktCnt As Integer                                          ' パケットカウンタ
    Private _PktIndex As Integer                                        ' パケット指定用
    Private _ScopeData As String                                        ' Xmlレスポンス
    ''' <summary>
    ''' These array fields are Nothing until they are dimensioned. After a ReDim, each slot is still
    ''' Nothing until a List is created for it. Code that indexes them must allocate both levels
    ''' first.
    ''' </summary>
    Private _Recv() As List(Of Short)                                   ' 受信データ
    Private _Plot() As List(Of Double)                                  ' プロットデータ
    ''' <summary>
    ''' One cursor position per slot. It is meant to line up with the _hsbCur scroll bars, but its
    ''' length is not tied to that list's count here.
    ''' </summary>
    Private _CursorIndex() As Integer                                   ' カーソル位置
    Private _DebugData() As String
    ''' <summary>
    ''' Start and end mouse states are stored as whole MouseEventArgs objects. Both are Nothing
    ''' until the first mouse event stores them.
    ''' </summary>
    Private sPos As MouseEventArgs
    Private ePos As MouseEventArgs

    '' 関連するコントロールを管理しやすいように、リストにしておく
    Private _picPlot As List(Of System.Windows.Forms.PictureBox)        ' プロット用ピクチャーボックス
    ''' <summary>
    ''' These lists group per-channel controls so they can be handled by index instead of by name.
    ''' _lblDivY and _lblOfs are arrays of lists, which gives a second index level.
    ''' </summary>
    Private _pnlCh As List(Of System.Windows.Forms.Panel)               ' チャンネル用パネル
    Private _rbtPlot As List(Of System.Windows.Forms.RadioButton)       ' チャンネル選択ラジオボタン
    Private _rbtFft As List(Of System.Windows.Forms.RadioButton)        ' FFTタイプ選択ラジオボタン
    Private _hsbCur As List(Of System.Windows.Forms.HScrollBar)         ' カーソルスクロールバー
    Private _lblDivY() As List(Of System.Windows.Forms.Label)           ' Y軸分割表示ラベル
    Private _lblOfs() As List(Of System.Windows.Forms.Label)            ' Y軸オフセット表示ラベル
    Private _lblMeas As List(Of System.Windows.Forms.Label)             ' 測定値表示ラベル

    '##########################################################################################
    '## 処理毎のバックグラウンドワーカー
    '##########################################################################################
    Private WithEvents bgwStw As System.ComponentModel.BackgroundWorker

    '##########################################################################################
    '## 時間関連
    '##########################################################################################
    Private WithEvents tmrWait As System.Windows.Forms.Timer            ' 待機処理用タイマ（バックグラウンドでは、UIにアクセスできないので）
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can touch controls
    ''' directly. bgwStw's DoWork runs on a thread-pool thread and cannot.
    ''' </summary>
    Private WithEvents tmrMsg As System.Windows.Forms.Timer             ' メッセージ表示用

    '##########################################################################################
    '## UI操作とUI表示
    '##########################################################################################
    Private WithEvents tspbProg As System.Windows.Forms.ToolStripProgressBar   ' 進捗表示
    ''' <summary>
    ''' tsslSt is an array with no size given here. It must be dimensioned and filled before any
    ''' index is used.
    ''' </summary>
    Private tsslSt() As System.Windows.Forms.ToolStripStatusLabel       ' 測定中の計測値表示
    Private tsslMsg As System.Windows.Forms.ToolStripStatusLabel        ' メッセージエリア
    Private tsslStw As System.Windows.Forms.ToolStripStatusLabel        ' ステージ位置表示
    ''' <summary>
    ''' Only tspbProg and tsddbOpt among the status strip items are declared WithEvents, so only
    ''' these two can have Handles-bound handlers.
    ''' </summary>
    Private WithEvents tsddbOpt As System.Windows.Forms.ToolStripDropDownButton

    ''' <summary>
    ''' Construction only builds the designer layout. All state fields above start at their type
    ''' defaults: Nothing, False or zero.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone. components is Nothing when the designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call releases the form's window handle and child controls whether disposing
            ' is True or False.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

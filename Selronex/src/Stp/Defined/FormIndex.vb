Option Explicit On 

Namespace Stp.Defined


    '/****************************************************************************/
    '/*   各フォームのインデックスを定義                                         */
    '/****************************************************************************/
    Public Enum FormIndex
        ''' <summary>
        ''' Members take implicit values from 0 in declaration order, so PcConfig is 0 and Camera is
        ''' 31. Inserting or reordering a member shifts every later index, which is why new entries
        ''' go after the last one.
        ''' </summary>
        PcConfig                        ' PC  Configration
        Logging                         ' ロギング
        Password                        ' Password
        Message                         ' エラー内容
        About                           ' バージョン情報
        Firmware                        ' PGDRVマネージャー 
        Main                            ' メインフォーム
        StpInfo                         ' STP情報
        UserOption                      ' User機能選択
        MeasUser                        ' 測定結果表示
        MeasServ                        ' Service用測定結果表示
        Autotest                        ' オートテスト
        MessageList                     ' PGDRVマネージャー エラーメッセージリスト
        AmbMonitor                      ' AMB_モニタ
        AmbControl                      ' AMB_制御
        AmbTestBox                      ' AMB_テストボックス
        AmbScopeOsc                     ' AMB_スコープ
        AmbScopeFft                     ' AMB_FFT
        AmbMemory                       ' AMB_メモリ
        AmbHandle                       ' AMB_ポータルベクトル解析
        MtrDrvMonitor                   ' MTRDRV_モニタ
        MtrDrvControl                   ' MTRDRV_制御
        MtrDrvMemory                    ' MTRDRV_メモリ
        MtrDrvChart                     ' MTRDRV_チャート
        Eeprom                          ' エラーメッセージ編集
        Sequence                        ' シーケンス表示     
        Diagnostic                      ' 診断ウィンドウ
        Inspection                      ' 検査ウィンドウ
        Protocol                        ' プロトコルメニュー
        DebugValue                      ' 仮想通信 値受渡し用データ
        DebugParam                      ' 仮想通信 パラメータ管理
        Camera                          ' カメラフォーム
        '----------------------
        ' 最後に定義追加
    End Enum


End Namespace

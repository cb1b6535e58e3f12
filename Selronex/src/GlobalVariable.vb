' Keeps application-wide state in public module fields and provides two setup routines that fill
' them. InitializeApplicationMode sets the Administrator and Service mode flags from AppInfo
' checks. InitializeGlobalVariable creates the STP layer, configuration and log objects. It then
' initialises motor driver polling memory, link and form configuration, and finally the
' communication timeout. Its steps are ordered: each object is created before it is used, and the
' timeout comes last because it reads the link baud rate loaded just before.
Option Explicit On 

Imports Selronex.Stp
Imports Selronex.Stp.Config
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Log
Imports Selronex.Stp.Protocol.Application
Imports Selronex.Stp.Protocol.Transmission
Imports Selronex.Stp.SharedMemory

Public Module GlobalVariable

    '/****************************************************************************/
    '/*  グローバル変数定義                                                      */
    '/****************************************************************************/

    '********  VB.NET側で使用する変数  ********
    Public _IsServiceMode As Boolean         ' Serviceモードフラグ
    ''' <summary>
    ''' When this is true, InitializeApplicationMode also forces _IsServiceMode to true, so
    ''' Administrator mode implies Service mode.
    ''' </summary>
    Public _IsAdminMode As Boolean           ' Administratorモードフラグ

    '********  インスタンス化したもの  ********
    Public _Stp As Protocol.Application.Layer ' STP Layer
    ''' <summary>
    ''' These three fields stay Nothing until InitializeGlobalVariable runs, so reaching members
    ''' through them before then raises a NullReferenceException.
    ''' </summary>
    Public _Config As Config.Collection      ' Configクラス
    Public _Log As Log.Collection            ' Logマネージャ

    '/****************************************************************************/
    '/*  アプリケーションの動作モードを設定                                      */
    '/****************************************************************************/
    Public Sub InitializeApplicationMode()

        ' Administratorモードかを判定
        _IsAdminMode = Stp.Defined.AppInfo.ConfirmAdministratorModeAvailable()

        If (_IsAdminMode) Then          ' Administratorとして実行した

            _IsServiceMode = True       ' Serviceモードを設定

        Else

            ' The Service mode availability check is made only when not running as Administrator,
            ' and an Administrator run skips it entirely.
            _IsServiceMode = Stp.Defined.AppInfo.ConfirmServiceModeAvailable()
        End If

    End Sub


    '/****************************************************************************/
    '/*  グローバル変数のインスタンス化及び初期化                                */
    '/****************************************************************************/
    Public Sub InitializeGlobalVariable()

        '================================================================================================
        '      各Classのインスタンスを生成
        '================================================================================================
        _Stp = New Protocol.Application.Layer   ' STP Layer
        _Config = New Config.Collection     ' コンフィグ設定
        _Log = New Log.Collection           ' ロギング

        '================================================================================================
        '      モータドライバポーリング情報の初期化
        '================================================================================================
        _Stp.Data.MemMtrDrvPolling.Initialize(SharedMemory.Address.MtrPolling)

        '================================================================================================
        ' リンクに関するコンフィグデータの初期化
        '================================================================================================
        _Config.Link.Initialize(_Config.Link, Nothing)                          ' リンク設定の初期化
        ' This works on the link settings initialised on the previous line, so it must stay after
        ' that Initialize call.
        _Config.Link.AdjustUserModeConfig(_Config.Link)                         ' Userモードのときコンフィグ値構成を調節

        '================================================================================================
        ' フォームに関するコンフィグデータの初期化
        '================================================================================================
        _Config.Forms.Initialize(_Config.Forms, Nothing)                        ' フォーム設定の初期化
        '================================================================================================
        ' 通信タイムアウトの初期設定
        '================================================================================================
        With _Stp.TransSettings

            ' TimeoutComm is derived from the user-set timeout and the link baud rate, so this
            ' step must follow the link configuration initialisation above.
            .TimeoutComm = Timeout.Adjustment(.UserCommTimeout, _Config.Link.BaudRate)

        End With

    End Sub

End Module

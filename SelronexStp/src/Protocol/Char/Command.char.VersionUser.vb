' Parses the "V" command reply into a 32-character supervisor version text and two user version
' items, one for the motor driver and one for AMB control, read back to back after the command
' echo. Two computed properties format parts of those strings. AmbParam builds a module name and
' two hex-digit version numbers from the AMB control string, and ControlUnitID returns the first
' two characters of the supervisor text. Clear rebuilds all three items, and Initialize, which
' shadows the base method, resets base state before calling it.
Option Strict On
Namespace Protocol.Char

    ''' <summary>
    ''' コマンド"VersionUser"
    ''' </summary>
    Public Class VersionUser

        Inherits Protocol.Base.Frame

        ''' <summary>
        ''' 電文長
        ''' </summary>
        Private Const _LEN_SPV As Integer = 32
        Private Const _LEN_READ As Integer = 40

        ''' <summary>
        ''' フィールド
        ''' </summary>
        Private _Spv As Item.AsciiItem
        Private _Mtr As UserVersionItem
        Private _Amb As UserVersionItem

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            MyBase.InitializeCommand("V")
            Me.InitializeReadParamNum(0)
            Me.InitializeWriteParamNum(0)
            Me.Clear()

        End Sub

        ''' <summary>
        ''' Loader + Supervisor ユーザーバージョン (ASCII)
        ''' </summary>
        Public ReadOnly Property Supervisor() As Item.AsciiItem
            Get
                Return _Spv
            End Get
        End Property

        ''' <summary>
        ''' モータドライバユーザーバージョン (ASCII)
        ''' </summary>
        Public ReadOnly Property MotorDriver() As UserVersionItem
            Get
                Return _Mtr
            End Get
        End Property

        ''' <summary>
        ''' Amb Controlユーザーバージョン (ASCII)
        ''' </summary>
        Public ReadOnly Property AmbControl() As UserVersionItem
            Get
                Return _Amb
            End Get
        End Property


        ''' <summary>
        ''' Amb Control parameter (ASCII)
        ''' </summary>
        Public ReadOnly Property AmbParam() As String
            Get

                ' Null or empty text is returned unchanged. Any other text needs at least four
                ' characters, since the characters at indices 2 and 3 are read.
                Dim str As String = _Amb.Strings
                If String.IsNullOrEmpty(str) Then Return str

                Dim moduleName As String = str.Substring(0, 2)
                Dim mainVer1 As Byte = 0 'Module version number Value from 0 to 99
                Dim mainVer2 As Byte = 0 ' Module Revision 99H - 9EH

                If Not String.IsNullOrEmpty(str) Then
                    ' Each of those characters is parsed as a single hex digit, and a failed parse
                    ' leaves 0. Text starting "DP1A" gives "DP 1.10", and text starting "DPxx"
                    ' gives "DP 0.0".
                    Byte.TryParse(str.Substring(2, 1), System.Globalization.NumberStyles.HexNumber, Nothing, mainVer1)
                    Byte.TryParse(str.Substring(3, 1), System.Globalization.NumberStyles.HexNumber, Nothing, mainVer2)
                End If

                Return String.Format("{0} {1}.{2}", moduleName, mainVer1, mainVer2)

            End Get
        End Property

        Public ReadOnly Property ControlUnitID() As String
            Get

                ' Substring throws if the supervisor text is shorter than two characters.
                Return _Spv.Ascii.Substring(0, 2)

            End Get
        End Property


        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Shadows Sub Initialize()

            'BASE
            MyBase.Initialize()

            'フィールド
            Me.Clear()

        End Sub

        ''' <summary>
        ''' フィールド初期化
        ''' </summary>
        Private Sub Clear()

            _Spv = New Item.AsciiItem(_LEN_SPV, " "c)
            ' The labels "MD " and "DP " are fixed here, with a trailing space, and are not taken
            ' from the reply.
            _Mtr = New UserVersionItem("MD ")
            _Amb = New UserVersionItem("DP ")

        End Sub

        ''' <summary>
        ''' 応答解析
        ''' </summary>
        ''' <param name="Value">応答データ</param>
        ''' <returns>すべてのデータを取得できた場合TRUE</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            '通信データ
            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            'IF
            If String.IsNullOrEmpty(Value) Then Return False

            'NAK
            If Value.StartsWith(Protocol.Base.CharCode.Nak) Then
                _IsNakRes = True
                Return False
            End If

            'データ
            Dim offset As Integer = Me.WriteCommand.Length

            ' Requires the echo plus 40 data characters; the supervisor text alone uses 32 of
            ' them.
            If Value.Length < offset + _LEN_READ Then Return False
            If Not Value.StartsWith(Me.StartWithReadCheck) Then Return False

            'データ部
            _CommData(0) = Value.Substring(offset)

            ' Fields are read in order: 32 characters of supervisor text, then the motor driver
            ' item and the AMB control item, each UserVersionItem.Length wide.
            _Spv.Set(Value.Substring(offset, _LEN_SPV))
            offset += _LEN_SPV

            'モータドライバユーザーバージョン (ASCII)
            _Mtr.Set(Value.Substring(offset, UserVersionItem.Length))
            offset += UserVersionItem.Length

            'Amb Controlユーザーバージョン (ASCII)
            _Amb.Set(Value.Substring(offset, UserVersionItem.Length))
            offset += UserVersionItem.Length

            ' No item is reset on failure, so a False return leaves the previous values in place.
            Return True

        End Function

    End Class

End Namespace

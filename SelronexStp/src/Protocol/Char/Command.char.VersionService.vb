' Parses the "U" command reply into version strings for eight firmware modules, a hardware
' DIP-switch byte, a pump type text and an optional trailing block. After validating the reply,
' SetReadReceived walks it from just after the command echo in a fixed order, advancing by each
' item's own width. It reads the 40-character tail only when the data part is long enough. Clear
' builds each version item with a two-letter label, and Initialize (which shadows the base method)
' resets base state and then calls Clear. Unlike the other items, the tail is not overwritten when
' a reply lacks it.
Option Strict On
Namespace Protocol.Char

    ''' <summary>
    ''' コマンド"VersionService"
    ''' </summary>
    Public Class VersionService

        Inherits Protocol.Base.Frame

        ''' <summary>
        ''' 電文長
        ''' </summary>
        Private Const _LEN_TYPE As Integer = 32
        ''' <summary>
        ''' Minimum data-part length after the command echo, also exposed as ReadLength. It does not
        ''' include the optional tail.
        ''' </summary>
        Private Const _LEN_READ As Integer = 82
        ''' <summary>
        ''' Optional tail, read only when the data part holds all of it after _LEN_READ.
        ''' </summary>
        Private Const _PTYPE_LENP049 As Integer = 40

        ''' <summary>
        ''' フィールド
        ''' </summary>
        Private _Ld As ServiceVersionItem
        Private _Ap As ServiceVersionItem
        Private _Af As ServiceVersionItem
        Private _Dp As ServiceVersionItem
        Private _Pp As ServiceVersionItem
        Private _Mp As ServiceVersionItem
        Private _Mf As ServiceVersionItem
        Private _Md As ServiceVersionItem
        Private _Dsw As Selronex.Stp.Item.Int08Item
        Private _Type As Selronex.Stp.Item.AsciiItem
        Private _Remaining As Selronex.Stp.Item.AsciiItem

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            MyBase.InitializeCommand("U")
            Me.InitializeReadParamNum(0)
            Me.InitializeWriteParamNum(0)
            Me.Clear()

        End Sub

        ''' <summary>
        ''' 読込データの数
        ''' </summary>
        Public Shared ReadOnly Property ReadLength() As Integer
            Get
                ' Shared, so callers can check a reply's length without an instance. The value
                ' excludes the command echo.
                Return _LEN_READ
            End Get
        End Property

        ''' <summary>
        ''' Stp ローダーバージョン (ASCII)
        ''' </summary>
        Public ReadOnly Property Loader() As ServiceVersionItem
            Get
                Return _Ld
            End Get
        End Property

        ''' <summary>
        ''' App バージョン (ASCII)
        ''' </summary>
        Public ReadOnly Property Supervisor() As ServiceVersionItem
            Get
                Return _Ap
            End Get
        End Property

        ''' <summary>
        ''' Eepromフォーマットのバージョン (ASCII)
        ''' </summary>
        Public ReadOnly Property EepromFormat() As ServiceVersionItem
            Get
                Return _Af
            End Get
        End Property

        ''' <summary>
        ''' Digital control(Pump) version (ASCII)
        ''' </summary>
        Public ReadOnly Property AmbControl() As ServiceVersionItem
            Get
                Return _Dp
            End Get
        End Property

        ''' <summary>
        ''' PLD version (ASCII)
        ''' </summary>
        Public ReadOnly Property Pld() As ServiceVersionItem
            Get
                Return _Pp
            End Get
        End Property

        ''' <summary>
        ''' Amb Parameterのファームウェア (ASCII)
        ''' </summary>
        Public ReadOnly Property AmbParameter() As ServiceVersionItem
            Get
                Return _Mp
            End Get
        End Property

        ''' <summary>
        ''' Amb Parameterのフォーマット (ASCII)
        ''' </summary>
        Public ReadOnly Property AmbParameterFormat() As ServiceVersionItem
            Get
                Return _Mf
            End Get
        End Property

        ''' <summary>
        ''' Digital control(Motor) version.(ASCII)
        ''' </summary>
        Public ReadOnly Property MotorDriver() As ServiceVersionItem
            Get
                Return _Md
            End Get
        End Property

        ''' <summary>
        ''' Hardware Dipswitch input
        ''' </summary>
        Public ReadOnly Property HwDipswitch() As Selronex.Stp.Item.Int08Item
            Get
                Return _Dsw
            End Get
        End Property

        ''' <summary>
        ''' ポンプ機種 (HEX片寄せASCII)
        ''' </summary>
        ''' <remarks>SV・HP・TMPのいずれかのタイプ名称を表示</remarks>
        Public ReadOnly Property PumpType() As Selronex.Stp.Item.AsciiItem
            Get
                Return _Type
            End Get
        End Property

        ''' <summary>
        ''' Remaining of SVVersion
        ''' </summary>
        Public ReadOnly Property Remaining() As Selronex.Stp.Item.AsciiItem
            Get
                Return _Remaining
            End Get
        End Property

        ''' <summary>
        ''' フィールド初期化
        ''' </summary>
        Public Shadows Sub Initialize()

            'BASE
            MyBase.Initialize()

            'フィールド
            Me.Clear()

        End Sub

        ''' <summary>
        ''' フィールドの初期化
        ''' </summary>
        Private Sub Clear()

            ' Each module's label is fixed here and never comes from the reply.
            _Ld = New ServiceVersionItem("LD")

            _Ap = New ServiceVersionItem("AP")
            _Af = New ServiceVersionItem("AF")
            _Dp = New ServiceVersionItem("DP")
            _Pp = New ServiceVersionItem("PP")
            _Mp = New ServiceVersionItem("MP")
            _Mf = New ServiceVersionItem("MF")
            _Md = New ServiceVersionItem("MD")

            _Dsw = New Selronex.Stp.Item.Int08Item(1.0, Selronex.Stp.Item.CalcIndex.None)

            ' Both text items are space-padded; the pump type takes 32 characters and the tail 40.
            _Type = New Selronex.Stp.Item.AsciiItem(_LEN_TYPE, " "c)
            _Remaining = New Selronex.Stp.Item.AsciiItem(_PTYPE_LENP049, " "c)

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
                ' Stored before validation, so even an empty or NAK reply is recorded.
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

            ' Replies shorter than the echo plus 82 data characters are rejected here; the
            ' optional tail is tested separately below.
            If Value.Length < offset + _LEN_READ Then Return False
            If Not Value.StartsWith(Me.StartWithReadCheck) Then Return False

            'データ部
            _CommData(0) = Value.Substring(offset)

            ' Modules are read in the fixed order LD, AP, AF, DP, PP, MP, MF, MD, each
            ' ServiceVersionItem.Length wide, with the text kept as sent.
            _Ld.Set(Value.Substring(offset, ServiceVersionItem.Length))
            offset += ServiceVersionItem.Length

            'AP version (hex片寄せASCIIのまま) [eeeeap]
            _Ap.Set(Value.Substring(offset, ServiceVersionItem.Length))
            offset += ServiceVersionItem.Length

            'AF version (hex片寄せASCIIのまま) [eeeeaf]
            _Af.Set(Value.Substring(offset, ServiceVersionItem.Length))
            offset += ServiceVersionItem.Length

            'DP version (hex片寄せASCIIのまま) [eeeedp]
            _Dp.Set(Value.Substring(offset, ServiceVersionItem.Length))
            offset += ServiceVersionItem.Length

            'PP version (hex片寄せASCIIのまま) [eeeepp]
            _Pp.Set(Value.Substring(offset, ServiceVersionItem.Length))
            offset += ServiceVersionItem.Length

            'MP version (hex片寄せASCIIのまま) [eeeemp]
            _Mp.Set(Value.Substring(offset, ServiceVersionItem.Length))
            offset += ServiceVersionItem.Length

            'MF version (hex片寄せASCIIのまま) [eeeemf]
            _Mf.Set(Value.Substring(offset, ServiceVersionItem.Length))
            offset += ServiceVersionItem.Length

            'MD version (hex片寄せASCIIのまま) [eeeemd]
            _Md.Set(Value.Substring(offset, ServiceVersionItem.Length))
            offset += ServiceVersionItem.Length

            'DSW input (hex)
            _Dsw.Set(Value.Substring(offset, Selronex.Stp.Item.Int08Item.Length), True)
            ' Advances by Int08Item.Length, the width of the slice just read.
            offset += Item.Int08Item.Length

            'ポンプタイプ (hex片寄せASCII)
            _Type.Set(Value.Substring(offset, _LEN_TYPE))
            offset += _LEN_TYPE

            '機種特有下記のデータを読み込む
            If _CommData(0).Length >= _LEN_READ + _PTYPE_LENP049 Then

                ' The tail is read only when the data part after the echo holds at least 82 + 40 =
                ' 122 characters. Otherwise _Remaining keeps what it already held, either the item
                ' from Clear or an earlier reply's tail.
                _Remaining.Set(Value.Substring(offset, _PTYPE_LENP049))
                offset += _PTYPE_LENP049

            End If

            ' Returns True whether or not the tail was present.
            Return True

        End Function

    End Class

End Namespace

' Builds the "p" command that sets or clears one TMS output, and reads back the one-byte output
' image. SetReadReceived stores that image in _TMSImg. IsDefaultStatusAll and
' SetWriteParamDefaultOutput compare each bit of the image with _DefSt, which
' InitializeDefaultStatus fills, so both default checks work on whatever reply was parsed last.
' Before any reply, they compare against the freshly created _TMSImg.
Imports Selronex.Stp.Defined
Imports Selronex.Stp.Item
Imports Selronex.Stp.Protocol.Base

Namespace Protocol.Char
    ''' <summary>
    ''' TMS出力コマンドクラス
    ''' コマンド名： p
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RCommandTMS
        Inherits Frame

        Private Const _LEN_READ As Integer = 2    '出力リレー制御イメージ

        ''' <summary>
        ''' 受信アイテム定義(順に定義すること)
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ItemIndex
            ''' <summary>
            ''' The member values 0 and 1 are the write-parameter slots, which is why the
            ''' constructor reserves two.
            ''' </summary>
            ControlCode
            TargetDevice
        End Enum


        ''' <summary>
        ''' 制御コードの対象bit
        ''' </summary>
        ''' <remarks>構成の切り替え初期値(通常なし)</remarks>
        Private _TMSImg As Int08Item

        ''' <summary>
        ''' 初期構成
        ''' </summary>
        ''' <remarks></remarks>
        Private _DefSt() As Boolean

        ''' <summary>
        ''' デフォルト処理を行っているかを示す。
        ''' </summary>
        ''' <remarks></remarks>
        Private _IsProcDef As Boolean

#Region " New "
        ''' <summary>
        ''' _DefSt gets one entry per TmsOutputIndex member, all False until InitializeDefaultStatus
        ''' runs; entry i is compared with bit i of the image.
        ''' </summary>
        Public Sub New()
            'Commnad名を設定
            InitializeCommand("p")
            '受信データ数の設定　READコマンドでは　0固定
            InitializeReadParamNum(0)
            '送信データ数の設定
            InitializeWriteParamNum(2)
            'デフォルト設定のために要素数合わせ
            ReDim Preserve _DefSt(System.Enum.GetValues(GetType(TmsOutputIndex)).Length - 1)

            'インスタンスの作成
            _TMSImg = New Int08Item(1, CalcIndex.None)

            _IsProcDef = False
        End Sub
#End Region

#Region " Property "
        ''' <summary>
        ''' 制御コード（SETでTMS,RESETでTMSクリア）
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property TMSImg() As Int08Item
            Get
                Return _TMSImg
            End Get
        End Property

        ''' <summary>
        ''' 全てのTMS出力が初期値に等しいかを返す。
        ''' </summary>
        Public ReadOnly Property IsDefaultStatusAll() As Boolean
            Get
                ' Bit i of the image is paired with _DefSt(i). Example: _DefSt = {True, False} and
                ' image 1 give bit 0 = 1 and bit 1 = 0, both equal, so the result is True. Any
                ' mismatch returns False at once; shifting binds tighter than And, so each test
                ' reads (iValue >> i) And 1.
                Dim iValue As Integer = _TMSImg.Int32
                For i As Integer = 0 To _DefSt.Length - 1
                    If _DefSt(i) <> ((iValue >> i And 1) = 1) Then Return False
                Next
                Return True
            End Get
        End Property

        ''' <summary>
        ''' デフォルト処理を行っているかを示す。
        ''' </summary>
        Public Property IsProcDefault() As Boolean
            Get
                Return _IsProcDef
            End Get
            Set(ByVal value As Boolean)
                _IsProcDef = value
            End Set
        End Property
#End Region

#Region " Function\Sub "
        ''' <summary>
        ''' 読込データをセットし、必要なら解析する。(POLLING用処理として、IsSetCommReceivedを用意)
        ''' </summary>
        ''' <param name="Value">読込データ</param>
        ''' <returns>解析結果</returns>
        ''' <remarks></remarks>
        Public Overrides Function SetReadReceived(ByVal Value As String, Optional ByVal IsSetCommReceived As Boolean = False) As Boolean

            If IsSetCommReceived Then
                _CommRecv(0) = Value
            End If

            If String.IsNullOrEmpty(Value) Then
                Return False
            End If

            ' NAK応答チェック
            If Value.StartsWith(Base.CharCode.Nak) Then
                ' NAK is tested before the length check, so a short NAK reply sets _IsNakRes
                ' instead of failing as too short.
                _IsNakRes = True
                Return False
            End If

            Dim intStart As Integer

            'ストップからチェック開始
            intStart = WriteCommand.Length

            'プロトコル長を判定し、エラーなら異常
            If Value.Length < intStart + _LEN_READ Then
                ' The reply must hold the command echo plus _LEN_READ characters, then start with
                ' StartWithReadCheck; only after both checks pass are _CommData(0) and _TMSImg
                ' overwritten.
                Return False
            End If

            'ヘッダーを確認
            If Not Value.StartsWith(StartWithReadCheck) Then
                Return False
            End If

            'Ｗｒｉｔｅコマンドを除いた受信データを保存するためのコード。
            _CommData(0) = Value.Substring(intStart)

            '受信データ整形                
            _TMSImg.Set(Value.Substring(intStart, Int08Item.Length), True)
            intStart += Int08Item.Length

            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定用インスタンス作成
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <remarks></remarks>
        Public Sub InitializeDefaultStatus(ByVal Value() As Boolean)
            ' Copies index by index; input entries beyond _DefSt are ignored, and a shorter input
            ' leaves the remaining defaults unchanged.
            For i As Integer = 0 To Value.Length - 1
                If i < _DefSt.Length Then
                    _DefSt(i) = Value(i)
                End If
            Next
        End Sub
        Public Sub SetWriteParamControlCommand(ByVal Value As Boolean)
            ' True writes 1 (set) and False writes 0 (reset) into the ControlCode slot.
            Dim iValue As Integer = If(Value, 1, 0)
            SetWriteParam(ItemIndex.ControlCode, iValue, 2)

        End Sub


        Public Sub SetWriteParamTargetDevice(ByVal Index As TmsOutputIndex)
            ' The output index becomes a one-bit mask: index 3 gives 2 ^ 3 = 8. The power yields a
            ' Double, so Convert.ToInt32 turns it back into an integer.
            Dim iValue As Integer = Convert.ToInt32(2 ^ Index)
            SetWriteParam(ItemIndex.TargetDevice, iValue, 2)

        End Sub
        ''' <summary>
        ''' 初期構成変更に必要な項目をセットする。
        ''' </summary>
        Public Sub SetWriteParamDefaultOutput()
            ' Only the lowest-numbered output whose image bit differs from its default is written,
            ' then the loop exits. Example: defaults {True, True} with image 1 mismatch at bit 1,
            ' giving ControlCode 1 and TargetDevice 2. If every bit already matches, neither slot
            ' changes and earlier values stay.
            Dim iValue As Integer = _TMSImg.Int32
            Dim bValue As Integer = 0
            Dim target As Integer = 0
            For i As Integer = 0 To _DefSt.Length - 1
                If _DefSt(i) <> ((iValue >> i And 1) = 1) Then
                    bValue = If(_DefSt(i), 1, 0)
                    SetWriteParam(ItemIndex.ControlCode, bValue, 2)

                    target = Convert.ToInt32(2 ^ i)
                    SetWriteParam(ItemIndex.TargetDevice, target, 2)
                    Exit For
                End If
            Next

        End Sub
#End Region
    End Class
End Namespace

' Builds the outgoing frame of the "Q" command, which writes sensing and control settings: radial
' gains per axis, Z gain, axial and radial offset currents, output tuning, Z adjustment and a
' request to keep the values in non-volatile memory. Typed overloads turn percent, integer or
' boolean inputs into text and store it in the base frame's write-parameter table under a
' ParamIndex slot. CombinedData is built from the item fields that Clear creates, and the
' SetWriteParam overloads shown here do not update those items. The constructor must size the
' radial gain array before it calls Clear, because Clear loops over that array's length.
' Initialize recreates every item, and the command registers no read parameters, so responses are
' not parsed.
Imports Selronex.Stp.Item
Imports Selronex.Stp.Conv

Namespace Protocol.Char

    ''' <summary>STPプロトコル　センシング再設定コマンド</summary>
    Public Class DspConfigW
        Inherits Protocol.Base.Frame

#Region "Constant Field"

        ''' <summary>
        ''' Length of the write payload: 2 + (4 * 6 + 2 * 3 + 8) = 2 + 24 + 6 + 8 = 40, exposed
        ''' through WriteLength.
        ''' </summary>
        Private Const _LEN_WRITE As Integer = 2 + (4 * 6 + 2 * 3 + 8)

        ''' <summary>
        ''' Divisor for the Z gain and Z adjustment items, and the scale used when a percent becomes
        ''' a byte, so 100 % maps to 255.
        ''' </summary>
        Private Const _MAX_Z As Integer = 255

        ''' <summary>
        ''' Keyword sent in the save slot to request storage; its length also sets the size of the
        ''' save item in Clear.
        ''' </summary>
        Private Const _STR_SAVE As String = "SAVE"          ' 保存する
        ''' <summary>
        ''' Sent when storage is not wanted and set as the save item's default by Clear; it has the
        ''' same length as the save keyword.
        ''' </summary>
        Private Const _STR_NO_SAVE As String = "0000"       ' 保存しない

#End Region

#Region "Member Variable"

        ''' <summary>
        ''' One Q15 item per radial gain, sized to NumAxis - 1 by the constructor; CombinedData
        ''' indexes it with ParamIndex values, so element positions follow that enum.
        ''' </summary>
        Private _GainRa() As QnFormat16Item     ' 制御ゲイン R軸 (Xh,Yh,Xb,Yb) ※不揮発性メモリ

        Private _GainZ As Int16Item            ' 制御ゲイン Z軸                ※不揮発性メモリ

        Private _CrntOffsetAx As Int16Item     ' オフセット電流 Ax軸           ※不揮発性メモリ
        Private _CrntOffsetRa As Int16Item     ' オフセット電流 Ra軸           ※不揮発性メモリ

        Private _Tune As Int16Item             ' 制御出力補正 Ra軸             ※不揮発性メモリ

        Private _AdjZ As Int16Item             ' センシングZ軸 Ra軸補正        ※不揮発性メモリ

        Private _Save As StringsItem           ' 不揮発性メモリ(HDD)への保存   「SAVE」 = 保存する/「0000」 = 保存しない

#End Region

#Region "Parameter Index Enum"

        ''' <summary>パラメータインデックス</summary>
        ''' <remarks>トークン(送受信項目)の識別子</remarks>
        Public Enum ParamIndex As Integer
            ''' <summary>
            ''' Slot numbers for the ten write parameters registered in the constructor; the first
            ''' four also index the radial gain array, and SwitchAxisIndex maps axis numbers onto
            ''' them.
            ''' </summary>
            GainXh = 0
            GainXb
            GainYh
            GainYb
            GainZ
            CurrentOffsetAxial
            CurrentOffsetRadial
            Tuning
            AdjustZ
            Save
        End Enum

#End Region

#Region "Initialize"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

            '-------------------------
            ' コマンドパラメータ値 

            ' コマンド設定
            MyBase.InitializeCommand("Q")

            '-------------------------
            ' フレームへの値の登録

            ' 受信用の項目数
            MyBase.InitializeReadParamNum(0)

            ' 送信用の項目数
            MyBase.InitializeWriteParamNum(10)

            ' 制御ゲイン R軸
            Array.Resize(Me._GainRa, Amb.Defined.NumAxis - 1)

            '-------------------------
            ' カレントデータ初期化

            Call Me.Clear()

        End Sub

        ''' <summary>プロパティ項目数</summary>
        Public Shared ReadOnly Property WriteLength As Integer
            Get
                Return _LEN_WRITE
            End Get
        End Property

        ''' <summary>Z軸の割合計算値( バイナリ値÷255 = % )</summary>
        Public Shared ReadOnly Property MaximumValueZ As Integer
            Get
                Return _MAX_Z
            End Get
        End Property

        ''' <summary>不揮発性メモリへの保存</summary>
        Public Shared ReadOnly Property SaveStrings As String
            Get
                Return _STR_SAVE
            End Get
        End Property

        ''' <summary>項目値の初期化</summary>
        Public Overloads Sub Initialize()

            ' The base frame is reset first, then Clear replaces every item with a new instance,
            ' so item references taken earlier from the properties keep their old values.
            MyBase.Initialize()

            Call Me.Clear()

        End Sub

        ''' <summary>送受信項目の初期化</summary>
        Private Sub Clear()

            'CV % = バイナリ値 符号かけ1ビット×Q^-15(Q=30)
            For i As Integer = 0 To Me._GainRa.Length - 1
                ' Each gain uses Q15 format with a 16-bit length; SetWriteParamGain(Double) reads
                ' this exponent and bit length back for its conversion.
                Me._GainRa(i) = New QnFormat16Item(QnFormatIndex.Q15, 16)
            Next

            ' バイナリ値÷255 = %
            Me._GainZ = New Int16Item(_MAX_Z, CalcIndex.Divide)

            ' mA でセットされる
            Me._CrntOffsetAx = New Int16Item(1, CalcIndex.None)
            Me._CrntOffsetRa = New Int16Item(1, CalcIndex.None)

            ' 時間 = バイナリ値
            Me._Tune = New Int16Item(1, CalcIndex.None)

            ' バイナリ値÷255 = %
            Me._AdjZ = New Int16Item(_MAX_Z, CalcIndex.Divide)

            ' "保存する/保存しない"
            Me._Save = New StringsItem(_STR_SAVE.Length, " "c)

            ' 初期値をセット
            ' OFF
            Me._Tune.Set(0)
            ' 保存しない
            Me._Save.Set(_STR_NO_SAVE)

        End Sub

        ''' <summary>書込要求パラメータ :制御ゲインRa :開始</summary>
        Public Sub SetWriteParamGain(Index As Integer, Value As String)
            ' Only axis indexes 0 to NumAxis - 2 are accepted; anything else raises a plain
            ' Exception.
            If Index > -1 AndAlso Index < Amb.Defined.NumAxis - 1 Then
                ' SwitchAxisIndex swaps axes 1 and 2, so axis 1 fills the GainYh slot (2) and axis
                ' 2 fills the GainXb slot (1); axes 0 and 3 keep their own slots.
                Call MyBase.SetWriteParam(ParamIndex.GainXh + SwitchAxisIndex(Index), Value, Int16Item.Length, False)
            Else
                Throw New Exception
            End If
        End Sub

        ''' <summary>書込要求パラメータ : 制御ゲインRa : 開始</summary>
        Public Sub SetWriteParamGain(Index As Integer, Value As Integer)
            ' Integers go out as uppercase hex with no padding, e.g. 300 becomes "12C", and the
            ' 16-bit item length is passed along with that text.
            Call Me.SetWriteParamGain(Index, Value.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : 制御ゲインRa : 開始</summary>
        Public Sub SetWriteParamGain(Index As Integer, Value As Double)
            ' The exponent and bit length come from the gain item at the unswitched index, and the
            ' converted Int16 is written in two's complement hex, e.g. -1 becomes "FFFF".
            Dim exp As Integer = Me._GainRa(Index).Exponent
            Dim bit As Integer = Me._GainRa(Index).BitLength
            Dim val As Int16 = Calc.PercentToQnFromat16(Value, exp, bit)
            Call Me.SetWriteParamGain(Index, val.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : 制御ゲインRa : 開始</summary>
        Public Sub SetWriteParamGain(Index As Amb.Axis, Value As String)
            ' The enum overloads pass the axis on as its integer value, so the same range check
            ' and slot swap apply to them.
            Call Me.SetWriteParamGain(CInt(Index), Value)
        End Sub

        ''' <summary>書込要求パラメータ : 制御ゲインRa : 開始</summary>
        Public Sub SetWriteParamGain(Index As Amb.Axis, Value As Integer)
            Call Me.SetWriteParamGain(CInt(Index), Value.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : 制御ゲインRa : 開始</summary>
        Public Sub SetWriteParamGain(Index As Amb.Axis, Value As Double)
            ' Goes to the Double overload, so the value is treated as a percent and converted
            ' through the Q15 item format.
            Call Me.SetWriteParamGain(CInt(Index), Value)
        End Sub

        ''' <summary>書込要求パラメータ : 制御ゲインZ : 開始</summary>
        Public Sub SetWriteParamGainZ(Value As String)
            Call MyBase.SetWriteParam(ParamIndex.GainZ, Value, Int16Item.Length, False)
        End Sub

        ''' <summary>書込要求パラメータ : 制御ゲインZ : 開始</summary>
        Public Sub SetWriteParamGainZ(Value As Integer)
            Call Me.SetWriteParamGainZ(Value.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : 制御ゲインZ : 開始</summary>
        Public Sub SetWriteParamGainZ(Value As Double)
            ' The percent is scaled to 0..255 and Convert.ToByte rounds halves to even: 50 gives
            ' 127.5, which rounds to 128 and is sent as "80", while 100 gives "FF"; a result above
            ' 255 or below 0 throws OverflowException.
            Dim val As Byte = Convert.ToByte(0.01 * Value * _MAX_Z)
            Call Me.SetWriteParamGainZ(val.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : Axial方向オフセット電流量 : 開始</summary>
        Public Sub SetWriteParamCurrentOffsetAxial(Value As String)
            Call MyBase.SetWriteParam(ParamIndex.CurrentOffsetAxial, Value, Int16Item.Length, False)
        End Sub

        ''' <summary>書込要求パラメータ : Axial方向オフセット電流量 : 開始</summary>
        Public Sub SetWriteParamCurrentOffsetAxial(Value As Integer)
            Call Me.SetWriteParamCurrentOffsetAxial(Value.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : Radial方向オフセット電流量 : 開始</summary>
        Public Sub SetWriteParamCurrentOffsetRadial(Value As String)
            Call MyBase.SetWriteParam(ParamIndex.CurrentOffsetRadial, Value, Int16Item.Length, False)
        End Sub

        ''' <summary>書込要求パラメータ : Radial方向オフセット電流量 : 開始</summary>
        Public Sub SetWriteParamCurrentOffsetRadial(Value As Integer)
            Call Me.SetWriteParamCurrentOffsetRadial(Value.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : 制御出力補正 : 開始</summary>
        Public Sub SetWriteParamTuning(Value As String)
            Call MyBase.SetWriteParam(ParamIndex.Tuning, Value, Int16Item.Length, False)
        End Sub

        ''' <summary>書込要求パラメータ : 制御出力補正 : 開始</summary>
        Public Sub SetWriteParamTuning(Value As Integer)
            Call Me.SetWriteParamTuning(Value.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : センシングZ軸 : 開始</summary>
        Public Sub SetWriteParamAdjustZ(Value As String)
            Call MyBase.SetWriteParam(ParamIndex.AdjustZ, Value, Int16Item.Length, False)
        End Sub

        ''' <summary>書込要求パラメータ : センシングZ軸 : 開始</summary>
        Public Sub SetWriteParamAdjustZ(Value As Integer)
            Call Me.SetWriteParamAdjustZ(Value.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : センシングZ軸 : 開始</summary>
        Public Sub SetWriteParamAdjustZ(Value As Double)
            ' This uses the same percent-to-byte scaling as the Z gain, e.g. 20 % gives 51, sent
            ' as "33"; out-of-range input throws OverflowException.
            Dim val As Byte = Convert.ToByte(0.01 * Value * _MAX_Z)
            Call Me.SetWriteParamAdjustZ(val.ToString("X"))
        End Sub

        ''' <summary>書込要求パラメータ : 不揮発性メモリへの保存 : 開始</summary>
        Public Sub SetWriteParamSave(Value As String)
            ' The length comes from the save item, which Clear built with the length of the save
            ' keyword.
            Call MyBase.SetWriteParam(ParamIndex.Save, Value, Me._Save.MaxLength, False)
        End Sub

        ''' <summary>書込要求パラメータ : 不揮発性メモリへの保存 : 開始</summary>
        Public Sub SetWriteParamSave(Value As Boolean)
            ' True sends the save keyword and False sends the no-save keyword, the same pair Clear
            ' uses for the default.
            Call Me.SetWriteParamSave(If((Value), _STR_SAVE, _STR_NO_SAVE))
        End Sub

        ''' <summary>軸インデックスをパラメータ順に入れ替える</summary>
        Private Function SwitchAxisIndex(Index As Integer) As Integer

            ' Swaps 1 and 2 and returns every other index unchanged, which maps axis order onto
            ' the slot order Xh, Xb, Yh, Yb; applying the mapping twice returns the original
            ' index.
            Dim ret As Integer

            Select Case Index
                Case 1
                    ret = 2
                Case 2
                    ret = 1
                Case Else
                    ret = Index
            End Select

            Return ret

        End Function

#End Region

#Region "Set Parameter Property"

        ''' <summary>合成された送受信項目値を返す</summary>
        Public ReadOnly Property CombinedData As String
            Get

                Dim str As New Text.StringBuilder

                ' The gains are appended in the order Xh, Yh, Xb, Yb by indexing the array with
                ' ParamIndex values, which reads elements 0, 2, 1 and 3.
                Call str.Append(Me._GainRa(ParamIndex.GainXh).Hex)
                Call str.Append(Me._GainRa(ParamIndex.GainYh).Hex)
                Call str.Append(Me._GainRa(ParamIndex.GainXb).Hex)
                Call str.Append(Me._GainRa(ParamIndex.GainYb).Hex)
                Call str.Append(Me._GainZ.Hex)
                Call str.Append(Me._CrntOffsetAx.Hex)
                Call str.Append(Me._CrntOffsetRa.Hex)
                Call str.Append(Me._Tune.Hex)
                Call str.Append(Me._AdjZ.Hex)
                ' The save item adds its text as it is, not as hex.
                Call str.Append(Me._Save.Strings)

                Return str.ToString

            End Get
        End Property

        '------------------------------
        ' 設定値
        '------------------------------
        ''' <summary>制御ゲインRa : 開始</summary>
        Public ReadOnly Property GainRadial As QnFormat16Item()
            Get
                ' Returns the array itself, so callers can reach and change its items until
                ' Initialize replaces them.
                Return Me._GainRa
            End Get
        End Property

        ''' <summary>制御ゲインZ : 開始</summary>
        Public ReadOnly Property GainZ As Int16Item
            Get
                Return Me._GainZ
            End Get
        End Property

        '------------------------------
        ' 設定値
        '------------------------------
        ''' <summary>Axial方向オフセット電流量</summary>
        Public ReadOnly Property CurrentOffsetAx As Int16Item
            Get
                Return Me._CrntOffsetAx
            End Get
        End Property

        ''' <summary>Radial方向オフセット電流量</summary>
        Public ReadOnly Property CurrentOffsetRa As Int16Item
            Get
                Return Me._CrntOffsetRa
            End Get
        End Property

        ''' <summary>制御出力補正</summary>
        Public ReadOnly Property Tuning As Int16Item
            Get
                Return Me._Tune
            End Get
        End Property

        ''' <summary>センシングZ軸</summary>
        Public ReadOnly Property AdjustZ As Int16Item
            Get
                Return Me._AdjZ
            End Get
        End Property

        ''' <summary>不揮発性メモリへの保存</summary>
        Public ReadOnly Property Save As StringsItem
            Get
                Return Me._Save
            End Get
        End Property

#End Region

#Region "Received"

        ''' <summary>現在設定コマンド $Q (CharCode.Q)の応答処理</summary>
        Public Overrides Function SetReadReceived(Value As String, Optional IsSetCommReceived As Boolean = False) As Boolean
            ' 該当なし
            Return False
        End Function

#End Region

    End Class

End Namespace

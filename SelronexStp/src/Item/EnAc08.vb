' Two 8-bit contact items, both built on Int08Item, that turn the stored hex into an on/off state.
' EnableActive08Item is on only when the value read by Int32 equals its enable value.
' DisableActive08Item is off only when that reading equals its disable value. Each class therefore
' has one exact match value and treats every other reading as the opposite state. The second
' integer each class keeps, the typical opposite value, is read only by its own property and by
' Info. Construction goes through Initialize, which clears the hex, so the state is meaningful
' only after a later Set on the inherited IntItem methods.
Imports System.Text

Namespace Item

    ''' <summary>Enable 型 8bit 接点
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数2桁に関する変換機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int08    を引き継いで処理を実装する。
    ''' </remarks>
    Public Class EnableActive08Item
        Inherits Int08Item


        '==============================================================================
        ' フィールド
        '------------------------------------------------------------------------------
        Protected _En As Integer                                            ' 状態 : 有効値  
        ''' <summary>
        ''' Read only by TypicalDisableValue and Info. Enabled never consults it, so a reading equal
        ''' to this value counts as disabled only because it differs from _En.
        ''' </summary>
        Protected _TypDis As Integer                                        ' 状態 : 無効時の典型値


        '==============================================================================
        ' コンストラクタ
        '------------------------------------------------------------------------------
        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Enable">有効値</param>
        ''' <param name="TypicalDisable">無効時の典型値</param>
        ''' <remarks></remarks>
        Public Sub New( _
            Optional ByVal Enable As Integer = 255, _
            Optional ByVal TypicalDisable As Integer = 0 _
        )
            ' Gets the two-digit hex width from Int08Item, with the default factor and no
            ' calculation. The on/off test reads the raw Int32 value, so the factor plays no part
            ' in it.
            MyBase.New(_DEF_MAG, CalcIndex.None)
            ' Both arguments are Integer, so this call resolves to this class's own overload
            ' rather than the base Double/CalcIndex one. That overload clears the hex and then
            ' stores the match values.
            Initialize(Enable, TypicalDisable)
        End Sub

        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As EnableActive08Item)
            ' Int08Item's copy constructor copies the factor, calculation, text and hex. The two
            ' match values are not known to the base, so they are copied below through Src's
            ' public properties.
            MyBase.New(Src)

            With Src
                _En = .EnableValue
                _TypDis = .TypicalDisableValue
            End With
        End Sub


        '==============================================================================
        ' フィールドアクセスメソッド
        '------------------------------------------------------------------------------
        ''' <summary>有効値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableValue As Integer
            Get
                Return _En
            End Get
            Set(ByVal value As Integer)
                _En = value
            End Set
        End Property

        ''' <summary>無効時の典型値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TypicalDisableValue As Integer
            Get
                Return _TypDis
            End Get
            Set(ByVal value As Integer)
                _TypDis = value
            End Set
        End Property

        ''' <summary>状態
        ''' </summary>
        ''' <value></value>
        ''' <returns>有効：True , 無効：False</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Enabled As Boolean
            Get
                ' Exact equality with the stored hex read as Int32. With the default enable value
                ' of 255, a reading of 255 is enabled, while 0, 1 or 254 all read as disabled,
                ' because _TypDis is never compared.
                Return (_En = MyBase.Int32)
            End Get
        End Property

        ''' <summary>状態 : 文字列表現
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property State As String
            Get
                ' Picks one of the shared Defined.Text labels, so the wording of State is decided
                ' outside this class.
                Return If(Enabled, Defined.Text.Enable, Defined.Text.Disable)
            End Get
        End Property

        ''' <summary>全体情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Info As String
            Get
                Dim Sb As StringBuilder = New StringBuilder()

                ' Lines appear in this order: the prefixed hex, the unsigned byte reading, the
                ' state label, a blank separator, then both configured match values.
                Sb.AppendLine(Me.HexWith0x)
                ' This line shows the UInt08 reading, while Enabled compares the Int32 reading, so
                ' the two come from different conversions of the same hex.
                Sb.AppendLine(Me.UInt08.ToString())
                Sb.AppendLine(String.Format("State: {0}", Me.State))
                Sb.AppendLine()
                Sb.AppendLine(String.Format("Enable Value: {0}", _En))
                Sb.AppendLine(String.Format("Typical Disable Value: {0}", _TypDis))

                Return Sb.ToString()
            End Get
        End Property

        '==============================================================================
        ' デフォルト定義メソッド
        '------------------------------------------------------------------------------
        ''' <summary>初期化
        ''' </summary>
        ''' <param name="Enable">有効値</param>
        ''' <param name="TypicalDisable">無効時の典型値</param>
        ''' <remarks></remarks>
        Public Overloads Sub Initialize( _
            Optional ByVal Enable As Integer = 255, _
            Optional ByVal TypicalDisable As Integer = 0 _
        )
            ' Resets the base with the default factor and clears text and hex, so calling this on
            ' a live item discards its stored value. A factor set earlier through Magnification
            ' survives, because a Mag equal to _DEF_MAG leaves _Mag untouched.
            MyBase.Initialize(_DEF_MAG, CalcIndex.None)

            ' Both values are stored as given, with no range check.
            _En = Enable
            _TypDis = TypicalDisable
        End Sub
    End Class

    ''' <summary>Disable型 8bit 接点
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数2桁に関する変換機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int08    を引き継いで処理を実装する。
    ''' </remarks>
    Public Class DisableActive08Item
        Inherits Int08Item


        '==============================================================================
        ' フィールド
        '------------------------------------------------------------------------------
        Protected _Dis As Integer                                           ' 状態 : 無効値
        ''' <summary>
        ''' Read only by TypicalEnableValue and Info. Disabled never consults it.
        ''' </summary>
        Protected _TypEn As Integer                                         ' 状態 : 有効時の典型値


        '==============================================================================
        ' コンストラクタ
        '------------------------------------------------------------------------------
        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Disable">無効値</param>
        ''' <param name="TypicalEnable">有効時の典型値</param>
        ''' <remarks></remarks>
        Public Sub New( _
            Optional ByVal Disable As Integer = 0, _
            Optional ByVal TypicalEnable As Integer = 255 _
        )
            ' Same base setup as the enable class: two hex digits, the default factor and no
            ' calculation.
            MyBase.New(_DEF_MAG, CalcIndex.None)
            ' The defaults reverse those of the enable class: 0 is the disable match and 255 is
            ' the typical enable value.
            Initialize(Disable, TypicalEnable)
        End Sub

        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As DisableActive08Item)
            ' The base copy takes the factor, calculation, text and hex. The two match values
            ' follow separately.
            MyBase.New(Src)

            With Src
                _Dis = .DisableValue
                _TypEn = .TypicalEnableValue
            End With
        End Sub


        '==============================================================================
        ' フィールドアクセスメソッド
        '------------------------------------------------------------------------------
        ''' <summary>無効値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DisableValue As Integer
            Get
                Return _Dis
            End Get
            Set(ByVal value As Integer)
                _Dis = value
            End Set
        End Property

        ''' <summary>有効時の典型値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TypicalEnableValue As Integer
            Get
                Return _TypEn
            End Get
            Set(ByVal value As Integer)
                _TypEn = value
            End Set
        End Property


        ''' <summary>状態
        ''' </summary>
        ''' <value></value>
        ''' <returns>有効：True , 無効：False</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Disabled As Boolean
            Get
                ' The inverse rule of Enabled: only a reading equal to _Dis is disabled. With the
                ' default of 0, every nonzero reading, such as 1 or 255, counts as enabled.
                Return (_Dis = MyBase.Int32)
            End Get
        End Property

        ''' <summary>状態 : 文字列表現
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property State As String
            Get
                ' The branch order is swapped relative to EnableActive08Item, because Disabled is
                ' True for the off state.
                Return If(Disabled, Defined.Text.Disable, Defined.Text.Enable)
            End Get
        End Property

        ''' <summary>全体情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Info As String
            Get
                Dim Sb As StringBuilder = New StringBuilder()

                ' Same line order as the enable class, ending with the disable value and the
                ' typical enable value.
                Sb.AppendLine(Me.HexWith0x)
                Sb.AppendLine(Me.UInt08.ToString())
                Sb.AppendLine(String.Format("State: {0}", Me.State))
                Sb.AppendLine()
                Sb.AppendLine(String.Format("Disable Value: {0}", _Dis))
                Sb.AppendLine(String.Format("Typical Enable Value: {0}", _TypEn))

                Return Sb.ToString()
            End Get
        End Property

        '==============================================================================
        ' デフォルト定義メソッド
        '------------------------------------------------------------------------------
        ''' <summary>初期化
        ''' </summary>
        ''' <param name="Disable">無効値</param>
        ''' <param name="TypicalEnable">有効時の典型値</param>
        ''' <remarks></remarks>
        Public Overloads Sub Initialize( _
            Optional ByVal Disable As Integer = 0, _
            Optional ByVal TypicalEnable As Integer = 255 _
        )
            ' Clears text and hex and keeps any earlier non-default factor. Calling this after Set
            ' therefore loses the stored reading.
            MyBase.Initialize(_DEF_MAG, CalcIndex.None)

            _Dis = Disable
            _TypEn = TypicalEnable
        End Sub
    End Class

End Namespace

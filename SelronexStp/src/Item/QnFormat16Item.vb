Imports System.Text

Namespace Item

    ''' <summary>Q小数 16進数 情報 : 1Word == signed16bit
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int16   を引き継いで処理を実装
    ''' </remarks>
    Public Class QnFormat16Item
        Inherits Int16Item


        '==============================================================================
        ' フィールド
        '------------------------------------------------------------------------------
        Protected _Exp As Integer                                               ' i : 整数指数部 / e.g. Q06 なら , 6
        ''' <summary>
        ''' Bounded in Initialize, so the 2 ^ _BitLen used in Float stays within Int32.
        ''' </summary>
        Protected _BitLen As Integer                                            ' i : ビット数   / e.g. 5 から 16 , 初期値：16


        '==============================================================================
        ' コンストラクタ
        '------------------------------------------------------------------------------
        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Exponent">Exponent   : 整数指数部 / e.g. Q06 なら , 6</param>
        ''' <param name="BitLength">BitLength : ビット数   / e.g. 5 から 16 , 初期値：16</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Exponent As QnFormatIndex, ByVal BitLength As Integer)
            ' The base has no coefficient or calculation; only the Q format and bit length apply.
            MyBase.New(_DEF_MAG, CalcIndex.None)
            Initialize(Exponent, BitLength)
        End Sub

        ''' <summary>コンストラクタ 
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As QnFormat16Item)
            MyBase.New(Src)

            With Src
                _Exp = .Exponent
                _BitLen = .BitLength
            End With
        End Sub


        '==============================================================================
        ' フィールドアクセスメソッド
        '------------------------------------------------------------------------------
        ''' <summary>Q Number から整数 : Int32 の範囲のみ : 整数指数部 / e.g. Q06 なら , 6
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Exponent As Integer
            Get
                Return _Exp
            End Get
        End Property

        ''' <summary>Q Number から整数 : Int32 の範囲のみ : ビット数   / e.g. 5 から 16 , 初期値：16
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property BitLength As Integer
            Get

                Return _BitLen
            End Get

        End Property

        ''' <summary>浮動小数点表記
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Float As Double
            Get
                ' Two's-complement limits for _BitLen bits. At 16 bits MAX is 32767 and MIN is
                ' 65536; at 5 bits they are 15 and 32.
                Dim MAX As Integer = Convert.ToInt32(2 ^ (_BitLen - 1)) - 1
                Dim MIN As Integer = Convert.ToInt32(2 ^ _BitLen)

                ' Parses the whole hex string, then keeps only the low _BitLen bits so that any
                ' digits above that width do not reach the sign test.
                Dim Hex_Int32 As Integer = Convert.ToInt32(_Hex, &H10)
                Hex_Int32 = Hex_Int32 And (MIN - 1)
                '16進数の値を10進数に変換
                If Hex_Int32 > MAX Then
                    '負数の設定
                    Hex_Int32 -= MIN
                End If
                ' At 16 bits, 0xFFFF is 65535, which is above 32767, so 65535 - 65536 = -1 reaches
                ' QnFormat along with _Exp.
                Return Conv.Calc.QnFormat(Hex_Int32, _Exp)

            End Get
        End Property

        ''' <summary>Percent
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Percent As Double
            Get

                ' Scales Float by 100, e.g. a Float of 0.25 gives 25.
                Return 100 * Me.Float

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

                Sb.AppendLine(String.Format("Format: Q{0}", _Exp))
                Sb.AppendLine(String.Format("Bit Length: {0}", _BitLen))
                Sb.AppendLine()
                Sb.AppendLine(Me.HexWith0x)
                Sb.AppendLine(Me.Int16.ToString())
                Sb.AppendLine(String.Format("Float: {0}", Me.Float))
                Sb.AppendLine(String.Format("Percent: {0}", Me.Percent))

                Return Sb.ToString()
            End Get
        End Property


        '==============================================================================
        ' デフォルト定義メソッド
        '------------------------------------------------------------------------------
        ''' <summary>初期化
        ''' </summary>
        ''' <param name="Exponent">Exponent : 整数指数部 / e.g. Q06 なら , 6</param>
        ''' <param name="BitLength">Bit Length : ビット数   / e.g. 5 から 16 , 初期値：16</param>
        ''' <remarks></remarks>
        Public Overloads Sub Initialize( _
            ByVal Exponent As QnFormatIndex, _
            ByVal BitLength As Integer _
        )
            MyBase.Initialize(_DEF_MAG, CalcIndex.None)

            ' The enum value is kept as a plain Integer; Info prints it after "Q".
            _Exp = Exponent
            ' Bounds 5 and 16 are passed to AdjustMinMax here. The MAX and MIN in Float assume
            ' _BitLen stays in that span.
            _BitLen = Defined.Method.AdjustMinMax(BitLength, 5, 16, False) 'Min~Max
        End Sub

    End Class

End Namespace

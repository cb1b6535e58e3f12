' Base for the integer items. It keeps a value as a hex string of fixed digit width and parses
' that string afresh whenever a typed reading is requested. The Set overloads write _Hex through
' Conv.Cast.ToHex at the width fixed by the constructor, and the typed readings and Bin read it
' back through Conv.Cast, so no numeric copy is held. Alongside the hex it stores a factor and a
' calculation type for derived classes to scale readings with, plus a free text string. Initialize
' always clears hex and text, so it has to run before Set, not after.
Namespace Item

    ''' <summary>Integer Item 基本クラス
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数に関する共通機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int    を引き継ぎ、独自の処理を実装する。
    ''' </remarks>
    Public Class IntItem

        '==============================================================================
        ' 定数
        '------------------------------------------------------------------------------
        Protected Const _OMIT_DIG As Integer = -1                           ' 16進数の有効桁省略時の数 1/2 : 4bit / LSB
        ''' <summary>
        ''' 1.0 serves both as the "not given" marker in Initialize and as the value that replaces a
        ''' zero factor.
        ''' </summary>
        Protected Const _DEF_MAG As Double = 1.0                            ' 計算時の固定小数点位置

        '==============================================================================
        ' フィールド
        '------------------------------------------------------------------------------
        Private _Len As Integer                                             ' 数値の16進数の有効桁数 2/2 : 1 LSB
        ''' <summary>
        ''' Initialize never leaves 0 here, but the Magnification setter and the copy constructor
        ''' store any value unchecked.
        ''' </summary>
        Protected _Mag As Double                                            ' 数値計算時の係数
        Protected _Calc As CalcIndex                                        ' 数値計算時の計算方法
        ''' <summary>
        ''' In this class it is only stored, copied and cleared; nothing here derives it from _Hex.
        ''' </summary>
        Protected _Txt As String                                            ' 表示変換された文字列
        ''' <summary>
        ''' The single source for every numeric and binary reading. It is empty until the first Set.
        ''' </summary>
        Protected _Hex As String                                            ' 16進数の有効桁 : 有効桁省略なし、数値そのまま / MSB


        '==============================================================================
        ' コンストラクタ
        '------------------------------------------------------------------------------
        ''' <summary>コンストラクタ：初期値設定
        ''' </summary>
        ''' <param name="Len">数値の16進数の有効桁数 2/2 : 1 LSB</param>
        ''' <remarks>初期値設定を行う</remarks>
        Public Sub New(ByVal Len As Integer)
            ' A width below 1 becomes 1, so 0 or -1 yield a one-digit item. There is no upper
            ' limit.
            _Len = If(Len < 1, 1, Len)
            _Mag = _DEF_MAG
            _Calc = CalcIndex.None
            _Txt = String.Empty
            _Hex = String.Empty
        End Sub

        ''' <summary>コンストラクタ：代入
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks>
        ''' メンバ変数       : 更新対象  : 読み出し     : 書き込み
        ''' _Len             :           :               : 
        ''' _Mag             :           : UI,Text,List : List
        ''' _Calc            :           : UI,Text,List : List
        ''' _Txt             :           : UI,Text      : List
        ''' _Hex             :           : UI     , List,Recv
        ''' </remarks>
        Public Sub New(ByVal Src As IntItem)
            ' _Len is taken from Src. The derived copy constructors call MyBase.New(_LEN_DATA)
            ' first, so their width comes from their own constant before the other fields are
            ' copied.
            With Src
                ' Reads Src's private width directly, which code inside the same class is allowed
                ' to do. The other fields go through the public properties.
                _Len = ._Len
                _Mag = .Magnification
                _Calc = .CalcType
                _Txt = .ConvertedText
                _Hex = .Hex
            End With

        End Sub

        '==============================================================================
        ' フィールドアクセスメソッド
        '------------------------------------------------------------------------------
        ''' <summary>数値計算時の計算係数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Magnification As Double
            Get
                Return _Mag
            End Get
            Set(ByVal value As Double)
                _Mag = value
            End Set
        End Property

        ''' <summary>数値計算時の計算方法
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CalcType As CalcIndex
            Get
                Return _Calc
            End Get
            Set(ByVal value As CalcIndex)
                _Calc = value
            End Set
        End Property

        ''' <summary>文字列表現
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ConvertedText As String
            Get
                Return _Txt
            End Get
            Set(ByVal value As String)
                _Txt = value
            End Set
        End Property

        ''' <summary>16進数 ( Big Endian )
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Hex As String
            Get
                Return _Hex
            End Get
        End Property

        ''' <summary>演算区分
        ''' </summary>
        ''' <value></value>
        ''' <returns>除算されているならTrue</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsDivided As Boolean
            Get
                ' IsDivided and IsMultiplied test _Calc only. They say nothing about _Mag, which
                ' may still be 1.0.
                Return _Calc = CalcIndex.Divide
            End Get
        End Property

        ''' <summary>演算区分
        ''' </summary>
        ''' <value></value>
        ''' <returns>乗算されているならTrue</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsMultiplied As Boolean
            Get
                Return _Calc = CalcIndex.Multiply
            End Get
        End Property

        ''' <summary>16進数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Bcd As String
            Get
                ' Returns the same string as Hex; no separate conversion is done.
                Return _Hex
            End Get
        End Property

        ''' <summary>16進数 : プレフィックス付き
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property HexWith0x As String
            Get
                Return String.Format("0x{0}", _Hex)
            End Get
        End Property

        ''' <summary>2進数
        ''' </summary>
        ''' <value>桁数</value>
        ''' <returns></returns>
        ''' <remarks>Digitsが省略されている場合、Hex の長さ ※この場合、剰余なし</remarks>
        Public ReadOnly Property Bin(Optional ByVal Digits As Integer = _OMIT_DIG) As String
            Get
                ' _OMIT_DIG (-1) means "use the full width": four binary digits per hex digit, so
                ' 2 hex digits give 8 and 4 give 16. Any other value, including 0, is passed on
                ' unchanged.
                If Digits = _OMIT_DIG Then
                    Digits = _Len * 4
                End If

                Return Conv.Cast.ToBin(_Hex, Digits, True)
            End Get
        End Property
        Public ReadOnly Property BinWithSpace(Optional ByVal Digits As Integer = _OMIT_DIG) As String
            Get
                If Digits = _OMIT_DIG Then
                    Digits = _Len * 4
                End If

                ' Resolves the default width before calling Bin, so both properties request the
                ' same number of digits. The result is then handed to Conv.Strings.Separate with a
                ' space separator.
                Return Conv.Strings.Separate(Me.Bin(Digits), " ", 4, True)

            End Get
        End Property

        ''' <summary>I08
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Int08 As SByte
            Get
                ' Every typed reading parses _Hex again through Conv.Cast with the same True flag.
                ' How a stored width maps to a wider or narrower type is decided by those
                ' conversions.
                Return Conv.Cast.HexToInt08(_Hex, True)
            End Get
        End Property

        ''' <summary>U08
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UInt08 As Byte
            Get
                Return Conv.Cast.HexToUInt08(_Hex, True)
            End Get
        End Property

        ''' <summary>I16
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Int16 As Int16
            Get
                Return Conv.Cast.HexToInt16(_Hex, True)
            End Get
        End Property

        ''' <summary>U16
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UInt16 As UInt16
            Get
                Return Conv.Cast.HexToUInt16(_Hex, True)
            End Get
        End Property

        ''' <summary>I32
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Int32 As Int32
            Get
                Return Conv.Cast.HexToInt32(_Hex, True)
            End Get
        End Property

        ''' <summary>U32
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UInt32 As UInt32
            Get
                Return Conv.Cast.HexToUInt32(_Hex, True)
            End Get
        End Property

        ''' <summary>I64
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Int64 As Int64
            Get
                Return Conv.Cast.HexToInt64(_Hex, True)
            End Get
        End Property

        ''' <summary>U64
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UInt64 As UInt64
            Get
                Return Conv.Cast.HexToUInt64(_Hex, True)
            End Get
        End Property

        '==============================================================================
        ' デフォルト定義メソッド
        '------------------------------------------------------------------------------
        ''' <summary>初期化
        ''' </summary>
        ''' <param name="Mag">計算時係数</param>
        ''' <param name="Calc">計算方法</param>
        ''' <remarks></remarks>
        Public Sub Initialize( _
            Optional ByVal Mag As Double = _DEF_MAG, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None _
        )
            ' A factor equal to _DEF_MAG counts as "not given" and keeps the current _Mag; any
            ' other value replaces it, with 0 mapped to 1.0. For example, Initialize(0) sets 1.0,
            ' Initialize(2.5) sets 2.5, and a later Initialize(1.0) still leaves 2.5.
            If Mag <> _DEF_MAG Then
                _Mag = If(Mag = 0.0, _DEF_MAG, Mag)
            End If

            ' Comparing an enum with Nothing compares against its zero value. A Calc whose
            ' underlying value is 0 therefore keeps the current _Calc instead of overwriting it.
            If Calc <> Nothing Then
                _Calc = Calc
            End If

            ' Both strings are cleared whatever the arguments are, so any earlier Set is lost.
            _Txt = String.Empty
            _Hex = String.Empty
        End Sub

        '==============================================================================
        ' setメソッド
        '------------------------------------------------------------------------------
        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">設定データ</param>
        ''' <param name="ExceptionIgnored">True：例外を無視する(初期値) / False：ThrowNew</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set](ByVal Value As String, Optional ByVal ExceptionIgnored As Boolean = True)
            ' Every overload uses _Len as the width. Only this string overload passes
            ' ExceptionIgnored, leaving Conv.Cast.ToHex to decide whether bad text throws.
            _Hex = Conv.Cast.ToHex(Value, _Len, ExceptionIgnored)
        End Sub

        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">設定データ</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set](ByVal Value As SByte)
            ' The numeric overloads pass only the value and the width. VB picks the overload from
            ' the argument's static type, so the same number typed as Byte or as Integer goes
            ' through different ToHex overloads.
            _Hex = Conv.Cast.ToHex(Value, _Len)
        End Sub
        Public Overloads Sub [Set](ByVal Value As Byte)
            _Hex = Conv.Cast.ToHex(Value, _Len)
        End Sub

        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">設定データ</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set](ByVal Value As Int16)
            _Hex = Conv.Cast.ToHex(Value, _Len)
        End Sub

        Public Overloads Sub [Set](ByVal Value As UInt16)
            _Hex = Conv.Cast.ToHex(Value, _Len)
        End Sub

        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">設定データ</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set](ByVal Value As Integer)
            _Hex = Conv.Cast.ToHex(Value, _Len)
        End Sub

        Public Overloads Sub [Set](ByVal Value As UInteger)
            _Hex = Conv.Cast.ToHex(Value, _Len)
        End Sub

        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">設定データ</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set](ByVal Value As Long)
            _Hex = Conv.Cast.ToHex(Value, _Len)
        End Sub

        Public Overloads Sub [Set](ByVal Value As ULong)
            _Hex = Conv.Cast.ToHex(Value, _Len)
        End Sub

    End Class

End Namespace

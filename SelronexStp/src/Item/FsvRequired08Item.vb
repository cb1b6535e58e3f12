' An 8-bit item whose signed reading is first scaled by a full-scale value through
' Conv.Calc.FullScale08, then optionally divided or multiplied by the factor. The full-scale value
' lives in _Fsv. Every Set overload and the three-argument Initialize can update it alongside the
' data, with 0 (_OMIT_FSV) meaning "keep the current one". After its initial Integer default of 0,
' _Fsv returns to 0 only through the Fsv property or a copy. SignedMagnified chooses the divide,
' multiply or plain full-scale path from _Calc. Info lists the raw readings next to the converted
' ones.
Imports System.Text

Namespace Item

    ''' <summary>FSV 要求型 8bit 接点
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数2桁に関する変換機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int08    を引き継いで処理を実装する。
    '''     
    ''' 注意：単位が取得不可のため、プロパティ周りが異なる
    ''' </remarks>
    Public Class FsvRequired08Item
        Inherits Int08Item


        '==============================================================================
        ' 定数
        '------------------------------------------------------------------------------
        Protected Const _OMIT_FSV As Integer = 0                            ' フルスレールの省略時

        '==============================================================================
        ' フィールド
        '------------------------------------------------------------------------------
        Protected _Fsv As Integer                                           ' フルスレール


        '==============================================================================
        ' コンストラクタ
        '------------------------------------------------------------------------------
        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Mag">計算時係数</param>
        ''' <param name="Calc">計算方法</param>
        ''' <param name="Fsv">FSV</param>
        ''' <remarks></remarks>
        Public Sub New( _
            Optional ByVal Mag As Double = _DEF_MAG, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            ' Builds the two-digit item with the default factor first. The caller's factor,
            ' calculation and full scale are then applied through this class's Initialize.
            MyBase.New(_DEF_MAG, CalcIndex.None)
            ' A Fsv left at 0 leaves _Fsv at the field's default of 0.
            Initialize(Mag, Calc, Fsv)
        End Sub

        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As FsvRequired08Item)
            ' The base copy handles the factor, calculation, text and hex. _Fsv is copied
            ' separately because Int08Item has no such field.
            MyBase.New(Src)

            With Src
                _Fsv = .Fsv
            End With
        End Sub


        '==============================================================================
        ' フィールドアクセスメソッド
        '------------------------------------------------------------------------------
        ''' <summary>フルスレール
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Fsv As Integer
            Get
                Return _Fsv
            End Get
            Set(ByVal value As Integer)
                _Fsv = value
            End Set
        End Property


        ''' <summary>値 : Signed : 計算済み
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SignedFsvConverted As Double
            Get
                ' Passes the hex string itself, together with _Fsv and True. The result therefore
                ' depends on whatever _Fsv holds at call time: changing Fsv later changes every
                ' derived reading without touching the hex.
                Return Conv.Calc.FullScale08(_Hex, _Fsv, True)
            End Get
        End Property

        ''' <summary>値 : Signed : 除算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads ReadOnly Property SignedDivided As Double
            Get
                ' Overloads with the same signature hides Int08Item.SignedDivided only for callers
                ' holding this type. Code typed as Int08Item still reaches the base version,
                ' because neither member is Overridable. Here the division applies to the
                ' full-scale result, not to the raw byte.
                Return Conv.Calc.Divide(Me.SignedFsvConverted, _Mag, True)
            End Get
        End Property

        ''' <summary>値 : Signed : 乗算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads ReadOnly Property SignedMultiplied As Double
            Get
                ' Takes the same full-scale input as SignedDivided, so both scaled paths start
                ' from the converted value, never from the raw signed byte.
                Return Conv.Calc.Multiply(Me.SignedFsvConverted, _Mag)
            End Get
        End Property


        ''' <summary>値 : Signed : 計算済み
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads ReadOnly Property SignedMagnified As Double
            Get
                Dim Value As Double = 0.0

                ' Divide and Multiply select the matching scaled path. Any other _Calc, including
                ' None, returns the full-scale value with _Mag ignored.
                Select Case _Calc
                    Case CalcIndex.Divide
                        Value = SignedDivided

                    Case CalcIndex.Multiply
                        Value = SignedMultiplied

                    Case Else
                        Value = SignedFsvConverted
                End Select

                Return Value
            End Get
        End Property


        ' 本来、対応しない属性・メソッド情報を隠すための記述
        Private ReadOnly Property Unsigned As Byte
            Get
                ' These four members return fixed zeros, whatever the hex holds. Inside this
                ' class, the names resolve to these members rather than to Int08Item's.
                Return 0
            End Get
        End Property
        Private ReadOnly Property UnsignedDivided As Double
            Get
                Return 0.0
            End Get
        End Property
        Private ReadOnly Property UnsignedMultiplied As Double
            Get
                Return 0.0
            End Get
        End Property
        Private ReadOnly Property UnsignedMagnified As Double
            Get
                Return 0.0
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

                ' Lines appear in this order: prefixed hex, unsigned byte, full-scale value, then
                ' the value after the _Calc choice. When _Calc is neither Divide nor Multiply, the
                ' last two lines are equal.
                Sb.AppendLine(Me.HexWith0x)
                Sb.AppendLine(Me.UInt08.ToString())
                Sb.AppendLine(Me.SignedFsvConverted.ToString())
                Sb.AppendLine(Me.SignedMagnified.ToString())

                Return Sb.ToString()
            End Get
        End Property


        '==============================================================================
        ' デフォルト定義メソッド
        '------------------------------------------------------------------------------
        ''' <summary>初期化
        ''' </summary>
        ''' <param name="Mag">計算時係数</param>
        ''' <param name="Calc">計算方法</param>
        ''' <param name="Fsv">FSV</param>
        ''' <remarks></remarks>
        Public Overloads Sub Initialize( _
            Optional ByVal Mag As Double = _DEF_MAG, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            ' IntItem.Initialize maps a Mag of 0 to 1.0, keeps the current factor when Mag equals
            ' _DEF_MAG, and clears text and hex.
            MyBase.Initialize(Mag, Calc)

            ' 0 is the omit marker, so passing Fsv as 0 keeps the earlier full scale instead of
            ' clearing it. Storing an actual 0 requires the Fsv property.
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
        End Sub


        '==============================================================================
        ' setメソッド
        '------------------------------------------------------------------------------
        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">データ</param>
        ''' <param name="ExceptionIgnored">True：例外を無視する(初期値) / False：ThrowNew</param>
        ''' <param name="Fsv">FSV</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set]( _
            ByVal Value As String, _
            Optional ByVal ExceptionIgnored As Boolean = True, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            ' The full scale is written before the hex. If the base Set throws, the new _Fsv
            ' therefore remains in place.
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            ' ExceptionIgnored is passed through, so the base conversion decides whether an
            ' unparseable string throws.
            MyBase.Set(Value, ExceptionIgnored)
        End Sub

        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">データ</param>
        ''' <param name="Fsv">FSV</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set]( _
            ByVal Value As SByte, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            ' Resolves to IntItem.Set(SByte), which writes the hex at two digits.
            MyBase.Set(Value)
        End Sub
        ''' <summary>
        ''' Every numeric overload follows the same pattern: update the full scale if it is
        ''' non-zero, then call the base Set for the same value type.
        ''' </summary>
        Public Overloads Sub [Set]( _
            ByVal Value As Byte, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            MyBase.Set(Value)
        End Sub

        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">データ</param>
        ''' <param name="Fsv">FSV</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set]( _
            ByVal Value As Int16, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            MyBase.Set(Value)
        End Sub
        ''' <summary>
        ''' Unsigned 16-bit input follows the same full-scale-then-store order.
        ''' </summary>
        Public Overloads Sub [Set]( _
            ByVal Value As UInt16, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            MyBase.Set(Value)
        End Sub

        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">データ</param>
        ''' <param name="Fsv">FSV</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set]( _
            ByVal Value As Int32, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            MyBase.Set(Value)
        End Sub
        ''' <summary>
        ''' Same order for UInt32. The base decides how the value fits two hex digits.
        ''' </summary>
        Public Overloads Sub [Set]( _
            ByVal Value As UInt32, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            MyBase.Set(Value)
        End Sub

        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">データ</param>
        ''' <param name="Fsv">FSV</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set]( _
            ByVal Value As Int64, _
            Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            MyBase.Set(Value)
        End Sub
        ''' <summary>
        ''' Same order for UInt64.
        ''' </summary>
        Public Overloads Sub [Set]( _
            ByVal Value As UInt64, _
             Optional ByVal Fsv As Integer = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then
                _Fsv = Fsv
            End If
            MyBase.Set(Value)
        End Sub

    End Class

End Namespace

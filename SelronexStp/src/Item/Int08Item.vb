' A two-hex-digit item that reads its stored hex as a signed or unsigned byte and can scale either
' reading by the factor. Each Magnified property chooses the raw, divided or multiplied form from
' _Calc. Two text builders assemble labelled lines; the signed one is the default indexer. The
' contact, full-scale and temperature items in this namespace derive from it and inherit the
' two-digit width and copy behaviour set here.
Imports System.Text

Namespace Item

    ''' <summary>I08
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数2桁に関する変換機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int    を引き継ぎ、独自の処理を実装する。
    ''' </remarks>
    Public Class Int08Item
        Inherits IntItem


        '==============================================================================
        ' 定数
        '------------------------------------------------------------------------------
        Protected Const _LEN_DATA As Integer = 2                            ' データ長 2/2 : 1 LSB

        '==============================================================================
        ' コンストラクタ
        '------------------------------------------------------------------------------
        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Mag">計算時係数</param>
        ''' <param name="Calc">計算方法</param>
        ''' <remarks></remarks>
        Public Sub New( _
            Optional ByVal Mag As Double = _DEF_MAG, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None _
        )
            ' Two hex digits: Set writes at this width and Bin defaults to 8 binary digits.
            MyBase.New(_LEN_DATA)
            ' Through IntItem.Initialize, a Mag of 0 becomes 1.0, a Calc with underlying value 0
            ' keeps the base's None, and text and hex are cleared.
            Initialize(Mag, Calc)
        End Sub

        ''' <summary>コンストラクタ：代入
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As Int08Item)
            ' Calls the width constructor rather than IntItem's copy constructor, so the width is
            ' this class's constant. The other four fields are copied by hand.
            MyBase.New(_LEN_DATA)

            With Src
                _Mag = .Magnification
                _Calc = .CalcType
                _Txt = .ConvertedText
                _Hex = .Hex
            End With
        End Sub


        '==============================================================================
        ' フィールドアクセスメソッド
        '------------------------------------------------------------------------------
        ''' <summary>データ長
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property Length As Integer
            Get
                Return _LEN_DATA
            End Get
        End Property


        ''' <summary>値 : Signed
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Signed As SByte
            Get
                ' Signed and Unsigned read the same hex through different Conv.Cast conversions.
                ' Nothing is cached, so every access parses _Hex again.
                Return Int08
            End Get
        End Property

        ''' <summary>値 : Unsigned
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Unsigned As Byte
            Get
                Return UInt08
            End Get
        End Property

        ''' <summary>値 : Signed : 除算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SignedDivided As Double
            Get
                ' The signed reading goes in as the dividend and _Mag as the divisor. The unsigned
                ' and multiply variants below follow the same shape.
                Return Conv.Calc.Divide(Me.Int08, _Mag, True)
            End Get
        End Property

        ''' <summary>値 : Unsigned : 除算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UnsignedDivided As Double
            Get
                Return Conv.Calc.Divide(Me.UInt08, _Mag, True)
            End Get
        End Property

        ''' <summary>値 : Signed : 乗算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SignedMultiplied As Double
            Get
                Return Conv.Calc.Multiply(Me.Int08, _Mag)
            End Get
        End Property

        ''' <summary>値 : Unsigned : 乗算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UnsignedMultiplied As Double
            Get
                Return Conv.Calc.Multiply(Me.UInt08, _Mag)
            End Get
        End Property

        ''' <summary>値 : Signed : 計算済み
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SignedMagnified As Double
            Get
                Dim Value As Double = 0.0

                ' Divide and Multiply select the scaled forms. Any other value, None included,
                ' returns the signed byte as Double and ignores _Mag. For example, with _Calc set
                ' to Multiply and _Mag at 0.5, the result is Conv.Calc.Multiply(Int08, 0.5).
                Select Case _Calc
                    Case CalcIndex.Divide
                        Value = SignedDivided

                    Case CalcIndex.Multiply
                        Value = SignedMultiplied

                    Case Else
                        Value = Signed
                End Select

                Return Value
            End Get
        End Property

        ''' <summary>値 : Unsigned : 計算済み
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UnsignedMagnified As Double
            Get
                Dim Value As Double = 0.0

                ' Same selection as SignedMagnified, but built on the unsigned byte.
                Select Case _Calc
                    Case CalcIndex.Divide
                        Value = UnsignedDivided

                    Case CalcIndex.Multiply
                        Value = UnsignedMultiplied

                    Case Else
                        Value = Unsigned
                End Select

                Return Value
            End Get
        End Property


        ''' <summary>全体情報 : Signed
        ''' </summary>
        ''' <param name="Hex">True：有効 / False：無効</param>
        ''' <param name="Int">True：有効 / False：無効</param>
        ''' <param name="Bin">True：有効 / False：無効</param>
        ''' <param name="Mag">True：有効 / False：無効</param>
        ''' <param name="Text">True：有効 / False：無効</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property InfoSigned( _
            ByVal Hex As Boolean, _
            ByVal [Int] As Boolean, _
            ByVal Bin As Boolean, _
            ByVal Mag As Boolean, _
            ByVal Text As Boolean _
        ) As String
            Get
                Dim Info As StringBuilder = New StringBuilder()

                ' Each True flag adds one line, in the order hex, signed decimal, binary,
                ' magnified, text. All five False gives an empty string. As the default indexer,
                ' it is called as item(True, True, False, False, False).
                If Hex = True Then
                    Info.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                End If

                If Int = True Then
                    ' Formats the SByte reading, so a negative byte shows with its minus sign.
                    Info.AppendLine(String.Format("Dec: {0}", Me.Signed))
                End If

                If Bin = True Then
                    ' The binary line, 8 digits by default, carries no label, unlike the hex,
                    ' decimal and magnified lines.
                    Info.AppendLine(Me.BinWithSpace)
                End If

                If Mag = True Then
                    Info.AppendLine(String.Format("Mag: {0}", Me.SignedMagnified))
                End If

                If Text = True Then
                    Info.AppendLine(Me.ConvertedText)
                End If

                Return Info.ToString()
            End Get
        End Property

        ''' <summary>全体情報 : UnSigned
        ''' </summary>
        ''' <param name="Hex">True：有効 / False：無効</param>
        ''' <param name="UInt">True：有効 / False：無効</param>
        ''' <param name="Bin">True：有効 / False：無効</param>
        ''' <param name="UMag">True：有効 / False：無効</param>
        ''' <param name="Text">True：有効 / False：無効</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property InfoUnsigned( _
            ByVal Hex As Boolean, _
            ByVal UInt As Boolean, _
            Optional ByVal Bin As Boolean = False, _
            Optional ByVal UMag As Boolean = False, _
            Optional ByVal Text As Boolean = False _
        ) As String
            Get
                Dim Info As StringBuilder = New StringBuilder()

                ' Same layout as InfoSigned, with the unsigned reading and magnification. The last
                ' three flags default to False, so InfoUnsigned(True, True) returns just the hex
                ' and decimal lines.
                If Hex = True Then
                    Info.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                End If

                If UInt = True Then
                    Info.AppendLine(String.Format("Dec: {0}", Me.Unsigned))
                End If

                If Bin = True Then
                    Info.AppendLine(Me.BinWithSpace)
                End If

                If UMag = True Then
                    ' Uses UnsignedMagnified, so the line follows _Calc in the same way as the
                    ' signed builder.
                    Info.AppendLine(String.Format("Mag: {0}", Me.UnsignedMagnified))
                End If

                If Text = True Then
                    Info.AppendLine(Me.ConvertedText)
                End If

                Return Info.ToString()
            End Get
        End Property

    End Class

End Namespace

' An item whose hex is a single digit wide, built directly on IntItem. It offers unsigned readings
' only: the byte read from that digit, the byte divided or multiplied by the factor, and a choice
' between them driven by _Calc. A default five-flag indexer builds a text block from whichever
' parts are switched on.
Imports System.Text

Namespace Item

    ''' <summary>U03
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数2桁に関する変換機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int    を引き継ぎ、独自の処理を実装する。
    ''' </remarks>
    Public Class Int04Item
        Inherits IntItem


        '==============================================================================
        ' 定数
        '------------------------------------------------------------------------------
        Protected Const _LEN_DATA As Integer = 1                            ' データ長 2/2 : 1 LSB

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
            ' A width of 1 makes every Set store one hex digit and makes Bin default to 4 binary
            ' digits.
            MyBase.New(_LEN_DATA)
            ' IntItem.Initialize maps a Mag of 0 to 1.0 and leaves hex and text empty until a Set.
            Initialize(Mag, Calc)
        End Sub

        ''' <summary>コンストラクタ：代入
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As Int04Item)
            ' The width comes from this class's constant, not from Src. The other four fields are
            ' copied through Src's public properties.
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
                ' Shared, so callers can read the digit width without creating an item.
                Return _LEN_DATA
            End Get
        End Property


        ''' <summary>値 : Unsigned
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Unsigned As Byte
            Get
                ' Reads the one-digit hex through the 8-bit unsigned conversion.
                Return UInt08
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

        ''' <summary>値 : Unsigned : 計算済み
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UnsignedMagnified As Double
            Get
                Dim Value As Double = 0.0

                ' Divide and Multiply select the scaled forms. Any other _Calc returns the raw
                ' byte widened to Double, so _Mag has no effect.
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


        ''' <summary>全体情報 : Unsigned
        ''' </summary>
        ''' <param name="Hex">True：有効 / False：無効</param>
        ''' <param name="UInt">True：有効 / False：無効</param>
        ''' <param name="Bin">True：有効 / False：無効</param>
        ''' <param name="UMag">True：有効 / False：無効</param>
        ''' <param name="Text">True：有効 / False：無効</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property InfoUnsigned( _
            ByVal Hex As Boolean, _
            ByVal UInt As Boolean, _
            ByVal Bin As Boolean, _
            ByVal UMag As Boolean, _
            ByVal Text As Boolean _
        ) As String
            Get
                Dim Info As StringBuilder = New StringBuilder()

                ' Each True flag appends one line, in the fixed order hex, decimal, binary,
                ' magnified, text. All False gives an empty string. As the default indexer, it is
                ' reached as item(True, True, False, False, False).
                If Hex = True Then
                    Info.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                End If

                If UInt = True Then
                    Info.AppendLine(String.Format("Dec: {0}", Me.Unsigned))
                End If

                If Bin = True Then
                    ' Binary comes from BinWithSpace at its default width, which for this item is
                    ' four digits. It is the only line without a label.
                    Info.AppendLine(Me.BinWithSpace)
                End If

                If UMag = True Then
                    Info.AppendLine(String.Format("Mag: {0}", Me.UnsignedMagnified))
                End If

                If Text = True Then
                    ' Appends _Txt as stored through ConvertedText, with no label or formatting.
                    Info.AppendLine(Me.ConvertedText)
                End If

                Return Info.ToString()
            End Get
        End Property

    End Class

End Namespace

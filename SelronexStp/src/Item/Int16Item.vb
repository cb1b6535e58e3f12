' A four-hex-digit item that reads its hex as Int16 or UInt16 and scales either reading by the
' factor selected through _Calc. The text builders come in pairs. The Integer version counts a
' flag only when it equals 1. The Boolean version maps True to 1 and False to 0, then forwards to
' the Integer one. The signed pair forms the default indexer. The speed, Q-format and 16-bit
' contact items derive from this class.
Imports System.Text

Namespace Item

    ''' <summary>I16
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数2桁に関する変換機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int    を引き継ぎ、独自の処理を実装する。
    ''' </remarks>
    Public Class Int16Item
        Inherits IntItem


        '==============================================================================
        ' 定数
        '------------------------------------------------------------------------------
        Protected Const _LEN_DATA As Integer = 4                            ' データ長 2/2 : 1 LSB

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
            ' Four hex digits: Set writes at this width and Bin defaults to 16 binary digits.
            MyBase.New(_LEN_DATA)
            ' IntItem.Initialize maps a factor of 0 to 1.0 and clears text and hex.
            Initialize(Mag, Calc)
        End Sub

        ''' <summary>コンストラクタ：代入
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As Int16Item)
            ' The width comes from this class's constant. The remaining fields are copied from
            ' Src's properties.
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
        Public ReadOnly Property Signed As Int16
            Get
                ' Returns the base IntItem 16-bit signed reading of the four-digit hex, parsed
                ' again on every access.
                Return Int16
            End Get
        End Property

        ''' <summary>値 : Unsigned
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Unsigned As UInt16
            Get
                Return UInt16
            End Get
        End Property

        ''' <summary>値 : Signed : 除算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SignedDivided As Double
            Get
                ' Signed reading as dividend, _Mag as divisor. The three sibling properties differ
                ' only in the reading and the operation.
                Return Conv.Calc.Divide(Me.Int16, _Mag, True)
            End Get
        End Property

        ''' <summary>値 : Unsigned : 除算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UnsignedDivided As Double
            Get
                Return Conv.Calc.Divide(Me.UInt16, _Mag, True)
            End Get
        End Property

        ''' <summary>値 : Signed : 乗算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SignedMultiplied As Double
            Get
                Return Conv.Calc.Multiply(Me.Int16, _Mag)
            End Get
        End Property

        ''' <summary>値 : Unsigned : 乗算
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property UnsignedMultiplied As Double
            Get
                Return Conv.Calc.Multiply(Me.UInt16, _Mag)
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

                ' Divide and Multiply pick the scaled form. Anything else returns the raw Int16 as
                ' Double, without applying _Mag.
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

                ' Unsigned counterpart, used by SpeedItem as its Hz value.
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
        ''' <param name="Hex">1：有効 / 他：無効</param>
        ''' <param name="Int">1：有効 / 他：無効</param>
        ''' <param name="Bin">1：有効 / 他：無効</param>
        ''' <param name="Mag">1：有効 / 他：無効</param>
        ''' <param name="Text">1：有効 / 他：無効</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property InfoSigned( _
            ByVal Hex As Integer, _
            ByVal Int As Integer, _
            ByVal Bin As Integer, _
            ByVal Mag As Integer, _
            ByVal Text As Integer _
        ) As String
            Get
                Dim Info As StringBuilder = New StringBuilder()

                ' A flag takes effect only when it is exactly 1, so 0, 2 or -1 all leave its line
                ' out. Lines follow the order hex, signed decimal, binary, magnified, text.
                If Hex = 1 Then
                    Info.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                End If

                If Int = 1 Then
                    Info.AppendLine(String.Format("Dec: {0}", Me.Signed))
                End If

                If Bin = 1 Then
                    ' The binary line is unlabelled and 16 digits wide by default.
                    Info.AppendLine(Me.BinWithSpace)
                End If

                If Mag = 1 Then
                    Info.AppendLine(String.Format("Mag: {0}", Me.SignedMagnified))
                End If

                If Text = 1 Then
                    Info.AppendLine(Me.ConvertedText)
                End If

                Return Info.ToString()
            End Get
        End Property
        Default Public ReadOnly Property InfoSigned( _
            ByVal Hex As Boolean, _
            ByVal Int As Boolean, _
            Optional ByVal Bin As Boolean = False, _
            Optional ByVal Mag As Boolean = False, _
            Optional ByVal Text As Boolean = False _
       ) As String
            Get
                ' Boolean front end for the Integer overload: each True becomes 1 and each False
                ' 0. The last three flags default to False, so item(True, True) yields the hex and
                ' signed decimal lines. Both overloads are Default, so the argument types decide
                ' which one an indexer call reaches.
                Return InfoSigned( _
                    If(Hex, 1, 0), _
                    If([Int], 1, 0), _
                    If(Bin, 1, 0), _
                    If(Mag, 1, 0), _
                    If(Text, 1, 0) _
                )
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
            ByVal Hex As Integer, _
            ByVal UInt As Integer, _
            ByVal Bin As Integer, _
            ByVal UMag As Integer, _
            ByVal Text As Integer _
        ) As String
            Get
                Dim Info As StringBuilder = New StringBuilder()

                ' Same exact-1 rule as InfoSigned, using the unsigned reading and unsigned
                ' magnification.
                If Hex = 1 Then
                    Info.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                End If

                If UInt = 1 Then
                    Info.AppendLine(String.Format("Dec: {0}", Me.Unsigned))
                End If

                If Bin = 1 Then
                    Info.AppendLine(Me.BinWithSpace)
                End If

                If UMag = 1 Then
                    Info.AppendLine(String.Format("Mag: {0}", Me.UnsignedMagnified))
                End If

                If Text = 1 Then
                    Info.AppendLine(Me.ConvertedText)
                End If

                Return Info.ToString()
            End Get
        End Property
        Public ReadOnly Property InfoUnsigned( _
            ByVal Hex As Boolean, _
            ByVal UInt As Boolean, _
            Optional ByVal Bin As Boolean = False, _
            Optional ByVal UMag As Boolean = False, _
            Optional ByVal Text As Boolean = False _
        ) As String
            Get
                ' Boolean wrapper using the same True-to-1 mapping. Unlike the signed pair it is
                ' not Default, so it must be called by name.
                Return InfoUnsigned( _
                    If(Hex, 1, 0), _
                    If(UInt, 1, 0), _
                    If(Bin, 1, 0), _
                    If(UMag, 1, 0), _
                    If(Text, 1, 0) _
                )
            End Get
        End Property

    End Class

End Namespace

' A two-digit temperature item covering -32 to 223 degrees, 256 values stored as one unsigned
' byte. Raw readings up to 223 are taken as they are. Readings above 223 wrap down by 256, so the
' top 32 codes stand for -32 to -1. The Set overloads do the reverse mapping before storing when
' IsTemp is True. Signed, Temp16, Temp32, Temp64 and Info all read through the wrap.
Imports System.Text

Namespace Item

    ''' <summary>温度型 16進数 : 1Byte == Signed8bit
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数1桁に関する変換機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int08    を引き継ぎ、独自の処理を実装する。
    '''     -32 ~ 223       : 16進数 ・ int8
    '''      0x00 ~ 0xDF    : 16進数 ・ uint8
    ''' </remarks>
    Public Class TempItem
        Inherits Int08Item


        '==============================================================================
        ' 定数
        '------------------------------------------------------------------------------
        Private Const _MAX_TEMP As Integer = 223
        ''' <summary>
        ''' (_MAX_TEMP - _MIN_TEMP) + 1 equals 256. This is the wrap amount used by every reading
        ''' and by the IsTemp Set overloads.
        ''' </summary>
        Private Const _MIN_TEMP As Integer = -32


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
            ' The two-digit base is built with the default factor, then the caller's factor and
            ' calculation are applied, and the hex is cleared.
            MyBase.New(_DEF_MAG, CalcIndex.None)
            Initialize(Mag, Calc)
        End Sub

        ''' <summary>コンストラクタ 
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As TempItem)
            ' There are no extra fields, so the Int08Item copy is complete.
            MyBase.New(Src)
        End Sub


        '==============================================================================
        ' フィールドアクセスメソッド
        '------------------------------------------------------------------------------
        ''' <summary>温度 : 摂氏 : 上限
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property RangeUpper As Integer
            Get
                ' Shared, so the range can be read without an instance.
                Return _MAX_TEMP
            End Get
        End Property

        ''' <summary>温度 : 摂氏 : 下限
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property RangeLower As Integer
            Get
                Return _MIN_TEMP
            End Get
        End Property


        '------------------------------------------------------------------------------
        ' 値
        '------------------------------------------------------------------------------
        ''' <summary>値 : Temp 16bit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads ReadOnly Property Signed As Int16
            Get
                ' For callers holding TempItem, this replaces Int08Item's SByte Signed and returns
                ' the wrapped temperature instead.
                Return Temp16
            End Get
        End Property

        ''' <summary>値 : Temp 16bit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Temp16 As Int16
            Get
                Dim Temp As Int16 = Int16
                ' For example, a raw reading of 224 becomes 224 - 256 = -32, 255 becomes -1, and
                ' 223 stays 223.
                Return If(Temp <= _MAX_TEMP, Temp, Temp - ((_MAX_TEMP - _MIN_TEMP) + 1))
            End Get
        End Property

        ''' <summary>値 : Temp 32bit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Temp32 As Int32
            Get
                Dim Temp As Int32 = Int32
                ' The same wrap in 32 bits; Info displays this form.
                Return If(Temp <= _MAX_TEMP, Temp, Temp - ((_MAX_TEMP - _MIN_TEMP) + 1))
            End Get
        End Property

        ''' <summary>値 : Temp 64bit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Temp64 As Int64
            Get
                Dim Temp As Int64 = Int64
                ' The same wrap in 64 bits, on the Int64 reading.
                Return If(Temp <= _MAX_TEMP, Temp, Temp - ((_MAX_TEMP - _MIN_TEMP) + 1))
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

                Sb.AppendLine(Me.HexWith0x)
                ' The raw byte is shown next to the wrapped temperature, so both the code and its
                ' degree value appear.
                Sb.AppendLine(Me.UInt08.ToString())
                Sb.AppendLine(String.Format("deg.C: {0}", Me.Temp32))

                Return Sb.ToString()
            End Get
        End Property


        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">設定データ</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set](ByVal Value As Int16, Optional ByVal IsTemp As Boolean = False)
            If IsTemp Then
                ' With IsTemp, a negative temperature is mapped to its stored code by adding 256,
                ' so -32 becomes 224 and -1 becomes 255. Values of 0 and above are stored as
                ' given. Without IsTemp the value goes in unchanged.
                Value = If(0 <= Value, Value, (_MAX_TEMP - _MIN_TEMP) + Value + 1)
            End If
            ' Resolves to IntItem.Set(Int16), which stores the value at two hex digits.
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set](ByVal Value As UInt16, Optional ByVal IsTemp As Boolean = False)
            If IsTemp Then
                ' An unsigned value is never below 0, so in this overload IsTemp leaves the value
                ' as it is.
                Value = If(0 <= Value, Value, (_MAX_TEMP - _MIN_TEMP) + Value + 1)
            End If
            MyBase.Set(Value)
        End Sub


        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">設定データ</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set](ByVal Value As Integer, Optional ByVal IsTemp As Boolean = False)
            If IsTemp Then
                ' Same mapping for Integer: -10 becomes 246 before storing.
                Value = If(0 <= Value, Value, (_MAX_TEMP - _MIN_TEMP) + Value + 1)
            End If
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set](ByVal Value As UInteger, Optional ByVal IsTemp As Boolean = False)
            If IsTemp Then
                ' Unsigned again, so the IsTemp branch keeps the value unchanged.
                Value = If(0 <= Value, Value, (_MAX_TEMP - _MIN_TEMP) + Value + 1)
            End If
            MyBase.Set(Value)
        End Sub


        ''' <summary>格納
        ''' </summary>
        ''' <param name="Value">設定データ</param>
        ''' <remarks></remarks>
        Public Overloads Sub [Set](ByVal Value As Long, Optional ByVal IsTemp As Boolean = False)
            If IsTemp Then
                ' Same mapping for Long: -1 becomes 255.
                Value = If(0 <= Value, Value, (_MAX_TEMP - _MIN_TEMP) + Value + 1)
            End If
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set](ByVal Value As ULong, Optional ByVal IsTemp As Boolean = False)
            If IsTemp Then
                ' Unsigned 64-bit input is never negative, so it is stored as given.
                Value = If(0 <= Value, Value, (_MAX_TEMP - _MIN_TEMP) + Value + 1)
            End If
            MyBase.Set(Value)
        End Sub

    End Class

End Namespace

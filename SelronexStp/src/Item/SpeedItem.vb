' A four-digit speed item. Its frequency is Int16Item's unsigned reading after the factor and
' calculation, and the rpm forms are derived from that value through Conv.Speed. Every speed
' property starts from UnsignedMagnified, so changing Magnification or CalcType shifts Hz and all
' rpm readings together. The default indexer formats Hz and rpm with a pattern the caller
' supplies.
Imports System.Text

Namespace Item

    ''' <summary>速度型 16進数
    ''' </summary>
    ''' <remarks>
    ''' 機能：Item    で使用する整数2桁に関する変換機能を提供する
    ''' 備考：クラス宣言部
    '''     Inherits    Stp.Item.Int16    を引き継いで処理を実装する。
    ''' </remarks>
    Public Class SpeedItem
        Inherits Int16Item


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
            ' Builds the base with the default factor first. The caller's factor and calculation
            ' are then applied through IntItem.Initialize, which maps a factor of 0 to 1.0 and
            ' clears the hex.
            MyBase.New(_DEF_MAG, CalcIndex.None)
            Initialize(Mag, Calc)
        End Sub

        ''' <summary>コンストラクタ
        ''' </summary>
        ''' <param name="Src">元データ</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal Src As SpeedItem)
            ' This class adds no fields, so the Int16Item copy is complete.
            MyBase.New(Src)
        End Sub


        '==============================================================================
        ' フィールドアクセスメソッド
        '------------------------------------------------------------------------------
        ''' <summary>速度 : Hz
        ''' </summary>
        ''' <value></value>
        ''' <returns>Hz</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Hz As Double
            Get
                ' Taken from the unsigned reading, so Hz is never derived from a negative raw
                ' value.
                Return MyBase.UnsignedMagnified
            End Get
        End Property

        ''' <summary>速度 : rpm
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Rpm As Double
            Get
                Return Conv.Speed.HzToRpm(MyBase.UnsignedMagnified)
            End Get
        End Property

        ''' <summary>速度 : rpm
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>switch文用、0.5区切り</remarks>
        Public ReadOnly Property Rpm500 As Integer
            Get
                ' Conv.Speed.HzToRpm500 turns the same magnified value into an Integer key, as
                ' Rpm5000 does with its own conversion.
                Return Conv.Speed.HzToRpm500(MyBase.UnsignedMagnified)
            End Get
        End Property

        ''' <summary>速度 : rpm
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>switch文用</remarks>
        Public ReadOnly Property Rpm5000 As Integer
            Get
                Return Conv.Speed.HzToRpm5000(MyBase.UnsignedMagnified)
            End Get
        End Property

        ''' <summary>速度
        ''' </summary>
        ''' <value>Hz,Rpmを表示するフォーマット</value>
        ''' <returns>Hz,Rpm</returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property HzRpm(ByVal Format As String) As String
            Get
                ' Format receives Hz as {0} and Rpm as {1}. For example, "{0} Hz / {1} rpm" prints
                ' both, while a pattern using {2} or higher makes String.Format throw a
                ' FormatException.
                Return String.Format(Format, Hz, Rpm)
            End Get
        End Property

        ''' <summary>全体情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Info As String
            Get
                Dim Sb As New StringBuilder()

                ' Dec shows the raw UInt16, while Mag and Hz both show UnsignedMagnified, so those
                ' two lines always match.
                Sb.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                Sb.AppendLine(String.Format("Dec: {0}", Me.UInt16))
                Sb.AppendLine(String.Format("Mag: {0}", Me.UnsignedMagnified))
                Sb.AppendLine(String.Format("Hz : {0}", Me.Hz))
                Sb.AppendLine(String.Format("rpm: {0}", Me.Rpm))

                Return Sb.ToString()
            End Get
        End Property

    End Class

End Namespace

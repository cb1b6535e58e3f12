' Represents 32-bit integer readings stored as eight hex digits. It exposes the IntItem base Int32
' and UInt32 views as Signed and Unsigned, together with scaled versions of them. The magnified
' properties choose division, multiplication or no scaling from the calculation type. The Info
' properties combine the chosen views into line-separated text. Min32Item reads the unsigned value
' as minutes and formats it as days, hours and minutes.
#Region " Option "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Text

Imports Selronex.Stp.Conv

#End Region

Namespace Item

    Public Class Int32Item
        Inherits IntItem

#Region " Constant "

        ''' <summary>
        ''' Data length handed to IntItem: eight digits at four bits each covers 32 bits.
        ''' </summary>
        Protected Const _LEN_DATA As Int32 = 8

#End Region

#Region " Constructor & Destructor "


        Public Sub New( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None _
        )
            ' Sizes the base for eight digits, then applies magnification and calculation type.
            ' The defaults 1.0 and None mean no scaling.
            MyBase.New( _LEN_DATA)
            Me.Initialize( Mag, Calc)
        End Sub

        ''' <summary>
        ''' Copies magnification, calculation type, converted text and hex from Src's public
        ''' members. A Nothing Src raises NullReferenceException when the first one is read.
        ''' </summary>
        Public Sub New( _
            ByVal Src As Int32Item _
        )
            MyBase.New( _LEN_DATA)
            With Src
                _Mag = .Magnification
                _Calc = .CalcType
                _Txt = .ConvertedText
                _Hex = .Hex
            End With
        End Sub

#End Region

#Region " Property "

        ''' <summary>
        ''' Shared, so the expected digit count is available without an instance.
        ''' </summary>
        Public Shared ReadOnly Property Length( _
        ) As Int32
            Get
                Return _LEN_DATA
            End Get
        End Property

        ''' <summary>
        ''' Signed and Unsigned return the base Int32 and UInt32 views under the names the other
        ''' sized items also use.
        ''' </summary>
        ReadOnly Property Signed( _
        ) As Int32
            Get
                Return MyBase.Int32
            End Get
        End Property

        ReadOnly Property Unsigned( _
        ) As UInt32
            Get
                Return MyBase.UInt32
            End Get
        End Property

        ReadOnly Property SignedDivided( _
        ) As Double
            Get
                ' The divided and multiplied properties read the base views directly, giving the
                ' same values as Signed and Unsigned.
                Return Stp.Conv.Calc.Divide(MyBase.Int32, _Mag, True)
            End Get
        End Property

        ReadOnly Property UnsignedDivided( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(MyBase.UInt32, _Mag, True)
            End Get
        End Property

        ReadOnly Property SignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(MyBase.Int32, _Mag)
            End Get
        End Property

        ReadOnly Property UnsignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(MyBase.UInt32, _Mag)
            End Get
        End Property

        ReadOnly Property SignedMagnified( _
        ) As Double
            Get
                Dim value As Double = 0.0
                ' Divide and Multiply use _Mag. Any other calculation type returns Signed widened
                ' to Double, which is exact for every 32-bit value.
                Select Case _Calc
                    Case CalcIndex.Divide   : value = Me.SignedDivided
                    Case CalcIndex.Multiply : value = Me.SignedMultiplied
                    Case Else               : value = Me.Signed
                End Select
                Return value
            End Get
        End Property

        ReadOnly Property UnsignedMagnified( _
        ) As Double
            Get
                Dim value As Double = 0.0
                ' Same selection as SignedMagnified, over the unsigned base view.
                Select Case _Calc
                    Case CalcIndex.Divide   : value = Me.UnsignedDivided
                    Case CalcIndex.Multiply : value = Me.UnsignedMultiplied
                    Case Else               : value = Me.Unsigned
                End Select
                Return value
            End Get
        End Property

        ''' <summary>
        ''' Adds the selected parts in a fixed order: hex, decimal, binary, magnified, text. With
        ''' every flag False the result is an empty string.
        ''' </summary>
        ReadOnly Property InfoSigned( _
            ByVal Hex As Boolean, _
            ByVal Int As Boolean, _
            ByVal Bin As Boolean, _
            ByVal Mag As Boolean, _
            ByVal Text As Boolean _
        ) As String
            Get
                Dim buf As New StringBuilder
                If Hex Then buf.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                If Int Then buf.AppendLine(String.Format("Dec: {0}", Me.Signed))
                If Bin Then buf.AppendLine(Me.BinWithSpace(-1))
                If Mag Then buf.AppendLine(String.Format("Mag: {0}", Me.SignedMagnified))
                If Text Then buf.AppendLine(Me.ConvertedText)
                Return buf.ToString
            End Get
        End Property

        ''' <summary>
        ''' Unsigned counterpart of InfoSigned. Its Dec and Mag lines come from the UInt32 view.
        ''' </summary>
        ReadOnly Property InfoUnsigned( _
            ByVal Hex As Boolean, _
            ByVal UInt As Boolean, _
            ByVal Bin As Boolean, _
            ByVal UMag As Boolean, _
            ByVal Text As Boolean _
        ) As String
            Get
                Dim buf As New StringBuilder
                If Hex Then buf.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                If UInt Then buf.AppendLine(String.Format("Dec: {0}", Me.Unsigned))
                If Bin Then buf.AppendLine(Me.BinWithSpace(-1))
                If UMag Then buf.AppendLine(String.Format("Mag: {0}", Me.UnsignedMagnified))
                If Text Then buf.AppendLine(Me.ConvertedText)
                Return buf.ToString
            End Get
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Reads the unsigned 32-bit value as a count of minutes.
    ''' </summary>
    Public Class Min32Item
        Inherits Int32Item

#Region " Constructor "

        Public Sub New( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None _
        )
            ' Builds a neutral base first, then applies the caller's settings. The time properties
            ' ignore the magnification because they read UInt32 directly.
            MyBase.New(1.0, CalcIndex.None)
            Me.Initialize( Mag, Calc)
        End Sub

        Public Sub New( _
            ByVal Src As Min32Item _
        )
            MyBase.New( DirectCast( Src, Int32Item))
        End Sub

#End Region

#Region " Property "

        ReadOnly Property Min( _
        ) As UInt32
            Get
                Return Me.UInt32
            End Get
        End Property

        ReadOnly Property Hour( _
            Optional ByVal IsTruncated As Boolean = True _
        ) As Double
            Get
                ' Converts minutes to hours: 150 minutes gives 2.5, or 2 when truncated.
                Dim conv As Double = Me.UInt32 / 60.0
                If IsTruncated Then Return Math.Floor(conv) Else Return conv
            End Get
        End Property

        ReadOnly Property Day( _
            Optional ByVal IsTruncated As Boolean = True _
        ) As Double
            Get
                ' 1440 is the number of minutes in a day (24 × 60).
                Dim conv As Double = Me.UInt32 / 1440.0
                If IsTruncated Then Return Math.Floor(conv) Else Return conv
            End Get
        End Property

        ''' <summary>
        ''' For 3000 minutes: Day is floor(2.083) = 2, Hour is 50 Mod 24 = 2 and minutes are 3000
        ''' Mod 60 = 0, giving "2d 02h 00m".
        ''' </summary>
        ReadOnly Property DayHourMin( _
        ) As String
            Get
                Dim dayValue As Double = Me.Day
                Dim hourValue As Double = Me.Hour Mod 24.0
                Dim minValue As Double = Me.Min Mod 60.0
                Return String.Format("{0}d {1:00}h {2:00}m", dayValue, hourValue, minValue)
            End Get
        End Property

        ReadOnly Property Info( _
        ) As String
            Get
                Dim buf As New StringBuilder
                buf.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                buf.AppendLine(String.Format("Dec: {0}", Me.Unsigned))
                buf.AppendLine(Me.DayHourMin)
                ' Day and Hour are shown untruncated here, unlike in DayHourMin.
                buf.AppendLine(String.Format("Day: {0}", Me.Day(False)))
                buf.AppendLine(String.Format("Hour: {0}", Me.Hour(False)))
                buf.AppendLine(String.Format("Min: {0}", Me.Min))
                Return buf.ToString
            End Get
        End Property

#End Region

    End Class

End Namespace

' Represents 24-bit integer readings held as hex text and derives signed, unsigned and magnified
' values from them on every read. Int24Item decodes the signed value with Cast.HexToInt24 and
' takes the unsigned value from the base UInt32 view. It applies the magnification only when the
' calculation type is Divide or Multiply. The Info properties put the selected views together as
' multi-line text. Min24Item reads the unsigned value as a count of minutes and breaks it into
' days, hours and minutes.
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

    Public Class Int24Item
        Inherits IntItem

#Region " Constant "

        ''' <summary>
        ''' Data length handed to IntItem: six digits at four bits each covers 24 bits.
        ''' </summary>
        Protected Const _LEN_DATA As Int32 = 6

#End Region

#Region " Constructor & Destructor "


        Public Sub New( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None _
        )
            ' Sizes the base for six digits, then applies magnification and calculation type. The
            ' defaults 1.0 and None leave readings unscaled.
            MyBase.New( _LEN_DATA)
            Me.Initialize( Mag, Calc)
        End Sub

        ''' <summary>
        ''' Builds a new item from another item's public state. Magnification, calculation type,
        ''' converted text and hex are copied one by one; a Nothing Src raises
        ''' NullReferenceException at the first member read.
        ''' </summary>
        Public Sub New( _
            ByVal Src As Int24Item _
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
        ''' Shared, so the expected length can be checked before any instance exists.
        ''' </summary>
        Public Shared ReadOnly Property Length( _
            ) As Int32
            Get
                Return _LEN_DATA
            End Get
        End Property

        ReadOnly Property Int24( _
        ) As Int32
            Get
                ' Decodes the hex as a signed 24-bit value returned in an Int32.
                Return Cast.HexToInt24(_Hex, True)
            End Get
        End Property

        ReadOnly Property UInt24( _
        ) As UInt32
            Get
                Return Cast.HexToUInt24(_Hex, True)
            End Get
        End Property

        ReadOnly Property Signed( _
        ) As Int32
            Get
                Return Me.Int24
            End Get
        End Property

        ReadOnly Property Unsigned( _
        ) As UInt32
            Get
                ' Reads the base class UInt32 view of the hex. The unsigned divided, multiplied
                ' and magnified properties all use this same view.
                Return Me.UInt32
            End Get
        End Property

        ReadOnly Property SignedDivided( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(Me.Int24, _Mag, True)
            End Get
        End Property

        ReadOnly Property UnsignedDivided( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(Me.UInt32, _Mag, True)
            End Get
        End Property

        ReadOnly Property SignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(Me.Int24, _Mag)
            End Get
        End Property

        ReadOnly Property UnsignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(Me.UInt32, _Mag)
            End Get
        End Property

        ReadOnly Property SignedMagnified( _
        ) As Double
            Get
                Dim conv As Double = 0.0
                ' Divide and Multiply use _Mag. Any other calculation type returns the raw signed
                ' value widened to Double, which is exact for every 24-bit value.
                Select Case _Calc
                    Case CalcIndex.Divide   : conv = Me.SignedDivided
                    Case CalcIndex.Multiply : conv = Me.SignedMultiplied
                    Case Else               : conv = Me.Signed
                End Select
                Return conv
            End Get
        End Property

        ReadOnly Property UnsignedMagnified( _
        ) As Double
            Get
                Dim conv As Double = 0.0
                Select Case _Calc
                    Case CalcIndex.Divide   : conv = Me.UnsignedDivided
                    Case CalcIndex.Multiply : conv = Me.UnsignedMultiplied
                    Case Else               : conv = Me.Unsigned
                End Select
                Return conv
            End Get
        End Property

        ''' <summary>
        ''' Adds the selected parts in a fixed order: hex, decimal, binary, magnified, converted
        ''' text. With every flag False the result is an empty string.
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
        ''' Unsigned counterpart of InfoSigned. Its Dec and Mag lines come from the base UInt32
        ''' view.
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
    ''' Reads the unsigned value as a whole number of minutes.
    ''' </summary>
    Public Class Min24Item
        Inherits Int24Item

#Region " Constructor "

        Public Sub New( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None _
        )
            ' Neutral base construction followed by the caller's settings. The time properties
            ' read UInt32 directly, so the magnification does not affect them.
            MyBase.New(1.0, CalcIndex.None)
            Me.Initialize( Mag, Calc)
        End Sub

        Public Sub New( _
            ByVal Src As Min24Item _
        )
            MyBase.New( DirectCast( Src, Int24Item))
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
                ' Converts minutes to hours: 90 minutes gives 1.5, or 1 after Math.Floor when
                ' IsTruncated is left True.
                Dim conv As Double = Me.UInt32 / 60.0
                If IsTruncated Then Return Math.Floor(conv) Else Return conv
            End Get
        End Property

        ReadOnly Property Day( _
            Optional ByVal IsTruncated As Boolean = True _
        ) As Double
            Get
                Dim conv As Double = Me.UInt32 / 1440.0
                If IsTruncated Then Return Math.Floor(conv) Else Return conv
            End Get
        End Property

        ''' <summary>
        ''' Splits the count into whole days, remaining hours and remaining minutes. For 1500
        ''' minutes: Day is 1, Hour is 25 Mod 24 = 1 and minutes are 1500 Mod 60 = 0, printed as "1d
        ''' 01h 00m". The {1:00} and {2:00} formats pad to two digits.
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
                ' Unlike DayHourMin, these lines show untruncated fractional days and hours.
                buf.AppendLine(String.Format("Day: {0}", Me.Day(False)))
                buf.AppendLine(String.Format("Hour: {0}", Me.Hour(False)))
                buf.AppendLine(String.Format("Min: {0}", Me.Min))
                Return buf.ToString
            End Get
        End Property

#End Region

    End Class

End Namespace

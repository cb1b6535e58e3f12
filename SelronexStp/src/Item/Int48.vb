' Represents 48-bit integer readings as twelve hex digits. Cast.HexToInt48 and HexToUInt48 decode
' them into 64-bit integers, which are scaled according to the calculation type on each read. The
' Info properties put the selected views together as text. EtmsKernelItem fixes the scaling to
' division by 100 and reads the unsigned result as seconds. From those seconds it derives minutes,
' hours, days and a day-clock string.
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

    Public Class Int48Item
        Inherits IntItem

#Region " Constant "

        ''' <summary>
        ''' Data length handed to IntItem: twelve digits at four bits each covers 48 bits.
        ''' </summary>
        Protected Const _LEN_DATA As Int32 = 12

#End Region

#Region " Constructor & Destructor "


        Public Sub New( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None _
        )
            ' Sizes the base for twelve digits, then applies magnification and calculation type.
            MyBase.New( _LEN_DATA)
            Me.Initialize( Mag, Calc)
        End Sub

        ''' <summary>
        ''' Copies magnification, calculation type, converted text and hex from Src's public
        ''' members. A Nothing Src raises NullReferenceException at the first read.
        ''' </summary>
        Public Sub New( _
            ByVal Src As Int48Item _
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

        Public Shared ReadOnly Property Length( _
        ) As Int32
            Get
                Return _LEN_DATA
            End Get
        End Property

        ReadOnly Property Int48( _
        ) As Int64
            Get
                ' Signed 48-bit decoding widened to Int64. Every 48-bit value also converts to
                ' Double exactly, because 2^48 is below 2^53, the limit for exact Double integers.
                Return Cast.HexToInt48(_Hex, True)
            End Get
        End Property

        ReadOnly Property UInt48( _
        ) As UInt64
            Get
                ' Unsigned 48-bit decoding. Values range from 0 to 2^48 − 1, well inside UInt64.
                Return Cast.HexToUInt48(_Hex, True)
            End Get
        End Property

        ReadOnly Property Signed( _
        ) As Int64
            Get
                Return Me.Int48
            End Get
        End Property

        ReadOnly Property Unsigned( _
        ) As UInt64
            Get
                Return Me.UInt48
            End Get
        End Property

        ReadOnly Property SignedDivided( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(Me.Int48, _Mag, True)
            End Get
        End Property

        ReadOnly Property UnsignedDivided( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(Me.UInt48, _Mag, True)
            End Get
        End Property

        ReadOnly Property SignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(Me.Int48, _Mag)
            End Get
        End Property

        ReadOnly Property UnsignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(Me.UInt48, _Mag)
            End Get
        End Property

        ReadOnly Property SignedMagnified( _
        ) As Double
            Get
                Dim conv As Double = 0.0
                ' Divide and Multiply use _Mag. Any other calculation type returns the decoded
                ' signed value as Double.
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
                ' Same selection as SignedMagnified, over the unsigned 48-bit value.
                ' EtmsKernelItem relies on the Divide branch.
                Select Case _Calc
                    Case CalcIndex.Divide   : conv = Me.UnsignedDivided
                    Case CalcIndex.Multiply : conv = Me.UnsignedMultiplied
                    Case Else               : conv = Me.Unsigned
                End Select
                Return conv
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
        ''' Unsigned counterpart of InfoSigned, using UInt48 and UnsignedMagnified.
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
    ''' Elapsed-time item. Sec is the unsigned 48-bit reading passed to Calc.Divide with 100, and
    ''' the minute, hour and day values are derived from Sec.
    ''' </summary>
    Public Class EtmsKernelItem
        Inherits Int48Item

#Region " Constructor "

        Public Sub New()
            MyBase.New(1.0, CalcIndex.None)
            ' Sets the magnification of 100 and CalcIndex.Divide that every time property here
            ' depends on. The constructor takes no arguments, so callers cannot change this
            ' setting at construction.
            Me.Initialize( 100.0, CalcIndex.Divide)
        End Sub

        Public Sub New( _
            ByVal Src As EtmsKernelItem _
        )
            ' The Int48Item copy constructor keeps the source's magnification and calculation
            ' type, so a copy scales the same way as its source.
            MyBase.New( DirectCast( Src, Int48Item))
        End Sub

#End Region

#Region " Property "

        ReadOnly Property MSec( _
        ) As UInt64
            Get
                ' Returns the raw unsigned 48-bit reading, before the division by 100 that Sec
                ' applies.
                Return Me.UInt48
            End Get
        End Property

        ReadOnly Property Sec( _
        ) As Double
            Get
                Return Me.UnsignedMagnified
            End Get
        End Property

        ReadOnly Property Min( _
            Optional ByVal IsTruncated As Boolean = True _
        ) As Double
            Get
                ' Min(False) keeps the fractional part; the default truncates with Math.Floor.
                Dim conv As Double = Me.UnsignedMagnified / 60.0
                If IsTruncated Then Return Math.Floor(conv) Else Return conv
            End Get
        End Property

        ReadOnly Property Hour( _
            Optional ByVal IsTruncated As Boolean = True _
        ) As Double
            Get
                Dim conv As Double = Me.UnsignedMagnified / 3600.0
                If IsTruncated Then Return Math.Floor(conv) Else Return conv
            End Get
        End Property

        ReadOnly Property Day( _
            Optional ByVal IsTruncated As Boolean = True _
        ) As Double
            Get
                ' 86400 is the number of seconds in a day (24 × 3600).
                Dim conv As Double = Me.UnsignedMagnified / 86400.0
                If IsTruncated Then Return Math.Floor(conv) Else Return conv
            End Get
        End Property

        ''' <summary>
        ''' Builds "d hh:mm:ss" from Sec. If Sec is 90001.23: Day is floor(1.04) = 1, Hour is 25 Mod
        ''' 24 = 1, Min is 1500 Mod 60 = 0 and seconds are floor(90001.23 Mod 60) = 1, giving "1d
        ''' 01:00:01". With WithMsec True, the last field is the base UInt64 reading Mod 100, padded
        ''' to two digits.
        ''' </summary>
        ReadOnly Property DayHourMinSec( _
            ByVal WithMsec As Boolean _
        ) As String
            Get
                Dim dayValue As Double = Me.Day
                Dim hourValue As Double = Me.Hour Mod 24.0
                Dim minValue As Double = Me.Min Mod 60.0
                Dim secValue As Double = Math.Floor(Me.Sec Mod 60.0)
                Dim msecValue As Double = Me.UInt64 Mod 100.0
                If WithMsec Then
                    Return String.Format("{0}d {1:00}:{2:00}:{3:00}.{4:00}", dayValue, hourValue, minValue, secValue, msecValue)
                Else
                    Return String.Format("{0}d {1:00}:{2:00}:{3:00}", dayValue, hourValue, minValue, secValue)
                End If
            End Get
        End Property

        ReadOnly Property Info( _
        ) As String
            Get
                Dim buf As New StringBuilder
                ' The hex and the base UInt64 come first without labels. Then follow the clock
                ' string with its fraction, a blank line, untruncated day, hour and minute values,
                ' Sec, and the raw reading.
                buf.AppendLine(Me.HexWith0x)
                buf.AppendLine(Me.UInt64.ToString)

                buf.AppendLine(Me.DayHourMinSec(True))
                buf.AppendLine()
                buf.AppendLine(String.Format("Day: {0}", Me.Day(False)))
                buf.AppendLine(String.Format("Hour: {0}", Me.Hour(False)))
                buf.AppendLine(String.Format("Min: {0}", Me.Min(False)))
                buf.AppendLine(String.Format("Sec: {0}", Me.Sec))
                buf.AppendLine(String.Format("MSec: {0}", Me.MSec))
                Return buf.ToString
            End Get
        End Property

#End Region

    End Class

End Namespace

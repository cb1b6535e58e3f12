' Represents 64-bit integer readings as sixteen hex digits. It exposes the IntItem base Int64 and
' UInt64 views as Signed and Unsigned, together with scaled versions chosen by the calculation
' type. The Info properties combine the selected views into text with one item per line. Every
' value is recomputed from the stored hex when read.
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

    Public Class Int64Item
        Inherits IntItem

#Region " Constant "

        ''' <summary>
        ''' Data length handed to IntItem: sixteen digits at four bits each covers 64 bits.
        ''' </summary>
        Protected Const _LEN_DATA As Int32 = 16

#End Region

#Region " Constructor & Destructor "


        Public Sub New( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None _
        )
            MyBase.New( _LEN_DATA)
            Me.Initialize( Mag, Calc)
        End Sub

        ''' <summary>
        ''' Copies magnification, calculation type, converted text and hex from Src's public
        ''' members. A Nothing Src raises NullReferenceException at the first read.
        ''' </summary>
        Public Sub New( _
            ByVal Src As Int64Item _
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

        ''' <summary>
        ''' Signed and Unsigned return the base Int64 and UInt64 views under the names the other
        ''' sized items share.
        ''' </summary>
        ReadOnly Property Signed( _
        ) As Int64
            Get
                Return MyBase.Int64
            End Get
        End Property

        ReadOnly Property Unsigned( _
        ) As UInt64
            Get
                Return MyBase.UInt64
            End Get
        End Property

        ReadOnly Property SignedDivided( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(MyBase.Int64, _Mag, True)
            End Get
        End Property

        ReadOnly Property UnsignedDivided( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(MyBase.UInt64, _Mag, True)
            End Get
        End Property

        ReadOnly Property SignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(MyBase.Int64, _Mag)
            End Get
        End Property

        ReadOnly Property UnsignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(MyBase.UInt64, _Mag)
            End Get
        End Property

        ReadOnly Property SignedMagnified( _
        ) As Double
            Get
                Dim value As Double = 0.0
                ' Any type other than Divide or Multiply widens Signed to Double, which is exact
                ' only up to 2^53 in magnitude. For example, 9007199254740993 (2^53 + 1) comes
                ' back as 9007199254740992.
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
                Dim conv As Double = 0.0
                ' Same selection over UInt64. Unsigned values above 2^53 likewise round to the
                ' nearest representable Double.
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
        ''' Unsigned counterpart of InfoSigned, reporting the UInt64 view and UnsignedMagnified.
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

End Namespace

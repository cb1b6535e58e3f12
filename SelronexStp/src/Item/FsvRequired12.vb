' Extends the 16-bit hex item with a stored full scale (_Fsv) and turns the held reading into
' scaled values each time a property is read. The hex is first passed with _Fsv to Calc.FullScale
' or Calc.FullScale12. The magnified properties then divide by the magnification, multiply by it,
' or leave the value as is, according to the calculation type set through Initialize. The full
' scale can be supplied at construction, by any Set overload or through the Fsv property. Zero
' means "keep the current value" everywhere except in that property. FsvRequiredSpeedItem takes
' the FullScale result and reports it as Hz and as rpm through the Speed conversions.
#Region " Option "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Text

#End Region

Namespace Item

    ''' <summary>
    ''' Holds an Int16Item reading plus the full scale it is measured against. _Fsv is declared here
    ''' and used only by the FullScale conversions below, so base-class construction and
    ''' initialization leave it untouched.
    ''' </summary>
    Public Class FsvRequired16Item
        Inherits Int16Item

#Region " Constant "

        ''' <summary>
        ''' Marks "no full scale given". Any Fsv argument equal to 0 leaves _Fsv unchanged, so a
        ''' full scale of zero can be stored only through the Fsv property.
        ''' </summary>
        Protected Const _OMIT_FSV As Int32 = 0

#End Region

#Region " Private: Variable "

        ''' <summary>
        ''' The full scale read by every conversion property. It stays 0, the field default, until a
        ''' non-zero value is supplied.
        ''' </summary>
        Protected _Fsv As Int32

#End Region

#Region " Constructor & Destructor "

        ''' <summary>
        ''' Builds a neutral base item with magnification 1.0 and no calculation, then applies the
        ''' caller's settings through this class's Initialize. That way the full scale follows the
        ''' same omit rule as any later re-initialization. With all defaults, _Fsv stays 0.
        ''' </summary>
        Public Sub New( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            MyBase.New(1.0, CalcIndex.None)
            Me.Initialize( Mag, Calc, Fsv)
        End Sub

        Public Sub New( _
            ByVal Src As FsvRequired16Item _
        )
            ' The Int16Item copy constructor copies magnification, calculation type, text and hex.
            ' The full scale is taken separately below because it exists only in this class.
            MyBase.New( DirectCast( Src, Int16Item))
            With Src
                ' Reading .Fsv from a Nothing Src raises NullReferenceException.
                _Fsv = .Fsv
            End With
        End Sub

#End Region

#Region " Public: Property "

        ReadOnly Property SignedFsvConverted12( _
        ) As Double
            Get
                ' Recomputed from _Hex and _Fsv on every read, so a change to either shows up at
                ' once.
                Return Stp.Conv.Calc.FullScale12(_Hex, _Fsv, True)
            End Get
        End Property

        ReadOnly Property SignedDivided12( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(Me.SignedFsvConverted12, _Mag, True)
            End Get
        End Property

        ReadOnly Property SignedMultiplied12( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(Me.SignedFsvConverted12, _Mag)
            End Get
        End Property

        ReadOnly Property SignedMagnified12( _
        ) As Double
            Get
                Dim conv As Double = 0.0
                ' CalcIndex.Divide divides by _Mag and CalcIndex.Multiply multiplies by it. Any
                ' other calculation type, None included, returns the full-scale value unchanged,
                ' so _Mag is ignored unless one of those two is set.
                Select Case _Calc
                    Case CalcIndex.Divide   : conv = Me.SignedDivided12
                    Case CalcIndex.Multiply : conv = Me.SignedMultiplied12
                    Case Else               : conv = Me.SignedFsvConverted12
                End Select
                Return conv
            End Get
        End Property

        ''' <summary>
        ''' Builds diagnostic text for the FullScale12 path: hex, signed 16-bit decimal, full scale
        ''' and converted value, plus the magnified value when Mag is True. Every line goes through
        ''' AppendLine, so the result ends with a line break.
        ''' </summary>
        ReadOnly Property Info12( _
            ByVal Mag As Boolean _
        ) As String
            Get
                Dim buf As New StringBuilder
                buf.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                buf.AppendLine(String.Format("Dec: {0}", Me.Int16))
                buf.AppendLine(String.Format("Fsv: {0}", _Fsv))
                buf.AppendLine(String.Format("Conv: {0}", Me.SignedFsvConverted12))
                If Mag Then buf.AppendLine(String.Format("Mag: {0}", Me.SignedMagnified12))
                Return buf.ToString
            End Get
        End Property

        ReadOnly Property SignedFsvConverted( _
        ) As Double
            Get
                ' Same as SignedFsvConverted12 but uses Calc.FullScale. FsvRequiredSpeedItem
                ' builds on this path.
                Return Stp.Conv.Calc.FullScale(_Hex, _Fsv, True)
            End Get
        End Property

        ReadOnly Property SignedDivided( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Divide(Me.SignedFsvConverted, _Mag, True)
            End Get
        End Property

        ReadOnly Property SignedMultiplied( _
        ) As Double
            Get
                Return Stp.Conv.Calc.Multiply(Me.SignedFsvConverted, _Mag)
            End Get
        End Property

        ReadOnly Property SignedMagnified( _
        ) As Double
            Get
                Dim conv As Double = 0.0
                ' Mirrors SignedMagnified12 over the FullScale result. The speed subclass hides
                ' this property with a Shadows version that computes the same three cases inline.
                Select Case _Calc
                    Case CalcIndex.Divide   : conv = Me.SignedDivided
                    Case CalcIndex.Multiply : conv = Me.SignedMultiplied
                    Case Else               : conv = Me.SignedFsvConverted
                End Select
                Return conv
            End Get
        End Property

        Private ReadOnly Property Unsigned( _
        ) As UInt16
            Get
                Return Nothing 'ground over Signed
            End Get
        End Property

        Private ReadOnly Property UnsignedDivided( _
        ) As Double
            Get
                Return Nothing 'ground over Signed
            End Get
        End Property

        Private ReadOnly Property UnsignedMultiplied( _
        ) As Double
            Get
                Return Nothing 'ground over Signed
            End Get
        End Property

        Private ReadOnly Property UnsignedMagnified( _
        ) As Double
            Get
                Return Nothing 'ground over Signed
            End Get
        End Property

        ReadOnly Property Info( _
            ByVal Mag As Boolean _
        ) As String
            Get
                Dim buf As New StringBuilder
                buf.AppendLine(String.Format("Hex: {0}", Me.HexWith0x))
                buf.AppendLine(String.Format("Dec: {0}", Me.Int16))
                buf.AppendLine(String.Format("Fsv: {0}", _Fsv))
                buf.AppendLine(String.Format("Conv: {0}", Me.SignedFsvConverted))
                If Mag Then buf.AppendLine(String.Format("Mag: {0}", Me.SignedMagnified))
                Return buf.ToString
            End Get
        End Property

#End Region

#Region " Public: Method "

        Public Overloads Sub Initialize( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            ' Passes magnification and calculation type to the base, then replaces _Fsv only when
            ' a non-zero full scale is given. Initialize(2.0, CalcIndex.Divide) therefore keeps
            ' whatever full scale was set earlier.
            MyBase.Initialize( Mag, Calc)
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As String, _
            Optional ByVal ExceptionIgnored As Boolean = True, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            ' The full scale is stored before the base Set call. If that call throws
            ' (ExceptionIgnored False), the new _Fsv has still been kept.
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value, ExceptionIgnored)
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As SByte, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            ' The numeric overloads follow the same order and omit rule as the string overload.
            ' They differ only in the value type passed on to the base Set.
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As Byte, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As Int16, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As UInt16, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As Int32, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As UInt32, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As Int64, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value)
        End Sub

        Public Overloads Sub [Set]( _
            ByVal Value As UInt64, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            If Fsv <> _OMIT_FSV Then _Fsv = Fsv
            MyBase.Set(Value)
        End Sub

#End Region

#Region " Property "

        ''' <summary>
        ''' Gives direct access with no sentinel check. Assigning 0 here does reset the full scale,
        ''' which Initialize and Set cannot do.
        ''' </summary>
        Public Property Fsv( _
        ) As Int32
            Get
                Return Me._Fsv
            End Get
            Set(ByVal Value As Int32)
                Me._Fsv = Value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Treats the FullScale-path result as a frequency in Hz and derives rpm figures from it
    ''' through the Speed conversions.
    ''' </summary>
    Public Class FsvRequiredSpeedItem
        Inherits FsvRequired16Item

#Region " Constructor "

        Public Sub New( _
            Optional ByVal Mag As Double = 1.0, _
            Optional ByVal Calc As CalcIndex = CalcIndex.None, _
            Optional ByVal Fsv As Int32 = _OMIT_FSV _
        )
            ' Passes the omit sentinel so the parent leaves _Fsv at 0. Only the following
            ' Initialize call applies the caller's full scale.
            MyBase.New(1.0, CalcIndex.None, _OMIT_FSV)
            Me.Initialize( Mag, Calc, Fsv)
        End Sub

        Public Sub New( _
            ByVal Src As FsvRequiredSpeedItem _
        )
            ' All state, _Fsv included, is copied by the FsvRequired16Item copy constructor; this
            ' class adds no fields.
            MyBase.New( DirectCast( Src, FsvRequired16Item))
        End Sub

#End Region

#Region " Property "

        ReadOnly Property Hz( _
        ) As Double
            Get
                ' Hz is the magnified FullScale value with no further conversion.
                Return Me.SignedMagnified
            End Get
        End Property

        ReadOnly Property Rpm( _
        ) As Double
            Get
                Return Stp.Conv.Speed.HzToRpm(Me.SignedMagnified)
            End Get
        End Property

        ReadOnly Property Rpm500( _
        ) As Int32
            Get
                Return Stp.Conv.Speed.HzToRpm500(Me.SignedMagnified)
            End Get
        End Property

        ReadOnly Property Rpm5000( _
        ) As Int32
            Get
                Return Stp.Conv.Speed.HzToRpm5000(Me.SignedMagnified)
            End Get
        End Property

        ReadOnly Property HzRpm( _
            ByVal Format As String _
        ) As String
            Get
                ' Hz is argument {0} and the rpm derived from it is {1}. A Format of "{0:0.0} Hz /
                ' {1:0} rpm" shows both on one line. The magnified value is computed once per
                ' argument.
                Return String.Format(Format, Me.SignedMagnified, Stp.Conv.Speed.HzToRpm(Me.SignedMagnified))
            End Get
        End Property

        ''' <summary>
        ''' This shadows the parent property rather than overriding it, so code holding a
        ''' FsvRequired16Item reference calls the parent version. Both apply Divide, Multiply or no
        ''' scaling to SignedFsvConverted in the same way.
        ''' </summary>
        Public Shadows ReadOnly Property SignedMagnified( _
        ) As Double
            Get
                Dim value As Double
                Dim conv As Double = 0.0
                Select Case _Calc
                    Case CalcIndex.Divide
                        value = Stp.Conv.Calc.Divide(Me.SignedFsvConverted, _Mag, True)
                    Case CalcIndex.Multiply
                        value = Stp.Conv.Calc.Multiply(Me.SignedFsvConverted, _Mag)
                    Case Else
                        conv = Me.SignedFsvConverted
                        value = conv
                End Select
                Return value
            End Get
        End Property

        ''' <summary>
        ''' Declared without Overloads, so through this type it hides the parent's Info(Mag) by
        ''' name. The first two lines are the hex and the 16-bit decimal without labels, followed by
        ''' full scale, Hz and rpm.
        ''' </summary>
        ReadOnly Property Info( _
        ) As String
            Get
                Dim buf As New StringBuilder
                buf.AppendLine(Me.HexWith0x)
                buf.AppendLine(Me.Int16.ToString)
                buf.AppendLine(String.Format("Fsv[Hz]: {0}", _Fsv))
                buf.AppendLine(String.Format("Hz: {0}", Me.Hz))
                buf.AppendLine(String.Format("rpm: {0}", Me.Rpm))
                Return buf.ToString
            End Get
        End Property

#End Region

    End Class

End Namespace

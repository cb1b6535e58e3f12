' Holds shared appearance and timing constants: a font factory, fixed ARGB colours for the strips,
' the drawing area and status levels, update periods in milliseconds, and a pair of converters
' between Color and an eight-digit hex ARGB string. Each property builds its value fresh on every
' read and stores nothing. The level colours come in light and dark shades chosen by IsDark. The
' ColorState* properties forward to the normal and upper-limit colours, so a state indicator
' always matches the level it stands for. GetArgb writes channels in A, R, G, B order, and
' GetColor reads them back in that same order.
Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Globalization
Namespace UI
Public Class Defined

    ''' <summary>
    ''' Each read creates a new Font object, which the caller owns and should dispose. Size is in
    ''' points and defaults to 9.
    ''' </summary>
    Public Shared ReadOnly Property Font(Optional ByVal Size As Single = 9) As Font
        Get
            Return New Font("Segoe UI", Size, FontStyle.Regular)
        End Get
    End Property
    ''' <summary>
    ''' Same as the plain overload, but it also applies the given FontStyle, for example
    ''' FontStyle.Bold.
    ''' </summary>
    Public Shared ReadOnly Property Font(ByVal Style As FontStyle, Optional ByVal Size As Single = 9) As Font
        Get
            Return New Font("Segoe UI", Size, Style)
        End Get
    End Property

    'Drawing Color Definition
    Public Shared ReadOnly Property ColorMenuStrip() As Color
        Get
            Return Color.FromArgb(255, 236, 232, 232)
        End Get
    End Property
    Public Shared ReadOnly Property ColorStatusStrip() As Color
        Get
            Return Color.FromArgb(255, 236, 232, 232)
        End Get
    End Property
    Public Shared ReadOnly Property ColorDisable() As Color
        Get
            Return Color.FromArgb(255, 105, 105, 105)
        End Get
    End Property
    Public Shared ReadOnly Property ColorRemarks() As Color
        Get
            Return Color.FromArgb(255, 255, 250, 205)
        End Get
    End Property
    Public Shared ReadOnly Property ColorReserved() As Color
        Get
            Return Color.FromArgb(255, 128, 128, 128)
        End Get
    End Property
    Public Shared ReadOnly Property ColorDefaultBack() As Color
        Get
            Return Color.FromArgb(255, 255, 255, 255)
        End Get
    End Property
    Public Shared ReadOnly Property ColorWait() As Color
        Get
            Return Color.FromArgb(255, 0, 0, 0)
        End Get
    End Property
    'Defines for Drawing
    Public Shared ReadOnly Property ColorScaleStrings() As Color
        Get
            Return Color.FromArgb(255, 0, 0, 0)
        End Get
    End Property
    Public Shared ReadOnly Property ColorScaleLine() As Color
        Get
            Return Color.FromArgb(255, 0, 0, 0)
        End Get
    End Property
    Public Shared ReadOnly Property ColorScaleDash() As Color
        Get
            Return Color.FromArgb(255, 211, 211, 211)
        End Get
    End Property
    Public Shared ReadOnly Property ColorDrawBack() As Color
        Get
            Return Color.FromArgb(255, 245, 245, 245)
        End Get
    End Property
    Public Shared ReadOnly Property ColorDrawFore() As Color
        Get
            Return Color.FromArgb(255, 0, 0, 0)
        End Get
    End Property
    Public Shared ReadOnly Property ColorWarningMessage() As Color
        Get
            Return Color.FromArgb(255, 255, 165, 0) 'Orange
        End Get
    End Property
    Public Shared ReadOnly Property ColorFailureMessage() As Color
        Get
            Return Color.FromArgb(255, 240, 128, 128) 'LighCoral
        End Get
    End Property
    ''' <summary>
    ''' IsDark selects the darker shade of each pair. For example, ColorNormal(True) gives 0,128,0
    ''' and ColorNormal() gives 50,205,50.
    ''' </summary>
    Public Shared ReadOnly Property ColorNormal(Optional ByVal IsDark As Boolean = False) As Color
        Get
            If IsDark Then
                Return Color.FromArgb(255, 0, 128, 0) 'Green
            Else
                Return Color.FromArgb(255, 50, 205, 50) 'LimeGreen
            End If
        End Get
    End Property
    Public Shared ReadOnly Property ColorLowerWarning(Optional ByVal IsDark As Boolean = False) As Color
        Get
            If IsDark Then
                Return Color.FromArgb(255, 0, 139, 139) 'DarkCyan
            Else
                Return Color.FromArgb(255, 0, 255, 255) 'Cyan
            End If
        End Get
    End Property
    Public Shared ReadOnly Property ColorUpperWarning(Optional ByVal IsDark As Boolean = False) As Color
        Get
            If IsDark Then
                Return Color.FromArgb(255, 255, 140, 0) 'DarkOrange
            Else
                Return Color.FromArgb(255, 255, 165, 0) 'Orange
            End If
        End Get
    End Property
    Public Shared ReadOnly Property ColorLowerFailure(Optional ByVal IsDark As Boolean = False) As Color
        Get
            If IsDark Then
                Return Color.FromArgb(255, 0, 0, 255) 'Blue
            Else
                Return Color.FromArgb(255, 65, 105, 225) 'RoyalBlue
            End If
        End Get
    End Property
    Public Shared ReadOnly Property ColorUpperFailure(Optional ByVal IsDark As Boolean = False) As Color
        Get
            If IsDark Then
                Return Color.FromArgb(255, 255, 0, 0) 'Red
            Else
                Return Color.FromArgb(255, 255, 80, 80) 'LightRed
            End If
        End Get
    End Property
    Public Shared ReadOnly Property ColorStateOff() As Color
        Get
            Return Color.FromArgb(255, 255, 255, 255) 'White
        End Get
    End Property
    ''' <summary>
    ''' The three state colours delegate to ColorNormal, ColorUpperWarning and ColorUpperFailure.
    ''' Editing those pairs therefore also recolours state indicators, while the lower-limit colours
    ''' are not used by any state.
    ''' </summary>
    Public Shared ReadOnly Property ColorStateNormal(Optional ByVal IsDark As Boolean = False) As Color
        Get
            Return ColorNormal(IsDark)
        End Get
    End Property
    Public Shared ReadOnly Property ColorStateWarning(Optional ByVal IsDark As Boolean = False) As Color
        Get
            Return ColorUpperWarning(IsDark)
        End Get
    End Property
    Public Shared ReadOnly Property ColorStateFailure(Optional ByVal IsDark As Boolean = False) As Color
        Get
            Return ColorUpperFailure(IsDark)
        End Get
    End Property

    ''' <summary>
    ''' Periods in milliseconds. WaitCommCompleted is a Long, the same type that Dialog.Wait takes
    ''' for its period.
    ''' </summary>
    Public Shared ReadOnly Property CycleMessageUpdated() As Integer
        Get
            Return 700 'ms
        End Get
    End Property

    Public Shared ReadOnly Property CycleCommUpdated() As Integer
        Get
            Return 50  'ms
        End Get
    End Property
    Public Shared ReadOnly Property WaitCommCompleted() As Long
        Get
            Return 100L  'ms Maximum Limit
        End Get
    End Property

    ''' <summary>
    ''' Reads Argb as four two-character hex pairs, in order A, R, G, B. A pair that fails to parse
    ''' leaves that channel at 255. For example, "FF00FF00" gives A=255, R=0, G=255, B=0, and
    ''' "80ZZ0000" gives A=128, R=255, G=0, B=0. Characters after the eighth are ignored. A string
    ''' shorter than eight characters makes Substring throw.
    ''' </summary>
    Public Shared Function GetColor(ByVal Argb As String) As Color
        Dim ColorArray() As Integer = {255, 255, 255, 255}
        Dim ColorValue As Integer = 0
        For i = 0 To ColorArray.Length - 1
            ColorValue = 0
            If Integer.TryParse(Argb.Substring(i * 2, 2), NumberStyles.HexNumber, Nothing, ColorValue) Then
                ColorArray(i) = ColorValue
            End If
        Next
        Return Color.FromArgb(ColorArray(0), ColorArray(1), ColorArray(2), ColorArray(3))
    End Function

    ''' <summary>
    ''' Each channel is formatted with "X2", giving two uppercase digits with zero padding. For
    ''' example, Color.FromArgb(255,0,128,0) becomes "FF008000", and GetColor turns that back into
    ''' the same four channel values.
    ''' </summary>
    Public Shared Function GetArgb(ByVal DrawingColor As Color) As String
        Dim A As Byte = DrawingColor.A
        Dim R As Byte = DrawingColor.R
        Dim G As Byte = DrawingColor.G
        Dim B As Byte = DrawingColor.B
        Return String.Format("{0}{1}{2}{3}", A.ToString("X2"), R.ToString("X2"), G.ToString("X2"), B.ToString("X2"))
    End Function

End Class
End Namespace

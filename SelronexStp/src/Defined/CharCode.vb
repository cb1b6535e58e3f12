Imports System

Namespace Defined
''' <summary>
''' Supplies named Char values for ASCII control and punctuation characters. Each value is rebuilt
''' on every read from its code point with Convert.ToChar. The set covers tab, line feed, carriage
''' return and the non-alphanumeric printable codes 32 to 47, 58 to 63, 91 to 96 and 123 to 126.
''' </summary>
Public Class CharCode

    ''' <summary>
    ''' Code 9 is the horizontal tab. Every constant passed to Convert.ToChar here lies inside the 0
    ''' to 65535 range that the Integer overload accepts, so none of these getters can throw.
    ''' </summary>
    Public Shared ReadOnly Property Tab() As Char
        Get
            Return Convert.ToChar(9)
        End Get
    End Property

    Public Shared ReadOnly Property LineFeed() As Char
        Get
            Return Convert.ToChar(10)
        End Get
    End Property

    ''' <summary>
    ''' Code 13. CarriageReturn followed by LineFeed forms the Windows line break, which is what
    ''' Environment.NewLine holds on that platform.
    ''' </summary>
    Public Shared ReadOnly Property CarriageReturn() As Char
        Get
            Return Convert.ToChar(13)
        End Get
    End Property

    ''' <summary>
    ''' Space, code 32, is the first printable ASCII code, and Tilde at 126 is the last, so every
    ''' property from here on returns a visible character.
    ''' </summary>
    Public Shared ReadOnly Property Space() As Char
        Get
            Return Convert.ToChar(32)
        End Get
    End Property

    Public Shared ReadOnly Property Exclamation() As Char
        Get
            Return Convert.ToChar(33)
        End Get
    End Property

    ''' <summary>
    ''' DoubleQuotes is code 34. Inside a VB string literal the same character has to be written
    ''' doubled, so this property is easier to read when building quoted text.
    ''' </summary>
    Public Shared ReadOnly Property DoubleQuotes() As Char
        Get
            Return Convert.ToChar(34)
        End Get
    End Property

    ''' <summary>
    ''' Number returns the '#' sign, code 35, not a digit character.
    ''' </summary>
    Public Shared ReadOnly Property Number() As Char
        Get
            Return Convert.ToChar(35)
        End Get
    End Property

    Public Shared ReadOnly Property Dollar() As Char
        Get
            Return Convert.ToChar(36)
        End Get
    End Property

    Public Shared ReadOnly Property Percent() As Char
        Get
            Return Convert.ToChar(37)
        End Get
    End Property

    Public Shared ReadOnly Property Ampersand() As Char
        Get
            Return Convert.ToChar(38)
        End Get
    End Property

    ''' <summary>
    ''' SingleQuotes is the apostrophe, code 39. ReverseSingleQuotes further down is the backtick,
    ''' code 96.
    ''' </summary>
    Public Shared ReadOnly Property SingleQuotes() As Char
        Get
            Return Convert.ToChar(39)
        End Get
    End Property

    Public Shared ReadOnly Property LeftParen() As Char
        Get
            Return Convert.ToChar(40)
        End Get
    End Property

    Public Shared ReadOnly Property RightParen() As Char
        Get
            Return Convert.ToChar(41)
        End Get
    End Property

    Public Shared ReadOnly Property Asterisk() As Char
        Get
            Return Convert.ToChar(42)
        End Get
    End Property

    Public Shared ReadOnly Property Plus() As Char
        Get
            Return Convert.ToChar(43)
        End Get
    End Property

    Public Shared ReadOnly Property Comma() As Char
        Get
            Return Convert.ToChar(44)
        End Get
    End Property

    Public Shared ReadOnly Property Minus() As Char
        Get
            Return Convert.ToChar(45)
        End Get
    End Property

    Public Shared ReadOnly Property Period() As Char
        Get
            Return Convert.ToChar(46)
        End Get
    End Property

    Public Shared ReadOnly Property Slash() As Char
        Get
            Return Convert.ToChar(47)
        End Get
    End Property

    ''' <summary>
    ''' This block starts at Colon, code 58, after Slash at 47. The digits 48 to 57 lie between
    ''' them.
    ''' </summary>
    Public Shared ReadOnly Property Colon() As Char
        Get
            Return Convert.ToChar(58)
        End Get
    End Property

    Public Shared ReadOnly Property Semicolon() As Char
        Get
            Return Convert.ToChar(59)
        End Get
    End Property

    Public Shared ReadOnly Property LeftAngle() As Char
        Get
            Return Convert.ToChar(60)
        End Get
    End Property

    Public Shared ReadOnly Property Equal() As Char
        Get
            Return Convert.ToChar(61)
        End Get
    End Property

    Public Shared ReadOnly Property RightAngle() As Char
        Get
            Return Convert.ToChar(62)
        End Get
    End Property

    Public Shared ReadOnly Property Question() As Char
        Get
            Return Convert.ToChar(63)
        End Get
    End Property

    Public Shared ReadOnly Property LeftBracket() As Char
        Get
            Return Convert.ToChar(91)
        End Get
    End Property

    ''' <summary>
    ''' BackSlash is code 92, the path separator on Windows.
    ''' </summary>
    Public Shared ReadOnly Property BackSlash() As Char
        Get
            Return Convert.ToChar(92)
        End Get
    End Property

    Public Shared ReadOnly Property RightBracket() As Char
        Get
            Return Convert.ToChar(93)
        End Get
    End Property

    Public Shared ReadOnly Property Caret() As Char
        Get
            Return Convert.ToChar(94)
        End Get
    End Property

    Public Shared ReadOnly Property UnderScore() As Char
        Get
            Return Convert.ToChar(95)
        End Get
    End Property

    Public Shared ReadOnly Property ReverseSingleQuotes() As Char
        Get
            Return Convert.ToChar(96)
        End Get
    End Property

    ''' <summary>
    ''' The last block, codes 123 to 126, holds the braces, the vertical bar and the tilde.
    ''' </summary>
    Public Shared ReadOnly Property LeftCurlyBrace() As Char
        Get
            Return Convert.ToChar(123)
        End Get
    End Property

    Public Shared ReadOnly Property VerticalBar() As Char
        Get
            Return Convert.ToChar(124)
        End Get
    End Property

    Public Shared ReadOnly Property RightCurlyBrace() As Char
        Get
            Return Convert.ToChar(125)
        End Get
    End Property

    Public Shared ReadOnly Property Tilde() As Char
        Get
            Return Convert.ToChar(126)
        End Get
    End Property

End Class
End Namespace

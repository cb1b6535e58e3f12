' A StringsItem whose stored text comes from plain text through Conv.Strings.StringToCharCode and
' is read back through CharCodeToString. With a MaxLength set, SetAscii first right-pads the text
' to half that length, so MaxLength 8 and "AB" pass "AB  " with count 4.
Imports System.Text
Imports Selronex.Stp.Defined

Namespace Item
Public Class AsciiItem
    Inherits StringsItem

#Region " Constructor / Initialize "

    Public Sub New(Optional ByVal MaxLength As Integer = _OMIT_MAX_LEN, _
                   Optional ByVal Padding As Char = _DEF_PAD_CHR)
        MyBase.New(MaxLength, Padding)
    End Sub
    Public Sub New(ByVal Src As AsciiItem)
        MyBase.New(Src)
    End Sub

#End Region

#Region " Properties "

    Public ReadOnly Property Ascii As String
        Get
            Return Conv.Strings.CharCodeToString(_Str, True)
        End Get
    End Property
    ''' <summary>
    ''' Shadows rather than overrides: through a StringsItem reference the base Info is used,
    ''' without the extra converted line.
    ''' </summary>
    Public Shadows ReadOnly Property Info() As String
        Get
            Dim Quote As Char = CharCode.DoubleQuotes
            Dim sb As New StringBuilder
            sb.AppendLine(String.Format("Max Length: {0}", _MaxLen))
            sb.AppendLine(String.Format("Padding: {0}{1}{2}", Quote, _Padding, Quote))
            sb.AppendLine()
            sb.AppendLine(_Str)
            sb.AppendLine(String.Format("{0}{1}{2}", Quote, Me.Ascii, Quote))
            Return sb.ToString()
        End Get
    End Property

#End Region

#Region " Functions "

    Public Sub SetAscii(ByVal Value As String)
        ' With no MaxLength the text is stored unconverted; otherwise Value must not be Nothing.
        If _MaxLen = _OMIT_MAX_LEN Then
            _Str = Value
            Return
        End If
        Value = Value.PadRight(_MaxLen >> 1, _Padding)
        _Str = Conv.Strings.StringToCharCode(Value, _MaxLen >> 1, True)
    End Sub

#End Region

End Class
End Namespace

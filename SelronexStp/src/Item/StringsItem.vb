' Fixed-width text holder: Set right-aligns a value in MaxLength characters, filling on the left
' with Padding and keeping the rightmost characters when the value is too long. A MaxLength of 0
' stores text as given. Changing MaxLength or Padding reruns Set on the current text.
Imports System.Text
Imports Selronex.Stp.Defined

Namespace Item
Public Class StringsItem

#Region " Attributes "

    ''' <summary>
    ''' 0 marks no fixed width; Initialize maps negative lengths to it.
    ''' </summary>
    Protected Const _OMIT_MAX_LEN As Integer = 0
    Protected Const _DEF_PAD_CHR As Char = " "c

#End Region

#Region " Variables "

    Protected _MaxLen As Integer
    Protected _Padding As Char
    Protected _Str As String

#End Region

#Region " Constructor / Initialize "

    Public Sub New(Optional ByVal MaxLen As Integer = _OMIT_MAX_LEN, _
                   Optional ByVal Padding As Char = _DEF_PAD_CHR)
        Initialize(MaxLen, Padding)
    End Sub
    ''' <summary>
    ''' Copies the stored text as it is, without rerunning Set.
    ''' </summary>
    Public Sub New(ByVal Src As StringsItem)
        With Src
            _MaxLen = .MaxLength
            _Padding = .Padding
            _Str = .Strings
        End With
    End Sub

#End Region

#Region " Properties "

    Public Property MaxLength As Integer
        Get
            Return _MaxLen
        End Get
        Set(ByVal Value As Integer)
            _MaxLen = Value
            [Set](_Str)
        End Set
    End Property
    Public Property Padding As Char
        Get
            Return _Padding
        End Get
        Set(ByVal Value As Char)
            ' Rerunning Set cannot replace padding already in place: with MaxLength 5, "00042"
            ' stays "00042" after Padding changes to a space, since it is already full width.
            _Padding = Value
            [Set](_Str)
        End Set
    End Property
    Public ReadOnly Property Strings As String
        Get
            Return _Str
        End Get
    End Property
    Public ReadOnly Property Info() As String
        Get
            Dim Quote As Char = CharCode.DoubleQuotes
            Dim sb As New StringBuilder
            sb.AppendLine(String.Format("Max Length: {0}", _MaxLen))
            sb.AppendLine(String.Format("Padding: {0}{1}{2}", Quote, _Padding, Quote))
            sb.AppendLine()
            sb.AppendLine(String.Format("{0}{1}{2}", Quote, _Str, Quote))
            Return sb.ToString()
        End Get
    End Property

#End Region

#Region " Functions "

    Public Sub Initialize(Optional ByVal MaxLength As Integer = _OMIT_MAX_LEN, _
                          Optional ByVal Padding As Char = _DEF_PAD_CHR)
        If MaxLength < 0 Then
            _MaxLen = _OMIT_MAX_LEN
        Else
            _MaxLen = MaxLength
        End If
        _Padding = Padding
        _Str = String.Empty
    End Sub
    Public Sub [Set](ByVal Value As String)
        ' Nothing or an empty string is stored as given, whatever the width.
        If String.IsNullOrEmpty(Value) Then
            _Str = Value
            Return
        End If
        If _MaxLen = _OMIT_MAX_LEN Then
            _Str = Value
            Return
        End If
        ' With MaxLength 5 and Padding "0", "42" becomes "00042" and "1234567" becomes "34567".
        ' Raising MaxLength to 7 later gives "0000042".
        Dim v As String = Value.PadLeft(_MaxLen, Padding)
        _Str = v.Substring(v.Length - _MaxLen, _MaxLen)
    End Sub

#End Region

End Class
End Namespace

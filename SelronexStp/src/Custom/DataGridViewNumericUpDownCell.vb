Imports System.Windows.Forms

Namespace Custom

    ''' <summary>
    ''' Declares a public class with no members; without an Inherits clause it derives directly from
    ''' Object.
    ''' </summary>
    Public Class DataGridViewNumericUpDownCell

    End Class

End Namespace

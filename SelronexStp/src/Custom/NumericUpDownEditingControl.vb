Imports System.Windows.Forms

Namespace Custom

    ''' <summary>
    ''' Declares a public class with no members; without an Inherits clause it derives directly from
    ''' Object.
    ''' </summary>
    Public Class NumericUpDownEditingControl

    End Class

End Namespace

' Exposes two fixed strings for the web presence: a bare host name, and a full address that adds
' the scheme and a trailing slash.
Imports Selronex.Stp
Namespace Global.Selronex.Tellerix.Identity
    Public Class Web

#Region " Properties: Passive: Public "

        Public Shared ReadOnly Property Address() As String
            Get
                Return "tellerix.com"
            End Get
        End Property

        Public Shared ReadOnly Property UniformResourceLocator() As String
            Get
                Return "http://www.tellerix.com/"
            End Get
        End Property

#End Region

    End Class
End Namespace

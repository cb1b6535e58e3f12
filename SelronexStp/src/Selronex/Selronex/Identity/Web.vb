' Holds the public web host name and its full HTTP address, ending in a slash, as constant shared
' strings.
Imports Selronex.Stp
Namespace Global.Selronex.Identity
Public Class Web
#Region "Web"
    Public Shared ReadOnly Property Address As String
        Get
            Return "vendor.example"
        End Get
    End Property

    Public Shared ReadOnly Property UniformResourceLocator As String
        Get
            Return "http://www.vendor.example/"
        End Get
    End Property
#End Region
End Class
End Namespace

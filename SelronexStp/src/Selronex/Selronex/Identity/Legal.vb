Imports Selronex.Stp
Imports System.Text


Namespace Global.Selronex.Identity
Public Class Legal
#Region "Legal"
    Public Shared ReadOnly Property Trademark As String
        Get
            ' Two lines joined by AppendLine, which inserts Environment.NewLine. The second line
            ' has no trailing newline, so callers can append to it directly.
            Dim sb As New StringBuilder()
            sb.AppendLine("Selronex and the Selronex logo are trademarks of Selronex Limited.")
            sb.Append("For more information visit: vendor.example/Legal_Notice/")
            Return sb.ToString()
        End Get
    End Property

    Public Shared ReadOnly Property Warning As String
        Get
            Dim sb As New StringBuilder()
            ' Only the first sentence ends with a line break. The next two Appends run together
            ' into one second line, which is why the first part ends with a space.
            sb.AppendLine("WARNING: This computer program is protected by copyright law and international treaties.")
            sb.Append("Unauthorized reproduction or distribution of this program, or any portion of it, ")
            sb.Append("may result in severe civil or criminal penalties, and will be prosecuted to the maximum extent possible under law.")
            Return sb.ToString()
        End Get
    End Property

    Public Shared ReadOnly Property Copyright(Year As String) As String
        Get
            ' Any string is inserted exactly as given, with no validation of the year.
            Return String.Format("© Selronex Limited {0}. All Rights Reserved.", Year)
        End Get
    End Property

    Public Shared ReadOnly Property Copyright(Year As Short) As String
        Get
            ' Each numeric overload differs only in the parameter type, and all of them reuse the
            ' String overload's wording.
            Return Copyright(Year.ToString())
        End Get
    End Property

    Public Shared ReadOnly Property Copyright(Year As UShort) As String
        Get
            Return Copyright(Year.ToString())
        End Get
    End Property

    Public Shared ReadOnly Property Copyright(Year As Integer) As String
        Get
            Return Copyright(Year.ToString())
        End Get
    End Property

    Public Shared ReadOnly Property Copyright(Year As UInteger) As String
        Get
            Return Copyright(Year.ToString())
        End Get
    End Property

    Public Shared ReadOnly Property CopyrightStatement(Year As String) As String
        Get
            Dim sb As New StringBuilder()
            sb.AppendLine(Copyright(Year))
            sb.Append([Trademark])
            Return sb.ToString()
        End Get
    End Property

    Public Shared ReadOnly Property CopyrightStatement(Year As Short) As String
        Get
            Return CopyrightStatement(Year.ToString())
        End Get
    End Property

    Public Shared ReadOnly Property CopyrightStatement(Year As UShort) As String
        Get
            Return CopyrightStatement(Year.ToString())
        End Get
    End Property

    Public Shared ReadOnly Property CopyrightStatement(Year As Integer) As String
        Get
            Return CopyrightStatement(Year.ToString())
        End Get
    End Property

    Public Shared ReadOnly Property CopyrightStatement(Year As UInteger) As String
        Get
            Return CopyrightStatement(Year.ToString())
        End Get
    End Property
#End Region
End Class
End Namespace

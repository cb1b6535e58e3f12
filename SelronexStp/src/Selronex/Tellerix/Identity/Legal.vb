Imports Selronex.Stp
Imports System.Text

Namespace Global.Selronex.Tellerix.Identity
    ''' <summary>
    ''' Legal text for the Tellerix brand, with every string built fresh on each access.
    ''' </summary>
    Public Class Legal

#Region " Properties: Passive: Public "

        Public Shared ReadOnly Property Trademark() As String
            Get
                Dim buffer As StringBuilder = New StringBuilder()
                buffer.AppendLine("Tellerix and the Tellerix logo are trademarks of Tellerix GmbH.")
                Return buffer.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns two lines: the first ends with a line break, and the second does not, unlike
        ''' Trademark.
        ''' </summary>
        Public Shared ReadOnly Property Warning() As String
            Get
                Dim buffer As StringBuilder = New StringBuilder()
                buffer.AppendLine("WARNING: This computer program is protected by copyright law and international treaties.")
                ' The trailing space joins this fragment to the next one; without it the words run
                ' together.
                buffer.Append("Unauthorized reproduction or distribution of this program, or any portion of it, ")
                buffer.Append("may result in severe civil or criminal penalties, and will be prosecuted to the maximum extent possible under law.")
                Return buffer.ToString
            End Get
        End Property

        Public Shared ReadOnly Property Copyright(ByVal Year As String) As String
            Get
                ' Year is inserted as given, and Nothing formats as an empty string.
                Return String.Format("© Tellerix GmbH {0}. All Rights Reserved.", Year)
            End Get
        End Property

        Public Shared ReadOnly Property Copyright(ByVal Year As Int16) As String
            Get
                ' The numeric overloads only convert to text and forward, so wording changes
                ' belong in the String overload.
                Return Copyright(Year.ToString)
            End Get
        End Property

        ''' <summary>
        ''' An unsigned year cannot carry a minus sign, so this overload and the UInt32 one only
        ''' ever produce digit strings.
        ''' </summary>
        Public Shared ReadOnly Property Copyright(ByVal Year As UInt16) As String
            Get
                Return Copyright(Year.ToString)
            End Get
        End Property

        Public Shared ReadOnly Property Copyright(ByVal Year As Int32) As String
            Get
                ' ToString with no format gives plain digits with no group separators, so 12345
                ' becomes "12345"; a negative value takes the current culture's negative sign.
                Return Copyright(Year.ToString)
            End Get
        End Property

        Public Shared ReadOnly Property Copyright(ByVal Year As UInt32) As String
            Get
                Return Copyright(Year.ToString)
            End Get
        End Property

        Public Shared ReadOnly Property CopyrightStatement(ByVal Year As String) As String
            Get
                Dim buffer As StringBuilder = New StringBuilder()
                buffer.AppendLine(Copyright(Year))
                buffer.Append(Trademark)
                Return buffer.ToString
            End Get
        End Property

        Public Shared ReadOnly Property CopyrightStatement(ByVal Year As Int16) As String
            Get
                Return CopyrightStatement(Year.ToString)
            End Get
        End Property

        Public Shared ReadOnly Property CopyrightStatement(ByVal Year As UInt16) As String
            Get
                Return CopyrightStatement(Year.ToString)
            End Get
        End Property

        Public Shared ReadOnly Property CopyrightStatement(ByVal Year As Int32) As String
            Get
                Return CopyrightStatement(Year.ToString)
            End Get
        End Property

        Public Shared ReadOnly Property CopyrightStatement(ByVal Year As UInt32) As String
            Get
                Return CopyrightStatement(Year.ToString)
            End Get
        End Property

#End Region

    End Class
End Namespace

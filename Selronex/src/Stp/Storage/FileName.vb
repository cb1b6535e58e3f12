Namespace Stp.Storage
''' <summary>
''' File names of the program's own files.
''' </summary>
Public Class FileName
    ''' <summary>
    ''' Class libraries the program loads.
    ''' </summary>
    Public Class Dll
        ''' <summary>
        ''' Path of the STP class library (SelronexStp.dll) as loaded.
        ''' </summary>
        Public Shared ReadOnly Property Stp() As String
            Get
                Return GetType(FolderPath).Assembly.Location
            End Get
        End Property
    End Class
End Class
End Namespace

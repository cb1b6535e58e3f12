Imports System.IO
Namespace Storage
''' <summary>
''' Folder wrapper
''' </summary>
Public Class Folder
    ''' <summary>
    ''' Folder open 
    ''' </summary>
    ''' <param name="Path">Path</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Open( _
ByVal Path As String, _
Optional ByRef Message As String = Nothing) As Boolean

        ' A file with an extension is shown in Explorer with "/select," so that it is highlighted
        ' in its folder.
        If (System.IO.Path.HasExtension(Path)) AndAlso (System.IO.File.Exists(Path)) Then
            Message = Path
            Process.Start("Explorer.exe", "/select," & Path)
            Return True
        End If

        If (Directory.Exists(Path)) Then
            Message = Path
            Process.Start("Explorer.exe", Path)
            Return True
        End If

        ' For a path that does not exist, this falls back to its parent folder. On success Message
        ' holds the opened path, not an error.
        Dim dpath As String = String.Empty
        If (Not String.IsNullOrEmpty(Path)) Then
            dpath = System.IO.Path.GetDirectoryName(Path)
        End If

        If (Directory.Exists(dpath)) Then
            Message = dpath
            Process.Start("Explorer.exe", dpath)
            Return True
        End If

        Message = DefinedMessage.InvalidPath(Path, DefinedMessage.OpenProc)
        Return False
    End Function
    ''' <summary>
    ''' Create folder
    ''' </summary>
    ''' <param name="Path">Path</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Create( _
    ByVal Path As String, _
    Optional ByRef Message As String = Nothing) As Boolean
        ' check extension(likes a file) --> use the folder path
        If (System.IO.Path.HasExtension(Path)) Then
            ' Any path with an extension is treated as a file, so "C:\data\v1.2" creates only
            ' "C:\data".
            Path = System.IO.Path.GetDirectoryName(Path)
        End If
        ' check the directory is existing
        If (Directory.Exists(Path)) Then
            Return True
        End If
        ' try create a directory
        Try
            Directory.CreateDirectory(Path)
            Return True
        Catch ex As Exception
            Message = DefinedMessage.FolderCreateFail(Path, ex.ToString)
            Return False
        End Try
    End Function
End Class
End Namespace

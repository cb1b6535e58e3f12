Imports System.IO
Namespace Storage
''' <summary>
''' File wrapper
''' </summary>
Public Class File
    ''' <summary>
    ''' Change file read only attribute
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="IsReadOnly">file read only attribute</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function ChangeReadOnly( _
 ByVal Path As String, _
 ByVal IsReadOnly As Boolean, _
 Optional ByRef Message As String = Nothing) As Boolean
        ' A missing file fails with a message rather than an exception.
        If (Not System.IO.File.Exists(Path)) Then
            Message = DefinedMessage.InvalidPath(Path, DefinedMessage.AttributeChangeProc)
            Return False
        End If
        Try
            ' Only the ReadOnly bit changes; all other attributes are written back as read.
            Dim Attr As FileAttributes = System.IO.File.GetAttributes(Path)
            If (IsReadOnly) Then
                Attr = Attr Or FileAttributes.ReadOnly
            Else
                Attr = Attr And (Not FileAttributes.ReadOnly)
            End If
            System.IO.File.SetAttributes(Path, Attr)
            Return True
        Catch ex As Exception
            Message = DefinedMessage.FileAttributeChangeFail(Path, ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' File copy wrapper
    ''' </summary>
    ''' <param name="Src">Path of Source file</param>
    ''' <param name="Dst">Path of Destination file</param>
    ''' <param name="Message">Error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Copy( _
  ByVal Src As String, _
  ByVal Dst As String, _
  ByRef Message As String) As Boolean

        If (Not System.IO.File.Exists(Src)) Then
            Message = DefinedMessage.InvalidPath(Src, DefinedMessage.CopyProc)
            Return False
        End If

        ' Folder.Create treats a path without an extension as a folder. Dst therefore needs an
        ' extension, or the whole Dst path is created as a folder.
        If (Not Folder.Create(Dst, Message)) Then
            Return False
        End If

        Try
            ' An existing Dst is overwritten.
            System.IO.File.Copy(Src, Dst, True)
            Return True
        Catch ex As Exception
            Message = DefinedMessage.FileCopyFail(Src, Dst, ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Create file
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Create( _
ByVal Path As String, _
Optional ByRef Message As String = Nothing) As Boolean
        ' An existing file is kept as it is, not truncated.
        If (System.IO.File.Exists(Path)) Then
            Return True
        End If

        If (Not Folder.Create(Path, Message)) Then
            Return False
        End If

        Try
            ' The stream is closed at once so that later writes can open the file.
            Using k = System.IO.File.Create(Path)
            End Using
            Return True
        Catch ex As Exception
            Message = DefinedMessage.FileCreateFail(Path, ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Delete file
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Delete( _
 ByVal Path As String, _
 Optional ByRef Message As String = Nothing) As Boolean
        ' A missing file counts as deleted.
        If (Not System.IO.File.Exists(Path)) Then
            Return True
        End If

        Try
            Dim Attr As FileAttributes = System.IO.File.GetAttributes(Path)
            ' File.Delete refuses read-only files, so the bit is cleared first.
            If ((Attr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) Then
                System.IO.File.SetAttributes(Path, Attr And (Not FileAttributes.ReadOnly))
            End If
            System.IO.File.Delete(Path)
            Return True
        Catch ex As Exception
            Message = DefinedMessage.FileDeleteFail(Path, ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' File move wrapper
    ''' </summary>
    ''' <param name="Src">file path</param>
    ''' <param name="Dst">file path</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Move( _
 ByVal Src As String, _
 ByVal Dst As String, _
 ByRef Message As String) As Boolean

        If (Not System.IO.File.Exists(Src)) Then
            Message = DefinedMessage.InvalidPath(Src, DefinedMessage.MoveProc)
            Return False
        End If

        If (Not Folder.Create(Dst, Message)) Then
            Return False
        End If

        Try
            ' Unlike Copy, File.Move fails when Dst already exists.
            System.IO.File.Move(Src, Dst)
            Return True
        Catch ex As Exception
            Message = DefinedMessage.FileMoveFail(Src, Dst, ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' file open using shell
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Open( _
ByVal Path As String, _
Optional ByRef Message As String = Nothing) As Boolean
        ' Paths without an extension are rejected along with missing files.
        If (Not System.IO.Path.HasExtension(Path)) OrElse (Not System.IO.File.Exists(Path)) Then
            Message = DefinedMessage.InvalidPath(Path, DefinedMessage.OpenProc)
            Return False
        End If

        ' Errors from Process.Start, such as a file type with no association, are not caught and
        ' reach the caller.
        Process.Start(Path)
        Return True
    End Function
    ''' <summary>
    ''' File read all
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Data">storage for file contents</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function ReadAll( _
  ByVal Path As String, _
  ByRef Data As String, _
  Optional ByRef Message As String = Nothing) As Boolean
        Try
            ' Reads as UTF-8; a file with a byte order mark is still read by its mark. On failure
            ' Message gets the full exception text and Data is left unchanged.
            Using k As StreamReader = New StreamReader(Path, New System.Text.UTF8Encoding(False))
                Data = k.ReadToEnd
            End Using
            Return True
        Catch ex As Exception
            Message = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' File read each line
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Data">storage for file contents</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function ReadEachLine( _
    ByVal Path As String, _
    ByRef Data As List(Of String), _
    Optional ByRef Message As String = Nothing) As Boolean
        Try
            Using k = New System.IO.StreamReader(Path, New System.Text.UTF8Encoding(False))
                ' Data must be non-Nothing. Lines are added after whatever it already holds.
                Do While k.Peek >= 0
                    Data.Add(k.ReadLine)
                Loop
            End Using
            Return True
        Catch ex As Exception
            Message = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' File read each line
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Data">storage for file contents</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function ReadEachLine( _
  ByVal Path As String, _
  ByRef Data() As String, _
  Optional ByRef Message As String = Nothing) As Boolean
        Dim List As New List(Of String)
        If (Not ReadEachLine(Path, List, Message)) Then
            Return False
        End If
        ' Data is only replaced on success.
        Data = List.ToArray
        Return True
    End Function
    ''' <summary>
    ''' File write
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Data">data</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Private Shared Function Write( _
    ByVal Path As String, _
    ByVal Data As String, _
    ByVal IsAppended As Boolean, _
    Optional ByRef Message As String = Nothing) As Boolean

        If (Not Folder.Create(Path, Message)) Then
            Return False
        End If

        Try
            ' Writes UTF-8 without a byte order mark. No line break is added, so appended text
            ' runs on from the existing end.
            Using k = New StreamWriter(Path, IsAppended, New System.Text.UTF8Encoding(False))
                k.Write(Data)
                k.Flush()
            End Using
            Return True
        Catch ex As Exception
            Message = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' File write append
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Data">data</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function WriteAppend( _
   ByVal Path As String, _
   ByVal Data As String, _
   Optional ByRef Message As String = Nothing) As Boolean
        Return Write(Path, Data, True, Message)
    End Function
    ''' <summary>
    ''' File write new
    ''' </summary>
    ''' <param name="Path">file path</param>
    ''' <param name="Data">data</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function WriteNew( _
 ByVal Path As String, _
 ByVal Data As String, _
 Optional ByRef Message As String = Nothing) As Boolean
        Return Write(Path, Data, False, Message)
    End Function
    ''' <summary>
    ''' File import to a path
    ''' </summary>
    ''' <param name="Dst">Destination path</param>
    ''' <param name="Filter">file filter</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Import( _
 ByVal Dst As String, _
 Optional ByVal Filter As String = Nothing, _
 Optional ByRef Message As String = Nothing) As Boolean
        ' file selection
        Dim Src As String = String.Empty
        ' A cancelled dialog returns False without setting Message.
        If (Not Dialog.SelectOpenFile(Src, Filter)) Then
            Return False
        End If
        ' copy to dst
        Return Copy(Src, Dst, Message)
    End Function
    ''' <summary>
    ''' File export from a path
    ''' </summary>
    ''' <param name="Src">Source file path</param>
    ''' <param name="Filter">file filter</param>
    ''' <param name="Message">error message</param>
    ''' <returns>true for success, false otherwise</returns>
    Public Shared Function Export( _
  ByVal Src As String, _
  Optional ByVal Filter As String = Nothing, _
  Optional ByRef Message As String = Nothing) As Boolean
        ' select file to save as
        Dim Dst As String = String.Empty
        ' A cancelled dialog returns False without setting Message.
        If (Not Dialog.SelectSaveFile(Dst, Filter, False)) Then
            Return False
        End If
        ' copy file
        Return Copy(Src, Dst, Message)
    End Function
End Class
End Namespace

' Wraps the Windows Forms folder, open-file and save-file dialogs so a caller can pass a current
' path in and get the chosen path back through the ByRef argument. Each function seeds the dialog
' from the given path when it exists and shows it modally. The path is replaced and True returned
' only when the user confirms; on cancel the path is unchanged and the result is False.
Imports System.IO

Namespace Storage
Public Class Dialog

    ''' <summary>
    ''' A path with an extension is taken as a file and its directory is preselected; a directory
    ''' that does not exist leaves no selection. Example: "data\log.txt" preselects "data" if that
    ''' folder exists.
    ''' </summary>
    Public Shared Function SelectFolder(ByRef Path As String) As Boolean
        Using ObjFolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
            With ObjFolderBrowserDialog
                If Not String.IsNullOrEmpty(Path) Then
                    Dim Choice As String = Path
                    If System.IO.Path.HasExtension(Path) Then Choice = System.IO.Path.GetDirectoryName(Path)
                    If Directory.Exists(Choice) Then
                        .SelectedPath = Choice
                    Else
                        .SelectedPath = String.Empty
                    End If
                End If
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Path = .SelectedPath
                    Return True
                End If
            End With
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Without a filter, DialogFilter.All is used. An existing file path preselects that file and
    ''' its folder; a missing file or a bare folder sets only the starting folder, and only when
    ''' that folder exists.
    ''' </summary>
    Public Shared Function SelectOpenFile(ByRef Path As String, Optional ByVal Filter As String = Nothing) As Boolean
        Using ObjOpenFileDialog As OpenFileDialog = New OpenFileDialog
            With ObjOpenFileDialog
                If String.IsNullOrEmpty(Filter) Then
                    .Filter = DialogFilter.All
                Else
                    .Filter = Filter
                End If
                If Not String.IsNullOrEmpty(Path) Then
                    If System.IO.Path.HasExtension(Path) Then
                        Dim ChoiceDir As String = System.IO.Path.GetDirectoryName(Path)
                        If System.IO.File.Exists(Path) Then
                            .FileName = Path
                            .InitialDirectory = ChoiceDir
                        Else
                            If Directory.Exists(ChoiceDir) Then .InitialDirectory = ChoiceDir
                            .FileName = String.Empty
                        End If
                    Else
                        If Directory.Exists(Path) Then .InitialDirectory = Path
                        .FileName = String.Empty
                    End If
                End If
                ' Puts the process's current directory back after the dialog closes, so browsing
                ' does not change how relative paths resolve elsewhere.
                .RestoreDirectory = True
                If .ShowDialog = DialogResult.OK Then
                    Path = .FileName
                    Return True
                End If
            End With
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Seeds the dialog like SelectOpenFile, except that IsSetFileName True keeps a
    ''' not-yet-existing file name in the box, so a suggested new name can be offered.
    ''' </summary>
    Public Shared Function SelectSaveFile(Optional ByRef Path As String = Nothing, Optional ByVal Filter As String = Nothing, Optional ByVal IsSetFileName As Boolean = False) As Boolean
        Using ObjSaveFileDialog As SaveFileDialog = New SaveFileDialog
            With ObjSaveFileDialog
                If String.IsNullOrEmpty(Filter) Then
                    .Filter = DialogFilter.All
                Else
                    .Filter = Filter
                End If
                If Not String.IsNullOrEmpty(Path) Then
                    If System.IO.Path.HasExtension(Path) Then
                        Dim ChoiceDir As String = System.IO.Path.GetDirectoryName(Path)
                        If System.IO.File.Exists(Path) Then
                            .FileName = Path
                            .InitialDirectory = ChoiceDir
                        Else
                            If Directory.Exists(ChoiceDir) Then .InitialDirectory = ChoiceDir
                            If IsSetFileName Then
                                .FileName = Path
                            Else
                                .FileName = String.Empty
                            End If
                        End If
                    Else
                        If Directory.Exists(Path) Then .InitialDirectory = Path
                        .FileName = String.Empty
                    End If
                End If
                ' The user must confirm before an existing file is returned, so True may mean an
                ' overwrite was approved.
                .OverwritePrompt = True
                .RestoreDirectory = True
                If .ShowDialog = DialogResult.OK Then
                    Path = .FileName
                    Return True
                End If
            End With
        End Using
        Return False
    End Function
End Class
End Namespace

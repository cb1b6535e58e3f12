Imports Selronex.Stp.Defined

Namespace Storage
''' <summary>
''' Builds fixed English text for file-operation failures. Every member is shared and read-only, and
''' each message property builds a new string on every call.
''' </summary>
Public Class DefinedMessage

#Region "Property Methods (Process)"
    ''' <summary>
    ''' Process names. They fit the Proc argument of InvalidPath, which puts them in parentheses
    ''' after the heading.
    ''' </summary>
    Public Shared ReadOnly Property AttributeChangeProc() As String
        Get
            ' These texts carry no trailing period or line break, so InvalidPath can place one
            ' inside its parentheses and close the line itself. The other process names below
            ' follow the same pattern.
            Return "Attribute Change Process"
        End Get
    End Property
    Public Shared ReadOnly Property CopyProc() As String
        Get
            Return "Copy Process"
        End Get
    End Property
    Public Shared ReadOnly Property CreateProc() As String
        Get
            Return "Create Process"
        End Get
    End Property
    Public Shared ReadOnly Property DeleteProc() As String
        Get
            Return "Delete Process"
        End Get
    End Property
    Public Shared ReadOnly Property MoveProc() As String
        Get
            Return "Move Process"
        End Get
    End Property
    Public Shared ReadOnly Property OpenProc() As String
        Get
            Return "Open Process"
        End Get
    End Property
    ''' <summary>
    ''' SaveProc is the last process name; FileSaveFail further down writes its own heading text and
    ''' does not read this property.
    ''' </summary>
    Public Shared ReadOnly Property SaveProc() As String
        Get
            Return "Save Process"
        End Get
    End Property
#End Region

#Region "Property Methods (Message)"
    ''' <summary>
    ''' Heading line, then one indented path line. Info is added below a blank line, a separator
    ''' from ShortMessage.Separator(20, "-"c) and another blank line, only when it is neither
    ''' Nothing nor empty.
    ''' </summary>
    Public Shared ReadOnly Property FolderCreateFail(ByVal Path As String, Optional ByVal Info As String = Nothing) As String
        Get
            ' A fresh builder per call means no text carries over between calls. AppendLine adds
            ' Environment.NewLine, so the returned string ends with a line break even when Info is
            ' left out.
            Dim Message As System.Text.StringBuilder = New System.Text.StringBuilder
            Message.AppendLine("Folder Create Process Failure.")
            ' The leading space indents the path under the heading. The & operator turns a Nothing
            ' Path into an empty string, so the line becomes " Path = " with nothing after it
            ' rather than throwing.
            Message.AppendLine(" Path = " & Path)
            ' Only Nothing or "" is skipped. Info made of spaces alone still adds the blank lines,
            ' the separator and a line of spaces.
            If Not String.IsNullOrEmpty(Info) Then
                Message.AppendLine()
                ' ShortMessage.Separator is called with 20 and a dash character, and whatever it
                ' returns becomes a line of its own.
                Message.AppendLine(ShortMessage.Separator(20, "-"c))
                Message.AppendLine()
                ' Info goes in unchanged, so any line breaks inside it stay as they are and are
                ' not indented.
                Message.AppendLine(Info)
            End If
            ' Without Info the result is exactly two lines, heading then path, each ending in a
            ' line break.
            Return Message.ToString()
        End Get
    End Property
    ''' <summary>
    ''' The structure is the same as FolderCreateFail; only the heading text differs.
    ''' </summary>
    Public Shared ReadOnly Property FileAttributeChangeFail(ByVal Path As String, Optional ByVal Info As String = Nothing) As String
        Get
            Dim Message As System.Text.StringBuilder = New System.Text.StringBuilder
            Message.AppendLine("File Attribute Change Process Failure.")
            Message.AppendLine(" Path = " & Path)
            If Not String.IsNullOrEmpty(Info) Then
                Message.AppendLine()
                Message.AppendLine(ShortMessage.Separator(20, "-"c))
                Message.AppendLine()
                Message.AppendLine(Info)
            End If
            Return Message.ToString()
        End Get
    End Property
    ''' <summary>
    ''' Copy and move report both paths, source line first, so the reader can tell which one was
    ''' involved.
    ''' </summary>
    Public Shared ReadOnly Property FileCopyFail(ByVal Src As String, ByVal Dst As String, Optional ByVal Info As String = Nothing) As String
        Get
            Dim Message As System.Text.StringBuilder = New System.Text.StringBuilder
            Message.AppendLine("File Copy Process Failure.")
            ' Src and Dst are joined with & just like Path, so either one may be Nothing without
            ' an error.
            Message.AppendLine(" Source Path = " & Src)
            ' The destination line comes directly after the source line with no blank line between
            ' them. Info, if given, follows the same separator block as in the single-path
            ' messages.
            Message.AppendLine(" Destination Path = " & Dst)
            If Not String.IsNullOrEmpty(Info) Then
                Message.AppendLine()
                Message.AppendLine(ShortMessage.Separator(20, "-"c))
                Message.AppendLine()
                Message.AppendLine(Info)
            End If
            Return Message.ToString()
        End Get
    End Property
    ''' <summary>
    ''' The next four single-path messages match FolderCreateFail line for line apart from the
    ''' heading, so a layout change has to be made in each one.
    ''' </summary>
    Public Shared ReadOnly Property FileCreateFail(ByVal Path As String, Optional ByVal Info As String = Nothing) As String
        Get
            Dim Message As System.Text.StringBuilder = New System.Text.StringBuilder
            Message.AppendLine("File Create Process Failure.")
            Message.AppendLine(" Path = " & Path)
            If Not String.IsNullOrEmpty(Info) Then
                Message.AppendLine()
                Message.AppendLine(ShortMessage.Separator(20, "-"c))
                Message.AppendLine()
                Message.AppendLine(Info)
            End If
            Return Message.ToString()
        End Get
    End Property
    Public Shared ReadOnly Property FileDeleteFail(ByVal Path As String, Optional ByVal Info As String = Nothing) As String
        Get
            Dim Message As System.Text.StringBuilder = New System.Text.StringBuilder
            Message.AppendLine("File Delete Process Failure.")
            Message.AppendLine(" Path = " & Path)
            If Not String.IsNullOrEmpty(Info) Then
                Message.AppendLine()
                Message.AppendLine(ShortMessage.Separator(20, "-"c))
                Message.AppendLine()
                Message.AppendLine(Info)
            End If
            Return Message.ToString()
        End Get
    End Property
    ''' <summary>
    ''' Same two-path layout as FileCopyFail, with only the heading changed.
    ''' </summary>
    Public Shared ReadOnly Property FileMoveFail(ByVal Src As String, ByVal Dst As String, Optional ByVal Info As String = Nothing) As String
        Get
            Dim Message As System.Text.StringBuilder = New System.Text.StringBuilder
            Message.AppendLine("File Move Process Failure.")
            Message.AppendLine(" Source Path = " & Src)
            Message.AppendLine(" Destination Path = " & Dst)
            If Not String.IsNullOrEmpty(Info) Then
                Message.AppendLine()
                Message.AppendLine(ShortMessage.Separator(20, "-"c))
                Message.AppendLine()
                Message.AppendLine(Info)
            End If
            Return Message.ToString()
        End Get
    End Property
    Public Shared ReadOnly Property FileSaveFail(ByVal Path As String, Optional ByVal Info As String = Nothing) As String
        Get
            Dim Message As System.Text.StringBuilder = New System.Text.StringBuilder
            Message.AppendLine("File Save Process Failure.")
            Message.AppendLine(" Path = " & Path)
            If Not String.IsNullOrEmpty(Info) Then
                Message.AppendLine()
                Message.AppendLine(ShortMessage.Separator(20, "-"c))
                Message.AppendLine()
                Message.AppendLine(Info)
            End If
            Return Message.ToString()
        End Get
    End Property
    ''' <summary>
    ''' With Proc = CopyProc and Path = "C:\a.txt" this gives "Invalid Path (Copy Process)" followed
    ''' by CharCode.Period on the first line, then "Path = C:\a.txt". Without Proc the parenthesised
    ''' part is left out.
    ''' </summary>
    Public Shared ReadOnly Property InvalidPath(ByVal Path As String, Optional ByVal Proc As String = Nothing) As String
        Get
            Dim Message As System.Text.StringBuilder = New System.Text.StringBuilder
            ' Append, not AppendLine, keeps the optional process name and the period on the
            ' heading line.
            Message.Append("Invalid Path")
            If Not String.IsNullOrEmpty(Proc) Then
                ' String.Format supplies the space before the opening parenthesis, so Proc itself
                ' should carry no padding.
                Message.Append(String.Format(" ({0})", Proc))
            End If
            ' The line break ends the heading whether or not Proc was given: with no Proc the line
            ' is just "Invalid Path" and the period.
            Message.AppendLine(CharCode.Period)
            ' Unlike the failure messages, this path line has no leading space, and String.Format
            ' leaves the spot after "Path = " empty when Path is Nothing.
            Message.AppendLine(String.Format("Path = {0}", Path))
            ' There is no Info parameter or separator block here, so the result is always exactly
            ' two lines, each ending in a line break.
            Return Message.ToString()
        End Get
    End Property
#End Region

End Class
End Namespace

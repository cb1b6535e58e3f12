' Lets the current Windows user register or remove advanced-mode access. On load, Initialize
' builds the layout and then, based on GlobalVariable._IsServiceMode, enables either deletion only
' (the password field is hidden) or registration only. Registering checks the typed text against
' two AppInfo passwords, writes an empty .pswd file whose name comes from the user name and the
' matched password, and sets the global mode flags. Deleting removes both possible files and
' clears both flags. Both path helpers read lblUser.Text, so InitializeObject must fill that label
' before either helper runs.
Option Explicit On
Option Strict On
Option Infer Off

Public Class frm89Pw

#Region " メンバー変数の宣言 "
    ''' <summary>
    ''' Holds the texts shown after a successful registration or deletion.
    ''' </summary>
    Private Class Def
        Friend Shared ReadOnly Property MsgRegistered() As String
            Get
                Return "Registered"
            End Get
        End Property
        Friend Shared ReadOnly Property MsgDeleted() As String
            Get
                Return "Deleted"
            End Get
        End Property
    End Class
#End Region

#Region " ハンドル処理 "
    Private Sub frmObj_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Initialize()
    End Sub
    ''' <summary>
    ''' Focus is set here rather than at Load, because the text box cannot take focus before the
    ''' form is visible.
    ''' </summary>
    Private Sub frmObj_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        BeginDialogProc()
    End Sub
    Private Sub frmObj_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Selecting everything on entry means the next keystrokes replace the previous attempt.
    ''' </summary>
    Private Sub txtPw_Enter(sender As Object, e As System.EventArgs) Handles txtPw.Enter
        CType(sender, TextBox).SelectAll()
    End Sub
    Private Sub btnQuit_Click(sender As Object, e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub
    Private Sub btnReg_Click(sender As Object, e As System.EventArgs) Handles btnReg.Click
        RegistAdvancedModeUser()
    End Sub
    Private Sub btnDel_Click(sender As Object, e As System.EventArgs) Handles btnDel.Click
        DeleteAdvancedModeUser()
    End Sub
#End Region

#Region " 内部処理 "
    ''' <summary>
    ''' InitializeObject first disables both buttons. This method then enables exactly one and makes
    ''' it the AcceptButton, so Enter triggers whichever action the current mode allows.
    ''' </summary>
    Private Sub Initialize()
        Me.Hide()
        InitializeObject()
        If GlobalVariable._IsServiceMode = True Then
            lblItemPw.Visible = False
            txtPw.Visible = False
            btnDel.Enabled = True
            Me.AcceptButton = btnDel
        Else
            btnReg.Enabled = True
            Me.AcceptButton = btnReg
        End If
    End Sub
    Private Sub InitializeObject()
        ' ウィンドウ制御
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Size = New Size(300, 180)
        ' Escape acts like btnQuit and closes the form.
        Me.CancelButton = btnQuit
        Me.Font = Selronex.Stp.UI.Defined.Font(9)
        Me.Icon = My.Forms.frm89Main.Icon
        Me.MaximizeBox = False
        ' Setting MaximizedBounds to the fixed 300x180 size keeps the window at the same size even
        ' if it is maximized.
        Me.MaximizedBounds = New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
        Me.MinimizeBox = False
        Me.Text = Selronex.Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.Password)
        ' ボタン制御
        btnReg.Enabled = False
        btnDel.Enabled = False
        ' ラベル制御
        With lblRemarks
            .AutoSize = False
            .BackColor = Stp.UI.Defined.ColorRemarks
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .Size = New System.Drawing.Size(Width - 20, 20)
            .Text = "Licenced User for Advanced Mode"
            .TextAlign = ContentAlignment.MiddleCenter
            ' Centres the label horizontally by halving the spare width. For example, with Width
            ' 300 and a label width of 280, (300 - 280 - 5) >> 1 gives an x of 7.
            .Location = New Point((Width - .Width - 5) >> 1, 10)
        End With
        With lblUser
            Dim UserName As String = System.Environment.UserName
            ' An empty user name is replaced so that the file names derived from this label are
            ' never built from an empty name.
            If String.IsNullOrEmpty(UserName) = True Then UserName = Selronex.Stp.Defined.Text.Unknown
            .Text = UserName
            .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        End With
        With txtPw
            ' Chr(42) is the asterisk used to mask the typed characters.
            .PasswordChar = Chr(42)
            .Text = String.Empty
        End With
    End Sub
    Private Sub ShowSample()
        lblUser.Text = "*****"
    End Sub
    Private Sub BeginDialogProc()
        If GlobalVariable._IsServiceMode = False Then txtPw.Focus()
    End Sub
    ''' <summary>
    ''' Text matching neither password is rejected; the field is refocused and selected so the user
    ''' can retry. Otherwise the Select Case picks the matching branch.
    ''' </summary>
    Private Sub RegistAdvancedModeUser()
        Dim Password As String = txtPw.Text
        If Password <> Selronex.Stp.Defined.AppInfo.AdministratorModePassword AndAlso _
            Password <> Selronex.Stp.Defined.AppInfo.ServiceModePassword Then
            Stp.UI.MessageBox.Exclamation(Stp.Defined.ShortMessage.InvalidPassword, MessageBoxButtons.OK)
            With txtPw
                .Focus()
                .SelectAll()
            End With
            Exit Sub
        End If
        Select Case Password
            Case Selronex.Stp.Defined.AppInfo.AdministratorModePassword
                Dim FilePath As String = GetAdministratorModeUserFilePath()
                Dim ErrMsg As String = Nothing
                ' The file content is empty, so here the information lies only in the file's name
                ' and location.
                Stp.Storage.File.WriteNew(FilePath, String.Empty, ErrMsg)
                ' The administrator password turns on both flags, while the service password turns
                ' on service mode only.
                GlobalVariable._IsAdminMode = True
                GlobalVariable._IsServiceMode = True
            Case Selronex.Stp.Defined.AppInfo.ServiceModePassword
                Dim FilePath As String = GetServiceModeUserFilePath()
                Dim ErrMsg As String = Nothing
                Stp.Storage.File.WriteNew(FilePath, String.Empty, ErrMsg)
                GlobalVariable._IsAdminMode = False
                GlobalVariable._IsServiceMode = True
        End Select
        Stp.UI.MessageBox.Information(Def.MsgRegistered, MessageBoxButtons.OK)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Both files are deleted whichever one was registered, and both flags are cleared, returning
    ''' the user to normal mode.
    ''' </summary>
    Private Sub DeleteAdvancedModeUser()
        Dim FilePath As String
        Dim ErrMsg As String
        FilePath = GetAdministratorModeUserFilePath()
        ErrMsg = String.Empty
        Stp.Storage.File.Delete(FilePath, ErrMsg)
        FilePath = GetServiceModeUserFilePath()
        ErrMsg = String.Empty
        Stp.Storage.File.Delete(FilePath, ErrMsg)
        GlobalVariable._IsAdminMode = False
        GlobalVariable._IsServiceMode = False
        Stp.UI.MessageBox.Information(Def.MsgDeleted, MessageBoxButtons.OK)
        Me.Close()
    End Sub
#End Region

#Region " ユーティリティ "
    ''' <summary>
    ''' Builds the file name as Encode(user name, administrator password) plus ".pswd" inside the
    ''' local user app-data folder.
    ''' </summary>
    Private Function GetAdministratorModeUserFilePath() As String
        Dim UserName As String = lblUser.Text
        Dim PwdFileName As String = Stp.Defined.Password.Encode(UserName, Stp.Defined.AppInfo.AdministratorModePassword)
        Dim FileName As String = String.Format("{0}.pswd", PwdFileName)
        Return System.IO.Path.Combine(Stp.Storage.FolderPath.LocalUserAppDataCompanyStpProduct, FileName)
    End Function
    ''' <summary>
    ''' Uses the same scheme as the administrator path but with the service password, so one user
    ''' gets two different file names.
    ''' </summary>
    Private Function GetServiceModeUserFilePath() As String
        Dim UserName As String = lblUser.Text
        Dim PwdFileName As String = Stp.Defined.Password.Encode(UserName, Stp.Defined.AppInfo.ServiceModePassword)
        Dim FileName As String = String.Format("{0}.pswd", PwdFileName)
        Return System.IO.Path.Combine(Stp.Storage.FolderPath.LocalUserAppDataCompanyStpProduct, FileName)
    End Function
#End Region

End Class

Imports Selronex.Stp

''' <summary>
''' Camera window (btnCamera, Alt+C in service mode). It takes a picture of the main window's
''' pump panel and saves it as a PNG file in the data folder.
''' </summary>
Public Class frm89Camera

#Region " Form "
    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormBorderStyle = FormBorderStyle.FixedSingle
        StartPosition = FormStartPosition.Manual
        Location = _Config.Forms.Form(Stp.Defined.FormIndex.Camera).Location
        MaximizeBox = False
        MinimizeBox = True
        Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.Camera)
        If Not UI.Obj.CheckFormLocationOnScreen(Me) Then
            Location = UI.Obj.GetFormLocationCenterOfPrimaryScreen(Me)
        End If
        TakePicture()
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        _Config.Forms.Form(Stp.Defined.FormIndex.Camera).SaveFormProperty(Me)
        Dispose()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Close()
    End Sub
#End Region

    Private Sub btnCapture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCapture.Click
        TakePicture()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If picView.Image Is Nothing Then Return
        Dim NowText As String = Stp.Defined.Misc.NormalizedDateTime(Date.Now, False, "", "")
        Dim PathFileName As String = System.IO.Path.Combine(Storage.FolderPath.MyDocCompanyStpProduct(), String.Format("Camera_{0}.png", NowText))
        If Not Storage.Dialog.SelectSaveFile(PathFileName, "PNG (*.png)|*.png", True) Then Return
        lblMsg.Text = SaveImage(PathFileName)
    End Sub

    ''' <summary>
    ''' Draws the main window into a new picture; the picture shown before is released.
    ''' </summary>
    Friend Sub TakePicture()
        Dim Target As Form = frm89Main
        Dim Img As New Bitmap(Target.Width, Target.Height)
        Target.DrawToBitmap(Img, New Rectangle(0, 0, Target.Width, Target.Height))
        If picView.Image IsNot Nothing Then picView.Image.Dispose()
        picView.Image = Img
        lblMsg.Text = Date.Now.ToString("HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Returns the path written, or the error text when the file could not be written.
    ''' </summary>
    Friend Function SaveImage(ByVal PathFileName As String) As String
        Dim ErrorText As String = String.Empty
        If Not Storage.Folder.Create(PathFileName, ErrorText) Then Return ErrorText
        Try
            picView.Image.Save(PathFileName, Imaging.ImageFormat.Png)
        Catch ex As Exception
            Return ex.Message
        End Try
        Return PathFileName
    End Function

End Class

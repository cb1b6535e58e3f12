' Shows a Yes/No confirmation dialog whose message is built from the timeout value passed to the
' constructor. The Load handler lays out the form and fills in the message, and each button stores
' its answer in DialogResult before closing.
Imports Selronex.Stp

Public Class frm89Message
    ''' <summary>
    ''' Read only when the message text is built during Load, so the constructor must set it before
    ''' the form is shown.
    ''' </summary>
    Private _Timeout As Integer = 0

#Region "Form Events"
    Friend Sub New(ByVal Timeout As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Timeout = Timeout
    End Sub

    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Initialize()
    End Sub

    Private Sub frmObj_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose() '//Clean up
    End Sub
#End Region

#Region "Button Events"
    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        ' Setting DialogResult before Close is what a ShowDialog caller receives as the answer.
        DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
#End Region

#Region "Initialize"
    Private Sub Initialize()
        Me.Hide()

        Call InitializeObject()
    End Sub

    Private Sub InitializeObject()
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        StartPosition = FormStartPosition.Manual
        Size = New Size(450, 220)
        ' Enter acts like clicking btnYes and Esc like clicking btnNo, so the keyboard gives the
        ' same results as the buttons.
        AcceptButton = btnYes
        CancelButton = btnNo
        Icon = frm89Main.Icon
        MaximizeBox = False
        ' Uses Width and Height just after Size becomes 450 by 220, so the bounds match that size.
        MaximizedBounds = New Rectangle(0, 0, Width, Height)
        MinimizeBox = False
        Me.Text = Defined.FormItem.Title(Defined.FormIndex.Message)

        With picSymbol
            .BackColor = Color.Transparent
            .Image = My.Resources._109_AllAnnotations_Warning_48x48_72
            ' Placing the picture on lblBk makes its transparent background show the label's
            ' white.
            .Parent = lblBk
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With

        With lblBk
            .AutoSize = False
            .BackColor = Color.White
            ' Spans the full form width as a 140-pixel white band behind the icon and message.
            .Size = New Size(Width, 140)
            .Text = String.Empty
        End With

        With lblMsg
            .BackColor = Color.Transparent
            .Parent = lblBk
            .Text = Defined.Message.CheckDialogCloseDuringCommTimeoutEnabled(_Timeout)
        End With
    End Sub
#End Region

#Region "Show Sample"
    Private Sub ShowSample()
        btnYes.Text = "Yse"
        btnNo.Text = "No"
        lblMsg.Text = Defined.Message.CheckDialogCloseDuringCommTimeoutEnabled(1)
    End Sub
#End Region
End Class

' A splash form that styles itself when it loads. The application's company name picks one of two
' brand sets for the background image, fonts and label colours. Loading runs
' InitializeApplicationMode first, then hides the form and applies the styling. Closing the form
' disposes it.
Imports Selronex.Stp
Imports Selronex.Tellerix.Identity
Imports Selronex.Selronex.Identity

Public NotInheritable Class frm89Splash

    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitializeApplicationMode runs before Initialize, so whatever it prepares is in place
        ' before the version label reads _IsServiceMode during styling.
        Call InitializeApplicationMode()
        Call Initialize()

        Return
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on FormClosed releases the form along with the images and fonts assigned to it
        ' in InitializeObject.
        Call Dispose()

        Return
    End Sub

    Private Sub Initialize()
        ' The form is hidden before its size, images and fonts change, so the restyling happens
        ' while it is not visible.
        Call Hide()

        Call InitializeObject()

        Return
    End Sub

    Private Sub InitializeObject()
        ' Only the exact company name "Selronex" selects the first brand, and every other name
        ' takes the Else branch. Both branches set the same border, position, 400x225 size,
        ' layout, control box and taskbar values, and they differ only in the background image and
        ' font.
        If Application.CompanyName = "Selronex" Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Size = New Size(400, 225)
            Me.BackgroundImage = My.Resources.STP_StartUp_400x225_E
            Me.BackgroundImageLayout = ImageLayout.Center
            Me.ControlBox = False
            Me.Font = Stp.UI.Defined.Font(9)
            ' MaximizedBounds is tied to the current size at the origin, which is 400 by 225 after
            ' the Size assignment above.
            Me.MaximizedBounds = New Rectangle(0, 0, Me.Width, Me.Height)
            Me.ShowInTaskbar = False


        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Size = New Size(400, 225)
            Me.BackgroundImage = My.Resources.STP_StartUp_400x225_
            Me.BackgroundImageLayout = ImageLayout.Center
            Me.ControlBox = False
            Me.Font = New System.Drawing.Font("Arial", 9.0!)
            Me.MaximizedBounds = New Rectangle(0, 0, Me.Width, Me.Height)
            Me.ShowInTaskbar = False
        End If

        With picLogo
            .BackgroundImage = Tellerix.Identity.Visual.Resource.Logo
            .BackgroundImageLayout = ImageLayout.Stretch
            .Size = Tellerix.Identity.Visual.Resource.LogoSize( _
                                Tellerix.Identity.Visual.Resource.LogoMinimumWidth, False)
            ' This pins the logo to the top-right corner. For example, a logo 100 pixels wide on
            ' the 400-wide form is placed at x = 300, y = 0.
            .Location = New Drawing.Point(Me.Width - .Width, 0)
            ' The logo is sized and positioned, but it stays hidden here.
            .Hide()
        End With

        With lblApp
            If Application.CompanyName = "Selronex" Then
                .BackColor = Color.Transparent
                .ForeColor = Selronex.Identity.Visual.CustomColor.White
                .Font = Stp.UI.Defined.Font(System.Drawing.FontStyle.Bold, _
                            18)
                .Text = Application.ProductName
            Else
                .BackColor = Color.Transparent
                .ForeColor = Tellerix.Identity.Visual.CustomColor.TrafficRed
                .Font = New System.Drawing.Font("Arial", _
                            18.0!, Drawing.FontStyle.Bold)
                .Text = Application.ProductName
            End If

        End With

        With lblVer
            If Application.CompanyName = "Selronex" Then
                .BackColor = Color.Transparent
                .ForeColor = Selronex.Identity.Visual.CustomColor.White
                .Font = Stp.UI.Defined.Font(System.Drawing.FontStyle.Bold, _
                            9)
                ' The version text passes _IsServiceMode and the "Version " prefix to the shared
                ' Version helper, and both branches use the same call.
                .Text = Stp.Defined.Misc.Version(_IsServiceMode, "Version ")
            Else
                .BackColor = Color.Transparent
                .ForeColor = Tellerix.Identity.Visual.CustomColor.Text(Tellerix.Identity.Visual.AlphaTextIndex.P080)
                .Font = New System.Drawing.Font("Arial", _
                            9.0!, Drawing.FontStyle.Bold)
                .Text = Stp.Defined.Misc.Version(_IsServiceMode, "Version ")
            End If
        End With

        With lblCopyright
            If Application.CompanyName = "Selronex" Then
                .BackColor = Color.Transparent
                .ForeColor = Selronex.Identity.Visual.CustomColor.White
                .Text = Selronex.Identity.Legal.Copyright(Stp.Defined.AppInfo.ReleaseYear)
            Else
                .BackColor = Color.Transparent
                .ForeColor = Tellerix.Identity.Visual.CustomColor.Text(Tellerix.Identity.Visual.AlphaTextIndex.P080)
                .Text = Tellerix.Identity.Legal.Copyright(Stp.Defined.AppInfo.ReleaseYear)
            End If

        End With

        Return

    End Sub

    Private Sub ShowSample()
        ' This replaces the real version with a wildcard pattern: three parts in service mode and
        ' two parts otherwise.
        If _IsServiceMode = True Then
            lblVer.Text = "Version *.*.*"
        Else
            lblVer.Text = "Version *.*"
        End If
        Return
    End Sub

End Class

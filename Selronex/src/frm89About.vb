''' <summary>
''' Builds an About dialog whose whole layout is set in code when the form loads, with colors,
''' fonts, background image, web address and legal text chosen by comparing the application's
''' company name with "Selronex". The load event calls Initialize, which hides the form and then
''' runs InitializeObject. InitializeObject lays out the controls from top to bottom in a fixed
''' order, because lblProduct2, lblVer, lblCopyrights and lblWarn are each placed from the Top and
''' Height of the label set before them. The quit button closes the form, and the closing handler
''' disposes it. ShowSample writes placeholder version text in place of the real version.
''' </summary>
Public Class frm89About

    Private Sub frmObj_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Initialize()
    End Sub

    Private Sub frmObj_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close releases the form's controls and images, so a closed instance cannot
        ' be shown again; a new frm89About is needed each time.
        Me.Dispose()
    End Sub

    Private Sub lblWebAddr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWebAddr.Click
        ' The label is hidden for the Selronex brand, so only the other brand reaches this. The
        ' address is opened with its default handler.
        Process.Start(Tellerix.Identity.Web.UniformResourceLocator)
    End Sub

    Private Sub lblWebAddr_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWebAddr.MouseEnter
        ' The cursor is changed on the whole form rather than on the label, and the MouseLeave
        ' handler below puts back the default.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub lblWebAddr_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWebAddr.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub Initialize()
        ' Initialize runs from the Load event, so the form is hidden while InitializeObject
        ' changes its border, size, background and control positions.
        Me.Hide()

        Call InitializeObject()
    End Sub

    ''' <summary>
    ''' The blocks must keep their order. Each label reads the Top and Height of the label set
    ''' before it, and pnlBack reads picLogo's Left and Width before picLogo is reparented and
    ''' resized.
    ''' </summary>
    Private Sub InitializeObject()

        ' The brand comes from the assembly's company name and is compared case-sensitively. Any
        ' value other than "Selronex" takes the second branch.
        If System.Windows.Forms.Application.CompanyName = "Selronex" Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Me.StartPosition = Windows.Forms.FormStartPosition.CenterParent
            Me.Size = New Size(500, 450)
            Me.AcceptButton = btnQuit
            Me.CancelButton = btnQuit
            Me.Font = Stp.UI.Defined.Font(9)
            Me.MaximizeBox = False
            ' Width and Height are read after Size is set just above, so this is Rectangle(0, 0,
            ' 500, 450), matching the fixed dialog size.
            Me.MaximizedBounds = New Rectangle(0, 0, Width, Height)
            Me.MinimizeBox = False
            Me.Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.About)

            Me.BackgroundImage = Selronex.Identity.Visual.Resource.AboutBackground
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Me.StartPosition = Windows.Forms.FormStartPosition.CenterParent
            Me.Size = New Size(500, 450)
            Me.AcceptButton = btnQuit
            Me.CancelButton = btnQuit
            Me.Font = New Font("Arial", 9)
            Me.MaximizeBox = False
            Me.MaximizedBounds = New Rectangle(0, 0, Width, Height)
            Me.MinimizeBox = False
            Me.Text = Stp.Defined.FormItem.Title(Stp.Defined.FormIndex.About)

            Me.BackgroundImage = Tellerix.Identity.Visual.Resource.AboutBackground
        End If

        With btnQuit
            If System.Windows.Forms.Application.CompanyName = "Selronex" Then
                .Parent = Me

                ' The form's outer Height includes the title bar, so the caption height is
                ' subtracted. For a 75x23 button and a 23 px caption: X = 500-75-15 = 410 and Y =
                ' 450-23-15-23 = 389.
                Dim iXAxis As Integer = .Parent.Width - .Width - 15
                Dim iYAxis As Integer = .Parent.Height - .Height - 15 - SystemInformation.CaptionHeight

                .Location = New Point(iXAxis, iYAxis)
                .BackColor = Selronex.Identity.Visual.CustomColor.White
                .TabStop = False
            Else
                .Parent = Me

                ' The other brand uses the same vertical rule but leaves 200 px on the right. A 75
                ' px wide button lands at X = 500-75-200 = 225.
                Dim iXAxis As Integer = .Parent.Width - .Width - 200
                Dim iYAxis As Integer = .Parent.Height - .Height - 15 - SystemInformation.CaptionHeight

                .Location = New Point(iXAxis, iYAxis)
                .BackColor = Tellerix.Identity.Visual.CustomColor.White
                .TabStop = False
            End If
        End With

        With pnlFront
            If System.Windows.Forms.Application.CompanyName = "Selronex" Then
                .ForeColor = Selronex.Identity.Visual.CustomColor.White
                .Location = New Point(250, 0)
                ' Width is the form's width and .Left is already 250, so the panel runs to the
                ' right edge: 500-250 = 250 px wide and 135 px tall.
                .Size = New Size(Width - .Left, 135)
                .BackColor = Color.Transparent

            Else
                .ForeColor = Tellerix.Identity.Visual.CustomColor.Text(Tellerix.Identity.Visual.AlphaTextIndex.P080)
                .Location = New Point(250, 0)
                .Size = New Size(Width - .Left, 135)
                .BackColor = Color.Transparent
            End If
        End With

        With pnlBack
            ' picLogo still has its designer Left and Width here, because its own block below
            ' reparents and resizes it later.
            Dim iPanelWidth As Integer = pnlFront.Left + picLogo.Left + picLogo.Width
            ' .Top is read before Location is set to (10, 50) below, so the height comes from the
            ' panel's earlier Top.
            Dim iPanelHeight As Integer = .Parent.Height - SystemInformation.CaptionHeight - .Top

            ' Unlike the other blocks, this color is taken from Tellerix for both brands.
            .ForeColor = Tellerix.Identity.Visual.CustomColor.White
            .Location = New Point(10, 50)
            .Size = New Size(iPanelWidth, iPanelHeight)
            .BackColor = Color.Transparent
        End With

        With picLogo
            Dim iLogoMinimumWidth As Integer = Tellerix.Identity.Visual.Resource.LogoMinimumWidth

            .Parent = pnlFront

            .BackgroundImage = Tellerix.Identity.Visual.Resource.Logo

            .BackgroundImageLayout = ImageLayout.Stretch
            .Size = Tellerix.Identity.Visual.Resource.LogoSize(iLogoMinimumWidth, False)

            ' This puts the logo at the bottom-left of pnlFront: Y = panel height (135) minus logo
            ' height. It is then hidden.
            .Location = New Point(0, .Parent.Height - .Height)
            .Hide()
        End With

        With picIcon
            .Parent = pnlBack

            .Size = New Size(48, 48)
            .BackColor = Color.Transparent
            ' The Icon constructor picks the image in the icon file closest to 48x48. ToBitmap
            ' makes a separate bitmap, so the Icon can be disposed at the end of the Using block.
            Using icoSized As New Icon(My.Resources.icon_iS, .Size)
                .BackgroundImage = icoSized.ToBitmap
            End Using
            .BackgroundImageLayout = ImageLayout.Stretch

            .Hide()
        End With

        With lblWebAddr
            .Parent = pnlFront
            .BackColor = Color.Transparent

            If System.Windows.Forms.Application.CompanyName = "Selronex" Then
                .Text = Selronex.Identity.Web.Address
                ' Text is set first, so the label is right-aligned by whatever Width it has after
                ' the new address is assigned, 10 px from pnlFront's right edge.
                .Left = .Parent.Width - .Width - 10
                .Hide()
            Else
                .Text = Tellerix.Identity.Web.Address
                .Left = .Parent.Width - .Width - 70
            End If

        End With

        With lblProduct
            If System.Windows.Forms.Application.CompanyName = "Selronex" Then
                .Parent = pnlBack
                .BackColor = Color.Transparent
                .Font = Stp.UI.Defined.Font(FontStyle.Bold, 16.0!)
                .ForeColor = Selronex.Identity.Visual.CustomColor.White
                .Text = System.Windows.Forms.Application.ProductName
                .Height = 40
                .Width = 380
                .AutoSize = False

                ' Only the Selronex branch moves lblProduct, to 220 px above the bottom of
                ' pnlBack. The other branch keeps its designer Top.
                .Top = .Parent.Height - 220
            Else
                .Parent = pnlBack
                .BackColor = Color.Transparent
                .Font = New Font("Arial", 16.0!, FontStyle.Bold)
                .ForeColor = Tellerix.Identity.Visual.CustomColor.TrafficRed
                .Text = System.Windows.Forms.Application.ProductName
                .Height = 40
                .Width = 380
                .AutoSize = False
            End If
        End With

        With lblProduct2
            .Parent = pnlBack
            .BackColor = Color.Transparent
            .Font = Stp.UI.Defined.Font(FontStyle.Bold, 14.0!)
            .ForeColor = Tellerix.Identity.Visual.CustomColor.Text(Tellerix.Identity.Visual.AlphaTextIndex.P080)
            ' lblProduct2 is hidden below, but lblVer is still placed from its Top and Height. The
            ' space it takes stays empty.
            .Location = New Point(lblProduct.Left, lblProduct.Top + lblProduct.Height + 10)
            .Text = "for turbomolecular vacuum pumps"
            .Hide()
        End With

        With lblVer
            Dim strArg As New Text.StringBuilder

            ' In service mode the version string is followed by three spaces and the parenthesised
            ' library information.
            strArg.Append(Stp.Defined.Misc.Version(_IsServiceMode, "Version "))
            If _IsServiceMode Then strArg.Append(String.Format("   ({0})", Stp.Defined.AppInfo.Dll))

            If System.Windows.Forms.Application.CompanyName = "Selronex" Then
                .Parent = pnlBack
                .BackColor = Color.Transparent
                .Font = Stp.UI.Defined.Font(FontStyle.Bold, 9.0!)
                .ForeColor = Selronex.Identity.Visual.CustomColor.White
                ' lblVer is placed 10 px below lblProduct2, so it depends on lblProduct2's
                ' position set above.
                .Location = New Point(lblProduct.Left, lblProduct2.Top + lblProduct2.Height + 10)
                .Text = strArg.ToString
            Else
                .Parent = pnlBack
                .BackColor = Color.Transparent
                .Font = New Font("Arial", 9.0!, FontStyle.Bold)
                .ForeColor = Tellerix.Identity.Visual.CustomColor.Text(Tellerix.Identity.Visual.AlphaTextIndex.P080)
                .Location = New Point(lblProduct.Left, lblProduct2.Top + lblProduct2.Height + 10)
                .Text = strArg.ToString
            End If
        End With

        With lblCopyrights
            If System.Windows.Forms.Application.CompanyName = "Selronex" Then
                .Parent = pnlBack
                .BackColor = Color.Transparent
                .Font = Stp.UI.Defined.Font(FontStyle.Regular, 6.0!)
                .ForeColor = Selronex.Identity.Visual.CustomColor.White
                ' Each following label is placed 10 px below the previous one, left-aligned with
                ' lblVer.
                .Location = New Point(lblVer.Left, lblVer.Top + lblVer.Height + 10)
                .Text = Selronex.Identity.Legal.CopyrightStatement(Stp.Defined.AppInfo.ReleaseYear)
            Else
                .Parent = pnlBack
                .BackColor = Color.Transparent
                .Font = New Font("Arial", 6.0!, FontStyle.Regular)
                .ForeColor = Tellerix.Identity.Visual.CustomColor.Text(Tellerix.Identity.Visual.AlphaTextIndex.P080)
                .Location = New Point(lblVer.Left, lblVer.Top + lblVer.Height + 10)
                .Text = Tellerix.Identity.Legal.CopyrightStatement(Stp.Defined.AppInfo.ReleaseYear)
            End If
        End With

        With lblWarn
            If System.Windows.Forms.Application.CompanyName = "Selronex" Then
                .Parent = pnlBack
                .AutoSize = False
                .Font = Stp.UI.Defined.Font(FontStyle.Regular, 6.0!)
                .BackColor = Color.Transparent
                .ForeColor = Selronex.Identity.Visual.CustomColor.White
                ' Both brands show the same warning text. The fixed 355 or 280 px width, with
                ' AutoSize off, sets where the text wraps inside the 85 px height.
                .Size = New Size(355, 85)
                .Text = Tellerix.Identity.Legal.Warning
                .Location = New Point(lblCopyrights.Left, lblCopyrights.Top + lblCopyrights.Height + 10)
            Else
                .Parent = pnlBack
                .AutoSize = False
                .Font = New Font("Arial", 6.0!, FontStyle.Regular)
                .BackColor = Color.Transparent
                .ForeColor = Tellerix.Identity.Visual.CustomColor.Text(Tellerix.Identity.Visual.AlphaTextIndex.P080)
                .Size = New Size(280, 85)
                .Text = Tellerix.Identity.Legal.Warning
                .Location = New Point(lblCopyrights.Left, lblCopyrights.Top + lblCopyrights.Height + 10)
            End If
        End With

        ' This keeps pnlFront and the logo above pnlBack where the panels overlap.
        pnlFront.BringToFront()
        picLogo.BringToFront()
    End Sub

    ''' <summary>
    ''' Fills lblVer with asterisk patterns that copy the shape of the real service-mode and normal
    ''' version strings built in InitializeObject.
    ''' </summary>
    Private Sub ShowSample()
        If _IsServiceMode Then
            lblVer.Text = "Version *.*.*   (STP Class Library: *.*.*)"
        Else
            lblVer.Text = "Version *.*"
        End If
    End Sub

End Class
